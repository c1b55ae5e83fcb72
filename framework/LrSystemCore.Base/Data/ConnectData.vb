Imports System.Data.Common

Namespace LrSystemCore

    ''' <summary>
    ''' The hospital database, reached through the ADO.NET provider the settings file names (SQL Server's
    ''' System.Data.SqlClient by default). Each call opens its own connection. Parameters are (name, SqlDbType,
    ''' value) triples. A server error comes back in msg, with Nothing or False as the result.
    ''' </summary>
    Partial Public Class ConnectData
        Implements CommonComponents.IDatabaseAccess

        ''' <summary>
        ''' Provider factory fixed at construction; every connection, command, adapter and command
        ''' builder in this class is created from it, so all of them belong to one provider.
        ''' </summary>
        Private ReadOnly _factory As DbProviderFactory
        Public ReadOnly Property ProviderName As String
        Public ReadOnly Property ConnectionString As String
        ''' <summary>The database's name (the callers use it as database_name).</summary>
        Public ReadOnly Property DataSource As String

        ''' <param name="providerName">An invariant name registered with DbProviderFactories, or the assembly-qualified
        ''' name of a DbProviderFactory type with a shared Instance field; empty means System.Data.SqlClient.</param>
        Public Sub New(ByVal providerName As String, ByVal connectionString As String, Optional ByVal database As String = "")
            ' A Nothing provider name is stored as "" so the comparisons below and Clone never
            ' meet Nothing.
            Me.ProviderName = If(providerName, "")
            Me.ConnectionString = connectionString
            DataSource = database
            ' Both the empty name and the SqlClient invariant name go to SqlClientFactory.Instance
            ' directly, without a DbProviderFactories lookup.
            If Me.ProviderName = "" OrElse Me.ProviderName = "System.Data.SqlClient" Then
                _factory = System.Data.SqlClient.SqlClientFactory.Instance
            Else
                ' Type.GetType with throwOnError False returns Nothing instead of throwing, so a
                ' name that doesn't resolve to a loaded type falls through to the invariant-name
                ' lookup.
                Dim t = Type.GetType(Me.ProviderName, False)
                ' Provider factories expose a shared public Instance field, read here by
                ' reflection with Nothing as the target because the field is shared.
                _factory = If(t Is Nothing, DbProviderFactories.GetFactory(Me.ProviderName),
                              CType(t.GetField("Instance").GetValue(Nothing), DbProviderFactory))
            End If
        End Sub

        ''' <summary>A second connection object with the same settings (for background work).</summary>
        Public Function Clone() As ConnectData
            ' Only the three settings are copied; the new object resolves its own factory again,
            ' and since no connection is ever held between calls the two objects share nothing
            ' open.
            Return New ConnectData(ProviderName, ConnectionString, DataSource)
        End Function

#Region "Plumbing"
        ''' <summary>
        ''' Every public call gets a fresh, already opened connection from here; the caller owns it,
        ''' and Chay's Using closes it when the job ends or throws.
        ''' </summary>
        Private Function MoKetNoi() As DbConnection
            Dim cn = _factory.CreateConnection()
            cn.ConnectionString = ConnectionString
            cn.Open()
            Return cn
        End Function

        ''' <summary>A command with its parameters: the (name, SqlDbType, value) triples, and the output
        ''' parameters named in ra as (name, size) pairs.</summary>
        Private Function Lenh(ByVal cn As DbConnection, ByVal tx As DbTransaction, ByVal sql As String, ByVal kieu As CommandType,
                              ByVal thamSo() As Object, Optional ByVal ra() As Object = Nothing) As DbCommand
            ' The command is created on the given connection, so it already has its Connection;
            ' only the transaction needs setting.
            Dim cmd = cn.CreateCommand()
            cmd.CommandText = sql
            cmd.CommandType = kieu
            cmd.Transaction = tx
            ' Unwraps an array that arrived as the single element of a ParamArray, e.g. {New
            ' Object(){"Ma", SqlDbType.NVarChar, "BN1"}} becomes the three items themselves; a
            ' real triple always has three items, so a one-item list is never a valid triple.
            If thamSo IsNot Nothing AndAlso thamSo.Length = 1 AndAlso TypeOf thamSo(0) Is Object() Then thamSo = CType(thamSo(0), Object())
            If thamSo Is Nothing Then thamSo = New Object() {}
            ' Four items, for example, throw here; Lenh is always called inside Chay, so the
            ' message ends up in msg and the call returns Nothing or False.
            If thamSo.Length Mod 3 <> 0 Then Throw New ArgumentException("Parameters of " & sql & " must be (name, SqlDbType, value) triples.")
            For i = 0 To thamSo.Length - 1 Step 3
                Dim p = cmd.CreateParameter()
                ' Any number of leading @ is stripped and exactly one added: "MaBN", "@MaBN" and
                ' "@@MaBN" all become "@MaBN".
                p.ParameterName = "@" & CStr(thamSo(i)).TrimStart("@"c)
                ' The generic DbParameter has no SqlDbType, so the SqlDbType the caller gives is
                ' mapped to a DbType by KieuDb.
                p.DbType = KieuDb(CType(CInt(thamSo(i + 1)), SqlDbType))
                ' ADO.NET sends SQL NULL only for DBNull.Value, so a Nothing value is turned into
                ' it.
                p.Value = If(thamSo(i + 2) Is Nothing, DBNull.Value, thamSo(i + 2))
                cmd.Parameters.Add(p)
            Next
            If ra IsNot Nothing Then
                ' ra holds (name, size) pairs; stepping by 2 up to Length - 2 means an odd
                ' trailing item is ignored, e.g. {"MaMoi", 20, "SoTien", 30} gives i = 0 and 2.
                For i = 0 To ra.Length - 2 Step 2
                    Dim ten = "@" & CStr(ra(i)).TrimStart("@"c)
                    ' Names are compared ignoring case, so an output that was also passed as an
                    ' input triple is reused instead of being added twice.
                    Dim p = cmd.Parameters.Cast(Of DbParameter).FirstOrDefault(Function(x) String.Equals(x.ParameterName, ten, StringComparison.OrdinalIgnoreCase))
                    If p Is Nothing Then
                        p = cmd.CreateParameter()
                        p.ParameterName = ten
                        p.DbType = DbType.String
                        p.Direction = ParameterDirection.Output
                        cmd.Parameters.Add(p)
                    Else
                        ' A parameter that was already an input keeps its value and also receives
                        ' the procedure's output.
                        p.Direction = ParameterDirection.InputOutput
                    End If
                    ' The size bounds the value the provider reads back; too small a size
                    ' truncates a returned string.
                    p.Size = CInt(ra(i + 1))
                Next
            End If
            Return cmd
        End Function

        ''' <summary>The values of the output parameters, in the order ra names them.</summary>
        Private Shared Function GiaTriRa(ByVal cmd As DbCommand, ByVal ra() As Object) As Object()
            ' Assumes Lenh built the command with the same ra, so every name looked up here
            ' exists.
            Dim kq As New List(Of Object)
            For i = 0 To ra.Length - 2 Step 2
                ' Names are normalised exactly as in Lenh, so "MaMoi" and "@MaMoi" find the same
                ' parameter.
                kq.Add(cmd.Parameters("@" & CStr(ra(i)).TrimStart("@"c)).Value)
            Next
            Return kq.ToArray()
        End Function

        ''' <summary>
        ''' Shared and Friend so other code in the assembly can turn a SqlDbType into the DbType a
        ''' generic parameter needs.
        ''' </summary>
        Friend Shared Function KieuDb(ByVal t As SqlDbType) As DbType
            Select Case t
                Case SqlDbType.BigInt : Return DbType.Int64
                Case SqlDbType.Binary, SqlDbType.Image, SqlDbType.VarBinary, SqlDbType.Timestamp : Return DbType.Binary
                Case SqlDbType.Bit : Return DbType.Boolean
                ' Char and VarChar map to Ansi types and NChar to the Unicode fixed type, so
                ' single-byte and Unicode columns keep their own encodings.
                Case SqlDbType.Char : Return DbType.AnsiStringFixedLength
                Case SqlDbType.NChar : Return DbType.StringFixedLength
                Case SqlDbType.VarChar, SqlDbType.Text : Return DbType.AnsiString
                Case SqlDbType.Date : Return DbType.Date
                Case SqlDbType.DateTime, SqlDbType.SmallDateTime : Return DbType.DateTime
                Case SqlDbType.DateTime2 : Return DbType.DateTime2
                Case SqlDbType.DateTimeOffset : Return DbType.DateTimeOffset
                Case SqlDbType.Time : Return DbType.Time
                Case SqlDbType.Decimal : Return DbType.Decimal
                ' Both money types map to Currency.
                Case SqlDbType.Money, SqlDbType.SmallMoney : Return DbType.Currency
                Case SqlDbType.Float : Return DbType.Double
                Case SqlDbType.Real : Return DbType.Single
                Case SqlDbType.Int : Return DbType.Int32
                Case SqlDbType.SmallInt : Return DbType.Int16
                Case SqlDbType.TinyInt : Return DbType.Byte
                Case SqlDbType.UniqueIdentifier : Return DbType.Guid
                Case SqlDbType.Variant : Return DbType.Object
                Case SqlDbType.Xml : Return DbType.Xml
                ' Everything not listed, NVarChar and NText among them, is sent as a Unicode
                ' String.
                Case Else : Return DbType.String
            End Select
        End Function

        ''' <summary>
        ''' Fill on a DataTable loads only the first result set; the connection is already open, so
        ''' the adapter leaves it open for Chay to close.
        ''' </summary>
        Private Function DocBang(ByVal cmd As DbCommand) As DataTable
            Dim dt As New DataTable()
            Using da = _factory.CreateDataAdapter()
                da.SelectCommand = cmd
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' Fill on a DataSet adds one table per result set, named Table, Table1 and so on.
        ''' </summary>
        Private Function DocDataset(ByVal cmd As DbCommand) As DataSet
            Dim ds As New DataSet()
            Using da = _factory.CreateDataAdapter()
                da.SelectCommand = cmd
                da.Fill(ds)
            End Using
            Return ds
        End Function

        ''' <summary>Runs job on an open connection; an error goes to msg and the result is Nothing / False.</summary>
        Private Function Chay(Of T)(ByRef msg As String, ByVal job As Func(Of DbConnection, T)) As T
            ' msg is cleared first so a message left from an earlier call never stays behind after
            ' a success.
            msg = ""
            Try
                ' The Using disposes the connection on the Return as well as on an exception.
                Using cn = MoKetNoi()
                    Return job(cn)
                End Using
            Catch ex As Exception
                msg = ex.Message
                ' Nothing becomes the default of T: Nothing for tables and objects, False for
                ' Boolean, which is why every failing call reports False or Nothing with msg set.
                Return Nothing
            End Try
        End Function

        ''' <summary>Runs job in a transaction on an open connection; True once committed.</summary>
        Private Function ChayGiaoDich(ByRef msg As String, ByVal job As Action(Of DbConnection, DbTransaction)) As Boolean
            ' Built on Chay, so the connection handling and error capture are the same; True is
            ' returned only once Commit has run.
            Return Chay(msg, Function(cn)
                                 Using tx = cn.BeginTransaction()
                                     ' An exception in job skips Commit and the transaction is
                                     ' disposed uncommitted, so none of job's writes stay and the
                                     ' exception becomes msg.
                                     job(cn, tx)
                                     tx.Commit()
                                 End Using
                                 Return True
                             End Function)
        End Function

        ''' <summary>The table's command builder, over "SELECT ... FROM table" (sql), in the transaction.</summary>
        Private Function TaoBoGhi(ByVal cn As DbConnection, ByVal tx As DbTransaction, ByVal sql As String, ByVal da As DbDataAdapter) As DbCommandBuilder
            ' The command builder derives INSERT, UPDATE and DELETE from this SELECT, so sql must
            ' select from one table and include its key columns for updates and deletes.
            da.SelectCommand = Lenh(cn, tx, sql, CommandType.Text, Nothing)
            Dim cb = _factory.CreateCommandBuilder()
            cb.DataAdapter = da
            ' OverwriteChanges makes the generated UPDATE and DELETE find rows by the primary key
            ' only, so a row changed meanwhile by someone else is overwritten rather than raising
            ' a concurrency error.
            cb.ConflictOption = ConflictOption.OverwriteChanges
            Return cb
        End Function

        ''' <summary>
        ''' Commands returned by the builder are set to the given connection and transaction here,
        ''' so each one runs inside tx with the rest of the work.
        ''' </summary>
        Private Shared Function GanGiaoDich(ByVal cmd As DbCommand, ByVal cn As DbConnection, ByVal tx As DbTransaction) As DbCommand
            cmd.Connection = cn
            cmd.Transaction = tx
            Return cmd
        End Function

        ''' <summary>Writes the inserted, changed and deleted rows back to the table that sql selects from.</summary>
        Private Sub GhiBang(ByVal cn As DbConnection, ByVal tx As DbTransaction, ByVal rows() As DataRow, ByVal sql As String)
            ' With no changed rows nothing is built and the server is not asked for anything.
            If rows.Length = 0 Then Return
            Using da = _factory.CreateDataAdapter(), cb = TaoBoGhi(cn, tx, sql, da)
                ' Each command is generated only for row states present in the batch, e.g. a batch
                ' of inserts only needs GetInsertCommand.
                If rows.Any(Function(r) r.RowState = DataRowState.Added) Then da.InsertCommand = GanGiaoDich(cb.GetInsertCommand(), cn, tx)
                If rows.Any(Function(r) r.RowState = DataRowState.Modified) Then da.UpdateCommand = GanGiaoDich(cb.GetUpdateCommand(), cn, tx)
                If rows.Any(Function(r) r.RowState = DataRowState.Deleted) Then da.DeleteCommand = GanGiaoDich(cb.GetDeleteCommand(), cn, tx)
                ' Rows keep their Added, Modified or Deleted state after Update; callers call
                ' AcceptChanges only after the transaction commits, so after a failure the rows
                ' are still marked and can be written again.
                da.AcceptChangesDuringUpdate = False
                da.Update(rows)
            End Using
        End Sub

        ''' <summary>SELECT of the table's columns that dt also has, so columns dt lacks are left as they are.</summary>
        Private Function SqlCuaBang(ByVal cn As DbConnection, ByVal tx As DbTransaction, ByVal tableName As String, ByVal dt As DataTable) As String
            Dim schema As DataTable
            ' SchemaOnly returns the column list without reading any rows, and KeyInfo adds key
            ' information.
            Using rd = Lenh(cn, tx, "SELECT * FROM " & tableName, CommandType.Text, Nothing).ExecuteReader(CommandBehavior.SchemaOnly Or CommandBehavior.KeyInfo)
                schema = rd.GetSchemaTable()
            End Using
            Dim cb = _factory.CreateCommandBuilder()
            ' Keeps the table's column order and drops the columns dt lacks; with table columns
            ' ID, Ten, GhiChu and dt columns ID, Ten, Extra, the result is SELECT [ID], [Ten] FROM
            ' the table.
            Dim cols = schema.Rows.Cast(Of DataRow).Select(Function(r) r("ColumnName").ToString()).Where(Function(c) dt.Columns.Contains(c))
            ' Column names are quoted by the provider's command builder; tableName itself goes in
            ' as given.
            Return "SELECT " & String.Join(", ", cols.Select(Function(c) cb.QuoteIdentifier(c))) & " FROM " & tableName
        End Function

        Private Shared Function DongThayDoi(ByVal dt As DataTable) As DataRow()
            ' Rows in Rows are Added, Modified, Deleted or Unchanged, so this keeps exactly the
            ' rows that need writing, deletions included.
            Return dt.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Unchanged).ToArray()
        End Function
