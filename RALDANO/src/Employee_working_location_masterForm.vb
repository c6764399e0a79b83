''' <summary>
''' Maintains the list of working locations for the current company and branch. The grid shows up to
''' 1000 rows, newest Id first. A row's edit button or a double-click loads that row into the two
''' name boxes. The save button then inserts or updates, depending on whether id_number is zero.
''' Session values (user, language, company, branch) are copied into fields before any query, and
''' every read, update and delete adds the company/branch filter. Load runs language, permission,
''' theme, clear and fetch in that order, so captions and the save button's enabled state are set
''' before data appears.
''' </summary>
Public Class Employee_working_location_masterForm
    ''' <summary>
    ''' Shared by every query and command in the form. Each use clears its parameters first so
    ''' values from the previous statement are not carried into the next one.
    ''' </summary>
    Dim obj As New Class1
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        ' The filter can be asked for while CompanyId is still 0, so session values are loaded on
        ' demand first. The returned text comes from Class_db_selection, with the alias passed
        ' through unchanged.
        If CompanyId = 0 Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private buttonsClass As New Class_buttons
    Private CompanyId As Integer = 0
    Private BranchId As Integer = 0
    Private UserId As Integer = 0
    Private language As String = ""
    Private userPermission As String = ""
    ''' <summary>
    ''' Id of the record loaded for editing; 0 means a new record. It decides the Save/Update
    ''' caption and which branch savebtn_Click takes. DeleteRecord compares against it to know
    ''' whether the loaded record was removed.
    ''' </summary>
    Private id_number As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' Copied here so the fields hold session values even before Load. Load copies them again.
        InitializeSharedData()
    End Sub

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    Private Sub working_location_masterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lets the form-level KeyDown handler see Escape even while a text box has focus.
        Me.KeyPreview = True
        InitializeSharedData()
        ApplyLanguage()
        LoadPermission()
        themes()
        clear()
        datafetch()
    End Sub

    Private Sub ApplyLanguage()
        ' Only the exact value "AR" switches to Arabic text and right-to-left layout. Any other
        ' value, including empty, gives English. The save caption follows id_number in both
        ' languages.
        If language = "AR" Then
            Headerlabel.Text = "إدارة مواقع العمل"
            Label1.Text = "اسم موقع العمل (إنجليزي)"
            Label2.Text = "اسم موقع العمل (عربي)"
            statuscheckbox.Text = "الحالة"
            savebtn.Text = If(id_number > 0, "تعديل", "حفظ")
            refresh_btn.Text = "جديد"
            exitbtn.Text = "خروج"
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
        Else
            Headerlabel.Text = "Working Location Master"
            Label1.Text = "Working Location Name En"
            Label2.Text = "Working Location Name Ar"
            statuscheckbox.Text = "Status"
            savebtn.Text = If(id_number > 0, "Update", "Save")
            refresh_btn.Text = "New"
            exitbtn.Text = "Exit"
            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
        End If
    End Sub

    Private Sub LoadPermission()
        Try
            Dim classPermission As New ClassPermission()
            userPermission = classPermission.GetPermission("Working Location Master")
            ' Matching ignores case and surrounding spaces. "deny" and "read" disable saving,
            ' while every other value, including unknown ones, leaves it enabled. Finer limits are
            ' applied per action in edit, delete and save.
            Select Case userPermission.Trim().ToLower()
                Case "deny", "read"
                    savebtn.Enabled = False
                Case "modify", "full permission"
                    savebtn.Enabled = True
                Case Else
                    savebtn.Enabled = True
            End Select
        Catch ex As Exception
            ' A failure reading the permission falls back to "deny". Edit, delete and save all
            ' refuse "deny", so they are blocked as well.
            userPermission = "deny"
            savebtn.Enabled = False
        End Try
    End Sub


    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(refresh_btn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub


    ' Fetch data
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()

            Dim sql As String = ""
            If language = "AR" Then
                ' The Arabic query lists the Arabic name first and uses Arabic headers. Both
                ' queries keep the raw status column beside its text label and return the newest
                ' 1000 rows by Id.
                sql = "SELECT TOP (1000) [Id], [workingLocation_ar] AS [موقع العمل], [workingLocation_en] AS [الاسم بالإنجليزية], " &
                  "CASE WHEN [status] = 1 THEN N'نشط' ELSE N'غير نشط' END AS [الحالة], [status], [date], [username] " &
                  "FROM [employee_working_location_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [Id] DESC"
            Else
                sql = "SELECT TOP (1000) [Id], [workingLocation_en] AS [Working Location (EN)], [workingLocation_ar] AS [Working Location (AR)], " &
                  "CASE WHEN [status] = 1 THEN 'Active' ELSE 'Inactive' END AS [Status], [status], [date], [username] " &
                  "FROM [employee_working_location_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [Id] DESC"
            End If

            obj.gettable(sql)

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                ' Unbinding before rebinding makes the grid rebuild its columns from the new
                ' table.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()

                records_Gridview.DataSource = obj.dt
                ' Columns named btn and delBtn are what the click handler dispatches on; when
                ' present, they are sized further down.
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
                If records_Gridview.Columns.Contains("date") Then
                    records_Gridview.Columns("date").Visible = False
                End If

                If records_Gridview.Columns.Contains("username") Then
                    records_Gridview.Columns("username").Visible = False
                End If

                If records_Gridview.Columns.Contains("company") Then
                    records_Gridview.Columns("company").Visible = False
                End If

                If records_Gridview.Columns.Contains("branch") Then
                    records_Gridview.Columns("branch").Visible = False
                End If

                ' Fill stretches every column to the grid width. The two button columns opt out
                ' below and get a fixed 70 pixels.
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
                ' With no rows, the grid is unbound so rows from an earlier fetch do not stay
                ' visible.
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    Private Sub EditRecord(ByVal rowIndex As Integer)
        ' An empty permission is treated as full permission. "add" may create records but not edit
        ' them.
        Dim permissionCheck As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If permissionCheck = "deny" OrElse permissionCheck = "read" OrElse permissionCheck = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Try
            Dim idValue = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idValue IsNot Nothing AndAlso Not IsDBNull(idValue) Then
                ' TryParse writes 0 on failure, which leaves id_number at the new-record value
                ' before getData runs.
                Integer.TryParse(idValue.ToString(), id_number)
                getData()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteRecord(ByVal rowIndex As Integer)
        Dim permissionCheck As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        ' Delete is stricter than edit: "modify" is refused too. Only full permission, an empty
        ' value or an unrecognised value reaches the delete.
        If permissionCheck = "deny" OrElse permissionCheck = "read" OrElse permissionCheck = "add" OrElse permissionCheck = "modify" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Try
            Dim idValue = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idValue Is Nothing OrElse IsDBNull(idValue) Then Return

            Dim actualId As Integer = 0
            Integer.TryParse(idValue.ToString(), actualId)

            If actualId <= 0 Then Return

            If MsgBox(Class_MessageHelper.DeleteMessage, vbOKCancel, "Confirm") = MsgBoxResult.Ok Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", actualId)
                ' The company/branch filter keeps a matching Id from deleting a row that belongs
                ' to another company or branch.
                obj.execon("DELETE FROM [employee_working_location_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))

                ' If the deleted row was loaded in the form, reset it so a later save inserts
                ' instead of updating a removed Id.
                If actualId = id_number Then
                    clear()
                End If

                datafetch()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Clear form
    Public Sub clear()
        ' Returning id_number to 0 puts saving back into insert mode. New records default to
        ' active.
        id_number = 0

        working_location_nameEn_txt.Text = ""
        working_location_nameAr_txt.Text = ""
        statuscheckbox.Checked = True

        ' Focus goes to the name box that matches the interface language.
        If language = "AR" Then
            savebtn.Text = "حفظ"
            working_location_nameAr_txt.Focus()
        Else
            savebtn.Text = "Save"
            working_location_nameEn_txt.Focus()
        End If
    End Sub

    ' Insert or Update
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            Dim nameEn As String = working_location_nameEn_txt.Text.Trim()
            Dim nameAr As String = working_location_nameAr_txt.Text.Trim()


            ' The save is rejected only when both names are blank; either one alone is enough.
            If String.IsNullOrWhiteSpace(nameEn) AndAlso String.IsNullOrWhiteSpace(nameAr) Then
                If language = "AR" Then
                    MessageBox.Show("يرجى إدخال اسم موقع العمل ..!!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    working_location_nameAr_txt.Focus()
                Else
                    MessageBox.Show("Working Location Name Missing..!!", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    working_location_nameEn_txt.Focus()
                End If
                Return
            End If


            ' A missing name is copied from the other. For example, English "Warehouse" with a
            ' blank Arabic box stores "Warehouse" in both columns.
            If String.IsNullOrWhiteSpace(nameEn) Then nameEn = nameAr
            If String.IsNullOrWhiteSpace(nameAr) Then nameAr = nameEn


            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
            obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
            obj.cmd.Parameters.AddWithValue("@currentId", id_number)

            ' The save is blocked if another row in the same company and branch has the same
            ' English name or the same Arabic name. Excluding @currentId lets an update keep its
            ' own names; for a new record the value is 0.
            obj.gettable("SELECT [Id] FROM [employee_working_location_master] WHERE ([workingLocation_en] = @nameEn OR [workingLocation_ar] = @nameAr) AND [Id] <> @currentId AND " & GetCompanyBranchFilter(""))
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    MessageBox.Show("موقع العمل هذا مسجل بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("This Working Location already exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Return
            End If

            ' The check box maps to 1 or 0, which datafetch shows as Active or Inactive.
            Dim statusValue As Integer = If(statuscheckbox.Checked, 1, 0)
            Dim permissionCheck As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

            ' Permission is checked only after the duplicate test. A refused user can therefore
            ' see the duplicate message first.
            If id_number > 0 Then
                If permissionCheck = "deny" OrElse permissionCheck = "read" OrElse permissionCheck = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If

                If MsgBox(Class_MessageHelper.updateMessage, vbOKCancel, "Confirm") = MsgBoxResult.Ok Then
                    ' Parameters are rebuilt because the duplicate check's set is still attached
                    ' to the shared command.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
                    obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
                    obj.cmd.Parameters.AddWithValue("@status", statusValue)
                    ' The username column receives the numeric UserId from the session.
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                    obj.execon("UPDATE [employee_working_location_master] SET [workingLocation_en] = @nameEn, [workingLocation_ar] = @nameAr, [status] = @status, [username] = @username, [date] = @date WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                    clear()
                    datafetch()
                End If
            Else
                ' Adding is allowed for "add" and "modify", unlike editing, which refuses "add".
                If permissionCheck = "deny" OrElse permissionCheck = "read" Then
                    MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If

                If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    ' Company and branch come from the session fields rather than the filter text.
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
                    obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
                    obj.cmd.Parameters.AddWithValue("@status", statusValue)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                    obj.execon("INSERT INTO [employee_working_location_master] ([company], [branch], [workingLocation_en], [workingLocation_ar], [date], [username], [status]) VALUES (@company, @branch, @nameEn, @nameAr, @date, @username, @status)")

                    clear()
                    datafetch()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)
            ' Values are reread from the database under the company/branch filter rather than
            ' taken from the grid cells.
            obj.gettable("SELECT [Id], [workingLocation_en], [workingLocation_ar], [status] FROM [employee_working_location_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)
                working_location_nameEn_txt.Text = If(IsDBNull(row("workingLocation_en")), "", row("workingLocation_en").ToString())
                working_location_nameAr_txt.Text = If(IsDBNull(row("workingLocation_ar")), "", row("workingLocation_ar").ToString())

                Dim statusValue = row("status")
                If statusValue IsNot Nothing AndAlso Not IsDBNull(statusValue) Then
                    ' "1" and "true" both count as active. This covers an integer status or one
                    ' whose text form is a boolean.
                    statuscheckbox.Checked = (statusValue.ToString() = "1" OrElse statusValue.ToString().ToLower() = "true")
                Else
                    ' A null status is shown as active, the same default clear uses.
                    statuscheckbox.Checked = True
                End If

                savebtn.Text = If(language = "AR", "تعديل", "Update")

                If language = "AR" Then
                    working_location_nameAr_txt.Focus()
                    working_location_nameAr_txt.SelectAll()
                Else
                    working_location_nameEn_txt.Focus()
                    working_location_nameEn_txt.SelectAll()
                End If
            Else
                ' With no matching row, the form returns to new-record mode.
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading working location details: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Header clicks arrive with index -1 and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return

        Dim columnName As String = records_Gridview.Columns(e.ColumnIndex).Name

        If columnName = "btn" Then
            EditRecord(e.RowIndex)
        ElseIf columnName = "delBtn" Then
            DeleteRecord(e.RowIndex)
        End If
    End Sub

    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        ' A double-click on any cell of a data row opens it for editing, whatever the column.
        If e.RowIndex < 0 Then Return
        EditRecord(e.RowIndex)
    End Sub

    ' Refresh Button Click
    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        clear()
    End Sub

    ' Exit Button Click
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub


    Private Sub working_location_nameEn_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles working_location_nameEn_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps Enter from reaching the text box. Enter then walks the
            ' cursor from the English box to the Arabic box to the save button.
            e.SuppressKeyPress = True
            working_location_nameAr_txt.Focus()
        End If
    End Sub

    Private Sub working_location_nameAr_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles working_location_nameAr_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            savebtn.Focus()
        End If
    End Sub

    Private Sub working_location_masterForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape discards the loaded values and returns to a new record, because KeyPreview routes
        ' the key here first.
        If (e.KeyCode = Keys.Escape) Then
            clear()
        End If
    End Sub
End Class
