' Opens PostgreSQL connections through Npgsql and runs text or stored-procedure commands on one
' shared NpgsqlCommand. InitConnection builds the connection string, getconn opens it on demand,
' and each execute method closes the connection afterwards unless cmd carries a transaction. A
' caller that begins a transaction on cmd therefore keeps one open connection across calls until
' CommitTransaction or RollbackTransaction clears it. Query results land in the public dt field as
' well as being returned.
Imports Npgsql

Public Class Class_postgresqlConnection


    Public con As NpgsqlConnection
    Public cmd As New NpgsqlCommand
    Public da As New NpgsqlDataAdapter
    ''' <summary>
    ''' Replaced by a new DataTable on each gettable or gettablestore call, so a reference kept from
    ''' an earlier call does not see later results.
    ''' </summary>
    Public dt As New DataTable

    ' Connection defaults (fallback)
    Public Shared DefaultHost As String = "127.0.0.1"
    Public Shared DefaultPort As String = "5432"
    Public Shared DefaultDatabase As String = "erp"
    Public Shared DefaultUser As String = "<DB_USER>"
    Public Shared DefaultPassword As String = "<DB_PASSWORD>"

    ' Initialize connection string with pooling enabled
    Public Sub New()
        InitConnection()
    End Sub

    ' Build and assign the connection string, enabling pooling and
    ' keepalive to mitigate socket/Broken connections.
    Public Sub InitConnection()
        ' Determine host with fallbacks
        Dim hostChosen As String = DefaultHost
        If Not String.IsNullOrEmpty(ClassDatabaseCredentials.serverName) AndAlso ClassDatabaseCredentials.serverName <> "POS" AndAlso ClassDatabaseCredentials.serverName <> "." AndAlso ClassDatabaseCredentials.serverName <> "(local)" Then
            hostChosen = ClassDatabaseCredentials.serverName
        End If
        ' Any casing of localhost, such as "LocalHost", is swapped for the IPv4 loopback address
        ' because of ToLower.
        If String.IsNullOrWhiteSpace(hostChosen) OrElse hostChosen.Trim().ToLower() = "localhost" Then hostChosen = "127.0.0.1"

        Dim connectionString As String = String.Format("Host={0};Port={1};Username={2};Password={3};Database={4};SSL Mode=Prefer;Timeout=5;Command Timeout=30;Pooling=true;MinPoolSize=3;MaxPoolSize=100;Keepalive=30;",
                   hostChosen, DefaultPort, DefaultUser, DefaultPassword, DefaultDatabase)

        con = New NpgsqlConnection(connectionString)
    End Sub

    Public Function getconn() As NpgsqlConnection
        If con Is Nothing Then InitConnection()
        ' A broken connection is closed first so the Closed test below reopens it.
        If con.State = ConnectionState.Broken Then con.Close()
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        cmd.Connection = con
        Return con
    End Function
    ''' <summary>Commits the transaction begun on cmd, if there is one, and leaves cmd without it.</summary>
    Public Sub CommitTransaction()
        If cmd.Transaction IsNot Nothing Then cmd.Transaction.Commit() : cmd.Transaction = Nothing
    End Sub
    ''' <summary>Rolls back the transaction begun on cmd, if there is one, and leaves cmd without it.</summary>
    Public Sub RollbackTransaction()
        If cmd.Transaction IsNot Nothing Then cmd.Transaction.Rollback() : cmd.Transaction = Nothing
    End Sub
    ''' <summary>
    ''' Unlike execon and exeproc, exceptions propagate here, and CommandText and CommandType must
    ''' already be set on cmd.
    ''' </summary>
    Public Function executecmd() As Integer
        Try
            cmd.Connection = getconn()
            Return cmd.ExecuteNonQuery()
        Finally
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
            ' The affected-row count and, on failure, the exception message both come back as a
            ' String, e.g. "1" after updating one row.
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
            ' A new adapter wraps the shared cmd each time, so any transaction or parameters
            ' already on cmd apply to the fill.
            da = New NpgsqlDataAdapter(cmd)
            dt = New DataTable
            da.Fill(dt)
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
            ' With StoredProcedure, CommandText is the procedure name and any parameters already
            ' on cmd.Parameters are sent with it.
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = cmdtxt
            da = New NpgsqlDataAdapter(cmd)
            dt = New DataTable
            da.Fill(dt)
            Return dt
        Finally
            If cmd.Transaction Is Nothing AndAlso con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
                con.Close()
            End If
        End Try
    End Function

    Public Function exeproc(ByVal cmdtxt As String) As String
        Try
            cmd.Connection = getconn()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = cmdtxt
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


End Class
