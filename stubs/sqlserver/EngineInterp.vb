' SQL Server stand-in: the T-SQL interpreter. Control flow (IF, WHILE, BEGIN/END, TRY/CATCH, RETURN),
' variables, table variables, cursors, transactions, EXEC of stored procedures and sp_executesql run here;
' every condition, expression and plain statement is handed to PostgreSQL through PgWriter, with the
' variables inlined as literals. Each SELECT that assigns no variable yields a result set.
Imports System.Globalization
Imports System.IO
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Friend Class SqlVar
    Public Spec As String
    Public Value As Object = DBNull.Value
End Class

Friend Class CursorState
    Public Query As SelectStatement
    Public Rows As List(Of Object())
    Public Pos As Integer
End Class

Friend Enum Flow
    Normal
    Break
    [Continue]
    [Return]
End Enum

Friend Class BatchAbortException : Inherits Exception
End Class

Friend Class Frame
    Public Session As PgSession
    Public Vars As New Dictionary(Of String, SqlVar)(StringComparer.OrdinalIgnoreCase)
    Public TableVars As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Cursors As New Dictionary(Of String, CursorState)(StringComparer.OrdinalIgnoreCase)
    Public Results As List(Of ResultItem)
    Public CatchErr As SqlEngineException
    Public InTry As Integer
    Public ReturnValue As Integer

    Sub New(s As PgSession, results As List(Of ResultItem))
        Session = s
        Me.Results = results
    End Sub

    Sub [Declare](name As String, spec As String, Optional value As Object = Nothing)
        Vars(name) = New SqlVar With {.Spec = spec.ToLowerInvariant(), .Value = If(value Is Nothing, DBNull.Value, Coerce(value, spec))}
    End Sub

    Sub Assign(name As String, value As Object)
        Dim v As SqlVar = Nothing
        If Not Vars.TryGetValue(name, v) Then Throw New SqlEngineException(137, "Must declare the scalar variable """ & name & """.", 15)
        v.Value = Coerce(value, v.Spec)
    End Sub

    Function VarLiteral(name As String) As String
        Dim v As SqlVar = Nothing
        If Not Vars.TryGetValue(name, v) Then Throw New SqlEngineException(137, "Must declare the scalar variable """ & name & """.", 15)
        Dim pg = PgWriter.PgTypeOf(v.Spec)
        If TypeOf v.Value Is DBNull Then Return If(pg = "citext", "NULL", "NULL::" & pg)
        If pg = "date" AndAlso TypeOf v.Value Is DateTime Then Return "'" & CDate(v.Value).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "'::date"
        If pg = "numeric(38,10)" OrElse pg.StartsWith("numeric") Then Return "(" & PgWriter.Lit(v.Value) & "::" & pg & ")"
        Return PgWriter.Lit(v.Value)
    End Function

    Function GlobalLiteral(name As String) As String
        Select Case name.ToUpperInvariant()
            Case "@@ROWCOUNT" : Return Session.LastRowCount.ToString(CultureInfo.InvariantCulture)
            Case "@@IDENTITY" : Return If(TypeOf Session.LastIdentity Is DBNull, "NULL::numeric", PgWriter.Lit(Session.LastIdentity))
            Case "@@FETCH_STATUS" : Return Session.FetchStatus.ToString(CultureInfo.InvariantCulture)
            Case "@@ERROR" : Return Session.LastError.ToString(CultureInfo.InvariantCulture)
            Case "@@TRANCOUNT" : Return Session.TranCount.ToString(CultureInfo.InvariantCulture)
            ' @@VERSION and @@SERVERNAME return fixed text here, while SQL Server reports the
            ' running instance's version and name. @@SPID returns the PostgreSQL backend process
            ' id, not a SQL Server session id.
            Case "@@VERSION" : Return "'Microsoft SQL Server 2022 (RTM) - 16.0.1000.6 (X64) (stand-in on PostgreSQL)'"
            Case "@@SERVERNAME" : Return "'RALDANO'"
            Case "@@SPID" : Return "pg_backend_pid()"
            Case "@@DATEFIRST" : Return "7"
            Case "@@LANGUAGE" : Return "'us_english'"
        End Select
        Return "NULL"
    End Function

    Function ErrorLiteral(fn As String) As String
        If CatchErr Is Nothing Then Return "NULL"
        Select Case fn
            Case "error_message" : Return PgWriter.Lit(CatchErr.Message)
            Case "error_number" : Return CatchErr.Number.ToString()
            Case "error_severity" : Return CatchErr.ErrorClass.ToString()
            ' ERROR_STATE and ERROR_LINE always return 1 here, while SQL Server returns the state
            ' the error was raised with and the line where it occurred.
            Case "error_state" : Return "1"
            Case "error_line" : Return "1"
        End Select
        Return "NULL"
    End Function

    Function TableVar(name As String) As String
        Dim t As String = Nothing
        If Not TableVars.TryGetValue(name, t) Then Throw New SqlEngineException(1087, "Must declare the table variable """ & name & """.", 15)
        Return t
    End Function

    Function TempTable(name As String) As String
        Return """" & name.ToLowerInvariant() & """"
    End Function

    ' Converts a value to the .NET type of a T-SQL type, as an assignment to a variable of that type does.
    Shared Function Coerce(v As Object, spec As String) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Dim pg = PgWriter.PgTypeOf(spec.ToLowerInvariant())
        Dim inv = CultureInfo.InvariantCulture
        Try
            Select Case True
                Case pg = "integer" OrElse pg = "bigint"
                    If TypeOf v Is String Then
                        Dim s = CStr(v).Trim()
                        If s = "" Then Return If(pg = "integer", CObj(0), CObj(0L))
                        ' A string with a fraction, such as '1.5', becomes 1 here by truncation,
                        ' while SQL Server fails to convert it to int or bigint.
                        v = Decimal.Parse(s, NumberStyles.Float, inv)
                    End If
                    If TypeOf v Is Boolean Then v = If(CBool(v), 1, 0)
                    Dim d = Math.Truncate(Convert.ToDecimal(v, inv))
                    Return If(pg = "integer", CObj(CInt(d)), CObj(CLng(d)))
                Case pg = "smallint"
                    If TypeOf v Is Boolean Then Return v
                    If TypeOf v Is String Then
                        Dim s = CStr(v).Trim().ToLowerInvariant()
                        If s = "true" Then Return True
                        If s = "false" Then Return False
                        Return Decimal.Parse(If(s = "", "0", s), NumberStyles.Float, inv) <> 0
                    End If
                    Return Convert.ToDecimal(v, inv) <> 0
                Case pg.StartsWith("numeric")
                    Dim d As Decimal
                    If TypeOf v Is String Then
                        d = Decimal.Parse(CStr(v).Trim(), NumberStyles.Float, inv)
                    ElseIf TypeOf v Is Boolean Then
                        d = If(CBool(v), 1D, 0D)
                    Else
                        d = Convert.ToDecimal(v, inv)
                    End If
                    Dim parts = pg.Replace("numeric(", "").TrimEnd(")"c).Split(","c)
                    If parts.Length = 2 Then d = Math.Round(d, CInt(parts(1)), MidpointRounding.AwayFromZero)
                    Return d
                Case pg = "double precision" OrElse pg = "real"
                    If TypeOf v Is String Then Return Double.Parse(If(CStr(v).Trim() = "", "0", CStr(v)), NumberStyles.Float, inv)
                    Return Convert.ToDouble(v, inv)
                Case pg.StartsWith("timestamp") OrElse pg = "date"
                    Dim d As DateTime
                    If TypeOf v Is DateTime Then
                        d = CDate(v)
                    ElseIf TypeOf v Is DateTimeOffset Then
                        d = CType(v, DateTimeOffset).DateTime
                    ElseIf TypeOf v Is String Then
                        If CStr(v).Trim() = "" Then d = New DateTime(1900, 1, 1) Else d = DateTime.Parse(CStr(v), inv)
                    Else
                        d = New DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v, inv))
                    End If
                    Return If(pg = "date", d.Date, d)
                Case pg = "time"
                    If TypeOf v Is TimeSpan Then Return v
                    If TypeOf v Is DateTime Then Return CDate(v).TimeOfDay
                    Return TimeSpan.Parse(CStr(v), inv)
                Case pg = "bytea"
                    If TypeOf v Is Byte() Then Return v
                    Return Text.Encoding.Unicode.GetBytes(CStr(v))
                Case pg = "uuid"
                    If TypeOf v Is Guid Then Return v
                    Return Guid.Parse(CStr(v))
                Case Else
                    Dim s As String
                    If TypeOf v Is String Then
                        s = CStr(v)
                    ElseIf TypeOf v Is Boolean Then
                        s = If(CBool(v), "1", "0")
                    ElseIf TypeOf v Is DateTime Then
                        s = CDate(v).ToString("MMM d yyyy h:mmtt", inv)
                    ElseIf TypeOf v Is Byte() Then
                        s = Text.Encoding.Unicode.GetString(CType(v, Byte()))
                    Else
                        s = Convert.ToString(v, inv)
                    End If
                    Dim n As Integer
                    ' A spec without a length, such as a plain nvarchar from DECLARE, leaves the
                    ' string whole here. SQL Server gives a char, varchar, nchar or nvarchar
                    ' variable declared without a length a length of 1 and truncates to it.
                    Dim a = If(spec.Contains("("), spec.Substring(spec.IndexOf("("c) + 1).TrimEnd(")"c), "")
                    If Integer.TryParse(a, n) AndAlso s.Length > n Then s = s.Substring(0, n)
                    Return s
            End Select
        Catch ex As Exception When Not TypeOf ex Is SqlEngineException
            Throw New SqlEngineException(245, "Conversion failed when converting the value '" & Convert.ToString(v, inv) & "' to data type " & spec & ".")
        End Try
    End Function
End Class

Partial Friend Class PgSession
    Friend FetchStatus As Integer = -1
    Private Shared ReadOnly parseCache As New Concurrent.ConcurrentDictionary(Of String, TSqlScript)

    Friend Shared Function Parse(sql As String) As TSqlScript
        Dim cached As TSqlScript = Nothing
        If sql.Length > 2000 AndAlso parseCache.TryGetValue(sql, cached) Then Return cached
        Dim p As New TSql170Parser(True)
        Dim errs As IList(Of ParseError) = Nothing
        Dim f = p.Parse(New StringReader(sql), errs)
        If errs IsNot Nothing AndAlso errs.Count > 0 Then
            Dim e = errs(0)
            Throw New SqlEngineException(102, "Incorrect syntax near line " & e.Line & ": " & e.Message, 15)
        End If
        Dim s = CType(f, TSqlScript)
        If sql.Length > 2000 Then parseCache(sql) = s
        Return s
    End Function

    ' ---- ISqlSession entry points ----
    Public Function ExecuteBatch(sql As String, parameters As IList(Of SqlParam)) As IList(Of ResultItem) Implements ISqlSession.ExecuteBatch
        Return InFrame(Sub(fr)
                           If parameters IsNot Nothing Then
                               For Each p In parameters
                                   fr.[Declare](p.Name, ParamSpec(p), p.Value)
                               Next
                           End If
                           Dim script = Parse(sql)
                           For Each b In script.Batches
                               ExecList(b.Statements, fr)
                           Next
                       End Sub)
    End Function

    Public Function ExecuteProc(name As String, parameters As IList(Of SqlParam)) As IList(Of ResultItem) Implements ISqlSession.ExecuteProc
        Return InFrame(Sub(fr)
                           Dim args As New List(Of KeyValuePair(Of String, Object))
                           If parameters IsNot Nothing Then
                               For Each p In parameters
                                   args.Add(New KeyValuePair(Of String, Object)(p.Name, p.Value))
                               Next
                           End If
                           Dim rv = CallProc(name, args, Nothing, fr)
                           fr.Results.Add(New ResultItem With {.Kind = ResultKind.ReturnStatus, .ReturnValue = rv})
                       End Sub)
    End Function

    ' Runs work in a new frame and gives back what it produced; an error ends the work, as it ends a
    ' batch in SQL Server, and comes back as the last result.
    Private Function InFrame(work As Action(Of Frame)) As IList(Of ResultItem)
        Dim results As New List(Of ResultItem)
        Dim fr As New Frame(Me, results)
        Try
            work(fr)
        Catch ex As SqlEngineException
            results.Add(ErrorItem(ex))
        Catch ex As BatchAbortException
        Catch ex As Exception
            results.Add(ErrorItem(New SqlEngineException(50000, ex.Message)))
        Finally
            DropFrame(fr)
        End Try
        Return results
    End Function

    Private Shared Function ParamSpec(p As SqlParam) As String
        Dim t = If(p.SqlTypeName, "nvarchar").ToLowerInvariant()
        If t.Contains("(") Then Return t
        Select Case t
            Case "nvarchar", "varchar", "nchar", "char", "ntext", "text", "xml" : Return "nvarchar(max)"
            Case "decimal", "numeric" : Return "decimal(38," & If(TypeOf p.Value Is Decimal, CDec(p.Value).Scale, 10) & ")"
            Case "varbinary", "binary", "image" : Return "varbinary(max)"
        End Select
        Return t
    End Function

    Private Sub DropFrame(fr As Frame)
        For Each t In fr.TableVars.Values
            Try
                RunRaw("DROP TABLE IF EXISTS " & t)
            Catch
            End Try
        Next
        fr.TableVars.Clear()
    End Sub

    ' ---- statements ----
    Friend Function ExecList(list As StatementList, fr As Frame) As Flow
        If list Is Nothing Then Return Flow.Normal
        Return ExecList(list.Statements, fr)
    End Function

    Friend Function ExecList(list As IList(Of TSqlStatement), fr As Frame) As Flow
        For Each s In list
            Dim f As Flow
            Try
                f = ExecStmt(s, fr)
                If TypeOf s Is TryCatchStatement OrElse TypeOf s Is BeginEndBlockStatement OrElse TypeOf s Is IfStatement OrElse TypeOf s Is WhileStatement Then
                Else
                    LastError = 0
                End If
            Catch ex0 As Exception When Not TypeOf ex0 Is BatchAbortException
                Dim ex = TryCast(ex0, SqlEngineException)
                If ex Is Nothing Then ex = New SqlEngineException(50000, ex0.Message)
                LastError = ex.Number
                If fr.InTry > 0 Then Throw ex
                fr.Results.Add(ErrorItem(ex))
                If XactAbort AndAlso TranCount > 0 Then
                    RollbackTran()
                    Throw New BatchAbortException()
                End If
                If Not StatementOnly(ex.Number) Then Throw New BatchAbortException()
                f = Flow.Normal
            End Try
            If f <> Flow.Normal Then Return f
        Next
        Return Flow.Normal
    End Function

    Friend Function Wr(f As TSqlFragment, fr As Frame) As PgWriter
        Return New PgWriter(f, fr)
    End Function

    Friend Function Eval(e As ScalarExpression, fr As Frame) As Object
        If TypeOf e Is IntegerLiteral Then Return Integer.Parse(CType(e, IntegerLiteral).Value, CultureInfo.InvariantCulture)
        If TypeOf e Is StringLiteral Then Return CType(e, StringLiteral).Value
        If TypeOf e Is NullLiteral Then Return DBNull.Value
        If TypeOf e Is VariableReference Then
            Dim v As SqlVar = Nothing
            If fr.Vars.TryGetValue(CType(e, VariableReference).Name, v) Then Return v.Value
        End If
        Dim v2 = Scalar("SELECT " & Wr(e, fr).Emit(e))
        Return If(v2 Is Nothing, DBNull.Value, v2)
    End Function

    Friend Function EvalBool(p As BooleanExpression, fr As Frame) As Boolean
        Dim v = Scalar("SELECT CASE WHEN " & Wr(p, fr).Emit(p) & " THEN 1 ELSE 0 END")
        Return v IsNot Nothing AndAlso Convert.ToInt32(v) = 1
    End Function

    Private Sub AddCount(fr As Frame, n As Long)
        LastRowCount = n
        If Not NoCount Then fr.Results.Add(New ResultItem With {.Kind = ResultKind.RowCount, .RowCount = n})
    End Sub

    Friend Function ExecStmt(s As TSqlStatement, fr As Frame) As Flow
        Select Case True
            Case TypeOf s Is BeginEndBlockStatement
                Return ExecList(CType(s, BeginEndBlockStatement).StatementList, fr)
            Case TypeOf s Is IfStatement
                Dim i = CType(s, IfStatement)
                If EvalBool(i.Predicate, fr) Then Return ExecStmt(i.ThenStatement, fr)
                If i.ElseStatement IsNot Nothing Then Return ExecStmt(i.ElseStatement, fr)
                Return Flow.Normal
            Case TypeOf s Is WhileStatement
                Dim w = CType(s, WhileStatement)
                While EvalBool(w.Predicate, fr)
                    Dim f = ExecStmt(w.Statement, fr)
                    If f = Flow.Break Then Exit While
                    If f = Flow.Return Then Return f
                End While
                Return Flow.Normal
            Case TypeOf s Is BreakStatement : Return Flow.Break
            Case TypeOf s Is ContinueStatement : Return Flow.Continue
            Case TypeOf s Is ReturnStatement
                Dim r = CType(s, ReturnStatement)
                If r.Expression IsNot Nothing Then fr.ReturnValue = Convert.ToInt32(Eval(r.Expression, fr))
                Return Flow.Return
            Case TypeOf s Is TryCatchStatement
                Dim t = CType(s, TryCatchStatement)
                fr.InTry += 1
                Try
                    Dim f = ExecList(t.TryStatements, fr)
                    fr.InTry -= 1
                    Return f
                Catch ex As SqlEngineException
                    fr.InTry -= 1
                    Dim saved = fr.CatchErr
                    fr.CatchErr = ex
                    Dim f = ExecList(t.CatchStatements, fr)
                    fr.CatchErr = saved
                    Return f
                End Try
            Case TypeOf s Is DeclareVariableStatement
                For Each d In CType(s, DeclareVariableStatement).Declarations
                    fr.[Declare](d.VariableName.Value, PgWriter.SqlTypeSpec(d.DataType), If(d.Value IsNot Nothing, Eval(d.Value, fr), Nothing))
                Next
            Case TypeOf s Is DeclareTableVariableStatement
                Dim b = CType(s, DeclareTableVariableStatement).Body
                Dim name = NewTempName("tv")
                RunRaw("CREATE TEMP TABLE " & name & " (" & TableElements(b.Definition, fr, Nothing, Nothing) & ")")
                fr.TableVars(b.VariableName.Value) = name
            Case TypeOf s Is SetVariableStatement
                Dim sv = CType(s, SetVariableStatement)
                If sv.CursorDefinition IsNot Nothing Then Throw New SqlEngineException(16916, "Cursor variables are not supported by the stand-in.")
                Dim v = Eval(sv.Expression, fr)
                If sv.AssignmentKind <> AssignmentKind.Equals Then
                    v = Scalar("SELECT " & fr.VarLiteral(sv.Variable.Name) & " " & CompoundOperator(sv.AssignmentKind) & " " & Wr(sv.Expression, fr).Emit(sv.Expression))
                End If
                fr.Assign(sv.Variable.Name, v)
            Case TypeOf s Is SelectStatement
                ExecSelect(CType(s, SelectStatement), fr)
            Case TypeOf s Is InsertStatement AndAlso TypeOf CType(s, InsertStatement).InsertSpecification.InsertSource Is ExecuteInsertSource
                InsertExec(CType(s, InsertStatement), fr)
            Case TypeOf s Is InsertStatement, TypeOf s Is UpdateStatement, TypeOf s Is DeleteStatement
                ExecDml(s, fr)
            Case TypeOf s Is BeginTransactionStatement : BeginTran()
            Case TypeOf s Is CommitTransactionStatement
                If TranCount > 0 Then CommitTran() Else Throw New SqlEngineException(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
            Case TypeOf s Is RollbackTransactionStatement
                ' The savepoint name is not read, so ROLLBACK TRANSACTION to a savepoint rolls
                ' back the whole transaction here. SQL Server undoes only the work after that
                ' savepoint and keeps the transaction open. SAVE TRANSACTION below does nothing.
                RollbackTran()
            Case TypeOf s Is SaveTransactionStatement
            Case TypeOf s Is PredicateSetStatement
                Dim p = CType(s, PredicateSetStatement)
                If p.Options.HasFlag(SetOptions.NoCount) Then NoCount = p.IsOn
                If p.Options.HasFlag(SetOptions.XactAbort) Then XactAbort = p.IsOn
            ' These SET statements are accepted and ignored here, while SQL Server acts on them.
            ' For instance, SET ROWCOUNT limits the rows a statement affects, and explicit
            ' identity values are rejected unless IDENTITY_INSERT is on.
            Case TypeOf s Is SetIdentityInsertStatement, TypeOf s Is SetCommandStatement, TypeOf s Is SetTransactionIsolationLevelStatement,
                 TypeOf s Is SetOnOffStatement, TypeOf s Is SetRowCountStatement, TypeOf s Is SetErrorLevelStatement, TypeOf s Is SetTextSizeStatement
            Case TypeOf s Is ExecuteStatement
                ExecExecute(CType(s, ExecuteStatement).ExecuteSpecification, fr, Nothing)
            Case TypeOf s Is PrintStatement
                Dim v = Eval(CType(s, PrintStatement).Expression, fr)
                fr.Results.Add(New ResultItem With {.Kind = ResultKind.Info, .ErrorNumber = 0, .ErrorClass = 0, .ErrorMessage = Convert.ToString(v, CultureInfo.InvariantCulture)})
            Case TypeOf s Is RaiseErrorStatement
                Dim r = CType(s, RaiseErrorStatement)
                Dim msg = Convert.ToString(Eval(r.FirstParameter, fr), CultureInfo.InvariantCulture)
                Dim sev = Convert.ToInt32(Eval(r.SecondParameter, fr))
                If r.OptionalParameters.Count > 0 Then
                    Dim ps = r.OptionalParameters.Select(Function(p) Eval(p, fr)).ToList()
                    Dim k = 0
                    ' Each format specifier is replaced by the plain text of the next argument,
                    ' dropping width, precision and flags. The state argument is never read. SQL
                    ' Server applies the flags and width to the substituted values.
                    msg = Text.RegularExpressions.Regex.Replace(msg, "%[-+ #0]*\d*[dislux]", Function(m)
                                                                                                Dim x = If(k < ps.Count, Convert.ToString(ps(k), CultureInfo.InvariantCulture), "")
                                                                                                k += 1
                                                                                                Return x
                                                                                            End Function)
                End If
                If sev <= 10 Then
                    fr.Results.Add(New ResultItem With {.Kind = ResultKind.Info, .ErrorNumber = 50000, .ErrorClass = CByte(sev), .ErrorMessage = msg})
                Else
                    Throw New SqlEngineException(50000, msg, CByte(Math.Min(sev, 25)))
                End If
            Case TypeOf s Is ThrowStatement
                Dim t = CType(s, ThrowStatement)
                If t.ErrorNumber Is Nothing Then
                    If fr.CatchErr IsNot Nothing Then Throw fr.CatchErr
                    Throw New SqlEngineException(10704, "To rethrow an error, a THROW statement must be used inside a CATCH block.")
                End If
                Throw New SqlEngineException(Convert.ToInt32(Eval(t.ErrorNumber, fr)), Convert.ToString(Eval(t.Message, fr), CultureInfo.InvariantCulture))
            Case TypeOf s Is DeclareCursorStatement
                Dim d = CType(s, DeclareCursorStatement)
                fr.Cursors(d.Name.Value) = New CursorState With {.Query = d.CursorDefinition.Select}
            Case TypeOf s Is OpenCursorStatement
                Dim c = GetCursor(CType(s, OpenCursorStatement).Cursor, fr)
                Dim sel = c.Query
                c.Rows = Run(Wr(sel, fr).Stmt(sel), Nothing, True).Rows
                c.Pos = 0
            Case TypeOf s Is FetchCursorStatement
                Dim f = CType(s, FetchCursorStatement)
                Dim c = GetCursor(f.Cursor, fr)
                ' Every FETCH takes the next row whatever direction it names, while SQL Server
                ' honours FETCH PRIOR, FIRST, LAST, ABSOLUTE and RELATIVE on a scrollable cursor.
                If c.Rows IsNot Nothing AndAlso c.Pos < c.Rows.Count Then
                    Dim row = c.Rows(c.Pos)
                    c.Pos += 1
                    For k = 0 To f.IntoVariables.Count - 1
                        fr.Assign(f.IntoVariables(k).Name, row(k))
                    Next
                    FetchStatus = 0
                Else
                    FetchStatus = -1
                End If
            Case TypeOf s Is CloseCursorStatement
                GetCursor(CType(s, CloseCursorStatement).Cursor, fr).Rows = Nothing
            Case TypeOf s Is DeallocateCursorStatement
                fr.Cursors.Remove(CType(s, DeallocateCursorStatement).Cursor.Name.Value.ToString())
            Case TypeOf s Is GoToStatement, TypeOf s Is LabelStatement
                ' GOTO and labels raise an error here, while SQL Server jumps to the label.
                Throw New SqlEngineException(16950, "GOTO is not supported by the stand-in.")
            Case Else
                ExecDdl(s, fr)
        End Select
        Return Flow.Normal
    End Function

    Private Shared Function CompoundOperator(k As AssignmentKind) As String
        Select Case k
            Case AssignmentKind.AddEquals : Return "+"
            Case AssignmentKind.SubtractEquals : Return "-"
            Case AssignmentKind.MultiplyEquals : Return "*"
            Case AssignmentKind.DivideEquals : Return "/"
            Case AssignmentKind.ModEquals : Return "%"
        End Select
        ' Bitwise compound assignments (&=, |=, ^=) fall through to addition here, while SQL
        ' Server applies the bitwise operator.
        Return "+"
    End Function

    Private Function GetCursor(id As CursorId, fr As Frame) As CursorState
        Dim c As CursorState = Nothing
        Dim name = If(id.Name.Identifier IsNot Nothing, id.Name.Identifier.Value, id.Name.Value)
        If Not fr.Cursors.TryGetValue(name, c) Then Throw New SqlEngineException(16916, "A cursor with the name '" & name & "' does not exist.")
        Return c
    End Function

    ' SELECT without assignments yields rows; SELECT @v = ... assigns from the last row (or, for the
    ' accumulating form @v = @v + x, from all rows in order).
    Private Sub ExecSelect(s As SelectStatement, fr As Frame)
        Dim qs = TryCast(s.QueryExpression, QuerySpecification)
        If qs IsNot Nothing AndAlso qs.SelectElements.Any(Function(e) TypeOf e Is SelectSetVariable) Then
            Dim w = Wr(s, fr)
            Dim sets = qs.SelectElements.Cast(Of SelectSetVariable)().ToList()
            Dim accum = sets.Count = 1 AndAlso qs.FromClause IsNot Nothing AndAlso IsAccumulate(sets(0))
            If accum Then
                Dim sv = sets(0)
                Dim rest = CType(sv.Expression, BinaryExpression).SecondExpression
                Dim spec = fr.Vars(sv.Variable.Name).Spec
                Dim agg = If(PgWriter.PgTypeOf(spec) = "citext", "string_agg((" & w.Emit(rest) & ")::text, '')", "sum(" & w.Emit(rest) & ")")
                Dim v = Scalar("SELECT " & agg & " AS v " & w.EmitRange(qs.FromClause.FirstTokenIndex, qs.LastTokenIndex, -1))
                If v IsNot Nothing AndAlso Not TypeOf v Is DBNull Then
                    Dim cur = fr.Vars(sv.Variable.Name).Value
                    If PgWriter.PgTypeOf(spec) = "citext" Then
                        fr.Assign(sv.Variable.Name, If(TypeOf cur Is DBNull, Nothing, CStr(cur) & CStr(v)))
                    Else
                        fr.Assign(sv.Variable.Name, If(TypeOf cur Is DBNull, Nothing, CObj(Convert.ToDecimal(cur) + Convert.ToDecimal(v))))
                    End If
                End If
                LastRowCount = 1
                Return
            End If
            Dim r = Run(w.Stmt(s), Nothing, True)
            If r.Rows.Count > 0 Then
                Dim last = r.Rows(r.Rows.Count - 1)
                For k = 0 To sets.Count - 1
                    Dim v = last(k)
                    ' Only += combines with the variable's current value here. Other compound
                    ' kinds in a SELECT, such as -= or *=, store the plain row value, while SQL
                    ' Server applies the operator.
                    Select Case sets(k).AssignmentKind
                        Case AssignmentKind.AddEquals
                            v = Scalar("SELECT " & fr.VarLiteral(sets(k).Variable.Name) & " + " & PgWriter.Lit(v))
                    End Select
                    fr.Assign(sets(k).Variable.Name, v)
                Next
            End If
            LastRowCount = r.Rows.Count
            Return
        End If
        Dim names = PgWriter.ResultNames(s.QueryExpression)
        Dim st = PgWriter.StarTable(s.QueryExpression)
        Dim res = WithUnionTypes(s, fr, Function(w2) Run(w2.Stmt(s), names, True, If(st IsNot Nothing AndAlso names.Contains(Nothing), w2.ObjName(st), Nothing)))
        If s.Into IsNot Nothing Then
            Engine.Invalidate(PgDb)
            AddCount(fr, res.RowCount)
            Return
        End If
        LastRowCount = res.Rows.Count
        fr.Results.Add(res)
    End Sub

    Private Shared Function IsAccumulate(sv As SelectSetVariable) As Boolean
        Dim b = TryCast(sv.Expression, BinaryExpression)
        If b Is Nothing OrElse b.BinaryExpressionType <> BinaryExpressionType.Add Then Return False
        Dim l = TryCast(b.FirstExpression, VariableReference)
        If l Is Nothing OrElse Not String.Equals(l.Name, sv.Variable.Name, StringComparison.OrdinalIgnoreCase) Then Return False
        ' @v = @v + SUM(x) is one row: a plain assignment
        Dim agg As New PgWriter.AggregateFinder()
        b.SecondExpression.Accept(agg)
        Return Not agg.Found
    End Function

    Private Sub ExecDml(s As TSqlStatement, fr As Frame)
        WithUnionTypes(s, fr, Function(w)
                                  ExecDml(s, fr, w)
                                  Return True
                              End Function)
    End Sub

    Private Sub ExecDml(s As TSqlStatement, fr As Frame, w As PgWriter)
        Dim sql = w.Stmt(s)
        If TypeOf s Is InsertStatement AndAlso w.UpdatedTable IsNot Nothing Then
            Dim meta = TableInfo(w.UpdatedTable)
            If meta.Identity IsNot Nothing Then
                Dim r = Run(sql & " RETURNING " & PgWriter.Q(meta.Identity), Nothing, True)
                If r.Rows.Count > 0 Then LastIdentity = Convert.ToDecimal(r.Rows(r.Rows.Count - 1)(0))
                If w.InsertColumns IsNot Nothing AndAlso w.InsertColumns.Contains(meta.Identity.ToLowerInvariant()) Then
                    ' an explicit identity value moves the seed on, as in SQL Server
                    RunRaw("SELECT setval(pg_get_serial_sequence('public." & w.UpdatedTable.Replace("'", "''") & "', " & PgWriter.Lit(meta.Identity) & "), " &
                           "greatest((SELECT max(" & PgWriter.Q(meta.Identity) & ") FROM " & w.UpdatedTable & "), (SELECT last_value FROM " & "pg_sequences WHERE schemaname = 'public' AND sequencename = " &
                           "split_part(pg_get_serial_sequence('public." & w.UpdatedTable.Replace("'", "''") & "', " & PgWriter.Lit(meta.Identity) & "), '.', 2)), 1))")
                End If
                AddCount(fr, r.Rows.Count)
                Return
            End If
        End If
        AddCount(fr, Run(sql, Nothing, False).RowCount)
    End Sub

    Private Sub InsertExec(s As InsertStatement, fr As Frame)
        Dim spec = s.InsertSpecification
        Dim w = Wr(s, fr)
        Dim tgt As String = If(TypeOf spec.Target Is VariableTableReference, fr.TableVar(CType(spec.Target, VariableTableReference).Variable.Name),
                               w.Emit(CType(spec.Target, NamedTableReference).SchemaObject))
        Dim cols = If(spec.Columns.Count > 0, " (" & String.Join(", ", spec.Columns.Select(Function(c) PgWriter.Q(c.MultiPartIdentifier.Identifiers.Last().Value))) & ")", "")
        If cols = "" Then
            Dim meta = TableInfo(tgt)
            If meta.Identity IsNot Nothing Then cols = " (" & String.Join(", ", meta.Columns.Where(Function(c) c <> meta.Identity).Select(Function(c) PgWriter.Q(c))) & ")"
        End If
        Dim execFrame As New Frame(Me, New List(Of ResultItem)) With {.Vars = fr.Vars, .TableVars = fr.TableVars, .Cursors = fr.Cursors}
        ExecExecute(CType(spec.InsertSource, ExecuteInsertSource).Execute, execFrame, Nothing)
        Dim n = 0
        For Each r In execFrame.Results
            If r.Kind = ResultKind.ErrorInfo Then Throw New SqlEngineException(r.ErrorNumber, r.ErrorMessage, r.ErrorClass)
            If r.Kind <> ResultKind.ResultSet Then Continue For
            For Each row In r.Rows
                RunRaw("INSERT INTO " & tgt & cols & " VALUES (" & String.Join(", ", row.Select(Function(v) PgWriter.Lit(v))) & ")")
                n += 1
            Next
        Next
        AddCount(fr, n)
    End Sub

    ' ---- EXEC ----
    Friend Sub ExecExecute(es As ExecuteSpecification, fr As Frame, unused As Object)
        Dim ent = es.ExecutableEntity
        If TypeOf ent Is ExecutableStringList Then
            Dim sl = CType(ent, ExecutableStringList)
            Dim text = String.Concat(sl.Strings.Select(Function(x) Convert.ToString(Eval(x, fr), CultureInfo.InvariantCulture)))
            RunDynamic(text, Nothing, Nothing, fr)
            Return
        End If
        Dim pr = CType(ent, ExecutableProcedureReference)
        Dim name As String
        If pr.ProcedureReference.ProcedureVariable IsNot Nothing Then
            name = Convert.ToString(Eval(pr.ProcedureReference.ProcedureVariable, fr))
        Else
            name = pr.ProcedureReference.ProcedureReference.Name.BaseIdentifier.Value
        End If
        Dim args As New List(Of KeyValuePair(Of String, Object))
        Dim outs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each p In pr.Parameters
            Dim v As Object
            If TypeOf p.ParameterValue Is ColumnReferenceExpression AndAlso p.ParameterValue.GetType() Is GetType(ColumnReferenceExpression) AndAlso CType(p.ParameterValue, ColumnReferenceExpression).MultiPartIdentifier IsNot Nothing Then
                v = CType(p.ParameterValue, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value ' bare word, e.g. EXEC sp_x db_owner
            ElseIf TypeOf p.ParameterValue Is DefaultLiteral Then
                v = Nothing
            Else
                v = Eval(p.ParameterValue, fr)
            End If
            Dim pname = If(p.Variable IsNot Nothing, p.Variable.Name, Nothing)
            args.Add(New KeyValuePair(Of String, Object)(pname, v))
            If p.IsOutput AndAlso TypeOf p.ParameterValue Is VariableReference Then outs(If(pname, "#" & (args.Count - 1))) = CType(p.ParameterValue, VariableReference).Name
        Next
        Dim rv = CallProc(name, args, outs, fr)
        If es.Variable IsNot Nothing Then fr.Assign(es.Variable.Name, rv)
    End Sub

    ' Runs text built at run time (EXEC(@sql), sp_executesql) in a scope of its own.
    Private Sub RunDynamic(text As String, paramDecl As String, args As List(Of KeyValuePair(Of String, Object)), fr As Frame)
        Dim scope As New Frame(Me, fr.Results)
        Try
            If Not String.IsNullOrWhiteSpace(paramDecl) Then
                Dim proc = CType(Parse("CREATE PROCEDURE ss_dyn " & paramDecl & " AS RETURN").Batches(0).Statements(0), CreateProcedureStatement)
                BindParams(proc.Parameters, args, scope, fr)
            End If
            Dim script = Parse(text)
            For Each b In script.Batches
                ExecList(b.Statements, scope)
            Next
        Finally
            DropFrame(scope)
        End Try
    End Sub

    Private Sub BindParams(decl As IList(Of ProcedureParameter), args As List(Of KeyValuePair(Of String, Object)), target As Frame, caller As Frame)
        Dim pos = 0
        For Each p In decl
            Dim spec = PgWriter.SqlTypeSpec(p.DataType)
            Dim v As Object = Nothing
            Dim found = False
            If args IsNot Nothing Then
                For Each a In args
                    If a.Key IsNot Nothing AndAlso String.Equals(a.Key.TrimStart("@"c), p.VariableName.Value.TrimStart("@"c), StringComparison.OrdinalIgnoreCase) Then v = a.Value : found = True : Exit For
                Next
                ' Arguments beyond the declared parameters, and names that match no parameter, are
                ' silently ignored here, while SQL Server rejects such a call with an error.
                If Not found AndAlso pos < args.Count AndAlso args(pos).Key Is Nothing Then v = args(pos).Value : found = True
            End If
            If (Not found OrElse v Is Nothing) AndAlso p.Value IsNot Nothing Then v = Eval(p.Value, target)
            If Not found AndAlso p.Value Is Nothing AndAlso p.Modifier <> ParameterModifier.Output Then
                Throw New SqlEngineException(201, "Procedure or function expects parameter '" & p.VariableName.Value & "', which was not supplied.")
            End If
            target.[Declare](p.VariableName.Value, spec, v)
            pos += 1
        Next
    End Sub

    Private ReadOnly Shared procCache As New Concurrent.ConcurrentDictionary(Of String, ProcedureStatementBody)

    Friend Function CallProc(name As String, args As List(Of KeyValuePair(Of String, Object)), outs As Dictionary(Of String, String), fr As Frame) As Integer
        Dim bare = name.Split("."c).Last().Trim("["c, "]"c)
        Select Case bare.ToLowerInvariant()
            Case "sp_executesql"
                Dim text = Convert.ToString(args(0).Value)
                Dim decl = If(args.Count > 1, Convert.ToString(args(1).Value), Nothing)
                RunDynamic(text, decl, args.Skip(2).ToList(), fr)
                Return 0
            Case "sp_rename"
                SpRename(Convert.ToString(args(0).Value), Convert.ToString(args(1).Value), If(args.Count > 2, Convert.ToString(args(2).Value), "OBJECT"))
                Return 0
            ' These system procedures return 0 and change nothing here. SQL Server actually
            ' changes role membership, database access, login mappings, view metadata, statistics
            ' or cached plans.
            Case "sp_addrolemember", "sp_droprolemember", "sp_addsrvrolemember", "sp_grantdbaccess", "sp_change_users_login", "sp_refreshview", "sp_updatestats", "sp_recompile"
                Return 0
            Case "sp_helptext"
                Dim def = Scalar("SELECT definition FROM ss_sys.sql_modules WHERE object_id = object_id(" & PgWriter.Lit(Convert.ToString(args(0).Value)) & ")")
                Dim res As New ResultItem With {.Kind = ResultKind.ResultSet}
                res.Columns.Add(New ResultColumn With {.Name = "Text", .SqlType = "nvarchar", .MaxLength = 255})
                For Each line In Convert.ToString(def).Split(ChrW(10))
                    res.Rows.Add(New Object() {line & ChrW(10)})
                Next
                res.RowCount = res.Rows.Count
                fr.Results.Add(res)
                Return 0
        End Select
        Dim def2 = Scalar("SELECT definition FROM ss_sys.procs WHERE name = " & PgWriter.Lit(bare) & "::citext")
        If def2 Is Nothing OrElse TypeOf def2 Is DBNull Then Throw New SqlEngineException(2812, "Could not find stored procedure '" & bare & "'.")
        Dim body As ProcedureStatementBody = Nothing
        Dim key = CStr(def2)
        If Not procCache.TryGetValue(key, body) Then
            body = Parse(key).Batches.SelectMany(Function(b) b.Statements).OfType(Of ProcedureStatementBody)().First()
            procCache(key) = body
        End If
        Dim pf As New Frame(Me, fr.Results)
        Try
            BindParams(body.Parameters, args, pf, fr)
            ExecList(body.StatementList, pf)
            If outs IsNot Nothing Then
                For Each kv In outs
                    Dim pv As SqlVar = Nothing
                    If kv.Key.StartsWith("#") Then
                        Dim idx = CInt(kv.Key.Substring(1))
                        If idx < body.Parameters.Count Then pv = pf.Vars(body.Parameters(idx).VariableName.Value)
                    Else
                        pf.Vars.TryGetValue(kv.Key, pv)
                    End If
                    If pv IsNot Nothing Then fr.Assign(kv.Value, pv.Value)
                Next
            End If
            Return pf.ReturnValue
        Finally
            DropFrame(pf)
        End Try
    End Function
End Class
