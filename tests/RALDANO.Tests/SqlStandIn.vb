' Points the program at the SQL Server stand-in (started by run.sh on 127.0.0.1:1433, or the server named by
' RALDANO_TEST_SQLSERVER, e.g. "127.0.0.1,14331") and has the program create its own database there once,
' through updateForm.new_table_updation, as login does at every start.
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
End Module