#End Region

#Region "Stored procedures"
        ''' <summary>
        ''' params are (name, SqlDbType, value) triples, checked and converted by Lenh.
        ''' </summary>
        Public Function StoredToDatatable(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByProc
            Return Chay(msg, Function(cn) DocBang(Lenh(cn, Nothing, procName, CommandType.StoredProcedure, params)))
        End Function

        Public Function StoredToDataset(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataSet Implements CommonComponents.IDatabaseAccess.GetDataSetByProc
            Return Chay(msg, Function(cn) DocDataset(Lenh(cn, Nothing, procName, CommandType.StoredProcedure, params)))
        End Function

        ''' <summary>
        ''' True only when ExecuteNonQuery finished without an exception; the affected row count is
        ''' not used.
        ''' </summary>
        Public Function StoredExec(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteProc
            Return Chay(msg, Function(cn)
                                 Lenh(cn, Nothing, procName, CommandType.StoredProcedure, params).ExecuteNonQuery()
                                 Return True
                             End Function)
        End Function

        ''' <summary>
        ''' ExecuteScalar gives the first column of the first row, or Nothing when there are no
        ''' rows.
        ''' </summary>
        Public Function StoredExecuteScalar(ByVal procName As String, ByRef msg As String, ByVal ParamArray params() As Object) As Object Implements CommonComponents.IDatabaseAccess.ExecuteScalarProc
            Return Chay(msg, Function(cn) Lenh(cn, Nothing, procName, CommandType.StoredProcedure, params).ExecuteScalar())
        End Function

        ''' <summary>Runs the procedure; returns the values of the output parameters named in outputs
        ''' ({name, size, name, size, ...}), in that order.</summary>
        Public Function StoredExecReturn(ByVal procName As String, ByRef msg As String, ByVal outputs() As Object, ByVal ParamArray params() As Object) As Object()
            ' The output values are read only after ExecuteNonQuery has finished and the
            ' connection is still open.
            Return Chay(msg, Function(cn)
                                 Dim cmd = Lenh(cn, Nothing, procName, CommandType.StoredProcedure, params, outputs)
                                 cmd.ExecuteNonQuery()
                                 Return GiaTriRa(cmd, outputs)
                             End Function)
        End Function

        ''' <summary>Runs the procedure with its parameters taken from the row's columns of the same names (the
        ''' procedure's parameter list is asked of the server); returns the output values like StoredExecReturn.</summary>
        Public Function StoredCNDatarowWithOut(ByVal dr As DataRow, ByVal procName As String, ByVal outputs() As Object, ByRef msg As String) As Object()
            Return Chay(msg, Function(cn)
                                 ' Only the bare procedure name is used for the schema lookup:
                                 ' "dbo.[sp_CapNhat]" becomes "sp_CapNhat".
                                 Dim ten = procName.Split("."c).Last().Trim("["c, "]"c)
                                 ' The restrictions are catalog, schema, procedure and parameter;
                                 ' only the procedure name is filled in.
                                 Dim ds = cn.GetSchema("ProcedureParameters", New String() {Nothing, Nothing, ten, Nothing})
                                 ' A deleted row's current values can't be read, so its original
                                 ' values are sent; any other row gives its default version.
                                 Dim ban = If(dr.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Default)
                                 Dim thamSo As New List(Of Object)
                                 For Each r As DataRow In ds.Rows
                                     Dim n = r("PARAMETER_NAME").ToString().TrimStart("@"c)
                                     ' Checks whether the parameter is named among the outputs,
                                     ' whose names sit at even positions of outputs.
                                     Dim laRa = Enumerable.Range(0, outputs.Length \ 2).Any(Function(i) String.Equals(CStr(outputs(2 * i)).TrimStart("@"c), n, StringComparison.OrdinalIgnoreCase))
                                     ' Skips a parameter without a name, and any parameter that is
                                     ' neither a column of the row nor an output, leaving it to
                                     ' its default in the procedure.
                                     If n = "" OrElse Not (dr.Table.Columns.Contains(n) OrElse laRa) Then Continue For
                                     Dim loai = r("DATA_TYPE").ToString()
                                     Dim kieu As SqlDbType
                                     ' The server type name numeric has no SqlDbType member of
                                     ' that name, so it is treated as decimal.
                                     If loai = "numeric" Then loai = "decimal"
                                     ' Type names parse ignoring case, e.g. "nvarchar" gives
                                     ' NVarChar; a name that doesn't parse is sent as Variant.
                                     If Not [Enum].TryParse(loai, True, kieu) Then kieu = SqlDbType.Variant
                                     ' An output that has no matching column is added with a NULL
                                     ' value; Lenh then finds it by name and makes it InputOutput.
                                     thamSo.AddRange({n, kieu, If(dr.Table.Columns.Contains(n), dr(n, ban), DBNull.Value)})
                                 Next
                                 Dim cmd = Lenh(cn, Nothing, procName, CommandType.StoredProcedure, thamSo.ToArray(), outputs)
                                 cmd.ExecuteNonQuery()
                                 Return GiaTriRa(cmd, outputs)
                             End Function)
        End Function
#End Region

#Region "SQL text"
        ''' <summary>The rows of the given SQL (its first result). bCo: a flag the callers pass (always False).</summary>
        Public Function LayBangDL(ByVal sql As String, Optional ByRef msg As String = "", Optional ByVal bCo As Boolean = False) As DataTable
            ' DocBang keeps only the first result set of sql.
            Return Chay(msg, Function(cn) DocBang(Lenh(cn, Nothing, sql, CommandType.Text, Nothing)))
        End Function

        Public Function LayDataset(ByVal sql As String, Optional ByRef msg As String = "") As DataSet
            Return Chay(msg, Function(cn) DocDataset(Lenh(cn, Nothing, sql, CommandType.Text, Nothing)))
        End Function

        Public Function ThucThiSQL(ByVal sql As String, Optional ByRef msg As String = "") As Boolean
            Return Chay(msg, Function(cn)
                                 Lenh(cn, Nothing, sql, CommandType.Text, Nothing).ExecuteNonQuery()
                                 Return True
                             End Function)
        End Function

        ''' <summary>SELECT cols (all when empty) FROM tableName [WHERE where] [ORDER BY orderBy]. bCo1/bCo2: flags the
        ''' callers pass (False, True); the callers don't show what they change.</summary>
        Public Function LayBangTheoTen(Optional ByVal tableName As String = "", Optional ByRef msg As String = "", Optional ByVal [where] As String = "",
                                       Optional ByVal bCo1 As Boolean = False, Optional ByVal bCo2 As Boolean = True,
                                       Optional ByVal cols As String = "", Optional ByVal orderBy As String = "") As DataTable
            ' With tableName "DMKhoa", where "Huy = 0" and orderBy "Ten", sql is SELECT * FROM
            ' DMKhoa WHERE Huy = 0 ORDER BY Ten; empty parts are left out.
            Dim sql = "SELECT " & If(String.IsNullOrEmpty(cols), "*", cols) & " FROM " & tableName &
                      If(String.IsNullOrEmpty([where]), "", " WHERE " & [where]) & If(String.IsNullOrEmpty(orderBy), "", " ORDER BY " & orderBy)
            Dim dt = LayBangDL(sql, msg)
            ' The table is named after its source; dt is Nothing when the query failed.
            If dt IsNot Nothing Then dt.TableName = tableName
            Return dt
        End Function

        ''' <summary>SELECT * FROM tableName WHERE where, its values given as (name, SqlDbType, value) parameter triples.</summary>
        Public Function LayBangTheoTenThamSo(ByVal tableName As String, ByRef msg As String, ByVal [where] As String, ByVal ParamArray thamSo() As Object) As DataTable
            ' The WHERE is always appended, so where must hold a condition.
            Dim dt = LayBangThamSo("SELECT * FROM " & tableName & " WHERE " & [where], msg, thamSo)
            If dt IsNot Nothing Then dt.TableName = tableName
            Return dt
        End Function

        ''' <summary>The database server's clock; the local clock when the server can't be asked.</summary>
        Public Function Now() As Date
            Dim msg = ""
            ' GETDATE is SQL Server's function; any failure leaves v Nothing.
            Dim v = Chay(msg, Function(cn) Lenh(cn, Nothing, "SELECT GETDATE()", CommandType.Text, Nothing).ExecuteScalar())
            ' Nothing or a non-Date result falls back to the local clock, so the method never
            ' fails.
            Return If(TypeOf v Is Date, CDate(v), Date.Now)
        End Function
