Namespace LrHelperCore

    ''' <summary>A parameter declared by a stored procedure: name, SQL type and default value.</summary>
    Public Class SqlParam
        Public Property Name As String
        Public Property Type As SqlDbType
        Public Property DefaultValue As Object

        Public Sub New(name As String, type As SqlDbType, defaultValue As Object)
            Me.Name = name : Me.Type = type : Me.DefaultValue = defaultValue
        End Sub
    End Class

    ''' <summary>
    ''' A value for a stored-procedure parameter. Enumerates as the (name, type, value) triple that
    ''' the data layer's StoredToDatatable(proc, msg, ParamArray) takes.
    ''' </summary>
    Public Class ProcParam
        Implements IEnumerable(Of Object)

        Public Property Param As SqlParam
        Public Property Value As Object

        Public Sub New(param As SqlParam, value As Object)
            Me.Param = param
            Me.Value = If(value, param.DefaultValue)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Object) Implements IEnumerable(Of Object).GetEnumerator
            Return DirectCast(New Object() {Param.Name, Param.Type, If(Value, DBNull.Value)}, IEnumerable(Of Object)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' The key of a signed record: the procedure that stores the signature and its parameters as
    ''' (name, SqlDbType, value) triples, given as one array or inline.
    ''' </summary>
    Public Class KySoKey
        Public Property SpKy As String
        Public Property ThamSo As Object()

        Public Sub New(spKy As String, ParamArray thamSo As Object())
            Me.SpKy = spKy
            ' A single array argument holds the triples itself.
            If thamSo IsNot Nothing AndAlso thamSo.Length = 1 AndAlso TypeOf thamSo(0) Is Object() Then thamSo = DirectCast(thamSo(0), Object())
            Me.ThamSo = If(thamSo, New Object() {})
        End Sub
    End Class

End Namespace
