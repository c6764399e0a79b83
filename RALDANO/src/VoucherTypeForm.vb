''' <summary>
''' Voucher type master. The vouchers look up their row in voucher_type_master by the English name
''' and read voucher_prefix and voucher_no_start (the last number used) from it, so the English name
''' of the program's own ('initial') types cannot be changed or deleted here.
''' </summary>
Public Class VoucherTypeForm
    ''' <summary>
    ''' Every query here goes through obj: parameters are cleared and added on obj.cmd, gettable
    ''' fills obj.dt, and execon runs a write and returns a string. Each obj.dt has to be read
    ''' before the next call replaces it.
    ''' </summary>
    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords
    Dim UserId As String
    Dim language As String
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' Id of the row loaded for editing. An empty string means a new record. It is set by the
    ''' grid's edit button and cleared by clear().
    ''' </summary>
    Dim id_number As String = ""
    ''' <summary>
    ''' voucher_model of the loaded row, or 0 for a new one. savebtn_Click falls back to it when
    ''' modelCombo has no selection.
    ''' </summary>
    Dim loadedModel As Integer = 0
    ''' <summary>
    ''' Rights for the "Settings" screen. deny and read disable saving, add blocks editing, and
    ''' modify also blocks deleting.
    ''' </summary>
    Dim userPermission As String = ""

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' The filter text comes from Class_db_selection. This check only loads the shared fields
        ' when it is called before the Load handler has run.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' InitializeSharedData runs first because language feeds ApplyLanguage and the grid headers.
    ''' datafetch runs before clear(), because clear() selects item 0 of modelCombo, which only has
    ''' items once datafetch binds it.
    ''' </summary>
    Private Sub VoucherTypeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            themes()
            ApplyLanguage()
            LoadPermission()
            datafetch()
            clear()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(clearBtn, "info")
        ClassThemeManager.StyleButton(exit_btn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    Private Sub ApplyLanguage()
        If language = "AR" Then
            Me.Text = "أنواع السندات"
            Headerlabel.Text = "أنواع السندات"
            Label1.Text = "اسم السند (إنجليزي)"
            Label2.Text = "اسم السند (عربي)"
            Label3.Text = "البادئة"
            Label4.Text = "آخر رقم"
            Label5.Text = "على نمط"
            statuscheckbox.Text = "نشط"
            savebtn.Text = "حفظ"
            clearBtn.Text = "جديد"
            exit_btn.Text = "خروج"
        End If
    End Sub

    Private Sub LoadPermission()
        userPermission = New ClassPermission().GetPermission("Settings")
        ' Only deny and read disable Save. Any other value, including one not listed, leaves it
        ' enabled.
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
            Case Else
                savebtn.Enabled = True
        End Select
    End Sub

    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            obj.gettable("SELECT [Id], [voucher_name], [voucher_name_ar], [voucher_prefix], [voucher_no_start], [recordType], [status] " &
                         "FROM [voucher_type_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY [Id]")
            Dim dtTypes As DataTable = obj.dt

            ' Removes every column, including the button columns added on the previous call, so
            ' each refresh starts from the table's own columns before add_buttons runs again.
            records_Gridview.DataSource = Nothing
            records_Gridview.Columns.Clear()
            records_Gridview.DataSource = dtTypes
            If records_Gridview.Columns.Contains("voucher_name") Then records_Gridview.Columns("voucher_name").HeaderText = If(language = "AR", "اسم السند (إنجليزي)", "Voucher Name (EN)")
            If records_Gridview.Columns.Contains("voucher_name_ar") Then records_Gridview.Columns("voucher_name_ar").HeaderText = If(language = "AR", "اسم السند (عربي)", "Voucher Name (AR)")
            If records_Gridview.Columns.Contains("voucher_prefix") Then records_Gridview.Columns("voucher_prefix").HeaderText = If(language = "AR", "البادئة", "Prefix")
            If records_Gridview.Columns.Contains("voucher_no_start") Then records_Gridview.Columns("voucher_no_start").HeaderText = If(language = "AR", "آخر رقم", "Last No")
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
            For Each col As DataGridViewColumn In records_Gridview.Columns
                ' The edit and delete button columns keep their own width.
                If col.Name <> "btn" AndAlso col.Name <> "delBtn" Then col.Width = 170
            Next

            ' "Based on" list: the voucher type whose behaviour a new type follows (voucher_model).
            If Not dtTypes.Columns.Contains("Id") Then Return
            ' A copy is used so that the blank row below goes into the combo's table only, not
            ' into the grid's.
            Dim dtModel As DataTable = dtTypes.Copy()
            ' Id 0 with an empty name stands for "no model". On save, NULLIF turns 0 into NULL. On
            ' load, a NULL voucher_model gives Val("") = 0, which selects this row again.
            Dim noneRow As DataRow = dtModel.NewRow()
            noneRow("Id") = 0
            noneRow("voucher_name") = ""
            dtModel.Rows.InsertAt(noneRow, 0)
            modelCombo.DataSource = dtModel
            modelCombo.DisplayMember = If(language = "AR", "voucher_name_ar", "voucher_name")
            modelCombo.ValueMember = "Id"
        Catch ex As Exception
            MessageBox.Show($"Error fetching data: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub clear()
        id_number = ""
        loadedModel = 0
        nameEntxt.Text = ""
        ' Editing an 'initial' row sets ReadOnly, so it has to be turned off again for a new
        ' record.
        nameEntxt.ReadOnly = False
        nameARtxt.Text = ""
        prefixtxt.Text = ""
        lastNotxt.Text = "0"
        ' Guarded because the combo is empty if datafetch failed before binding it.
        If modelCombo.Items.Count > 0 Then modelCombo.SelectedIndex = 0
        statuscheckbox.Checked = True
        ActiveControl = nameEntxt
    End Sub

    Private Sub getData()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@id", id_number)
        ' The company and branch filter is applied here too, so an Id outside the current company
        ' or branch loads nothing. With no row, the fields keep their previous values.
        obj.gettable("SELECT [voucher_name], [voucher_name_ar], [voucher_prefix], [voucher_no_start], [voucher_model], [recordType], [status] FROM [voucher_type_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter())
        If obj.dt.Rows.Count > 0 Then
            Dim row As DataRow = obj.dt.Rows(0)
            nameEntxt.Text = row("voucher_name").ToString()
            ' The vouchers find their row by this name, so it stays fixed on the program's own types.
            nameEntxt.ReadOnly = (row("recordType").ToString() = "initial")
            nameARtxt.Text = row("voucher_name_ar").ToString()
            prefixtxt.Text = row("voucher_prefix").ToString()
            ' CInt(Val(...)) turns NULL or text into a number. For example, "" gives 0 and "12.0"
            ' gives 12.
            lastNotxt.Text = CInt(Val(row("voucher_no_start").ToString())).ToString()
            loadedModel = CInt(Val(row("voucher_model").ToString()))
            modelCombo.SelectedValue = loadedModel
            ' Only "0" or any casing of "false" clears the box. A NULL status gives "", so it
            ' shows as active.
            statuscheckbox.Checked = (row("status").ToString() <> "0" AndAlso row("status").ToString().ToLower() <> "false")
        End If
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Saving is refused only when both names are empty.
            If nameEntxt.Text.Trim() = "" AndAlso nameARtxt.Text.Trim() = "" Then
                MessageBox.Show(If(language = "AR", "الرجاء إدخال اسم السند..!!", "Please enter the voucher name..!!"))
                nameEntxt.Focus()
                Return
            End If
            ' Each name fills in for the other. With only the Arabic name "X" entered, both stored
            ' names become "X".
            Dim nameEn As String = If(nameEntxt.Text.Trim() = "", nameARtxt.Text.Trim(), nameEntxt.Text.Trim())
            Dim nameAr As String = If(nameARtxt.Text.Trim() = "", nameEn, nameARtxt.Text.Trim())
            Dim lastNo As Integer = 0
            ' When TryParse fails, lastNo is 0. For example, "99999999999" is too large for
            ' Integer and is saved as 0.
            Integer.TryParse(lastNotxt.Text.Trim(), lastNo)
            ' A model that is not in the list (no selection) is kept as it was loaded.
            Dim modelId As Integer = If(modelCombo.SelectedIndex < 0, loadedModel, CInt(Val(If(modelCombo.SelectedValue, 0).ToString())))

            obj.cmd.Parameters.Clear()
            ' For a new record, @id is "0", so every existing row with the same English name
            ' counts as a duplicate. For an edit, the row's own Id is excluded.
            obj.cmd.Parameters.AddWithValue("@id", If(id_number = "", "0", id_number))
            obj.cmd.Parameters.AddWithValue("@voucher_name", nameEn)
            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = @voucher_name AND [Id] <> @id AND " & GetCompanyBranchFilter())
            If obj.dt.Rows.Count > 0 Then
                MessageBox.Show(If(language = "AR", "اسم السند موجود بالفعل", "This voucher name already exists."), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' 'add' users may insert but not update. This check comes after the duplicate check,
            ' so such a user sees the duplicate warning first.
            If id_number <> "" AndAlso userPermission = "add" Then
                MessageBox.Show(EditNotAllowdMessage)
                Return
            End If
            ' Cancel returns with the form unchanged.
            If MsgBox(If(id_number = "", SaveMessage, updateMessage), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return

            ' The duplicate check's parameters are still on the shared command, so they are
            ' cleared before the write's parameters are added.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", If(id_number = "", "0", id_number))
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@voucher_name", nameEn)
            obj.cmd.Parameters.AddWithValue("@voucher_name_ar", nameAr)
            obj.cmd.Parameters.AddWithValue("@voucher_prefix", prefixtxt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@voucher_no_start", lastNo)
            obj.cmd.Parameters.AddWithValue("@voucher_model", modelId)
            obj.cmd.Parameters.AddWithValue("@status", If(statuscheckbox.Checked, 1, 0))
            obj.cmd.Parameters.AddWithValue("@username", UserId)
            ' The same value also fills [date] when a row is inserted.
            obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
            Dim res As String
            If id_number = "" Then
                ' Rows added here get recordType 'manually'. Unlike 'initial' rows, they can be
                ' renamed and deleted.
                res = obj.execon("INSERT INTO [voucher_type_master] ([company], [branch], [voucher_name], [voucher_name_ar], [voucher_model], [voucher_no_start], [voucher_prefix], [recordType], [username], [editeddate], [date], [status]) " &
                                 "VALUES (@company, @branch, @voucher_name, @voucher_name_ar, NULLIF(@voucher_model, 0), @voucher_no_start, @voucher_prefix, 'manually', @username, @editeddate, @editeddate, @status)")
            Else
                ' An 'initial' row keeps its English name: the CASE leaves it as it is.
                res = obj.execon("UPDATE [voucher_type_master] SET [voucher_name] = CASE WHEN [recordType] = 'initial' THEN [voucher_name] ELSE @voucher_name END, " &
                                 "[voucher_name_ar] = @voucher_name_ar, [voucher_model] = NULLIF(@voucher_model, 0), [voucher_no_start] = @voucher_no_start, [voucher_prefix] = @voucher_prefix, " &
                                 "[status] = @status, [username] = @username, [editeddate] = @editeddate WHERE [Id] = @id AND " & GetCompanyBranchFilter())
            End If
            ' execon's result is numeric on success. Anything else is treated as error text, and
            ' the form is left as it was so the user can retry.
            If Not IsNumeric(res) Then
                MsgBox("Error saving record: " & res, MsgBoxStyle.Critical, "Database Error")
                Return
            End If
            ' datafetch rebinds the grid and the model list before clear() selects the fresh blank
            ' row.
            datafetch()
            clear()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Error !!")
        End Try
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Header clicks give a row or column index of -1.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
        Try
            If colName = "btn" Then
                ' Editing is allowed for any permission value other than these three.
                If userPermission = "deny" OrElse userPermission = "read" OrElse userPermission = "add" Then
                    MessageBox.Show(EditNotAllowdMessage)
                    Return
                End If
                id_number = records_Gridview.Rows(e.RowIndex).Cells("Id").Value.ToString()
                getData()
            ElseIf colName = "delBtn" Then
                ' Deleting needs a value outside these four, so modify can edit but not delete.
                If userPermission = "deny" OrElse userPermission = "read" OrElse userPermission = "add" OrElse userPermission = "modify" Then
                    MessageBox.Show(DeleteNotAllowdMessage)
                    Return
                End If
                If records_Gridview.Rows(e.RowIndex).Cells("recordType").Value.ToString() = "initial" Then
                    MessageBox.Show(If(language = "AR", "لا يمكن حذف أنواع السندات الأساسية للبرنامج", "The program's own voucher types cannot be deleted."), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                ClassDelete.DelData("voucher_type_master", records_Gridview.Rows(e.RowIndex).Cells("Id").Value.ToString())
                ' The refresh and clear() drop any loaded Id, so a deleted row that was being
                ' edited cannot then be saved as an update.
                datafetch()
                clear()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lastNotxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles lastNotxt.KeyPress
        ' Only digits and control keys such as Backspace get through, so a typed value has no sign
        ' or decimal point.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub clearBtn_Click(sender As Object, e As EventArgs) Handles clearBtn.Click
        clear()
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub
End Class
