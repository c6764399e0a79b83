''' <summary>
''' Maintains sub-category records, each an English name, an Arabic name and an active flag, for the
''' current company and branch, against SQL Server when the selected server equals the default one
''' and PostgreSQL otherwise. The Load handler picks the late-bound data object obj, reads the
''' permission level, computes the next id through new_code and fills the grid through datafetch.
''' The field id_number carries the record number between calls: new_code sets it to the next free
''' id, and a grid Edit click sets it to the clicked row's id. savebtn_Click updates when that id
''' matches a row and inserts otherwise. Every query clears the shared obj.cmd parameters before
''' adding its own, and each confirmed save or delete ends by clearing the inputs, recomputing
''' id_number and reloading the grid.
''' </summary>
Public Class SubCategoryForm
    ''' <summary>
    ''' Late-bound to either obj_sqlExpress or obj_postgres in the Load handler. All queries go
    ''' through its cmd, gettable, dt and execon members, so it must be set before new_code or
    ''' datafetch runs.
    ''' </summary>
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim CompanyId As Integer
    Dim BranchId As Integer
    Dim UserId As Integer
    Dim UserName As String
    Dim Language As String
    Dim MainFormShared As Form

    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords

    ''' <summary>
    ''' Record number the next save targets: the next free id after new_code, the clicked row's id
    ''' after an Edit click, or 0 after a save or delete until new_code runs again.
    ''' </summary>
    Dim id_number As Integer
    ''' <summary>
    ''' Permission text read in LoadPermission. The grid and PostgreSQL save checks trim and
    ''' lowercase it and treat an empty value as full permission.
    ''' </summary>
    Dim userPermission As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If CompanyId = 0 Then
            InitializeSharedData()
        End If

        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Public Sub New()
        InitializeComponent()
        ' Fills the ids, user and language as soon as the form is constructed, so
        ' GetCompanyBranchFilter has values even before Load runs.
        InitializeSharedData()
    End Sub

    Private Sub InitializeSharedData()
        ' Just read from class - NO InfoClass call needed
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        Language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm

        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    Private Sub SubCategoryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Get shared data from class
            UserId = Class_sharedData.UserId
            UserName = Class_sharedData.Username
            Language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id

            ' The same comparison of selected and default server picks the SQL Server dialect
            ' throughout the class; any other selection uses PostgreSQL.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If


            ' Order matters: the data object is set first, and new_code runs before datafetch. If
            ' new_code rethrows, the Catch below shows the message and the grid stays unfilled.
            LoadPermission()
            themes()
            new_code()
            datafetch()
            If Language = "AR" Then
                Me.ActiveControl = SubCategory_nameAr_txt
            Else
                Me.ActiveControl = SubCategory_nameEn_txt
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub LoadPermission()

        Dim permissionsClass As Object

        ' The permission class is picked to match the active database, just like obj.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            permissionsClass = New ClassPermission()
        Else
            permissionsClass = New ClassPermissionPostgresql()
        End If

        ' The permission name queried is the category one, and an empty result is requested once
        ' more before it is used.
        userPermission = permissionsClass.GetPermission("Category Master")
        If String.IsNullOrEmpty(userPermission) Then
            userPermission = permissionsClass.GetPermission("Category Master")
        End If

        ' Set UI based on permissions
        Select Case userPermission
            ' Matching here is exact and case-sensitive, and any other value, empty included,
            ' leaves save enabled. The edit and add checks in the click handlers compare the
            ' trimmed, lowercased text instead.
            Case "deny", "read"
                ' User cannot add, so disable save button
                savebtn.Enabled = False

            Case "modify", "full permission"
                ' User can add, modify is handled in savebtn logic
                savebtn.Enabled = True

            Case Else
                savebtn.Enabled = True
        End Select
    End Sub

    Private Sub themes()
        ' Apply styles with explicit theme types
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub
    ''' <summary>
    ''' Computes the next id as one more than the highest id for the current company and branch, and
    ''' stores it in id_number. It rethrows on failure, so callers stop at that point.
    ''' </summary>
    Private Sub new_code()
        Try
            obj.cmd.Parameters.Clear()

            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)

            ' On an empty table SQL Server's MAX returns NULL, which the check below turns into 1.
            ' PostgreSQL's COALESCE returns 0 instead, which becomes 0 + 1 = 1.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT MAX(CAST(id AS INT)) FROM [Sub_Category_master] WHERE " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT COALESCE(MAX(id), 0) FROM public.sub_category_master WHERE " & GetCompanyBranchFilter(""))
            End If

            ' Example: a highest id of 7 gives id_number 8. A value that fails to parse leaves
            ' maxId at 0 and gives 1. A maximum of Integer.MaxValue makes CInt throw
            ' OverflowException, which the Catch handles like a query failure.
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) AndAlso obj.dt.Rows(0)(0).ToString() <> "" Then
                Dim maxId As Long = 0
                Long.TryParse(obj.dt.Rows(0)(0).ToString(), maxId)
                id_number = CInt(maxId + 1)
            Else
                id_number = 1
            End If

        Catch ex As Exception
            ' Any query failure leaves id_number at 0, which matches no row, and is passed on to
            ' the caller, so no save updates row 1 with it.
            id_number = 0
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads all sub-categories of the current company and branch in id order. The name in the
    ''' user's language comes right after id and the other language third, with headers aliased in
    ''' both languages.
    ''' </summary>
    Public Sub datafetch()
        Try

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)

            Dim sql As String = ""

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If Language = "AR" Then
                    sql = "SELECT [id], [Sub_category_nameAR] AS [اسم الفئة الفرعية], [Sub_category_nameEN] AS [Sub Category Name] FROM [Sub_Category_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [id]"
                Else
                    sql = "SELECT [id], [Sub_category_nameEN] AS [Sub Category Name], [Sub_category_nameAR] AS [اسم الفئة الفرعية] FROM [Sub_Category_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [id]"
                End If
            Else
                If Language = "AR" Then
                    sql = "SELECT id, sub_category_name_ar AS ""اسم الفئة الفرعية"", sub_category_name_en AS ""Sub Category Name"" FROM public.sub_category_master WHERE " & GetCompanyBranchFilter("") & " ORDER BY id"
                Else
                    sql = "SELECT id, sub_category_name_en AS ""Sub Category Name"", sub_category_name_ar AS ""اسم الفئة الفرعية"" FROM public.sub_category_master WHERE " & GetCompanyBranchFilter("") & " ORDER BY id"
                End If
            End If

            obj.gettable(sql)

            ' Check if we have data
            If obj.dt.Rows.Count > 0 Then
                ' The grid is unbound and refreshed before rebinding, so the previous table is
                ' detached before the new one is attached.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()

                ' Assign data directly from the database
                records_Gridview.DataSource = obj.dt

                ' Button and hidden-column setup only runs when there are rows. On an empty result
                ' the grid is simply unbound.
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
            Else
                records_Gridview.DataSource = Nothing

            End If

        Catch ex As Exception
            ' Errors are reported here and not rethrown.
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.OkOnly, "Data Fetch Error")
        End Try
    End Sub
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Save needs at least one name. If only one is given, the other language copies it
            ' below.
            If SubCategory_nameEn_txt.Text.Trim() = "" AndAlso SubCategory_nameAr_txt.Text.Trim() = "" Then
                If Language = "AR" Then
                    MessageBox.Show("الرجاء إدخال اسم الفئة الفرعية..!!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("Sub Category Name Missing..!!", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                If Language = "AR" Then
                    SubCategory_nameAr_txt.Focus()
                Else
                    SubCategory_nameEn_txt.Focus()
                End If
                Exit Sub
            End If

            ' Example: English "Tools" with the Arabic box blank saves "Tools" in both columns.
            ' With both filled, each keeps its own trimmed text.
            Dim SubCategory_nameEn As String = If(SubCategory_nameEn_txt.Text.Trim() = "", SubCategory_nameAr_txt.Text.Trim(), SubCategory_nameEn_txt.Text.Trim())
            Dim SubCategory_nameAr As String = If(SubCategory_nameAr_txt.Text.Trim() = "", SubCategory_nameEn_txt.Text.Trim(), SubCategory_nameAr_txt.Text.Trim())

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' SQL Server


                Dim SubCategoryStatus As Integer
                ' SQL Server stores status as 0 or 1, while the PostgreSQL branch below passes the
                ' checkbox Boolean directly.
                If statuscheckbox.Checked = False Then
                    SubCategoryStatus = 0
                Else
                    SubCategoryStatus = 1
                End If
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@sub_category_en", SubCategory_nameEn)
                obj.cmd.Parameters.AddWithValue("@sub_category_ar", SubCategory_nameAr)
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                obj.cmd.Parameters.AddWithValue("@currentId", id_number)

                ' Check for duplicate name in same company but different id
                obj.gettable("SELECT id FROM [Sub_Category_master] WHERE (Sub_category_nameEN = @sub_category_en OR Sub_category_nameAR = @sub_category_ar) AND " & GetCompanyBranchFilter("") & " AND id <> @currentId")

                ' A match on either name in another record of this company and branch blocks the
                ' save. Excluding @currentId lets a record being edited keep its own names.
                If obj.dt.Rows.Count > 0 Then

                    If Language = "AR" Then
                        MessageBox.Show("هذا العنصر موجود بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        MessageBox.Show("This Item Already Exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Exit Sub
                End If

                ' Check if record exists in current company/branch
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", id_number)
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)

                ' Whether a row with id_number exists decides between update and insert: after an
                ' Edit click it does, and after new_code it normally does not.
                obj.gettable("SELECT id FROM [Sub_Category_master] WHERE id = @id AND " & GetCompanyBranchFilter(""))

                If obj.dt.Rows.Count > 0 Then
                    ' Cancelling leaves the inputs and id_number untouched, but the grid is still
                    ' reloaded at the end.
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", id_number)
                        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                        obj.cmd.Parameters.AddWithValue("@Sub_category_nameEN", SubCategory_nameEn)
                        obj.cmd.Parameters.AddWithValue("@Sub_category_nameAR", SubCategory_nameAr)
                        obj.cmd.Parameters.AddWithValue("@status", SubCategoryStatus)
                        obj.cmd.Parameters.AddWithValue("@username", UserId)
                        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                        ' Only the names, status, user and edited date change. The company and
                        ' branch filter keeps the update within the current scope.
                        obj.execon("UPDATE [Sub_Category_master] SET [Sub_category_nameEN] = @Sub_category_nameEN, [Sub_category_nameAR] = @Sub_category_nameAR, [status] = @status, [username] = @username, [editeddate] = @editeddate WHERE [id] = @id AND " & GetCompanyBranchFilter(""))
                        ' Clearing the names, resetting status to active and recomputing the id
                        ' prepare the form for a new entry.
                        id_number = 0
                        SubCategory_nameEn_txt.Text = ""
                        SubCategory_nameAr_txt.Text = ""
                        statuscheckbox.Checked = True
                        If Language = "AR" Then
                            ActiveControl = SubCategory_nameAr_txt
                        Else
                            ActiveControl = SubCategory_nameEn_txt
                        End If
                        new_code()
                    End If
                Else
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' The next id is recomputed just before inserting, so rows added since the
                        ' last computation are counted. Example: the form held 8, a row 8 was
                        ' added meanwhile, and the insert uses 9. If this throws, the insert is
                        ' skipped.
                        new_code()
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", id_number)
                        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                        obj.cmd.Parameters.AddWithValue("@Sub_category_nameEN", SubCategory_nameEn)
                        obj.cmd.Parameters.AddWithValue("@Sub_category_nameAR", SubCategory_nameAr)
                        obj.cmd.Parameters.AddWithValue("@status", SubCategoryStatus)
                        obj.cmd.Parameters.AddWithValue("@username", UserId)
                        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                        ' The id, company and branch are written explicitly. The username column
                        ' receives UserId, and both dates receive the same formatted current time.
                        obj.execon("INSERT INTO [Sub_Category_master] ([id], [company], [branch], [Sub_category_nameEN], [Sub_category_nameAR], [status], [username], [editeddate], [date]) VALUES (@id, @company, @branch, @Sub_category_nameEN, @Sub_category_nameAR, @status, @username, @editeddate, @date)")

                        id_number = 0
                        SubCategory_nameEn_txt.Text = ""
                        SubCategory_nameAr_txt.Text = ""
                        statuscheckbox.Checked = True
                        If Language = "AR" Then
                            ActiveControl = SubCategory_nameAr_txt
                        Else
                            ActiveControl = SubCategory_nameEn_txt
                        End If
                        new_code()

                    End If
                End If
            Else

                ' PostgreSQL branch: names are compared through LOWER, so "Shoes" blocks "shoes".
                ' The result here is taken from gettable's return value rather than obj.dt.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@sub_category_en", SubCategory_nameEn)
                obj.cmd.Parameters.AddWithValue("@sub_category_ar", SubCategory_nameAr)
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                obj.cmd.Parameters.AddWithValue("@currentId", id_number)

                ' Check for duplicate name in same company but different id
                Dim existingItem As System.Data.DataTable = obj.gettable("SELECT id FROM public.sub_category_master WHERE (LOWER(sub_category_name_en) = LOWER(@sub_category_en) OR LOWER(sub_category_name_ar) = LOWER(@sub_category_ar)) AND " & GetCompanyBranchFilter("") & " AND id <> @currentId")

                If existingItem.Rows.Count > 0 Then

                    If Language = "AR" Then
                        MessageBox.Show("هذا العنصر موجود بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("This Item Already Exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    Exit Sub
                End If
                Dim editAllowed As Boolean = False
                Dim existing As System.Data.DataTable

                ' An id_number of 0, as after a save or a failed id computation, skips the lookup
                ' and leads to an insert.
                If (id_number) > 0 Then
                    ' Check if record belongs to current company/branch
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)

                    ' Verify record exists in current company/branch
                    existing = obj.gettable("SELECT id FROM public.sub_category_master WHERE id = @id AND " & GetCompanyBranchFilter(""))

                    If existing.Rows.Count > 0 Then
                        editAllowed = True
                    End If
                End If

                ' Editing an existing record is refused for deny, read and add after trimming and
                ' lowercasing. Example: " Add " becomes "add", is refused here, but could still
                ' insert in the branch below.
                If editAllowed Then
                    Dim permission As String
                    If Not String.IsNullOrEmpty(userPermission) Then
                        permission = userPermission.Trim().ToLower()
                    Else
                        permission = "full permission"
                    End If

                    If permission = "deny" OrElse permission = "read" OrElse permission = "add" Then
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", id_number)
                        obj.cmd.Parameters.AddWithValue("@sub_category_en", SubCategory_nameEn)
                        obj.cmd.Parameters.AddWithValue("@sub_category_ar", SubCategory_nameAr)
                        obj.cmd.Parameters.AddWithValue("@status", statuscheckbox.Checked)
                        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                        ' Only the names and status change here; the user and date columns keep
                        ' their stored values.
                        obj.execon("UPDATE public.sub_category_master SET sub_category_name_en = @sub_category_en, sub_category_name_ar = @sub_category_ar, status = @status WHERE id = @id AND " & GetCompanyBranchFilter(""))
                        id_number = 0
                        SubCategory_nameEn_txt.Text = ""
                        SubCategory_nameAr_txt.Text = ""
                        statuscheckbox.Checked = True
                        If Language = "AR" Then
                            ActiveControl = SubCategory_nameAr_txt
                        Else
                            ActiveControl = SubCategory_nameEn_txt
                        End If
                        new_code()
                    End If
                Else
                    ' Add permission check before inserting new record
                    Dim permission As String
                    If Not String.IsNullOrEmpty(userPermission) Then
                        permission = userPermission.Trim().ToLower()
                    Else
                        permission = "full permission"
                    End If

                    ' Adding is refused only for deny and read, so add, modify and full permission
                    ' may insert.
                    If permission = "deny" OrElse permission = "read" Then
                        MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' INSERT MODE
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@sub_category_en", SubCategory_nameEn)
                        obj.cmd.Parameters.AddWithValue("@sub_category_ar", SubCategory_nameAr)
                        obj.cmd.Parameters.AddWithValue("@status", statuscheckbox.Checked)
                        obj.cmd.Parameters.AddWithValue("@branch_id", BranchId)
                        obj.cmd.Parameters.AddWithValue("@company_id", CompanyId)
                        obj.cmd.Parameters.AddWithValue("@user_id", UserId)
                        ' The id column is omitted, so its value is left to the table definition.
                        ' The date comes from the server's NOW().
                        obj.execon("INSERT INTO public.sub_category_master (sub_category_name_en, sub_category_name_ar, status, branch_name_id, company_name_id, username_id, date) VALUES (@sub_category_en, @sub_category_ar, @status, @branch_id, @company_id, @user_id, NOW())")
                        id_number = 0
                        SubCategory_nameEn_txt.Text = ""
                        SubCategory_nameAr_txt.Text = ""
                        statuscheckbox.Checked = True

                        If Language = "AR" Then
                            ActiveControl = SubCategory_nameAr_txt
                        Else
                            ActiveControl = SubCategory_nameEn_txt
                        End If
                        new_code()
                    End If
                End If
            End If

            ' Runs after every path that reaches here, including cancelled confirmations. It does
            ' not run after an early Exit Sub on a validation, duplicate or permission failure, or
            ' after an exception.
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    'DataGridView Cell Content Click Event - Load Record for Update or Delete
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Negative indexes come from header clicks and are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' === CHECK PERMISSION FOR EDIT BUTTON ===
            Dim permission As String
            ' Empty permission counts as full permission, the same as in the save handler.
            If Not String.IsNullOrEmpty(userPermission) Then
                permission = userPermission.Trim().ToLower()
            Else
                permission = "full permission"
            End If

            ' Check if clicked on Edit button column
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then

                ' === DENY EDIT IF USER ONLY HAS ADD PERMISSION ===
                If permission = "deny" OrElse permission = "read" OrElse permission = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' Integer.TryParse writes 0 when the cell does not parse, and a Nothing cell
                ' throws in ToString and lands in the Catch. An id that matches no row makes
                ' getData reset the form to a new entry.
                Try
                    ' Fetch data using user selection from datatable
                    Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), id_number)
                    getData()
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Check if clicked on Delete button column
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then

                ' === DENY DELETE IF USER HAS NO PERMISSION ===
                If permission = "deny" OrElse permission = "read" OrElse permission = "add" OrElse permission = "modify" Then
                    ' Delete is stricter than edit: modify is also refused, so only full
                    ' permission or an unlisted value may delete.
                    MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Try
                    ' The id is assigned only after the confirmation. If the user cancels, id_number
                    ' keeps its previous value.
                    Dim deleteId As Integer
                    Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), deleteId)


                    If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        id_number = deleteId
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", id_number)
                        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                            ' The company and branch filter keeps a delete within the current
                            ' scope, even when the same id exists elsewhere.
                            obj.execon("DELETE FROM [Sub_Category_master] WHERE id = @id AND " & GetCompanyBranchFilter(""))
                        Else
                            obj.execon("DELETE FROM public.sub_category_master WHERE id = @id AND " & GetCompanyBranchFilter(""))

                        End If
                        ' Afterwards the form returns to new-entry state and the grid reloads
                        ' without the deleted row.
                        id_number = 0
                        SubCategory_nameEn_txt.Text = ""
                        SubCategory_nameAr_txt.Text = ""
                        statuscheckbox.Checked = True
                        new_code()
                        datafetch()
                    End If

                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    ' Fetches the selected record and loads data into textboxes for editing
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            ' Text boxes are cleared before the lookup, so a failed load leaves them empty.
            Class_clearText.ClearTextBoxes(Me)

            obj.cmd.Parameters.AddWithValue("@id", id_number)
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT [Sub_category_nameEN], [Sub_category_nameAR], [status] FROM [Sub_Category_master] WHERE id = @id AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT sub_category_name_en, sub_category_name_ar, status FROM public.sub_category_master WHERE id = @id AND " & GetCompanyBranchFilter(""))
            End If

            If obj.dt.Rows.Count > 0 Then
                ' Column order follows the SELECT: English name, Arabic name, status.
                SubCategory_nameEn_txt.Text = obj.dt.Rows(0)(0).ToString()
                SubCategory_nameAr_txt.Text = obj.dt.Rows(0)(1).ToString()

                ' Check for the 3rd column (Index 2) for Status
                If obj.dt.Columns.Count > 2 AndAlso Not IsDBNull(obj.dt.Rows(0)(2)) Then
                    ' Status may arrive as a Boolean or as another value read as text. Example: an
                    ' integer 1 becomes "1" and checks the box, while 0 or "no" clears it. A
                    ' missing or NULL status defaults to checked.
                    Dim statusVal = obj.dt.Rows(0)(2)
                    If TypeOf statusVal Is Boolean Then
                        statuscheckbox.Checked = CBool(statusVal)
                    Else
                        Dim statusString As String = statusVal.ToString().ToLower()
                        statuscheckbox.Checked = (statusString = "1" OrElse statusString = "true" OrElse statusString = "yes")
                    End If
                Else
                    statuscheckbox.Checked = True
                End If

                If Language = "AR" Then
                    SubCategory_nameAr_txt.Focus()
                    SubCategory_nameAr_txt.SelectAll()
                Else
                    SubCategory_nameEn_txt.Focus()
                    SubCategory_nameEn_txt.SelectAll()
                End If
            Else
                ' No matching row, for example id 0 from an unparsable cell, resets the form to
                ' new-entry state with a fresh id.
                new_code()
                SubCategory_nameEn_txt.Text = ""
                SubCategory_nameAr_txt.Text = ""
                statuscheckbox.Checked = True
                If Language = "AR" Then
                    SubCategory_nameAr_txt.Focus()
                Else
                    SubCategory_nameEn_txt.Focus()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show($"Error loading details: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SubCategory_nameEn_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SubCategory_nameEn_txt.KeyPress
        ' Character code 13 is Enter, which moves focus from the English box to the Arabic box
        ' without saving.
        If Asc(e.KeyChar) = 13 Then

            SubCategory_nameAr_txt.Focus()

        End If
    End Sub
    Private Sub SubCategory_nameAr_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SubCategory_nameAr_txt.KeyPress
        ' Enter in the Arabic box only moves focus to the save button; the user still has to press
        ' it to save.
        If Asc(e.KeyChar) = 13 Then

            savebtn.Focus()

        End If
    End Sub
End Class
