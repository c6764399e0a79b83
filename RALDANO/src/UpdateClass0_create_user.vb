' Opens a SQL Server connection by trying up to three connection strings in turn. On success it
' ensures a server login and database user exist for the configured credentials, and adds that
' user to db_owner when the current login has the rights. It then records a version row in
' update_details once. Table_Updation0 is the entry point; it creates the shared command obj_new
' that both helpers reuse, so they run only while the connection is open. Errors in each step are
' caught, and later steps still run.
Imports System.Data.SqlClient

Public Class UpdateClass0_create_user
    ''' <summary>
    ''' obj supplies the base connection string through obj.con.
    ''' </summary>
    Dim obj As New Class1
    Dim objCon As SqlConnection
    ''' <summary>
    ''' Command bound to objCon; each helper overwrites its CommandText before every statement.
    ''' </summary>
    Dim obj_new As SqlCommand
    Dim strSQL As String

    Public Sub New()

    End Sub

    Public Sub Table_Updation0()

        Dim flag_update As Boolean = False
        ' First attempt uses the configured connection string unchanged.
        Try
            objCon = New SqlConnection(obj.con.ConnectionString)
            objCon.Open()
            flag_update = True
        Catch ex As Exception
            Try
                ' Second attempt keeps the same server and database but switches to Windows
                ' authentication, dropping the SQL login fields.
                Dim builder As New SqlConnectionStringBuilder(obj.con.ConnectionString)
                builder.IntegratedSecurity = True
                builder.Remove("User ID")
                builder.Remove("Password")
                objCon = New SqlConnection(builder.ConnectionString)
                objCon.Open()
                flag_update = True
            Catch ex1 As Exception
                Try
                    ' Third attempt builds the string from serverName and DatabaseName with
                    ' integrated security; if it also fails, the method returns without touching
                    ' the database.
                    objCon = New SqlConnection("server=" & ClassDatabaseCredentials.serverName & ";integrated security=true;database=" & ClassDatabaseCredentials.DatabaseName)
                    objCon.Open()
                    flag_update = True
                Catch ex2 As Exception
                    Return
                End Try
            End Try
        End Try

        ' flag_update is true only when one of the three Open calls succeeded.
        If flag_update = True Then
            obj_new = objCon.CreateCommand()

            Call CreateSqlUser()

            Call InsertUpdationDetail()

            objCon.Close()
        End If
        ' objCon is cleared on every path after a successful open.
        objCon = Nothing

    End Sub

    Private Sub CreateSqlUser()
        ' Doubling quotes keeps a value intact inside a T-SQL string literal, and doubling ] does
        ' the same inside a bracketed identifier; O'Neil becomes 'O''Neil'.
        Dim userLiteral As String = Replace(ClassDatabaseCredentials.DbUserName, "'", "''")
        Dim userIdentifier As String = Replace(ClassDatabaseCredentials.DbUserName, "]", "]]")
        Dim dbIdentifier As String = Replace(ClassDatabaseCredentials.DatabaseName, "]", "]]")
        Dim passwordLiteral As String = Replace(ClassDatabaseCredentials.DbPassword, "'", "''")

        Try
            'Check if user exists at server level
            obj_new.CommandText = "SELECT SUSER_SID('" & userLiteral & "')"
            Dim userExists = obj_new.ExecuteScalar()
            ' SUSER_SID yields NULL, read as DBNull, when no login has the name; the method
            ' returns early only when both the login and the database user exist.
            If userExists IsNot Nothing AndAlso Not Convert.IsDBNull(userExists) Then
                'User already exists
                obj_new.CommandText = "USE [" & dbIdentifier & "]; SELECT DATABASE_PRINCIPAL_ID('" & userLiteral & "')"
                Dim dbUserExists = obj_new.ExecuteScalar()
                If dbUserExists IsNot Nothing AndAlso Not Convert.IsDBNull(dbUserExists) Then
                    'User already exists in database
                    Return
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            'Create new user at server level
            strSQL = "IF SUSER_SID('" & userLiteral & "') IS NULL " &
           "BEGIN " &
           "    CREATE LOGIN [" & userIdentifier & "] WITH PASSWORD = '" & passwordLiteral & "', DEFAULT_DATABASE = [" & dbIdentifier & "], CHECK_EXPIRATION = OFF, CHECK_POLICY = OFF; " &
           "END"
            obj_new.CommandText = strSQL
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            'Link login to database
            strSQL = "USE [" & dbIdentifier & "]; " &
          "IF DATABASE_PRINCIPAL_ID('" & userLiteral & "') IS NULL " &
          "BEGIN " &
          "    CREATE USER [" & userIdentifier & "] FOR LOGIN [" & userIdentifier & "]; " &
          "END"
            obj_new.CommandText = strSQL
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            'Add user to db_owner role
            strSQL = "USE [" & dbIdentifier & "]; " &
          "IF IS_SRVROLEMEMBER('sysadmin') = 1 OR IS_MEMBER('db_owner') = 1 " &
          "BEGIN " &
          "    EXEC sp_addrolemember 'db_owner', '" & userLiteral & "'; " &
          "END"
            obj_new.CommandText = strSQL
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub InsertUpdationDetail()
        Dim update_table_Exist As Boolean = False
        Try
            ' Any matching column row means a table named update_details exists in the current
            ' database.
            obj_new.CommandText = "select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_details'"
            Dim dr_checker = obj_new.ExecuteReader
            update_table_Exist = dr_checker.HasRows
            dr_checker.Close()
        Catch ex As Exception

        End Try


        If update_table_Exist = True Then
            Dim version_exists As Boolean = False
            Try
                ' Looking for this version string first limits the insert to once per database.
                obj_new.CommandText = "select [update_version] FROM [update_details] where update_version='" & "ver-08-2026" & "'"

                Dim dr_checker = obj_new.ExecuteReader
                version_exists = dr_checker.HasRows
                dr_checker.Close()
            Catch ex As Exception
            End Try
            If version_exists = False Then
                ' company, branch and username are fixed to 1, and the date comes from the server
                ' clock through getdate().
                strSQL = "INSERT INTO [update_details] " &
        "([company] " &
        ",[branch] " &
        ",[update_version] " &
        ",[date] " &
        ",[username]) " &
        "values " &
        "(1 " &
        ",1 " &
        ",'ver-08-2026' " &
        ",getdate() " &
        ",1)"

                obj_new.CommandText = strSQL

                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If
        End If

    End Sub
End Class
