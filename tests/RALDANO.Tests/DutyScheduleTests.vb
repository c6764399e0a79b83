' The Duty Schedule screen (shiftDuty, from inventory_management's UserDutySchedule menu) and the shift check
' at login (Class_dutyshift), signed in as admin on the SQL Server stand-in.

Public Class DutyScheduleTests

    Private Shared ReadOnly Days As String() = {"sunday", "monday", "tuesday", "wednesday", "thursday", "friday", "saturday"}

    ''' <summary>Signs in as admin through the program's startup login and runs job on its parent; admin's shifts are cleared before and after.</summary>
    Private Shared Sub SignedIn(shown As List(Of String), job As Action(Of inventory_management))
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        UseTestDatabase()
        Scalar("delete from shiftSchedule where username in (select userid from user_master where username='admin')")
        Dim f = Screen(Of login)()
        Try
            Using AnswerMessageBoxes(shown, DialogResult.OK)
                SignIn(f)
                job(CType(Class_sharedData.MainForm, inventory_management))
            End Using
        Finally
            Scalar("delete from shiftSchedule where username in (select userid from user_master where username='admin')")
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub HoursSavedOnTheScreenAreStoredAndLetTheUserInInsideThem()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "UserDutyScheduleToolStripMenuItem")
                            Dim f = Application.OpenForms.OfType(Of shiftDuty)().Last()
                            Try
                                Field(Of ComboBox)(f, "user_comp").Text = "admin"
                                For Each d In Days
                                    Field(Of DateTimePicker)(f, d & "fromtime").Value = Date.Today.AddHours(0)
                                    Field(Of DateTimePicker)(f, d & "totime").Value = Date.Today.AddHours(23).AddMinutes(59).AddSeconds(59)
                                Next
                                Field(Of RadioButton)(f, "loginblockRad").Checked = True
                                Raise(f, "saveBtn_Click", EventArgs.Empty)
                                Application.DoEvents()
                            Finally
                                DisposeScreen(f)
                            End Try
                            Assert.Equal(7, CInt(Scalar("select count(*) from shiftSchedule A inner join user_master B on A.username=B.userid where B.username='admin' and A.Aftershiftprohibited='loginblock' and A.shiftToTime='23:59:59'")))
                            Assert.True(New Class_dutyshift().dutyshift("admin", "EN"))
                        End Sub)
        Assert.DoesNotContain(shown, Function(s) s.Contains("Error"))
    End Sub

    <Fact>
    Public Sub LoginIsRefusedOutsideTheSavedHours()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' today's shift is the hour that starts an hour from now, so now lies outside it
                            Dim obj As New Class1
                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@day", Date.Today.DayOfWeek.ToString())
                            obj.cmd.Parameters.AddWithValue("@from", Date.Now.AddHours(1).ToString("HH:mm:ss"))
                            obj.cmd.Parameters.AddWithValue("@to", Date.Now.AddHours(2).ToString("HH:mm:ss"))
                            Assert.Equal("1", obj.execon("insert into shiftSchedule (company, branch, username, daysEn, shiftFromTime, shiftToTime, Aftershiftprohibited) select company, branch, userid, @day, @from, @to, 'loginblock' from user_master where username='admin'"))
                            Assert.False(New Class_dutyshift().dutyshift("admin", "EN"))
                            Application.DoEvents()
                        End Sub)
        Assert.Contains(shown, Function(s) s.Contains("Current time is outside allowed shift!"))
    End Sub
End Class
