' Wraps one SQL Server connection and one shared command so callers can run text or
' stored-procedure statements and get back row counts or filled DataTables. The constructor builds
' the connection from ClassDatabaseCredentials. Each execute method binds cmd through getconn,
' which opens the connection if needed, and closes the connection in Finally unless cmd holds a
' transaction. Because cmd, da and dt are shared fields, parameters and a transaction set on cmd
' carry over between calls.
Imports System.Data.SqlClient

Public Class Class1
    Public con As SqlConnection
    Public cmd As New SqlCommand
    Public da As New SqlDataAdapter
    Public dt As New DataTable
    Public Sub New()
        Try
            Dim connectionString As String
            ' With integrated security, the server and database names go straight into the string.
            ' Otherwise the builder sets the login fields. Both branches cap the pool at 500.
            If ClassDatabaseCredentials.IsIntegratedSecurity Then
                connectionString = "server=" + ClassDatabaseCredentials.serverName + ";integrated security=true;" +
                        "database=" + ClassDatabaseCredentials.DatabaseName + ";Max Pool Size=500;"
            Else
                Dim csb As New SqlConnectionStringBuilder()
                csb.DataSource = ClassDatabaseCredentials.serverName
                csb.UserID = ClassDatabaseCredentials.DbUserName
                csb.Password = ClassDatabaseCredentials.DbPassword
                csb.InitialCatalog = ClassDatabaseCredentials.DatabaseName
                csb.MaxPoolSize = 500
                connectionString = csb.ConnectionString
            End If

            con = New SqlConnection(connectionString)
        Catch ex As Exception

            ' If building the credentials string throws, this falls back to an integrated-security
            ' string. It also sets the shared flag, so later instances take that branch first.
            Dim connectionString As String
            connectionString = "server=" + ClassDatabaseCredentials.serverName + ";integrated security=true;" +
                        "database=" + ClassDatabaseCredentials.DatabaseName + ";Max Pool Size=500;"

            con = New SqlConnection(connectionString)
            ClassDatabaseCredentials.IsIntegratedSecurity = True


        End Try
    End Sub
    Public Function getconn() As SqlConnection
        Try

            ' If Open fails, the error is passed on to the caller.
            If con IsNot Nothing AndAlso Not con.State = ConnectionState.Open Then
                con.Open()
            End If

        Catch ex As Exception
            Throw
        End Try
        cmd.Connection = con
        Return con
    End Function
    ''' <summary>Commits the transaction begun on cmd, if there is one, and leaves cmd without it.</summary>
    Public Sub CommitTransaction()
        ' In a single-line If, both colon-separated statements are conditional. If Commit throws,
        ' cmd keeps its transaction.
        If cmd.Transaction IsNot Nothing Then cmd.Transaction.Commit() : cmd.Transaction = Nothing
    End Sub
    ''' <summary>Rolls back the transaction begun on cmd, if there is one, and leaves cmd without it.</summary>
    Public Sub RollbackTransaction()
        If cmd.Transaction IsNot Nothing Then cmd.Transaction.Rollback() : cmd.Transaction = Nothing
    End Sub
    Public Function executecmd() As Integer

        Try
            cmd.Connection = getconn()
            ' Unlike execon and exeproc, this method lets exceptions reach the caller. The caller
            ' must have set CommandText and CommandType beforehand.
            Return cmd.ExecuteNonQuery()

        Finally
            ' While a transaction is pending, the connection stays open so later commands join the
            ' same transaction.
            If cmd.Transaction Is Nothing AndAlso con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
                con.Close()
            End If
        End Try

    End Function
    Public Function execon(ByVal cmdtxt As String) As String


        Try
            cmd.Connection = getconn()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = cmdtxt
            ' The row count is converted to text, so 3 becomes "3". On failure the error message
            ' is returned instead, and the two cases differ only by content.
            Dim res As String = cmd.ExecuteNonQuery()
            Return res
        Catch ex As Exception
            Return ex.Message
        Finally
            If cmd.Transaction Is Nothing AndAlso con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
                con.Close()
            End If
        End Try
    End Function
    Public Function gettable(ByVal cmdtxt As String) As DataTable
        Try

            cmd.Connection = getconn()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = cmdtxt
            da.SelectCommand = cmd
            ' Each call gets a fresh table, so a table returned earlier is not refilled.
            dt = New DataTable
            da.Fill(dt)
            Return dt

        Catch ex As Exception
            ' On any failure this returns an empty table with no columns, and the error itself is
            ' dropped.
            dt = New DataTable
            Return dt
        Finally
            If cmd.Transaction Is Nothing AndAlso con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
                con.Close()
            End If
        End Try
    End Function
    Public Function gettablestore(ByVal cmdtxt As String) As DataTable
        Try

            cmd.Connection = getconn()
            ' Here cmdtxt is the procedure name. Its arguments are whatever cmd.Parameters already
            ' holds.
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = cmdtxt
            da.SelectCommand = cmd
            dt = New DataTable
            da.Fill(dt)
            Return dt

        Catch ex As Exception
            dt = New DataTable
            Return dt
        Finally
            If cmd.Transaction Is Nothing AndAlso con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
                con.Close()
            End If
        End Try
    End Function
    Public Function exeproc(ByVal cmdtxt As String) As String
        Try

            Dim res As String
            cmd.Connection = getconn()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = cmdtxt
            ' ExecuteNonQuery returns -1 when the procedure runs with SET NOCOUNT ON, so "-1" is a
            ' normal result.
            res = cmd.ExecuteNonQuery()

            Return res
        Catch ex As Exception
            Return ex.Message
        Finally
            If cmd.Transaction Is Nothing AndAlso con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
                con.Close()
            End If
        End Try
    End Function
End Class
