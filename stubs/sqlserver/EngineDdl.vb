' SQL Server stand-in: DDL and server-level statements. Tables keep SQL Server's column spelling and type
' in column comments ("Name|nvarchar(50)"); ALTER COLUMN and ALTER VIEW re-create the views that depend on
' the object, as SQL Server allows what PostgreSQL refuses; procedures are kept as their T-SQL text in
' ss_sys.procs; databases, logins and users map to PostgreSQL databases, roles and ss_sys.users;
' BACKUP DATABASE writes a pg_dump archive to the path asked.
Imports System.Globalization
Imports System.IO
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Npgsql

Partial Friend Class PgSession

    Private Function OrigText(f As TSqlFragment) As String
        Dim sb As New Text.StringBuilder()
        For i = f.FirstTokenIndex To f.LastTokenIndex
            sb.Append(f.ScriptTokenStream(i).Text)
        Next
        Return sb.ToString()
    End Function

    Private Sub Ddl(sql As String)
        Run(sql, Nothing, False)
        Engine.Invalidate(PgDb)
    End Sub

    Private Function Exists(sql As String) As Boolean
        Dim v = Scalar(sql)
        Return v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso Convert.ToInt64(v) > 0
    End Function

    Private Function Comment(kind As String, target As String, text As String) As String
        Return "COMMENT ON " & kind & " " & target & " IS " & PgWriter.Lit(text) & ";"
    End Function

    Private Sub ExecDdl(s As TSqlStatement, fr As Frame)
        Dim w = Wr(s, fr)
        Select Case True
            Case TypeOf s Is CreateTableStatement
                Dim c = CType(s, CreateTableStatement)
                Dim tn = w.ObjName(c.SchemaObjectName)
                Dim comments As New List(Of String)
                ' A name starting with ## also becomes a PostgreSQL TEMP table here, which only
                ' this session can see. SQL Server shares ## tables with every session.
                Dim temp = c.SchemaObjectName.BaseIdentifier.Value.StartsWith("#")
                Dim body = TableElements(c.Definition, fr, tn, comments)
                Ddl("CREATE " & If(temp, "TEMP ", "") & "TABLE " & tn & " (" & body & ");" &
                    If(temp, "", Comment("TABLE", tn, c.SchemaObjectName.BaseIdentifier.Value) & String.Join("", comments)))
            Case TypeOf s Is AlterTableAddTableElementStatement
                Dim a = CType(s, AlterTableAddTableElementStatement)
                Dim tn = w.ObjName(a.SchemaObjectName)
                Dim parts As New List(Of String), comments As New List(Of String)
                For Each cd In a.Definition.ColumnDefinitions
                    parts.Add("ADD COLUMN " & ColumnSql(cd, w, tn, comments))
                Next
                For Each tc In a.Definition.TableConstraints
                    If TypeOf tc Is DefaultConstraintDefinition Then
                        Dim d = CType(tc, DefaultConstraintDefinition)
                        parts.Add("ALTER COLUMN " & PgWriter.Q(d.Column.Value) & " SET DEFAULT " & DefaultSql(d.Expression, w, TableInfo(tn).Types.GetValueOrDefault(d.Column.Value.ToLowerInvariant(), "")))
                    Else
                        parts.Add("ADD " & ConstraintSql(tc, w))
                    End If
                Next
                If parts.Count > 0 Then Ddl("ALTER TABLE " & tn & " " & String.Join(", ", parts) & ";" & String.Join("", comments))
            Case TypeOf s Is AlterTableAlterColumnStatement
                AlterColumn(CType(s, AlterTableAlterColumnStatement), w)
            Case TypeOf s Is AlterTableDropTableElementStatement
                Dim a = CType(s, AlterTableDropTableElementStatement)
                Dim tn = w.ObjName(a.SchemaObjectName)
                For Each e In a.AlterTableDropTableElements
                    Dim nm = e.Name.Value.ToLowerInvariant()
                    Select Case e.TableElementType
                        Case TableElementType.Column
                            If e.IsIfExists AndAlso Not TableInfo(tn).Types.ContainsKey(nm) Then Continue For
                            WithDependentViews(tn, Sub() Ddl("ALTER TABLE " & tn & " DROP COLUMN " & PgWriter.Q(nm)))
                        Case TableElementType.Index
                            Ddl("DROP INDEX IF EXISTS " & PgWriter.Q(nm))
                        Case Else
                            DropConstraint(tn, nm, e.IsIfExists)
                    End Select
                Next
            ' ALTER TABLE CHECK/NOCHECK CONSTRAINT, SET options and ENABLE/DISABLE TRIGGER change
            ' nothing in this stub. A constraint that SQL Server would stop checking after NOCHECK
            ' is still enforced here.
            Case TypeOf s Is AlterTableConstraintModificationStatement, TypeOf s Is AlterTableSetStatement, TypeOf s Is AlterTableTriggerModificationStatement
            Case TypeOf s Is ViewStatementBody
                WithUnionTypes(s, fr, Function(w1)
                                          CreateView(CType(s, ViewStatementBody), w1)
                                          Return True
                                      End Function)
            Case TypeOf s Is DropTableStatement
                Dim d = CType(s, DropTableStatement)
                For Each o In d.Objects
                    Dim tn = w.ObjName(o)
                    If Not d.IsIfExists AndAlso Not Exists("SELECT count(*) FROM pg_class WHERE oid = to_regclass(" & PgWriter.Lit(If(tn.StartsWith("""#"), tn, "public." & tn)) & ")") Then
                        Throw New SqlEngineException(3701, "Cannot drop the table '" & o.BaseIdentifier.Value & "', because it does not exist or you do not have permission.", 11)
                    End If
                    ' CASCADE also drops the views and foreign keys that rely on the table. SQL
                    ' Server refuses to drop a table that a foreign key references (error 3726)
                    ' and leaves dependent views in place.
                    Ddl("DROP TABLE IF EXISTS " & tn & " CASCADE")
                Next
            Case TypeOf s Is DropViewStatement
                Dim d = CType(s, DropViewStatement)
                For Each o In d.Objects
                    Dim tn = w.ObjName(o)
                    If Not d.IsIfExists AndAlso Not Exists("SELECT count(*) FROM pg_class WHERE relkind = 'v' AND oid = to_regclass(" & PgWriter.Lit("public." & tn) & ")") Then
                        Throw New SqlEngineException(3701, "Cannot drop the view '" & o.BaseIdentifier.Value & "', because it does not exist or you do not have permission.", 11)
                    End If
                    ' CASCADE also drops views built on this view. SQL Server drops only the named
                    ' view and leaves those others in place.
                    Ddl("DROP VIEW IF EXISTS " & tn & " CASCADE")
                Next
            Case TypeOf s Is DropProcedureStatement
                Dim d = CType(s, DropProcedureStatement)
                For Each o In d.Objects
                    Dim n = Run("DELETE FROM ss_sys.procs WHERE name = " & PgWriter.Lit(o.BaseIdentifier.Value) & "::citext", Nothing, False).RowCount
                    If n = 0 AndAlso Not d.IsIfExists Then Throw New SqlEngineException(3701, "Cannot drop the procedure '" & o.BaseIdentifier.Value & "', because it does not exist or you do not have permission.", 11)
                Next
            Case TypeOf s Is ProcedureStatementBody
                Dim p = CType(s, ProcedureStatementBody)
                Dim name = p.ProcedureReference.Name.BaseIdentifier.Value
                Dim text = OrigText(s)
                Dim there = Exists("SELECT count(*) FROM ss_sys.procs WHERE name = " & PgWriter.Lit(name) & "::citext")
                ' Only ss_sys.procs is searched, so a procedure may take the name of a table or
                ' view. SQL Server refuses that with 2714, because these objects share one
                ' namespace.
                If TypeOf s Is CreateProcedureStatement AndAlso there Then Throw New SqlEngineException(2714, "There is already an object named '" & name & "' in the database.")
                If TypeOf s Is AlterProcedureStatement AndAlso Not there Then Throw New SqlEngineException(208, "Invalid object name '" & name & "'.")
                Ddl("INSERT INTO ss_sys.procs(name, definition) VALUES (" & PgWriter.Lit(name) & ", " & PgWriter.Lit(text) & ") ON CONFLICT (name) DO UPDATE SET definition = excluded.definition, modify_date = localtimestamp")
            Case TypeOf s Is CreateIndexStatement
                Dim ci = CType(s, CreateIndexStatement)
                Dim tn = w.ObjName(ci.OnName)
                Dim ix = ci.Name.Value.ToLowerInvariant()
                If Exists("SELECT count(*) FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace WHERE n.nspname = 'public' AND c.relname = " & PgWriter.Lit(ix)) Then
                    ' SQL Server index names only need to be unique per table, but PostgreSQL's
                    ' must be unique per schema. A clashing IX_a on t2 is therefore stored as
                    ' ix_a__t2, and a later DROP INDEX IX_a ON t2 reaches the first table's ix_a
                    ' instead.
                    ix = ix & "__" & ci.OnName.BaseIdentifier.Value.ToLowerInvariant()
                End If
                Dim sql = "CREATE " & If(ci.Unique, "UNIQUE ", "") & "INDEX " & PgWriter.Q(ix) & " ON " & tn & " (" &
                    String.Join(", ", ci.Columns.Select(Function(c) PgWriter.Q(c.Column.MultiPartIdentifier.Identifiers.Last().Value) & If(c.SortOrder = SortOrder.Descending, " DESC", ""))) & ")"
                If ci.IncludeColumns.Count > 0 Then sql &= " INCLUDE (" & String.Join(", ", ci.IncludeColumns.Select(Function(c) PgWriter.Q(c.MultiPartIdentifier.Identifiers.Last().Value))) & ")"
                If ci.FilterPredicate IsNot Nothing Then sql &= " WHERE " & w.Emit(ci.FilterPredicate)
                Ddl(sql & ";" & Comment("INDEX", PgWriter.Q(ix), ci.Name.Value))
            Case TypeOf s Is DropIndexStatement
                For Each c In CType(s, DropIndexStatement).DropIndexClauses.OfType(Of DropIndexClause)()
                    ' The ON table is ignored, and a missing index is passed over silently. SQL
                    ' Server raises 3701 when IF EXISTS is not given.
                    Ddl("DROP INDEX IF EXISTS " & PgWriter.Q(c.Index.Value))
                Next
            Case TypeOf s Is TruncateTableStatement
                Ddl("TRUNCATE TABLE " & w.ObjName(CType(s, TruncateTableStatement).TableName) & " RESTART IDENTITY")
            Case TypeOf s Is DbccStatement
                Dbcc(CType(s, DbccStatement), fr)
            Case TypeOf s Is UseStatement
                Dim db = CType(s, UseStatement).DatabaseName.Value
                If Not Engine.DatabaseExists(Engine.PgDbName(db)) Then Throw New SqlEngineException(911, "Database '" & db & "' does not exist. Make sure that the name is entered correctly.")
                If TranCount > 0 Then Throw New SqlEngineException(226, "USE statement not allowed within multi-statement transaction.")
                Engine.EnsureCompat(Engine.PgDbName(db))
                Connect(db)
                fr.Results.Add(New ResultItem With {.Kind = ResultKind.DatabaseChanged, .NewDatabase = db})
            Case TypeOf s Is CreateDatabaseStatement
                Dim db = CType(s, CreateDatabaseStatement).DatabaseName.Value
                Dim pg = Engine.PgDbName(db)
                If TranCount > 0 Then Throw New SqlEngineException(226, "CREATE DATABASE statement not allowed within multi-statement transaction.")
                If Engine.DatabaseExists(pg) Then Throw New SqlEngineException(1801, "Database '" & db & "' already exists. Choose a different database name.")
                OnMaint("CREATE DATABASE " & PgWriter.Q(pg))
                Engine.EnsureCompat(pg)
            Case TypeOf s Is DropDatabaseStatement
                For Each d In CType(s, DropDatabaseStatement).Databases
                    ' WITH (FORCE) ends other connections, and IF EXISTS is always added. SQL
                    ' Server refuses to drop a database in use (3702) and raises 3701 for a
                    ' missing one unless IF EXISTS is given.
                    OnMaint("DROP DATABASE IF EXISTS " & PgWriter.Q(Engine.PgDbName(d.Value)) & " WITH (FORCE)")
                    Engine.Forget(Engine.PgDbName(d.Value))
                Next
            Case TypeOf s Is CreateLoginStatement
                Dim c = CType(s, CreateLoginStatement)
                Dim role = c.Name.Value.ToLowerInvariant()
                If Exists("SELECT count(*) FROM pg_roles WHERE rolname = " & PgWriter.Lit(role)) Then Throw New SqlEngineException(15025, "The server principal '" & c.Name.Value & "' already exists.")
                Dim pw = TryCast(c.Source, PasswordCreateLoginSource)
                Dim pwText = If(pw IsNot Nothing AndAlso TypeOf pw.Password Is StringLiteral, CType(pw.Password, StringLiteral).Value, Nothing)
                RunRaw("CREATE ROLE " & PgWriter.Q(role) & " LOGIN" & If(pwText IsNot Nothing, " PASSWORD " & PgWriter.Lit(pwText), ""))
            Case TypeOf s Is CreateUserStatement
                Dim c = CType(s, CreateUserStatement)
                If Exists("SELECT count(*) FROM ss_sys.users WHERE name = " & PgWriter.Lit(c.Name.Value) & "::citext") Then
                    Throw New SqlEngineException(15023, "User, group, or role '" & c.Name.Value & "' already exists in the current database.")
                End If
                ' The login column always gets the user's own name, whatever FOR LOGIN or WITHOUT
                ' LOGIN says. SQL Server maps the user to the login that is named.
                Run("INSERT INTO ss_sys.users(name, login) VALUES (" & PgWriter.Lit(c.Name.Value) & ", " & PgWriter.Lit(c.Name.Value) & ")", Nothing, False)
            Case TypeOf s Is BackupDatabaseStatement
                Backup(CType(s, BackupDatabaseStatement), fr)
            ' DROP LOGIN and DROP USER keep the role and the ss_sys.users row, so creating the
            ' same name again raises 15025 or 15023. WAITFOR returns at once without waiting, and
            ' GRANT, DENY and REVOKE change no permission.
            Case TypeOf s Is AlterRoleStatement, TypeOf s Is AlterLoginStatement, TypeOf s Is AlterUserStatement, TypeOf s Is GrantStatement, TypeOf s Is DenyStatement,
                 TypeOf s Is RevokeStatement, TypeOf s Is AlterDatabaseStatement, TypeOf s Is CheckpointStatement, TypeOf s Is AlterAuthorizationStatement,
                 TypeOf s Is DropLoginStatement, TypeOf s Is DropUserStatement, TypeOf s Is WaitForStatement
                ' security and server settings: accepted, nothing to keep
            Case Else
                Throw New SqlEngineException(40000, "The stand-in does not run " & s.GetType().Name & " statements.")
        End Select
    End Sub

    Private Sub OnMaint(sql As String)
        Using c As New NpgsqlConnection(Engine.ConnString(Engine.MaintDb))
            c.Open()
            Using cmd As New NpgsqlCommand(sql, c)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As PostgresException
                    Throw MapError(ex)
                End Try
            End Using
        End Using
    End Sub

    ' ---- tables ----
    Friend Function TableElements(def As TableDefinition, fr As Frame, tn As String, comments As List(Of String)) As String
        Dim w As New PgWriter(def, fr)
        Dim parts As New List(Of String)
        For Each cd In def.ColumnDefinitions
            parts.Add(ColumnSql(cd, w, tn, comments))
        Next
        For Each tc In def.TableConstraints
            parts.Add(ConstraintSql(tc, w))
        Next
        Return String.Join(", ", parts)
    End Function

    Private Function DefaultSql(e As ScalarExpression, w As PgWriter, pgType As String) As String
        Dim s = w.Emit(e)
        Dim inner = s.Trim().Trim("("c, ")"c).Trim()
        If inner = "''" AndAlso (pgType = "integer" OrElse pgType = "smallint" OrElse pgType.StartsWith("numeric") OrElse pgType = "double precision") Then Return "0"
        Return s
    End Function

    Private Function ColumnSql(cd As ColumnDefinition, w As PgWriter, tn As String, comments As List(Of String)) As String
        Dim name = cd.ColumnIdentifier.Value
        Dim spec As String, pg As String
        If cd.DataType Is Nothing Then
            ' a computed column that names another column takes its type; any other is numeric
            Dim ref = cd.ComputedColumnExpression
            While TypeOf ref Is ParenthesisExpression : ref = CType(ref, ParenthesisExpression).Expression : End While
            spec = "" : pg = "numeric"
            If TypeOf ref Is ColumnReferenceExpression AndAlso tn IsNot Nothing Then pg = TableInfo(tn).Types.GetValueOrDefault(CType(ref, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value, pg)
        Else
            spec = PgWriter.SqlTypeSpec(cd.DataType) : pg = PgWriter.PgTypeOf(spec)
        End If
        Dim sb As New Text.StringBuilder(PgWriter.Q(name) & " " & pg)
        If cd.ComputedColumnExpression IsNot Nothing Then sb.Append(" GENERATED ALWAYS AS (" & w.Emit(cd.ComputedColumnExpression) & ") STORED")
        If cd.IdentityOptions IsNot Nothing Then
            Dim seed = If(cd.IdentityOptions.IdentitySeed IsNot Nothing, w.Emit(cd.IdentityOptions.IdentitySeed), "1")
            Dim inc = If(cd.IdentityOptions.IdentityIncrement IsNot Nothing, w.Emit(cd.IdentityOptions.IdentityIncrement), "1")
            sb.Append(" GENERATED BY DEFAULT AS IDENTITY (START WITH " & seed.Trim("("c, ")"c) & " INCREMENT BY " & inc.Trim("("c, ")"c) & ")")
        End If
        Dim dfName = ""
        If cd.DefaultConstraint IsNot Nothing Then
            sb.Append(" DEFAULT " & DefaultSql(cd.DefaultConstraint.Expression, w, pg))
            If cd.DefaultConstraint.ConstraintIdentifier IsNot Nothing Then dfName = cd.DefaultConstraint.ConstraintIdentifier.Value
        End If
        For Each c In cd.Constraints
            If TypeOf c Is NullableConstraintDefinition Then
                sb.Append(If(CType(c, NullableConstraintDefinition).Nullable, " NULL", " NOT NULL"))
            Else
                sb.Append(" " & ConstraintSql(c, w))
            End If
        Next
        If comments IsNot Nothing AndAlso tn IsNot Nothing Then
            comments.Add(Comment("COLUMN", tn & "." & PgWriter.Q(name), name & "|" & spec & If(dfName <> "", "|" & dfName, "")))
        End If
        Return sb.ToString()
    End Function

    Private Function ConstraintSql(c As ConstraintDefinition, w As PgWriter) As String
        Dim nm = If(c.ConstraintIdentifier IsNot Nothing, "CONSTRAINT " & PgWriter.Q(c.ConstraintIdentifier.Value) & " ", "")
        Select Case True
            Case TypeOf c Is UniqueConstraintDefinition
                Dim u = CType(c, UniqueConstraintDefinition)
                Dim cols = If(u.Columns.Count > 0, " (" & String.Join(", ", u.Columns.Select(Function(x) PgWriter.Q(x.Column.MultiPartIdentifier.Identifiers.Last().Value))) & ")", "")
                Return nm & If(u.IsPrimaryKey, "PRIMARY KEY", "UNIQUE") & cols
            Case TypeOf c Is CheckConstraintDefinition
                Return nm & "CHECK (" & w.Emit(CType(c, CheckConstraintDefinition).CheckCondition) & ")"
            Case TypeOf c Is ForeignKeyConstraintDefinition
                Dim f = CType(c, ForeignKeyConstraintDefinition)
                Dim cols = If(f.Columns.Count > 0, "FOREIGN KEY (" & String.Join(", ", f.Columns.Select(Function(x) PgWriter.Q(x.Value))) & ") ", "")
                Return nm & cols & "REFERENCES " & w.ObjName(f.ReferenceTableName) &
                    If(f.ReferencedTableColumns.Count > 0, " (" & String.Join(", ", f.ReferencedTableColumns.Select(Function(x) PgWriter.Q(x.Value))) & ")", "") &
                    If(f.DeleteAction = DeleteUpdateAction.Cascade, " ON DELETE CASCADE", "") & If(f.UpdateAction = DeleteUpdateAction.Cascade, " ON UPDATE CASCADE", "")
            Case TypeOf c Is DefaultConstraintDefinition
                Return "DEFAULT " & w.Emit(CType(c, DefaultConstraintDefinition).Expression)
        End Select
        Return ""
    End Function

    Private Sub AlterColumn(a As AlterTableAlterColumnStatement, w As PgWriter)
        Dim tn = w.ObjName(a.SchemaObjectName)
        Dim col = a.ColumnIdentifier.Value
        Dim qc = PgWriter.Q(col)
        Dim meta = TableInfo(tn)
        Dim cur As String = Nothing
        If Not meta.Types.TryGetValue(col.ToLowerInvariant(), cur) Then Throw New SqlEngineException(4924, "ALTER TABLE ALTER COLUMN failed because column '" & col & "' does not exist in table '" & a.SchemaObjectName.BaseIdentifier.Value & "'.")
        Dim parts As New List(Of String)
        If a.DataType IsNot Nothing Then
            Dim spec = PgWriter.SqlTypeSpec(a.DataType), pg = PgWriter.PgTypeOf(spec)
            Dim isText = cur = "citext" OrElse cur = "text" OrElse cur.StartsWith("character")
            Dim usingExpr As String
            If pg = "citext" Then
                usingExpr = qc & "::text"
            ElseIf isText AndAlso pg = "bytea" Then
                usingExpr = "convert_to(" & qc & "::text, 'UTF8')"
            ElseIf isText Then
                usingExpr = "nullif(btrim(" & qc & "::text), '')::" & pg
            ElseIf pg = "integer" OrElse pg = "bigint" Then
                usingExpr = If(cur.StartsWith("numeric") OrElse cur = "double precision", "round(" & qc & ")::" & pg, qc & "::" & pg)
            ElseIf cur = "bytea" Then
                usingExpr = "NULL::" & pg
            Else
                usingExpr = qc & "::" & pg
            End If
            If pg <> cur.Replace("timestamp", "timestamp(3)").Replace("timestamp(3)(3)", "timestamp(3)") OrElse True Then parts.Add("ALTER COLUMN " & qc & " TYPE " & pg & " USING " & usingExpr)
            Dim oldComment = Scalar("SELECT col_description(to_regclass(" & PgWriter.Lit("public." & tn) & "), attnum) FROM pg_attribute WHERE attrelid = to_regclass(" & PgWriter.Lit("public." & tn) & ") AND attname = " & PgWriter.Lit(col.ToLowerInvariant()))
            Dim bits = If(TypeOf oldComment Is String, CStr(oldComment), col & "|").Split("|"c)
            bits(0) = If(bits(0) = "", col, bits(0))
            If bits.Length > 1 Then bits(1) = spec
            Dim newComment = If(bits.Length > 1, String.Join("|", bits), bits(0) & "|" & spec)
            Dim isPk = Exists("SELECT count(*) FROM pg_constraint x JOIN pg_attribute a ON a.attrelid = x.conrelid AND a.attnum = ANY(x.conkey) WHERE x.contype = 'p' AND x.conrelid = to_regclass(" & PgWriter.Lit("public." & tn) & ") AND a.attname = " & PgWriter.Lit(col.ToLowerInvariant()))
            Select Case a.AlterTableAlterColumnOption
                Case AlterTableAlterColumnOption.NoOptionDefined, AlterTableAlterColumnOption.Null
                    If Not isPk Then parts.Add("ALTER COLUMN " & qc & " DROP NOT NULL")
                Case AlterTableAlterColumnOption.NotNull
                    parts.Add("ALTER COLUMN " & qc & " SET NOT NULL")
            End Select
            Dim sql = "ALTER TABLE " & tn & " " & String.Join(", ", parts) & ";" & Comment("COLUMN", tn & "." & qc, newComment)
            WithDependentViews(tn, Sub() Ddl(sql))
        End If
    End Sub

    Private Sub DropConstraint(tn As String, nm As String, ifExists As Boolean)
        If Exists("SELECT count(*) FROM pg_constraint WHERE conrelid = to_regclass(" & PgWriter.Lit("public." & tn) & ") AND conname = " & PgWriter.Lit(nm)) Then
            Ddl("ALTER TABLE " & tn & " DROP CONSTRAINT " & PgWriter.Q(nm) & " CASCADE")
            Return
        End If
        ' a named DEFAULT is remembered in the column comment ("Name|type|DF_name")
        Dim col = Scalar("SELECT a.attname::text FROM pg_attribute a WHERE a.attrelid = to_regclass(" & PgWriter.Lit("public." & tn) & ") AND lower(split_part(col_description(a.attrelid, a.attnum), '|', 3)) = " & PgWriter.Lit(nm))
        If TypeOf col Is String Then
            Ddl("ALTER TABLE " & tn & " ALTER COLUMN " & PgWriter.Q(CStr(col)) & " DROP DEFAULT")
            Return
        End If
        If Not ifExists Then Throw New SqlEngineException(3728, "'" & nm & "' is not a constraint.")
    End Sub

    ' Runs a change that PostgreSQL refuses while views depend on the object: the views (and views on
    ' them) are dropped, the change is made, and the views are made again from their definitions.
    Friend Sub WithDependentViews(tn As String, action As Action)
        Try
            action()
            Return
        Catch ex As PgMappedException When ex.SqlState = "0A000" OrElse ex.SqlState = "2BP01" OrElse ex.SqlState = "42P16"
        End Try
        Dim reg = PgWriter.Lit("public." & tn)
        Dim q = "WITH RECURSIVE d(oid) AS (SELECT DISTINCT r.ev_class FROM pg_depend dp JOIN pg_rewrite r ON r.oid = dp.objid WHERE dp.refobjid = to_regclass(" & reg & ") AND r.ev_class <> dp.refobjid " &
                "UNION SELECT DISTINCT r.ev_class FROM d JOIN pg_depend dp ON dp.refobjid = d.oid JOIN pg_rewrite r ON r.oid = dp.objid WHERE r.ev_class <> d.oid) " &
                "SELECT quote_ident(c.relname), pg_get_viewdef(c.oid), coalesce(obj_description(c.oid, 'pg_class'), ''), " &
                "coalesce((SELECT string_agg(format('COMMENT ON COLUMN %I.%I IS %L;', c.relname, a.attname, col_description(c.oid, a.attnum)), '') FROM pg_attribute a WHERE a.attrelid = c.oid AND a.attnum > 0 AND col_description(c.oid, a.attnum) IS NOT NULL), '') " &
                "FROM pg_class c WHERE c.oid IN (SELECT oid FROM d) ORDER BY c.oid"
        Dim views = Run(q, Nothing, True).Rows.Select(Function(r) New String() {CStr(r(0)), CStr(r(1)), CStr(r(2)), CStr(r(3))}).ToList()
        Dim drop = String.Join("", views.Select(Function(v) "DROP VIEW IF EXISTS " & v(0) & " CASCADE;"))
        If views.Count > 0 Then Ddl(drop)
        action()
        For Each v In views
            Try
                Ddl("CREATE VIEW " & v(0) & " AS " & v(1) & If(v(2) <> "", "COMMENT ON VIEW " & v(0) & " IS " & PgWriter.Lit(v(2)) & ";", "").Replace(";COMMENT", "; COMMENT") & v(3))
            Catch ex As SqlEngineException
                ' a view that no longer fits its tables stays away, as SQL Server would leave it broken
            End Try
        Next
    End Sub

    ' ---- views ----
    Private Sub CreateView(v As ViewStatementBody, w As PgWriter)
        Dim tn = w.ObjName(v.SchemaObjectName)
        Dim sel = w.Stmt(v.SelectStatement)
        Dim names = If(v.Columns.Count > 0, v.Columns.Select(Function(c) c.Value).ToList(), PgWriter.ResultNames(v.SelectStatement.QueryExpression))
        Dim cols = If(v.Columns.Count > 0, " (" & String.Join(", ", v.Columns.Select(Function(c) PgWriter.Q(c.Value))) & ")", "")
        Dim isAlter = TypeOf v Is AlterViewStatement OrElse TypeOf v Is CreateOrAlterViewStatement
        Dim exists = Me.Exists("SELECT count(*) FROM pg_class WHERE relkind = 'v' AND oid = to_regclass(" & PgWriter.Lit("public." & tn) & ")")
        If TypeOf v Is AlterViewStatement AndAlso Not exists Then Throw New SqlEngineException(208, "Invalid object name '" & v.SchemaObjectName.BaseIdentifier.Value & "'.")
        If TypeOf v Is CreateViewStatement AndAlso exists Then Throw New SqlEngineException(2714, "There is already an object named '" & v.SchemaObjectName.BaseIdentifier.Value & "' in the database.")
        Dim create = "CREATE OR REPLACE VIEW " & tn & cols & " AS " & sel & ";" & Comment("VIEW", tn, v.SchemaObjectName.BaseIdentifier.Value)
        If isAlter AndAlso exists Then
            WithDependentViews(tn, Sub()
                                       Try
                                           Ddl(create)
                                       Catch ex As PgMappedException When ex.SqlState = "42P16" OrElse ex.SqlState = "42804"
                                           Ddl("DROP VIEW " & tn & ";" & create)
                                       End Try
                                   End Sub)
        Else
            Ddl(create)
        End If
        ' the spelling of the view's columns, for SELECT * and INFORMATION_SCHEMA
        Dim atts = Run("SELECT attname::text FROM pg_attribute WHERE attrelid = to_regclass(" & PgWriter.Lit("public." & tn) & ") AND attnum > 0 ORDER BY attnum", Nothing, True).Rows
        If names.Count = atts.Count AndAlso Not names.Contains(Nothing) Then
            Dim sb As New Text.StringBuilder()
            For i = 0 To atts.Count - 1
                If names(i) <> "" AndAlso names(i) <> CStr(atts(i)(0)) Then sb.Append(Comment("COLUMN", tn & "." & PgWriter.Q(CStr(atts(i)(0))), names(i) & "|"))
            Next
            If sb.Length > 0 Then Ddl(sb.ToString())
        End If
    End Sub

    ' ---- sp_rename, DBCC, BACKUP ----
    Friend Sub SpRename(oldName As String, newName As String, kind As String)
        Dim parts = oldName.Split("."c).Select(Function(p) p.Trim().Trim("["c, "]"c)).ToList()
        newName = newName.Trim().Trim("["c, "]"c)
        Select Case kind.Trim().ToUpperInvariant()
            Case "COLUMN"
                Dim tn = PgWriter.Q(parts(parts.Count - 2)), col = parts.Last()
                Dim meta = TableInfo(tn)
                If Not meta.Types.ContainsKey(col.ToLowerInvariant()) Then Throw New SqlEngineException(15248, "Either the parameter @objname is ambiguous or the claimed @objtype (COLUMN) is wrong.", 11)
                Dim oldC = Scalar("SELECT col_description(to_regclass(" & PgWriter.Lit("public." & tn) & "), attnum) FROM pg_attribute WHERE attrelid = to_regclass(" & PgWriter.Lit("public." & tn) & ") AND attname = " & PgWriter.Lit(col.ToLowerInvariant()))
                Dim bits = If(TypeOf oldC Is String, CStr(oldC), col & "|").Split("|"c)
                bits(0) = newName
                Dim sql = If(col.ToLowerInvariant() <> newName.ToLowerInvariant(), "ALTER TABLE " & tn & " RENAME COLUMN " & PgWriter.Q(col) & " TO " & PgWriter.Q(newName) & ";", "")
                Ddl(sql & Comment("COLUMN", tn & "." & PgWriter.Q(newName), String.Join("|", bits)))
            Case "INDEX"
                Ddl("ALTER INDEX " & PgWriter.Q(parts.Last()) & " RENAME TO " & PgWriter.Q(newName) & ";" & Comment("INDEX", PgWriter.Q(newName), newName))
            Case Else
                Dim o = parts.Last()
                If Exists("SELECT count(*) FROM ss_sys.procs WHERE name = " & PgWriter.Lit(o) & "::citext") Then
                    Ddl("UPDATE ss_sys.procs SET name = " & PgWriter.Lit(newName) & " WHERE name = " & PgWriter.Lit(o) & "::citext")
                    Return
                End If
                Dim kindRow = Scalar("SELECT relkind::text FROM pg_class WHERE oid = to_regclass(" & PgWriter.Lit("public." & PgWriter.Q(o)) & ")")
                If Not TypeOf kindRow Is String Then Throw New SqlEngineException(15248, "Either the parameter @objname is ambiguous or the claimed @objtype (OBJECT) is wrong.", 11)
                Dim kw = If(CStr(kindRow) = "v", "VIEW", "TABLE")
                Ddl("ALTER " & kw & " " & PgWriter.Q(o) & " RENAME TO " & PgWriter.Q(newName) & ";" & Comment(kw, PgWriter.Q(newName), newName))
        End Select
    End Sub

    Private Sub Dbcc(d As DbccStatement, fr As Frame)
        ' Every DBCC command other than CHECKIDENT returns at once with no result or message. SQL
        ' Server runs commands such as CHECKDB and reports on them.
        If d.Command <> DbccCommand.CheckIdent Then Return
        Dim table = Convert.ToString(Eval(d.Literals(0).Value, fr))
        Dim tn = PgWriter.Q(table.Split("."c).Last().Trim("["c, "]"c))
        Dim meta = TableInfo(tn)
        If meta.Identity Is Nothing Then Throw New SqlEngineException(7997, "'" & table & "' does not contain an identity column.")
        Dim seq = "pg_get_serial_sequence(" & PgWriter.Lit("public." & tn) & ", " & PgWriter.Lit(meta.Identity) & ")"
        Dim litText = Function(l As DbccNamedLiteral) If(l.Value IsNot Nothing AndAlso l.Value.FirstTokenIndex >= 0, l.Value.ScriptTokenStream(l.Value.FirstTokenIndex).Text, If(l.Name, ""))
        Dim reseed = d.Literals.Any(Function(l) litText(l).Equals("RESEED", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(l.Name, "RESEED", StringComparison.OrdinalIgnoreCase))
        Dim valueLit = If(d.Literals.Count > 2, d.Literals(2), Nothing)
        If reseed Then
            Dim n As Object
            If valueLit IsNot Nothing Then
                n = Eval(valueLit.Value, fr)
            Else
                n = Scalar("SELECT coalesce(max(" & PgWriter.Q(meta.Identity) & "), 0) FROM " & tn)
            End If
            Dim hasRows = Exists("SELECT count(*) FROM (SELECT 1 FROM " & tn & " LIMIT 1) x")
            Dim nv = Convert.ToInt64(n)
            If hasRows Then
                RunRaw("SELECT setval(" & seq & ", " & nv & ", true)")
            ElseIf nv >= 1 Then
                RunRaw("SELECT setval(" & seq & ", " & nv & ", false)")
            Else
                RunRaw("SELECT setval(" & seq & ", 1, false)")
            End If
        End If
        ' The reported value is the largest value in the identity column, not the sequence's
        ' current position, so it can differ from SQL Server's current identity value after
        ' deletes or a RESEED. SQL Server's message also gives the current column value.
        Dim cur = Scalar("SELECT coalesce(max(" & PgWriter.Q(meta.Identity) & "), 0) FROM " & tn)
        fr.Results.Add(New ResultItem With {.Kind = ResultKind.Info, .ErrorNumber = 7998, .ErrorClass = 0, .ErrorMessage = "Checking identity information: current identity value '" & Convert.ToString(cur, CultureInfo.InvariantCulture) & "'."})
    End Sub

    ' Maps the path SQL Server would write to onto this machine: a Windows path "D:\x\y.bak" becomes
    ' $SS_BACKUP_DRIVES/d/x/y.bak (default /var/opt/mssql/drives); a Unix path stays as it is.
    Friend Shared Function MapPath(p As String) As String
        Dim root = If(Environment.GetEnvironmentVariable("SS_BACKUP_DRIVES"), "/var/opt/mssql/drives")
        If p.Length >= 2 AndAlso p(1) = ":"c AndAlso Char.IsLetter(p(0)) Then
            Return Path.Combine(root, Char.ToLowerInvariant(p(0)).ToString(), p.Substring(2).Replace("\"c, "/"c).TrimStart("/"c))
        End If
        If p.StartsWith("\\") Then Return Path.Combine(root, "unc", p.TrimStart("\"c).Replace("\"c, "/"c))
        Return p.Replace("\"c, "/"c)
    End Function

    Private Sub Backup(b As BackupDatabaseStatement, fr As Frame)
        Dim db = If(b.DatabaseName.Identifier IsNot Nothing, b.DatabaseName.Identifier.Value, Convert.ToString(Eval(b.DatabaseName.ValueExpression, fr)))
        Dim pgDb = Engine.PgDbName(db)
        If Not Engine.DatabaseExists(pgDb) Then Throw New SqlEngineException(911, "Database '" & db & "' does not exist. Make sure that the name is entered correctly.")
        For Each dev In b.Devices
            Dim target = Convert.ToString(If(dev.PhysicalDevice IsNot Nothing, Eval(dev.PhysicalDevice, fr), dev.LogicalDevice.Value))
            Dim file = MapPath(target)
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(file)))
            Dim cs As New NpgsqlConnectionStringBuilder(Engine.ConnString(pgDb))
            Dim psi As New ProcessStartInfo(PgDumpPath()) With {.UseShellExecute = False, .RedirectStandardError = True}
            ' pg_dump -f overwrites the file on every run, and options such as INIT, NOINIT or
            ' COMPRESSION are ignored. SQL Server's default NOINIT appends a new backup set to the
            ' existing file, and SQL Server's RESTORE cannot read this archive.
            For Each a In {"-Fc", "-h", cs.Host, "-p", cs.Port.ToString(CultureInfo.InvariantCulture), "-U", cs.Username, "-f", file, pgDb}
                psi.ArgumentList.Add(a)
            Next
            If Not String.IsNullOrEmpty(cs.Password) Then psi.Environment("PGPASSWORD") = cs.Password
            Using p = Process.Start(psi)
                Dim err = p.StandardError.ReadToEnd()
                p.WaitForExit()
                If p.ExitCode <> 0 Then Throw New SqlEngineException(3201, "Cannot open backup device '" & target & "'. " & err.Trim(), 16)
            End Using
            Dim size = New FileInfo(file).Length
            fr.Results.Add(New ResultItem With {.Kind = ResultKind.Info, .ErrorNumber = 3014, .ErrorClass = 0,
                .ErrorMessage = "BACKUP DATABASE successfully processed " & Math.Max(1, size \ 8192) & " pages (written by pg_dump to " & file & ")."})
        Next
    End Sub

    Private Shared Function PgDumpPath() As String
        Dim e = Environment.GetEnvironmentVariable("SS_PG_DUMP")
        If Not String.IsNullOrEmpty(e) Then Return e
        For Each v In {"15", "16", "17", "14", "13"}
            Dim p = "/usr/lib/postgresql/" & v & "/bin/pg_dump"
            If File.Exists(p) Then Return p
        Next
        Return "pg_dump"
    End Function
End Class