#End Region

#Region "Writing rows back"
        ''' <summary>Writes the inserted, changed and deleted rows of dt to the table sql selects from, in one transaction.</summary>
        Public Function CNDLServer(ByVal dt As DataTable, ByVal sql As String, Optional ByRef msg As String = "", Optional ByVal acceptChanges As Boolean = True) As Boolean
            ' DongThayDoi is taken inside the transaction, so only the rows still changed at that
            ' moment are written.
            Dim ok = ChayGiaoDich(msg, Sub(cn, tx) GhiBang(cn, tx, DongThayDoi(dt), sql))
            ' AcceptChanges runs only after a commit; after a failure the rows keep their states
            ' and msg says why.
            If ok AndAlso acceptChanges Then dt.AcceptChanges()
            Return ok
        End Function

        ''' <summary>Writes the inserted, changed and deleted rows of dt to tableName (the columns both have), in one transaction.</summary>
        Public Function CNDatatable(ByVal dt As DataTable, ByVal tableName As String, Optional ByRef msg As String = "", Optional ByVal acceptChanges As Boolean = True) As Boolean
            ' The SELECT is built from the live table schema, so dt may have extra columns of its
            ' own, which are neither written nor required.
            Dim ok = ChayGiaoDich(msg, Sub(cn, tx) GhiBang(cn, tx, DongThayDoi(dt), SqlCuaBang(cn, tx, tableName, dt)))
            If ok AndAlso acceptChanges Then dt.AcceptChanges()
            Return ok
        End Function

        ''' <summary>Writes ds.Tables(i) to tableNames(i) (as CNDatatable), all in one transaction.</summary>
        Public Function CNDataset(ByVal ds As DataSet, ByVal tableNames() As String, Optional ByRef msg As String = "") As Boolean
            Dim ok = ChayGiaoDich(msg, Sub(cn, tx)
                                           ' Tables and names are paired by index, so
                                           ' tableNames(i) must name the table for ds.Tables(i); a
                                           ' failure on any table undoes the writes to all of
                                           ' them.
                                           For i = 0 To tableNames.Length - 1
                                               GhiBang(cn, tx, DongThayDoi(ds.Tables(i)), SqlCuaBang(cn, tx, tableNames(i), ds.Tables(i)))
                                           Next
                                       End Sub)
            ' No acceptChanges switch here: the whole DataSet is accepted after a commit.
            If ok Then ds.AcceptChanges()
            Return ok
        End Function

        ''' <summary>Writes one row. With layID "CO" an inserted row's new identity comes back in id.</summary>
        Public Function CNDatarow(ByVal dr As DataRow, ByVal tableName As String, Optional ByRef msg As String = "", Optional ByVal layID As String = "",
                                  Optional ByRef id As Integer = -1, Optional ByVal acceptChanges As Boolean = True) As Boolean
            ' Filled inside the transaction lambda and read after it, once the outcome is known.
            Dim moi As Object = Nothing
            Dim ok = ChayGiaoDich(msg, Sub(cn, tx)
                                           Dim sql = SqlCuaBang(cn, tx, tableName, dr.Table)
                                           ' Any non-empty layID on an Added row takes the
                                           ' identity path; every other row goes through the
                                           ' ordinary adapter write.
                                           If layID = "" OrElse dr.RowState <> DataRowState.Added Then
                                               GhiBang(cn, tx, {dr}, sql)
                                               Return
                                           End If
                                           Using da = _factory.CreateDataAdapter(), cb = TaoBoGhi(cn, tx, sql, da)
                                               Dim ins = GanGiaoDich(cb.GetInsertCommand(), cn, tx)
                                               ' SCOPE_IDENTITY in the same batch returns the
                                               ' identity created by this insert, and ExecuteScalar
                                               ' returns it.
                                               ins.CommandText &= "; SELECT SCOPE_IDENTITY()"
                                               For Each p As DbParameter In ins.Parameters
                                                   ' The insert runs outside the adapter, so each
                                                   ' parameter gets its value from the column named by
                                                   ' its SourceColumn.
                                                   p.Value = If(dr.Table.Columns.Contains(p.SourceColumn), dr(p.SourceColumn), DBNull.Value)
                                               Next
                                               moi = ins.ExecuteScalar()
                                           End Using
                                       End Sub)
            ' SCOPE_IDENTITY comes back as a numeric, so CInt converts it; DBNull, for a table
            ' without an identity, leaves id unchanged.
            If ok AndAlso moi IsNot Nothing AndAlso Not IsDBNull(moi) Then id = CInt(moi)
            ' Only the one row is accepted, and only after a commit.
            If ok AndAlso acceptChanges Then dr.AcceptChanges()
            Return ok
        End Function
