''' <summary>
''' Maintains the payment_terms table for the current company and branch. The grid lists rows, a
''' grid button loads one into the text boxes, and saving updates that row if it still exists or
''' inserts a new one otherwise. On load the form copies session values from Class_sharedData and
''' picks obj for SQL Server or PostgreSQL by comparing default_Db_server with selected_Db_server;
''' every later query repeats that comparison to choose matching SQL syntax. id_number and
''' userPermission are shared state: grid clicks set id_number, clear() resets it, and the
''' permission text decides whether saving, editing and deleting are allowed.
''' </summary>
Public Class PaymentTermsForm
    ''' <summary>
    ''' Late-bound connection object assigned in the Load handler. Every querying method calls its
    ''' cmd, gettable, dt, execon or executecmd members, so none of them may run before Load.
    ''' </summary>
    Dim obj
    Dim obj_sqlExpress As New Class1()
    Dim obj_postgres As New Class_postgresqlConnection()
    Dim UserId As String
    Dim UserName As String
    Dim Language As String
    Dim MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords
    ''' <summary>
    ''' Id of the row loaded for editing; empty means the next save is a new record. Set by the
    ''' grid's edit button and reset by clear().
    ''' </summary>
    Dim id_number As String = ""
    ''' <summary>
    ''' Permission text for "Payment Terms" from LoadPermission. clear() and the grid click handler
    ''' read it again rather than querying it anew.
    ''' </summary>
    Dim userPermission As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub
    ''' <summary>
    ''' Copies session values into fields; runs in the constructor, again on Load, and from
    ''' GetCompanyBranchFilter when CompanyId is still empty.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        Language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' Returns the company/branch condition appended after WHERE or AND in every query here;
    ''' tableAlias is passed straight through to Class_db_selection.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Order matters: shared data and obj must be set before datafetch, and the permission must be
    ''' loaded before the user can press save. Any failure here, including in the first fetch, is
    ''' shown as a connection error.
    ''' </summary>
    Private Sub PaymentTermsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()

            ' The same server comparison recurs in datafetch, save, delete and getData, keeping
            ' the chosen obj and the SQL dialect (bracketed table names versus the public schema)
            ' in step.
            If default_Db_server = selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            themes()
            LoadPermission()
            If Language = "AR" Then
                ActiveControl = PaymentTermsARtxt
            Else
                ActiveControl = PaymentTermsEntxt

            End If
            datafetch()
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
    Private Sub LoadPermission()
        Dim clsper As New ClassPermission()
        userPermission = clsper.GetPermission("Payment Terms")
        ' Only "deny" and "read" disable saving; "modify", "full permission" and any other value,
        ' including an unrecognised one, leave it enabled.
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False

            Case "modify", "full permission"

                savebtn.Enabled = True

            Case Else

                savebtn.Enabled = True

        End Select
    End Sub
    ''' <summary>
    ''' Reloads the grid with every row that passes the company/branch filter and relabels the
    ''' columns by language.
    ''' </summary>
    Public Sub datafetch()
        Try
            Dim querystring As String = "" 'For your Table which contains different Column to fetch

            If default_Db_server = selected_Db_server Then
                querystring = "SELECT id, payment_terms_en, payment_terms_ar, credit_days, status " &
                              "FROM [payment_terms] " &
                              "WHERE " & GetCompanyBranchFilter()
            Else
                querystring = "SELECT id, payment_terms_en, payment_terms_ar, credit_days, status " &
                              "FROM public.payment_terms " &
                              "WHERE " & GetCompanyBranchFilter()
            End If
            ' Clears parameters left on the shared command by an earlier save so they are not sent
            ' with this select.
            obj.cmd.Parameters.Clear()
            obj.gettable(querystring)

            records_Gridview.DataSource = Nothing
            records_Gridview.Columns.Clear()

            ' With no rows the grid stays empty and no button columns are added, so there is
            ' nothing to click.
            If obj.dt.Rows.Count > 0 Then
                records_Gridview.AutoGenerateColumns = True
                records_Gridview.DataSource = obj.dt

                ' Set column headers based on language
                If records_Gridview.Columns.Contains("id") Then
                    records_Gridview.Columns("id").HeaderText = "ID"
                    records_Gridview.Columns("id").Width = 60
                End If
                If records_Gridview.Columns.Contains("payment_terms_en") Then
                    ' When Language is "AR" the headers use the Arabic labels; any other language
                    ' gets English.
                    records_Gridview.Columns("payment_terms_en").HeaderText = If(Language = "AR", "شروط الدفع (إنجليزي)", "Payment Terms (EN)")
                    records_Gridview.Columns("payment_terms_en").Width = 150
                End If
                If records_Gridview.Columns.Contains("payment_terms_ar") Then
                    records_Gridview.Columns("payment_terms_ar").HeaderText = If(Language = "AR", "شروط الدفع (عربي)", "Payment Terms (AR)")
                    records_Gridview.Columns("payment_terms_ar").Width = 150
                End If
                If records_Gridview.Columns.Contains("credit_days") Then
                    records_Gridview.Columns("credit_days").HeaderText = If(Language = "AR", "أيام الائتمان", "Credit Days")
                    records_Gridview.Columns("credit_days").Width = 90
                End If
                If records_Gridview.Columns.Contains("status") Then
                    records_Gridview.Columns("status").HeaderText = If(Language = "AR", "الحالة", "Status")
                    records_Gridview.Columns("status").Width = 60
                End If

                ' Buttons go on after binding and labelling; the cell-click handler dispatches on
                ' columns named "btn" and "delBtn".
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
            Else
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show($"Error fetching data: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Resets the form for a new entry. Status defaults to checked, id_number is emptied so the
    ''' next save inserts, and save is re-enabled by the same deny/read rule as LoadPermission.
    ''' </summary>
    Public Sub clear()
        PaymentTermsEntxt.Text = ""
        PaymentTermsARtxt.Text = ""
        creditDaysTxt.Text = ""
        statuscheckbox.Checked = True
        id_number = ""
        savebtn.Enabled = Not (userPermission = "deny" Or userPermission = "read")
        If Language = "AR" Then
            ActiveControl = PaymentTermsARtxt
        Else
            ActiveControl = PaymentTermsEntxt
        End If
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' At least one name is required; the blank one is filled from the other below.
            If PaymentTermsEntxt.Text.Trim() = "" AndAlso PaymentTermsARtxt.Text.Trim() = "" Then
                MessageBox.Show(If(Language = "AR", "الرجاء إدخال اسم شروط الدفع..!!", "Please enter Payment Terms name..!!"))
                PaymentTermsEntxt.Focus()
                Return
            End If

            ' A blank name borrows the other language's text, e.g. EN "Net 30" with AR blank
            ' stores "Net 30" in both columns.
            Dim payment_terms_en = If(PaymentTermsEntxt.Text.Trim() = "", PaymentTermsARtxt.Text.Trim(), PaymentTermsEntxt.Text.Trim())
            Dim payment_terms_ar = If(PaymentTermsARtxt.Text.Trim() = "", PaymentTermsEntxt.Text.Trim(), PaymentTermsARtxt.Text.Trim())
            Dim credit_days As Integer = 0
            ' Empty or non-numeric text leaves credit_days at 0, because TryParse writes 0 on
            ' failure.
            Integer.TryParse(creditDaysTxt.Text.Trim(), credit_days)
            ' Checked means active and is stored as 1; unchecked is stored as 0.
            Dim status = If(statuscheckbox.Checked, 1, 0)

            If default_Db_server = selected_Db_server Then
                obj.cmd.Parameters.Clear()
                ' On SQL Server the id is bound as text. For a new record it is empty, so the
                ' existence check below finds no row and the insert branch runs.
                obj.cmd.Parameters.AddWithValue("@id", id_number)
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)

                obj.cmd.Parameters.AddWithValue("@payment_terms_en", payment_terms_en)
                obj.cmd.Parameters.AddWithValue("@payment_terms_ar", payment_terms_ar)
                obj.cmd.Parameters.AddWithValue("@credit_days", credit_days)
                obj.cmd.Parameters.AddWithValue("@recordType", "manually")
                obj.cmd.Parameters.AddWithValue("@status", status)
                obj.cmd.Parameters.AddWithValue("@username", UserId)
                ' Edit date and creation date both take the current time formatted by
                ' ClassFormControls; the update below sets only edit_date.
                obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                ' This existence check decides update versus insert. The update keeps the
                ' company/branch filter, so only a row in the current scope is changed.
                obj.gettable($"SELECT id FROM [payment_terms] WHERE id='{id_number}' AND {GetCompanyBranchFilter()}")
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        Dim res = obj.execon("UPDATE [payment_terms] SET [payment_terms_en] = @payment_terms_en, [payment_terms_ar] = @payment_terms_ar, [credit_days] = @credit_days, [status] = @status, [username] = @username, [edit_date] = @editeddate WHERE id = @id AND " & GetCompanyBranchFilter())
                        ' A numeric result from execon means success. Anything else is shown as
                        ' error text, and the form stays filled so the user can retry.
                        If Not IsNumeric(res) Then
                            MsgBox("Error updating record: " & res, MsgBoxStyle.Critical, "Database Error")
                        Else
                            clear()
                        End If
                    End If
                Else
                    If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        Dim res = obj.execon("INSERT INTO [payment_terms] ([company], [branch], [payment_terms_en], [payment_terms_ar], [credit_days], [recordType], [status], [date], [edit_date], [username]) VALUES (@company, @branch, @payment_terms_en, @payment_terms_ar, @credit_days, @recordType, @status, @date, @editeddate, @username)")
                        If Not IsNumeric(res) Then
                            MsgBox("Error inserting record: " & res, MsgBoxStyle.Critical, "Database Error")
                        Else
                            clear()
                        End If
                    End If
                End If
            Else
                obj.cmd.Parameters.Clear()
                ' On PostgreSQL the ids are converted to Long, and a blank id becomes 0, which the
                ' existence check treats as new. CLng on a non-numeric company, branch or user id
                ' throws, and the outer Catch reports it.
                obj.cmd.Parameters.AddWithValue("@id", If(IsNumeric(id_number), CLng(id_number), 0))
                obj.cmd.Parameters.AddWithValue("@company", CLng(CompanyId))
                obj.cmd.Parameters.AddWithValue("@branch", CLng(BranchId))
                obj.cmd.Parameters.AddWithValue("@payment_terms_en", payment_terms_en)
                obj.cmd.Parameters.AddWithValue("@payment_terms_ar", payment_terms_ar)
                obj.cmd.Parameters.AddWithValue("@credit_days", credit_days)
                obj.cmd.Parameters.AddWithValue("@recordType", "manually")
                obj.cmd.Parameters.AddWithValue("@status", status)
                obj.cmd.Parameters.AddWithValue("@username", CLng(UserId))
                obj.cmd.Parameters.AddWithValue("@date", DateTime.Now)

                obj.gettable($"SELECT id FROM public.payment_terms WHERE id = @id AND {GetCompanyBranchFilter()}")
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' Unlike the SQL Server update, this overwrites the date column with the
                        ' current time and stores the user in username_id.
                        Dim res = obj.execon($"UPDATE public.payment_terms SET payment_terms_en = @payment_terms_en, payment_terms_ar = @payment_terms_ar, credit_days = @credit_days, status = @status, username_id = @username, date = @date WHERE id = @id AND {GetCompanyBranchFilter()}")
                        If Not IsNumeric(res) Then
                            MsgBox("Error updating record: " & res, MsgBoxStyle.Critical, "Database Error")
                        Else
                            clear()
                        End If
                    End If
                Else
                    If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' Company and branch are each bound twice: into the plain columns and into
                        ' branch_name_id and company_name_id. The result of executecmd is not
                        ' checked, so clear() runs right after it; a thrown error goes to the
                        ' outer Catch.
                        obj.cmd.CommandText = "INSERT INTO public.payment_terms (payment_terms_en, payment_terms_ar, credit_days, recordtype, status, branch, company, branch_name_id, company_name_id, username_id, date) VALUES (@payment_terms_en, @payment_terms_ar, @credit_days, @recordType, @status, @branch, @company, @branch, @company, @username, @date)"
                        obj.executecmd()
                        clear()
                    End If
                End If
            End If

            ' Runs after every path, including a cancelled confirmation, so the grid is refetched
            ' whenever save is pressed.
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Error !!")
        End Try
    End Sub

    Private Sub clearBtn_Click(sender As Object, e As EventArgs) Handles clearBtn.Click
        clear()
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Header clicks carry a row index of -1 and are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                ' Loading a row is allowed for "modify", "full permission", "read" and an empty
                ' permission value. A "read" user can view the row, but save stays disabled.
                If (userPermission = "modify" Or userPermission = "full permission" Or userPermission = "read" Or userPermission = "") Then
                    Try
                        ' The row's id cell supplies id_number; getData then reads the stored
                        ' values from the database rather than from the grid.
                        id_number = records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString()
                        getData()
                    Catch ex As Exception
                        MessageBox.Show($"Error loading data: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    MessageBox.Show(EditNotAllowdMessage)
                End If
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then

                ' Deleting needs "full permission" or an empty permission value; every other value
                ' is refused.
                If (userPermission <> "full permission" AndAlso userPermission <> "") Then
                    MessageBox.Show(DeleteNotAllowdMessage)
                    Exit Sub
                End If

                Try
                    Dim deleteId As String = records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString()
                    If MsgBox(DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        Dim querystring As String = ""

                        If default_Db_server = selected_Db_server Then
                            ' The delete keeps the company/branch filter, so an id from another
                            ' scope deletes nothing.
                            querystring = "DELETE FROM [payment_terms] WHERE id='" & deleteId & "' AND " & GetCompanyBranchFilter()
                        Else
                            querystring = "DELETE FROM public.payment_terms WHERE id='" & deleteId & "' AND " & GetCompanyBranchFilter()
                        End If

                        Dim res = obj.execon(querystring)
                        If Not IsNumeric(res) Then
                            MsgBox("Error deleting record: " & res, MsgBoxStyle.Critical, "Database Error")
                        Else
                            ' clear() drops any loaded id_number so the form no longer holds the
                            ' deleted row, and the grid is then refetched.
                            clear()
                            datafetch()
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show($"Error deleting record: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the inputs for id_number. Values are read by position, so the column order of both
    ''' SELECT statements must match the assignments below. If no row comes back, the inputs keep
    ''' their old contents while id_number already holds the new id.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()

            If default_Db_server = selected_Db_server Then
                obj.gettable("SELECT payment_terms_en, payment_terms_ar, credit_days, status FROM [payment_terms] WHERE id='" & id_number & "' AND " & GetCompanyBranchFilter())
            Else
                obj.gettable("SELECT payment_terms_en, payment_terms_ar, credit_days, status FROM public.payment_terms WHERE id='" & id_number & "' AND " & GetCompanyBranchFilter())
            End If

            If obj.dt.Rows.Count > 0 Then
                PaymentTermsEntxt.Text = obj.dt.Rows(0)(0).ToString()
                PaymentTermsARtxt.Text = obj.dt.Rows(0)(1).ToString()
                creditDaysTxt.Text = obj.dt.Rows(0)(2).ToString()
                Dim status = obj.dt.Rows(0)(3).ToString()
                ' A boolean column renders as "True" and a numeric one as "1"; any other value,
                ' including null, unchecks the box.
                If status = "True" OrElse status = "1" Then
                    statuscheckbox.Checked = True
                Else
                    statuscheckbox.Checked = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"Error loading details: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PaymentTermsEntxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PaymentTermsEntxt.KeyPress
        ' Enter (character 13) moves focus from the English name to the Arabic name, then to
        ' credit days, then to save.
        If Asc(e.KeyChar) = 13 Then
            PaymentTermsARtxt.Focus()
        End If
    End Sub

    Private Sub PaymentTermsARtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PaymentTermsARtxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            creditDaysTxt.Focus()
        End If
    End Sub

    Private Sub creditDaysTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles creditDaysTxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            savebtn.Focus()
        ElseIf Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
End Class
