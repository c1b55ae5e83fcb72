' Implements the CommonPrint.DatabaseAccessBase contract by passing each call straight to an
' LrSystemCore.ConnectData object. Every operation comes in two forms. The plain form uses _db,
' which is taken from ModConnectData.duLieuLamViec_ when the object is built. The Bgw form first
' calls InitBgwDb and then uses _dbBgw, a clone made the first time it is needed. The two
' connection objects are held separately, so a Bgw call never goes through _db and a plain call
' never goes through _dbBgw.
Imports System.Data
Imports LrSystemCore.ModConnectData


Public Class DatabaseAcess
    Inherits CommonPrint.DatabaseAccessBase
    ''' <summary>
    ''' Main connection object. It holds whatever duLieuLamViec_ referred to at construction, so a
    ''' later reassignment of that module field does not reach it.
    ''' </summary>
    Protected Friend _db As LrSystemCore.ConnectData = Nothing
    ''' <summary>
    ''' Second connection object for the Bgw methods. It stays Nothing until the first Bgw call, and
    ''' after that InitBgwDb keeps reusing it.
    ''' </summary>
    Protected Friend _dbBgw As LrSystemCore.ConnectData = Nothing

    Public Sub New()
        MyBase.New()
        _db = LrSystemCore.ModConnectData.duLieuLamViec_
    End Sub

    Public Overrides Function ExecuteQuery(ByVal sql As String, ByRef msg As String) As Boolean
        Return _db.ThucThiSQL(sql, msg)
    End Function

    Public Overrides Function ExecuteQueryBgw(ByVal sql As String, ByRef msg As String) As Boolean
        ' This call must come before _dbBgw is touched, because _dbBgw is Nothing until the first
        ' Bgw call. Every Bgw method repeats this step for the same reason.
        InitBgwDb()
        Return _dbBgw.ThucThiSQL(sql, msg)
    End Function

    Public Overrides Function GetTableByQuery(ByVal sql As String, ByRef msg As String) As DataTable
        Return _db.LayBangDL(sql, msg, False)
    End Function

    Public Overrides Function GetTableByQueryBgw(ByVal sql As String, ByRef msg As String) As DataTable
        InitBgwDb()
        Return _dbBgw.LayBangDL(sql, msg, False)
    End Function

    Public Overrides Function GetDataSetByQuery(ByVal sql As String, ByRef msg As String) As DataSet
        Return _db.LayDataset(sql, msg)
    End Function

    Public Overrides Function GetDataSetByQueryBgw(ByVal sql As String, ByRef msg As String) As DataSet
        InitBgwDb()
        Return _dbBgw.LayDataset(sql, msg)
    End Function

    Public Overrides Function UpdateRow(ByVal dr As DataRow, ByVal tableName As String, ByVal acceptChanges As Boolean, ByRef msg As String) As Boolean
        ' The two empty arguments leave the fourth and fifth optional parameters of CNDatarow at
        ' their defaults, so acceptChanges goes in the sixth position.
        Return _db.CNDatarow(dr, tableName, msg, , , acceptChanges)
    End Function

    Public Overrides Function UpdateRowBgw(ByVal dr As DataRow, ByVal tableName As String, ByVal acceptChanges As Boolean, ByRef msg As String) As Boolean
        InitBgwDb()
        Return _dbBgw.CNDatarow(dr, tableName, msg, , , acceptChanges)
    End Function

    Public Overrides Function UpdateTable(ByVal tb As DataTable, ByVal tableName As String, ByVal acceptChanges As Boolean, ByRef msg As String) As Boolean
        Return _db.CNDatatable(tb, tableName, msg, acceptChanges)
    End Function

    Public Overrides Function UpdateTableBgw(ByVal tb As DataTable, ByVal tableName As String, ByVal acceptChanges As Boolean, ByRef msg As String) As Boolean
        InitBgwDb()
        Return _dbBgw.CNDatatable(tb, tableName, msg, acceptChanges)
    End Function

    Public Overrides Function GetTableByName(ByVal tableName As String, ByVal [where] As String, ByVal orderBy As String, ByVal cols As String, ByRef msg As String) As DataTable
        ' The argument order here differs from this method's own signature: where goes third, then
        ' two fixed flags, then cols, with orderBy last.
        Return _db.LayBangTheoTen(tableName, msg, [where], False, True, cols, orderBy)
    End Function

    Public Overrides Function GetTableByNameBgw(ByVal tableName As String, ByVal [where] As String, ByVal orderBy As String, ByVal cols As String, ByRef msg As String) As DataTable
        InitBgwDb()
        Return _dbBgw.LayBangTheoTen(tableName, msg, [where], False, True, cols, orderBy)
    End Function

    Public Overrides Function ExecuteProc(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As Boolean
        Return _db.StoredExec(procName, msg, params)
    End Function

    Public Overrides Function ExecuteProcBgw(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As Boolean
        InitBgwDb()
        Return _dbBgw.StoredExec(procName, msg, params)
    End Function

    Public Overrides Function GetDataSetByProc(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataSet
        Return _db.StoredToDataset(procName, msg, params)
    End Function

    Public Overrides Function GetDataSetByProcBgw(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataSet
        InitBgwDb()
        Return _dbBgw.StoredToDataset(procName, msg, params)
    End Function

    Public Overrides Function GetTableByProc(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataTable
        Return _db.StoredToDatatable(procName, msg, params)
    End Function

    Public Overrides Function GetTableByProcBgw(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataTable
        InitBgwDb()
        Return _dbBgw.StoredToDatatable(procName, msg, params)
    End Function

    Public Overrides Function ExecuteScalarProc(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As Object
        Return _db.StoredExecuteScalar(procName, msg, params)
    End Function

    Public Overrides Function ExecuteScalarProcBgw(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As Object
        InitBgwDb()
        Return _dbBgw.StoredExecuteScalar(procName, msg, params)
    End Function

    Public Overrides Function GenerateCode(ByVal tableName As String, ByVal columnName As String, ByVal preFixed As String, ByVal postFixed As String, ByVal [where] As String, ByVal format As String, ByRef msg As String) As String
        ' Calls fSinhMa, which takes no connection argument, while the Bgw form passes _dbBgw to
        ' fSinhMaDb. In both forms postFixed moves from the fourth position to the last.
        Return fSinhMa(tableName, columnName, preFixed, [where], format, False, False, msg, postFixed)
    End Function

    Public Overrides Function GenerateCodeBgw(ByVal tableName As String, ByVal columnName As String, ByVal preFixed As String, ByVal postFixed As String, ByVal [where] As String, ByVal format As String, ByRef msg As String) As String
        InitBgwDb()
        Return fSinhMaDb(_dbBgw, tableName, columnName, preFixed, [where], format, False, False, msg, postFixed)
    End Function

    ''' <summary>
    ''' Overridable so that a derived class can supply _dbBgw in another way. The Nothing check
    ''' means the clone is made once, and its state is shared by every later Bgw call on this
    ''' instance.
    ''' </summary>
    Protected Overridable Sub InitBgwDb()
        If _dbBgw Is Nothing Then
            ' The clone is made from the module field as it stands at the first Bgw call, not from
            ' _db, so it reflects whatever duLieuLamViec_ holds at that moment.
            _dbBgw = duLieuLamViec_.Clone()
        End If
    End Sub
End Class
