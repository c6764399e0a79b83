''' <summary>
''' A Windows Forms screen that lists, adds, edits and deletes rows of employee_department_master,
''' limited to the company and branch condition from Class_db_selection. On load it copies session
''' values, sets language and layout direction, enables the save button by permission, styles the
''' controls, resets the inputs and fills the grid. Grid edit clicks and double-clicks call
''' EditRecord, which sets id_number and loads the row through getData; savebtn_Click then runs an
''' UPDATE when id_number is above zero and an INSERT otherwise. Every query here shares the one
''' Class1 instance, so each one first clears obj.cmd.Parameters and then reads its result from
''' obj.dt. After a save or delete, clear and datafetch reset the inputs and reload the list.
''' </summary>
Public Class Employee_department_masterForm

    ''' <summary>
    ''' Shared data-access helper: its command parameters and its dt result table are reused by
    ''' every query in this form, so read obj.dt right after gettable, before another query replaces
    ''' it.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Called after each grid bind in datafetch to add the action columns and hide columns.
    ''' </summary>
    Private buttonsClass As New Class_buttons
    ' Variables
    Dim CompanyId As Integer = 0
    ''' <summary>
    ''' BranchId and CompanyId are written into the company and branch columns of new rows on
    ''' insert.
    ''' </summary>
    Dim BranchId As Integer = 0
    ''' <summary>
    ''' UserId is stored in the username column on insert and update.
    ''' </summary>
    Dim UserId As Integer = 0
    ''' <summary>
    ''' "AR" selects Arabic text and right-to-left layout; any other value gives English.
    ''' </summary>
    Dim language As String = ""
    ''' <summary>
    ''' Filled by LoadPermission; save, edit and delete treat an empty value as "full permission".
    ''' </summary>
    Dim userPermission As String = ""
    ''' <summary>
    ''' 0 means the inputs describe a new record; a positive value is the Id being edited, set by
    ''' EditRecord and reset by clear.
    ''' </summary>
    Dim id_number As Integer = 0

    ' Use Class_db_selection filter helper.
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' CompanyId still 0 is read as "session values not copied yet", so they are loaded first.
        ' The returned condition is appended after WHERE or AND in every query, so it must be a
        ' complete boolean expression; the alias is passed through unchanged.
        If CompanyId = 0 Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Public Sub New()
        InitializeComponent()
        ' Copying session values here means GetCompanyBranchFilter and the fields hold values even
        ' before Load runs.
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Called from the constructor, from Load and lazily from the filter method, so changed session
    ''' values are picked up again on each Load.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub


    ''' <summary>
    ''' Order matters: the language must be set before clear chooses the button text and focus, and
    ''' before datafetch chooses the column headers, which is why datafetch runs last.
    ''' </summary>
    Private Sub department_masterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Ensure form receives key events
        Me.KeyPreview = True
        ' Initialize form settings and variables
        InitializeSharedData()
        ' Apply language and direction settings
        ApplyLanguage()
        ' Set user permission for this form
        LoadPermission()
        ' Styling only; no data or permission state changes here.
        themes()
        ' Resets id_number to 0, so the form opens in new-record mode.
        clear()
        ' Load existing records into the grid
        datafetch()
    End Sub

    ''' <summary>
    ''' The save button label follows id_number: "Update" when a record is loaded, "Save" when
    ''' id_number is 0.
    ''' </summary>
    Private Sub ApplyLanguage()
        If language = "AR" Then
            savebtn.Text = If(id_number > 0, "تعديل", "حفظ")
            refresh_btn.Text = "جديد"
            exitbtn.Text = "خروج"
            Me.RightToLeft = Windows.Forms.RightToLeft.Yes
            Me.RightToLeftLayout = True
        Else
            savebtn.Text = If(id_number > 0, "Update", "Save")
            refresh_btn.Text = "New"
            exitbtn.Text = "Exit"
            Me.RightToLeft = Windows.Forms.RightToLeft.No
            Me.RightToLeftLayout = False
        End If
    End Sub


    ''' <summary>
    ''' Only "deny" and "read" disable saving; "add", "modify", "full permission" and any unknown
    ''' value leave it enabled, because save, edit and delete each check the permission again for
    ''' their own action.
    ''' </summary>
    Private Sub LoadPermission()
        Try
            Dim perm As New ClassPermission()
            userPermission = perm.GetPermission("Department Master")
            Dim currentPermission = userPermission.Trim().ToLower()
            If currentPermission = "deny" OrElse currentPermission = "read" Then
                savebtn.Enabled = False
            ElseIf currentPermission = "modify" OrElse currentPermission = "full permission" Then
                savebtn.Enabled = True
            Else
                savebtn.Enabled = True
            End If
        Catch ex As Exception
            ' Falling back to "deny" makes the later save, edit and delete checks refuse as well.
            userPermission = "deny"
            savebtn.Enabled = False
            MsgBox("Error loading permissions: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(refresh_btn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub


    ' ****** Data fetching *******

    Public Sub datafetch()
        Try
            ' Clearing drops values left by an earlier command, since this query adds none of its
            ' own.
            obj.cmd.Parameters.Clear()

            Dim sql As String = ""
            ' Both branches select the same raw columns, including [Id] and [status], and differ
            ' only in display aliases and status text. The grid's "Id" column is what edit and
            ' delete read. Only the newest 1000 rows by Id are shown.
            If language = "AR" Then
                sql = "SELECT TOP (1000) [Id], [department_name_ar] AS [اسم القسم], [department_name_en] AS [الاسم بالإنجليزية], " &
                      "CASE WHEN [status] = 1 THEN N'نشط' ELSE N'غير نشط' END AS [الحالة], " &
                      "[status], [date], [username] " &
                      "FROM [employee_department_master] " &
                      "WHERE " & GetCompanyBranchFilter("") & " " &
                      "ORDER BY [Id] DESC"
            Else
                sql = "SELECT TOP (1000) [Id], [department_name_en] AS [Department Name (EN)], [department_name_ar] AS [Department Name (AR)], " &
                      "CASE WHEN [status] = 1 THEN 'Active' ELSE 'Inactive' END AS [Status], " &
                      "[status], [date], [username] " &
                      "FROM [employee_department_master] " &
                      "WHERE " & GetCompanyBranchFilter("") & " " &
                      "ORDER BY [Id] DESC"
            End If

            obj.gettable(sql)

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                ' Detaching first makes the grid regenerate its columns from the new table instead
                ' of keeping the old layout.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt

                ' Runs after binding, since each rebind rebuilds the columns.
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)

                ' The raw date and username columns stay in the table but are hidden from view.
                If records_Gridview.Columns.Contains("date") Then records_Gridview.Columns("date").Visible = False
                If records_Gridview.Columns.Contains("username") Then records_Gridview.Columns("username").Visible = False
                If records_Gridview.Columns.Contains("company") Then records_Gridview.Columns("company").Visible = False
                If records_Gridview.Columns.Contains("branch") Then records_Gridview.Columns("branch").Visible = False

                ' Fill spreads the data columns across the grid width; the button columns below
                ' are fixed at 70 pixels so they do not stretch.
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
                ' On an empty or missing result the grid is emptied, so no stale rows remain
                ' clickable.
                records_Gridview.DataSource = Nothing
            End If

        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub


    Public Sub clear()
        ' Setting id_number to 0 makes the next save an INSERT.
        id_number = 0
        Department_nameEn_txt.Text = ""
        Department_nameAr_txt.Text = ""
        ' Default status to True
        statuscheckbox.Checked = True

        ' Focus goes to the name box that matches the interface language.
        If language = "AR" Then
            savebtn.Text = "حفظ"
            Department_nameAr_txt.Focus()
        Else
            savebtn.Text = "Save"
            Department_nameEn_txt.Focus()
        End If
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            Dim nameEn As String = Department_nameEn_txt.Text.Trim()
            Dim nameAr As String = Department_nameAr_txt.Text.Trim()


            ' Only both names blank is rejected; one name is enough.
            If String.IsNullOrWhiteSpace(nameEn) AndAlso String.IsNullOrWhiteSpace(nameAr) Then
                If language = "AR" Then
                    MessageBox.Show("يرجى إدخال اسم القسم ..!!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Department_nameAr_txt.Focus()
                Else
                    MessageBox.Show("Department Name Missing..!!", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Department_nameEn_txt.Focus()
                End If
                Exit Sub
            End If

            ' If one field is empty, use the other
            If String.IsNullOrWhiteSpace(nameEn) Then nameEn = nameAr
            ' Example: English "Sales" with an empty Arabic box stores "Sales" in both name
            ' columns.
            If String.IsNullOrWhiteSpace(nameAr) Then nameAr = nameEn


            ' duplicate check
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
            obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
            ' @currentId leaves the record being edited out of the check, so saving it under its
            ' own name passes. For a new record it is 0, which excludes only an Id of 0.
            obj.cmd.Parameters.AddWithValue("@currentId", id_number)

            ' A match on either name within the company and branch filter blocks the save.
            ' Example: row 5 holds "HR"; a new entry named "HR" is rejected, while editing row 5
            ' and keeping "HR" is allowed.
            obj.gettable("SELECT [Id] FROM [employee_department_master] WHERE ([department_name_en] = @nameEn OR [department_name_ar] = @nameAr) AND [Id] <> @currentId AND " & GetCompanyBranchFilter(""))
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    MessageBox.Show("هذا القسم مسجل بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("This Department already exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Exit Sub
            End If

            Dim statusValue As Integer = If(statuscheckbox.Checked, 1, 0)
            ' An empty permission is treated as full permission.
            Dim currentPermission = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

            If id_number > 0 Then

                ' Updating is refused for "deny", "read" and "add"; "modify", "full permission"
                ' and unknown values may update.
                If currentPermission = "deny" OrElse currentPermission = "read" OrElse currentPermission = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
                    obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
                    obj.cmd.Parameters.AddWithValue("@status", statusValue)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    ' The timestamp is formatted by ClassFormControls.FormatDbDateTime before it
                    ' is stored.
                    obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                    ' The filter is also applied to the UPDATE, so a row outside the current
                    ' company and branch is not changed even if its Id is loaded.
                    obj.execon("UPDATE [employee_department_master] SET [department_name_en] = @nameEn, [department_name_ar] = @nameAr, [status] = @status, [username] = @username, [date] = @date WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                    ' clear runs before datafetch so the form returns to new-record mode before
                    ' the list reloads.
                    clear()
                    datafetch()
                End If
            Else

                ' Inserting needs only "add" or higher; only "deny" and "read" are refused.
                If currentPermission = "deny" OrElse currentPermission = "read" Then
                    MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
                    obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
                    obj.cmd.Parameters.AddWithValue("@status", statusValue)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                    ' Company and branch come from the session values, not from the filter text.
                    obj.execon("INSERT INTO [employee_department_master] ([company], [branch], [department_name_en], [department_name_ar], [date], [username], [status]) VALUES (@company, @branch, @nameEn, @nameAr, @date, @username, @status)")
                    clear()
                    datafetch()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub EditRecord(ByVal rowIndex As Integer)
        Dim currentPermission = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        ' Edit uses the same rule as update in savebtn_Click, so a user who cannot update cannot
        ' load a row either.
        If currentPermission = "deny" OrElse currentPermission = "read" OrElse currentPermission = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Try
            Dim idObj = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idObj IsNot Nothing AndAlso Not IsDBNull(idObj) Then
                ' If parsing fails, TryParse sets id_number to 0 and getData runs with that value.
                Integer.TryParse(idObj.ToString(), id_number)
                getData()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteRecord(ByVal rowIndex As Integer)
        Dim currentPermission = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        ' Deleting is refused for "deny", "read", "add" and "modify", so only "full permission" or
        ' an unknown value may delete.
        If currentPermission = "deny" OrElse currentPermission = "read" OrElse currentPermission = "add" OrElse currentPermission = "modify" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Try
            Dim idObj = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idObj Is Nothing OrElse IsDBNull(idObj) Then Return
            Dim idToDelete As Integer = 0
            Integer.TryParse(idObj.ToString(), idToDelete)
            ' Ids of 0 or below, including unparsable ones, are ignored without a prompt.
            If idToDelete <= 0 Then Return

            If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", idToDelete)
                obj.execon("DELETE FROM [employee_department_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                ' Clearing when the deleted row is the one being edited keeps a later save from
                ' targeting a removed Id.
                If idToDelete = id_number Then clear()
                datafetch()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)

            ' The filter keeps a row from another company or branch from loading even when its Id
            ' is known.
            obj.gettable("SELECT [Id], [department_name_en], [department_name_ar], [status] FROM [employee_department_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                Dim drow = obj.dt.Rows(0)
                Department_nameEn_txt.Text = If(IsDBNull(drow("department_name_en")), "", drow("department_name_en").ToString())
                Department_nameAr_txt.Text = If(IsDBNull(drow("department_name_ar")), "", drow("department_name_ar").ToString())

                Dim statusObj = drow("status")
                If statusObj IsNot Nothing AndAlso Not IsDBNull(statusObj) Then
                    ' The status may come back as "1" or as a Boolean that prints "True", so both
                    ' forms count as active.
                    statuscheckbox.Checked = (statusObj.ToString() = "1" OrElse statusObj.ToString().ToLower() = "true")
                Else
                    ' A null status is shown as active, matching the default in clear.
                    statuscheckbox.Checked = True
                End If

                savebtn.Text = If(language = "AR", "تعديل", "Update")
                If language = "AR" Then
                    Department_nameAr_txt.Focus()
                    Department_nameAr_txt.SelectAll()
                Else
                    Department_nameEn_txt.Focus()
                    Department_nameEn_txt.SelectAll()
                End If
            Else
                ' No matching row (deleted, or outside the filter) returns the form to new-record
                ' mode.
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading department details: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' A header click has RowIndex -1 and is ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
            ' The column name decides the action: "btn" edits and "delBtn" deletes; clicks on any
            ' other column do nothing.
            If colName = "btn" Then EditRecord(e.RowIndex) Else If colName = "delBtn" Then DeleteRecord(e.RowIndex)
        End If
    End Sub

    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        ' A double-click on any data row opens it for editing, subject to the same permission
        ' check.
        If e.RowIndex >= 0 Then EditRecord(e.RowIndex)
    End Sub

    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        clear()
    End Sub


    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub Department_nameEn_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles Department_nameEn_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the Enter from reaching the text box, and Enter moves
            ' focus from the English name to the Arabic name.
            e.SuppressKeyPress = True
            Department_nameAr_txt.Focus()
        End If
    End Sub

    Private Sub Department_nameAr_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles Department_nameAr_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Enter in the Arabic name moves focus to the save button rather than saving directly.
            savebtn.Focus()
        End If
    End Sub

    Private Sub department_masterForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' This form-level handler sees Escape from child controls because Load sets KeyPreview; it
        ' discards unsaved input and leaves edit mode.
        If e.KeyCode = Keys.Escape Then
            clear()
        End If
    End Sub


End Class
