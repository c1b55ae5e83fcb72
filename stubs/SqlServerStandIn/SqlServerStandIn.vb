' STAND-IN FOR MICROSOFT SQL SERVER (the hospital database server, which can't be had on these machines).
' An ADO.NET provider that the program's settings file picks instead of System.Data.SqlClient:
'     [Establish Connection]
'     Provider=SqlServerStandIn.StandInFactory, SqlServerStandIn
'     Server=<path of the data file (absolute, or relative to the program's folder)>
' It keeps the tables in memory, loaded from and saved to that one file (a DataSet XML file with its schema,
' primary keys included). It answers SELECT * (alias.*, or a plain column list) FROM <table> [alias] [table hints] [WHERE <filter>]
' [ORDER BY ...],
' the filter run through DataTable.Select after a light T-SQL adaptation (N'..', aliases, @parameters), and it
' stores the rows the data layer writes back through its command builder (INSERT / UPDATE / DELETE by key).
' Everything else - stored procedures and any other T-SQL - is refused with an error that names the procedure or
' statement and its parameter values.
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

Public NotInheritable Class StandInFactory
    Inherits DbProviderFactory
    Public Shared ReadOnly Instance As New StandInFactory()

    Public Overrides Function CreateConnection() As DbConnection
        Return New StandInConnection()
    End Function
    Public Overrides Function CreateCommand() As DbCommand
        Return New StandInCommand()
    End Function
    Public Overrides Function CreateParameter() As DbParameter
        Return New StandInParameter()
    End Function
    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New StandInDataAdapter()
    End Function
    Public Overrides Function CreateCommandBuilder() As DbCommandBuilder
        Return New StandInCommandBuilder()
    End Function
    Public Overrides Function CreateConnectionStringBuilder() As DbConnectionStringBuilder
        Return New DbConnectionStringBuilder()
    End Function
End Class

