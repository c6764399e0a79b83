' Signing in through the program's own login window against the SQL Server stand-in: its Load brings the
' database up to date, checks the seeded trial licence and lists the users; OK checks the password and
' opens the MDI parent that the settings choose.
Public Class SqlServerStandInLoginTests

    ''' <summary>
    ''' Find searches nested containers too; Single throws when the name matches no control or more
    ''' than one.
    ''' </summary>
    Private Shared Function Field(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function SignIn(user As String, password As String, captions As List(Of String)) As login
        UseTestDatabase()
        ' MainForm is cleared first, so a test can tell whether this sign-in set it.
        Class_sharedData.MainForm = Nothing
        Dim f As New login()
        Using AnswerMessageBoxes(captions)
            f.Show()
            ' DoEvents lets Load finish its database update, licence check and user list before
            ' the fields are filled.
            Application.DoEvents()
            Field(Of ComboBox)(f, "usernametxt1").Text = user
            Field(Of TextBox)(f, "PasswordText").Text = password
            Field(Of Button)(f, "OK").PerformClick()
            Application.DoEvents()
        End Using
        Return f
    End Function

    <Fact>
    Public Sub AdminWithEmptyPasswordSignsInToInventoryManagement()
        Dim captions As New List(Of String)
        Dim f = SignIn("admin", "", captions)
        Try
            ' the seeded 10-day trial passes the licence check, with its warning
            Assert.Equal(10, Class_sharedData.LicenseRemainingDays)
            Assert.Contains(captions, Function(c) c.StartsWith("License Expiring Soon: "))
            ' The user box is filled from a DataTable, and its Username column must list admin.
            Assert.True(Field(Of ComboBox)(f, "usernametxt1").Enabled)
            Dim users = CType(Field(Of ComboBox)(f, "usernametxt1").DataSource, DataTable)
            Assert.Contains("admin", users.Rows.Cast(Of DataRow)().Select(Function(r) r("Username").ToString()))

            Assert.IsType(Of inventory_management)(Class_sharedData.MainForm)
            Assert.True(Class_sharedData.MainForm.Visible)
            ' On success the login window hides and the parent takes over. On a wrong password it
            ' stays visible and MainForm stays Nothing.
            Assert.False(f.Visible)
            Assert.Equal("admin", Class_sharedData.Username)
            Assert.DoesNotContain(captions, Function(c) c.StartsWith("Login Failed: "))
        Finally
            ' closing the parent ends the process (End), so it is only hidden
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub WrongPasswordDoesNotSignIn()
        Dim captions As New List(Of String)
        Dim f = SignIn("admin", "not-the-password", captions)
        Try
            Assert.Contains(captions, Function(c) c.StartsWith("Login Failed: "))
            Assert.Null(Class_sharedData.MainForm)
            Assert.True(f.Visible)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SupportWithThePasswordSetInServerConfigOpensTheShopTypeScreen()
        ' The config file beside the program is overwritten only long enough for LoadConfig to
        ' read the support password, then put back or deleted. The password already loaded stays
        ' in effect for the sign-in below.
        Dim config = Path.Combine(Application.StartupPath, "ServerConfig.txt")
        Dim saved As String = If(File.Exists(config), File.ReadAllText(config), Nothing)
        Try
            File.WriteAllText(config, "SupportPassword=Help-2207")
            ClassDatabaseCredentials.LoadConfig()
        Finally
            If saved Is Nothing Then File.Delete(config) Else File.WriteAllText(config, saved)
        End Try
        Dim captions As New List(Of String)
        Dim f = SignIn("support", "Help-2207", captions)
        Try
            Assert.Contains(Application.OpenForms.OfType(Of ShopTypeForm)(), Function(s) s.Visible)
            Assert.Null(Class_sharedData.MainForm)
        Finally
            ' ToList copies the forms first, since disposing a form removes it from OpenForms.
            For Each s In Application.OpenForms.OfType(Of ShopTypeForm)().ToList()
                s.Dispose()
            Next
            f.Dispose()
        End Try
    End Sub
End Class