#End Region

        ''' <summary>Writes one row of the user trace (table luuvetnguoidung: loai, diengiai, tenmenu, thuchien, manv,
        ''' ngay, tenmay, as far as the table has them); idLuuVet gets its id. False when it can't be written.</summary>
        Public Function LuuVetNguoiDungDb(ByVal luuVet As DuLieuLV, Optional ByVal diengiai As String = "", Optional ByVal tenMenu As String = " ",
                                          Optional ByRef idLuuVet As Long = 0, Optional ByVal thucHien As String = "") As Boolean
            ' The message of a failed step is not returned; the caller only sees False.
            Dim msg = ""
            ' The condition 1 = 0 returns no rows, only the table's columns, which NewRow needs.
            Dim tb = LayBangTheoTen("luuvetnguoidung", msg, "1 = 0")
            If tb Is Nothing Then Return False
            Dim r = tb.NewRow()
            ' Inside this class Now() is the member above, so the time written is the server's
            ' clock when it can be read.
            Dim giaTri As New Dictionary(Of String, Object) From {{"loai", CInt(luuVet)}, {"diengiai", diengiai}, {"tenmenu", tenMenu}, {"thuchien", thucHien},
                {"manv", ModSystem.iNguoiDungID_}, {"ngay", Now()}, {"tenmay", Environment.MachineName}}
            For Each kv In giaTri
                ' Columns the table lacks are skipped, so the same call works on tables with fewer
                ' columns.
                If tb.Columns.Contains(kv.Key) Then r(kv.Key) = kv.Value
            Next
            tb.Rows.Add(r)
            Dim id As Integer = -1
            ' Passing "CO" takes CNDatarow's identity path, so the new row's id comes back in id.
            If Not CNDatarow(r, "luuvetnguoidung", msg, "CO", id) Then Return False
            ' id stays -1 when no identity was returned, and idLuuVet is then left as the caller
            ' gave it.
            If id <> -1 Then idLuuVet = id
            Return True
        End Function

