''' <summary>
''' Manages employee leave records on a Windows Forms screen. It fills lookup combos for employees,
''' leave types, approving users and statuses, lists leave rows in a filterable grid, and inserts,
''' updates, deletes, approves or rejects rows of employee_leave. On load it copies session values
''' from Class_sharedData, applies Arabic or English text and layout, sets button access from the
''' stored permission, then loads the combos and the grid. id_number holds the Id of the record in
''' the editor, with 0 meaning a new record, and it decides whether saving inserts or updates. The
''' isLoading flag stops day recalculation and grid reloads while controls are filled by code.
''' </summary>
Public Class Employee_leaveForm

    ''' <summary>
    ''' Shared data-access helper. Every query sets parameters on obj.cmd and runs through gettable
    ''' or execon, so each query method clears the parameter collection first; otherwise parameters
    ''' from the previous statement would stay on the same command.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Used by datafetch after each rebind of the grid. The grid click handler later dispatches on
    ''' columns named btn and delBtn, which datafetch also sizes when they exist.
    ''' </summary>
    Dim buttonsClass As New Class_buttons

    ''' <summary>
    ''' Session values copied by InitializeSharedData. A CompanyId of 0 is how
    ''' GetCompanyBranchFilter detects that the copy has not happened yet.
    ''' </summary>
    Dim CompanyId As Integer = 0
    Dim BranchId As Integer = 0
    Dim UserId As Integer = 0
    ''' <summary>
    ''' Kept as text and parsed where used. Only a positive integer becomes a query parameter or a
    ''' stored value; anything else means no financial-year filter and a NULL column on save.
    ''' </summary>
    Dim financial_Year As String = ""
    Dim language As String = ""
    ''' <summary>
    ''' Permission text set by LoadPermission. Every check trims and lowercases it, and the save,
    ''' edit, delete and quick-status paths treat an empty value as full permission.
    ''' </summary>
    Dim userPermission As String = ""
    ''' <summary>
    ''' Id of the leave row loaded into the editor, or 0 for a new entry. It chooses INSERT or
    ''' UPDATE in savebtn_Click, is excluded from the overlap check, and decides whether delete or
    ''' quick-status must refresh the editor.
    ''' </summary>
    Dim id_number As Integer = 0

    ''' <summary>
    ''' While True, CalculateDays and datafetch return immediately. This lets the load routine and
    ''' getData set pickers and combos without their change events overwriting days or reloading the
    ''' grid.
    ''' </summary>
    Private isLoading As Boolean = False

    ''' <summary>
    ''' Builds the company and branch SQL condition that every query appends after WHERE or AND. If
    ''' the session values were never copied, it copies them first so it also works before Load.
    ''' Pass the table alias when the query uses aliases, as datafetch does with el; pass an empty
    ''' string otherwise.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If CompanyId = 0 Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        financial_Year = Class_sharedData.financialYear
    End Sub

    ''' <summary>
    ''' Turns financial_Year into the value stored in the financial_year column. For example "abc"
    ''' or "0" gives DBNull, so the column is written as NULL; a positive number is stored as that
    ''' integer.
    ''' </summary>
    Private Function GetFinancialYearParam() As Object
        Dim fyVal As Integer = 0
        If Integer.TryParse(financial_Year, fyVal) AndAlso fyVal > 0 Then
            Return fyVal
        Else
            Return DBNull.Value
        End If
    End Function

    '------------------------Load Employee Leave Form------------------------------

    Private Sub employee_leaveForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lets the form see key presses before the focused control does, so the Escape handler
        ' below fires from any field.
        KeyPreview = True
        ' Filling the combos and setting the filter pickers raises SelectedIndexChanged and
        ' ValueChanged events that call datafetch; the flag makes those calls return so the grid
        ' is loaded only once, at the end.
        isLoading = True
        ' Must run first, because ApplyLanguage, the loaders and the company and branch filter all
        ' read these values.
        InitializeSharedData()
        ApplyLanguage()
        LoadPermission()
        themes()
        LoadEmployees()
        LoadLeaveTypes()
        LoadApprovedByUsers()
        LoadStatusDropdowns()
        ' Default filter range runs from the first day of the current month to today.
        filterFrom_picker.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        filterTo_picker.Value = Date.Today
        ' The flag is lowered before clear and datafetch so that both run normally: clear sets the
        ' pickers and days, and datafetch loads the grid once with the default filters.
        isLoading = False
        clear()
        datafetch()
    End Sub

    ''' <summary>
    ''' Sets every label and button caption for Arabic when the session language is AR, and for
    ''' English otherwise. The save caption follows id_number, which is 0 at load, so it reads Save
    ''' until a record is opened.
    ''' </summary>
    Private Sub ApplyLanguage()
        If language = "AR" Then
            Headerlabel.Text = "إدارة إجازات الموظفين"

            Label_employee.Text = "الموظف:"
            Label_leaveType.Text = "نوع الإجازة:"
            Label_startDate.Text = "تاريخ البداية:"
            Label_endDate.Text = "تاريخ النهاية:"
            Label_days.Text = "الأيام:"
            Label_status.Text = "الحالة:"
            Label_appliedDate.Text = "تاريخ الطلب:"
            Label_approvedBy.Text = "المعتمد:"
            Label_reason.Text = "السبب:"
            Label_notes.Text = "ملاحظات:"

            Label_filterStatus.Text = "الحالة:"
            Label_filterEmp.Text = "الموظف:"
            Label_filterFrom.Text = "من:"
            Label_filterTo.Text = "إلى:"
            allDates_check.Text = "كل التواريخ"

            savebtn.Text = If(id_number > 0, "تعديل", "حفظ")
            refresh_btn.Text = "جديد"
            exitbtn.Text = "خروج"

            quickApprove_btn.Text = "اعتماد"
            quickReject_btn.Text = "رفض"

            ' Mirrors the whole form for Arabic; the English branch resets both properties so the
            ' layout stays left-to-right.
            RightToLeft = RightToLeft.Yes
            RightToLeftLayout = True
        Else
            Headerlabel.Text = "Employee Leave Management"

            Label_employee.Text = "Employee:"
            Label_leaveType.Text = "Leave Type:"
            Label_startDate.Text = "Start Date:"
            Label_endDate.Text = "End Date:"
            Label_days.Text = "Days:"
            Label_status.Text = "Status:"
            Label_appliedDate.Text = "Applied Date:"
            Label_approvedBy.Text = "Approved By:"
            Label_reason.Text = "Reason:"
            Label_notes.Text = "Notes:"

            Label_filterStatus.Text = "Status:"
            Label_filterEmp.Text = "Employee:"
            Label_filterFrom.Text = "From:"
            Label_filterTo.Text = "To:"
            allDates_check.Text = "All Dates"

            savebtn.Text = If(id_number > 0, "Update", "Save")
            refresh_btn.Text = "New"
            exitbtn.Text = "Exit"

            quickApprove_btn.Text = "Approve"
            quickReject_btn.Text = "Reject"

            RightToLeft = RightToLeft.No
            RightToLeftLayout = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the stored permission for this screen and enables or disables the save and quick
    ''' approve or reject buttons. Other handlers check the permission again before acting, so these
    ''' states only affect the buttons.
    ''' </summary>
    Private Sub LoadPermission()
        Try
            Dim clsPerm As New ClassPermission()
            userPermission = clsPerm.GetPermission("Employee Leave")

            ' Falls back to a second permission name when the first returns nothing.
            If String.IsNullOrEmpty(userPermission) Then
                userPermission = clsPerm.GetPermission("Leave Management")
            End If

            ' Matching is case-insensitive. "add" allows saving new records but not approve or
            ' reject; "deny" and "read" disable all three buttons.
            Select Case userPermission.Trim().ToLower()
                Case "deny", "read"
                    savebtn.Enabled = False
                    quickApprove_btn.Enabled = False
                    quickReject_btn.Enabled = False
                Case "modify", "full permission"
                    savebtn.Enabled = True
                    quickApprove_btn.Enabled = True
                    quickReject_btn.Enabled = True
                Case "add"
                    savebtn.Enabled = True
                    quickApprove_btn.Enabled = False
                    quickReject_btn.Enabled = False
                ' Any other value, including an empty string when neither lookup returned
                ' anything, enables all three buttons.
                Case Else
                    savebtn.Enabled = True
                    quickApprove_btn.Enabled = True
                    quickReject_btn.Enabled = True
            End Select
        Catch ex As Exception
            ' When the permission lookup throws, the form stores "deny", so the later checks block
            ' saving, editing, deleting and status changes as well.
            userPermission = "deny"
            savebtn.Enabled = False
            quickApprove_btn.Enabled = False
            quickReject_btn.Enabled = False
        End Try
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(refresh_btn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleButton(quickApprove_btn, "primary")
        ClassThemeManager.StyleButton(quickReject_btn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub


    '------------------------Load Employees Combo------------------------------

    Private Sub LoadEmployees()
        Try
            obj.cmd.Parameters.Clear()

            ' Builds the SQL display name. In Arabic each part falls back to its Latin column. In
            ' English missing parts become empty strings, since in SQL Server a NULL joined with +
            ' would otherwise make the whole name NULL.
            Dim fullNameExpr As String
            If language = "AR" Then
                fullNameExpr = "LTRIM(RTRIM(ISNULL([fistname_ar], [fistname]) + ' ' + ISNULL([lastname_ar], [lastname])))"
            Else
                fullNameExpr = "LTRIM(RTRIM(ISNULL([fistname], '') + ' ' + ISNULL([lastname], '')))"
            End If

            ' Lists active employees only (status = 1), shown as employee code, a dash and full
            ' name, with Id as the combo value.
            Dim sqlQuery As String = "SELECT [Id], [employeeId] + ' - ' + " & fullNameExpr & " AS [EmpDisplay] " &
                                     "FROM [employee_master] " &
                                     "WHERE [status] = 1 AND " & GetCompanyBranchFilter("") &
                                     " ORDER BY [employeeId]"

            Dim dtEmp As DataTable = obj.gettable(sqlQuery)
            employee_comb.DataSource = dtEmp
            employee_comb.DisplayMember = "EmpDisplay"
            employee_comb.ValueMember = "Id"
            ' Leaves the editor combo empty so that savebtn_Click's validation forces an explicit
            ' choice.
            employee_comb.SelectedIndex = -1

            ' The filter combo gets a copy with an extra "All" row (Id 0) at index 0. The editor
            ' combo keeps the original table, so the extra row never appears there, and datafetch
            ' reads index 0 as no employee filter.
            Dim dtFilterEmp As DataTable = dtEmp.Copy()
            Dim nullRow As DataRow = dtFilterEmp.NewRow()
            nullRow("Id") = 0
            nullRow("EmpDisplay") = If(language = "AR", "الكل", "All")
            dtFilterEmp.Rows.InsertAt(nullRow, 0)
            filterEmployee_comb.DataSource = dtFilterEmp
            filterEmployee_comb.DisplayMember = "EmpDisplay"
            filterEmployee_comb.ValueMember = "Id"
            filterEmployee_comb.SelectedIndex = 0

        Catch ex As Exception
            MsgBox("Error loading employees: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    '------------------------Load Leave Types Combo------------------------------

    Private Sub LoadLeaveTypes()
        Try
            obj.cmd.Parameters.Clear()

            Dim typeNameExpr As String
            If language = "AR" Then
                ' Shows the leave-type name in the session language and falls back to the other
                ' language when that column is NULL.
                typeNameExpr = "ISNULL([leaveTypes_ar], [leaveTypes_en])"
            Else
                typeNameExpr = "ISNULL([leaveTypes_en], [leaveTypes_ar])"
            End If

            Dim sqlQuery As String = "SELECT [Id], " & typeNameExpr & " AS [TypeName] " &
                                     "FROM [employee_leaveTypes_master] " &
                                     "WHERE [status] = 1 AND " & GetCompanyBranchFilter("") &
                                     " ORDER BY [TypeName]"

            Dim dtTypes As DataTable = obj.gettable(sqlQuery)
            leaveType_comb.DataSource = dtTypes
            leaveType_comb.DisplayMember = "TypeName"
            leaveType_comb.ValueMember = "Id"
            leaveType_comb.SelectedIndex = -1

        Catch ex As Exception
            MsgBox("Error loading leave types: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    '------------------------Load Approved-By Users Combo------------------------------

    Private Sub LoadApprovedByUsers()
        Try
            obj.cmd.Parameters.Clear()

            ' Only users whose status is the text 'Yes' are offered as approvers.
            Dim sqlQuery As String = "SELECT [userID], [Username] " &
                                     "FROM [user_master] " &
                                     "WHERE [status] = 'Yes' AND " & GetCompanyBranchFilter("") &
                                     " ORDER BY [Username]"

            Dim dtUsers As DataTable = obj.gettable(sqlQuery)

            ' Adds a "None" entry with userID 0 at the top. savebtn_Click treats a value of 0 as
            ' no approver and stores NULL.
            Dim nullRow As DataRow = dtUsers.NewRow()
            nullRow("userID") = 0
            nullRow("Username") = If(language = "AR", "-- لا يوجد --", "-- None --")
            dtUsers.Rows.InsertAt(nullRow, 0)

            approvedBy_comb.DataSource = dtUsers
            approvedBy_comb.DisplayMember = "Username"
            approvedBy_comb.ValueMember = "userID"
            approvedBy_comb.SelectedIndex = 0

        Catch ex As Exception
            MsgBox("Error loading approval users: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub


    '-------------------------Load Status Dropdowns------------------------------

    Private Sub LoadStatusDropdowns()
        ' The order of this array sets the combo positions: in status_comb index 0 is Pending,
        ' which clear and getData use as the default.
        Dim statuses As String() = {"Pending", "Approved", "Rejected", "Cancelled"}

        status_comb.Items.Clear()
        filterStatus_comb.Items.Clear()

        ' Add "All" option to filter
        filterStatus_comb.Items.Add(If(language = "AR", "الكل", "All"))

        For Each s As String In statuses
            Dim displayText As String = s
            If language = "AR" Then
                Select Case s
                    Case "Pending" : displayText = "قيد الانتظار"
                    Case "Approved" : displayText = "مقبول"
                    Case "Rejected" : displayText = "مرفوض"
                    Case "Cancelled" : displayText = "ملغي"
                End Select
            End If
            ' Items are stored as display text, Arabic when the language is AR, so saving and
            ' filtering pass them through ToDbStatus to get the stored English value.
            status_comb.Items.Add(displayText)
            filterStatus_comb.Items.Add(displayText)
        Next

        status_comb.SelectedIndex = 0
        filterStatus_comb.SelectedIndex = 0
    End Sub

    '-------------------------Clear Form------------------------------

    Public Sub clear()
        id_number = 0

        startDate_picker.Value = Date.Today
        endDate_picker.Value = Date.Today
        appliedDate_picker.Value = Date.Today

        employee_comb.SelectedIndex = -1
        leaveType_comb.SelectedIndex = -1
        status_comb.SelectedIndex = 0
        approvedBy_comb.SelectedIndex = 0

        days_txt.Text = "1"
        reason_txt.Text = ""
        notes_txt.Text = ""

        ' Restores the Save caption, since getData changed it to Update when a record was opened.
        savebtn.Text = If(language = "AR", "حفظ", "Save")
        employee_comb.Focus()
    End Sub

    '-------------------------Auto-Calculate Days from Date Range------------------------------

    Private Sub CalculateDays()
        If isLoading Then Return

        ' Moves an end date that is earlier than the start up to the start date. That assignment
        ' raises ValueChanged again, and the nested call then computes 1 day.
        If endDate_picker.Value.Date < startDate_picker.Value.Date Then
            endDate_picker.Value = startDate_picker.Value
        End If

        ' Inclusive count, for example a start on the 3rd and an end on the 7th gives 4 days apart
        ' plus 1, so 5. Math.Max keeps the result at least 1.
        Dim totalDays As Integer = Math.Max(1, CInt((endDate_picker.Value.Date - startDate_picker.Value.Date).TotalDays) + 1)
        days_txt.Text = totalDays.ToString()
    End Sub

    ''' <summary>
    ''' Handles both the start and end pickers, so changing either date updates the day count.
    ''' </summary>
    Private Sub startDate_picker_ValueChanged(sender As Object, e As EventArgs) Handles startDate_picker.ValueChanged, endDate_picker.ValueChanged
        CalculateDays()
    End Sub

    '-------------------------Convert Display Status to Database Status------------------------------

    Private Function ToDbStatus(displayStatus As String) As String
        Select Case displayStatus.Trim()
            Case "Pending", "قيد الانتظار" : Return "Pending"
            Case "Approved", "مقبول" : Return "Approved"
            Case "Rejected", "مرفوض" : Return "Rejected"
            Case "Cancelled", "ملغي" : Return "Cancelled"
            Case Else : Return displayStatus.Trim()
        End Select
    End Function

    ''' <summary>
    ''' Reverses ToDbStatus for Arabic sessions. In English, and for unknown values, the stored text
    ''' is returned unchanged.
    ''' </summary>
    Private Function ToDisplayStatus(dbStatus As String) As String
        If language = "AR" Then
            Select Case dbStatus.Trim()
                Case "Pending" : Return "قيد الانتظار"
                Case "Approved" : Return "مقبول"
                Case "Rejected" : Return "مرفوض"
                Case "Cancelled" : Return "ملغي"
                Case Else : Return dbStatus
            End Select
        Else
            Return dbStatus
        End If
    End Function

    '-------------------------Load Grid Data with Filters------------------------------

    Public Sub datafetch()
        If isLoading Then Return

        Try
            obj.cmd.Parameters.Clear()

            Dim empNameExpr As String
            Dim typeNameExpr As String

            If language = "AR" Then
                empNameExpr = "LTRIM(RTRIM(ISNULL(em.[fistname_ar], em.[fistname]) + ' ' + ISNULL(em.[lastname_ar], em.[lastname])))"
                typeNameExpr = "ISNULL(lt.[leaveTypes_ar], lt.[leaveTypes_en])"
            Else
                empNameExpr = "LTRIM(RTRIM(ISNULL(em.[fistname], '') + ' ' + ISNULL(em.[lastname], '')))"
                typeNameExpr = "ISNULL(lt.[leaveTypes_en], lt.[leaveTypes_ar])"
            End If

            ' Only the visible column headers differ by language. Id and the trailing raw key
            ' columns keep their names, so the code that hides columns and reads the Id cell works
            ' in both languages.
            Dim sqlQuery As String = ""
            If language = "AR" Then
                sqlQuery = "SELECT " &
                           "el.[Id], " &
                           "em.[employeeId] AS [الرقم الوظيفي], " &
                           empNameExpr & " AS [اسم الموظف], " &
                           typeNameExpr & " AS [نوع الإجازة], " &
                           "CONVERT(VARCHAR(10), el.[start_date], 120) AS [من تاريخ], " &
                           "CONVERT(VARCHAR(10), el.[end_date], 120) AS [إلى تاريخ], " &
                           "el.[days] AS [الأيام], " &
                           "el.[status] AS [الحالة], " &
                           "CONVERT(VARCHAR(10), el.[applied_date], 120) AS [تاريخ الطلب], " &
                           "ISNULL(um.[Username], '') AS [المعتمد], " &
                           "ISNULL(el.[reason], '') AS [سبب الإجازة], " &
                           "ISNULL(el.[notes], '') AS [ملاحظات], " &
                           "el.[employee], el.[leave_type], el.[approved_by], " &
                           "el.[company], el.[branch] " &
                           "FROM [employee_leave] el " &
                           "INNER JOIN [employee_master] em ON el.[employee] = em.[Id] " &
                           "LEFT JOIN [employee_leaveTypes_master] lt ON el.[leave_type] = lt.[Id] " &
                           "LEFT JOIN [user_master] um ON el.[approved_by] = um.[userID] " &
                           "WHERE " & GetCompanyBranchFilter("el")
            Else
                sqlQuery = "SELECT " &
                           "el.[Id], " &
                           "em.[employeeId] AS [Employee ID], " &
                           empNameExpr & " AS [Employee Name], " &
                           typeNameExpr & " AS [Leave Type], " &
                           "CONVERT(VARCHAR(10), el.[start_date], 120) AS [Start Date], " &
                           "CONVERT(VARCHAR(10), el.[end_date], 120) AS [End Date], " &
                           "el.[days] AS [Days], " &
                           "el.[status] AS [Status], " &
                           "CONVERT(VARCHAR(10), el.[applied_date], 120) AS [Applied Date], " &
                           "ISNULL(um.[Username], '') AS [Approved By], " &
                           "ISNULL(el.[reason], '') AS [Reason], " &
                           "ISNULL(el.[notes], '') AS [Notes], " &
                           "el.[employee], el.[leave_type], el.[approved_by], " &
                           "el.[company], el.[branch] " &
                           "FROM [employee_leave] el " &
                           "INNER JOIN [employee_master] em ON el.[employee] = em.[Id] " &
                           "LEFT JOIN [employee_leaveTypes_master] lt ON el.[leave_type] = lt.[Id] " &
                           "LEFT JOIN [user_master] um ON el.[approved_by] = um.[userID] " &
                           "WHERE " & GetCompanyBranchFilter("el")
            End If

            ' Filters by financial year only when the session value parses to a positive integer;
            ' otherwise rows from all years are listed.
            Dim fyVal As Integer = 0
            If Integer.TryParse(financial_Year, fyVal) AndAlso fyVal > 0 Then
                obj.cmd.Parameters.AddWithValue("@financial_year", fyVal)
                sqlQuery &= " AND el.[financial_year] = @financial_year"
            End If

            ' Index 0 is the "All" row added in LoadEmployees, so filtering starts from index 1,
            ' and only for a positive Id.
            If filterEmployee_comb.SelectedIndex > 0 AndAlso filterEmployee_comb.SelectedValue IsNot Nothing Then
                Dim filterEmpId As Integer = 0
                If Integer.TryParse(filterEmployee_comb.SelectedValue.ToString(), filterEmpId) AndAlso filterEmpId > 0 Then
                    obj.cmd.Parameters.AddWithValue("@filterEmpId", filterEmpId)
                    sqlQuery &= " AND el.[employee] = @filterEmpId"
                End If
            End If

            ' Matches either the English stored value or the displayed text, so rows whose status
            ' was stored in the displayed language also pass the filter.
            If filterStatus_comb.SelectedIndex > 0 Then
                Dim dbStatus As String = ToDbStatus(filterStatus_comb.SelectedItem.ToString())
                obj.cmd.Parameters.AddWithValue("@filterStatus", dbStatus)
                obj.cmd.Parameters.AddWithValue("@filterStatusText", filterStatus_comb.SelectedItem.ToString())
                sqlQuery &= " AND (el.[status] = @filterStatus OR el.[status] = @filterStatusText)"
            End If

            ' Keeps leaves that overlap the filter range, not only those starting inside it. For
            ' example, with a filter from the 1st to the 31st, a leave from the 28th of the
            ' previous month to the 2nd passes, since it starts before the 31st and ends after the
            ' 1st.
            If Not allDates_check.Checked Then
                obj.cmd.Parameters.AddWithValue("@fromDate", filterFrom_picker.Value.ToString("yyyy-MM-dd"))
                obj.cmd.Parameters.AddWithValue("@toDate", filterTo_picker.Value.ToString("yyyy-MM-dd"))
                sqlQuery &= " AND (el.[start_date] <= @toDate AND el.[end_date] >= @fromDate)"
            End If

            ' Wraps the text in % so LIKE finds it anywhere in the employee code, either-language
            ' names, leave type names, reason or notes. An empty or blank box adds no condition.
            Dim searchText As String = search_txt.Text.Trim()
            If Not String.IsNullOrWhiteSpace(searchText) Then
                obj.cmd.Parameters.AddWithValue("@search", "%" & searchText & "%")
                sqlQuery &= " AND (em.[employeeId] LIKE @search " &
                            " OR em.[fistname] LIKE @search " &
                            " OR em.[lastname] LIKE @search " &
                            " OR em.[fistname_ar] LIKE @search " &
                            " OR em.[lastname_ar] LIKE @search " &
                            " OR lt.[leaveTypes_en] LIKE @search " &
                            " OR lt.[leaveTypes_ar] LIKE @search " &
                            " OR el.[reason] LIKE @search " &
                            " OR el.[notes] LIKE @search)"
            End If

            ' Newest leaves first; Id breaks ties between leaves with the same start date.
            sqlQuery &= " ORDER BY el.[start_date] DESC, el.[Id] DESC"

            obj.gettable(sqlQuery)

            ' Reads the result from obj.dt after the gettable call, not from its return value.
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                ' Clears the old binding first so columns from the previous query, including the
                ' other language's headers, are dropped before rebinding.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt

                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)

                ' Hides the raw key columns that the query returns for internal use; only the
                ' display columns stay visible.
                If records_Gridview.Columns.Contains("employee") Then records_Gridview.Columns("employee").Visible = False
                If records_Gridview.Columns.Contains("leave_type") Then records_Gridview.Columns("leave_type").Visible = False
                If records_Gridview.Columns.Contains("approved_by") Then records_Gridview.Columns("approved_by").Visible = False
                If records_Gridview.Columns.Contains("company") Then records_Gridview.Columns("company").Visible = False
                If records_Gridview.Columns.Contains("branch") Then records_Gridview.Columns("branch").Visible = False

                ' Data columns stretch to fill the grid, while the button columns are pinned at 70
                ' pixels so they are not stretched.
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
                ' An empty result unbinds the grid rather than leaving stale rows from the
                ' previous filter.
                records_Gridview.DataSource = Nothing
            End If

        Catch ex As Exception
            MsgBox("Error loading leave data: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    '-------------------------Save / Update Leave Record------------------------------

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' ===== VALIDATIONS =====
            If employee_comb.SelectedValue Is Nothing OrElse employee_comb.SelectedIndex = -1 Then
                MessageBox.Show(If(language = "AR", "يرجى تحديد الموظف", "Please select an employee"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                employee_comb.Focus()
                Return
            End If

            Dim empId As Integer = 0
            ' Rejects a selected value that does not parse to a positive integer.
            If Not Integer.TryParse(employee_comb.SelectedValue.ToString(), empId) OrElse empId <= 0 Then
                MessageBox.Show(If(language = "AR", "يرجى تحديد موظف صالح", "Please select a valid employee"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                employee_comb.Focus()
                Return
            End If

            If leaveType_comb.SelectedValue Is Nothing OrElse leaveType_comb.SelectedIndex = -1 Then
                MessageBox.Show(If(language = "AR", "يرجى تحديد نوع الإجازة", "Please select a leave type"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                leaveType_comb.Focus()
                Return
            End If

            Dim leaveTypeId As Integer = 0
            ' A failed parse leaves 0, which is stored as NULL for leave_type below.
            Integer.TryParse(leaveType_comb.SelectedValue.ToString(), leaveTypeId)

            Dim startD As Date = startDate_picker.Value.Date
            Dim endD As Date = endDate_picker.Value.Date

            If endD < startD Then
                MessageBox.Show(If(language = "AR", "تاريخ النهاية لا يمكن أن يكون قبل تاريخ البداية", "End date cannot be earlier than start date"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                endDate_picker.Focus()
                Return
            End If

            Dim daysVal As Integer = 1
            ' A non-numeric or zero day count is replaced by the inclusive range. For example,
            ' start on the 10th and end on the 12th gives 3, which is also written back to the
            ' box.
            If Not Integer.TryParse(days_txt.Text.Trim(), daysVal) OrElse daysVal < 1 Then
                daysVal = Math.Max(1, CInt((endD - startD).TotalDays) + 1)
                days_txt.Text = daysVal.ToString()
            End If

            ' Defaults to Pending when no status item is selected.
            Dim statusVal As String = "Pending"
            If status_comb.SelectedItem IsNot Nothing Then
                statusVal = ToDbStatus(status_comb.SelectedItem.ToString())
            End If

            ' The applied date keeps the picker's time of day, while start and end use only the
            ' date part.
            Dim appliedVal As Date = appliedDate_picker.Value

            ' Stays DBNull when "None" (0) is chosen or the value does not parse.
            Dim approvedByVal As Object = DBNull.Value
            If approvedBy_comb.SelectedValue IsNot Nothing Then
                Dim abId As Integer = 0
                If Integer.TryParse(approvedBy_comb.SelectedValue.ToString(), abId) AndAlso abId > 0 Then
                    approvedByVal = abId
                End If
            End If

            ' An Approved record with no approver chosen records the current user as approver.
            If statusVal = "Approved" AndAlso approvedByVal Is DBNull.Value Then
                approvedByVal = UserId
            End If

            Dim reasonVal As String = reason_txt.Text.Trim()
            Dim notesVal As String = notes_txt.Text.Trim()

            ' ===== OVERLAP CHECK =====
            If statusVal = "Pending" OrElse statusVal = "Approved" Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@emp", empId)
                ' Excludes the record being edited so it does not conflict with itself; for a new
                ' record id_number is 0.
                obj.cmd.Parameters.AddWithValue("@curId", id_number)
                obj.cmd.Parameters.AddWithValue("@startD", startD)
                obj.cmd.Parameters.AddWithValue("@endD", endD)

                ' Two ranges overlap unless one ends before the other starts, with both ends
                ' inclusive. For example, an existing leave on the 10th–12th and a new one on the
                ' 12th–14th overlap, because neither 14 < 10 nor 12 > 12 holds; a new one on the
                ' 13th–14th does not.
                Dim checkSql As String = "SELECT [Id], [start_date], [end_date], [status] FROM [employee_leave] " &
                                         "WHERE [employee] = @emp AND [Id] <> @curId " &
                                         "AND [status] IN ('Pending', 'Approved') " &
                                         "AND NOT (@endD < [start_date] OR @startD > [end_date]) " &
                                         "AND " & GetCompanyBranchFilter("")

                Dim dtCheck As DataTable = obj.gettable(checkSql)

                If dtCheck IsNot Nothing AndAlso dtCheck.Rows.Count > 0 Then
                    Dim msg As String
                    If language = "AR" Then
                        msg = "الموظف لديه بالفعل إجازة أخرى متداخلة مع هذه الفترة! هل ترغب في المتابعة على أية حال؟"
                    Else
                        msg = "This employee already has an active or pending leave overlapping these dates! Do you want to proceed anyway?"
                    End If

                    ' An overlap is only a warning: answering Yes continues the save, and No stops
                    ' it.
                    If MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Overlap Warning") = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If

            ' Same rule as in the other handlers: an empty permission counts as full permission.
            Dim accessRight As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

            ' New record: any permission other than deny or read may insert.
            If id_number = 0 Then
                If accessRight = "deny" OrElse accessRight = "read" Then
                    MessageBox.Show(If(language = "AR", "ليس لديك صلاحية للحفظ!", "Permission Denied to Save!"), "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())
                    obj.cmd.Parameters.AddWithValue("@employee", empId)
                    obj.cmd.Parameters.AddWithValue("@leave_type", If(leaveTypeId > 0, CObj(leaveTypeId), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@start_date", startD)
                    obj.cmd.Parameters.AddWithValue("@end_date", endD)
                    obj.cmd.Parameters.AddWithValue("@days", daysVal)
                    obj.cmd.Parameters.AddWithValue("@reason", If(Not String.IsNullOrEmpty(reasonVal), CObj(reasonVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@status", statusVal)
                    obj.cmd.Parameters.AddWithValue("@applied_date", appliedVal)
                    obj.cmd.Parameters.AddWithValue("@approved_by", approvedByVal)
                    obj.cmd.Parameters.AddWithValue("@notes", If(Not String.IsNullOrEmpty(notesVal), CObj(notesVal), DBNull.Value))
                    ' The username column stores the current user's numeric id.
                    obj.cmd.Parameters.AddWithValue("@username", UserId)

                    Dim sql As String = "INSERT INTO [employee_leave] " &
                                        "([company], [branch], [financial_year], [employee], [leave_type], " &
                                        "[start_date], [end_date], [days], [reason], [status], " &
                                        "[applied_date], [approved_by], [notes], [username]) " &
                                        "VALUES " &
                                        "(@company, @branch, @financial_year, @employee, @leave_type, " &
                                        "@start_date, @end_date, @days, @reason, @status, " &
                                        "@applied_date, @approved_by, @notes, @username)"
                    obj.execon(sql)

                    ' Clearing first resets id_number to 0, so the reload shows the grid with the
                    ' editor set for a new entry.
                    clear()
                    datafetch()
                End If
            Else
                ' Updates also need more than add permission: only modify, full permission or an
                ' unrecognised value may edit.
                If accessRight = "deny" OrElse accessRight = "read" OrElse accessRight = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@employee", empId)
                    obj.cmd.Parameters.AddWithValue("@leave_type", If(leaveTypeId > 0, CObj(leaveTypeId), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@start_date", startD)
                    obj.cmd.Parameters.AddWithValue("@end_date", endD)
                    obj.cmd.Parameters.AddWithValue("@days", daysVal)
                    obj.cmd.Parameters.AddWithValue("@reason", If(Not String.IsNullOrEmpty(reasonVal), CObj(reasonVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@status", statusVal)
                    obj.cmd.Parameters.AddWithValue("@applied_date", appliedVal)
                    obj.cmd.Parameters.AddWithValue("@approved_by", approvedByVal)
                    obj.cmd.Parameters.AddWithValue("@notes", If(Not String.IsNullOrEmpty(notesVal), CObj(notesVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())

                    ' Company and branch are not changed. The WHERE clause also applies the
                    ' company and branch filter, so an Id from another company or branch updates
                    ' nothing.
                    Dim sql As String = "UPDATE [employee_leave] SET " &
                                        "[employee] = @employee, [leave_type] = @leave_type, " &
                                        "[start_date] = @start_date, [end_date] = @end_date, " &
                                        "[days] = @days, [reason] = @reason, [status] = @status, " &
                                        "[applied_date] = @applied_date, [approved_by] = @approved_by, " &
                                        "[notes] = @notes, [username] = @username, [financial_year] = @financial_year " &
                                        "WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
                    obj.execon(sql)

                    clear()
                    datafetch()
                End If
            End If

        Catch ex As Exception
            MsgBox("Error saving leave record: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    '-------------------------Edit Record------------------------------

    Private Sub EditRecord(rowIndex As Integer)
        ' Opens a grid row in the editor. add, read and deny users are blocked; others get the
        ' row's Id put into id_number and the record loaded by getData.
        If rowIndex < 0 Then Exit Sub
        Dim accessRight As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If accessRight = "deny" OrElse accessRight = "read" OrElse accessRight = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Dim idValue As Object = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idValue IsNot Nothing AndAlso Not IsDBNull(idValue) Then
                ' If the Id cell does not parse, TryParse sets id_number to 0, getData finds no
                ' row and clears the form.
                Integer.TryParse(idValue.ToString(), id_number)
                getData()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error: {0}", ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the grid row's record after confirmation. Only full permission or an unrecognised or
    ''' empty permission may delete; modify is also blocked here.
    ''' </summary>
    Private Sub DeleteRecord(rowIndex As Integer)
        If rowIndex < 0 Then Exit Sub
        Dim accessRight As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If accessRight = "deny" OrElse accessRight = "read" OrElse accessRight = "add" OrElse accessRight = "modify" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Dim idValue As Object = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idValue Is Nothing OrElse IsDBNull(idValue) Then Exit Sub
            Dim deleteId As Integer = 0
            Integer.TryParse(idValue.ToString(), deleteId)
            If deleteId <= 0 Then Exit Sub
            If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", deleteId)
                obj.execon("DELETE FROM [employee_leave] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                ' Resets the editor when the deleted record was the one open, so a later save does
                ' not target a removed Id.
                If deleteId = id_number Then clear()
                datafetch()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error: {0}", ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '-------------------------Get Record for Editing by id_number------------------------------

    Private Sub getData()
        ' Reloads the record for id_number into the editor controls and switches the save caption
        ' to Update. When no row matches under the company and branch filter, the form is cleared
        ' instead.
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)

            Dim dt As DataTable = obj.gettable("SELECT * FROM [employee_leave] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))

            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)
                ' Raised while controls are filled so the picker events do not recompute days and
                ' the stored day count is kept.
                isLoading = True

                If Not IsDBNull(row("employee")) Then employee_comb.SelectedValue = row("employee")
                If Not IsDBNull(row("leave_type")) Then leaveType_comb.SelectedValue = row("leave_type") Else leaveType_comb.SelectedIndex = -1

                If Not IsDBNull(row("start_date")) Then
                    Date.TryParse(row("start_date").ToString(), startDate_picker.Value)
                End If
                If Not IsDBNull(row("end_date")) Then
                    Date.TryParse(row("end_date").ToString(), endDate_picker.Value)
                End If

                days_txt.Text = If(IsDBNull(row("days")), "1", row("days").ToString())

                Dim dbStatus As String = If(IsDBNull(row("status")), "Pending", row("status").ToString())
                Dim displayStatus As String = ToDisplayStatus(dbStatus)
                ' A stored status not in the combo falls back to index 0, Pending.
                If status_comb.Items.Contains(displayStatus) Then status_comb.SelectedItem = displayStatus Else status_comb.SelectedIndex = 0

                If Not IsDBNull(row("applied_date")) Then
                    Date.TryParse(row("applied_date").ToString(), appliedDate_picker.Value)
                End If

                If Not IsDBNull(row("approved_by")) AndAlso row("approved_by") IsNot DBNull.Value Then
                    approvedBy_comb.SelectedValue = row("approved_by")
                Else
                    ' A NULL approver selects the "None" entry.
                    approvedBy_comb.SelectedIndex = 0
                End If

                reason_txt.Text = If(IsDBNull(row("reason")), "", row("reason").ToString())
                notes_txt.Text = If(IsDBNull(row("notes")), "", row("notes").ToString())

                ' Reset before the caption change; the catch below also resets it so a failed load
                ' does not leave recalculation and grid reloads switched off.
                isLoading = False
                savebtn.Text = If(language = "AR", "تعديل", "Update")
            Else
                clear()
            End If
        Catch ex As Exception
            isLoading = False
            MsgBox("Error loading leave record: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    '-------------------------Quick Approve/Reject Buttons------------------------------

    Private Sub quickApprove_btn_Click(sender As Object, e As EventArgs) Handles quickApprove_btn.Click
        QuickUpdateStatus("Approved")
    End Sub

    Private Sub quickReject_btn_Click(sender As Object, e As EventArgs) Handles quickReject_btn.Click
        QuickUpdateStatus("Rejected")
    End Sub

    ''' <summary>
    ''' Sets the status of the first selected grid row to the given value and records the current
    ''' user as approver, for both approve and reject. It uses the same permission rule as editing
    ''' and asks for confirmation before writing.
    ''' </summary>
    Private Sub QuickUpdateStatus(newStatus As String)
        Dim accessRight As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If accessRight = "deny" OrElse accessRight = "read" OrElse accessRight = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If records_Gridview.SelectedRows.Count = 0 Then
            MessageBox.Show(If(language = "AR", "يرجى تحديد طلب إجازة من الجدول أولاً", "Please select a leave record from the grid first"), "Selection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            Dim selectedRow As DataGridViewRow = records_Gridview.SelectedRows(0)
            Dim recId As Integer = 0
            ' A missing or non-numeric Id leaves recId at 0, and the method returns without
            ' writing.
            Integer.TryParse(selectedRow.Cells("Id").Value.ToString(), recId)
            If recId <= 0 Then Exit Sub

            Dim confirmMsg As String
            If language = "AR" Then
                confirmMsg = If(newStatus = "Approved", "هل أنت متأكد من اعتماد طلب الإجازة المحدد؟", "هل أنت متأكد من رفض طلب الإجازة المحدد؟")
            Else
                confirmMsg = If(newStatus = "Approved", "Are you sure you want to approve the selected leave request?", "Are you sure you want to reject the selected leave request?")
            End If

            If MsgBox(confirmMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Status") = MsgBoxResult.Yes Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", recId)
                obj.cmd.Parameters.AddWithValue("@status", newStatus)
                obj.cmd.Parameters.AddWithValue("@approved_by", UserId)

                Dim sql As String = "UPDATE [employee_leave] SET [status] = @status, [approved_by] = @approved_by " &
                                    "WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
                obj.execon(sql)

                ' If the changed record is open in the editor, it is reloaded so the status and
                ' approver shown there match the database.
                If recId = id_number Then getData()
                datafetch()
            End If
        Catch ex As Exception
            MsgBox("Error updating status: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    '-------------------------Grid Cell Events------------------------------

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Dispatches by column name: btn opens the row for editing and delBtn deletes it. Header
        ' clicks (row index -1) are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim buttonName As String = records_Gridview.Columns(e.ColumnIndex).Name
            If buttonName = "btn" Then
                EditRecord(e.RowIndex)
            ElseIf buttonName = "delBtn" Then
                DeleteRecord(e.RowIndex)
            End If
        End If
    End Sub

    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        ' Double-clicking any data cell opens the row, the same as the edit button.
        If e.RowIndex >= 0 Then EditRecord(e.RowIndex)
    End Sub

    '-------------------------Utility Buttons------------------------------

    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        ' The New button only resets the editor; the grid and filters are left as they are.
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    '-------------------------Filter Controls------------------------------

    Private Sub filterStatus_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles filterStatus_comb.SelectedIndexChanged
        ' Each filter change reloads the grid at once. During load these calls return early
        ' because of isLoading.
        datafetch()
    End Sub

    Private Sub filterEmployee_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles filterEmployee_comb.SelectedIndexChanged
        datafetch()
    End Sub

    Private Sub allDates_check_CheckedChanged(sender As Object, e As EventArgs) Handles allDates_check.CheckedChanged
        ' The date pickers are disabled while All Dates is checked, because datafetch then skips
        ' the date condition.
        filterFrom_picker.Enabled = Not allDates_check.Checked
        filterTo_picker.Enabled = Not allDates_check.Checked
        datafetch()
    End Sub

    ''' <summary>
    ''' Handles both filter pickers, so changing either end of the range reloads the grid.
    ''' </summary>
    Private Sub filterFrom_picker_ValueChanged(sender As Object, e As EventArgs) Handles filterFrom_picker.ValueChanged, filterTo_picker.ValueChanged
        datafetch()
    End Sub

    ''' <summary>
    ''' Searches on every keystroke, running one query per change to the text.
    ''' </summary>
    Private Sub search_txt_TextChanged(sender As Object, e As EventArgs) Handles search_txt.TextChanged
        datafetch()
    End Sub

    '-------------------------Keyboard Shortcuts------------------------------

    Private Sub employee_leaveForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape resets the editor to a new entry, through KeyPreview set in Load.
        If e.KeyCode = Keys.Escape Then clear()
    End Sub

End Class
