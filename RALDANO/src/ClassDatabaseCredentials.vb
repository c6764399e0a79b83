Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

''' <summary>
''' Settings are shared by the whole process and filled once by LoadConfig from the static
''' constructor, so every caller sees the same server and database.
''' </summary>
Public Class ClassDatabaseCredentials

    ''' <summary>
    ''' Database configuration loaded from ServerConfig.txt:
    ''' ServerName=... and DatabaseName=... (or line 1: server name, line 2: database name),
    ''' and SupportPassword=... for the support sign-in
    ''' Credentials are hardcoded below.
    ''' </summary>
    Private Shared _serverName As String = ""
    Private Shared _databaseName As String = ""

    Public Shared Property serverName() As String
        Get
            ' LoadConfig sets _isLoaded on every path, including failure, so this check reloads
            ' only if the static constructor has not loaded yet.
            If Not _isLoaded Then LoadConfig()
            Return _serverName
        End Get
        Set(ByVal Value As String)
            ' The setter changes the value for this process only; ServerConfig.txt is not
            ' rewritten.
            _serverName = Value
        End Set
    End Property

    Public Shared Property DatabaseName() As String
        Get
            If Not _isLoaded Then LoadConfig()
            Return _databaseName
        End Get
        Set(ByVal Value As String)
            _databaseName = Value
        End Set
    End Property

    ''' <summary>
    ''' True if SQL Login can't authenticate (fall back to Windows Auth), False if SQL Login works.
    ''' </summary>
    Private Shared _isIntegratedSecurity As Boolean? = Nothing

    ''' <summary>
    ''' Sql User name for database connection
    ''' </summary>
    Public Shared DbUserName As String = "YOUR_DB_USER"

    ''' <summary>
    ''' Sql user password for database connection
    ''' </summary>
    Public Shared DbPassword As String = "YOUR_DB_PASSWORD"

    ''' <summary>
    ''' Password of the support sign-in (SupportPassword= in ServerConfig.txt); left empty, that
    ''' sign-in is off.
    ''' </summary>
    Public Shared SupportPassword As String = ""

    ''' <summary>
    ''' Tries SQL Login; if it fails, uses Windows Integrated Security.
    ''' </summary>
    Public Shared Sub DetectAuthMode()
        ' Any exception picks Windows authentication, not just a rejected login, so an unreachable
        ' server or wrong database name also ends up here after about two seconds.
        Try
            ' Try SQL Login with a short timeout
            Dim csb As New SqlConnectionStringBuilder()
            csb.DataSource = serverName
            csb.UserID = DbUserName
            csb.Password = DbPassword
            csb.InitialCatalog = DatabaseName
            csb.ConnectTimeout = 2

            Using con As New SqlClient.SqlConnection(csb.ConnectionString)
                con.Open() ' This will throw if authentication fails
            End Using

            _isIntegratedSecurity = False
        Catch ex As Exception
            ' If SQL Login fails, fall back to Windows Authentication
            _isIntegratedSecurity = True
        End Try
    End Sub

    Public Shared Property IsIntegratedSecurity As Boolean
        Get
            ' Detection runs once, on first read; a value set through the setter is kept and never
            ' re-tested.
            If Not _isIntegratedSecurity.HasValue Then
                DetectAuthMode()
            End If
            Return _isIntegratedSecurity.Value
        End Get
        Set(value As Boolean)
            _isIntegratedSecurity = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a CrystalDecisions.Shared.ConnectionInfo populated from the server config.
    ''' </summary>
    Public Shared Function GetConnectionInfo() As CrystalDecisions.Shared.ConnectionInfo
        Return ClassCrystalReport.GetConnectionInfo()
    End Function

    ''' <summary>
    ''' Sets logon information for all tables in the report using the current config.
    ''' </summary>
    Public Shared Sub ApplyReportLogon(cryRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        ClassCrystalReport.ApplyReportLogon(cryRpt)
    End Sub

    ''' <summary>
    ''' This runs before the first use of any shared member of the class.
    ''' </summary>
    Shared Sub New()
        LoadConfig()
    End Sub

    ''' <summary>
    ''' The first folder in this list that holds ServerConfig.txt wins, so a copy in the startup
    ''' folder shadows the others.
    ''' </summary>
    Public Shared Sub LoadConfig()
        Try
            ' Check multiple locations for ServerConfig.txt
            Dim possiblePaths As New List(Of String) From {
                Application.StartupPath,
                AppDomain.CurrentDomain.BaseDirectory,
                Directory.GetCurrentDirectory(),
                Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
            }

            Dim configPath As String = ""
            For Each basePathItem As String In possiblePaths
                If Not String.IsNullOrEmpty(basePathItem) Then
                    Dim testPath As String = Path.Combine(basePathItem, "ServerConfig.txt")
                    If File.Exists(testPath) Then
                        configPath = testPath
                        Exit For
                    End If
                End If
            Next

            ' If file doesn't exist, create it in the base path
            If String.IsNullOrEmpty(configPath) Then
                ' The new file goes to the startup folder, the first place searched, so the next
                ' run reads it back.
                Dim createBasePath As String = Application.StartupPath
                If String.IsNullOrEmpty(createBasePath) Then
                    createBasePath = AppDomain.CurrentDomain.BaseDirectory
                End If
                configPath = Path.Combine(createBasePath, "ServerConfig.txt")
                ' The machine name replaces any earlier server value, while a database name set
                ' earlier is kept.
                _serverName = Environment.MachineName
                If String.IsNullOrEmpty(_databaseName) Then _databaseName = "inventory"
                Dim defaultContent As String = "ServerName=" & _serverName & Environment.NewLine &
                                               "DatabaseName=" & _databaseName
                ' If the write fails, the catch below still fills in defaults and marks the config
                ' as loaded.
                File.WriteAllText(configPath, defaultContent)
                _isLoaded = True
                Return
            End If

            Dim lines() As String = File.ReadAllLines(configPath)
            Dim hasKeyValue As Boolean = False
            For Each line As String In lines
                Dim trimmed As String = line.Trim()
                If trimmed.StartsWith("#") OrElse String.IsNullOrEmpty(trimmed) Then Continue For
                If trimmed.Contains("=") Then
                    hasKeyValue = True
                    ' Splitting into at most two parts keeps any further '=' in the value;
                    ' "Server=a=b" gives key "server" and value "a=b".
                    Dim parts() As String = trimmed.Split(New Char() {"="c}, 2)
                    ' Keys ignore case, later lines override earlier ones, and an empty value
                    ' leaves the previous one in place.
                    Dim key As String = parts(0).Trim().ToLower()
                    Dim value As String = parts(1).Trim()

                    If key = "servername" OrElse key = "server" Then
                        If Not String.IsNullOrEmpty(value) Then _serverName = value
                    ElseIf key = "databasename" OrElse key = "database" OrElse key = "dbname" Then
                        If Not String.IsNullOrEmpty(value) Then _databaseName = value
                    ElseIf key = "supportpassword" Then
                        If Not String.IsNullOrEmpty(value) Then SupportPassword = value
                    End If
                End If
            Next

            ' The positional form is read only when no line contains '=', so in a mixed file the
            ' bare lines are ignored.
            If Not hasKeyValue AndAlso lines.Length > 0 Then
                Dim values As New List(Of String)
                For Each line As String In lines
                    Dim trimmed As String = line.Trim()
                    If Not String.IsNullOrEmpty(trimmed) AndAlso Not trimmed.StartsWith("#") Then
                        values.Add(trimmed)
                    End If
                Next
                If values.Count >= 1 AndAlso Not String.IsNullOrEmpty(values(0)) Then _serverName = values(0)
                If values.Count >= 2 AndAlso Not String.IsNullOrEmpty(values(1)) Then _databaseName = values(1)
            End If

            If String.IsNullOrEmpty(_serverName) Then _serverName = Environment.MachineName
            If String.IsNullOrEmpty(_databaseName) Then _databaseName = "inventory"
            _isLoaded = True

        Catch ex As Exception
            ' On any error, values already parsed are kept and only the empty ones get defaults.
            If String.IsNullOrEmpty(_serverName) Then _serverName = Environment.MachineName
            If String.IsNullOrEmpty(_databaseName) Then _databaseName = "inventory"
            _isLoaded = True
        End Try
    End Sub

    ''' <summary>
    ''' Shared field initializers run before the body of Shared Sub New, so this False does not undo
    ''' the True set by LoadConfig.
    ''' </summary>
    Private Shared _isLoaded As Boolean = False
End Class