''' <summary>The error the stand-in raises, as a server error would be.</summary>
Public Class StandInException
    Inherits DbException
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>The tables of one data file, shared by every connection to that file.</summary>
Friend Class StandInStore
    Private Shared ReadOnly _stores As New Dictionary(Of String, StandInStore)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly FilePath As String
    Public Data As DataSet

    Public Shared Function Open(path As String) As StandInStore
        SyncLock _stores
            Dim s As StandInStore = Nothing
            If Not _stores.TryGetValue(path, s) Then
                s = New StandInStore(path)
                _stores(path) = s
            End If
            Return s
        End SyncLock
    End Function

    Private Sub New(path As String)
        FilePath = path
        Reload()
    End Sub

    Public Sub Reload()
        Data = New DataSet("StandIn")
        If File.Exists(FilePath) Then Data.ReadXml(FilePath, XmlReadMode.ReadSchema)
        Data.AcceptChanges()
    End Sub

    Public Sub Save()
        Data.WriteXml(FilePath, XmlWriteMode.WriteSchema)
    End Sub

    Public Function Table(name As String) As DataTable
        Dim n = name.Split("."c).Last().Trim("["c, "]"c)
        If Not Data.Tables.Contains(n) Then Throw New StandInException($"Invalid object name '{n}'.")
        Return Data.Tables(n)
    End Function
End Class

Public Class StandInConnection
    Inherits DbConnection
    Private _cs As String = ""
    Private _state As ConnectionState = ConnectionState.Closed
    Friend Store As StandInStore
    Friend Tx As StandInTransaction

    Public Overrides Property ConnectionString As String
        Get
            Return _cs
        End Get
        Set(value As String)
            _cs = If(value, "")
        End Set
    End Property

    Private Function Setting(key As String) As String
        Dim b As New DbConnectionStringBuilder() With {.ConnectionString = _cs}
        Dim v As Object = Nothing
        Return If(b.TryGetValue(key, v), CStr(v), "")
    End Function

    ''' <summary>The data file.</summary>
    Public Overrides ReadOnly Property DataSource As String
        Get
            Return Setting("Data Source")
        End Get
    End Property
    Public Overrides ReadOnly Property Database As String
        Get
            Return Setting("Initial Catalog")
        End Get
    End Property
    ''' <summary>
    ''' A fixed text, unlike SqlConnection, which reports the server's version number.
    ''' </summary>
    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return "SqlServerStandIn"
        End Get
    End Property
    Public Overrides ReadOnly Property State As ConnectionState
        Get
            Return _state
        End Get
    End Property

    ''' <summary>
    ''' Does nothing here, while SqlConnection switches to the named database.
    ''' </summary>
    Public Overrides Sub ChangeDatabase(databaseName As String)
    End Sub

    Public Overrides Sub Open()
        If DataSource = "" Then Throw New StandInException("SQL Server stand-in: no data file (Data Source) in the connection string.")
        Store = StandInStore.Open(Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, DataSource)))
        _state = ConnectionState.Open
    End Sub

    Public Overrides Sub Close()
        If Tx IsNot Nothing Then Tx.Rollback()
        _state = ConnectionState.Closed
    End Sub

    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        Tx = New StandInTransaction(Me, isolationLevel)
        Return Tx
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New StandInCommand() With {.Connection = Me}
    End Function

    ''' <summary>The data layer asks here for a procedure's parameters: there are no procedures.</summary>
    Public Overrides Function GetSchema(collectionName As String, restrictionValues() As String) As DataTable
        Dim what = If(restrictionValues IsNot Nothing AndAlso restrictionValues.Length > 2 AndAlso restrictionValues(2) IsNot Nothing,
                      "stored procedure " & restrictionValues(2), "schema collection " & collectionName)
        Throw New StandInException($"SQL Server stand-in can't run {what}: it holds tables only.")
    End Function

    Public Overrides Function GetSchema(collectionName As String) As DataTable
        Return GetSchema(collectionName, Nothing)
    End Function
End Class

''' <summary>Writes made inside it are saved to the data file on Commit; Rollback reloads the file.</summary>
Public Class StandInTransaction
    Inherits DbTransaction
    Private ReadOnly _conn As StandInConnection
    Private ReadOnly _level As IsolationLevel

    Friend Sub New(conn As StandInConnection, level As IsolationLevel)
        _conn = conn
        _level = level
    End Sub
    Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
        Get
            Return _level
        End Get
    End Property
    Protected Overrides ReadOnly Property DbConnection As DbConnection
        Get
            Return _conn
        End Get
    End Property
    Public Overrides Sub Commit()
        ' Saves the whole shared store, including writes made through other connections to the
        ' same file, not just this transaction's work.
        SyncLock _conn.Store
            _conn.Store.Save()
        End SyncLock
        _conn.Tx = Nothing
    End Sub
    Public Overrides Sub Rollback()
        If _conn.Tx IsNot Me Then Return
        ' Reloads the whole shared store from the file and drops every unsaved change in it; SQL
        ' Server undoes only the transaction's own changes.
        SyncLock _conn.Store
            _conn.Store.Reload()
        End SyncLock
        _conn.Tx = Nothing
    End Sub
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Rollback()
        MyBase.Dispose(disposing)
    End Sub
End Class

Public Class StandInParameter
    Inherits DbParameter
    Public Overrides Property DbType As DbType = DbType.String
    Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
    Public Overrides Property IsNullable As Boolean
    Public Overrides Property ParameterName As String = ""
    Public Overrides Property Size As Integer
    Public Overrides Property SourceColumn As String = ""
    Public Overrides Property SourceColumnNullMapping As Boolean
    Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
    Public Overrides Property Value As Object
    Public Overrides Sub ResetDbType()
        DbType = DbType.String
    End Sub
End Class

