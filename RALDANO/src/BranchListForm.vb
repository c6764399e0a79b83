''' <summary>
''' Shows the current company's branches in a grid and sends row actions either to a branch profile
''' dialog or to deletion. On load, session values are copied from Class_sharedData. The user's
''' permission level then decides whether the new button is enabled, captions are themed for Arabic
''' or English, and datafetch fills the grid. A click on the "btn" or "delBtn" grid column, or a
''' double-click on a row, goes to EditBranch or DeleteBranch, and each of these checks
''' userPermission again before acting. After a dialog closes or a delete runs, datafetch reloads
''' the grid so it shows the change.
''' </summary>
Public Class BranchListForm

    ''' <summary>
    ''' obj runs queries through gettable and exposes the result as its dt table, which datafetch
    ''' binds directly to the grid.
    ''' </summary>
    Private obj As New Class1
    Private buttonsClass As New Class_buttons
    Private ClassDelete As New ClassDeleteRecords

    Private UserId As String = ""
    Private username As String = ""
    Private language As String = ""
    Private MainFormShared As Form = Nothing
    ''' <summary>
    ''' CompanyId filters the grid query, and BranchId is the session branch that DeleteBranch
    ''' refuses to remove; both start at "1" and fall back to it when shared data gives empty or
    ''' "0".
    ''' </summary>
    Private CompanyId As String = "1"
    Private BranchId As String = "1"
    Private userPermission As String = ""

    ''' <summary>
    ''' DataSharing and GetCompanyBranchFilter only pass through to Class_db_selection and add no
    ''' logic of their own.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Runs at load and again at the start of every datafetch, so a company or branch changed
    ''' elsewhere in the session is picked up on the next refresh; if an exception occurs, the
    ''' fields keep their previous values.
    ''' </summary>
    Private Sub InitializeSharedData()
        Try
            UserId = CStr(Class_sharedData.UserId)
            username = Class_sharedData.Username
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm
            CompanyId = CStr(Class_sharedData.company_id)
            BranchId = CStr(Class_sharedData.branch_id)
            ' For example, a company_id of 0 becomes "0" after CStr, and this line then sets it to
            ' "1".
            If String.IsNullOrEmpty(CompanyId) OrElse CompanyId = "0" Then CompanyId = "1"
            If String.IsNullOrEmpty(BranchId) OrElse BranchId = "0" Then BranchId = "1"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up "Branch Master" first and falls back to "Branch Profile"; if both are empty, the
    ''' level becomes "deny".
    ''' </summary>
    Private Sub LoadPermission()
        Try
            Dim cp As New ClassPermission
            userPermission = cp.GetPermission("Branch Master")
            If String.IsNullOrEmpty(userPermission) Then userPermission = cp.GetPermission("Branch Profile")
            If String.IsNullOrEmpty(userPermission) Then userPermission = "deny"

            ' Only "deny" and "read" disable the new button, and any other string, including an
            ' unrecognised one, enables it; new_btn_Click checks the same two values again, so the
            ' button state is not the only guard.
            Select Case userPermission
                Case "deny", "read"
                    new_btn.Enabled = False
                Case "modify", "full permission"
                    new_btn.Enabled = True
                Case Else
                    new_btn.Enabled = True
            End Select
        Catch ex As Exception
            ' If the lookup fails, the level becomes "deny", which the new, edit and delete
            ' handlers all reject.
            userPermission = "deny"
            new_btn.Enabled = False
        End Try
    End Sub

    Private Sub themes()
        Try
            ClassThemeManager.StyleGunaButton(new_btn, "primary")
            ClassThemeManager.StyleGunaButton(exit_btn, "exit")
            ClassThemeManager.StyleGrid(records_Gridview)
            ClassThemeManager.StyleForm(Me, Headerlabel)

            ' Only the exact code "AR" selects Arabic captions; any other value, including an
            ' empty language, gets English.
            If language = "AR" Then
                Headerlabel.Text = "قائمة الفروع"
                Me.Text = "قائمة الفروع"
                new_btn.Text = "فرع جديد"
                exit_btn.Text = "خروج"
            Else
                Headerlabel.Text = "Branch List"
                Me.Text = "Branch List"
                new_btn.Text = "New Branch"
                exit_btn.Text = "Exit"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BranchListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            LoadPermission()
            themes()
            datafetch()
        Catch ex As Exception
            MessageBox.Show("Error on form load: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub datafetch()
        Try
            InitializeSharedData()

            ' Single quotes in the company id are doubled so the value stays inside its quoted
            ' literal. The inner join leaves out branches whose cityName has no matching
            ' cityMaster id, and TOP (1000) caps the list. The Id column selected here is the one
            ' EditBranch and DeleteBranch read.
            Dim sql As String = "SELECT TOP (1000) a.[Id], [branch_name_EN], [branch_name_AR], b.cityName, b.cityName_ar, [district], [district_ar], [tax_no], [CR_no] FROM [branch_profile] A INNER JOIN [cityMaster] B ON a.cityName = b.id WHERE [company_name] = '" & CompanyId.Replace("'", "''") & "' ORDER BY a.[Id];"

            obj.gettable(sql)

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                ' Unbinds the grid before binding the freshly loaded table.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt

                ' Each header rename checks Contains first, so a column absent from the result is
                ' skipped instead of raising an error.
                If records_Gridview.Columns.Contains("branch_name_EN") Then records_Gridview.Columns("branch_name_EN").HeaderText = If(language = "AR", "اسم الفرع (EN)", "Branch Name (EN)")
                If records_Gridview.Columns.Contains("branch_name_AR") Then records_Gridview.Columns("branch_name_AR").HeaderText = If(language = "AR", "اسم الفرع (AR)", "Branch Name (AR)")
                If records_Gridview.Columns.Contains("cityName") Then records_Gridview.Columns("cityName").HeaderText = If(language = "AR", "المدينة (EN)", "City (EN)")
                If records_Gridview.Columns.Contains("cityName_ar") Then records_Gridview.Columns("cityName_ar").HeaderText = If(language = "AR", "المدينة", "City (AR)")
                If records_Gridview.Columns.Contains("district") Then records_Gridview.Columns("district").HeaderText = If(language = "AR", "الحي (EN)", "District (EN)")
                If records_Gridview.Columns.Contains("district_ar") Then records_Gridview.Columns("district_ar").HeaderText = If(language = "AR", "الحي", "District (AR)")
                If records_Gridview.Columns.Contains("tax_no") Then records_Gridview.Columns("tax_no").HeaderText = If(language = "AR", "الرقم الضريبي", "Tax No")
                If records_Gridview.Columns.Contains("CR_no") Then records_Gridview.Columns("CR_no").HeaderText = If(language = "AR", "السجل التجاري", "CR No")

                ' Runs after every rebind; the click handler expects columns named "btn" and
                ' "delBtn" to be present in the grid.
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
            Else
                ' An empty result clears the grid so that rows from an earlier load do not stay
                ' visible.
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show("Error loading branch list: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub new_btn_Click(sender As Object, e As EventArgs) Handles new_btn.Click
        If userPermission = "deny" OrElse userPermission = "read" Then
            Dim msg = If(language = "AR", "غير مسموح لك بإضافة فرع جديد.", "You are not authorized to create a new branch.")
            MessageBox.Show(msg, "Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Try
            Using form As New BranchProfileForm()
                ' A target id of "0" together with OpenMode "New" tells the profile form to create
                ' a record.
                form.TargetBranchId = "0"
                form.OpenMode = "New"
                form.ShowDialog(Me)
                ' The reload runs once ShowDialog returns, whatever result the dialog gave.
                Call datafetch()
            End Using
        Catch ex As Exception
            MessageBox.Show("Error opening branch form: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub EditBranch(rowIndex As Integer)
        ' Editing uses the same rule as the new button: "deny" and "read" are refused.
        If userPermission = "deny" OrElse userPermission = "read" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Try
            ' The index is checked against the current row count, because the grid may have been
            ' rebound since the click.
            If rowIndex >= 0 AndAlso rowIndex < records_Gridview.Rows.Count Then
                Dim selectedBranchId = records_Gridview.Rows(rowIndex).Cells("Id").Value.ToString()

                Using form As New BranchProfileForm()
                    form.TargetBranchId = selectedBranchId
                    form.OpenMode = "Edit"
                    form.ShowDialog(Me)
                    Call datafetch()
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show("Error opening branch form: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteBranch(rowIndex As Integer)
        ' Deleting requires exactly "full permission", so a user with "modify" can edit but not
        ' delete.
        If userPermission <> "full permission" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Try
            If rowIndex >= 0 AndAlso rowIndex < records_Gridview.Rows.Count Then
                Dim selectedBranchId = records_Gridview.Rows(rowIndex).Cells("Id").Value.ToString()

                ' The comparison is between strings, so a session branch of "1" matches a row
                ' whose Id is 1.
                If selectedBranchId = BranchId Then
                    Dim msg = If(language = "AR", "لا يمكن حذف الفرع الحالي النشط.", "Cannot delete the currently active branch.")
                    MessageBox.Show(msg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                Dim result = MessageBox.Show(Class_MessageHelper.DeleteMessage, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    ' CInt followed by CStr turns the id into a plain integer string; a
                    ' non-numeric Id raises an error and ends in the catch block.
                    ClassDelete.DelData("branch_profile", CStr(CInt(selectedBranchId)))
                    Call datafetch()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error deleting branch: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Clicks on the column header or row header give negative indexes and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return

        Dim columnName As String = records_Gridview.Columns(e.ColumnIndex).Name

        If columnName = "btn" Then
            EditBranch(e.RowIndex)
        ElseIf columnName = "delBtn" Then
            DeleteBranch(e.RowIndex)
        End If
    End Sub

    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        ' A double-click on any cell of a data row opens the edit dialog.
        If e.RowIndex < 0 Then Return
        EditBranch(e.RowIndex)
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

End Class
