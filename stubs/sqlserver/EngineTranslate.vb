' SQL Server stand-in: the T-SQL -> PostgreSQL writer. It re-emits a ScriptDom fragment token by token and
' splices in the rewritten text of the fragments that differ in PostgreSQL (names, literals, variables,
' functions, types, TOP, APPLY, UPDATE/DELETE ... FROM). Variables are inlined as literals, so every
' statement it writes is plain SQL text. Names are lower-cased and quoted; result-column spelling is kept
' on the .NET side (ResultNames).
Imports System.Globalization
Imports System.Text
Imports Microsoft.SqlServer.TransactSql.ScriptDom

''' <summary>
''' Only the T-SQL forms that have a handler below get SQL Server's meaning, and several of those
''' handlers ignore arguments, return fixed values or use other precisions than SQL Server does.
''' </summary>
Friend Class PgWriter
    Private ReadOnly toks As IList(Of TSqlParserToken)
    Private ReadOnly starts As New Dictionary(Of Integer, List(Of TSqlFragment))
    Private ReadOnly ord As New Dictionary(Of TSqlFragment, Integer)(ReferenceEqualityComparer.Instance)
    Private ReadOnly fr As Frame
    Private ReadOnly setBranches As New HashSet(Of TSqlFragment)(ReferenceEqualityComparer.Instance)
    Private ReadOnly resultLits As New Dictionary(Of TSqlFragment, KeyValuePair(Of QuerySpecification, Integer))(ReferenceEqualityComparer.Instance)

    Private Class Collector : Inherits TSqlFragmentVisitor
        Public Items As New List(Of TSqlFragment)
        Public Overrides Sub Visit(node As TSqlFragment)
            Items.Add(node)
        End Sub
    End Class

    Sub New(root As TSqlFragment, frame As Frame)
        toks = root.ScriptTokenStream
        fr = frame
        Dim c As New Collector()
        root.Accept(c)
        For i = 0 To c.Items.Count - 1
            Dim f = c.Items(i)
            If TypeOf f Is BinaryQueryExpression Then
                setBranches.Add(CType(f, BinaryQueryExpression).FirstQueryExpression)
                setBranches.Add(CType(f, BinaryQueryExpression).SecondQueryExpression)
            End If
            If TypeOf f Is QuerySpecification Then
                Dim qs = CType(f, QuerySpecification)
                For k = 0 To qs.SelectElements.Count - 1
                    If TypeOf qs.SelectElements(k) Is SelectScalarExpression Then MarkResultLiterals(CType(qs.SelectElements(k), SelectScalarExpression).Expression, qs, k)
                Next
            End If
            If ord.ContainsKey(f) Then Continue For
            ord(f) = i
            If f.FirstTokenIndex < 0 Then Continue For
            Dim l As List(Of TSqlFragment) = Nothing
            If Not starts.TryGetValue(f.FirstTokenIndex, l) Then l = New List(Of TSqlFragment) : starts(f.FirstTokenIndex) = l
            l.Add(f)
        Next
    End Sub

    ' String literals that are the value of a select-list column ('Dr' AS mode, CASE ... THEN 'Dr' ELSE 'Cr' END) are
    ' citext, so the column compares case-insensitively as under SQL Server's CI collation (PostgreSQL would make it
    ' text). A CASE is marked only when every result is a literal (or NULL): beside a number the literal converts.
    Private Sub MarkResultLiterals(e As ScalarExpression, qs As QuerySpecification, pos As Integer)
        Dim at = New KeyValuePair(Of QuerySpecification, Integer)(qs, pos)
        While TypeOf e Is ParenthesisExpression
            e = CType(e, ParenthesisExpression).Expression
        End While
        If TypeOf e Is StringLiteral Then resultLits(e) = at : Return
        Dim results As New List(Of ScalarExpression)
        If TypeOf e Is SearchedCaseExpression Then
            Dim c = CType(e, SearchedCaseExpression)
            results.AddRange(c.WhenClauses.Select(Function(w) w.ThenExpression)) : results.Add(c.ElseExpression)
        ElseIf TypeOf e Is SimpleCaseExpression Then
            Dim c = CType(e, SimpleCaseExpression)
            results.AddRange(c.WhenClauses.Select(Function(w) w.ThenExpression)) : results.Add(c.ElseExpression)
        ElseIf TypeOf e Is IIfCall Then
            results.Add(CType(e, IIfCall).ThenExpression) : results.Add(CType(e, IIfCall).ElseExpression)
        Else
            Return
        End If
        Dim bare = results.Where(Function(x) x IsNot Nothing).Select(Function(x)
                                                                       While TypeOf x Is ParenthesisExpression
                                                                           x = CType(x, ParenthesisExpression).Expression
                                                                       End While
                                                                       Return x
                                                                   End Function).ToList()
        If bare.Count = 0 OrElse Not bare.All(Function(x) TypeOf x Is StringLiteral OrElse TypeOf x Is NullLiteral) Then Return
        For Each x In bare.OfType(Of StringLiteral)()
            resultLits(x) = at
        Next
    End Sub

    ' A marked literal stays untyped when another branch of its UNION has a number, date or binary in that
    ' column ('0' AS opening_balance beside an amount): PostgreSQL then converts it, as SQL Server does.
    Private Function IsCitextLiteral(f As TSqlFragment) As Boolean
        Dim at As KeyValuePair(Of QuerySpecification, Integer) = Nothing
        If Not resultLits.TryGetValue(f, at) Then Return False
        If Not setBranches.Contains(at.Key) Then Return True
        Dim top As BinaryQueryExpression = Nothing
        For Each b In ord.Keys.OfType(Of BinaryQueryExpression)()
            If b.FirstTokenIndex <= at.Key.FirstTokenIndex AndAlso b.LastTokenIndex >= at.Key.LastTokenIndex AndAlso
               (top Is Nothing OrElse b.LastTokenIndex - b.FirstTokenIndex > top.LastTokenIndex - top.FirstTokenIndex) Then top = b
        Next
        If top Is Nothing Then Return True
        Dim leaves As New List(Of QueryExpression)
        Dim stack As New Stack(Of QueryExpression)({top})
        While stack.Count > 0
            Dim qe = stack.Pop()
            If TypeOf qe Is BinaryQueryExpression Then
                stack.Push(CType(qe, BinaryQueryExpression).FirstQueryExpression) : stack.Push(CType(qe, BinaryQueryExpression).SecondQueryExpression)
            ElseIf TypeOf qe Is QueryParenthesisExpression Then
                stack.Push(CType(qe, QueryParenthesisExpression).QueryExpression)
            Else
                leaves.Add(qe)
            End If
        End While
        For Each branch In leaves.OfType(Of QuerySpecification)()
            If branch Is at.Key OrElse branch.SelectElements.Count <= at.Value OrElse Not TypeOf branch.SelectElements(at.Value) Is SelectScalarExpression Then Continue For
            Dim t = ExprPgType(CType(branch.SelectElements(at.Value), SelectScalarExpression).Expression)
            If t IsNot Nothing AndAlso t <> "citext" AndAlso t <> "text" Then Return False
        Next
        Return True
    End Function

    ' ---- core ----
    Function Emit(f As TSqlFragment) As String
        If f Is Nothing Then Return ""
        Dim cast As String = Nothing
        If Casts IsNot Nothing AndAlso Casts.TryGetValue(f, cast) Then
            Casts.Remove(f)
            Try
                Return CastTo(Emit(f), cast)
            Finally
                Casts(f) = cast
            End Try
        End If
        Dim r = Handle(f)
        If r IsNot Nothing Then Return r
        Return Raw(f)
    End Function

    ' Select-list items of UNION branches that SQL Server converts to the type of higher precedence, with
    ' that PostgreSQL type (set by PgSession.UnionCasts when PostgreSQL refused to match the types).
    Public Casts As Dictionary(Of TSqlFragment, String)

    Shared Function CastTo(v As String, pg As String) As String
        Select Case pg
            Case "timestamp", "date" : Return "ss_sys.todate((" & v & ")::text, 0)::" & pg
            Case "time" : Return "nullif(btrim((" & v & ")::text), '')::time"
        End Select
        Return "ss_sys.tonum((" & v & ")::text)::" & pg
    End Function

    ' A whole statement, without the trailing semicolon.
    Function Stmt(s As TSqlFragment) As String
        Return Emit(s).TrimEnd(" "c, ";"c, ChrW(13), ChrW(10), ChrW(9))
    End Function

    Function Raw(f As TSqlFragment) As String
        If f.FirstTokenIndex < 0 Then Return ""
        Dim o As Integer = -1
        ord.TryGetValue(f, o)
        Return EmitRange(f.FirstTokenIndex, f.LastTokenIndex, o)
    End Function

    Function EmitRange(a As Integer, b As Integer, minOrd As Integer) As String
        Dim sb As New StringBuilder()
        Dim i = a
        While i <= b
            Dim pick As TSqlFragment = Nothing
            Dim l As List(Of TSqlFragment) = Nothing
            If starts.TryGetValue(i, l) Then
                For Each g In l
                    If ord(g) > minOrd AndAlso g.LastTokenIndex <= b AndAlso g.LastTokenIndex >= i Then pick = g : Exit For
                Next
            End If
            If pick IsNot Nothing Then
                sb.Append(Emit(pick))
                i = pick.LastTokenIndex + 1
            ElseIf toks(i).TokenType = TSqlTokenType.Exists Then
                i += 1 ' ExistsPredicate starts at its "(" and writes EXISTS itself
            ElseIf toks(i).TokenType = TSqlTokenType.Collate Then
                ' COLLATE x_CS_AS: the one case-sensitive comparison; compare as text
                sb.Append("::text ")
                i += 1
                While i <= b AndAlso (toks(i).TokenType = TSqlTokenType.WhiteSpace OrElse toks(i).TokenType = TSqlTokenType.Identifier)
                    i += 1
                End While
            Else
                sb.Append(toks(i).Text)
                i += 1
            End If
        End While
        Return sb.ToString()
    End Function

    Shared Function Q(name As String) As String
        Return """" & name.ToLowerInvariant().Replace("""", """""") & """"
    End Function

    Shared Function Lit(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
        Select Case True
            Case TypeOf v Is String : Return "'" & CStr(v).Replace(ChrW(0), "").Replace("'", "''") & "'"
            Case TypeOf v Is Boolean : Return If(CBool(v), "1", "0")
            Case TypeOf v Is DateTime : Return "'" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture) & "'::timestamp"
            Case TypeOf v Is DateTimeOffset : Return "'" & CType(v, DateTimeOffset).DateTime.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture) & "'::timestamp"
            Case TypeOf v Is TimeSpan : Return "'" & CType(v, TimeSpan).ToString("c", CultureInfo.InvariantCulture) & "'::time"
            Case TypeOf v Is Byte() : Return "'\x" & Convert.ToHexString(CType(v, Byte())) & "'::bytea"
            Case TypeOf v Is Guid : Return "'" & v.ToString() & "'::uuid"
            Case TypeOf v Is Double OrElse TypeOf v Is Single
                Dim d = Convert.ToDouble(v)
                If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return "NULL"
                Dim s = CDec(d).ToString(CultureInfo.InvariantCulture)
                Return If(d < 0, "(" & s & ")", s)
            Case TypeOf v Is Decimal, TypeOf v Is Integer, TypeOf v Is Long, TypeOf v Is Short, TypeOf v Is Byte, TypeOf v Is SByte, TypeOf v Is UInteger, TypeOf v Is ULong, TypeOf v Is UShort
                Dim s = Convert.ToString(v, CultureInfo.InvariantCulture)
                Return If(s.StartsWith("-"), "(" & s & ")", s)
        End Select
        Return Lit(v.ToString())
    End Function

    ' ---- types ----
    Shared Function SqlTypeSpec(dt As DataTypeReference) As String
        Dim name = dt.Name.BaseIdentifier.Value.ToLowerInvariant()
        Dim sdt = TryCast(dt, ParameterizedDataTypeReference)
        If sdt IsNot Nothing AndAlso sdt.Parameters.Count > 0 Then
            Return name & "(" & String.Join(",", sdt.Parameters.Select(Function(p) If(TypeOf p Is MaxLiteral, "max", p.Value))) & ")"
        End If
        Select Case name
            ' In CAST and CONVERT, Conv cuts a char or nchar without a length to 1 character here,
            ' while SQL Server gives those a length of 30 in conversions. A varchar or nvarchar
            ' without a length gets 30, as in SQL Server.
            Case "nvarchar", "varchar", "nchar", "char", "varbinary", "binary" : Return name & "(" & If(name.StartsWith("var") OrElse name.StartsWith("nvar"), "30", "1") & ")"
            Case "decimal", "numeric" : Return name & "(18,0)"
            Case "sysname" : Return "nvarchar(128)"
        End Select
        Return name
    End Function

    Shared Function PgType(dt As DataTypeReference) As String
        Return PgTypeOf(SqlTypeSpec(dt))
    End Function

    Shared Function PgTypeOf(spec As String) As String
        Dim name = spec.Split("("c)(0).Trim()
        Dim args = If(spec.Contains("("), spec.Substring(spec.IndexOf("("c) + 1).TrimEnd(")"c), "")
        Select Case name
            Case "int", "integer", "smallint", "tinyint" : Return "integer"
            Case "bigint" : Return "bigint"
            Case "bit" : Return "smallint"
            Case "decimal", "numeric", "dec" : Return "numeric(" & args & ")"
            Case "money" : Return "numeric(19,4)"
            Case "smallmoney" : Return "numeric(10,4)"
            Case "float", "double" : Return "double precision"
            Case "real" : Return "real"
            ' A datetime value keeps its exact milliseconds here, unlike SQL Server, which rounds
            ' datetime to .000, .003 or .007 seconds. A smalldatetime keeps its seconds here,
            ' unlike SQL Server, which stores it to the minute.
            Case "datetime", "smalldatetime" : Return "timestamp(3)"
            Case "datetime2" : Return "timestamp"
            Case "datetimeoffset" : Return "timestamptz"
            Case "date" : Return "date"
            Case "time" : Return "time"
            Case "image", "varbinary", "binary", "timestamp", "rowversion" : Return "bytea"
            Case "uniqueidentifier" : Return "uuid"
            Case Else : Return "citext"
        End Select
    End Function

    ' ---- result names, as SQL Server names the columns of a query ----
    ' The table of a "SELECT * FROM t" (one table, no joins), whose column spellings name the star's columns.
    Shared Function StarTable(qe As QueryExpression) As SchemaObjectName
        Dim qs = TryCast(qe, QuerySpecification)
        If qs Is Nothing OrElse qs.FromClause Is Nothing OrElse qs.FromClause.TableReferences.Count <> 1 Then Return Nothing
        Dim t = TryCast(qs.FromClause.TableReferences(0), NamedTableReference)
        Return If(t Is Nothing, Nothing, t.SchemaObject)
    End Function

    Shared Function ResultNames(qe As QueryExpression) As List(Of String)
        Dim l As New List(Of String)
        While TypeOf qe Is BinaryQueryExpression OrElse TypeOf qe Is QueryParenthesisExpression
            qe = If(TypeOf qe Is BinaryQueryExpression, CType(qe, BinaryQueryExpression).FirstQueryExpression, CType(qe, QueryParenthesisExpression).QueryExpression)
        End While
        Dim qs = TryCast(qe, QuerySpecification)
        If qs Is Nothing Then Return l
        For Each e In qs.SelectElements
            If TypeOf e Is SelectStarExpression Then
                l.Add(Nothing)
            ElseIf TypeOf e Is SelectScalarExpression Then
                Dim s = CType(e, SelectScalarExpression)
                If s.ColumnName IsNot Nothing Then
                    l.Add(s.ColumnName.Value)
                ElseIf TypeOf s.Expression Is ColumnReferenceExpression AndAlso CType(s.Expression, ColumnReferenceExpression).MultiPartIdentifier IsNot Nothing Then
                    l.Add(CType(s.Expression, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value)
                Else
                    l.Add("")
                End If
            Else
                l.Add("")
            End If
        Next
        Return l
    End Function

    ' ---- handlers ----
    Private Function Handle(f As TSqlFragment) As String
        Select Case True
            Case TypeOf f Is Identifier : Return Q(CType(f, Identifier).Value)
            Case TypeOf f Is SchemaObjectName : Return ObjName(CType(f, SchemaObjectName))
            Case TypeOf f Is ColumnReferenceExpression
                Dim c = CType(f, ColumnReferenceExpression)
                If c.MultiPartIdentifier IsNot Nothing AndAlso c.MultiPartIdentifier.Count >= 3 Then
                    Dim ids = c.MultiPartIdentifier.Identifiers
                    Return Q(ids(ids.Count - 2).Value) & "." & Q(ids(ids.Count - 1).Value)
                End If
                ' IDENTITYCOL becomes the constant 1 here, whereas SQL Server resolves it to the
                ' value of the table's identity column.
                If c.ColumnType = ColumnType.IdentityCol Then Return "1"
                Return Nothing
            Case TypeOf f Is StringLiteral : Return Lit(CType(f, StringLiteral).Value) & If(IsCitextLiteral(f), "::citext", "")
            ' Only a dollar sign is stripped. A money literal written with another currency symbol
            ' that SQL Server accepts keeps that symbol in the output.
            Case TypeOf f Is MoneyLiteral : Return CType(f, MoneyLiteral).Value.Replace("$", "")
            Case TypeOf f Is BinaryLiteral
                Dim v = CType(f, BinaryLiteral).Value
                Return "'\x" & If(v.StartsWith("0x", StringComparison.OrdinalIgnoreCase), v.Substring(2), v) & "'::bytea"
            Case TypeOf f Is VariableReference : Return fr.VarLiteral(CType(f, VariableReference).Name)
            Case TypeOf f Is GlobalVariableExpression : Return fr.GlobalLiteral(CType(f, GlobalVariableExpression).Name)
            Case TypeOf f Is FunctionCall : Return FunctionSql(CType(f, FunctionCall))
            Case TypeOf f Is ParameterlessCall
                Select Case CType(f, ParameterlessCall).ParameterlessCallType
                    Case ParameterlessCallType.CurrentTimestamp : Return "localtimestamp(3)"
                    ' CURRENT_USER, SESSION_USER, SYSTEM_USER and USER all give the fixed text
                    ' 'dbo' here, while SQL Server returns the actual database user or login name.
                    Case Else : Return "'dbo'"
                End Select
            Case TypeOf f Is ConvertCall
                Dim c = CType(f, ConvertCall)
                Return Conv(c.DataType, c.Parameter, c.Style)
            Case TypeOf f Is TryConvertCall
                Dim c = CType(f, TryConvertCall)
                Return Conv(c.DataType, c.Parameter, c.Style)
            Case TypeOf f Is CastCall
                Dim c = CType(f, CastCall)
                Return Conv(c.DataType, c.Parameter, Nothing)
            Case TypeOf f Is TryCastCall
                Dim c = CType(f, TryCastCall)
                Return Conv(c.DataType, c.Parameter, Nothing)
            Case TypeOf f Is ParseCall
                Dim c = CType(f, ParseCall)
                Return Conv(c.DataType, c.StringValue, Nothing)
            Case TypeOf f Is DataTypeReference : Return PgType(CType(f, DataTypeReference))
            Case TypeOf f Is IIfCall
                Dim c = CType(f, IIfCall)
                Return "(CASE WHEN " & Emit(c.Predicate) & " THEN " & Emit(c.ThenExpression) & " ELSE " & Emit(c.ElseExpression) & " END)"
            Case TypeOf f Is TopRowFilter : Return ""
            Case TypeOf f Is QuerySpecification
                Dim qs = CType(f, QuerySpecification)
                Dim s = Raw(qs)
                ' A TopRowFilter emits nothing, and a PERCENT filter adds no LIMIT. So TOP n
                ' PERCENT returns every row here, unlike SQL Server, which returns that share of
                ' the rows. WITH TIES is not honoured either.
                If qs.TopRowFilter IsNot Nothing AndAlso Not qs.TopRowFilter.Percent Then s &= " LIMIT " & Emit(qs.TopRowFilter.Expression)
                Return s & LockClause(qs)
            Case TypeOf f Is SelectScalarExpression
                Dim s = CType(f, SelectScalarExpression)
                If s.ColumnName Is Nothing AndAlso Casts IsNot Nothing AndAlso Casts.ContainsKey(s.Expression) AndAlso TypeOf s.Expression Is ColumnReferenceExpression Then
                    Return Emit(s.Expression) & " AS " & Q(CType(s.Expression, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value)
                End If
                If s.ColumnName Is Nothing Then Return Nothing
                Return Emit(s.Expression) & " AS " & Q(s.ColumnName.Value)
            Case TypeOf f Is SelectSetVariable
                Return Emit(CType(f, SelectSetVariable).Expression)
            Case TypeOf f Is UnqualifiedJoin
                Dim j = CType(f, UnqualifiedJoin)
                Select Case j.UnqualifiedJoinType
                    Case UnqualifiedJoinType.CrossApply : Return Emit(j.FirstTableReference) & " CROSS JOIN LATERAL " & Emit(j.SecondTableReference)
                    Case UnqualifiedJoinType.OuterApply : Return Emit(j.FirstTableReference) & " LEFT JOIN LATERAL " & Emit(j.SecondTableReference) & " ON true"
                End Select
                Return Nothing
            Case TypeOf f Is NamedTableReference
                Dim t = CType(f, NamedTableReference)
                Return Emit(t.SchemaObject) & If(t.Alias IsNot Nothing, " AS " & Q(t.Alias.Value), "")
            Case TypeOf f Is VariableTableReference
                Dim t = CType(f, VariableTableReference)
                Return fr.TableVar(t.Variable.Name) & If(t.Alias IsNot Nothing, " AS " & Q(t.Alias.Value), " AS " & Q(t.Variable.Name.TrimStart("@"c)))
            Case TypeOf f Is WithCtesAndXmlNamespaces
                Dim w = CType(f, WithCtesAndXmlNamespaces)
                Return "WITH RECURSIVE " & String.Join(", ", w.CommonTableExpressions.Select(Function(c) Raw(c)))
            Case TypeOf f Is UpdateSpecification : Return UpdateSql(CType(f, UpdateSpecification))
            Case TypeOf f Is DeleteSpecification : Return DeleteSql(CType(f, DeleteSpecification))
            Case TypeOf f Is InsertSpecification : Return InsertSql(CType(f, InsertSpecification))
            Case TypeOf f Is ExistsPredicate
                Return "EXISTS " & Emit(CType(f, ExistsPredicate).Subquery)
            Case TypeOf f Is BooleanComparisonExpression
                Return EmptyToZero(CType(f, BooleanComparisonExpression))
        End Select
        Return Nothing
    End Function

    Friend Class AggregateFinder : Inherits TSqlFragmentVisitor
        Public Found As Boolean
        Public Overrides Sub Visit(node As FunctionCall)
            Select Case node.FunctionName.Value.ToLowerInvariant()
                Case "count", "count_big", "sum", "min", "max", "avg", "string_agg", "stdev", "var"
                    If node.OverClause Is Nothing Then Found = True
            End Select
        End Sub
    End Class

    ' UPDLOCK / XLOCK on a table of the query: its rows stay locked until the transaction ends, as
    ' FOR UPDATE does (PostgreSQL allows no lock on grouped or aggregated rows; those keep none).
    Private Function LockClause(qs As QuerySpecification) As String
        If qs.FromClause Is Nothing OrElse setBranches.Contains(qs) OrElse qs.GroupByClause IsNot Nothing OrElse qs.UniqueRowFilter = UniqueRowFilter.Distinct Then Return ""
        Dim locked As New List(Of String)
        Dim stack As New Stack(Of TableReference)(qs.FromClause.TableReferences)
        While stack.Count > 0
            Dim r = stack.Pop()
            If TypeOf r Is QualifiedJoin Then
                Dim j = CType(r, QualifiedJoin)
                stack.Push(j.FirstTableReference)
                If j.QualifiedJoinType = QualifiedJoinType.Inner Then stack.Push(j.SecondTableReference)
            ElseIf TypeOf r Is NamedTableReference Then
                Dim t = CType(r, NamedTableReference)
                If t.TableHints.Any(Function(h) h.HintKind = TableHintKind.UpdLock OrElse h.HintKind = TableHintKind.XLock) AndAlso Not t.SchemaObject.BaseIdentifier.Value.StartsWith("#") Then
                    locked.Add(Q(If(t.Alias IsNot Nothing, t.Alias.Value, t.SchemaObject.BaseIdentifier.Value)))
                End If
            End If
        End While
        If locked.Count = 0 Then Return ""
        Dim agg As New AggregateFinder()
        For Each e In qs.SelectElements
            e.Accept(agg)
        Next
        If agg.Found Then Return ""
        Return " FOR UPDATE OF " & String.Join(", ", locked)
    End Function

    Function ObjName(n As SchemaObjectName) As String
        Dim sch = If(n.SchemaIdentifier IsNot Nothing, n.SchemaIdentifier.Value.ToLowerInvariant(), "")
        Dim b = n.BaseIdentifier.Value
        If b.StartsWith("#") Then Return fr.TempTable(b)
        If sch = "sys" Then Return "ss_sys." & Q(b)
        If sch = "information_schema" Then Return "ss_is." & Q(b)
        Return Q(b)
    End Function

    ' '' compared with a number is 0 in SQL Server (and 1900-01-01 with a date); PostgreSQL rejects it. The
    ' type of the other side comes from a number literal or from the catalog, for a column of a table of
    ' the statement.
    Private Function EmptyToZero(b As BooleanComparisonExpression) As String
        Dim l = IsEmptyStr(b.FirstExpression), r = IsEmptyStr(b.SecondExpression)
        If l = r Then Return BitText(b)
        Dim other = If(l, b.SecondExpression, b.FirstExpression)
        Dim t As String = Nothing
        If TypeOf other Is IntegerLiteral OrElse TypeOf other Is NumericLiteral Then
            t = "integer"
        ElseIf TypeOf other Is ColumnReferenceExpression Then
            t = ColumnPgType(CType(other, ColumnReferenceExpression))
        End If
        Dim zero = ZeroOf(t)
        If zero Is Nothing Then Return Nothing
        Dim lhs = If(l, zero, Emit(b.FirstExpression)), rhs = If(r, zero, Emit(b.SecondExpression))
        Return lhs & " " & CompOp(b.ComparisonType) & " " & rhs
    End Function

    ' bit_column = 'True' (or an nvarchar parameter): the text converts to bit, as in SQL Server.
    Private Function BitText(b As BooleanComparisonExpression) As String
        Dim l = IsStrValue(b.FirstExpression), r = IsStrValue(b.SecondExpression)
        If l = r Then Return Nothing
        Dim other = If(l, b.SecondExpression, b.FirstExpression)
        If Not TypeOf other Is ColumnReferenceExpression OrElse ColumnPgType(CType(other, ColumnReferenceExpression)) <> "smallint" Then Return Nothing
        Dim lhs = Emit(b.FirstExpression), rhs = Emit(b.SecondExpression)
        If l Then lhs = "(" & lhs & ")::text::smallint" Else rhs = "(" & rhs & ")::text::smallint"
        Return lhs & " " & CompOp(b.ComparisonType) & " " & rhs
    End Function

    ' What '' becomes in a column of PostgreSQL type t (Nothing: it stays '').
    Private Shared Function ZeroOf(t As String) As String
        If t Is Nothing Then Return Nothing
        If t = "integer" OrElse t = "bigint" OrElse t = "smallint" OrElse t.StartsWith("numeric") OrElse t = "double precision" OrElse t = "real" Then Return "0"
        If t.StartsWith("timestamp") OrElse t = "date" Then Return "'1900-01-01'"
        Return Nothing
    End Function

    Private Shared Function CompOp(t As BooleanComparisonType) As String
        Select Case t
            Case BooleanComparisonType.Equals : Return "="
            Case BooleanComparisonType.GreaterThan : Return ">"
            Case BooleanComparisonType.LessThan : Return "<"
            Case BooleanComparisonType.GreaterThanOrEqualTo, BooleanComparisonType.NotLessThan : Return ">="
            Case BooleanComparisonType.LessThanOrEqualTo, BooleanComparisonType.NotGreaterThan : Return "<="
        End Select
        Return "<>"
    End Function

    Private Function IsEmptyStr(e As ScalarExpression) As Boolean
        If TypeOf e Is StringLiteral Then Return CType(e, StringLiteral).Value = ""
        If TypeOf e Is VariableReference Then
            Dim v As SqlVar = Nothing
            Return fr.Vars.TryGetValue(CType(e, VariableReference).Name, v) AndAlso TypeOf v.Value Is String AndAlso CStr(v.Value).Trim() = ""
        End If
        Return False
    End Function

    ' The PostgreSQL type of a column reference, from the tables named in the statement.
    Private Function ColumnPgType(c As ColumnReferenceExpression) As String
        If c.MultiPartIdentifier Is Nothing Then Return Nothing
        Dim ids = c.MultiPartIdentifier.Identifiers
        Dim col = ids.Last().Value.ToLowerInvariant()
        Dim qual = If(ids.Count >= 2, ids(ids.Count - 2).Value, Nothing)
        Dim found As String = Nothing
        For Each t In ord.Keys.OfType(Of NamedTableReference)()
            If qual IsNot Nothing AndAlso Not String.Equals(If(t.Alias?.Value, t.SchemaObject.BaseIdentifier.Value), qual, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim ty As String = Nothing
            If Not fr.Session.TableInfo(ObjName(t.SchemaObject)).Types.TryGetValue(col, ty) Then Continue For
            If qual IsNot Nothing Then Return ty
            ' unqualified: the tables of the statement must agree on its type
            If found IsNot Nothing AndAlso found <> ty Then Return Nothing
            found = ty
        Next
        If found IsNot Nothing OrElse qual Is Nothing Then Return found
        ' a column of a derived table: the type of its select item
        For Each d In ord.Keys.OfType(Of QueryDerivedTable)()
            If d.Alias Is Nothing OrElse Not String.Equals(d.Alias.Value, qual, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim qe = d.QueryExpression
            While TypeOf qe Is QueryParenthesisExpression
                qe = CType(qe, QueryParenthesisExpression).QueryExpression
            End While
            Dim qs = TryCast(qe, QuerySpecification)
            If qs Is Nothing Then Return Nothing
            For Each el In qs.SelectElements.OfType(Of SelectScalarExpression)()
                Dim n = If(el.ColumnName?.Value, If(TypeOf el.Expression Is ColumnReferenceExpression AndAlso CType(el.Expression, ColumnReferenceExpression).MultiPartIdentifier IsNot Nothing,
                                                    CType(el.Expression, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value, Nothing))
                If n IsNot Nothing AndAlso String.Equals(n, col, StringComparison.OrdinalIgnoreCase) Then Return ExprPgType(el.Expression)
            Next
            Return Nothing
        Next
        Return Nothing
    End Function

    ' SQL Server's result type of an expression, as a PostgreSQL type, where the columns' types tell it
    ' (Nothing when unknown): decimal arithmetic, SUM/AVG/MIN/MAX, ISNULL, ROUND, ABS, CAST/CONVERT.
    Friend Function ExprPgType(e As ScalarExpression) As String
        While TypeOf e Is ParenthesisExpression
            e = CType(e, ParenthesisExpression).Expression
        End While
        Select Case True
            Case TypeOf e Is ColumnReferenceExpression : Return ColumnPgType(CType(e, ColumnReferenceExpression))
            Case TypeOf e Is IntegerLiteral : Return "integer"
            Case TypeOf e Is CastCall : Return PgType(CType(e, CastCall).DataType)
            Case TypeOf e Is ConvertCall : Return PgType(CType(e, ConvertCall).DataType)
            Case TypeOf e Is VariableReference
                Dim v As SqlVar = Nothing
                If fr.Vars.TryGetValue(CType(e, VariableReference).Name, v) Then Return PgTypeOf(v.Spec)
            Case TypeOf e Is FunctionCall
                Dim fc = CType(e, FunctionCall)
                If fc.Parameters.Count = 0 Then Return Nothing
                Dim t = ExprPgType(fc.Parameters(0))
                Dim ps As Integer(), n = fc.FunctionName.Value.ToLowerInvariant()
                Select Case n
                    Case "sum", "avg"
                        ps = NumericPS(t)
                        If ps Is Nothing OrElse Not t.StartsWith("numeric") Then Return Nothing
                        Return "numeric(38," & If(n = "avg", Math.Max(6, ps(1)), ps(1)) & ")"
                    Case "min", "max", "isnull", "round", "abs", "floor", "ceiling" : Return t
                End Select
            Case TypeOf e Is BinaryExpression
                Dim b = CType(e, BinaryExpression)
                Dim t1 = ExprPgType(b.FirstExpression), t2 = ExprPgType(b.SecondExpression)
                Dim a = NumericPS(t1), c = NumericPS(t2)
                If a Is Nothing OrElse c Is Nothing Then Return Nothing
                If t1 = "integer" AndAlso t2 = "integer" Then Return "integer"
                Dim p, s As Integer
                Select Case b.BinaryExpressionType
                    Case BinaryExpressionType.Add, BinaryExpressionType.Subtract
                        s = Math.Max(a(1), c(1)) : p = Math.Max(a(0) - a(1), c(0) - c(1)) + s + 1
                    Case BinaryExpressionType.Multiply
                        s = a(1) + c(1) : p = a(0) + c(0) + 1
                    Case Else
                        Return Nothing
                End Select
                If p > 38 Then s = Math.Max(Math.Min(s, 6), s - (p - 38)) : p = 38
                Return "numeric(" & p & "," & s & ")"
        End Select
        Return Nothing
    End Function

    ' Precision and scale of a numeric(p,s) or integer type (integer is decimal(10,0)); Nothing otherwise.
    Private Shared Function NumericPS(t As String) As Integer()
        If t Is Nothing Then Return Nothing
        If t = "integer" Then Return {10, 0}
        Dim m = Text.RegularExpressions.Regex.Match(t, "^numeric\((\d+),\s*(\d+)\)$")
        If Not m.Success Then Return Nothing
        Return {CInt(m.Groups(1).Value), CInt(m.Groups(2).Value)}
    End Function

    Private Function Args(fc As FunctionCall) As List(Of String)
        Return fc.Parameters.Select(Function(p) Emit(p)).ToList()
    End Function

    Private Shared Function DatePartName(e As ScalarExpression) As String
        Dim s As String
        If TypeOf e Is ColumnReferenceExpression Then
            s = CType(e, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value
        ElseIf TypeOf e Is Literal Then
            s = CType(e, Literal).Value
        Else
            s = e.ToString()
        End If
        Select Case s.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return "year"
            Case "quarter", "qq", "q" : Return "quarter"
            Case "month", "mm", "m" : Return "month"
            Case "dayofyear", "dy", "y" : Return "dayofyear"
            Case "day", "dd", "d" : Return "day"
            Case "week", "wk", "ww" : Return "week"
            Case "weekday", "dw", "w" : Return "weekday"
            Case "hour", "hh" : Return "hour"
            Case "minute", "mi", "n" : Return "minute"
            Case "second", "ss", "s" : Return "second"
            Case "millisecond", "ms" : Return "millisecond"
        End Select
        Return s.ToLowerInvariant()
    End Function

    Private Function FunctionSql(fc As FunctionCall) As String
        Dim name = fc.FunctionName.Value.ToLowerInvariant()
        Select Case name
            Case "isnull", "coalesce"
                ' ISNULL(int_column, '') is 0 in SQL Server: '' takes the type of the column
                Dim a = Args(fc)
                If name = "coalesce" AndAlso Not fc.Parameters.Skip(1).Any(Function(p) IsEmptyStr(p)) Then Return Raw(fc)
                ' ISNULL(@nvarchar_param, 0) with a value is that nvarchar value (PostgreSQL would make it an int)
                If name = "isnull" AndAlso TypeOf fc.Parameters(0) Is VariableReference AndAlso IsStrValue(fc.Parameters(0)) Then Return a(0)
                Dim zero = If(TypeOf fc.Parameters(0) Is ColumnReferenceExpression, ZeroOf(ColumnPgType(CType(fc.Parameters(0), ColumnReferenceExpression))), Nothing)
                For k = 1 To a.Count - 1
                    If zero IsNot Nothing AndAlso IsEmptyStr(fc.Parameters(k)) Then a(k) = zero
                Next
                ' ISNULL has the type of its first argument: ISNULL(SUM(decimal(18,2)), 0) shows 0.00
                Dim t0 = If(name = "isnull", ExprPgType(fc.Parameters(0)), Nothing)
                If t0 IsNot Nothing AndAlso t0.StartsWith("numeric(") Then Return "coalesce(" & String.Join(", ", a) & ")::" & t0
                Return "coalesce(" & String.Join(", ", a) & ")"
            ' SYSDATETIME is given millisecond precision here, whereas SQL Server returns
            ' datetime2(7), with 100-nanosecond precision.
            Case "getdate", "sysdatetime", "current_timestamp" : Return "localtimestamp(3)"
            Case "getutcdate", "sysutcdatetime" : Return "(now() AT TIME ZONE 'utc')::timestamp(3)"
            Case "count", "count_big"
                ' COUNT_BIG is cast to int like COUNT here, while SQL Server returns bigint for
                ' COUNT_BIG.
                Return "(" & Raw(fc) & ")::int"
            Case "dateadd"
                Dim p = DatePartName(fc.Parameters(0)), n = Emit(fc.Parameters(1)), d = Emit(fc.Parameters(2))
                If d.StartsWith("'") AndAlso d.EndsWith("'") Then d &= "::timestamp"
                Dim unit = If(p = "quarter", "3 months", If(p = "dayofyear" OrElse p = "weekday", "1 day", If(p = "millisecond", "1 millisecond", "1 " & p)))
                Return "(" & d & " + (" & n & ") * interval '" & unit & "')"
            Case "datediff" : Return "ss_sys.datediff('" & DatePartName(fc.Parameters(0)) & "', " & Emit(fc.Parameters(1)) & ", " & Emit(fc.Parameters(2)) & ")"
            Case "datepart" : Return "ss_sys.datepart('" & DatePartName(fc.Parameters(0)) & "', " & Emit(fc.Parameters(1)) & ")"
            Case "datename" : Return "ss_sys.datename('" & DatePartName(fc.Parameters(0)) & "', " & Emit(fc.Parameters(1)) & ")"
            ' Only the first two arguments are written, so FORMAT's optional culture argument is
            ' ignored here, unlike SQL Server, which formats for that culture.
            Case "format" : Dim a = Args(fc) : Return "ss_sys.fmt(" & a(0) & ", " & a(1) & ")"
            ' SCOPE_IDENTITY gives the same value as @@IDENTITY here, whereas SQL Server limits
            ' SCOPE_IDENTITY to the current scope, so identities generated in triggers do not
            ' affect it.
            Case "scope_identity" : Return fr.GlobalLiteral("@@IDENTITY")
            ' The sequence is looked up for a column named id in the public schema only. SQL
            ' Server's IDENT_CURRENT uses the table's identity column, whatever its name.
            Case "ident_current" : Return "(SELECT last_value FROM pg_sequences WHERE schemaname = 'public' AND sequencename = pg_get_serial_sequence(ss_sys.basename(" & Emit(fc.Parameters(0)) & "), 'id'))"
            Case "error_message", "error_number", "error_severity", "error_state", "error_line", "error_procedure"
                Return fr.ErrorLiteral(name)
            Case "char", "nchar" : Return "chr(" & Emit(fc.Parameters(0)) & ")"
            Case "unicode" : Return "ascii(" & Emit(fc.Parameters(0)) & ")"
            ' LOG's optional second argument, the base, is dropped here, so LOG(x, b) gives the
            ' natural logarithm rather than SQL Server's logarithm to base b.
            Case "log" : Return "ln(" & Emit(fc.Parameters(0)) & ")"
            Case "log10" : Return "log(" & Emit(fc.Parameters(0)) & ")"
            Case "square" : Return "power(" & Emit(fc.Parameters(0)) & ", 2)"
            Case "trim" : Return "btrim(" & Emit(fc.Parameters(0)) & ")"
            ' STR's length and decimal arguments are ignored, and the result is left-trimmed. SQL
            ' Server pads to a default length of 10 with leading spaces and honours a requested
            ' number of decimals.
            Case "str" : Return "ltrim(to_char(" & Emit(fc.Parameters(0)) & ", 'FM9999999999'))"
            Case "substring"
                Dim a = Args(fc) : Return "substring(" & a(0) & ", (" & a(1) & ")::int, (" & a(2) & ")::int)"
            Case "avg", "sum"
                ' SUM of decimal(p,s) is decimal(38,s), AVG decimal(38,max(6,s)), as in SQL Server
                Dim t = ExprPgType(fc)
                If t IsNot Nothing AndAlso t.StartsWith("numeric(") Then Return "(" & Raw(fc) & ")::" & t
                Return Raw(fc)
            Case "min", "max", "row_number", "rank", "dense_rank", "ntile", "lag", "lead", "nullif"
                Return Raw(fc)
        End Select
        ' other functions keep their name (the compat script defines what PostgreSQL lacks)
        Dim sb As New StringBuilder(name & "(")
        If fc.UniqueRowFilter = UniqueRowFilter.Distinct Then sb.Append("DISTINCT ")
        sb.Append(String.Join(", ", Args(fc))).Append(")")
        If fc.OverClause IsNot Nothing Then sb.Append(" ").Append(Emit(fc.OverClause))
        Return sb.ToString()
    End Function

    Private Function Conv(dt As DataTypeReference, p As ScalarExpression, styleExpr As ScalarExpression) As String
        Dim spec = SqlTypeSpec(dt)
        Dim t = spec.Split("("c)(0)
        Dim pg = PgTypeOf(spec)
        Dim v = Emit(p)
        Dim style As Integer = -1
        If styleExpr IsNot Nothing AndAlso TypeOf styleExpr Is IntegerLiteral Then style = CInt(CType(styleExpr, IntegerLiteral).Value)
        If pg = "citext" Then
            Dim s As String
            Dim fmt As String = Nothing
            Select Case style
                Case 1 : s = "ss_sys.conv1(" & v & ")"
                Case 20, 120 : fmt = "YYYY-MM-DD HH24:MI:SS"
                ' Style 126 writes a space between date and time here, while SQL Server's ISO 8601
                ' style 126 writes a T there.
                Case 21, 121, 126 : fmt = "YYYY-MM-DD HH24:MI:SS.MS"
                Case 8, 108, 24 : fmt = "HH24:MI:SS"
                Case 103 : fmt = "DD/MM/YYYY"
                Case 3 : fmt = "DD/MM/YY"
                Case 104 : fmt = "DD.MM.YYYY"
                Case 105 : fmt = "DD-MM-YYYY"
                Case 101 : fmt = "MM/DD/YYYY"
                Case 102 : fmt = "YYYY.MM.DD"
                Case 111 : fmt = "YYYY/MM/DD"
                Case 112 : fmt = "YYYYMMDD"
                Case 23 : fmt = "YYYY-MM-DD"
                Case 106 : fmt = "DD Mon YYYY"
                Case 113 : fmt = "DD Mon YYYY HH24:MI:SS:MS"
                Case 100, 0 : s = "ss_sys.tostr(" & v & ")"
            End Select
            If fmt IsNot Nothing Then
                s = "to_char(" & v & ", '" & fmt & "')"
            ElseIf style = -1 OrElse (style <> 1 AndAlso style <> 0 AndAlso style <> 100) Then
                s = "CAST(" & v & " AS text)"
            End If
            Dim n As Integer
            Dim a = If(spec.Contains("("), spec.Substring(spec.IndexOf("("c) + 1).TrimEnd(")"c), "")
            If Integer.TryParse(a, n) Then s = "left(" & s & ", " & n & ")"
            Return "(" & s & ")::citext"
        End If
        If (pg = "date" OrElse pg.StartsWith("timestamp")) AndAlso style > 0 Then
            Return "ss_sys.todate(" & v & ", " & style & ")::" & pg
        End If
        ' A string such as 'TRUE' or 'FALSE' fails the ::numeric cast here. SQL Server converts
        ' those two strings to 1 and 0 when converting to bit.
        If pg = "smallint" Then Return "(CASE WHEN (" & v & ")::numeric <> 0 THEN 1 WHEN (" & v & ")::numeric = 0 THEN 0 END)::smallint"
        If pg = "integer" OrElse pg = "bigint" Then
            ' T-SQL truncates numbers on conversion to int, and '' is 0
            If TypeOf p Is IntegerLiteral Then Return "CAST(" & v & " AS " & pg & ")"
            Return "ss_sys.toint(" & v & ")::" & pg
        End If
        Return "CAST(" & v & " AS " & pg & ")"
    End Function

    ' ---- DML ----
    Private Function FindTarget(target As TableReference, from As FromClause, ByRef aliasName As String) As NamedTableReference
        Dim tn = TryCast(target, NamedTableReference)
        If tn Is Nothing OrElse from Is Nothing Then Return Nothing
        Dim key = tn.SchemaObject.BaseIdentifier.Value
        Dim found As NamedTableReference = Nothing
        Dim stack As New Stack(Of TableReference)(from.TableReferences)
        While stack.Count > 0
            Dim r = stack.Pop()
            If TypeOf r Is JoinTableReference Then
                stack.Push(CType(r, JoinTableReference).FirstTableReference)
                stack.Push(CType(r, JoinTableReference).SecondTableReference)
            ElseIf TypeOf r Is JoinParenthesisTableReference Then
                stack.Push(CType(r, JoinParenthesisTableReference).Join)
            ElseIf TypeOf r Is NamedTableReference Then
                Dim n = CType(r, NamedTableReference)
                If (n.Alias IsNot Nothing AndAlso String.Equals(n.Alias.Value, key, StringComparison.OrdinalIgnoreCase)) OrElse
                   (n.Alias Is Nothing AndAlso String.Equals(n.SchemaObject.BaseIdentifier.Value, key, StringComparison.OrdinalIgnoreCase)) Then
                    found = n
                    aliasName = If(n.Alias IsNot Nothing, n.Alias.Value, n.SchemaObject.BaseIdentifier.Value)
                End If
            End If
        End While
        Return found
    End Function

    Public UpdatedTable As String   ' the PostgreSQL table an INSERT/UPDATE/DELETE writes to (quoted)
    Public InsertColumns As List(Of String)

    Private Function Where(w As WhereClause) As String
        If w Is Nothing Then Return ""
        If w.Cursor IsNot Nothing Then Throw New SqlEngineException(16930, "WHERE CURRENT OF is not supported by the stand-in.")
        Return Emit(w.SearchCondition)
    End Function

    Private Function UpdateSql(u As UpdateSpecification) As String
        Dim aliasName As String = Nothing
        Dim t = FindTarget(u.Target, u.FromClause, aliasName)
        If t IsNot Nothing Then
            UpdatedTable = Emit(t.SchemaObject)
        ElseIf TypeOf u.Target Is NamedTableReference Then
            UpdatedTable = Emit(CType(u.Target, NamedTableReference).SchemaObject)
        End If
        Dim sets As New List(Of String)
        For Each sc In u.SetClauses
            Dim a = TryCast(sc, AssignmentSetClause)
            If a Is Nothing Then Throw New SqlEngineException(102, "Unsupported SET clause.")
            If a.Column Is Nothing Then Throw New SqlEngineException(102, "SET @variable in UPDATE is not supported by the stand-in.")
            Dim cname = a.Column.MultiPartIdentifier.Identifiers.Last().Value.ToLowerInvariant()
            Dim col = Q(cname)
            Dim v = ValueFor(a.NewValue, cname, -1)
            Select Case a.AssignmentKind
                Case AssignmentKind.AddEquals : v = col & " + " & v
                Case AssignmentKind.SubtractEquals : v = col & " - " & v
                Case AssignmentKind.MultiplyEquals : v = col & " * " & v
                Case AssignmentKind.DivideEquals : v = col & " / " & v
            End Select
            sets.Add(col & " = " & v)
        Next
        Dim w = Where(u.WhereClause)
        If t IsNot Nothing Then
            Return "UPDATE " & UpdatedTable & " AS ss_t SET " & String.Join(", ", sets) & " FROM " & String.Join(", ", u.FromClause.TableReferences.Select(Function(r) Emit(r))) &
                " WHERE ss_t.ctid = " & Q(aliasName) & ".ctid" & If(w <> "", " AND (" & w & ")", "")
        End If
        Dim tgt = Emit(u.Target)
        If TypeOf u.Target Is VariableTableReference Then tgt = fr.TableVar(CType(u.Target, VariableTableReference).Variable.Name)
        Return "UPDATE " & tgt & " SET " & String.Join(", ", sets) &
            If(u.FromClause IsNot Nothing, " FROM " & String.Join(", ", u.FromClause.TableReferences.Select(Function(r) Emit(r))), "") &
            If(w <> "", " WHERE " & w, "")
    End Function

    Private Function DeleteSql(d As DeleteSpecification) As String
        Dim w = Where(d.WhereClause)
        Dim aliasName As String = Nothing
        Dim t = FindTarget(d.Target, d.FromClause, aliasName)
        If t IsNot Nothing Then
            UpdatedTable = Emit(t.SchemaObject)
            Return "DELETE FROM " & UpdatedTable & " AS ss_t USING " & String.Join(", ", d.FromClause.TableReferences.Select(Function(r) Emit(r))) &
                " WHERE ss_t.ctid = " & Q(aliasName) & ".ctid" & If(w <> "", " AND (" & w & ")", "")
        End If
        Dim tgt = Emit(d.Target)
        If TypeOf d.Target Is VariableTableReference Then tgt = fr.TableVar(CType(d.Target, VariableTableReference).Variable.Name)
        UpdatedTable = If(TypeOf d.Target Is NamedTableReference, Emit(CType(d.Target, NamedTableReference).SchemaObject), Nothing)
        Dim s = "DELETE FROM " & tgt
        If d.FromClause IsNot Nothing Then s &= " USING " & String.Join(", ", d.FromClause.TableReferences.Select(Function(r) Emit(r)))
        If d.TopRowFilter IsNot Nothing Then
            Return s & " WHERE ctid IN (SELECT ctid FROM " & tgt & If(w <> "", " WHERE " & w, "") & " LIMIT " & Emit(d.TopRowFilter.Expression) & ")"
        End If
        Return s & If(w <> "", " WHERE " & w, "")
    End Function


    Private Function InsertSql(i As InsertSpecification) As String
        Dim tgt As String
        If TypeOf i.Target Is VariableTableReference Then
            tgt = fr.TableVar(CType(i.Target, VariableTableReference).Variable.Name)
            UpdatedTable = tgt
        Else
            tgt = Emit(CType(i.Target, NamedTableReference).SchemaObject)
            UpdatedTable = tgt
        End If
        InsertColumns = i.Columns.Select(Function(c) c.MultiPartIdentifier.Identifiers.Last().Value.ToLowerInvariant()).ToList()
        Dim s = "INSERT INTO " & tgt
        If i.Columns.Count = 0 AndAlso UpdatedTable IsNot Nothing AndAlso Not TypeOf i.InsertSource Is ValuesInsertSource OrElse
           i.Columns.Count = 0 AndAlso UpdatedTable IsNot Nothing AndAlso Not CType(i.InsertSource, ValuesInsertSource).IsDefaultValues Then
            ' without a column list SQL Server fills every column but the identity and the computed ones
            Dim meta = fr.Session.TableInfo(UpdatedTable)
            If meta.Identity IsNot Nothing OrElse meta.Computed.Count > 0 Then InsertColumns = meta.Columns.Where(Function(c) c <> meta.Identity AndAlso Not meta.Computed.Contains(c)).ToList()
        End If
        If InsertColumns.Count > 0 Then s &= " (" & String.Join(", ", InsertColumns.Select(Function(c) Q(c))) & ")"
        Dim src = i.InsertSource
        If TypeOf src Is ValuesInsertSource Then
            Dim v = CType(src, ValuesInsertSource)
            If v.IsDefaultValues Then Return s & " DEFAULT VALUES"
            Dim rows As New List(Of String)
            For Each rv In v.RowValues
                Dim vals As New List(Of String)
                For k = 0 To rv.ColumnValues.Count - 1
                    vals.Add(ValueFor(rv.ColumnValues(k), If(k < InsertColumns.Count, InsertColumns(k), Nothing), k))
                Next
                rows.Add("(" & String.Join(", ", vals) & ")")
            Next
            Return s & " VALUES " & String.Join(", ", rows)
        ElseIf TypeOf src Is SelectInsertSource Then
            Return s & " " & Emit(CType(src, SelectInsertSource).Select)
        End If
        Throw New SqlEngineException(102, "INSERT ... EXEC is handled by the interpreter.")
    End Function

    ' A value written into a column: '' (or an empty variable) into a number column is 0, into a date 1900-01-01.
    Private Function ValueFor(e As ScalarExpression, col As String, pos As Integer) As String
        Dim s = Emit(e)
        If UpdatedTable Is Nothing OrElse Not (s = "''" OrElse IsStrValue(e)) Then Return s
        Dim ColumnTypes = fr.Session.TableInfo(UpdatedTable).Types
        Dim t As String = Nothing
        If col IsNot Nothing Then
            ColumnTypes.TryGetValue(col, t)
        ElseIf ColumnTypes.ContainsKey("#" & pos) Then
            t = ColumnTypes("#" & pos)
        End If
        If t Is Nothing Then Return s
        If s <> "''" Then
            ' an nvarchar value into a number, bit or date column: SQL Server's implicit conversion (the text casts of the compat script)
            Return If(ZeroOf(t) IsNot Nothing, s & "::text", s)
        End If
        If t = "integer" OrElse t = "smallint" OrElse t = "bigint" OrElse t = "double precision" OrElse t = "real" Then Return "0"
        If t.StartsWith("timestamp") OrElse t = "date" Then Return "'1900-01-01'"
        Return s
    End Function

    ' A string literal, or a variable that holds a string (nvarchar parameters arrive so).
    Private Function IsStrValue(e As ScalarExpression) As Boolean
        If TypeOf e Is StringLiteral Then Return True
        If TypeOf e Is VariableReference Then
            Dim v As SqlVar = Nothing
            Return fr.Vars.TryGetValue(CType(e, VariableReference).Name, v) AndAlso TypeOf v.Value Is String
        End If
        Return False
    End Function

    Function EmitSetValue(col As String, e As ScalarExpression) As String
        Return ValueFor(e, col, -1)
    End Function
End Class