Public Class StandInParameterCollection
    Inherits DbParameterCollection
    Private ReadOnly _list As New List(Of DbParameter)

    Public Overrides ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property
    Public Overrides ReadOnly Property SyncRoot As Object
        Get
            Return _list
        End Get
    End Property
    Public Overrides Function Add(value As Object) As Integer
        _list.Add(DirectCast(value, DbParameter))
        Return _list.Count - 1
    End Function
    Public Overrides Sub AddRange(values As Array)
        For Each v In values
            Add(v)
        Next
    End Sub
    Public Overrides Sub Clear()
        _list.Clear()
    End Sub
    Public Overrides Function Contains(value As Object) As Boolean
        Return _list.Contains(TryCast(value, DbParameter))
    End Function
    Public Overrides Function Contains(value As String) As Boolean
        Return IndexOf(value) >= 0
    End Function
    Public Overrides Sub CopyTo(array As Array, index As Integer)
        CType(_list, ICollection).CopyTo(array, index)
    End Sub
    Public Overrides Function GetEnumerator() As IEnumerator
        Return _list.GetEnumerator()
    End Function
    Protected Overrides Function GetParameter(index As Integer) As DbParameter
        Return _list(index)
    End Function
    Protected Overrides Function GetParameter(parameterName As String) As DbParameter
        Return _list(IndexOf(parameterName))
    End Function
    Public Overrides Function IndexOf(value As Object) As Integer
        Return _list.IndexOf(TryCast(value, DbParameter))
    End Function
    Public Overrides Function IndexOf(parameterName As String) As Integer
        Return _list.FindIndex(Function(p) String.Equals(p.ParameterName.TrimStart("@"c), parameterName.TrimStart("@"c), StringComparison.OrdinalIgnoreCase))
    End Function
    Public Overrides Sub Insert(index As Integer, value As Object)
        _list.Insert(index, DirectCast(value, DbParameter))
    End Sub
    Public Overrides Sub Remove(value As Object)
        _list.Remove(TryCast(value, DbParameter))
    End Sub
    Public Overrides Sub RemoveAt(index As Integer)
        _list.RemoveAt(index)
    End Sub
    Public Overrides Sub RemoveAt(parameterName As String)
        _list.RemoveAt(IndexOf(parameterName))
    End Sub
    Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
        _list(index) = value
    End Sub
    Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
        _list(IndexOf(parameterName)) = value
    End Sub
End Class

Public Class StandInDataAdapter
    Inherits DbDataAdapter
End Class

''' <summary>Writes the INSERT / UPDATE / DELETE statements the stand-in's command runs.</summary>
Public Class StandInCommandBuilder
    Inherits DbCommandBuilder
    Public Sub New()
        QuotePrefix = "["
        QuoteSuffix = "]"
    End Sub
    ''' <summary>
    ''' Empty here, so generated parameters keep the default DbType String; SqlCommandBuilder sets
    ''' each parameter's type and size from the schema.
    ''' </summary>
    Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
    End Sub
    Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
        Return "@p" & parameterOrdinal
    End Function
    Protected Overrides Function GetParameterName(parameterName As String) As String
        Return "@" & parameterName
    End Function
    Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
        Return "@p" & parameterOrdinal
    End Function
    ''' <summary>
    ''' Registers no RowUpdating handler, unlike SqlCommandBuilder.
    ''' </summary>
    Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
    End Sub
    Public Overrides Function QuoteIdentifier(unquotedIdentifier As String) As String
        Return "[" & unquotedIdentifier.Replace("]", "]]") & "]"
    End Function
End Class

