''' <summary>
''' Maintains the company's and branch's leave types, each with an English name, an Arabic name and
''' an active flag, in one data-entry form with a grid of existing records. On load the form copies
''' session values, applies the language and permission, styles the controls, resets the inputs and
''' fills the grid. Clicking a grid button or double-clicking a row goes through EditRecord and
''' getData, which load a record and set id_number. id_number then decides whether savebtn_Click
''' inserts or updates. The Class1 instance obj is shared by every query, so each caller clears its
''' parameters first. The permission string read once at load is checked again inside each action.
''' </summary>
Public Class Employee_leaveTypes_masterForm
    ''' <summary>
    ''' If CompanyId is still 0, the session values are read again before the filter is built. Every
    ''' query in this form appends the result after WHERE or AND and passes an empty alias, so the
    ''' text must stand alone as a condition.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If CompanyId = 0 Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' gettable leaves its result in obj.dt, and callers read it from there afterwards. Parameters
    ''' persist on obj.cmd between calls, which is why each query clears them first.
    ''' </summary>
    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons

    Private CompanyId As Integer = 0
    Private BranchId As Integer = 0
    Private UserId As Integer = 0
    Private language As String = ""
    Private userPermission As String = ""
    ''' <summary>
    ''' 0 means a new record. A positive value is the Id of the record loaded for editing, and it
    ''' switches both the save button caption and the save path to update.
    ''' </summary>
    Dim id_number As Integer = 0

    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub leaveTypes_masterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's KeyDown handler see Escape even while a textbox has focus.
        Me.KeyPreview = True
        ' This repeats the constructor's read, so values set after construction but before the
        ' form is shown are still picked up.
        InitializeSharedData()
        ApplyLanguage()
        LoadPermission()
        themes()
        ' clear runs after ApplyLanguage because it sets the save caption and focus again from the
        ' language.
        clear()
        datafetch()
    End Sub

    Private Sub ApplyLanguage()
        If language = "AR" Then
            Headerlabel.Text = "إدارة أنواع الإجازات"
            Label1.Text = "نوع الإجازة (إنجليزي)"
            Label2.Text = "نوع الإجازة (عربي)"
            statuscheckbox.Text = "الحالة"

            ' At load id_number is still 0, so this shows Save.
            savebtn.Text = If(id_number > 0, "تعديل", "حفظ")
            refresh_btn.Text = "جديد"
            exitbtn.Text = "خروج"

            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
        Else
            Headerlabel.Text = "Leave Types Master"
            Label1.Text = "Leave Types Name En"
            Label2.Text = "Leave Types Name Ar"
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
            Dim p As New ClassPermission()
            userPermission = p.GetPermission("Leave Types Master")
            ' Only deny and read disable saving. Any other text, including add or an unknown
            ' value, enables the button, and the handlers then decide what that level may do.
            Select Case userPermission.Trim().ToLower()
                Case "deny", "read"
                    savebtn.Enabled = False
                Case "modify", "full permission"
                    savebtn.Enabled = True
                Case Else
                    savebtn.Enabled = True
            End Select
        Catch ex As Exception
            ' If the permission cannot be read, the form is treated as deny.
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

    Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim selectQuery As String = ""

            If language = "AR" Then
                ' Only the newest 1000 rows by Id are listed. The raw status column is selected
                ' next to the translated label, and date and username are hidden after binding.
                selectQuery = "SELECT TOP (1000) [Id], [leaveTypes_ar] AS [نوع الإجازة], [leaveTypes_en] AS [الاسم بالإنجليزية], " &
                              "CASE WHEN [status] = 1 THEN N'نشط' ELSE N'غير نشط' END AS [الحالة], [status], [date], [username] " &
                              "FROM [employee_leaveTypes_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [Id] DESC"
            Else
                selectQuery = "SELECT TOP (1000) [Id], [leaveTypes_en] AS [Leave Type (EN)], [leaveTypes_ar] AS [Leave Type (AR)], " &
                              "CASE WHEN [status] = 1 THEN 'Active' ELSE 'Inactive' END AS [Status], [status], [date], [username] " &
                              "FROM [employee_leaveTypes_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [Id] DESC"
            End If

            obj.gettable(selectQuery)

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                ' Unbinding before rebinding lets the columns regenerate from this query's
                ' aliases, which change with the language.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt

                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)

                ' The btn and delBtn columns sized below are the ones
                ' records_Gridview_CellContentClick recognises by name.
                If records_Gridview.Columns.Contains("date") Then
                    records_Gridview.Columns("date").Visible = False
                End If

                If records_Gridview.Columns.Contains("username") Then
                    records_Gridview.Columns("username").Visible = False
                End If
                If records_Gridview.Columns.Contains("company") Then records_Gridview.Columns("company").Visible = False
                If records_Gridview.Columns.Contains("branch") Then records_Gridview.Columns("branch").Visible = False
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
                ' With no rows the grid is emptied, and no button columns are added.
                records_Gridview.DataSource = Nothing
            End If

        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Sub clear()
        ' Resetting id_number to 0 puts the form back into insert mode. New entries default to
        ' active.
        id_number = 0
        leaveTypes_nameEn_txt.Text = ""
        leaveTypes_nameAr_txt.Text = ""
        statuscheckbox.Checked = True

        If language = "AR" Then
            savebtn.Text = "حفظ"
            leaveTypes_nameAr_txt.Focus()
        Else
            savebtn.Text = "Save"
            leaveTypes_nameEn_txt.Focus()
        End If
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            Dim nameEn As String = leaveTypes_nameEn_txt.Text.Trim()
            Dim nameAr As String = leaveTypes_nameAr_txt.Text.Trim()

            ' Validation: at least one name must be entered
            If String.IsNullOrWhiteSpace(nameEn) AndAlso String.IsNullOrWhiteSpace(nameAr) Then
                If language = "AR" Then
                    MessageBox.Show("يرجى إدخال نوع الإجازة ..!!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    leaveTypes_nameAr_txt.Focus()
                Else
                    MessageBox.Show("Leave Type Missing..!!", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    leaveTypes_nameEn_txt.Focus()
                End If
                Return
            Else
                ' When only one name is typed, it fills both columns. For example, "Sick" entered
                ' in English only is saved as "Sick" in English and in Arabic.
                If String.IsNullOrWhiteSpace(nameEn) Then
                    nameEn = nameAr
                End If
                If String.IsNullOrWhiteSpace(nameAr) Then
                    nameAr = nameEn
                End If
            End If

            ' Duplicate Check: leaveTypes_en OR leaveTypes_ar
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
            obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
            obj.cmd.Parameters.AddWithValue("@currentId", id_number)

            ' A match on either name counts as a duplicate. Excluding the current Id lets an
            ' edited record keep its own names, and with id_number 0 no row is excluded unless one
            ' has Id 0.
            obj.gettable("SELECT [Id] FROM [employee_leaveTypes_master] WHERE ([leaveTypes_en] = @nameEn OR [leaveTypes_ar] = @nameAr) AND [Id] <> @currentId AND " & GetCompanyBranchFilter(""))
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    MessageBox.Show("نوع الإجازة هذا مسجل بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("This Leave Type already exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Return
            End If

            Dim statusValue = If(statuscheckbox.Checked, 1, 0)
            ' An empty permission string is treated as full permission here and in EditRecord and
            ' DeleteRecord.
            Dim currentPermission As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

            If id_number > 0 Then
                ' Update
                If Not (currentPermission <> "deny" AndAlso currentPermission <> "read") OrElse currentPermission = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
                    obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
                    obj.cmd.Parameters.AddWithValue("@status", statusValue)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                    ' The company and branch filter limits the update, so an Id outside the
                    ' current scope changes nothing. The username column stores the numeric
                    ' UserId.
                    obj.execon("UPDATE [employee_leaveTypes_master] SET [leaveTypes_en] = @nameEn, [leaveTypes_ar] = @nameAr, [status] = @status, [username] = @username, [date] = @date WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                    clear()
                    datafetch()
                End If
            Else
                ' Insert
                If currentPermission = "deny" OrElse currentPermission = "read" Then
                    MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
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

                    ' A new row takes the company and branch of the current session.
                    obj.execon("INSERT INTO [employee_leaveTypes_master] ([company], [branch], [leaveTypes_en], [leaveTypes_ar], [date], [username], [status]) VALUES (@company, @branch, @nameEn, @nameAr, @date, @username, @status)")
                    clear()
                    datafetch()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub EditRecord(rowIndex As Integer)
        Dim currentPermission As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

        ' Editing needs modify, full permission, an empty string or any other unrecognised value.
        If currentPermission = "deny" OrElse currentPermission = "read" OrElse currentPermission = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            Dim cellValue = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If cellValue IsNot Nothing AndAlso Not IsDBNull(cellValue) Then
                ' If the Id fails to parse, TryParse sets id_number to 0, the insert-mode value,
                ' before getData runs.
                Integer.TryParse(cellValue.ToString(), id_number)
                getData()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteRecord(rowIndex As Integer)
        Dim currentPermission As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

        ' Deleting needs full permission, an empty string or any other value outside these four.
        If currentPermission = "deny" OrElse currentPermission = "read" OrElse currentPermission = "add" OrElse currentPermission = "modify" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            Dim cellValue = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If cellValue IsNot Nothing AndAlso Not IsDBNull(cellValue) Then
                Dim idToDelete As Integer = 0
                Integer.TryParse(cellValue.ToString(), idToDelete)
                If idToDelete > 0 Then
                    If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", idToDelete)
                        obj.execon("DELETE FROM [employee_leaveTypes_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                        ' If the deleted record is the one loaded for editing, the form resets, so
                        ' a later save cannot target a removed Id.
                        If idToDelete = id_number Then clear()
                        datafetch()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)
            ' The lookup is also scoped by company and branch. When no row comes back, clear runs
            ' and id_number returns to 0.
            obj.gettable("SELECT [Id], [leaveTypes_en], [leaveTypes_ar], [status] FROM [employee_leaveTypes_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                Dim dr As DataRow = obj.dt.Rows(0)

                leaveTypes_nameEn_txt.Text = If(IsDBNull(dr("leaveTypes_en")), "", dr("leaveTypes_en").ToString())
                leaveTypes_nameAr_txt.Text = If(IsDBNull(dr("leaveTypes_ar")), "", dr("leaveTypes_ar").ToString())

                Dim statusValue = dr("status")
                If statusValue IsNot Nothing AndAlso Not IsDBNull(statusValue) Then
                    ' Both 1 and true count as active, because a bit column comes back as a
                    ' Boolean whose text is "True".
                    statuscheckbox.Checked = (statusValue.ToString() = "1" OrElse statusValue.ToString().ToLower() = "true")
                Else
                    ' A null status is shown as active, the same default clear uses.
                    statuscheckbox.Checked = True
                End If

                savebtn.Text = If(language = "AR", "تعديل", "Update")

                If language = "AR" Then
                    leaveTypes_nameAr_txt.Focus()
                    leaveTypes_nameAr_txt.SelectAll()
                Else
                    leaveTypes_nameEn_txt.Focus()
                    leaveTypes_nameEn_txt.SelectAll()
                End If
            Else
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading leave type details: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Header cells have index -1, so clicks on them are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
            ' Dispatch goes by column name, so it depends on the button columns keeping the names
            ' btn and delBtn.
            If colName = "btn" Then
                EditRecord(e.RowIndex)
            ElseIf colName = "delBtn" Then
                DeleteRecord(e.RowIndex)
            End If
        End If
    End Sub

    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        ' A double-click anywhere in a data row opens that row for editing, subject to the same
        ' permission check.
        If e.RowIndex < 0 Then Return
        EditRecord(e.RowIndex)
    End Sub

    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub leaveTypes_nameEn_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles leaveTypes_nameEn_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress stops the Enter key from reaching the textbox. Enter moves focus
            ' from the English name to the Arabic name and then to the save button, but it never
            ' saves by itself.
            e.SuppressKeyPress = True
            leaveTypes_nameAr_txt.Focus()
        End If
    End Sub

    Private Sub leaveTypes_nameAr_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles leaveTypes_nameAr_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            savebtn.Focus()
        End If
    End Sub

    Private Sub leaveTypes_masterForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape only clears the inputs and returns to insert mode. It does not close the form.
        If e.KeyCode = Keys.Escape Then
            clear()
        End If
    End Sub
End Class
