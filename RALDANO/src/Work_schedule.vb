''' <summary>
''' Business-day hours of the restaurant (work_schedule: duty_start, duty_end as "HH:mm:ss", one row
''' per company and branch). foodCourt reads duty_end: a sale made before it belongs to the previous
''' day's report, and the token number starts again after it. The per-user login hours are in
''' shiftDuty.
''' </summary>
Public Class Work_schedule
    ''' <summary>
    ''' Shared by getData and savebtn_Click. Its command keeps parameters between calls, so every
    ''' query here clears them first.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim language As String
    Private CompanyId As String
    Private BranchId As String
    Dim userPermission As String = ""

    ''' <summary>
    ''' Loads the session values on first use if Load has not run yet, then hands the alias on to
    ''' Class_db_selection. The same filter picks the row in getData and in both save branches.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' The session values are copied once. CompanyId and BranchId are the values written by an
    ''' INSERT.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub Work_schedule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ClassThemeManager.StyleButton(savebtn, "primary")
            ClassThemeManager.StyleButton(exit_btn, "exit")
            ClassThemeManager.StyleForm(Me, Headerlabel)
            If language = "AR" Then
                Me.Text = "جدول العمل"
                Headerlabel.Text = "جدول العمل"
                Label1.Text = "بداية الدوام"
                Label2.Text = "نهاية الدوام"
                Label3.Text = "المبيعات قبل نهاية الدوام تحسب في تقرير اليوم السابق، ويبدأ رقم الرمز من جديد بعدها."
                savebtn.Text = "حفظ"
                exit_btn.Text = "خروج"
            End If
            ' The permission key "Duty Schedule" decides whether saving is allowed.
            userPermission = New ClassPermission().GetPermission("Duty Schedule")
            ' Only "deny" and "read" disable Save. Any other value, including an empty one, leaves
            ' it enabled.
            savebtn.Enabled = Not (userPermission = "deny" OrElse userPermission = "read")
            getData()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub getData()
        ' Defaults are today at 00:00:00 and 23:59:59. They stay when there is no row, or when a
        ' stored value does not parse.
        dutyStartPicker.Value = DateTime.Today
        dutyEndPicker.Value = DateTime.Today.AddDays(1).AddSeconds(-1)
        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT [duty_start], [duty_end] FROM [work_schedule] WHERE " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            Dim t As TimeSpan
            ' The stored text is parsed as a time of day and added to today's midnight. For
            ' example, "06:30:00" becomes today at 06:30. Only the time part of the picker is
            ' saved later.
            If TimeSpan.TryParse(obj.dt.Rows(0)("duty_start").ToString(), t) Then dutyStartPicker.Value = DateTime.Today.Add(t)
            If TimeSpan.TryParse(obj.dt.Rows(0)("duty_end").ToString(), t) Then dutyEndPicker.Value = DateTime.Today.Add(t)
        End If
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
            obj.cmd.Parameters.Clear()
            ' This only checks whether a row exists, which decides between UPDATE and INSERT
            ' below.
            obj.gettable("SELECT [duty_end] FROM [work_schedule] WHERE " & GetCompanyBranchFilter(""))
            Dim hasRow As Boolean = obj.dt.Rows.Count > 0
            ' Cleared again so the parameters below are the only ones on the command.
            obj.cmd.Parameters.Clear()
            ' foodCourt cuts the hour and minute out of characters 0-1 and 3-4, so the text is
            ' always the 24-hour "HH:mm:ss".
            obj.cmd.Parameters.AddWithValue("@duty_start", dutyStartPicker.Value.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
            obj.cmd.Parameters.AddWithValue("@duty_end", dutyEndPicker.Value.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@username", UserId)
            ' Date only, with no time. On INSERT it fills both [date] and [edit_date].
            obj.cmd.Parameters.AddWithValue("@edit_date", DateTime.Today)
            Dim res As String
            If hasRow Then
                ' Updates every row the company/branch filter matches.
                res = obj.execon("UPDATE [work_schedule] SET [duty_start] = @duty_start, [duty_end] = @duty_end, [edit_date] = @edit_date, [username] = @username WHERE " & GetCompanyBranchFilter(""))
            Else
                res = obj.execon("INSERT INTO [work_schedule] ([duty_start], [duty_end], [company], [branch], [date], [edit_date], [username]) VALUES (@duty_start, @duty_end, @company, @branch, @edit_date, @edit_date, @username)")
            End If
            ' execon returns text. Anything that is not numeric is shown as the error, and the
            ' pickers keep their unsaved values.
            If Not IsNumeric(res) Then
                MsgBox("Error saving record: " & res, MsgBoxStyle.Critical, "Database Error")
                Return
            End If
            ' Reloading shows what the table now holds, read back through the same parse as on
            ' Load.
            getData()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Error !!")
        End Try
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub
End Class
