Imports System.Runtime.CompilerServices

Namespace CommonComponents

    ''' <summary>
    ''' The database as the billing library (ThanhToanCore) and PrintSupport see it. LrSystemCore.ConnectData
    ''' implements it over the working connection, and so does PrintSupport's DatabaseAcess.
    ''' Errors come back in msg, with Nothing or False as the result.
    ''' </summary>
    Public Interface IDatabaseAccess
        Function ExecuteQuery(ByVal sql As String, ByRef msg As String) As Boolean
        Function GetTableByQuery(ByVal sql As String, ByRef msg As String) As DataTable
        Function UpdateTable(ByVal tb As DataTable, ByVal tableName As String, ByVal acceptChanges As Boolean, ByRef msg As String) As Boolean
        Function GetTableByName(ByVal tableName As String, ByVal [where] As String, ByVal orderBy As String, ByVal cols As String, ByRef msg As String) As DataTable
        Function ExecuteProc(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As Boolean
        Function GetDataSetByProc(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataSet
        Function GetTableByProc(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataTable
        Function ExecuteScalarProc(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As Object
        Function GenerateCode(ByVal tableName As String, ByVal columnName As String, ByVal preFixed As String, ByVal postFixed As String, ByVal [where] As String, ByVal format As String, ByRef msg As String) As String
    End Interface

    ''' <summary>The short forms the callers use: (table, msg), (table, where, msg), (tb, table, msg), (table, column, msg).</summary>
    Public Module DatabaseAccessForms
        <Extension()>
        Public Function GetTableByName(ByVal db As IDatabaseAccess, ByVal tableName As String, ByRef msg As String) As DataTable
            Return db.GetTableByName(tableName, "", "", "", msg)
        End Function

        <Extension()>
        Public Function GetTableByName(ByVal db As IDatabaseAccess, ByVal tableName As String, ByVal [where] As String, ByRef msg As String) As DataTable
            Return db.GetTableByName(tableName, [where], "", "", msg)
        End Function

        <Extension()>
        Public Function UpdateTable(ByVal db As IDatabaseAccess, ByVal tb As DataTable, ByVal tableName As String, ByRef msg As String) As Boolean
            Return db.UpdateTable(tb, tableName, True, msg)
        End Function

        <Extension()>
        Public Function GenerateCode(ByVal db As IDatabaseAccess, ByVal tableName As String, ByVal columnName As String, ByRef msg As String) As String
            Return db.GenerateCode(tableName, columnName, "", "", "", "", msg)
        End Function
    End Module

End Namespace
