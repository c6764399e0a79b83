' Lets a user pick a person and store that person's weekly shift window, with a from and to time
' for each weekday, plus what is blocked after the shift, in the shiftSchedule table. On load the
' form chooses a database helper object and reads the session values. It then applies the Daybook
' permission, sets up fourteen time pickers and loads the selected person's stored schedule.
' getData reads the per-day rows back into the pickers whenever the selection changes.
' saveBtn_Click calls parameters() to fill the shared command and resolve the user id, then either
' updates the existing day rows or inserts seven new ones, after the user confirms.
Imports Npgsql
Public Class shiftDuty
    ''' <summary>
    ''' Late-bound handle to the helper chosen in shiftDuty_Load; every query in the form goes
    ''' through its gettable, dt, cmd and execon members, so it is Nothing until Load runs.
    ''' </summary>
    Dim obj As Object
    ''' <summary>
    ''' Both helpers are created with the form, though only one of them is assigned to obj.
    ''' </summary>
    Dim obj_sqlExpress As New Class1()
    Dim obj_postgres As New Class_postgresqlConnection
    ''' <summary>
    ''' This value is kept across calls. parameters() clears it before each name lookup, so an
    ''' unmatched name leaves it empty.
    ''' </summary>
    Dim recorduserId As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Builds the company/branch WHERE fragment; getData passes the alias a so the fragment's
    ''' columns refer to shiftSchedule in its joined queries.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function


    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Dim UserId As String
    Dim UserName As String
    Dim CompanyId As String
    Dim BranchId As String
    Dim language As String
    ''' <summary>
    ''' Holds the Daybook permission text; only the four values tested in LoadPermission change the
    ''' controls.
    ''' </summary>
    Dim userPermission As String = ""


    ''' <summary>
    ''' deny and read lock the combo to the logged-in name, so only that person's schedule can be
    ''' shown. modify enables saving. full permission fills the combo with every active user inside
    ''' the company/branch filter.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permissionObj As New ClassPermission()

        userPermission = permissionObj.GetPermission("Daybook")

        Select Case userPermission
            Case "deny", "read"
                user_comp.Text = UserName
                user_comp.Enabled = False
            Case "modify"
                saveBtn.Enabled = True
            Case "full permission"
                user_comp.Enabled = True
                obj.gettable("select Username  FROM [user_master] where status='Yes' and  " + GetCompanyBranchFilter() + " ")
                obj.cmd.Parameters.Clear()
                user_comp.DataSource = obj.dt
                ' Display and value are both Username, so user_comp.Text carries the login name
                ' that parameters() and getData look up.
                user_comp.DisplayMember = "Username"
                user_comp.ValueMember = "Username"
                ' Clearing the selection drops any automatic first item; setting Text afterwards
                ' picks the logged-in name if it is in the list.
                user_comp.SelectedIndex = -1
                user_comp.Text = UserName
        End Select
    End Sub

    Private Sub shiftDuty_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' When the selected server equals the default, obj_sqlExpress is used, otherwise
        ' obj_postgres; this must run first because every later step calls obj.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = obj_sqlExpress
        Else
            obj = obj_postgres
        End If


        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
        ' LoadPermission runs before getData because getData reads user_comp.Text, which
        ' LoadPermission sets. timeformat also comes first, so loaded times overwrite the picker
        ' defaults and do not get overwritten by them.
        LoadPermission()
        timeformat()
        getData()
        themes()

    End Sub

    Private Sub themes()
        ClassThemeManager.StyleGunaButton(saveBtn, "primary")
        ClassThemeManager.StyleGunaButton(exitbtn, "exit")
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Shows a 12-hour clock with seconds and spin buttons instead of a calendar. The default text
    ''' is parsed into the picker's value, so 11:59:59 PM is held as 23:59:59.
    ''' </summary>
    Private Sub SetupTimePicker(picker As DateTimePicker, defaultText As String)
        With picker
            .CustomFormat = "hh:mm:ss tt"
            .Format = DateTimePickerFormat.Custom
            .ShowUpDown = True
            .Text = defaultText
        End With
    End Sub

    ''' <summary>
    ''' Every day starts at the full span 12:00:00 AM to 11:59:59 PM, the same span getData falls
    ''' back to when a day has no stored row.
    ''' </summary>
    Private Sub timeformat()
        SetupTimePicker(sundayfromtime, "12:00:00 AM")
        SetupTimePicker(sundaytotime, "11:59:59 PM")

        SetupTimePicker(mondayfromtime, "12:00:00 AM")
        SetupTimePicker(mondaytotime, "11:59:59 PM")

        SetupTimePicker(tuesdayfromtime, "12:00:00 AM")
        SetupTimePicker(tuesdaytotime, "11:59:59 PM")

        SetupTimePicker(wednesdayfromtime, "12:00:00 AM")
        SetupTimePicker(wednesdaytotime, "11:59:59 PM")

        SetupTimePicker(thursdayfromtime, "12:00:00 AM")
        SetupTimePicker(thursdaytotime, "11:59:59 PM")

        SetupTimePicker(fridayfromtime, "12:00:00 AM")
        SetupTimePicker(fridaytotime, "11:59:59 PM")

        SetupTimePicker(saturdayfromtime, "12:00:00 AM")
        SetupTimePicker(saturdaytotime, "11:59:59 PM")
    End Sub

    ''' <summary>
    ''' Fills obj.cmd with every parameter that the update and insert statements in saveBtn_Click
    ''' refer to, so one list serves both paths.
    ''' </summary>
    Private Sub parameters()

        ' Cleared first so a second save does not add the same parameter names again.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)

        obj.cmd.Parameters.AddWithValue("@branch", BranchId)

        recorduserId = ""
        If user_comp.Text <> "" Then
            ' Turns the chosen name into the user_master userid, which is the value shiftSchedule
            ' keeps in its username column. Quotes are doubled before the name goes into the query
            ' text.
            obj.gettable("select userid  FROM [user_master] where username= N'" & user_comp.Text.Replace("'", "''") & "' and  " + GetCompanyBranchFilter() + " ")
            If obj.dt.Rows.Count > 0 Then
                ' If several users share the name, only the first row returned is used.
                recorduserId = obj.dt.Rows(0).Item(0).ToString
            End If
        End If
        obj.cmd.Parameters.AddWithValue("@entryusername", UserId)
        ' Only the date part is stored, as text in year-month-day order.
        obj.cmd.Parameters.AddWithValue("@entryDate", Date.Now.ToString("yyyy-MM-dd"))
        obj.cmd.Parameters.AddWithValue("@username", recorduserId)

        ' Each day gets fixed English and Arabic names and its two picker values as 24-hour text,
        ' so 2:30:00 PM on a picker is sent as 14:30:00.
        obj.cmd.Parameters.AddWithValue("@sundayEn", "Sunday")
        obj.cmd.Parameters.AddWithValue("@sundayAr", "الأحد")
        obj.cmd.Parameters.AddWithValue("@sundayfromtime", sundayfromtime.Value.ToString("HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@sundaytotime", sundaytotime.Value.ToString("HH:mm:ss"))

        obj.cmd.Parameters.AddWithValue("@MondayEn", "Monday")
        obj.cmd.Parameters.AddWithValue("@MondayAr", "الاثنين")
        obj.cmd.Parameters.AddWithValue("@Mondayfromtime", mondayfromtime.Value.ToString("HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@Mondaytotime", mondaytotime.Value.ToString("HH:mm:ss"))

        obj.cmd.Parameters.AddWithValue("@TuesdayEn", "Tuesday")
        obj.cmd.Parameters.AddWithValue("@TuesdayAr", "الثلاثاء")
        obj.cmd.Parameters.AddWithValue("@Tuesdayfromtime", tuesdayfromtime.Value.ToString("HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@Tuesdaytotime", tuesdaytotime.Value.ToString("HH:mm:ss"))

        obj.cmd.Parameters.AddWithValue("@WednesdayEn", "Wednesday")
        obj.cmd.Parameters.AddWithValue("@WednesdayAr", "الأربعاء")
        obj.cmd.Parameters.AddWithValue("@Wednesdayfromtime", wednesdayfromtime.Value.ToString("HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@Wednesdaytotime", wednesdaytotime.Value.ToString("HH:mm:ss"))

        obj.cmd.Parameters.AddWithValue("@ThursdayEn", "Thursday")
        obj.cmd.Parameters.AddWithValue("@ThursdayAr", "الخميس")
        obj.cmd.Parameters.AddWithValue("@Thursdayfromtime", thursdayfromtime.Value.ToString("HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@Thursdaytotime", thursdaytotime.Value.ToString("HH:mm:ss"))

        obj.cmd.Parameters.AddWithValue("@FridayEn", "Friday")
        obj.cmd.Parameters.AddWithValue("@FridayAr", "الجمعة")
        obj.cmd.Parameters.AddWithValue("@Fridayfromtime", fridayfromtime.Value.ToString("HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@Fridaytotime", fridaytotime.Value.ToString("HH:mm:ss"))

        obj.cmd.Parameters.AddWithValue("@SaturdayEn", "Saturday")
        obj.cmd.Parameters.AddWithValue("@SaturdayAr", "السبت")
        obj.cmd.Parameters.AddWithValue("@Saturdayfromtime", saturdayfromtime.Value.ToString("HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@Saturdaytotime", saturdaytotime.Value.ToString("HH:mm:ss"))

        ' The three radio buttons map to loginblock, salesblock or none, the same three words
        ' getData reads back.
        If loginblockRad.Checked Then
            obj.cmd.Parameters.AddWithValue("@prohibited", "loginblock")
        ElseIf salesblockRad.Checked Then
            obj.cmd.Parameters.AddWithValue("@prohibited", "salesblock")
        Else
            obj.cmd.Parameters.AddWithValue("@prohibited", "none")
        End If

    End Sub

    ''' <summary>
    ''' Writes the selected person's week. When any shiftSchedule row already exists for that user
    ''' id in the company/branch, the day rows are updated in place; otherwise seven rows are
    ''' inserted. Both paths ask for confirmation, and Cancel writes nothing.
    ''' </summary>
    Private Sub saveBtn_Click(sender As Object, e As EventArgs) Handles saveBtn.Click
        Try
            ' An empty name is rejected here, and so is a name that matches no user. parameters()
            ' must run first: it fills recorduserId, which the queries below use through safeUserId.
            Dim sqlServer As Boolean = Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server
            If sqlServer Then parameters()
            ' When sqlServer is false, parameters() is not called here, so recorduserId keeps
            ' whatever value it last held.
            If user_comp.Text = "" OrElse (sqlServer AndAlso recorduserId = "") Then
                If language = "AR" Then
                    MessageBox.Show("أدخل اسم مستخدم صالح")
                Else
                    MessageBox.Show("Enter a valid username..!!")
                End If
                user_comp.Focus()
                Exit Sub
            End If

            If sqlServer Then

                ' Quotes are doubled because the id is placed directly into the query text.
                Dim safeUserId As String = recorduserId.Replace("'", "''")

                obj.gettable("SELECT id FROM [shiftSchedule]
                             where " + GetCompanyBranchFilter() + "  and username= '" & safeUserId & "'")
                ' The test looks for any row for the user, not one per day. A user with only some
                ' day rows takes the update path, and the days without rows get no new row.
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' Each update reads its own day's from and to parameters from the list
                        ' that parameters() built, matched by name such as @sundayfromtime.
                        obj.execon("update shiftSchedule set [shiftFromTime] = @sundayfromtime  ,[shiftToTime]   = @sundaytotime
                            where " + GetCompanyBranchFilter() + "  and username= '" & safeUserId & "' and daysEn='Sunday'")
                        obj.execon("update shiftSchedule set [shiftFromTime] = @Mondayfromtime  ,[shiftToTime]   = @Mondaytotime
                            where " + GetCompanyBranchFilter() + "  and username= '" & safeUserId & "' and daysEn='Monday'")
                        obj.execon("update shiftSchedule set [shiftFromTime] = @Tuesdayfromtime  ,[shiftToTime]   = @Tuesdaytotime
                            where " + GetCompanyBranchFilter() + "  and username= '" & safeUserId & "' and daysEn='Tuesday'")
                        obj.execon("update shiftSchedule set [shiftFromTime] = @Wednesdayfromtime  ,[shiftToTime]   = @Wednesdaytotime
                            where " + GetCompanyBranchFilter() + "  and username= '" & safeUserId & "' and daysEn='Wednesday'")
                        obj.execon("update shiftSchedule set [shiftFromTime] = @Thursdayfromtime  ,[shiftToTime]   = @Thursdaytotime
                            where " + GetCompanyBranchFilter() + "  and username= '" & safeUserId & "' and daysEn='Thursday'")
                        obj.execon("update shiftSchedule set [shiftFromTime] = @Fridayfromtime  ,[shiftToTime]   = @Fridaytotime
                            where " + GetCompanyBranchFilter() + "  and username= '" & safeUserId & "' and daysEn='Friday'")
                        obj.execon("update shiftSchedule set [shiftFromTime] = @Saturdayfromtime  ,[shiftToTime]   = @Saturdaytotime
                            where " + GetCompanyBranchFilter() + "  and username= '" & safeUserId & "' and daysEn='Saturday'")
                        ' The block setting is written to all of the user's rows at once rather
                        ' than per day.
                        obj.execon("update shiftSchedule set [Aftershiftprohibited] = @prohibited 
                            where " + GetCompanyBranchFilter() + "  and username= '" & safeUserId & "' ")
                    End If
                Else
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                        ' Each insert writes one day. The company, branch, user id, editor, entry
                        ' date and block setting are shared, so the seven rows differ only in the
                        ' day names and times.
                        obj.execon("insert into [shiftSchedule] ( [company]    ,[branch]   ,[username]  ,[daysEn],[daysAr]  ,[shiftFromTime]   ,[shiftToTime]   ,[edited_username]   ,[entryDate], [Aftershiftprohibited] )values ( @company,@branch,@username,@sundayEn,@sundayAr,@sundayfromtime,@sundaytotime,@entryusername,@entryDate,@prohibited )")
                        obj.execon("insert into [shiftSchedule] ( [company]    ,[branch]   ,[username]  ,[daysEn],[daysAr]  ,[shiftFromTime]   ,[shiftToTime]   ,[edited_username]   ,[entryDate], [Aftershiftprohibited] )values ( @company,@branch,@username,@MondayEn,@MondayAr,@Mondayfromtime,@Mondaytotime,@entryusername,@entryDate,@prohibited)")
                        obj.execon("insert into [shiftSchedule] ( [company]    ,[branch]   ,[username]  ,[daysEn],[daysAr]  ,[shiftFromTime]   ,[shiftToTime]   ,[edited_username]   ,[entryDate], [Aftershiftprohibited] )values ( @company,@branch,@username,@TuesdayEn,@TuesdayAr,@Tuesdayfromtime,@Tuesdaytotime,@entryusername,@entryDate,@prohibited)")
                        obj.execon("insert into [shiftSchedule] ( [company]    ,[branch]   ,[username]  ,[daysEn],[daysAr]  ,[shiftFromTime]   ,[shiftToTime]   ,[edited_username]   ,[entryDate], [Aftershiftprohibited] )values ( @company,@branch,@username,@WednesdayEn,@WednesdayAr,@Wednesdayfromtime,@Wednesdaytotime,@entryusername,@entryDate,@prohibited)")
                        obj.execon("insert into [shiftSchedule] ( [company]    ,[branch]   ,[username]  ,[daysEn],[daysAr]  ,[shiftFromTime]   ,[shiftToTime]   ,[edited_username]   ,[entryDate], [Aftershiftprohibited] )values ( @company,@branch,@username,@ThursdayEn,@ThursdayAr,@Thursdayfromtime,@Thursdaytotime,@entryusername,@entryDate,@prohibited)")
                        obj.execon("insert into [shiftSchedule] ( [company]    ,[branch]   ,[username]  ,[daysEn],[daysAr]  ,[shiftFromTime]   ,[shiftToTime]   ,[edited_username]   ,[entryDate], [Aftershiftprohibited] )values ( @company,@branch,@username,@FridayEn,@FridayAr,@Fridayfromtime,@Fridaytotime,@entryusername,@entryDate,@prohibited)")
                        obj.execon("insert into [shiftSchedule] ( [company]    ,[branch]   ,[username]  ,[daysEn],[daysAr]  ,[shiftFromTime]   ,[shiftToTime]   ,[edited_username]   ,[entryDate], [Aftershiftprohibited] )values ( @company,@branch,@username,@SaturdayEn,@SaturdayAr,@Saturdayfromtime,@Saturdaytotime,@entryusername,@entryDate,@prohibited)")

                    End If
                End If

            End If
        Catch ex As Exception
            ' Any failure in the lookup, the confirmation or the writes ends here; statements that
            ' already ran are not undone by this handler.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


    ''' <summary>
    ''' Reloads the stored schedule each time the selection moves, so the pickers follow the chosen
    ''' person.
    ''' </summary>
    Private Sub user_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles user_comp.SelectedIndexChanged

        getData()


    End Sub

    ''' <summary>
    ''' Reads the block setting and one from/to pair per day by joining shiftSchedule to user_master
    ''' on the stored user id and matching the displayed name. This lets it work from the name,
    ''' while the rows hold the id. A day with no row resets its pickers, so switching to a user
    ''' without data replaces the previous user's times.
    ''' </summary>
    Private Sub getData()

        ' Quotes are doubled once, and the result is reused in all eight queries.
        Dim userText As String = user_comp.Text.Replace("'", "''")

        obj.gettable("SELECT  [Aftershiftprohibited] FROM [shiftSchedule]A inner join user_master B on a.username=b.userID  where " + GetCompanyBranchFilter("a") + "  and B.username= N'" & userText & "' ")

        ' With no stored row, the radio buttons are reset to none.
        If obj.dt.Rows.Count > 0 Then
            ' Any stored value other than loginblock or salesblock, including an empty one, shows
            ' as none.
            If obj.dt.Rows(0).Item(0).ToString = "loginblock" Then
                loginblockRad.Checked = True
            ElseIf obj.dt.Rows(0).Item(0).ToString = "salesblock" Then
                salesblockRad.Checked = True
            Else
                noneRad.Checked = True
            End If
        Else
            noneRad.Checked = True
        End If

        obj.gettable("SELECT   [shiftFromTime]  ,[shiftToTime] FROM [shiftSchedule]A inner join user_master B on a.username=b.userID  where " + GetCompanyBranchFilter("a") + " and B.username= N'" & userText & "' and daysEn='Sunday'")
        If obj.dt.Rows.Count > 0 Then
            ' Stored times pass through ToString and Date.Parse, which puts the time on today's
            ' date, so 08:30:00 shows as 08:30:00 AM. Both columns are read from obj.dt before the
            ' next gettable call runs.
            sundayfromtime.Value = Date.Parse(obj.dt.Rows(0).Item(0).ToString)
            sundaytotime.Value = Date.Parse(obj.dt.Rows(0).Item(1).ToString)
        Else
            ' Fallback span in 24-hour form, matching the 12:00:00 AM to 11:59:59 PM defaults set
            ' in timeformat.
            sundayfromtime.Value = Date.Parse("00:00:00")
            sundaytotime.Value = Date.Parse("23:59:59")
        End If

        ' Monday through Saturday repeat the Sunday pattern, with only daysEn and the target
        ' pickers changed.
        obj.gettable("SELECT   [shiftFromTime]  ,[shiftToTime] FROM [shiftSchedule]A inner join user_master B on a.username=b.userID  where " + GetCompanyBranchFilter("a") + " and B.username= N'" & userText & "' and daysEn='Monday'")
        If obj.dt.Rows.Count > 0 Then
            mondayfromtime.Value = Date.Parse(obj.dt.Rows(0).Item(0).ToString)
            mondaytotime.Value = Date.Parse(obj.dt.Rows(0).Item(1).ToString)
        Else
            mondayfromtime.Value = Date.Parse("00:00:00")
            mondaytotime.Value = Date.Parse("23:59:59")
        End If

        obj.gettable("SELECT   [shiftFromTime]  ,[shiftToTime] FROM [shiftSchedule]A inner join user_master B on a.username=b.userID  where " + GetCompanyBranchFilter("a") + " and B.username= N'" & userText & "' and daysEn='Tuesday'")
        If obj.dt.Rows.Count > 0 Then
            tuesdayfromtime.Value = Date.Parse(obj.dt.Rows(0).Item(0).ToString)
            tuesdaytotime.Value = Date.Parse(obj.dt.Rows(0).Item(1).ToString)
        Else
            tuesdayfromtime.Value = Date.Parse("00:00:00")
            tuesdaytotime.Value = Date.Parse("23:59:59")
        End If

        obj.gettable("SELECT   [shiftFromTime]  ,[shiftToTime] FROM [shiftSchedule]A inner join user_master B on a.username=b.userID  where " + GetCompanyBranchFilter("a") + " and B.username= N'" & userText & "' and daysEn='Wednesday'")
        If obj.dt.Rows.Count > 0 Then
            wednesdayfromtime.Value = Date.Parse(obj.dt.Rows(0).Item(0).ToString)
            wednesdaytotime.Value = Date.Parse(obj.dt.Rows(0).Item(1).ToString)
        Else
            wednesdayfromtime.Value = Date.Parse("00:00:00")
            wednesdaytotime.Value = Date.Parse("23:59:59")
        End If

        obj.gettable("SELECT   [shiftFromTime]  ,[shiftToTime] FROM [shiftSchedule]A inner join user_master B on a.username=b.userID  where " + GetCompanyBranchFilter("a") + " and B.username= N'" & userText & "' and daysEn='Thursday'")
        If obj.dt.Rows.Count > 0 Then
            thursdayfromtime.Value = Date.Parse(obj.dt.Rows(0).Item(0).ToString)
            thursdaytotime.Value = Date.Parse(obj.dt.Rows(0).Item(1).ToString)
        Else
            thursdayfromtime.Value = Date.Parse("00:00:00")
            thursdaytotime.Value = Date.Parse("23:59:59")
        End If

        obj.gettable("SELECT   [shiftFromTime]  ,[shiftToTime] FROM [shiftSchedule]A inner join user_master B on a.username=b.userID  where " + GetCompanyBranchFilter("a") + " and B.username= N'" & userText & "' and daysEn='Friday'")
        If obj.dt.Rows.Count > 0 Then
            fridayfromtime.Value = Date.Parse(obj.dt.Rows(0).Item(0).ToString)
            fridaytotime.Value = Date.Parse(obj.dt.Rows(0).Item(1).ToString)
        Else
            fridayfromtime.Value = Date.Parse("00:00:00")
            fridaytotime.Value = Date.Parse("23:59:59")
        End If

        obj.gettable("SELECT   [shiftFromTime]  ,[shiftToTime] FROM [shiftSchedule]A inner join user_master B on a.username=b.userID  where " + GetCompanyBranchFilter("a") + " and B.username= N'" & userText & "' and daysEn='Saturday'")
        If obj.dt.Rows.Count > 0 Then
            saturdayfromtime.Value = Date.Parse(obj.dt.Rows(0).Item(0).ToString)
            saturdaytotime.Value = Date.Parse(obj.dt.Rows(0).Item(1).ToString)
        Else
            ' Once this block runs, every picker shows either stored times or the full-day
            ' defaults, never values left from the previously selected user.
            saturdayfromtime.Value = Date.Parse("00:00:00")
            saturdaytotime.Value = Date.Parse("23:59:59")
        End If


    End Sub
End Class
