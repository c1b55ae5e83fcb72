' Collects each entry of the SchemaRes resources, read for the invariant culture only, into a list
' of SQL objects and returns that list serialized to JSON.
Imports System
Imports System.Resources
Imports System.Globalization
Imports System.Collections
Imports System.Collections.Generic
Imports LrSystemCore

Public Class CreateSchema
    Public Function Store_CLS_UpdateSchema() As String
        '<!Lấy danh sách từ Resource
        Dim SQLs As New List(Of SQL)()
        Dim rsm As ResourceManager = My.Resources.SchemaRes.ResourceManager
        Dim rse As ResourceSet = rsm.GetResourceSet(CultureInfo.InvariantCulture, True, False)
        Dim re As IDictionaryEnumerator = rse.GetEnumerator()
        '>
        '<!ADD Table
        While (re.MoveNext())
            ' The second argument is the running index, so entries are numbered 0, 1, 2 in
            ' enumeration order.
            SQLs.Add(New SQL(re.Key, SQLs.Count, re.Value.ToString()))
        End While
        '>
        Return JsonSerializeObject(SQLs.ToArray())
    End Function
End Class