Public Class StandInCommand
    Inherits DbCommand
    Private ReadOnly _params As New StandInParameterCollection()
    Public Overrides Property CommandText As String = ""
    Public Overrides Property CommandTimeout As Integer = 30
    Public Overrides Property CommandType As CommandType = CommandType.Text
    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource
    Protected Overrides Property DbConnection As DbConnection
    Protected Overrides Property DbTransaction As DbTransaction
    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return _params
        End Get
    End Property
    ''' <summary>
    ''' Cancel and Prepare do nothing, and CommandTimeout is never read.
    ''' </summary>
    Public Overrides Sub Cancel()
    End Sub
    Public Overrides Sub Prepare()
    End Sub
    Protected Overrides Function CreateDbParameter() As DbParameter
        Return New StandInParameter()
    End Function

    Private Const Name As String = "(?:\[[^\]]+\]|[\w#]+)"
    Private Const Obj As String = Name & "(?:\." & Name & ")*"
    Private Const Opt As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
    Private Shared ReadOnly ReSelect As New Regex("^\s*SELECT\s+(?:TOP\s*\(?\s*(?<top>\d+)\s*\)?\s+)?(?<cols>(?:" & Name & "\.)?\*|" & Obj & "(?:\s*,\s*" & Obj & ")*)\s+FROM\s+(?<tbl>" & Obj & ")(?:\s+(?:AS\s+)?(?!WHERE\b|ORDER\b|WITH\b)(?<alias>\w+))?(?:\s*(?:WITH\s*)?\(\s*\w+(?:\s*,\s*\w+)*\s*\))?(?:\s+WHERE\s+(?<where>.+?))?(?:\s+ORDER\s+BY\s+(?<order>[^;()]+?))?\s*;?\s*$", Opt)
    Private Shared ReadOnly ReInsert As New Regex("^\s*INSERT\s+INTO\s+(?<tbl>" & Obj & ")\s*\((?<cols>[^)]*)\)\s*VALUES\s*\((?<vals>[^)]*)\)\s*(?<ident>;\s*SELECT\s+SCOPE_IDENTITY\(\)\s*)?;?\s*$", Opt)
    Private Shared ReadOnly ReUpdate As New Regex("^\s*UPDATE\s+(?<tbl>" & Obj & ")\s+SET\s+(?<sets>.+?)\s+WHERE\s+(?<where>.+?)\s*;?\s*$", Opt)
    Private Shared ReadOnly ReDelete As New Regex("^\s*DELETE\s+(?:FROM\s+)?(?<tbl>" & Obj & ")\s+WHERE\s+(?<where>.+?)\s*;?\s*$", Opt)
    Private Shared ReadOnly ReExec As New Regex("^\s*EXEC(?:UTE)?\s+(?:@\w+\s*=\s*)?(?<proc>" & Obj & ")", Opt)
    Private Shared ReadOnly ReKeyPair As New Regex("(?<col>" & Name & ")\s*=\s*(?<p>@\w+)", Opt)

    Private Function Conn() As StandInConnection
        Dim c = TryCast(DbConnection, StandInConnection)
        If c Is Nothing OrElse c.State <> ConnectionState.Open Then Throw New InvalidOperationException("The command's connection is not open.")
        Return c
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Dim result As DataTable = Nothing, identity As Object = Nothing
        Return Run(result, identity)
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Dim result As DataTable = Nothing, identity As Object = Nothing
        Run(result, identity)
        If result IsNot Nothing Then Return If(result.Rows.Count > 0 AndAlso result.Columns.Count > 0, result.Rows(0)(0), Nothing)
        Return identity
    End Function

    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Dim result As DataTable = Nothing, identity As Object = Nothing
        Run(result, identity)
        If result Is Nothing Then result = New DataTable()
        If (behavior And CommandBehavior.SchemaOnly) <> 0 Then result = result.Clone()
        Return New DataTableReader(result)
    End Function

    ''' <summary>Runs the statement; a SELECT gives its rows in result, an INSERT its new identity.</summary>
    Private Function Run(ByRef result As DataTable, ByRef identity As Object) As Integer
        Dim c = Conn()
        Dim sql = If(CommandText, "")
        ' Stored procedures and EXEC texts always fail here, with their parameter values listed in
        ' the message; SQL Server would run them.
        If CommandType = CommandType.StoredProcedure Then Refuse("stored procedure " & sql)
        Dim m = ReExec.Match(sql)
        If m.Success Then Refuse("stored procedure " & m.Groups("proc").Value)
        SyncLock c.Store
            m = ReSelect.Match(sql)
            If m.Success Then
                result = SelectRows(c.Store, m)
                Return -1
            End If
            Dim n As Integer
            m = ReInsert.Match(sql)
            If m.Success Then
                n = Insert(c.Store, m, identity)
            Else
                m = ReUpdate.Match(sql)
                If m.Success Then
                    n = Update(c.Store, m)
                Else
                    m = ReDelete.Match(sql)
                    If Not m.Success Then Refuse("this statement: " & sql.Trim())
                    n = Delete(c.Store, m)
                End If
            End If
            If c.Tx Is Nothing Then c.Store.Save()
            Return n
        End SyncLock
    End Function

    Private Sub Refuse(what As String)
        Dim ps = String.Join(", ", _params.Cast(Of DbParameter).Select(Function(p) $"{At(p.ParameterName)} ({p.DbType}) = {Literal(p.Value)}"))
        Throw New StandInException($"SQL Server stand-in can't run {what}" & If(ps = "", "", " with " & ps) & ". It holds tables only.")
    End Sub

    Private Shared Function At(n As String) As String
        Return If(n.StartsWith("@"), n, "@" & n)
    End Function

    Private Shared Function Unquote(n As String) As String
        Return n.Trim().Split("."c).Last().Trim("["c, "]"c)
    End Function

    Private Function Param(name As String) As Object
        Dim i = _params.IndexOf(name)
        If i < 0 Then Throw New StandInException($"Must declare the scalar variable ""{name}"".")
        Dim v = _params(i).Value
        Return If(v Is Nothing, DBNull.Value, v)
    End Function

    ''' <summary>A value written as a DataColumn-expression literal.</summary>
    Private Shared Function Literal(v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return "NULL"
        If TypeOf v Is String OrElse TypeOf v Is Char OrElse TypeOf v Is Guid Then Return "'" & v.ToString().Replace("'", "''") & "'"
        If TypeOf v Is Date Then Return "#" & CDate(v).ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#"
        If TypeOf v Is Boolean Then Return If(CBool(v), "True", "False")
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    Private Function SelectRows(store As StandInStore, m As Match) As DataTable
        Dim tbl = store.Table(m.Groups("tbl").Value)
        Dim prefix = "(?<![\w\]])(?:" & Regex.Escape(m.Groups("alias").Value) & "|" & Regex.Escape(tbl.TableName) & ")\."
        Dim cols As New List(Of DataColumn)
        If m.Groups("cols").Value.EndsWith("*") Then
            ' alias.* (025 frmPhieuKhamCK: Select b1.* From t b1) names the one table.
            Dim ten = m.Groups("cols").Value.TrimEnd("*"c).TrimEnd("."c)
            If ten <> "" AndAlso Not ten.Equals(m.Groups("alias").Value, StringComparison.OrdinalIgnoreCase) AndAlso
               Not Unquote(ten).Equals(tbl.TableName, StringComparison.OrdinalIgnoreCase) Then Throw New StandInException($"The multi-part identifier ""{ten}.*"" could not be bound.")
            cols.AddRange(tbl.Columns.Cast(Of DataColumn))
        Else
            For Each s In m.Groups("cols").Value.Split(","c)
                Dim cn = Unquote(s)
                If Not tbl.Columns.Contains(cn) Then Throw New StandInException($"Invalid column name '{cn}'.")
                cols.Add(tbl.Columns(cn))
            Next
        End If
        Dim where = m.Groups("where").Value
        If where <> "" Then
            If m.Groups("alias").Value = "" Then prefix = "(?<![\w\]])" & Regex.Escape(tbl.TableName) & "\."
            where = Regex.Replace(where, prefix, "", RegexOptions.IgnoreCase)
            where = Regex.Replace(where, "(?<![\w'])N'", "'")
            where = where.Replace("!=", "<>")
            For Each p In _params.Cast(Of DbParameter).OrderByDescending(Function(x) x.ParameterName.Length)
                where = Regex.Replace(where, Regex.Escape(At(p.ParameterName)) & "\b", Literal(p.Value).Replace("$", "$$"), RegexOptions.IgnoreCase)
            Next
        End If
        Dim order = Regex.Replace(m.Groups("order").Value, prefix, "", RegexOptions.IgnoreCase)
        ' The WHERE text runs as a DataColumn expression, not as T-SQL, so T-SQL functions or
        ' syntax outside that grammar fail in DataTable.Select with its own exception, not a
        ' StandInException.
        Dim rows = tbl.Select(where, order)
        If m.Groups("top").Value <> "" Then rows = rows.Take(CInt(m.Groups("top").Value)).ToArray()
        Dim res As New DataTable(tbl.TableName)
        For Each dc In cols
            res.Columns.Add(New DataColumn(dc.ColumnName, dc.DataType) With {.AllowDBNull = dc.AllowDBNull, .MaxLength = dc.MaxLength,
                            .AutoIncrement = dc.AutoIncrement, .ReadOnly = dc.ReadOnly})
        Next
        If tbl.PrimaryKey.Length > 0 AndAlso tbl.PrimaryKey.All(Function(k) cols.Contains(k)) Then
            res.PrimaryKey = tbl.PrimaryKey.Select(Function(k) res.Columns(k.ColumnName)).ToArray()
        End If
        For Each r In rows
            res.Rows.Add(cols.Select(Function(dc) r(dc)).ToArray())
        Next
        res.AcceptChanges()
        Return res
    End Function

    Private Function Insert(store As StandInStore, m As Match, ByRef identity As Object) As Integer
        Dim tbl = store.Table(m.Groups("tbl").Value)
        Dim cols = m.Groups("cols").Value.Split(","c).Select(AddressOf Unquote).ToArray()
        Dim vals = m.Groups("vals").Value.Split(","c).Select(Function(s) s.Trim()).ToArray()
        If cols.Length <> vals.Length OrElse vals.Any(Function(v) Not v.StartsWith("@")) Then Refuse("this statement: " & CommandText.Trim())
        Dim r = tbl.NewRow()
        For i = 0 To cols.Length - 1
            r(cols(i)) = Param(vals(i))
        Next
        tbl.Rows.Add(r)
        r.AcceptChanges()
        Dim auto = tbl.Columns.Cast(Of DataColumn).FirstOrDefault(Function(dc) dc.AutoIncrement)
        ' ExecuteScalar returns this value whether or not the text ends with SELECT
        ' SCOPE_IDENTITY(); for a bare INSERT, SQL Server returns no result row.
        identity = If(auto Is Nothing, CObj(DBNull.Value), r(auto))
        Return 1
    End Function

    ''' <summary>The rows whose key columns equal the parameters of a WHERE made only of "[col] = @p" terms.</summary>
    Private Function Matching(tbl As DataTable, where As String) As List(Of DataRow)
        Dim pairs = ReKeyPair.Matches(where).Cast(Of Match).ToList()
        ' Anything besides "col = @p" pairs joined by AND, such as OR or a literal, is refused,
        ' where SQL Server would accept it.
        Dim rest = Regex.Replace(ReKeyPair.Replace(where, ""), "\(|\)|\bAND\b|\s", "", RegexOptions.IgnoreCase)
        If pairs.Count = 0 OrElse rest <> "" Then Refuse("this statement: " & CommandText.Trim())
        Dim conds = pairs.Select(Function(p) New With {.Col = tbl.Columns(Unquote(p.Groups("col").Value)), .Val = Param(p.Groups("p").Value)}).ToList()
        If conds.Any(Function(x) x.Col Is Nothing) Then Throw New StandInException("Invalid column name in: " & where)
        Return tbl.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso
            conds.All(Function(x) Not IsDBNull(x.Val) AndAlso r(x.Col).Equals(Convert.ChangeType(x.Val, x.Col.DataType, CultureInfo.InvariantCulture)))).ToList()
    End Function

    Private Function Update(store As StandInStore, m As Match) As Integer
        Dim tbl = store.Table(m.Groups("tbl").Value)
        Dim sets As New List(Of KeyValuePair(Of String, Object))
        For Each s In m.Groups("sets").Value.Split(","c)
            Dim p = ReKeyPair.Match(s)
            If Not p.Success OrElse p.Value.Trim() <> s.Trim() Then Refuse("this statement: " & CommandText.Trim())
            sets.Add(New KeyValuePair(Of String, Object)(Unquote(p.Groups("col").Value), Param(p.Groups("p").Value)))
        Next
        Dim rows = Matching(tbl, m.Groups("where").Value)
        For Each r In rows
            For Each kv In sets
                r(kv.Key) = kv.Value
            Next
            r.AcceptChanges()
        Next
        Return rows.Count
    End Function

    Private Function Delete(store As StandInStore, m As Match) As Integer
        Dim tbl = store.Table(m.Groups("tbl").Value)
        Dim rows = Matching(tbl, m.Groups("where").Value)
        For Each r In rows
            tbl.Rows.Remove(r)
        Next
        Return rows.Count
    End Function
End Class
