' Makes sure the configured database, a SQL login and a matching database user exist, connecting
' with Windows integrated security first to master and then to the target database. The server is
' taken from the DataSource of obj's connection string, with ClassDatabaseCredentials.serverName
' as the fallback at each connection. isLocalDb links the steps: it becomes true only when this
' call created the database, and only then is the creation marker recorded in update_details.
' CheckDatabaseExists repeats the lookup without changing anything. SqlLiteral and SqlName escape
' the credential values spliced into the SQL text.
Imports System.Data.SqlClient
Public Class UpdateClass5_create_Database
    Dim obj As New Class1
    Dim objCon As SqlConnection
    Dim obj_new As SqlCommand
    Dim strSQL As String

    Public Sub Database_Updation5()
        Dim actualServerName As String = ClassDatabaseCredentials.serverName
        Dim isLocalDb As Boolean = False

        ' Get the actual server name from the connection string
        Try
            ' If obj's connection string cannot be parsed, the configured server name stays in
            ' use.
            Dim csb As New SqlConnectionStringBuilder(obj.con.ConnectionString)
            actualServerName = csb.DataSource
        Catch ex As Exception
        End Try

        Dim masterConStr As String = "server=" & actualServerName & ";integrated security=true;database=master"
        Dim conConnected As Boolean = False

        Try
            objCon = New SqlConnection(masterConStr)
            objCon.Open()
            conConnected = True
        Catch ex As Exception
            ' Retries with the configured server name. If that also fails, the method returns
            ' without creating anything.
            Try
                objCon = New SqlConnection("server=" & ClassDatabaseCredentials.serverName & ";integrated security=true;database=master")
                objCon.Open()
                conConnected = True
            Catch ex2 As Exception
                Exit Sub
            End Try
        End Try

        If conConnected Then
            obj_new = objCon.CreateCommand()

            ' 1. Create Database
            Try
                ' The name is compared as a string literal, so any quote in it is doubled by
                ' SqlLiteral; since database names are unique, the count is 0 or 1.
                obj_new.CommandText = "SELECT COUNT(*) FROM sys.databases WHERE name = '" & SqlLiteral(ClassDatabaseCredentials.DatabaseName) & "'"
                Dim dbCount As Integer = Convert.ToInt32(obj_new.ExecuteScalar())
                If dbCount = 0 Then
                    strSQL = "CREATE DATABASE [" & SqlName(ClassDatabaseCredentials.DatabaseName) & "]"
                    obj_new.CommandText = strSQL
                    obj_new.ExecuteNonQuery()
                    ' Set only after CREATE DATABASE succeeded, so an already existing database
                    ' never gets the creation marker.
                    isLocalDb = True
                End If
            Catch ex As Exception

            End Try

            ' 2. Create Server Login
            Try
                ' The login is created only if no login of that name exists, with password policy
                ' and expiry checks turned off and the target database as its default; an existing
                ' login keeps its password.
                strSQL = "IF SUSER_SID('" & SqlLiteral(ClassDatabaseCredentials.DbUserName) & "') IS NULL " &
                         "BEGIN " &
                         "    CREATE LOGIN [" & SqlName(ClassDatabaseCredentials.DbUserName) & "] WITH PASSWORD = '" & SqlLiteral(ClassDatabaseCredentials.DbPassword) & "', DEFAULT_DATABASE = [" & SqlName(ClassDatabaseCredentials.DatabaseName) & "], CHECK_EXPIRATION = OFF, CHECK_POLICY = OFF; " &
                         "END"
                obj_new.CommandText = strSQL
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' Closed before reconnecting, because the user and role are created inside the target
            ' database rather than in master.
            objCon.Close()
        End If

        ' 3. Create User and Roles within the Target Database
        Dim targetConStr As String = "server=" & actualServerName & ";integrated security=true;database=" & ClassDatabaseCredentials.DatabaseName
        conConnected = False
        Try
            objCon = New SqlConnection(targetConStr)
            objCon.Open()
            conConnected = True
        Catch ex As Exception
            Try
                objCon = New SqlConnection("server=" & ClassDatabaseCredentials.serverName & ";integrated security=true;database=" & ClassDatabaseCredentials.DatabaseName)
                objCon.Open()
                conConnected = True
            Catch ex2 As Exception
                ' Without a connection to the target database, no user, role or marker is created.
                Exit Sub
            End Try
        End Try

        If conConnected Then
            obj_new = objCon.CreateCommand()
            Try
                ' Maps a database user to the login only when no principal of that name exists in
                ' the target database.
                strSQL = "IF DATABASE_PRINCIPAL_ID('" & SqlLiteral(ClassDatabaseCredentials.DbUserName) & "') IS NULL " &
                         "BEGIN " &
                         "    CREATE USER [" & SqlName(ClassDatabaseCredentials.DbUserName) & "] FOR LOGIN [" & SqlName(ClassDatabaseCredentials.DbUserName) & "]; " &
                         "END"
                obj_new.CommandText = strSQL
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            Try
                ' The role grant is attempted only when the Windows account running this is
                ' sysadmin or already db_owner; otherwise the statement does nothing.
                strSQL = "IF IS_SRVROLEMEMBER('sysadmin') = 1 OR IS_MEMBER('db_owner') = 1 " &
                         "BEGIN " &
                         "    EXEC sp_addrolemember 'db_owner', '" & SqlLiteral(ClassDatabaseCredentials.DbUserName) & "'; " &
                         "END"
                obj_new.CommandText = strSQL
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            If isLocalDb Then
                InsertUpdationDetail()
            End If
            objCon.Close()
        End If

        objCon = Nothing
    End Sub
    ''' <summary>
    ''' Relies on obj_new being bound to the target-database connection, so it is called only from
    ''' Database_Updation5 while that connection is open. It creates update_details when the
    ''' INFORMATION_SCHEMA lookup finds no columns for it, then inserts the creation marker only
    ''' when the lookup returns no row for that version.
    ''' </summary>
    Private Sub InsertUpdationDetail()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_details'")
        If obj.dt.Rows.Count = 0 Then
            strSQL = "  CREATE TABLE [update_details](      [Id] [int] IDENTITY(1,1) NOT NULL,      [company] [int] NULL,      [branch] [int] NULL,      [update_version] [nvarchar](50) NULL,      [date] [date] NULL,      [username] [int] NULL  ) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

        obj.gettable("select [update_version] FROM [update_details] where update_version='ver-07-2026-DB-Creation'")
        If obj.dt.Rows.Count = 0 Then
            strSQL = "INSERT INTO [update_details] ([company] ,[branch] ,[update_version] ,[date] ,[username]) values (1 ,1 ,'ver-07-2026-DB-Creation' ,getdate() ,1)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a database with the configured name is listed in sys.databases on
    ''' either server name. If neither server can be reached, it returns False, the same result as a
    ''' missing database.
    ''' </summary>
    Public Function CheckDatabaseExists() As Boolean
        Dim dbExists As Boolean = False
        Dim actualServerName As String = ClassDatabaseCredentials.serverName

        ' Get the actual server name from the currently connected DB connection string
        Try
            Dim csb As New SqlConnectionStringBuilder(obj.con.ConnectionString)
            actualServerName = csb.DataSource
        Catch ex As Exception
        End Try

        Dim conStr As String = "server=" & actualServerName & ";integrated security=true;database=master"
        Using conn As New SqlConnection(conStr)
            Try
                conn.Open()
                Using cmd As New SqlCommand("SELECT COUNT(*) FROM sys.databases WHERE name = '" & SqlLiteral(ClassDatabaseCredentials.DatabaseName) & "'", conn)
                    Dim dbCount As Integer = Convert.ToInt32(cmd.ExecuteScalar())
                    dbExists = (dbCount > 0)
                End Using
            Catch ex As Exception
                ' Fallback attempt: try the configured server name
                Try
                    Using connMaster As New SqlConnection("server=" & ClassDatabaseCredentials.serverName & ";integrated security=true;database=master")
                        connMaster.Open()
                        Using cmdMaster As New SqlCommand("SELECT COUNT(*) FROM sys.databases WHERE name = '" & SqlLiteral(ClassDatabaseCredentials.DatabaseName) & "'", connMaster)
                            Dim dbCount As Integer = Convert.ToInt32(cmdMaster.ExecuteScalar())
                            dbExists = (dbCount > 0)
                        End Using
                    End Using
                Catch ex2 As Exception
                    ' Could not check, assume it doesn't exist
                End Try
            End Try
        End Using
        Return dbExists
    End Function

    ''' <summary>
    ''' Doubles single quotes for use inside a '...' literal, so a'b becomes a''b.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Doubles closing brackets for use inside [...], so x]y becomes x]]y.
    ''' </summary>
    Private Shared Function SqlName(ByVal value As String) As String
        Return Replace(value, "]", "]]")
    End Function

End Class
