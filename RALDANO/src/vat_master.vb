' Maintains the tax_master table through a Windows form. A grid lists the tax rates of the current
' company and branch, and clicking a row's edit button loads that row into the text boxes. The
' save button then either updates that row or inserts a new one under the next free id. All
' database work goes through the shared obj: its command parameters are filled before execon runs,
' and its dt table holds the result of the latest gettable call, so each query replaces what the
' previous one left there. id_number carries the row being edited between getData, new_code and
' the save handler, and session values must be copied in at load before any query runs.
Imports System.Globalization
Imports System.Threading
Public Class VAT_master
    Dim obj As New Class1
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String

    Private buttonsClass As New Class_buttons
    Private ClassDelete As New ClassDeleteRecords

    ''' <summary>
    ''' Empty until load calls new_code. Afterwards it holds either the next free id or the id of
    ''' the row picked for editing, and that decides whether save updates or inserts.
    ''' </summary>
    Private id_number As String = ""
    Private userPermission As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Both members only forward to Class_db_selection. The filter is appended after WHERE or AND
    ''' in the queries below, so it must form a complete condition on its own.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try

            Try
                ' A row whose id is 1 is not saved from here, and the handler stops before any
                ' parameter is set.
                If id_number = "1" Then
                    MessageBox.Show("You cannot edit ..!!")
                    Exit Sub
                End If

                Dim statusvalue As Integer = If(statuscheckbox.Checked, 1, 0)
                ' Earlier parameters are removed first so the same names can be added again. Both
                ' the UPDATE and the INSERT draw from this one set, each using only the names it
                ' needs.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", id_number)
                obj.cmd.Parameters.AddWithValue("@taxname", taxnametxt.Text)
                obj.cmd.Parameters.AddWithValue("@taxperc", taxpertxt.Text)
                obj.cmd.Parameters.AddWithValue("@taxCategoryCode", taxCategoryCode_txt.Text)
                obj.cmd.Parameters.AddWithValue("@status", statusvalue)
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                obj.cmd.Parameters.AddWithValue("@username", UserId)
                obj.cmd.Parameters.AddWithValue("@editeddate", Now)
                obj.cmd.Parameters.AddWithValue("@date", Now)

                ' The existence check looks only at the id, so an id found under any company or
                ' branch leads to the UPDATE branch, where the filter then limits which row
                ' changes.
                obj.gettable("SELECT id FROM tax_master WHERE id='" + id_number + "'")
                If obj.dt.Rows.Count > 0 Then
                    Dim result = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                    If result = MsgBoxResult.Ok Then
                        ' Choosing Cancel skips the write, but the form is still cleared and
                        ' reloaded below.
                        obj.execon("
                        UPDATE tax_master SET 
                        tax_name = @taxname,
                        tax_percentage = @taxperc,
                        taxCategoryCode = @taxCategoryCode,
                        status = @status,
                        username = @username,
                        editeddate = @editeddate
                        WHERE id = @id and  " & GetCompanyBranchFilter())
                    End If

                Else
                    ' No row has this id, so a fresh id is taken before the insert prompt.
                    new_code()

                    Dim result = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                    If result = MsgBoxResult.Ok Then
                        obj.execon("
                        INSERT INTO tax_master
                        (id, company, branch, tax_name, tax_percentage, taxCategoryCode, status, username, editeddate, date)
                        VALUES
                        (@id, @company, @branch, @taxname, @taxperc, @taxCategoryCode, @status, @username, @editeddate, @date)")
                    End If

                End If
                ' After either path the inputs are emptied, a new id is prepared for the next
                ' entry and the grid is reloaded.
                clear()
                new_code()
                taxnametxt.Focus()
                datafetch()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    Private Sub new_code()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' The next id is the highest id of any company or branch, plus one, as id alone is the
            ' key. For example, if ids 1 to 4 exist, the next id is 5. If there are none, ISNULL
            ' gives 0 + 1 = 1.
            obj.gettable("SELECT ISNULL(MAX(id),0) + 1 FROM tax_master")
        End If

        ' When the query above is skipped because another server is selected, obj.dt still holds
        ' the last table read, and its first cell is taken as the id.
        If obj.dt.Rows.Count > 0 Then
            id_number = obj.dt.Rows(0)(0).ToString
        Else
            ' An empty result falls back to id 1.
            id_number = "1"
        End If
    End Sub
    Public Sub clear()
        Try
            taxnametxt.Clear()
            taxpertxt.Clear()
            taxCategoryCode_txt.Clear()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
    Public Sub languageEN()
        Try

            ' Sets the UI culture and switches the keyboard to the first installed input language.
            ' languageAR uses the second one, so with only one installed the index fails and the
            ' error is shown.
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

    Public Sub languageAR()

        Try
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("AR")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try

    End Sub
#Region "---------- PREMISSION ----------"
    Private Sub themes()
        ' Apply theme to Savebtn
        ClassThemeManager.StyleButton(savebtn, "primary")

        ' Apply theme to Exit button
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub
    ' permission
    Private Sub LoadPermission()
        Dim perm As New ClassPermission
        ' Only the Tax permission is read. Any value other than those listed leaves the save
        ' button as the designer set it.
        userPermission = perm.GetPermission("Tax")
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False

            Case "modify"
                savebtn.Enabled = True


            Case "full permission"
                savebtn.Enabled = True


        End Select
    End Sub
#End Region
    Private Sub VAT_master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Access Shared Properties
        UserId = Class_sharedData.UserId
        ' Session values are copied first because the queries and the save use CompanyId,
        ' BranchId, UserId and language.
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        themes()
        LoadPermission()
        datafetch()
        ' new_code runs last, so id_number holds the next free id when the form opens.
        new_code()
    End Sub
    Public Sub datafetch()
        ' Column headers are aliased to Arabic or English text by the session language, and both
        ' queries select the same five columns in the same order.
        If language = "AR" Then
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT [id] ,[tax_name][اسم الضريبة]  ,[tax_percentage] [نسبة الضريبة] ,[taxCategoryCode][رمز فئة الضرائب] ,[status]  FROM [tax_master] where  " & GetCompanyBranchFilter())
            End If
        Else
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT [id] ,[tax_name][Tax Name]  ,[tax_percentage] [Tax Percentage] ,[taxCategoryCode][Tax Category Code] ,[status]  FROM [tax_master] where  " & GetCompanyBranchFilter())
            End If

        End If

        If obj.dt.Rows.Count > 0 Then

            ' Unbinding and refreshing before rebinding drops the old columns so the grid takes
            ' them from the new table.
            records_Gridview.DataSource = Nothing
            records_Gridview.Refresh()
            ' Following the select order, columns 1, 2 and 3 below are tax name, percentage and
            ' category code, while id and status keep their default widths.
            records_Gridview.DataSource = obj.dt
            ' Set specific column widths (zero-based index)
            records_Gridview.Columns(1).Width = 150
            records_Gridview.Columns(2).Width = 100
            records_Gridview.Columns(3).Width = 100


            ' Button columns and hidden columns are handled by buttonsClass after binding. An
            ' empty result skips this and only unbinds the grid.
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            records_Gridview.DataSource = Nothing
        End If
    End Sub

    Private Sub vatcodetxt_KeyPress(sender As Object, e As KeyPressEventArgs)

    End Sub

    Private Sub vatcodetxt_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub taxnametxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles taxnametxt.KeyPress
        ' Enter (character code 13) moves the cursor on to the percentage box.
        If (Asc(e.KeyChar) = 13) Then
            taxpertxt.Focus()
            Return
        End If

    End Sub

    Private Sub taxnametxt_TextChanged(sender As Object, e As EventArgs) Handles taxnametxt.TextChanged
    End Sub

    Private Sub taxpertxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles taxpertxt.KeyPress
        ' Allow only digits, control characters (like backspace) and the decimal point
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." Then
            ' For example, typing 1, 2, a dot and 5 gives 12.5, while a letter or a second dot is
            ' rejected. The dot check reads the whole current text, so a dot stays blocked even
            ' when the existing dot is selected to be replaced.
            e.Handled = True
        End If

        ' Ensure there's at most one decimal point
        If e.KeyChar = "." AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If

    End Sub
    Private Sub taxpertxt_TextChanged(sender As Object, e As EventArgs) Handles taxpertxt.TextChanged
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Check if a valid row index is clicked
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Get the column name of the clicked cell
            Dim columnName As String = records_Gridview.Columns(e.ColumnIndex).Name
            ' Handle "Edit" button click
            If columnName = "btn" Then

                ' Check permissions
                If userPermission = "modify" Or userPermission = "full permission" Then
                    ' Code for initiating an edit (e.g., populating fields for editing)

                    Try
                        ' The grid id is converted to an integer and stored back as text in
                        ' id_number, which getData and later the save handler use.
                        id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("id").Value)
                        getData()

                    Catch ex As Exception
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                End If

                ' Handle "Delete" button click
            ElseIf columnName = "delBtn" Then
                ' Delete needs full permission, while edit above also accepts modify.
                If userPermission = "full permission" Then
                    Try

                    Catch ex As Exception
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                Else
                    MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                End If
            End If
        End If
    End Sub

    Private Sub getData()
        clear()
        ' Parameters left from a previous save are cleared, because this query builds its
        ' condition inline.
        obj.cmd.Parameters.Clear()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT [tax_name]  ,[tax_percentage] ,[taxCategoryCode]  ,[status] FROM [tax_master]   WHERE  id='" & id_number & "' and   " & GetCompanyBranchFilter())
        End If

        If obj.dt.Rows.Count > 0 Then
            taxnametxt.Text = obj.dt.Rows(0)(0).ToString()
            taxpertxt.Text = obj.dt.Rows(0)(1).ToString()
            taxCategoryCode_txt.Text = obj.dt.Rows(0)(2).ToString()
            ' The status text is compared with the number 1, so a stored 1 checks the box and any
            ' other value clears it, matching the 1 or 0 written on save.
            If obj.dt.Rows(0)(3).ToString() = 1 Then
                statuscheckbox.Checked = True
            Else
                statuscheckbox.Checked = False
            End If
        End If
    End Sub

End Class
