Imports Org.BouncyCastle.Crypto
Imports Npgsql
Imports System.Data.OleDb
''' <summary>
''' Attendance entry form. Load pulls the session values, fills the combos and binds the grid
''' through datafetch. The grid's edit and delete buttons go through EditRecord and DeleteRecord.
''' Edit loads one row into the inputs via getData and sets id_number. savebtn_Click then runs an
''' UPDATE when id_number is positive and an INSERT when it is zero. Every method shares the single
''' obj command, so each one clears its parameters before adding its own.
''' </summary>
Public Class Employee_attendanceForm
    ''' <summary>
    ''' Shared data-access object. Its cmd.Parameters collection is reused by every query on this
    ''' form, which is why each method clears it first; otherwise parameters left over from the
    ''' previous call would be sent again.
    ''' </summary>
    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons
    Dim CompanyId As Integer = 0
    Dim BranchId As Integer = 0
    Dim UserId As Integer = 0
    Dim financial_Year As String = ""
    Dim language As String = ""
    Dim userPermission As String = ""
    ''' <summary>
    ''' Edit-mode key. 0 means a new record; a positive value is the Id of the row loaded by
    ''' getData. It decides between UPDATE and INSERT in savebtn_Click and sets the save button
    ''' caption.
    ''' </summary>
    Dim id_number As Integer = 0

    ' Helper function to normalize company and branch filters
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Loads the session values if they have not been read yet, so the filter can be requested
        ' before the form's Load handler has run.
        If CompanyId = 0 Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ' Helper function to get shared data values
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        financial_Year = Class_sharedData.financialYear
    End Sub

    ''' <summary>
    ''' Converts the session financial year into a query parameter. A positive integer text such as
    ''' "3" gives 3; blank, non-numeric or zero gives DBNull, so the column is written as NULL.
    ''' </summary>
    Private Function GetFinancialYearParam() As Object
        Dim fyVal As Integer = 0
        If Integer.TryParse(financial_Year, fyVal) AndAlso fyVal > 0 Then
            Return fyVal
        End If
        Return DBNull.Value
    End Function

    ' ============================================================
    '  LOAD
    ' ============================================================
    Private Sub employee_attendanceForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Lets the form see key presses before the focused control does, so the KeyDown handler
        ' can catch Escape from any field.
        Me.KeyPreview = True

        ' Order matters: language and company must be known before the captions and the employee
        ' query use them. Status items must exist before clear sets status_comb.SelectedIndex = 0.
        ' Setting the filter picker and combos can raise their change events, so datafetch may run
        ' more than once during load.
        InitializeSharedData()
        ApplyLanguage()
        LoadPermission()
        themes()
        LoadEmployees()
        LoadStatusDropdowns()

        filterDate_picker.Value = Date.Today
        attendanceDate_picker.Value = Date.Today
        clear()
        datafetch()
    End Sub

    ''' <summary>
    ''' Only the exact value "AR" switches to Arabic captions and right-to-left layout; any other
    ''' value gives English.
    ''' </summary>
    Private Sub ApplyLanguage()
        If language = "AR" Then
            Headerlabel.Text = "حضور وانصراف الموظفين"
            Label_date.Text = "تاريخ الحضور:"
            Label_employee.Text = "الموظف:"
            Label_status.Text = "الحالة:"
            Label_checkin.Text = "وقت الدخول:"
            Label_checkout.Text = "وقت الخروج:"
            Label_workingHours.Text = "ساعات العمل:"
            Label_overtime.Text = "ساعات إضافية:"
            Label_notes.Text = "ملاحظات:"
            Label_filterDate.Text = "التاريخ:"
            allDates_check.Text = "كل التواريخ"
            markAllPresent_btn.Text = "تحضير الكل"
            ' The caption follows edit mode: "Update" when a record is loaded, "Save" otherwise.
            savebtn.Text = If(id_number > 0, "تعديل", "حفظ")
            refresh_btn.Text = "جديد"
            exitbtn.Text = "خروج"
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
        Else
            Headerlabel.Text = "Employee Attendance"
            Label_date.Text = "Attendance Date:"
            Label_employee.Text = "Employee:"
            Label_status.Text = "Status:"
            Label_checkin.Text = "Check In:"
            Label_checkout.Text = "Check Out:"
            Label_workingHours.Text = "Working Hours:"
            Label_overtime.Text = "Overtime:"
            Label_notes.Text = "Notes:"
            Label_filterDate.Text = "Date:"
            allDates_check.Text = "All Dates"
            markAllPresent_btn.Text = "Mark All Present"
            savebtn.Text = If(id_number > 0, "Update", "Save")
            refresh_btn.Text = "New"
            exitbtn.Text = "Exit"
            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
        End If
    End Sub

    ' ============================================================
    '  PERMISSIONS
    ' ============================================================
    Private Sub LoadPermission()
        ' Reads this screen's permission level. The caption check is trimmed and case-insensitive.
        Try
            Dim permissionManager As New ClassPermission()
            userPermission = permissionManager.GetPermission("Employee Attendance")

            ' Only "deny" and "read" disable saving and batch marking. Any other value, including
            ' an unrecognised one, leaves both enabled.
            Select Case userPermission.Trim().ToLower()
                Case "deny", "read"
                    savebtn.Enabled = False
                    markAllPresent_btn.Enabled = False
                Case "modify", "full permission"
                    savebtn.Enabled = True
                    markAllPresent_btn.Enabled = True
                Case Else
                    savebtn.Enabled = True
                    markAllPresent_btn.Enabled = True
            End Select
        Catch ex As Exception
            ' Any failure, including a Nothing result that makes Trim throw, falls back to "deny"
            ' with both buttons disabled.
            userPermission = "deny"
            savebtn.Enabled = False
            markAllPresent_btn.Enabled = False
        End Try
    End Sub

    ' ============================================================
    '  THEMES
    ' ============================================================
    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(refresh_btn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ' ============================================================
    '  LOAD EMPLOYEES COMBO
    ' ============================================================
    Private Sub LoadEmployees()
        Try
            obj.cmd.Parameters.Clear()

            ' Builds the display name in SQL. Arabic uses each Arabic name part, falling back to
            ' the Latin part when it is NULL; English treats NULL parts as empty. LTRIM/RTRIM
            ' removes the joining space when one part is empty, so "Ali" + NULL shows as "Ali".
            Dim nameExpr As String
            If language = "AR" Then
                nameExpr = "LTRIM(RTRIM(ISNULL([fistname_ar], [fistname]) + ' ' + ISNULL([lastname_ar], [lastname])))"
            Else
                nameExpr = "LTRIM(RTRIM(ISNULL([fistname], '') + ' ' + ISNULL([lastname], '')))"
            End If

            ' Lists only active employees (status = 1) in the current company/branch, ordered by
            ' employee code. The shown text is "code - name", and the value is the master-table Id
            ' stored in employee_attendance.employee.
            Dim sql As String = "SELECT [Id], [employeeId] + ' - ' + " & nameExpr & " AS [EmpDisplay] FROM [employee_master] WHERE [status] = 1 AND " & GetCompanyBranchFilter("") & " ORDER BY [employeeId]"
            Dim empTable As DataTable = obj.gettable(sql)

            employee_comb.DataSource = empTable
            employee_comb.DisplayMember = "EmpDisplay"
            employee_comb.ValueMember = "Id"
            ' Starts with no employee chosen, so SelectedValue is Nothing and savebtn_Click
            ' refuses to save until one is picked.
            employee_comb.SelectedIndex = -1
        Catch ex As Exception
            MsgBox("Error loading employees: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' ============================================================
    '  LOAD STATUS DROPDOWNS
    ' ============================================================
    Private Sub LoadStatusDropdowns()
        ' Canonical English statuses; this is the text savebtn_Click stores in the database after
        ' mapping Arabic captions back.
        Dim statuses() As String = {"Present", "Absent", "Late", "Half Day", "On Leave"}

        status_comb.Items.Clear()
        filterStatus_comb.Items.Clear()

        ' Index 0 of the filter combo is "All", so every status there sits one position later than
        ' in status_comb. datafetch treats index 0 as no status filter.
        filterStatus_comb.Items.Add(If(language = "AR", "الكل", "All"))

        For Each s In statuses
            Dim display As String = s
            If language = "AR" Then
                Select Case s
                    Case "Present" : display = "حاضر"
                    Case "Absent" : display = "غائب"
                    Case "Late" : display = "متأخر"
                    Case "Half Day" : display = "نصف يوم"
                    Case "On Leave" : display = "في إجازة"
                End Select
            End If
            status_comb.Items.Add(display)
            filterStatus_comb.Items.Add(display)
        Next

        status_comb.SelectedIndex = 0
        filterStatus_comb.SelectedIndex = 0
    End Sub

    ' ============================================================
    '  CLEAR
    ' ============================================================
    Public Sub clear()
        ' Back to new-record mode: id_number 0 makes the next save an INSERT.
        id_number = 0
        attendanceDate_picker.Value = Date.Today
        employee_comb.SelectedIndex = -1
        status_comb.SelectedIndex = 0
        ' Default shift runs 08:00–16:00 on today's date, which matches the 8.00 hours set below.
        ' The picker changes fire CalculateHours, but the hour texts are assigned afterwards, so
        ' these literal values win.
        checkin_picker.Value = New Date(Date.Today.Year, Date.Today.Month, Date.Today.Day, 8, 0, 0)
        checkout_picker.Value = New Date(Date.Today.Year, Date.Today.Month, Date.Today.Day, 16, 0, 0)
        workingHours_txt.Text = "8.00"
        overtimeHours_txt.Text = "0.00"
        notes_txt.Text = ""

        ' Sets the caption directly to Save, since id_number is now 0.
        savebtn.Text = If(language = "AR", "حفظ", "Save")

        employee_comb.Focus()
    End Sub

    ' ============================================================
    '  AUTO CALCULATE HOURS
    ' ============================================================
    Private Sub CalculateHours()
        ' Works on the displayed caption, so every status test below checks both the English and
        ' Arabic text. With no selection, the status counts as Present.
        Dim selectedStatus As String = If(status_comb.SelectedItem IsNot Nothing, status_comb.SelectedItem.ToString(), "Present")

        ' No hours for Absent or On Leave
        If selectedStatus = "Absent" OrElse selectedStatus = "غائب" OrElse
           selectedStatus = "On Leave" OrElse selectedStatus = "في إجازة" Then
            workingHours_txt.Text = "0.00"
            overtimeHours_txt.Text = "0.00"
            Return
        End If

        ' Only the time of day is used; the pickers' date parts are ignored.
        Dim checkInTime As TimeSpan = checkin_picker.Value.TimeOfDay
        Dim checkOutTime As TimeSpan = checkout_picker.Value.TimeOfDay

        Dim diff As TimeSpan = checkOutTime - checkInTime
        Dim totalHours As Double = diff.TotalHours

        ' A negative span is taken as crossing midnight. For example, 22:00 in and 06:00 out gives
        ' −16, and adding 24 makes 8.
        If totalHours < 0 Then totalHours += 24 ' overnight shift

        ' Half Day is fixed at 4.00 working hours and no overtime, whatever the times.
        If selectedStatus = "Half Day" OrElse selectedStatus = "نصف يوم" Then
            workingHours_txt.Text = "4.00"
            overtimeHours_txt.Text = "0.00"
        Else
            ' Present and Late share this path: up to 8 hours is all working time, and the excess
            ' is overtime. For example, 08:00–18:30 gives 10.5, so 8.00 working and 2.50 overtime;
            ' equal times give 0.00.
            If totalHours > 8 Then
                workingHours_txt.Text = "8.00"
                overtimeHours_txt.Text = (totalHours - 8.0).ToString("F2")
            Else
                workingHours_txt.Text = totalHours.ToString("F2")
                overtimeHours_txt.Text = "0.00"
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler for both time pickers and the status combo. It also fires when clear or getData
    ''' set these controls in code.
    ''' </summary>
    Private Sub checkin_picker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles checkin_picker.ValueChanged, checkout_picker.ValueChanged, status_comb.SelectedIndexChanged
        CalculateHours()
    End Sub

    ' ============================================================
    '  DATA FETCH
    ' ============================================================
    Public Sub datafetch()
        ' Rebuilds the grid from the current filters. Column captions follow the language, while
        ' Id, employee, company and branch keep raw names so other code can find them by name.
        ' Style 120 gives yyyy-mm-dd, and style 108 cut to 5 characters gives HH:mm, with blank
        ' for NULL times.
        Try
            obj.cmd.Parameters.Clear()

            Dim nameExpr As String
            If language = "AR" Then
                nameExpr = "LTRIM(RTRIM(ISNULL(emp.[fistname_ar], emp.[fistname]) + ' ' + ISNULL(emp.[lastname_ar], emp.[lastname])))"
            Else
                nameExpr = "LTRIM(RTRIM(ISNULL(emp.[fistname], '') + ' ' + ISNULL(emp.[lastname], '')))"
            End If

            Dim sql As String = ""
            If language = "AR" Then
                sql = "SELECT a.[Id], CONVERT(VARCHAR(10), a.[date], 120) AS [التاريخ], emp.[employeeId] AS [الرقم الوظيفي], " & nameExpr & " AS [اسم الموظف], a.[status] AS [الحالة], ISNULL(CONVERT(VARCHAR(5), a.[check_in], 108), '') AS [وقت الدخول], ISNULL(CONVERT(VARCHAR(5), a.[check_out], 108), '') AS [وقت الخروج], a.[working_hours] AS [ساعات العمل], a.[overtime_hours] AS [إضافي], a.[notes] AS [ملاحظات], a.[employee], a.[company], a.[branch] FROM [employee_attendance] a INNER JOIN [employee_master] emp ON a.[employee] = emp.[Id] WHERE " & GetCompanyBranchFilter("a")
            Else
                sql = "SELECT a.[Id], CONVERT(VARCHAR(10), a.[date], 120) AS [Date], emp.[employeeId] AS [Employee ID], " & nameExpr & " AS [Employee Name], a.[status] AS [Status], ISNULL(CONVERT(VARCHAR(5), a.[check_in], 108), '') AS [Check In], ISNULL(CONVERT(VARCHAR(5), a.[check_out], 108), '') AS [Check Out], a.[working_hours] AS [Working Hours], a.[overtime_hours] AS [Overtime], a.[notes] AS [Notes], a.[employee], a.[company], a.[branch] FROM [employee_attendance] a INNER JOIN [employee_master] emp ON a.[employee] = emp.[Id] WHERE " & GetCompanyBranchFilter("a")
            End If

            ' The year filter is applied only for a positive integer year, the same rule
            ' GetFinancialYearParam uses. Otherwise records from every year are shown.
            Dim fyVal As Integer = 0
            If Integer.TryParse(financial_Year, fyVal) AndAlso fyVal > 0 Then
                obj.cmd.Parameters.AddWithValue("@financial_year", fyVal)
                sql &= " AND a.[financial_year] = @financial_year"
            End If

            ' When All Dates is unticked, only the filter picker's day (as yyyy-MM-dd) is shown.
            If Not allDates_check.Checked Then
                obj.cmd.Parameters.AddWithValue("@filterDate", filterDate_picker.Value.ToString("yyyy-MM-dd"))
                sql &= " AND a.[date] = @filterDate"
            End If

            ' Passes both the English status and the caption as shown, so rows stored with either
            ' text match. For example, "غائب" sends @filterStatus "Absent" and @filterStatusText
            ' "غائب"; in English both values are the same.
            If filterStatus_comb.SelectedIndex > 0 Then
                Dim selectedStatus As String = filterStatus_comb.SelectedItem.ToString()
                Select Case selectedStatus
                    Case "حاضر" : selectedStatus = "Present"
                    Case "غائب" : selectedStatus = "Absent"
                    Case "متأخر" : selectedStatus = "Late"
                    Case "نصف يوم" : selectedStatus = "Half Day"
                    Case "في إجازة" : selectedStatus = "On Leave"
                End Select
                obj.cmd.Parameters.AddWithValue("@filterStatus", selectedStatus)
                obj.cmd.Parameters.AddWithValue("@filterStatusText", filterStatus_comb.SelectedItem.ToString())
                sql &= " AND (a.[status] = @filterStatus OR a.[status] = @filterStatusText)"
            End If

            ' Contains-match on the employee code, both name sets and the notes. Any % or _ typed
            ' by the user still acts as a LIKE wildcard.
            Dim searchText As String = search_txt.Text.Trim()
            If Not String.IsNullOrWhiteSpace(searchText) Then
                obj.cmd.Parameters.AddWithValue("@search", "%" & searchText & "%")
                sql &= " AND (emp.[employeeId] LIKE @search " &
                   " OR emp.[fistname] LIKE @search " &
                   " OR emp.[lastname] LIKE @search " &
                   " OR emp.[fistname_ar] LIKE @search " &
                   " OR emp.[lastname_ar] LIKE @search " &
                   " OR a.[notes] LIKE @search)"
            End If

            sql &= " ORDER BY a.[date] DESC, emp.[employeeId] ASC"

            ' The result is read back through obj.dt below rather than from the return value.
            obj.gettable(sql)

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                ' Drops the old binding before attaching the new table so the grid rebuilds its
                ' columns from the new result.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt

                ' The edit/delete columns are named "btn" and "delBtn"; CellContentClick
                ' dispatches on those names, and the Contains checks below tolerate either one
                ' being absent.
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)

                ' These id columns stay in the data for lookups but are hidden from the user.
                If records_Gridview.Columns.Contains("employee") Then records_Gridview.Columns("employee").Visible = False
                If records_Gridview.Columns.Contains("company") Then records_Gridview.Columns("company").Visible = False
                If records_Gridview.Columns.Contains("branch") Then records_Gridview.Columns("branch").Visible = False

                ' Data columns share the width, while the two button columns are pinned at 70
                ' pixels.
                records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

                If records_Gridview.Columns.Contains("btn") Then
                    records_Gridview.Columns("btn").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    records_Gridview.Columns("btn").Width = 70
                End If
                If records_Gridview.Columns.Contains("delBtn") Then
                    records_Gridview.Columns("delBtn").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    records_Gridview.Columns("delBtn").Width = 70
                End If
            Else
                ' An empty result just clears the grid, with no message.
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading attendance data: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' ============================================================
    '  SAVE / UPDATE
    ' ============================================================
    Private Sub savebtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles savebtn.Click
        ' Save flow: require an employee, reject a duplicate day, map the status back to English,
        ' clear times for absence, parse hours, check permission for the current mode, confirm,
        ' write, then reset and reload.
        Try
            If employee_comb.SelectedValue Is Nothing Then
                MessageBox.Show(If(language = "AR", "يرجى تحديد الموظف",
                                   "Please select an employee"),
                                "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                employee_comb.Focus()
                Return
            End If

            ' SelectedValue is the employee_master Id bound in LoadEmployees.
            Dim empId As Integer = Convert.ToInt32(employee_comb.SelectedValue)
            Dim attDate As String = attendanceDate_picker.Value.ToString("yyyy-MM-dd")

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@emp", empId)
            obj.cmd.Parameters.AddWithValue("@date", attDate)
            obj.cmd.Parameters.AddWithValue("@currentId", id_number)

            ' One record per employee per date in this company/branch. The current row is excluded
            ' so an edit can keep its own date. For example, while editing record 12, row 12 does
            ' not block the save, but another row 15 for the same employee and day does. For a new
            ' record @currentId is 0.
            Dim dupCheck As DataTable = obj.gettable("SELECT [Id] FROM [employee_attendance] WHERE [employee] = @emp AND [date] = @date AND [Id] <> @currentId AND " & GetCompanyBranchFilter(""))
            If dupCheck IsNot Nothing AndAlso dupCheck.Rows.Count > 0 Then
                MessageBox.Show(If(language = "AR", "تم تسجيل حضور هذا الموظف بالفعل في هذا التاريخ",
                                   "Attendance record already exists for this employee on this date"),
                                "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' status_comb holds display text, so Arabic captions are turned back into the English
            ' values stored in the table.
            Dim selectedStatus As String = If(status_comb.SelectedItem IsNot Nothing, status_comb.SelectedItem.ToString(), "Present")
            Dim statusDB As String = selectedStatus
            Select Case selectedStatus
                Case "حاضر" : statusDB = "Present"
                Case "غائب" : statusDB = "Absent"
                Case "متأخر" : statusDB = "Late"
                Case "نصف يوم" : statusDB = "Half Day"
                Case "في إجازة" : statusDB = "On Leave"
            End Select

            Dim checkInVal As Object = DBNull.Value
            Dim checkOutVal As Object = DBNull.Value

            ' Absent and On Leave store NULL check-in and check-out; other statuses store the
            ' picker times as HH:mm:ss text.
            If statusDB <> "Absent" AndAlso statusDB <> "On Leave" Then
                checkInVal = checkin_picker.Value.ToString("HH:mm:ss")
                checkOutVal = checkout_picker.Value.ToString("HH:mm:ss")
            End If

            ' Decimal.TryParse sets the output to zero on failure, so unparseable hour text is
            ' stored as 0, not 8.
            Dim workHoursVal As Decimal = 8D
            Dim otVal As Decimal = 0D
            Decimal.TryParse(workingHours_txt.Text, workHoursVal)
            Decimal.TryParse(overtimeHours_txt.Text, otVal)

            ' An empty permission is treated as full. Editing is blocked for deny, read and add;
            ' adding is blocked only for deny and read.
            Dim userPerm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

            If id_number > 0 Then
                If userPerm = "deny" OrElse userPerm = "read" OrElse userPerm = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@employee", empId)
                    obj.cmd.Parameters.AddWithValue("@date", attDate)
                    obj.cmd.Parameters.AddWithValue("@status", statusDB)
                    obj.cmd.Parameters.AddWithValue("@check_in", checkInVal)
                    obj.cmd.Parameters.AddWithValue("@check_out", checkOutVal)
                    obj.cmd.Parameters.AddWithValue("@working_hours", workHoursVal)
                    obj.cmd.Parameters.AddWithValue("@overtime_hours", otVal)
                    obj.cmd.Parameters.AddWithValue("@notes", notes_txt.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())

                    ' The company/branch condition keeps the UPDATE to rows in the current scope.
                    ' Company, branch and date_created are not changed by an edit.
                    Dim Str As String = "UPDATE [employee_attendance] SET [employee] = @employee, [date] = @date, [status] = @status, [check_in] = @check_in, [check_out] = @check_out, [working_hours] = @working_hours, [overtime_hours] = @overtime_hours, [notes] = @notes, [username] = @username, [financial_year] = @financial_year WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
                    obj.execon(Str)
                    clear()
                    datafetch()
                End If
            Else
                If userPerm = "deny" OrElse userPerm = "read" Then
                    MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())
                    obj.cmd.Parameters.AddWithValue("@employee", empId)
                    obj.cmd.Parameters.AddWithValue("@date", attDate)
                    obj.cmd.Parameters.AddWithValue("@status", statusDB)
                    obj.cmd.Parameters.AddWithValue("@check_in", checkInVal)
                    obj.cmd.Parameters.AddWithValue("@check_out", checkOutVal)
                    obj.cmd.Parameters.AddWithValue("@working_hours", workHoursVal)
                    obj.cmd.Parameters.AddWithValue("@overtime_hours", otVal)
                    obj.cmd.Parameters.AddWithValue("@notes", notes_txt.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@username", UserId)

                    ' Company, branch and year come from the session; date_created is set from the
                    ' database server clock.
                    Dim Str As String = "INSERT INTO [employee_attendance] ([company], [branch], [financial_year], [employee], [date], [status], [check_in], [check_out], [working_hours], [overtime_hours], [notes], [username], [date_created]) VALUES (@company, @branch, @financial_year, @employee, @date, @status, @check_in, @check_out, @working_hours, @overtime_hours, @notes, @username, GETDATE())"
                    obj.execon(Str)
                    clear()
                    datafetch()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error saving attendance: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' ============================================================
    '  MARK ALL PRESENT (BATCH)
    ' ============================================================
    Private Sub markAllPresent_btn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles markAllPresent_btn.Click
        ' Batch-inserts a Present row for the date in the filter picker, not the entry date
        ' picker.
        Try
            Dim targetDate As String = filterDate_picker.Value.ToString("yyyy-MM-dd")
            Dim confirmMsg As String = If(language = "AR",
                                          String.Format("هل تريد تسجيل حضور جميع الموظفين النشطين لتاريخ {0}؟", targetDate),
                                          String.Format("Do you want to mark all active employees as Present for {0}?", targetDate))

            If MsgBox(confirmMsg, MsgBoxStyle.OkCancel, "Confirm") <> MsgBoxResult.Ok Then Return

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@targetDate", targetDate)
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())
            obj.cmd.Parameters.AddWithValue("@username", UserId)

            ' Inserts one row per active employee in scope who has no record on that date yet,
            ' with fixed 08:00–16:00 and 8.00 hours. For example, 10 active employees with 3
            ' already recorded gives 7 inserts, and a second run inserts none.
            Dim insertSql As String = "INSERT INTO [employee_attendance] ([company], [branch], [financial_year], [employee], [date], [status], [check_in], [check_out], [working_hours], [overtime_hours], [notes], [username], [date_created]) " &
                                  "SELECT @company, @branch, @financial_year, emp.[Id], @targetDate, 'Present', '08:00:00', '16:00:00', 8.00, 0.00, 'Batch marked present', @username, GETDATE() " &
                                  "FROM [employee_master] emp " &
                                  "WHERE emp.[status] = 1 AND " & GetCompanyBranchFilter("emp") & " " &
                                  "AND emp.[Id] NOT IN (SELECT [employee] FROM [employee_attendance] WHERE [date] = @targetDate AND " & GetCompanyBranchFilter("") & ")"

            obj.execon(insertSql)
            datafetch()

            MessageBox.Show(If(language = "AR", "تم تسجيل الحضور بنجاح", "Batch attendance recorded successfully"), "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MsgBox("Error in batch attendance: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' ============================================================
    '  EDIT / DELETE
    ' ============================================================
    Private Sub EditRecord(ByVal rowIndex As Integer)
        ' Edit permission follows the same rule as update in savebtn_Click: deny, read and add are
        ' refused.
        If rowIndex < 0 Then Return
        Dim userPerm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If userPerm = "deny" OrElse userPerm = "read" OrElse userPerm = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            ' Reads the hidden raw Id column, not a displayed caption.
            Dim idValue = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idValue IsNot Nothing AndAlso Not IsDBNull(idValue) Then
                ' A value that does not parse leaves id_number 0, and getData then finds no row
                ' and resets the form.
                Integer.TryParse(idValue.ToString(), id_number)
                getData()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteRecord(ByVal rowIndex As Integer)
        If rowIndex < 0 Then Return
        Dim userPerm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        ' Stricter than edit: modify is also refused, so only full, empty or unrecognised
        ' permission levels can delete.
        If userPerm = "deny" OrElse userPerm = "read" OrElse userPerm = "add" OrElse userPerm = "modify" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            Dim idValue = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idValue IsNot Nothing AndAlso Not IsDBNull(idValue) Then
                Dim deleteId As Integer = 0
                Integer.TryParse(idValue.ToString(), deleteId)

                If deleteId > 0 Then
                    If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", deleteId)
                        ' The company/branch condition stops deletion of a row outside the current
                        ' scope.
                        obj.execon("DELETE FROM [employee_attendance] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                        ' If the deleted row was the one loaded for editing, the form leaves edit
                        ' mode so a later save does not target the removed Id.
                        If deleteId = id_number Then clear()
                        datafetch()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the inputs from the row whose Id is id_number and in the current scope. If no row
    ''' matches, clear is called and id_number returns to 0.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)
            Dim dt As DataTable = obj.gettable("SELECT * FROM [employee_attendance] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))

            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)

                If Not IsDBNull(row("date")) Then
                    Dim dbDateVal As Date
                    ' If parsing fails, dbDateVal stays at Date's default value and is still
                    ' assigned to the picker.
                    Date.TryParse(row("date").ToString(), dbDateVal)
                    attendanceDate_picker.Value = dbDateVal
                End If

                If Not IsDBNull(row("employee")) Then
                    ' Selects the employee by master Id; this works only while that employee is in
                    ' the active list loaded earlier.
                    employee_comb.SelectedValue = row("employee")
                End If

                ' Stored English statuses are shown as their Arabic captions in Arabic mode;
                ' unknown values are passed through as they are.
                Dim dbStatus As String = If(IsDBNull(row("status")), "Present", row("status").ToString())
                If language = "AR" Then
                    Select Case dbStatus
                        Case "Present" : status_comb.SelectedItem = "حاضر"
                        Case "Absent" : status_comb.SelectedItem = "غائب"
                        Case "Late" : status_comb.SelectedItem = "متأخر"
                        Case "Half Day" : status_comb.SelectedItem = "نصف يوم"
                        Case "On Leave" : status_comb.SelectedItem = "في إجازة"
                        Case Else : status_comb.SelectedItem = dbStatus
                    End Select
                Else
                    status_comb.SelectedItem = dbStatus
                End If

                If Not IsDBNull(row("check_in")) AndAlso Not String.IsNullOrWhiteSpace(row("check_in").ToString()) Then
                    Dim ts As TimeSpan
                    If TimeSpan.TryParse(row("check_in").ToString(), ts) Then
                        ' The time is placed on today's date because only the time of day is used.
                        ' Changing the pickers fires CalculateHours, but the stored hours assigned
                        ' below replace its result.
                        checkin_picker.Value = Date.Today.Add(ts)
                    End If
                End If
                If Not IsDBNull(row("check_out")) AndAlso Not String.IsNullOrWhiteSpace(row("check_out").ToString()) Then
                    Dim ts2 As TimeSpan
                    If TimeSpan.TryParse(row("check_out").ToString(), ts2) Then
                        checkout_picker.Value = Date.Today.Add(ts2)
                    End If
                End If

                workingHours_txt.Text = If(IsDBNull(row("working_hours")), "8.00", Convert.ToDecimal(row("working_hours")).ToString("F2"))
                overtimeHours_txt.Text = If(IsDBNull(row("overtime_hours")), "0.00", Convert.ToDecimal(row("overtime_hours")).ToString("F2"))
                notes_txt.Text = If(IsDBNull(row("notes")), "", row("notes").ToString())

                savebtn.Text = If(language = "AR", "تعديل", "Update")
            Else
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading attendance record: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' ============================================================
    '  GRIDVIEW EVENT HANDLERS
    ' ============================================================
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' A header click (row −1) or row-header click (column −1) is ignored; other clicks are
        ' routed by column name.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
            If colName = "btn" Then
                EditRecord(e.RowIndex)
            ElseIf colName = "delBtn" Then
                DeleteRecord(e.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking any data row opens it for editing, with the same permission check.
    ''' </summary>
    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        If e.RowIndex < 0 Then Return
        EditRecord(e.RowIndex)
    End Sub

    ' ============================================================
    '  NEW / EXIT
    ' ============================================================
    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        ' New only resets the inputs; the grid and filters are left as they are.
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ' ============================================================
    '  FILTERS
    ' ============================================================
    Private Sub filterDate_picker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles filterDate_picker.ValueChanged
        ' Every filter change queries again immediately.
        datafetch()
    End Sub

    Private Sub allDates_check_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles allDates_check.CheckedChanged
        ' The date picker is greyed out while All Dates ignores it.
        filterDate_picker.Enabled = Not allDates_check.Checked
        datafetch()
    End Sub

    Private Sub filterStatus_comb_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles filterStatus_comb.SelectedIndexChanged
        datafetch()
    End Sub

    Private Sub search_txt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles search_txt.TextChanged
        ' Runs a query on each keystroke in the search box.
        datafetch()
    End Sub

    ' ============================================================
    '  KEY DOWN
    ' ============================================================
    Private Sub employee_attendanceForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape leaves edit mode from any field, reached through KeyPreview set in Load.
        If e.KeyCode = Keys.Escape Then clear()
    End Sub

End Class