#Region "Codes"
        ''' <summary>
        ''' The next code of tableName.columnName: prefix &amp; number (formatted by dinhDang) &amp; suffix. The last
        ''' number given out is kept in SinhMaTM (TableName, ColumnName, wh = dieuKien, value); without such a row the
        ''' count starts after the largest number the column already holds. boNho drops the kept number first.
        ''' </summary>
        Friend Function SinhMa(ByVal tableName As String, ByVal columnName As String, ByVal truoc As String, ByVal dieuKien As String,
                               ByVal dinhDang As String, ByVal boNho As Boolean, ByVal sau As String, ByRef msg As String) As String
            ' Stays "" when the transaction fails; the reason is in msg.
            Dim ma As String = ""
            ChayGiaoDich(msg, Sub(cn, tx)
                                  ' UPDLOCK with HOLDLOCK keeps the row, or the empty key range,
                                  ' locked until commit, so two callers can't read the same last
                                  ' number and give out the same code.
                                  Const SqlNho = "SELECT * FROM SinhMaTM WITH (UPDLOCK, HOLDLOCK) WHERE TableName = @TableName AND ColumnName = @ColumnName AND wh = @wh"
                                  ' The kept number is separate for each table, column and
                                  ' condition.
                                  Dim nho = DocBang(Lenh(cn, tx, SqlNho, CommandType.Text, {"TableName", SqlDbType.NVarChar, tableName, "ColumnName", SqlDbType.NVarChar, columnName, "wh", SqlDbType.NVarChar, dieuKien}))
                                  ' Deleting the kept rows makes the lookup below find nothing, so
                                  ' the number is computed again from the column; the deletions
                                  ' are written by GhiBang below.
                                  If boNho Then
                                      For Each r As DataRow In nho.Rows
                                          r.Delete()
                                      Next
                                  End If
                                  Dim dong = nho.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) r.RowState <> DataRowState.Deleted)
                                  Dim so As Long
                                  If dong Is Nothing Then
                                      ' With column values BN0007 and BN0012 and prefix BN,
                                      ' SoLonNhat gives 12, so so becomes 13.
                                      so = SoLonNhat(cn, tx, tableName, columnName, truoc, sau, dieuKien) + 1
                                      dong = nho.NewRow()
                                      dong("TableName") = tableName
                                      dong("ColumnName") = columnName
                                      dong("wh") = dieuKien
                                      nho.Rows.Add(dong)
                                  Else
                                      ' With a kept row the column itself is not read; a kept
                                      ' value of 41 gives 42.
                                      so = CLng(dong("value")) + 1
                                  End If
                                  dong("value") = so
                                  ' One write covers deleting the old rows, adding a new row and
                                  ' updating the kept value; the builder needs SinhMaTM's key to
                                  ' do it.
                                  GhiBang(cn, tx, DongThayDoi(nho), "SELECT * FROM SinhMaTM")
                                  ' With truoc "BN", dinhDang "0000", so 13 and sau "" the code is
                                  ' BN0013; an empty format gives BN13.
                                  ma = truoc & If(String.IsNullOrEmpty(dinhDang), so.ToString(), so.ToString(dinhDang)) & sau
                              End Sub)
            Return ma
        End Function

        ''' <summary>The largest number the column holds between the prefix and the suffix (0 when none).</summary>
        Private Function SoLonNhat(ByVal cn As DbConnection, ByVal tx As DbTransaction, ByVal tableName As String, ByVal columnName As String,
                                   ByVal truoc As String, ByVal sau As String, ByVal dieuKien As String) As Long
            Dim dk As New List(Of String)
            ' The LIKE is added only with a prefix or suffix; "BN" and "" give the pattern BN%.
            If truoc <> "" OrElse sau <> "" Then dk.Add(columnName & " LIKE @mau")
            ' The condition is parenthesised so an OR inside it can't escape the AND with the
            ' LIKE.
            If Not String.IsNullOrEmpty(dieuKien) Then dk.Add("(" & dieuKien & ")")
            Dim sql = "SELECT " & columnName & " FROM " & tableName & If(dk.Count = 0, "", " WHERE " & String.Join(" AND ", dk))
            Dim dt = DocBang(Lenh(cn, tx, sql, CommandType.Text, {"mau", SqlDbType.NVarChar, truoc & "%" & sau}))
            Dim lon As Long = 0
            For Each r As DataRow In dt.Rows
                Dim s = r(0).ToString()
                Dim so As Long
                ' LIKE also matches values whose middle is not a number, so each value is checked
                ' again: BN0012 gives the middle 0012 and so 12, while BNX1 fails TryParse and is
                ' skipped.
                If s.Length >= truoc.Length + sau.Length AndAlso s.StartsWith(truoc) AndAlso s.EndsWith(sau) AndAlso
                   Long.TryParse(s.Substring(truoc.Length, s.Length - truoc.Length - sau.Length), so) AndAlso so > lon Then lon = so
            Next
            ' Returning 0 when nothing matches makes the first code of an empty column number 1.
            Return lon
        End Function
