' The Duty Schedule screen (shiftDuty, from inventory_management's UserDutySchedule menu) and the shift check
' at login (Class_dutyshift), signed in as admin on the SQL Server stand-in.

Public Class DutyScheduleTests

    ''' <summary>
    ''' These are the lower-case day names used as the start of the screen's picker names. For
    ''' example, "sunday" &amp; "fromtime" gives "sundayfromtime".
    ''' </summary>
    Private Shared ReadOnly Days As String() = {"sunday", "monday", "tuesday", "wednesday", "thursday", "friday", "saturday"}

    ''' <summary>Signs in as admin through the program's startup login and runs job on its parent; admin's shifts are cleared before and after.</summary>
    Private Shared Sub SignedIn(shown As List(Of String), job As Action(Of inventory_management))
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' The culture is fixed to en-US while the job runs and put back in Finally, so dates and
        ' times format the same way on any machine.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        UseTestDatabase()
        ' Admin's shift rows are deleted before and after the job, so each test starts with no
        ' schedule and leaves none that could block later sign-ins.
        Scalar("delete from shiftSchedule where username in (select userid from user_master where username='admin')")
        Dim f = Screen(Of login)()
        Try
            ' Message boxes are answered with OK and their text is recorded in shown, where the
            ' tests look for the shift messages.
            Using AnswerMessageBoxes(shown, DialogResult.OK)
                SignIn(f)
                ' The job is given the parent form that the sign-in stored in MainForm.
                job(CType(Class_sharedData.MainForm, inventory_management))
            End Using
        Finally
            Scalar("delete from shiftSchedule where username in (select userid from user_master where username='admin')")
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>
    ''' Signs in as admin on a new login from the state the program starts in (no company, branch or parent
    ''' yet) and returns the parent that sign-in opened, or Nothing when it was refused.
    ''' </summary>
    Private Shared Function FreshSignIn() As Form
        Class_sharedData.company_id = 0
        Class_sharedData.branch_id = 0
        ' The shared state is reset as at program start. Because MainForm is set to Nothing first,
        ' a value set afterwards can only come from this sign-in, and Nothing means the sign-in
        ' was refused.
        Class_sharedData.MainForm = Nothing
        Using f As New login()
            SignIn(f)
            ' The parent is hidden rather than closed, so it can be returned and its type checked.
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            Return Class_sharedData.MainForm
        End Using
    End Function

    <Fact>
    Public Sub HoursSavedOnTheScreenAreStoredAndLetTheUserInInsideThem()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "UserDutyScheduleToolStripMenuItem")
                            ' Last takes the newest shiftDuty, in case an earlier one is still
                            ' open.
                            Dim f = Application.OpenForms.OfType(Of shiftDuty)().Last()
                            Try
                                Field(Of ComboBox)(f, "user_comp").Text = "admin"
                                For Each d In Days
                                    ' Each day runs from 00:00:00 to 23:59:59, so the sign-in
                                    ' below falls inside the shift whenever the test runs.
                                    Field(Of DateTimePicker)(f, d & "fromtime").Value = Date.Today.AddHours(0)
                                    Field(Of DateTimePicker)(f, d & "totime").Value = Date.Today.AddHours(23).AddMinutes(59).AddSeconds(59)
                                Next
                                Field(Of RadioButton)(f, "loginblockRad").Checked = True
                                ' Raise calls the screen's click handler directly, without the
                                ' button.
                                Raise(f, "saveBtn_Click", EventArgs.Empty)
                                Application.DoEvents()
                            Finally
                                DisposeScreen(f)
                            End Try
                            ' Seven rows, one for each day, must be stored with the login block
                            ' rule and the 23:59:59 end.
                            Assert.Equal(7, CInt(Scalar("select count(*) from shiftSchedule A inner join user_master B on A.username=B.userid where B.username='admin' and A.Aftershiftprohibited='loginblock' and A.shiftToTime='23:59:59'")))
                            Assert.IsType(Of inventory_management)(FreshSignIn())
                        End Sub)
        Assert.DoesNotContain(shown, Function(s) s.Contains("Error") OrElse s.Contains("outside allowed shift"))
    End Sub

    <Fact>
    Public Sub ANameOfNoUserTypedAfterAdminIsRefusedAndShowsNoBlockRule()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "UserDutyScheduleToolStripMenuItem")
                            Dim f = Application.OpenForms.OfType(Of shiftDuty)().Last()
                            Try
                                Field(Of ComboBox)(f, "user_comp").Text = "admin"
                                Field(Of RadioButton)(f, "loginblockRad").Checked = True
                                Raise(f, "saveBtn_Click", EventArgs.Empty)
                                ' a name with no user and no stored schedule
                                Field(Of ComboBox)(f, "user_comp").Text = "nobody"
                                ' A name with no user is typed in and the selection handler is
                                ' called. noneRad being checked shows that no stored rule was
                                ' loaded for it.
                                Raise(f, "user_comp_SelectedIndexChanged", EventArgs.Empty)
                                Assert.True(Field(Of RadioButton)(f, "noneRad").Checked)
                                Field(Of DateTimePicker)(f, "saturdaytotime").Value = Date.Today.AddHours(18)
                                Raise(f, "saveBtn_Click", EventArgs.Empty)
                                Application.DoEvents()
                            Finally
                                DisposeScreen(f)
                            End Try
                            ' The second save is refused: admin's seven rows are unchanged and no
                            ' row with an empty username is written.
                            Assert.Equal(7, CInt(Scalar("select count(*) from shiftSchedule A inner join user_master B on A.username=B.userid where B.username='admin' and A.Aftershiftprohibited='loginblock' and A.shiftToTime='23:59:59'")))
                            Assert.Equal(0, CInt(Scalar("select count(*) from shiftSchedule where username = ''")))
                        End Sub)
        Assert.Contains(shown, Function(s) s.Contains("Enter a valid username"))
    End Sub

    <Fact>
    Public Sub LoginIsRefusedOutsideTheSavedHours()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' today's shift is the hour that starts an hour from now, so now lies outside it
                            Exec("insert into shiftSchedule (company, branch, username, daysEn, shiftFromTime, shiftToTime, Aftershiftprohibited) select company, branch, userid, @p0, @p1, @p2, 'loginblock' from user_master where username='admin'",
                                 Date.Today.DayOfWeek.ToString(), Date.Now.AddHours(1).ToString("HH:mm:ss"), Date.Now.AddHours(2).ToString("HH:mm:ss"))
                            ' A refused sign-in leaves MainForm as Nothing.
                            Assert.Null(FreshSignIn())
                        End Sub)
        Assert.Contains(shown, Function(s) s.Contains("Current time is outside allowed shift!"))
    End Sub

    <Fact>
    Public Sub LoginIsAllowedInsideAShiftThatRunsPastMidnight()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' the shift starts an hour ago and ends an hour before that, the next day, so now lies inside it
                            Exec("insert into shiftSchedule (company, branch, username, daysEn, shiftFromTime, shiftToTime, Aftershiftprohibited) select company, branch, userid, @p0, @p1, @p2, 'loginblock' from user_master where username='admin'",
                                 Date.Today.DayOfWeek.ToString(), Date.Now.AddHours(-1).ToString("HH:mm:ss"), Date.Now.AddHours(-2).ToString("HH:mm:ss"))
                            Assert.IsType(Of inventory_management)(FreshSignIn())
                        End Sub)
        Assert.DoesNotContain(shown, Function(s) s.Contains("outside allowed shift"))
    End Sub
End Class
