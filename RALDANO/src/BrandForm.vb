''' <summary>
''' Maintains a company- and branch-scoped list of product brands, each with an English name, an
''' Arabic name and an active flag, against one of two database back ends. On load it reads shared
''' session values, picks the connection object, applies permissions and theme, computes the next id
''' and fills the grid. Every query goes through the shared obj connection: parameters are cleared,
''' added, then gettable or execon runs, and results are read from obj.dt or the returned table.
''' Save, edit and delete all end by resetting the inputs, recomputing the next id and refetching
''' the grid, so id_number always tracks either the record being edited or the next free id. Each
''' SQL statement exists in a bracket-quoted [Brand_master] form and a public.brand_master form with
''' different column names.
''' </summary>
Public Class BrandForm
    ' Central Database server selection
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ' Company/Branch Filtering using Centralized approach
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' The filter text itself comes from Class_db_selection, so this re-read only refreshes the
        ' local CompanyId and BranchId used as insert values; it runs whenever the filter is
        ' requested before Load has set them.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData() ' Try to initialize again if not set
        End If

        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Untyped, so it is Object and every cmd, dt, gettable and execon call on it is late-bound;
    ''' whichever of the two connection classes Load assigns must expose members with these exact
    ''' names.
    ''' </summary>
    Private obj
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim UserId, UserName, language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String

    '' Class instances
    Private buttonsClass As New Class_buttons
    Private ClassDelete As New ClassDeleteRecords


    ''' <summary>
    ''' Holds the id of the row being edited after a grid edit click, otherwise the next id from
    ''' new_code, and 0 after clear or a failed lookup.
    ''' </summary>
    Dim id_number As Integer
    ''' <summary>
    ''' Filled by LoadPermission and read by the save and grid handlers, which treat an empty value
    ''' as full permission.
    ''' </summary>
    Dim userPermission As String = ""

    ' Directly access SharedData properties
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ' Form Load with ClassThemeManager
    Private Sub BrandForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ' Equal default and selected servers choose the bracket-quoted SQL dialect; the same
            ' comparison is repeated in every method that builds SQL, so obj and the SQL text
            ' always agree.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            ' --- PERMISSION LOADING ---
            Me.LoadPermission()
            '------------------------
            themes()
            ' new_code must run before datafetch and before any save, because obj must already be
            ' assigned and id_number decides insert versus update.
            new_code()
            datafetch()
            If language = "AR" Then
                Me.ActiveControl = Brand_nameAr_txt
            Else
                Me.ActiveControl = Brand_nameEn_txt
            End If

        Catch ex As Exception
            ' Any exception stops the remaining load steps, so a failure before this point can
            ' leave the focus and grid unset.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try
    End Sub

    ' Method to load form permission for Brand Master
    Private Sub LoadPermission()
        ' Declared Object so GetPermission is called late-bound on either permission class.
        Dim permClass As Object
        ' Choose permission class based on DB server
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            permClass = New ClassPermission()
        Else
            permClass = New ClassPermissionPostgresql()
        End If

        userPermission = permClass.GetPermission("Brand Master")

        ' Fallback to Category Master if Brand Master doesn't have specific permissions
        If String.IsNullOrEmpty(userPermission) Then
            ' An empty result for Brand Master falls back to the Category Master permission; if
            ' both are empty the value stays empty.
            userPermission = permClass.GetPermission("Category Master")
        End If

        ' Default to full permission if none found (for backward compatibility)
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
            Case "modify", "full permission"
                savebtn.Enabled = True
            Case Else
                savebtn.Enabled = True ' Default allow
        End Select
    End Sub

    ' Theme Management Method
    Private Sub themes()
        ' Apply Theme Styles
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)


        ' Apply Form and Header Styling
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    Private Sub new_code()
        Try
            obj.cmd.Parameters.Clear()
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Casting before MAX compares numerically, so ids stored as text such as 9 and 10
                ' give 10 rather than 9; the next id is then 11.
                obj.gettable("SELECT MAX(CAST(id AS INT)) FROM [Brand_master] WHERE " & GetCompanyBranchFilter())
            Else
                ' COALESCE turns an empty table into 0, so the first brand gets id 1.
                obj.gettable("SELECT COALESCE(MAX(id), 0) FROM public.brand_master WHERE " & GetCompanyBranchFilter())
            End If
            ' Every fallback gives id 1: no row, NULL or empty text. An exception leaves id 0.
            ' If the value does not parse, maxId stays 0, which also gives 1.
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) AndAlso obj.dt.Rows(0)(0).ToString() <> "" Then
                Dim maxId As Long = 0
                Long.TryParse(obj.dt.Rows(0)(0).ToString(), maxId)
                ' A maximum of Int32.MaxValue makes maxId + 1 too large for CInt; the overflow is
                ' caught below and id_number becomes 0.
                id_number = CInt(maxId + 1)
            Else
                id_number = 1
            End If
        Catch ex As Exception
            id_number = 0
            MsgBox("Error loading next id: " & ex.Message, , "Data Fetch Error")
        End Try
    End Sub

    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim sql As String = ""
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT id, brand_nameEN, brand_nameAR, status FROM [Brand_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY id"
            Else
                sql = "SELECT id, brand_name_en, brand_name_ar, status FROM public.brand_master WHERE " & GetCompanyBranchFilter() & " ORDER BY id"
            End If
            obj.gettable(sql)

            If obj.dt.Rows.Count > 0 Then
                With records_Gridview
                    .DataSource = Nothing
                    .AutoGenerateColumns = True
                    .DataSource = obj.dt


                    ' Only one of each pair of column names exists, depending on which dialect
                    ' produced the table, so both spellings are checked and given the same header
                    ' and width.
                    If .Columns.Contains("brand_nameEN") Then
                        .Columns("brand_nameEN").HeaderText = If(language = "AR", "اسم الماركة إنجليزي", "Brand Name En")
                        .Columns("brand_nameEN").Width = 180
                    End If
                    If .Columns.Contains("brand_name_en") Then
                        .Columns("brand_name_en").HeaderText = If(language = "AR", "اسم الماركة إنجليزي", "Brand Name En")
                        .Columns("brand_name_en").Width = 180
                    End If
                    If .Columns.Contains("brand_nameAR") Then
                        .Columns("brand_nameAR").HeaderText = If(language = "AR", "اسم الماركة عربي", "Brand Name Ar")
                        .Columns("brand_nameAR").Width = 180
                    End If
                    If .Columns.Contains("brand_name_ar") Then
                        .Columns("brand_name_ar").HeaderText = If(language = "AR", "اسم الماركة عربي", "Brand Name Ar")
                        .Columns("brand_name_ar").Width = 180
                    End If
                End With

                ' Using Class_buttons
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
            Else
                ' An empty result unbinds the grid so that deleting the last row clears the
                ' display.
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, , "Data Fetch Error")
        End Try
    End Sub

    Public Sub clear()
        Brand_nameEn_txt.Text = ""
        Brand_nameAr_txt.Text = ""
        statuscheckbox.Checked = True
        ' Zero marks no record selected; callers usually follow with new_code to restore the next
        ' id.
        id_number = 0
        If language = "AR" Then
            Me.ActiveControl = Brand_nameAr_txt
        Else
            Me.ActiveControl = Brand_nameEn_txt
        End If
    End Sub

    ' Save/Update Button Click
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' At least one name is required; with both blank the user is sent to the field
            ' matching the UI language.
            If Brand_nameEn_txt.Text.Trim() = "" AndAlso Brand_nameAr_txt.Text.Trim() = "" Then
                If language = "AR" Then
                    MessageBox.Show("الرجاء إدخال اسم الماركة..!!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("Brand Name Missing..!!", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                If language = "AR" Then
                    Brand_nameAr_txt.Focus()
                Else
                    Brand_nameEn_txt.Focus()
                End If
                Exit Sub
            Else
                ' Each name falls back to the other, so English "Acme" with a blank Arabic field
                ' saves "Acme" in both columns.
                Dim getBrand_nameEn As String = If(Brand_nameEn_txt.Text.Trim() = "", Brand_nameAr_txt.Text.Trim(), Brand_nameEn_txt.Text.Trim())
                Dim getBrand_nameAr As String = If(Brand_nameAr_txt.Text.Trim() = "", Brand_nameEn_txt.Text.Trim(), Brand_nameAr_txt.Text.Trim())
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    ' This dialect stores status as 0 or 1, while the other dialect below passes
                    ' the checkbox Boolean directly.
                    Dim checkstatus As Integer = If(statuscheckbox.Checked = False, 0, 1)
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@brand_en", getBrand_nameEn)
                    obj.cmd.Parameters.AddWithValue("@brand_ar", getBrand_nameAr)
                    obj.cmd.Parameters.AddWithValue("@currentId", id_number)
                    ' Matching either name counts as a duplicate, and excluding id_number lets an
                    ' edited row keep its own names; comparison follows the column collation,
                    ' unlike the LOWER comparison in the other dialect.
                    obj.gettable("SELECT id FROM [Brand_master] WHERE (brand_nameEN = @brand_en OR brand_nameAR = @brand_ar) AND " & GetCompanyBranchFilter() & " AND id <> @currentId")
                    If obj.dt.Rows.Count > 0 Then
                        If language = "AR" Then
                            MessageBox.Show("هذا العنصر موجود بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            MessageBox.Show("This Item Already Exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                        Exit Sub
                    Else
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", id_number)
                        ' A row with the current id means an edit is in progress; no row means
                        ' id_number is the next free id or 0 after clear, and the insert path is
                        ' taken.
                        obj.gettable("SELECT id FROM [Brand_master] WHERE id = @id AND " & GetCompanyBranchFilter())

                        If obj.dt.Rows.Count > 0 Then
                            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@id", id_number)
                                obj.cmd.Parameters.AddWithValue("@brand_nameEN", getBrand_nameEn)
                                obj.cmd.Parameters.AddWithValue("@brand_nameAR", getBrand_nameAr)
                                obj.cmd.Parameters.AddWithValue("@status", checkstatus)
                                obj.cmd.Parameters.AddWithValue("@username", UserId)
                                ' The edit time is sent as formatted text from ClassFormControls
                                ' rather than set by the database, unlike NOW() in the other
                                ' dialect.
                                obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                                Dim strsql As String = obj.execon("UPDATE [Brand_master] SET [brand_nameEN] = @brand_nameEN, [brand_nameAR] = @brand_nameAR, [status] = @status, [username] = @username, [editeddate] = @editeddate WHERE id = @id AND " & GetCompanyBranchFilter())
                                clear()
                                new_code()
                            End If
                        Else
                            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                                ' The id is recomputed right before inserting, so the new row gets
                                ' the current maximum plus one even if rows were added after this
                                ' form computed its id.
                                new_code()
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@id", id_number)
                                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                                obj.cmd.Parameters.AddWithValue("@brand_nameEN", getBrand_nameEn)
                                obj.cmd.Parameters.AddWithValue("@brand_nameAR", getBrand_nameAr)
                                obj.cmd.Parameters.AddWithValue("@status", checkstatus)
                                obj.cmd.Parameters.AddWithValue("@username", UserId)
                                obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                                obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))
                                ' Company and branch come from the shared session values read in
                                ' InitializeSharedData, matching the scope that
                                ' GetCompanyBranchFilter applies to reads.
                                Dim strsql As String = obj.execon("INSERT INTO [Brand_master] (id, company, branch, [brand_nameEN], [brand_nameAR], [status], [username], [editeddate], [date]) VALUES (@id, @company, @branch, @brand_nameEN, @brand_nameAR, @status, @username, @editeddate, @date)")
                                clear()
                                new_code()
                            End If
                        End If
                    End If
                Else
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@brand_en", getBrand_nameEn)
                    obj.cmd.Parameters.AddWithValue("@brand_ar", getBrand_nameAr)
                    obj.cmd.Parameters.AddWithValue("@currentId", id_number)
                    ' Here the returned table is used directly instead of obj.dt; LOWER on both
                    ' sides makes "ACME" and "acme" count as the same brand.
                    Dim checkDt As DataTable = obj.gettable("SELECT id FROM public.brand_master WHERE (LOWER(brand_name_en) = LOWER(@brand_en) OR LOWER(brand_name_ar) = LOWER(@brand_ar)) AND " & GetCompanyBranchFilter() & " AND id <> @currentId")

                    If checkDt.Rows.Count > 0 Then
                        If language = "AR" Then
                            MessageBox.Show("هذا العنصر موجود بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            MessageBox.Show("This Item Already Exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                        Exit Sub
                    Else
                        Dim found As Boolean = False
                        ' An id of 0 is treated as a new record without querying.
                        If id_number > 0 Then
                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@id", id_number)
                            Dim existDt As DataTable = obj.gettable("SELECT id FROM public.brand_master WHERE id = @id AND " & GetCompanyBranchFilter())
                            If existDt.Rows.Count > 0 Then found = True
                        End If

                        If found Then

                            Dim permType As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

                            ' Editing needs modify, full permission or an unrecognised value;
                            ' "add" may insert but not update.
                            If permType = "deny" OrElse permType = "read" OrElse permType = "add" Then
                                MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If

                            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@id", id_number)
                                obj.cmd.Parameters.AddWithValue("@brand_name_en", getBrand_nameEn)
                                obj.cmd.Parameters.AddWithValue("@brand_name_ar", getBrand_nameAr)
                                obj.cmd.Parameters.AddWithValue("@status", CType(statuscheckbox, CheckBox).Checked)
                                obj.cmd.Parameters.AddWithValue("@username", UserId)
                                ' The edit time comes from the database clock through NOW(), and
                                ' the user is written to username_id rather than a username
                                ' column.
                                obj.execon("UPDATE public.brand_master SET brand_name_en = @brand_name_en, brand_name_ar = @brand_name_ar, status = @status, username_id = @username, date = NOW() WHERE id = @id AND " & GetCompanyBranchFilter())
                                clear()
                                new_code()
                            End If
                        Else
                            Dim permType As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

                            If permType = "deny" OrElse permType = "read" Then
                                ' Inserting is blocked only for deny and read, so "add" passes
                                ' here.
                                MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If

                            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@brand_name_en", getBrand_nameEn)
                                obj.cmd.Parameters.AddWithValue("@brand_name_ar", getBrand_nameAr)
                                obj.cmd.Parameters.AddWithValue("@status", CType(statuscheckbox, CheckBox).Checked)
                                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                                obj.cmd.Parameters.AddWithValue("@username", UserId)
                                ' The id column is omitted, leaving its value to the table default
                                ' rather than to id_number.
                                obj.execon("INSERT INTO public.brand_master (brand_name_en, brand_name_ar, status, branch_name_id, company_name_id, username_id, date) VALUES (@brand_name_en, @brand_name_ar, @status, @branch, @company, @username, NOW())")
                                clear()
                                new_code()
                            End If
                        End If
                    End If
                End If
            End If
            ' Runs after every path that does not exit early, including a cancelled confirmation,
            ' so the grid always reflects the database after a save attempt.
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Header clicks report a row index of -1 and are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

            ' An empty permission is treated as full permission, so both edit and delete are
            ' allowed when nothing was found.
            Dim permType As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                If permType = "deny" OrElse permType = "read" OrElse permType = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Try
                    ' An unparsable id leaves id_number at 0; getData then normally finds no row
                    ' and resets the form.
                    Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), id_number)
                    getData()
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                ' Deleting needs full permission or an unrecognised value; modify may edit but not
                ' delete.
                If permType = "deny" OrElse permType = "read" OrElse permType = "add" OrElse permType = "modify" Then
                    MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Try
                    Dim deleteId As Integer
                    ' A failed parse leaves deleteId at 0, so the delete matches only a row with
                    ' id 0 within the current company and branch.
                    Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), deleteId)
                    If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", deleteId)
                        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                            obj.execon("DELETE FROM [Brand_master] WHERE id = @id AND " & GetCompanyBranchFilter())
                        Else
                            obj.execon("DELETE FROM public.brand_master WHERE id = @id AND " & GetCompanyBranchFilter())
                        End If
                        ' The form is reset, the next id recomputed and the grid reloaded, so a
                        ' deleted row being edited cannot be saved as an update.
                        clear()
                        new_code()
                        datafetch()
                    End If
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Both SELECTs list the English name, Arabic name and status in the same order, so
                ' the fixed column positions read below work for either dialect.
                obj.gettable("SELECT brand_nameEN, brand_nameAR, status FROM [Brand_master] WHERE id = @id AND " & GetCompanyBranchFilter())
            Else
                obj.gettable("SELECT brand_name_en, brand_name_ar, status FROM public.brand_master WHERE id = @id AND " & GetCompanyBranchFilter())
            End If

            If obj.dt.Rows.Count > 0 Then
                Brand_nameEn_txt.Text = obj.dt.Rows(0)(0).ToString()
                Brand_nameAr_txt.Text = obj.dt.Rows(0)(1).ToString()
                If obj.dt.Columns.Count > 2 AndAlso Not IsDBNull(obj.dt.Rows(0)(2)) Then
                    Dim statusValue = obj.dt.Rows(0)(2)
                    ' A Boolean column sets the box directly; other values are read as text, so 1,
                    ' true or yes check it and 0 or anything else clears it.
                    If TypeOf statusValue Is Boolean Then
                        statuscheckbox.Checked = CBool(statusValue)
                    Else
                        Dim statusStr = statusValue.ToString().ToLower()
                        statuscheckbox.Checked = (statusStr = "1" OrElse statusStr = "true" OrElse statusStr = "yes")
                    End If
                Else
                    ' A missing or NULL status defaults to active, the same as clear.
                    statuscheckbox.Checked = True
                End If

                If language = "AR" Then
                    Brand_nameAr_txt.Focus()
                    Brand_nameAr_txt.SelectAll()
                Else
                    Brand_nameEn_txt.Focus()
                    Brand_nameEn_txt.SelectAll()
                End If
            Else
                ' When the row no longer exists in this company and branch, the form falls back to
                ' new-record mode with a fresh id.
                clear()
                new_code()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error loading details: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Brand_nameEn_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Brand_nameEn_txt.KeyPress
        ' Enter is character code 13, matching Keys.Enter, so pressing it moves focus from the
        ' English name to the Arabic name.
        If Asc(e.KeyChar) = Keys.Enter Then
            Brand_nameAr_txt.Focus()
        End If
    End Sub

    Private Sub Brand_nameAr_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Brand_nameAr_txt.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            ' Enter in the Arabic name moves focus to the save button, so a second Enter can
            ' trigger saving.
            savebtn.Focus()
        End If
    End Sub
End Class
