' SQL Server stand-in: the engine. Each SQL Server database is a PostgreSQL database of the same name in
' lower case; 'master' is the maintenance database of the connection string. A session holds one
' PostgreSQL connection, runs T-SQL through the interpreter (EngineInterp.vb) and the writer
' (EngineTranslate.vb), and turns PostgreSQL rows and errors into ResultItems with SQL Server's types.
Imports System.Collections.Concurrent
Imports System.Text.RegularExpressions
Imports Npgsql

Partial Public Class PgEngine
    Implements ISqlEngine

    Friend ReadOnly MaintDb As String
    Private ReadOnly baseCs As NpgsqlConnectionStringBuilder
    Private ReadOnly compatDone As New ConcurrentDictionary(Of String, Boolean)
    Friend ReadOnly NameCache As New ConcurrentDictionary(Of String, Dictionary(Of String, String))
    Friend ReadOnly TableCache As New ConcurrentDictionary(Of String, TableMeta)
    Private ReadOnly compatLock As New Object()

    Public Sub New(pgConnectionString As String)
        baseCs = New NpgsqlConnectionStringBuilder(pgConnectionString)
        MaintDb = If(String.IsNullOrEmpty(baseCs.Database), "postgres", baseCs.Database)
        baseCs.Options = "-c ss.master=" & MaintDb
        baseCs.IncludeErrorDetail = True
        baseCs.Enlist = False
        EnsureCompat(MaintDb)
    End Sub

    ' The PostgreSQL database that stands for a SQL Server database name.
    Friend Function PgDbName(database As String) As String
        If String.IsNullOrEmpty(database) OrElse database.Equals("master", StringComparison.OrdinalIgnoreCase) Then Return MaintDb
        Return database.ToLowerInvariant()
    End Function

    Friend Function ConnString(pgDb As String) As String
        Dim b As New NpgsqlConnectionStringBuilder(baseCs.ConnectionString) With {.Database = pgDb}
        Return b.ConnectionString
    End Function

    Friend Function DatabaseExists(pgDb As String) As Boolean
        Using c As New NpgsqlConnection(ConnString(MaintDb))
            c.Open()
            Using cmd As New NpgsqlCommand("SELECT count(*) FROM pg_database WHERE datname = " & PgWriter.Lit(pgDb), c)
                Return CLng(cmd.ExecuteScalar()) > 0
            End Using
        End Using
    End Function

    Friend Sub EnsureCompat(pgDb As String)
        If compatDone.ContainsKey(pgDb) Then Return
        SyncLock compatLock
            If compatDone.ContainsKey(pgDb) Then Return
            Using c As New NpgsqlConnection(ConnString(pgDb))
                c.Open()
                Dim ok = False
                Using cmd As New NpgsqlCommand("SELECT to_regclass('ss_sys.version') IS NOT NULL", c)
                    If CBool(cmd.ExecuteScalar()) Then
                        cmd.CommandText = "SELECT v FROM ss_sys.version"
                        ok = CStr(cmd.ExecuteScalar()) = CompatVersion
                    End If
                End Using
                If Not ok Then
                    Using cmd As New NpgsqlCommand(CompatSql, c)
                        cmd.ExecuteNonQuery()
                    End Using
                    c.ReloadTypes()
                End If
            End Using
            compatDone(pgDb) = True
        End SyncLock
    End Sub

    ' A dropped database: it gets the compat script again when it is made anew.
    Friend Sub Forget(pgDb As String)
        compatDone.TryRemove(pgDb, Nothing)
        ' idle pooled connections to it were ended by the drop
        Using c As New NpgsqlConnection(ConnString(pgDb))
            NpgsqlConnection.ClearPool(c)
        End Using
        Invalidate(pgDb)
    End Sub

    Friend Sub Invalidate(pgDb As String)
        NameCache.TryRemove(pgDb, Nothing)
        For Each k In TableCache.Keys.Where(Function(x) x.StartsWith(pgDb & ":")).ToList()
            TableCache.TryRemove(k, Nothing)
        Next
    End Sub

    Public Function OpenSession(database As String, userName As String) As ISqlSession Implements ISqlEngine.OpenSession
        Dim pgDb = PgDbName(database)
        If Not DatabaseExists(pgDb) Then
            Throw New SqlEngineException(4060, "Cannot open database """ & database & """ requested by the login. The login failed.", 11)
        End If
        EnsureCompat(pgDb)
        Return New PgSession(Me, If(String.IsNullOrEmpty(database), "master", database), userName)
    End Function
End Class

' An error from PostgreSQL, mapped to SQL Server's number and text; SqlState keeps PostgreSQL's code.
Friend Class PgMappedException : Inherits SqlEngineException
    Public SqlState As String
    Sub New(number As Integer, message As String, errorClass As Byte)
        MyBase.New(number, message, errorClass)
    End Sub
End Class

Friend Class TableMeta
    Public Types As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)  ' column (and "#ordinal") -> PostgreSQL type
    Public Identity As String                                                           ' identity column or Nothing
    Public Columns As New List(Of String)                                               ' in order
    Public Spelling As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) ' column -> SQL Server spelling
    Public Computed As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)         ' computed (generated) columns
End Class

Partial Friend Class PgSession
    Implements ISqlSession

    Friend ReadOnly Engine As PgEngine
    Private ReadOnly loginDb As String
    Private ReadOnly userName As String
    Private dbName As String
    Friend PgDb As String
    Friend Conn As NpgsqlConnection
    Friend Tran As NpgsqlTransaction
    Friend TranCount As Integer
    Friend LastRowCount As Long
    Friend LastIdentity As Object = DBNull.Value
    Friend LastError As Integer
    Friend NoCount As Boolean
    Friend XactAbort As Boolean
    Private tempSeq As Integer
    Private Shared ReadOnly Trace As Boolean = Environment.GetEnvironmentVariable("SS_TRACE") = "1"

    Sub New(engine As PgEngine, database As String, user As String)
        Me.Engine = engine
        loginDb = database
        userName = user
        Connect(database)
    End Sub

    Friend Sub Connect(database As String)
        Dim pgDb = Engine.PgDbName(database)
        Dim c As New NpgsqlConnection(Engine.ConnString(pgDb))
        c.Open()
        If Conn IsNot Nothing Then Conn.Dispose()
        Conn = c
        Me.PgDb = pgDb
        dbName = database
    End Sub

    Public ReadOnly Property Database As String Implements ISqlSession.Database
        Get
            Return dbName
        End Get
    End Property

    Public ReadOnly Property InTransaction As Boolean Implements ISqlSession.InTransaction
        Get
            Return TranCount > 0
        End Get
    End Property

    Public Sub BeginTran() Implements ISqlSession.BeginTran
        If TranCount = 0 Then Tran = Conn.BeginTransaction()
        TranCount += 1
    End Sub

    Public Sub CommitTran() Implements ISqlSession.CommitTran
        If TranCount = 0 Then Throw New SqlEngineException(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount -= 1
        If TranCount = 0 Then
            Tran.Commit()
            Tran = Nothing
        End If
    End Sub

    Public Sub RollbackTran() Implements ISqlSession.RollbackTran
        If TranCount = 0 Then Throw New SqlEngineException(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount = 0
        Try
            Tran.Rollback()
        Catch
        End Try
        Tran = Nothing
        Engine.Invalidate(PgDb)
    End Sub

    Public Sub Reset() Implements ISqlSession.Reset
        If TranCount > 0 Then RollbackTran()
        NoCount = False : XactAbort = False
        LastIdentity = DBNull.Value : LastRowCount = 0 : LastError = 0
        If Not String.Equals(dbName, loginDb, StringComparison.OrdinalIgnoreCase) Then
            Connect(loginDb)
        Else
            Try
                RunRaw("DISCARD TEMP")
            Catch
            End Try
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Tran IsNot Nothing Then Tran.Rollback()
        Catch
        End Try
        Conn?.Dispose()
        Conn = Nothing
    End Sub

    Friend Function NewTempName(prefix As String) As String
        tempSeq += 1
        Return """ss_" & prefix & "_" & tempSeq & """"
    End Function

    ' ---- running PostgreSQL statements ----
    Friend Sub RunRaw(sql As String)
        Using cmd As New NpgsqlCommand(sql, Conn, Tran)
            cmd.CommandTimeout = 0
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Friend Function Scalar(sql As String) As Object
        Dim r = Run(sql, Nothing, True)
        If r.Rows.Count = 0 OrElse r.Columns.Count = 0 Then Return Nothing
        Return r.Rows(0)(0)
    End Function

    ' Runs one PostgreSQL statement (see Guarded).
    Friend Function Run(sql As String, names As List(Of String), query As Boolean, Optional starTable As String = Nothing) As ResultItem
        If Trace Then Console.Error.WriteLine("[pg] " & sql)
        Return Guarded(Function()
            Dim item As ResultItem
            Using cmd As New NpgsqlCommand(sql, Conn, Tran)
                cmd.CommandTimeout = 0
                If query Then
                    Using r = cmd.ExecuteReader()
                        item = ReadResult(r, names)
                    End Using
                    If item.Columns.Any(Function(c) c.Name.StartsWith(ChrW(0))) Then
                        Dim orig = OriginalNames()
                        If starTable IsNot Nothing Then orig = New Dictionary(Of String, String)(TableInfo(starTable).Spelling, StringComparer.OrdinalIgnoreCase)
                        For Each c In item.Columns
                            If Not c.Name.StartsWith(ChrW(0)) Then Continue For
                            Dim pgName = c.Name.Substring(1), o As String = Nothing
                            c.Name = If(orig.TryGetValue(pgName, o), o, If(pgName = "?column?", "", pgName))
                        Next
                    End If
                Else
                    item = New ResultItem With {.Kind = ResultKind.RowCount, .RowCount = cmd.ExecuteNonQuery()}
                End If
            End Using
            Return item
        End Function)
    End Function

    ' Runs work under a savepoint while a transaction is open, so a failing statement leaves the
    ' transaction usable, as in SQL Server; a PostgreSQL error comes back as SQL Server's.
    Private Function Guarded(Of T)(work As Func(Of T)) As T
        Dim sp = TranCount > 0
        If sp Then RunRaw("SAVEPOINT ss_sp")
        Try
            Dim result = work()
            If sp Then RunRaw("RELEASE SAVEPOINT ss_sp")
            Return result
        Catch ex As PostgresException
            If sp Then
                Try
                    RunRaw("ROLLBACK TO SAVEPOINT ss_sp")
                Catch
                End Try
            End If
            Throw MapError(ex)
        End Try
    End Function

    ' Column spellings kept in column comments ("Name|type"), by lower-case name, for "SELECT *".
    Private Function OriginalNames() As Dictionary(Of String, String)
        Dim d As Dictionary(Of String, String) = Nothing
        If Engine.NameCache.TryGetValue(PgDb, d) Then Return d
        d = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Using cmd As New NpgsqlCommand("SELECT a.attname::text, split_part(ds.description, '|', 1) FROM pg_description ds JOIN pg_attribute a ON a.attrelid = ds.objoid AND a.attnum = ds.objsubid JOIN pg_class c ON c.oid = a.attrelid JOIN pg_namespace n ON n.oid = c.relnamespace WHERE ds.classoid = 'pg_class'::regclass AND ds.objsubid > 0 AND n.nspname IN ('public','ss_is') ORDER BY c.oid", Conn, Tran)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    Dim k = r.GetString(0), v = r.GetString(1)
                    If v <> "" AndAlso Not d.ContainsKey(k) Then d(k) = v
                End While
            End Using
        End Using
        Engine.NameCache(PgDb) = d
        Return d
    End Function

    Friend Function TableInfo(quotedTable As String) As TableMeta
        Dim key = PgDb & ":" & quotedTable
        Dim m As TableMeta = Nothing
        Dim temp = quotedTable.StartsWith("""ss_") OrElse quotedTable.StartsWith("""#")
        If Not temp AndAlso Engine.TableCache.TryGetValue(key, m) Then Return m
        m = New TableMeta()
        Dim reg = If(quotedTable.StartsWith("""ss_") OrElse quotedTable.Contains("."), quotedTable, "public." & quotedTable)
        Using cmd As New NpgsqlCommand("SELECT attname::text, format_type(atttypid, atttypmod), attidentity::text, attnum, coalesce(nullif(split_part(col_description(attrelid, attnum), '|', 1), ''), attname::text), attgenerated::text FROM pg_attribute WHERE attrelid = to_regclass(" & PgWriter.Lit(reg) & ") AND attnum > 0 AND NOT attisdropped ORDER BY attnum", Conn, Tran)
            Using r = cmd.ExecuteReader()
                Dim pos = 0
                While r.Read()
                    Dim t = r.GetString(1)
                    If t.StartsWith("timestamp") Then t = "timestamp"
                    m.Types(r.GetString(0)) = t
                    m.Columns.Add(r.GetString(0))
                    m.Spelling(r.GetString(0)) = r.GetString(4)
                    m.Types("#" & pos) = t
                    pos += 1
                    If r.GetString(2) <> "" Then m.Identity = r.GetString(0)
                    If r.GetString(5) <> "" Then m.Computed.Add(r.GetString(0))
                End While
            End Using
        End Using
        If Not temp Then Engine.TableCache(key) = m
        Return m
    End Function

    Private Function ReadResult(r As NpgsqlDataReader, names As List(Of String)) As ResultItem
        Dim item As New ResultItem With {.Kind = ResultKind.ResultSet}
        Dim n = r.FieldCount
        If n = 0 Then
            While r.Read() : End While
            Return New ResultItem With {.Kind = ResultKind.RowCount, .RowCount = r.RecordsAffected}
        End If
        Dim final(n - 1) As String
        Dim starCount = If(names Is Nothing, 0, names.Where(Function(x) x Is Nothing).Count())
        If names IsNot Nothing AndAlso starCount = 0 AndAlso names.Count = n Then
            names.CopyTo(final)
        ElseIf names IsNot Nothing AndAlso starCount = 1 AndAlso names.Count - 1 <= n Then
            Dim si = names.IndexOf(Nothing), width = n - (names.Count - 1)
            For i = 0 To n - 1
                If i < si Then
                    final(i) = names(i)
                ElseIf i >= si + width Then
                    final(i) = names(i - width + 1)
                End If
            Next
        End If
        Dim types(n - 1) As String
        For i = 0 To n - 1
            Dim tn = r.GetDataTypeName(i)
            Dim mods = Regex.Match(tn, "\((\d+),(\d+)\)")
            types(i) = Regex.Replace(Regex.Replace(tn, "\(.*?\)", ""), "\s+", " ").Trim()
            Dim pgName = r.GetName(i)
            item.Columns.Add(New ResultColumn With {.Name = If(final(i), If(names Is Nothing, pgName, ChrW(0) & pgName))})
            If mods.Success AndAlso types(i) = "numeric" Then item.Columns(i).Precision = CByte(mods.Groups(1).Value) : item.Columns(i).Scale = CByte(mods.Groups(2).Value)
        Next
        While r.Read()
            Dim row(n - 1) As Object
            For i = 0 To n - 1
                row(i) = ReadValue(r, i, types(i))
            Next
            item.Rows.Add(row)
        End While
        For i = 0 To n - 1
            SetColumnType(item, i, types(i))
        Next
        item.RowCount = item.Rows.Count
        Return item
    End Function

    Private Shared Function ReadValue(r As NpgsqlDataReader, i As Integer, t As String) As Object
        If r.IsDBNull(i) Then Return DBNull.Value
        Select Case t
            ' Every non-null smallint comes back as a Boolean, True when non-zero, and
            ' SetColumnType types the column as bit. So a PostgreSQL smallint column reaches the
            ' client as bit, unlike SQL Server, which reports and returns smallint for a smallint
            ' column.
            Case "smallint" : Return r.GetInt16(i) <> 0
            Case "numeric"
                Try
                    Return r.GetDecimal(i)
                Catch ex As Exception When TypeOf ex Is OverflowException OrElse TypeOf ex Is InvalidCastException
                    Return CDec(Math.Round(r.GetDouble(i), 10))
                End Try
            Case "date" : Return r.GetDateTime(i)
            Case "time without time zone", "interval" : Return r.GetTimeSpan(i)
            Case "timestamp with time zone" : Return r.GetDateTime(i).ToLocalTime()
            Case "oid", "xid", "regclass", "regtype", "regproc" : Return Convert.ToInt32(r.GetValue(i))
            Case "uuid", "bytea", "integer", "bigint", "double precision", "real", "boolean", "timestamp without time zone"
                Return r.GetValue(i)
        End Select
        Dim v = r.GetValue(i)
        If TypeOf v Is String OrElse TypeOf v Is Byte() Then Return v
        If TypeOf v Is Array Then Return String.Join(",", CType(v, Array).Cast(Of Object)())
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Sub SetColumnType(item As ResultItem, i As Integer, t As String)
        Dim c = item.Columns(i)
        Select Case t
            Case "integer", "oid", "xid", "regclass", "regtype", "regproc" : c.SqlType = "int"
            Case "bigint"
                ' A bigint column whose returned values all fit in Int32 is sent as int, with its
                ' values converted, and otherwise as bigint. The reported type therefore depends
                ' on the rows returned, unlike SQL Server, where it follows the declared type.
                If item.Rows.All(Function(row) TypeOf row(i) Is DBNull OrElse (CLng(row(i)) >= Integer.MinValue AndAlso CLng(row(i)) <= Integer.MaxValue)) Then
                    c.SqlType = "int"
                    For Each row In item.Rows
                        If Not TypeOf row(i) Is DBNull Then row(i) = CInt(row(i))
                    Next
                Else
                    c.SqlType = "bigint"
                End If
            Case "smallint", "boolean" : c.SqlType = "bit"
            Case "numeric"
                If c.Precision > 0 Then
                    c.SqlType = "decimal"
                    Exit Select
                End If
                Dim sc = 0, ip = 1
                For Each row In item.Rows
                    If TypeOf row(i) Is Decimal Then
                        Dim d = CDec(row(i))
                        sc = Math.Max(sc, CInt(d.Scale))
                        ip = Math.Max(ip, Math.Truncate(Math.Abs(d)).ToString(Globalization.CultureInfo.InvariantCulture).Length)
                    End If
                Next
                ' For numeric without a declared precision, the metadata comes from the rows
                ' returned, unlike SQL Server, where a column carries its declared precision and
                ' scale. The scale is the largest row scale, capped at 20, and the precision is
                ' integer digits plus scale, at least 18 and at most 38. For example, 12.5 and
                ' 3.125 give scale 3 and ip 2, so 2 + 3 = 5 and the precision is 18.
                c.SqlType = "decimal" : c.Scale = CByte(Math.Min(sc, 20)) : c.Precision = CByte(Math.Min(38, Math.Max(18, ip + sc)))
            Case "double precision" : c.SqlType = "float"
            Case "real" : c.SqlType = "real"
            Case "timestamp without time zone", "timestamp with time zone" : c.SqlType = "datetime"
            Case "date" : c.SqlType = "date"
            Case "time without time zone", "interval" : c.SqlType = "time"
            Case "bytea" : c.SqlType = "varbinary" : c.MaxLength = -1
            Case "uuid" : c.SqlType = "uniqueidentifier"
            Case Else
                c.SqlType = "nvarchar"
                ' Any type not matched above, including PostgreSQL varchar, char and text, is sent
                ' as nvarchar. Its length is 4000 when no returned string is longer, and max (-1)
                ' otherwise. In SQL Server, the type and length follow the column's declaration
                ' instead.
                c.MaxLength = If(item.Rows.All(Function(row) Not TypeOf row(i) Is String OrElse CStr(row(i)).Length <= 4000), 4000, -1)
        End Select
    End Sub

    ' ---- errors ----
    Friend Shared Function MapError(ex As PostgresException) As SqlEngineException
        Dim e = SqlServerError(ex)
        Return New PgMappedException(e.Number, e.Message, e.ErrorClass) With {.SqlState = ex.SqlState}
    End Function

    Private Shared Function SqlServerError(ex As PostgresException) As SqlEngineException
        Dim m = ex.MessageText
        Dim q = Regex.Match(m, """([^""]*)""")
        Dim name = If(q.Success, q.Groups(1).Value, "")
        Select Case ex.SqlState
            Case "42P01" : Return New SqlEngineException(208, "Invalid object name '" & name & "'.")
            Case "42703" : Return New SqlEngineException(207, "Invalid column name '" & If(name = "", Regex.Match(m, "column (\S+)").Groups(1).Value, name) & "'.")
            Case "42P07", "42710", "42P06" : Return New SqlEngineException(2714, "There is already an object named '" & name & "' in the database.")
            Case "42701" : Return New SqlEngineException(2705, "Column names in each table must be unique. Column name '" & name & "' is specified more than once.")
            ' Every PostgreSQL unique violation becomes error 2627 naming a PRIMARY KEY
            ' constraint, with PostgreSQL's detail text appended. SQL Server names a UNIQUE KEY
            ' constraint for unique constraints and raises 2601 for unique indexes.
            Case "23505" : Return New SqlEngineException(2627, "Violation of PRIMARY KEY constraint '" & ex.ConstraintName & "'. Cannot insert duplicate key in object 'dbo." & ex.TableName & "'. " & ex.Detail, 14)
            Case "23502" : Return New SqlEngineException(515, "Cannot insert the value NULL into column '" & ex.ColumnName & "', table '" & ex.TableName & "'; column does not allow nulls. INSERT fails.")
            Case "23503" : Return New SqlEngineException(547, "The statement conflicted with the FOREIGN KEY constraint """ & ex.ConstraintName & """.")
            Case "23514" : Return New SqlEngineException(547, "The statement conflicted with the CHECK constraint """ & ex.ConstraintName & """.")
            Case "22P02", "22007", "22008" : Return New SqlEngineException(245, "Conversion failed: " & m)
            Case "22012" : Return New SqlEngineException(8134, "Divide by zero error encountered.")
            Case "22001" : Return New SqlEngineException(8152, "String or binary data would be truncated.")
            Case "22003" : Return New SqlEngineException(8115, "Arithmetic overflow error: " & m)
            Case "42883" : Return New SqlEngineException(195, m)
            Case "42601" : Return New SqlEngineException(102, "Incorrect syntax: " & m)
            Case "3D000" : Return New SqlEngineException(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
            Case "42704" : Return New SqlEngineException(3701, "Cannot drop '" & name & "', because it does not exist or you do not have permission.", 11)
            Case "40P01" : Return New SqlEngineException(1205, "Transaction was deadlocked on lock resources with another process and has been chosen as the deadlock victim. Rerun the transaction.", 13)
        End Select
        ' A PostgreSQL error with no mapping above becomes number 50000, with PostgreSQL's text
        ' and detail. StatementOnly lists 50000, so the batch goes on after it. In SQL Server,
        ' 50000 is the number RAISERROR gives a message passed as text.
        Return New SqlEngineException(50000, m & If(ex.Detail IsNot Nothing, " (" & ex.Detail & ")", ""))
    End Function

    ' Errors after which SQL Server goes on with the next statement of the batch.
    Friend Shared Function StatementOnly(number As Integer) As Boolean
        Select Case number
            Case 2627, 2601, 515, 547, 8152, 2714, 3701, 2705, 4901, 1913, 15248, 50000, 195, 245, 8134, 8115, 207, 208
                Return True
        End Select
        Return False
    End Function

    Friend Shared Function ErrorItem(ex As SqlEngineException) As ResultItem
        Return New ResultItem With {.Kind = ResultKind.ErrorInfo, .ErrorNumber = ex.Number, .ErrorClass = ex.ErrorClass, .ErrorMessage = ex.Message}
    End Function
End Class
