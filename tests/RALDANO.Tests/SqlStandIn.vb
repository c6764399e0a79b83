' Points the program at the SQL Server stand-in (started by run.sh on 127.0.0.1:1433, or the server named by
' RALDANO_TEST_SQLSERVER, e.g. "127.0.0.1,14331") and has the program create its own database there once a
' run, from empty, through updateForm.new_table_updation, as login does at every start.
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module SqlStandIn
    Public Const TestDatabase As String = "inventory_tests"
    Private created As Boolean

    Public Sub UseTestDatabase()
        Dim server As String = Environment.GetEnvironmentVariable("RALDANO_TEST_SQLSERVER")
        ClassDatabaseCredentials.serverName = If(String.IsNullOrEmpty(server), "127.0.0.1", server)
        ClassDatabaseCredentials.DatabaseName = TestDatabase
        If Not created Then
            ' a database left by an earlier run goes first, so the run sees the program's first start
            Using con As New SqlClient.SqlConnection("server=" & ClassDatabaseCredentials.serverName & ";uid=" & ClassDatabaseCredentials.DbUserName & ";pwd=" & ClassDatabaseCredentials.DbPassword & ";database=master;Pooling=false")
                con.Open()
                Using cmd As New SqlClient.SqlCommand("DROP DATABASE IF EXISTS [" & TestDatabase & "]", con)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Using f As New updateForm
                f.new_table_updation(False)
            End Using
            created = True
        End If
    End Sub

    ''' <summary>First cell of a query run through the program's own Class1.</summary>
    Public Function Scalar(sql As String) As Object
        Dim obj As New Class1
        obj.gettable(sql)
        Return If(obj.dt.Rows.Count = 0, Nothing, obj.dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' While the result lives, each message box that the program shows on this thread is answered as a
    ''' person would answer it (the button of answer, or closed when answer is None), and its caption and
    ''' text are added to captions as "caption: text".
    ''' </summary>
    Public Function AnswerMessageBoxes(captions As List(Of String), Optional answer As DialogResult = DialogResult.None) As IDisposable
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.GetType().Name <> "MessageBoxForm" OrElse Not f.Visible Then Continue For
                                   Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                                   captions.Add(f.Text & ": " & Convert.ToString(f.GetType().GetField("msgbox_text", flags)?.GetValue(f)))
                                   Dim buttons = TryCast(f.GetType().GetField("buttons", flags)?.GetValue(f), Button())
                                   Dim pick = If(buttons, {}).FirstOrDefault(Function(b) b IsNot Nothing AndAlso (b.DialogResult = answer OrElse String.Equals(b.Text.Replace("&", ""), answer.ToString(), StringComparison.OrdinalIgnoreCase)))
                                   If answer <> DialogResult.None AndAlso pick IsNot Nothing Then pick.PerformClick() Else f.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Disposes a screen that a test opened, its timers stopped first: some screens keep their timers
    ''' outside a components container that Dispose would stop.
    ''' </summary>
    Public Sub DisposeScreen(screen As Form)
        For Each fld In screen.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            If GetType(System.Windows.Forms.Timer).IsAssignableFrom(fld.FieldType) Then
                Dim t = CType(fld.GetValue(screen), System.Windows.Forms.Timer)
                If t IsNot Nothing Then t.Stop()
            End If
        Next
        screen.Dispose()
    End Sub
End Module
