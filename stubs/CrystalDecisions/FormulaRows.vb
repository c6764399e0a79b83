' Part of the Crystal Reports stand-in: reads the rows a report's record selection formula asks for.
' The .rpt layouts are not here, so a report's tables can't be known from its layout; the selection
' formula names them ({voucher_invoice_view.voucher_no}='2' and ...). The table or view named most in
' the formula is read, through System.Data.SqlClient, from the server and database of the report's
' table logon, with the formula translated into a parameterised WHERE. Translated are the forms the
' program builds: comparisons (= <> < > <= >=), and/or/not, parentheses, string and number literals,
' Date(y, m, d), DateTime(y, m, d, h, n, s), DateValue('...'), DateTimeValue('...'), Date({field}),
' IsNull, TimeValue, Left, CStr and date + time. A comparison on a field of another table (one the
' lost layout joined) or on a field the table lacks is left out, and the report says so.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Class FormulaRows

        ' A part of the formula as SQL: Sql (Nothing for a literal not yet used), its kind
        ' ("bool", "date", "datetime", "time", "text", "number", "value"), a literal's value, and the
        ' field that the read table lacks.
        Private Class Expr
            Public Sql As String
            Public Kind As String = "value"
            Public Value As Object
            Public Missing As String
        End Class

        Private ReadOnly _tokens As New List(Of String)
        Private _pos As Integer
        Private _table As String
        Private ReadOnly _columns As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _cmd As New SqlCommand()
        Private ReadOnly _notes As New List(Of String())

        ' The rows of the formula's table as a report table, or Nothing when the report has bound
        ' tables, no selection formula or no table logon. Notes (comparisons left out, a failed
        ' read) are added to details.
        Shared Function Read(doc As ReportDocument, formula As String, details As List(Of String())) As Table
            If String.IsNullOrWhiteSpace(formula) OrElse ReportOutput.BoundTables(doc).Count > 0 Then Return Nothing
            Dim logon = ReportOutput.AllTables(doc).Select(Function(t) t.LogOnInfo.ConnectionInfo).FirstOrDefault(Function(ci) Not String.IsNullOrEmpty(ci.ServerName))
            If logon Is Nothing Then Return Nothing
            Dim reader As New FormulaRows()
            Try
                Return reader.ReadRows(logon, formula)
            Catch ex As Exception
                reader._notes.Add({"Rows not read", ex.Message})
                Return Nothing
            Finally
                details.AddRange(reader._notes)
            End Try
        End Function

        Private Function ReadRows(logon As CrystalDecisions.Shared.ConnectionInfo, formula As String) As Table
            Tokenize(formula)
            ' the table named most often, the first of those named equally often
            _table = _tokens.Where(Function(t) t.StartsWith("{") AndAlso t.Contains(".")).
                Select(Function(t) t.Substring(1, t.IndexOf("."c) - 1)).
                GroupBy(Function(n) n, StringComparer.OrdinalIgnoreCase).
                OrderByDescending(Function(g) g.Count()).Select(Function(g) g.Key).FirstOrDefault()
            If _table Is Nothing Then Throw New InvalidOperationException("The selection formula names no table.")
            Dim csb As New SqlConnectionStringBuilder() With {.DataSource = logon.ServerName, .InitialCatalog = logon.DatabaseName}
            If logon.IntegratedSecurity Then
                csb.IntegratedSecurity = True
            Else
                csb.UserID = logon.UserID
                csb.Password = logon.Password
            End If
            Using con As New SqlConnection(csb.ConnectionString)
                con.Open()
                Dim from = " FROM [" & _table.Replace("]", "]]") & "]"
                Dim schema As New DataTable()
                Using probe As New SqlDataAdapter("SELECT *" & from & " WHERE 1 = 0", con)
                    probe.Fill(schema)
                End Using
                For Each c As DataColumn In schema.Columns
                    _columns(c.ColumnName) = c.ColumnName
                Next
                Dim where = ParseOr()
                If _pos < _tokens.Count Then Throw New InvalidOperationException("The selection formula can't be read from: " & String.Join(" ", _tokens.Skip(_pos)))
                _cmd.CommandText = "SELECT *" & from & " WHERE " & SqlOf(where)
                _cmd.Connection = con
                Dim rows As New DataTable(_table)
                Using da As New SqlDataAdapter(_cmd)
                    da.Fill(rows)
                End Using
                Dim t As New Table(_table)
                t.SetDataSource(rows)
                Return t
            End Using
        End Function

        Private Sub Tokenize(formula As String)
            Dim at = 0
            Dim token As New Regex("\G\s*(\{[^}]*\}|'(?:[^']|'')*'|\d+(?:\.\d+)?|<>|<=|>=|[=<>+(),]|[A-Za-z_]\w*)")
            Do
                Dim m = token.Match(formula, at)
                If Not m.Success Then Exit Do
                _tokens.Add(m.Groups(1).Value)
                at = m.Index + m.Length
            Loop
            If formula.Substring(at).Trim() <> "" Then Throw New InvalidOperationException("The selection formula can't be read from: " & formula.Substring(at).Trim())
        End Sub

        Private Function Peek() As String
            Return If(_pos < _tokens.Count, _tokens(_pos), "")
        End Function

        Private Function Accept(word As String) As Boolean
            If Not String.Equals(Peek(), word, StringComparison.OrdinalIgnoreCase) Then Return False
            _pos += 1
            Return True
        End Function

        Private Sub Expect(word As String)
            If Not Accept(word) Then Throw New InvalidOperationException("The selection formula has " & If(Peek() = "", "no more text", Peek()) & " where " & word & " belongs.")
        End Sub

        ' A literal's value becomes a parameter where it is used.
        Private Function SqlOf(e As Expr) As String
            If e.Sql IsNot Nothing Then Return e.Sql
            Dim name = "@f" & _cmd.Parameters.Count
            _cmd.Parameters.AddWithValue(name, e.Value)
            Return name
        End Function

        Private Function ParseOr() As Expr
            Dim left = ParseAnd()
            While Accept("or")
                left = Logic(left, "OR", ParseAnd())
            End While
            Return left
        End Function

        Private Function ParseAnd() As Expr
            Dim left = ParseNot()
            While Accept("and")
                left = Logic(left, "AND", ParseNot())
            End While
            Return left
        End Function

        Private Function Logic(left As Expr, op As String, right As Expr) As Expr
            Return New Expr With {.Sql = "(" & SqlOf(left) & " " & op & " " & SqlOf(right) & ")", .Kind = "bool"}
        End Function

        Private Function ParseNot() As Expr
            If Accept("not") Then Return New Expr With {.Sql = "NOT (" & SqlOf(ParseNot()) & ")", .Kind = "bool"}
            Return ParseComparison()
        End Function

        Private Function ParseComparison() As Expr
            Dim start = _pos
            Dim left = ParseSum()
            Dim op = Peek()
            If Not {"=", "<>", "<", ">", "<=", ">="}.Contains(op) Then Return left
            _pos += 1
            Dim right = ParseSum()
            Dim missing = If(left.Missing, right.Missing)
            If missing IsNot Nothing Then
                _notes.Add({"Not applied (no field " & missing & " in " & _table & ")", String.Join(" ", _tokens.Skip(start).Take(_pos - start))})
                Return New Expr With {.Sql = "1 = 1", .Kind = "bool"}
            End If
            Return New Expr With {.Sql = SqlOf(left) & " " & op & " " & SqlOf(right), .Kind = "bool"}
        End Function

        ' "+" is the date plus time of day that the day book's formula builds.
        Private Function ParseSum() As Expr
            Dim left = ParsePrimary()
            While Accept("+")
                Dim right = ParsePrimary()
                If left.Kind = "date" AndAlso right.Kind = "time" Then
                    left = New Expr With {.Sql = "(CAST(" & SqlOf(left) & " AS datetime) + CAST(" & SqlOf(right) & " AS datetime))", .Kind = "datetime", .Missing = If(left.Missing, right.Missing)}
                Else
                    left = New Expr With {.Sql = "(" & SqlOf(left) & " + " & SqlOf(right) & ")", .Missing = If(left.Missing, right.Missing)}
                End If
            End While
            Return left
        End Function

        Private Function ParsePrimary() As Expr
            Dim t = Peek()
            If t = "" Then Throw New InvalidOperationException("The selection formula ends too early.")
            _pos += 1
            If t = "(" Then
                Dim inner = ParseOr()
                Expect(")")
                Return New Expr With {.Sql = "(" & SqlOf(inner) & ")", .Kind = inner.Kind, .Missing = inner.Missing}
            End If
            If t.StartsWith("{") Then
                Dim field = t.Substring(t.IndexOf("."c) + 1).TrimEnd("}"c)
                If Not t.StartsWith("{" & _table & ".", StringComparison.OrdinalIgnoreCase) OrElse Not _columns.ContainsKey(field) Then Return New Expr With {.Sql = "NULL", .Missing = t}
                Return New Expr With {.Sql = "[" & _columns(field).Replace("]", "]]") & "]"}
            End If
            If t.StartsWith("'") Then Return New Expr With {.Value = t.Substring(1, t.Length - 2).Replace("''", "'"), .Kind = "text"}
            If Char.IsDigit(t(0)) Then Return New Expr With {.Value = Decimal.Parse(t, CultureInfo.InvariantCulture), .Kind = "number"}
            Dim args As New List(Of Expr)
            Expect("(")
            If Not Accept(")") Then
                Do
                    args.Add(ParseOr())
                Loop While Accept(",")
                Expect(")")
            End If
            Dim missing = args.Select(Function(a) a.Missing).FirstOrDefault(Function(m) m IsNot Nothing)
            Select Case t.ToLowerInvariant()
                Case "date", "datetime"
                    If args.Count >= 3 AndAlso args.All(Function(a) a.Kind = "number") Then
                        Dim n = args.Select(Function(a) CInt(a.Value)).ToList()
                        Dim d As New DateTime(n(0), n(1), n(2))
                        If n.Count >= 6 Then d = d.Add(New TimeSpan(n(3), n(4), n(5)))
                        Return New Expr With {.Value = d, .Kind = t.ToLowerInvariant()}
                    End If
                    If args.Count = 1 AndAlso args(0).Kind = "text" Then Return New Expr With {.Value = ParseDate(CStr(args(0).Value), t.ToLowerInvariant() = "date"), .Kind = t.ToLowerInvariant()}
                    If args.Count = 1 Then Return New Expr With {.Sql = "CAST(" & SqlOf(args(0)) & " AS " & t.ToLowerInvariant() & ")", .Kind = t.ToLowerInvariant(), .Missing = missing}
                Case "datevalue", "datetimevalue"
                    Dim kind = If(t.ToLowerInvariant() = "datevalue", "date", "datetime")
                    If args.Count = 1 AndAlso args(0).Kind = "text" Then Return New Expr With {.Value = ParseDate(CStr(args(0).Value), kind = "date"), .Kind = kind}
                    If args.Count = 1 Then Return New Expr With {.Sql = "CAST(" & SqlOf(args(0)) & " AS " & kind & ")", .Kind = kind, .Missing = missing}
                Case "timevalue"
                    If args.Count = 1 Then Return New Expr With {.Sql = "CAST(" & SqlOf(args(0)) & " AS time)", .Kind = "time", .Missing = missing}
                Case "left"
                    If args.Count = 2 AndAlso args(1).Kind = "number" Then Return New Expr With {.Sql = "LEFT(" & SqlOf(args(0)) & ", " & CInt(args(1).Value) & ")", .Kind = "text", .Missing = missing}
                Case "cstr"
                    If args.Count = 1 Then Return New Expr With {.Sql = "CAST(" & SqlOf(args(0)) & " AS nvarchar(4000))", .Kind = "text", .Missing = missing}
                Case "isnull"
                    If args.Count = 1 Then
                        If missing IsNot Nothing Then
                            _notes.Add({"Not applied (no field " & missing & " in " & _table & ")", "isnull(" & missing & ")"})
                            Return New Expr With {.Sql = "1 = 1", .Kind = "bool"}
                        End If
                        Return New Expr With {.Sql = SqlOf(args(0)) & " IS NULL", .Kind = "bool"}
                    End If
            End Select
            Throw New InvalidOperationException("The selection formula's " & t & "(...) with " & args.Count & " arguments can't be read.")
        End Function

        ' The date texts the program writes: dd-MM-yyyy (with a time), yyyy-MM-dd, else the
        ' culture's own form (a Date's ToString).
        Private Shared Function ParseDate(s As String, dateOnly As Boolean) As DateTime
            Dim d As DateTime
            If Not DateTime.TryParseExact(s.Trim(), {"dd-MM-yyyy", "dd-MM-yyyy HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) AndAlso
               Not DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then
                d = DateTime.Parse(s, CultureInfo.InvariantCulture)
            End If
            Return If(dateOnly, d.Date, d)
        End Function

    End Class

End Namespace
