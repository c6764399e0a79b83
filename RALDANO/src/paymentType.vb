''' <summary>
''' Manages payment types as a Windows form, and works against either SQL Express or PostgreSQL
''' through the same `obj` handle, which is chosen on load. Load binds the handle, fills the grid,
''' applies the permission and fills the ledger combo, in that order. Grid clicks hand the selected
''' id to the edit loader, or to the usage check and then the delete. Save resolves the ledger id,
''' checks whether the id already exists, and then runs an update or an insert after the user
''' confirms. Every query is scoped by the shared company and branch filter, and the queries pass
''' data through parameters on the shared `obj.cmd`.
''' </summary>
Public Class paymentType
    ''' <summary>
    ''' Set in the Load handler to either the SQL Express object or the PostgreSQL object, so every
    ''' method that uses it must run after Load.
    ''' </summary>
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection


    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' If `CompanyId` is still empty, the shared values are loaded again first; the filter text
    ''' itself comes from `Class_db_selection` for the given alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(exit_btn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Holds the id of the record being edited; an empty value marks the form as entering a new
    ''' payment type.
    ''' </summary>
    Dim id_number As String = ""
    Private buttonsClass As New Class_buttons
    ''' <summary>
    ''' Id of the row picked for deletion, kept apart from `id_number` so a delete does not disturb
    ''' an edit in progress.
    ''' </summary>
    Private self_id_number As String = ""
    Private ClassDelete As New ClassDeleteRecords
    Private userPermission As String = ""

    ''' <summary>
    ''' The "deny" and "read" values disable saving, while "modify" and "full permission" enable it.
    ''' Any other value leaves the button as it was.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permissionClass As New ClassPermission()
        userPermission = permissionClass.GetPermission("Payment Type")
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
                Return
            Case "modify"
                savebtn.Enabled = True
            Case "full permission"
                savebtn.Enabled = True
        End Select
    End Sub

    Private Sub paymentType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        ' Both servers offer the same `gettable`, `dt`, `cmd`, `execon` and `executecmd` members,
        ' so the later methods only branch on query syntax.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = obj_sqlExpress
        Else
            obj = obj_postgres
        End If
        themes()
        ' `datafetch` runs before `LoadPermission`, so the grid's edit and delete buttons exist
        ' before rights are known; the click handler checks `userPermission` again on each click.
        datafetch()
        LoadPermission()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' Only the Cash, Bank and Online ledgers are offered, so a payment type can be linked
            ' only to one of these three.
            obj.gettable("SELECT [ledger_name], [ledger_name_ar] FROM [account_ledger] WHERE " & GetCompanyBranchFilter() & " AND [ledger_name] IN ('Cash A/c','Bank','Online')")
        Else
            obj.gettable("SELECT ledger_name, ledger_name_ar FROM public.account_ledger WHERE " & GetCompanyBranchFilter() & " AND ledger_name IN ('Cash A/c','Bank','Online')")
        End If
        LedgerCombo.DataSource = obj.dt
        ' The combo shows and returns the ledger name in the user's language; `save` later looks
        ' the id up by that same language column.
        If language = "AR" Then
            LedgerCombo.DisplayMember = "ledger_name_ar"
            LedgerCombo.ValueMember = "ledger_name_ar"
        Else
            LedgerCombo.DisplayMember = "ledger_name"
            LedgerCombo.ValueMember = "ledger_name"
        End If

    End Sub

    Sub datafetch()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT [id], [payment_type_name], [payment_type_name_ar], status FROM [payment_type] WHERE " & GetCompanyBranchFilter())
        Else
            obj.gettable("SELECT id, payment_type_name, payment_type_name_ar, status FROM public.payment_type WHERE " & GetCompanyBranchFilter())
        End If
        ' The old binding and columns are cleared first so that repeated refreshes, such as after
        ' a save or delete, do not pile up duplicate columns.
        records_Gridview.DataSource = Nothing
        records_Gridview.Columns.Clear()

        ' Columns are built only when rows exist, so an empty result leaves the grid with no
        ' columns and no edit or delete buttons.
        If obj.dt.Rows.Count > 0 Then
            ' Add columns with language-specific headers
            If language = "AR" Then
                records_Gridview.Columns.Add("id", "id")
                records_Gridview.Columns.Add("payment_type_name", "نوع الدفع (إنجليزي)")
                records_Gridview.Columns.Add("payment_type_name_ar", "نوع الدفع (عربي)")
                records_Gridview.Columns.Add("status", "حالة")
            Else
                records_Gridview.Columns.Add("id", "ID")
                records_Gridview.Columns.Add("payment_type_name", "Payment Type En")
                records_Gridview.Columns.Add("payment_type_name_ar", "Payment Type Ar")
                records_Gridview.Columns.Add("status", "Status")
            End If

            ' Bind columns with data
            records_Gridview.Columns("id").DataPropertyName = "id"
            records_Gridview.Columns("payment_type_name").DataPropertyName = "payment_type_name"
            records_Gridview.Columns("payment_type_name_ar").DataPropertyName = "payment_type_name_ar"
            records_Gridview.Columns("status").DataPropertyName = "status"

            ' Adjust column width
            records_Gridview.Columns("id").Width = 80
            records_Gridview.Columns("payment_type_name").Width = 180
            records_Gridview.Columns("payment_type_name_ar").Width = 180
            records_Gridview.Columns("status").Width = 80

            ' Bind data to grid
            records_Gridview.DataSource = obj.dt
            records_Gridview.Refresh()
            ' Adds the button columns that the click handler recognises by the names "btn" and
            ' "delBtn".
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            ' No data available 
            records_Gridview.DataSource = Nothing
        End If

    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Clicks on header rows or row headers report a negative index and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        'edit button 
        If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
            ' Editing needs "modify" or "full permission"; deleting needs "full permission" alone.
            If userPermission = "modify" Or userPermission = "full permission" Then
                Try
                    ' The id cell is converted to an integer and stored as text; `getData`
                    ' converts it back for its `@id` parameter.
                    id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("id").Value)
                    Me.getData()
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
            End If
        ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
            If userPermission <> "full permission" Then
                MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                Exit Sub
            End If
            Try
                self_id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("Id").Value)
                ' A payment type referenced by any sales or purchase payment line is kept, and the
                ' user is told why.
                If IsPaymentTypeUsedInTransactions(CInt(self_id_number)) Then
                    Dim msg As String
                    msg = If(language = "AR",
                             "لا يمكن حذف طريقة الدفع هذه لأنها مستخدمة في الفواتير أو المرتجعات.",
                             "Cannot delete this payment type because it is already used in Sales/Purchase transactions.")
                    MessageBox.Show(msg,
                                    If(language = "AR", "تنبيه", "Cannot Delete"),
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                Dim table As String = "payment_type"

                ' After the delete, the grid is reloaded so the removed row disappears.
                ClassDelete.DelData(table, self_id_number)
                datafetch()
            Catch ex As Exception
                MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    '  Is this payment type used in ANY transaction?

    Private Function IsPaymentTypeUsedInTransactions(paymentTypeId As Integer) As Boolean
        ' These are the four payment-detail tables that can reference a payment type through
        ' `payment_type_id`.
        Dim tables() As String = {
        "Sales_payment_detail",
        "Sales_Return_payment_detail",
        "Purchase_payment_detail",
        "Purchase_Return_payment_detail"
    }

        ' The method stops at the first table that holds a match. For example, id 7 used only in
        ' purchase payments runs three queries, finds a row in the third and returns True without
        ' querying the fourth table.
        For Each tbl As String In tables
            ' Parameters are reset on every pass because `obj.cmd` is shared, and its old
            ' parameters would otherwise carry into this query.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@ptId", paymentTypeId)

            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = $"SELECT TOP 1 1 FROM [{tbl}] WHERE [payment_type_id] = @ptId AND " & GetCompanyBranchFilter()
            Else
                ' The PostgreSQL branch lower-cases the table name, for example
                ' "Sales_payment_detail" becomes "sales_payment_detail", and uses LIMIT 1 in place
                ' of TOP 1.
                sql = $"SELECT 1 FROM public.{tbl.ToLower()} WHERE payment_type_id = @ptId AND " & GetCompanyBranchFilter() & " LIMIT 1"
            End If

            obj.gettable(sql)
            ' A missing or empty result table counts as "not used".
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub getData()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@id", CInt(id_number))
        ' The text boxes are cleared before loading, so a lookup that finds nothing leaves no
        ' stale values behind.
        Class_clearText.ClearTextBoxes(Me)

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' The `ledger_name` column of `payment_type` holds the ledger's id, and the join turns
            ' it back into the English and Arabic names. The LEFT join keeps a payment type that
            ' has no ledger.
            obj.gettable("SELECT [payment_type_name], [payment_type_name_ar], b.[ledger_name], b.[ledger_name_ar], a.[status] FROM [payment_type] a LEFT OUTER JOIN [account_ledger] b ON a.ledger_name = b.id WHERE a.id = @id AND " & GetCompanyBranchFilter("a"))
        Else
            obj.gettable("SELECT a.payment_type_name, a.payment_type_name_ar, b.ledger_name, b.ledger_name_ar, a.status FROM public.payment_type a LEFT OUTER JOIN public.account_ledger b ON a.ledger_name = b.id WHERE a.id = @id AND " & GetCompanyBranchFilter("a"))
        End If

        ' The result columns are read by position: 0 and 1 are the English and Arabic names, 2 and
        ' 3 are the ledger names and 4 is the status.
        If obj.dt.Rows.Count > 0 Then
            PaymentTypeENtxt.Text = obj.dt.Rows(0).Item(0).ToString
            PaymentTypeARtxt.Text = obj.dt.Rows(0).Item(1).ToString
            If language = "AR" Then
                LedgerCombo.Text = obj.dt.Rows(0).Item(3).ToString
            Else
                LedgerCombo.Text = obj.dt.Rows(0).Item(2).ToString
            End If

            ' A stored status of 1 ticks the box, and any other value, including an empty one,
            ' leaves it unticked.
            If obj.dt.Rows(0).Item(4).ToString = "1" Then
                statuscheckbox.Checked = True
            Else
                statuscheckbox.Checked = False
            End If
            ' Records whose English name is Cash, Debit Card or Credit load with saving disabled;
            ' `clear` turns it back on according to the permission.
            If PaymentTypeENtxt.Text = "Cash" Or PaymentTypeENtxt.Text = "Debit Card" Or PaymentTypeENtxt.Text = "Credit" Then
                savebtn.Enabled = False
            Else
                savebtn.Enabled = True
            End If
        Else
            ' When no row matches the id, `clear` resets the form to new-record mode.
            clear()
        End If


    End Sub

    Private Sub save()
        obj.cmd.Parameters.Clear()
        Dim status As Integer = 1
        Dim ledger_name As String
        If statuscheckbox.Checked = True Then
            status = 1
        Else
            status = 0
        End If

        ' The default of "0" is what gets stored when the combo text matches no ledger in the
        ' current company and branch.
        ledger_name = "0"
        ' The combo text is matched against the Arabic or the English name column, depending on
        ' the user's language.
        obj.cmd.Parameters.AddWithValue("@ledgerName", LedgerCombo.Text)
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            If language = "AR" Then
                obj.gettable("SELECT id FROM [account_ledger] WHERE ledger_name_ar = @ledgerName AND " & GetCompanyBranchFilter())
            Else
                obj.gettable("SELECT id FROM [account_ledger] WHERE ledger_name = @ledgerName AND " & GetCompanyBranchFilter())
            End If
        Else
            If language = "AR" Then
                obj.gettable("SELECT id FROM public.account_ledger WHERE ledger_name_ar = @ledgerName AND " & GetCompanyBranchFilter())
            Else
                obj.gettable("SELECT id FROM public.account_ledger WHERE ledger_name = @ledgerName AND " & GetCompanyBranchFilter())
            End If
        End If
        If obj.dt.Rows.Count > 0 Then
            ledger_name = obj.dt.Rows(0).Item(0).ToString
        End If

        ' The ledger lookup's parameter is cleared here; the parameters added below serve both the
        ' existence check and the following UPDATE or INSERT, so they must stay in place between
        ' the two.
        obj.cmd.Parameters.Clear()
        ' With no record selected, `@id` is 0. The existence check then returns nothing, and the
        ' insert branch runs.
        obj.cmd.Parameters.AddWithValue("@id", If(String.IsNullOrEmpty(id_number), 0, CInt(id_number)))
        obj.cmd.Parameters.AddWithValue("@payment_type_name", PaymentTypeENtxt.Text)
        obj.cmd.Parameters.AddWithValue("@payment_type_name_ar", PaymentTypeARtxt.Text)
        obj.cmd.Parameters.AddWithValue("@status", status)
        obj.cmd.Parameters.AddWithValue("@ledger_name_id", ledger_name)
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        obj.cmd.Parameters.AddWithValue("@username", UserId)
        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(Date.Now))
        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(Date.Now))

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' An existing id for this company and branch means an edit; otherwise a new row is
            ' inserted.
            obj.gettable("SELECT id FROM [payment_type] WHERE id = @id AND " & GetCompanyBranchFilter())
            If obj.dt.Rows.Count > 0 Then
                ' edit 
                Dim resp1 = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                If resp1 = MsgBoxResult.Ok Then
                    ' After a confirmed update, only the names and `id_number` are reset, so the
                    ' next save becomes an insert unless another row is picked.
                    obj.execon("UPDATE [payment_type] SET [payment_type_name] = @payment_type_name, [payment_type_name_ar] = @payment_type_name_ar, [ledger_name] = @ledger_name_id, [status] = @status, [username] = @username, [edit_date] = @editeddate WHERE [id] = @id AND " & GetCompanyBranchFilter())
                    PaymentTypeENtxt.Text = ""
                    PaymentTypeARtxt.Text = ""
                    id_number = ""
                    Me.ActiveControl = PaymentTypeENtxt
                End If
            Else
                'new 
                Dim resp1 = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                If resp1 = MsgBoxResult.Ok Then
                    ' On SQL Server, inserted rows get `recordType` 'manually'; the id is omitted,
                    ' so the database supplies it.
                    obj.execon("INSERT INTO [payment_type] ([company], [branch], [payment_type_name], [payment_type_name_ar], [ledger_name], [recordType], [status], [date], [edit_date], [username]) VALUES (@company, @branch, @payment_type_name, @payment_type_name_ar, @ledger_name_id, 'manually', @status, @date, @editeddate, @username)")
                    clear()
                End If
            End If
        Else
            obj.gettable("SELECT id FROM public.payment_type WHERE id = @id AND " & GetCompanyBranchFilter())
            If obj.dt.Rows.Count > 0 Then
                ' edit 
                Dim resp1 = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                If resp1 = MsgBoxResult.Ok Then
                    obj.execon("UPDATE public.payment_type SET payment_type_name = @payment_type_name, payment_type_name_ar = @payment_type_name_ar, ledger_name = @ledger_name_id, status = @status, username_id = @username, edit_date = @editeddate WHERE id = @id AND " & GetCompanyBranchFilter())
                    PaymentTypeENtxt.Text = ""
                    PaymentTypeARtxt.Text = ""
                    id_number = ""
                    Me.ActiveControl = PaymentTypeENtxt
                End If
            Else
                'new 
                Dim resp1 = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                If resp1 = MsgBoxResult.Ok Then
                    ' On PostgreSQL, `company_name_id` and `branch_name_id` are filled from the
                    ' same company and branch values as `company` and `branch`.
                    obj.cmd.CommandText = "INSERT INTO public.payment_type (company, branch, company_name_id, branch_name_id, payment_type_name, payment_type_name_ar, ledger_name, status, date, edit_date, username_id) VALUES (@company, @branch, @company, @branch, @payment_type_name, @payment_type_name_ar, @ledger_name_id, @status, @date, @editeddate, @username)"
                    obj.executecmd()
                    clear()
                End If
            End If
        End If
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        ' The grid reloads after every save attempt, including a cancelled confirmation.
        Call save()
        Call datafetch()
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    Private Sub clear()
        PaymentTypeENtxt.Text = ""
        PaymentTypeARtxt.Text = ""
        ' Saving is re-enabled unless the permission is "deny" or "read", which undoes the lock
        ' that `getData` places on protected names.
        savebtn.Enabled = userPermission <> "deny" AndAlso userPermission <> "read"
        id_number = ""
        Me.ActiveControl = PaymentTypeENtxt
    End Sub

    Private Sub newBtn_Click(sender As Object, e As EventArgs) Handles newBtn.Click
        clear()
    End Sub

    Private Sub paymentType_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub
    Private Sub paymentType_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub
End Class
