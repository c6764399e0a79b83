''' <summary>
''' Maintains a company- and branch-scoped list of employee designations in a grid, with an edit
''' area above it. Each designation has an English name, an Arabic name and an active flag. On load
''' the form copies session values, applies Arabic or English text and layout, reads the user's
''' permission, styles the controls, resets the inputs and fills the grid. The field id_number
''' carries the editing state: zero means the next save inserts, and a positive value set by
''' EditRecord and loaded by getData turns Save into an update of that row. Every query appends the
''' shared company/branch filter, and each save or delete ends by clearing the inputs and refetching
''' the grid.
''' </summary>
Public Class Employee_designation_masterForm
    ''' <summary>
    ''' Shared by every query on the form. Its parameter collection is reused, so each method clears
    ''' it before adding its own parameters, and query results are read back from obj.dt.
    ''' </summary>
    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons
    Private CompanyId As Integer = 0
    Private BranchId As Integer = 0
    Private UserId As Integer = 0
    Private language As String = ""
    Private userPermission As String = ""
    ''' <summary>
    ''' Id of the record being edited; 0 means insert mode. EditRecord sets it from the grid and
    ''' clear resets it to 0.
    ''' </summary>
    Private id_number As Integer = 0

    ''' <summary>
    ''' Re-reads session values if CompanyId is still 0, then delegates; every caller here passes an
    ''' empty alias. The returned text is concatenated directly after WHERE or AND, so it must form
    ''' a complete condition.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If CompanyId = 0 Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Public Sub New()
        InitializeComponent()
        ' Session values are read here as well as in Load, so public methods called before the
        ' form is shown already see the company and branch.
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Initializes form data from shared session class.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub designation_masterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's KeyDown handler see Escape even while a text box has focus.
        Me.KeyPreview = True
        ' Runs first because ApplyLanguage, clear and datafetch all branch on the language field
        ' it sets. LoadPermission sets savebtn's state before the user can act, and clear runs
        ' before datafetch so the form opens in insert mode.
        InitializeSharedData()
        ApplyLanguage()
        LoadPermission()
        themes()
        clear()
        datafetch()
    End Sub

    ''' <summary>
    ''' Applies language-specific text and sets RTL layout based on user setting.
    ''' </summary>
    Private Sub ApplyLanguage()
        ' Only the exact value "AR" selects Arabic text and right-to-left layout; any other value,
        ' including empty, gives English. The Save caption follows id_number, so at load it reads
        ' Save.
        If language = "AR" Then
            savebtn.Text = If(id_number > 0, "تعديل", "حفظ")
            refresh_btn.Text = "جديد"
            exitbtn.Text = "خروج"
            Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
            Me.RightToLeftLayout = True
        Else
            savebtn.Text = If(id_number > 0, "Update", "Save")
            refresh_btn.Text = "New"
            exitbtn.Text = "Exit"
            Me.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.RightToLeftLayout = False
        End If
    End Sub

    ''' <summary>
    ''' Loads user permission and enables controls accordingly.
    ''' </summary>
    Private Sub LoadPermission()
        Try
            Dim permission = New ClassPermission()
            userPermission = permission.GetPermission("Designation Master")
            ' The comparison is trimmed and case-insensitive. Only deny and read disable Save;
            ' modify, full permission and any other value, including add or empty, leave it
            ' enabled. The per-action checks in savebtn_Click, EditRecord and DeleteRecord decide
            ' what each button actually allows.
            Select Case userPermission.Trim.ToLower()
                Case "deny", "read"
                    savebtn.Enabled = False
                Case "modify", "full permission"
                    savebtn.Enabled = True
                Case Else
                    savebtn.Enabled = True
            End Select
        Catch ex As Exception
            ' If the lookup throws, the stored permission becomes deny, which every later
            ' per-action check refuses.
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

    ''' <summary>
    ''' Loads designation table data into the DataGridView.
    ''' </summary>
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim query As String = ""
            ' Both variants return the same columns in the same order; only the display aliases
            ' and status labels differ. The raw [status] and the Id column stay under their own
            ' names, because EditRecord and DeleteRecord read the cell named Id. TOP (1000) with
            ' ORDER BY Id DESC limits the grid to the 1000 highest ids.
            If language = "AR" Then
                query = "SELECT TOP (1000) [Id], [designation_ar] AS [المسمى الوظيفي], [designation_en] AS [الاسم بالإنجليزية], " &
                        "CASE WHEN [status] = 1 THEN N'نشط' ELSE N'غير نشط' END AS [الحالة], " &
                        "[status], [date], [username] " &
                        "FROM [employee_designation_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [Id] DESC"
            Else
                query = "SELECT TOP (1000) [Id], [designation_en] AS [Designation (EN)], [designation_ar] AS [Designation (AR)], " &
                        "CASE WHEN [status] = 1 THEN 'Active' ELSE 'Inactive' END AS [Status], " &
                        "[status], [date], [username] " &
                        "FROM [employee_designation_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [Id] DESC"
            End If
            obj.gettable(query)
            ' With no rows the grid is simply unbound, so no edit or delete button columns appear.
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt
                ' Button columns are added after binding; the click handler dispatches on columns
                ' named btn and delBtn, and the width settings below look for the same names.
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
                If records_Gridview.Columns.Contains("date") Then records_Gridview.Columns("date").Visible = False
                If records_Gridview.Columns.Contains("username") Then records_Gridview.Columns("username").Visible = False
                If records_Gridview.Columns.Contains("company") Then records_Gridview.Columns("company").Visible = False
                If records_Gridview.Columns.Contains("branch") Then records_Gridview.Columns("branch").Visible = False
                ' Fill mode spreads the data columns across the grid. The two button columns are
                ' then taken out of fill and fixed at 70 pixels.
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
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to insert mode: id 0, empty names, status active by default, the Save
    ''' caption, and focus on the name box that matches the language.
    ''' </summary>
    Public Sub clear()
        id_number = 0
        designation_nameEn_txt.Text = ""
        designation_nameAr_txt.Text = ""
        statuscheckbox.Checked = True
        If language = "AR" Then
            savebtn.Text = "حفظ"
            designation_nameAr_txt.Focus()
        Else
            savebtn.Text = "Save"
            designation_nameEn_txt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Save or Update designation master; handles duplicate validation.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            Dim nameEn As String = designation_nameEn_txt.Text.Trim()
            Dim nameAr As String = designation_nameAr_txt.Text.Trim()

            ' Only two empty names are rejected. When just one is given, the lines below copy it,
            ' so an English-only entry "Driver" is stored as "Driver" in both columns.
            If String.IsNullOrWhiteSpace(nameEn) AndAlso String.IsNullOrWhiteSpace(nameAr) Then
                If language = "AR" Then
                    MessageBox.Show("يرجى إدخال المسمى الوظيفي ..!!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    designation_nameAr_txt.Focus()
                Else
                    MessageBox.Show("Designation Name Missing..!!", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    designation_nameEn_txt.Focus()
                End If
                ' Returns without touching id_number, so an edit in progress stays open.
                Return
            End If

            If String.IsNullOrWhiteSpace(nameEn) Then nameEn = nameAr
            If String.IsNullOrWhiteSpace(nameAr) Then nameAr = nameEn

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
            obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
            obj.cmd.Parameters.AddWithValue("@currentId", id_number)
            ' A duplicate is any row in scope whose English name equals nameEn or whose Arabic
            ' name equals nameAr, excluding the row being edited. For example, re-saving Id 5
            ' unchanged finds only Id 5, which is excluded, so no warning appears. On insert
            ' @currentId is 0, which excludes no row with a positive Id.
            obj.gettable("SELECT [Id] FROM [employee_designation_master] WHERE ([designation_en] = @nameEn OR [designation_ar] = @nameAr) AND [Id] <> @currentId AND " & GetCompanyBranchFilter(""))
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    MessageBox.Show("هذا المسمى الوظيفي مسجل بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("This Designation already exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Return
            End If

            Dim statusValue As Integer = If(statuscheckbox.Checked, 1, 0)
            ' An empty permission string counts as full permission here, whereas a failed lookup
            ' in LoadPermission has already stored deny.
            Dim perm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim.ToLower())
            ' Updating refuses deny, read and add; inserting below refuses only deny and read.
            If id_number > 0 Then
                If perm = "deny" OrElse perm = "read" OrElse perm = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                ' Nothing is written unless the user confirms; on cancel the inputs keep what was
                ' entered.
                If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
                    obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
                    obj.cmd.Parameters.AddWithValue("@status", statusValue)
                    ' The numeric user id is what gets stored in the username column.
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(System.DateTime.Now))
                    ' The scope filter on the UPDATE means a row changes only if it also passes
                    ' the company/branch condition.
                    obj.execon("UPDATE [employee_designation_master] SET [designation_en] = @nameEn, [designation_ar] = @nameAr, [status] = @status, [username] = @username, [date] = @date WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                    clear()
                    datafetch()
                End If
            Else
                If perm = "deny" OrElse perm = "read" Then
                    MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    ' New rows take their company and branch from the session values cached on
                    ' this form.
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@nameEn", nameEn)
                    obj.cmd.Parameters.AddWithValue("@nameAr", nameAr)
                    obj.cmd.Parameters.AddWithValue("@status", statusValue)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(System.DateTime.Now))
                    obj.execon("INSERT INTO [employee_designation_master] ([company], [branch], [designation_en], [designation_ar], [date], [username], [status]) VALUES (@company, @branch, @nameEn, @nameAr, @date, @username, @status)")
                    clear()
                    datafetch()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub EditRecord(rowIndex As Integer)
        Dim perm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim.ToLower())
        If perm = "deny" OrElse perm = "read" OrElse perm = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Try
            ' The cell is read by the name Id, so both query variants in datafetch must keep that
            ' column name.
            Dim cellValue = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If cellValue IsNot Nothing AndAlso Not IsDBNull(cellValue) Then
                ' If parsing fails, TryParse sets id_number to 0; getData then normally finds no
                ' row and calls clear.
                Integer.TryParse(cellValue.ToString(), id_number)
                getData()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteRecord(rowIndex As Integer)
        Dim perm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim.ToLower())
        ' Deleting is the strictest action: deny, read, add and modify are all refused, leaving
        ' full permission, empty or unrecognised values.
        If perm = "deny" OrElse perm = "read" OrElse perm = "add" OrElse perm = "modify" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Try
            Dim cellValue = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If cellValue Is Nothing OrElse IsDBNull(cellValue) Then Return
            Dim idToDelete As Integer = 0
            Integer.TryParse(cellValue.ToString(), idToDelete)
            ' A zero or unparsable id stops without any message.
            If idToDelete <= 0 Then Return
            If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", idToDelete)
                obj.execon("DELETE FROM [employee_designation_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                ' If the deleted row is the one open for editing, the inputs are reset so a later
                ' Save does not target a removed id.
                If idToDelete = id_number Then clear()
                datafetch()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the row for id_number from the database instead of from grid cells, so the inputs
    ''' show stored values. If no row in scope matches, it falls back to clear.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)
            obj.gettable("SELECT [Id], [designation_en], [designation_ar], [status] FROM [employee_designation_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)
                designation_nameEn_txt.Text = If(IsDBNull(row("designation_en")), "", row("designation_en").ToString())
                designation_nameAr_txt.Text = If(IsDBNull(row("designation_ar")), "", row("designation_ar").ToString())
                Dim statusValue = row("status")
                If statusValue IsNot Nothing AndAlso Not IsDBNull(statusValue) Then
                    ' Accepts numeric and boolean renderings of status: "1" or "true" in any case
                    ' checks the box, and anything else such as "0" unchecks it.
                    statuscheckbox.Checked = (statusValue.ToString() = "1" OrElse statusValue.ToString().ToLower() = "true")
                Else
                    statuscheckbox.Checked = True
                End If
                savebtn.Text = If(language = "AR", "تعديل", "Update")
                If language = "AR" Then
                    designation_nameAr_txt.Focus()
                    designation_nameAr_txt.SelectAll()
                Else
                    designation_nameEn_txt.Focus()
                    designation_nameEn_txt.SelectAll()
                End If
            Else
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading designation details: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Negative indices come from header clicks; only the btn and delBtn columns trigger an
        ' action.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim colName = records_Gridview.Columns(e.ColumnIndex).Name
            If colName = "btn" Then
                EditRecord(e.RowIndex)
            ElseIf colName = "delBtn" Then
                DeleteRecord(e.RowIndex)
            End If
        End If
    End Sub

    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        ' A double-click on any cell of a data row opens it for editing, like the edit button.
        If e.RowIndex >= 0 Then EditRecord(e.RowIndex)
    End Sub

    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        ' Only resets the inputs; the grid is not refetched.
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub


    Private Sub designation_nameEn_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles designation_nameEn_txt.KeyDown
        ' Enter moves focus from the English box to the Arabic box and then to Save. Suppressing
        ' the key press stops Enter from going further.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            designation_nameAr_txt.Focus()
        End If
    End Sub

    Private Sub designation_nameAr_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles designation_nameAr_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            savebtn.Focus()
        End If
    End Sub

    Private Sub designation_masterForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape abandons the current edit and returns to insert mode; it reaches this handler
        ' from child controls because Load sets KeyPreview.
        If e.KeyCode = Keys.Escape Then
            clear()
        End If
    End Sub

End Class