#End Region

#Region "CommonComponents.IDatabaseAccess (the other members are the stored-procedure ones above)"
        ''' <summary>
        ''' Private members reachable only through the interface, each passing straight to the
        ''' public method with the same work.
        ''' </summary>
        Private Function ExecuteQuery(ByVal sql As String, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteQuery
            Return ThucThiSQL(sql, msg)
        End Function

        Private Function GetTableByQuery(ByVal sql As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByQuery
            Return LayBangDL(sql, msg)
        End Function

        Private Function UpdateTable(ByVal tb As DataTable, ByVal tableName As String, ByVal acceptChanges As Boolean, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.UpdateTable
            Return CNDatatable(tb, tableName, msg, acceptChanges)
        End Function

        Private Function GetTableByName(ByVal tableName As String, ByVal [where] As String, ByVal orderBy As String, ByVal cols As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByName
            ' The flags are passed as False and True, the values the other callers use.
            Return LayBangTheoTen(tableName, msg, [where], False, True, cols, orderBy)
        End Function

        Private Function GenerateCode(ByVal tableName As String, ByVal columnName As String, ByVal preFixed As String, ByVal postFixed As String, ByVal [where] As String, ByVal format As String, ByRef msg As String) As String Implements CommonComponents.IDatabaseAccess.GenerateCode
            ' Never drops the kept number; the interface's argument order is rearranged into
            ' SinhMa's order, with postFixed as sau and where as dieuKien.
            Return SinhMa(tableName, columnName, preFixed, [where], format, False, postFixed, msg)
        End Function
#End Region

    End Class

End Namespace
