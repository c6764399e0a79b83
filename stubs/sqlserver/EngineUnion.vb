' SQL Server stand-in: the column types of UNION / EXCEPT / INTERSECT. SQL Server converts each column of
' the branches to the type of highest precedence (datetime > float > decimal > int > bit > text, so
' '0' beside a decimal column is 0); PostgreSQL matches the branches pair by pair and refuses text beside a
' number. When it refuses, each branch is asked for its column types and the items of the branches whose
' type falls short are converted as SQL Server would.
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Npgsql

Partial Friend Class PgSession

    Friend Shared Function IsUnionMismatch(ex As Exception) As Boolean
        Dim m = TryCast(ex, PgMappedException)
        Return m IsNot Nothing AndAlso m.SqlState = "42804" AndAlso (m.Message.StartsWith("UNION types") OrElse m.Message.StartsWith("EXCEPT types") OrElse m.Message.StartsWith("INTERSECT types"))
    End Function

    ' Runs body with a writer for f; if PostgreSQL refuses the types of a UNION, once more with the
    ' conversions SQL Server makes.
    Friend Function WithUnionTypes(Of T)(f As TSqlFragment, fr As Frame, body As Func(Of PgWriter, T)) As T
        Try
            Return body(Wr(f, fr))
        Catch ex As Exception When IsUnionMismatch(ex)
            Dim casts = UnionCasts(f, fr)
            If casts.Count = 0 Then Throw
            Dim w = Wr(f, fr)
            w.Casts = casts
            Return body(w)
        End Try
    End Function

    Private Class SetCollector : Inherits TSqlFragmentVisitor
        Public Items As New List(Of BinaryQueryExpression)
        Public Overrides Sub Visit(node As BinaryQueryExpression)
            Items.Add(node)
        End Sub
    End Class

    Private Shared Sub Leaves(q As QueryExpression, into As List(Of QueryExpression))
        If TypeOf q Is BinaryQueryExpression Then
            Leaves(CType(q, BinaryQueryExpression).FirstQueryExpression, into)
            Leaves(CType(q, BinaryQueryExpression).SecondQueryExpression, into)
        ElseIf TypeOf q Is QueryParenthesisExpression Then
            Leaves(CType(q, QueryParenthesisExpression).QueryExpression, into)
        Else
            into.Add(q)
        End If
    End Sub

    ' The SQL Server precedence of a PostgreSQL type; text and unknown rank lowest.
    Private Shared Function Rank(pg As String) As Integer
        Select Case pg
            Case "timestamp without time zone", "timestamp with time zone" : Return 10
            Case "date" : Return 9
            Case "time without time zone" : Return 8
            Case "double precision" : Return 7
            Case "real" : Return 6
            Case "numeric" : Return 5
            Case "bigint" : Return 4
            Case "integer" : Return 3
            Case "smallint", "boolean" : Return 2
            Case "bytea" : Return -1
        End Select
        Return 0
    End Function

    Private Shared Function Category(rank As Integer) As Integer
        If rank >= 8 Then Return rank
        If rank >= 2 Then Return 2
        Return rank
    End Function

    Private Shared Function PgName(pg As String) As String
        Select Case pg
            Case "timestamp without time zone", "timestamp with time zone" : Return "timestamp"
            Case "time without time zone" : Return "time"
            Case "boolean" : Return "smallint"
        End Select
        Return pg
    End Function

    ' For each set operation of f (innermost first), the select items of the branches to convert.
    Friend Function UnionCasts(f As TSqlFragment, fr As Frame) As Dictionary(Of TSqlFragment, String)
        Dim casts As New Dictionary(Of TSqlFragment, String)(ReferenceEqualityComparer.Instance)
        Dim c As New SetCollector()
        f.Accept(c)
        Dim inner As New HashSet(Of TSqlFragment)(ReferenceEqualityComparer.Instance)
        For Each b In c.Items
            For Each x In {b.FirstQueryExpression, b.SecondQueryExpression}
                While TypeOf x Is QueryParenthesisExpression
                    x = CType(x, QueryParenthesisExpression).QueryExpression
                End While
                If TypeOf x Is BinaryQueryExpression Then inner.Add(x)
            Next
        Next
        Dim withCtes = If(TypeOf f Is SelectStatement, CType(f, SelectStatement).WithCtesAndXmlNamespaces, Nothing)
        For Each top In c.Items.Where(Function(b) Not inner.Contains(b)).OrderBy(Function(b) b.LastTokenIndex - b.FirstTokenIndex).ToList()
            Dim leafList As New List(Of QueryExpression)
            Leaves(top, leafList)
            Dim specs = leafList.OfType(Of QuerySpecification)().ToList()
            If specs.Count <> leafList.Count Then Continue For
            If specs.Any(Function(q) q.SelectElements.Any(Function(e) Not TypeOf e Is SelectScalarExpression)) Then Continue For
            Dim width = specs(0).SelectElements.Count
            If specs.Any(Function(q) q.SelectElements.Count <> width) Then Continue For
            Dim types As New List(Of List(Of String))
            Try
                For Each q In specs
                    Dim w = Wr(f, fr)
                    w.Casts = casts
                    types.Add(ProbeTypes(If(withCtes IsNot Nothing, w.Emit(withCtes) & " ", "") & "SELECT * FROM (" & w.Emit(q) & ") ss_u LIMIT 0"))
                Next
            Catch ex As SqlEngineException
                Continue For
            End Try
            For i = 0 To width - 1
                Dim col = i
                Dim best = types.Select(Function(t) t(col)).OrderByDescending(Function(t) Rank(t)).First()
                If Rank(best) <= 0 Then Continue For
                For k = 0 To specs.Count - 1
                    If Category(Rank(types(k)(i))) <> Category(Rank(best)) AndAlso Rank(types(k)(i)) >= 0 Then
                        casts(CType(specs(k).SelectElements(i), SelectScalarExpression).Expression) = PgName(best)
                    End If
                Next
            Next
        Next
        Return casts
    End Function

    ' The PostgreSQL type names of the columns of a query, without running it.
    Private Function ProbeTypes(sql As String) As List(Of String)
        If Trace Then Console.Error.WriteLine("[pg probe] " & sql)
        Return Guarded(Function()
            Dim l As New List(Of String)
            Using cmd As New NpgsqlCommand(sql, Conn, Tran)
                Using r = cmd.ExecuteReader(Data.CommandBehavior.SchemaOnly)
                    For i = 0 To r.FieldCount - 1
                        l.Add(Text.RegularExpressions.Regex.Replace(r.GetDataTypeName(i), "\(.*\)", ""))
                    Next
                End Using
            End Using
            Return l
        End Function)
    End Function
End Class
