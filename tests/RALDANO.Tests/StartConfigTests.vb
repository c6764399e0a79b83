' The start's configuration rules: ClassDatabaseCredentials.LoadConfig reading ServerConfig.txt.
Public Class StartConfigTests

    Private Shared Function ConfigFile() As String
        Return Path.Combine(Application.StartupPath, "ServerConfig.txt")
    End Function

    Private Shared Function Load(content As String) As String()
        File.WriteAllText(ConfigFile(), content)
        ClassDatabaseCredentials.LoadConfig()
        Return {ClassDatabaseCredentials.serverName, ClassDatabaseCredentials.DatabaseName}
    End Function

    <Fact>
    Public Sub ReadsKeyValueAndTwoLineFormsAndWritesDefaultsWhenAbsent()
        Dim saved As String = If(File.Exists(ConfigFile()), File.ReadAllText(ConfigFile()), Nothing)
        Try
            ' key=value: keys ignore case, later lines win, empty values and comments are skipped
            Assert.Equal({"second", "shop"}, Load("# c" & vbLf & "ServerName=first" & vbLf & "databasename=shop" & vbLf & "SERVER=second" & vbLf & "DatabaseName=" & vbLf))
            ' the two-line form: server, then database
            Assert.Equal({"srv2", "db2"}, Load("srv2" & vbLf & "db2" & vbLf))
            ' absent: written with this machine's name and the database kept from before
            File.Delete(ConfigFile())
            ClassDatabaseCredentials.LoadConfig()
            Assert.Equal(Environment.MachineName, ClassDatabaseCredentials.serverName)
            Assert.Equal("ServerName=" & Environment.MachineName & Environment.NewLine & "DatabaseName=db2", File.ReadAllText(ConfigFile()))
        Finally
            If saved Is Nothing Then File.Delete(ConfigFile()) Else File.WriteAllText(ConfigFile(), saved)
        End Try
    End Sub
End Class
