''' <summary>
''' Lists the posted entries of one accounting voucher type, the one named by
''' Class_sharedData.AccountParentVoucher, for a date range, and lets the user open or delete them
''' through AccountsVoucherForm. On load it resolves the voucher type's id and caption, fills the
''' ledger filter combo and looks up the entries table name. It then calls datafetch, which builds a
''' parameterised query and rebuilds the grid by hand with hidden helper columns. datafetch also
''' strips the edit and delete buttons from rows whose voucher_type and entry_from differ, then
''' calls CalculateTotals for the cash, bank and overall boxes. The shared obj instance carries the
''' command, result table and connection across these calls, and userPermission is read once at load
''' and gates the new, edit and delete actions.
''' </summary>
Public Class AccountsVoucherDetailForm
    ''' <summary>
    ''' Shared query helper used by Load, clientData, datafetch and delete through its cmd, dt and
    ''' con; datafetch clears parameters before adding its own and clientData clears them after its
    ''' query, so parameters don't carry over between calls.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Voucher type name taken from Class_sharedData; it drives the permission lookup, the
    ''' voucher_type_master lookup, the ledger group mapping, the entries table name and the
    ''' Expenses amount display.
    ''' </summary>
    Dim Parent_Voucher As String
    ''' <summary>
    ''' Id of the matching voucher_type_master row; it stays unset when no row is found, and
    ''' datafetch then sends DBNull so no entries match.
    ''' </summary>
    Dim parentvoucherId As String
    Dim account_group As String
    Dim voucher_number As String = ""
    ''' <summary>
    ''' Entries table for this voucher type, set by tableName_fetch and spliced in brackets into
    ''' every entries query, so it has to be set before datafetch runs.
    ''' </summary>
    Dim InvoiceTableName As String
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords()
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Permission string from LoadPermission; the grid click handler compares it against the exact
    ''' texts "modify" and "full permission".
    ''' </summary>
    Dim userPermission As String = ""
    ''' <summary>
    ''' Stays False until Load finishes, so the radio handlers don't fetch while Load is still
    ''' setting All_rad and before the table name is known.
    ''' </summary>
    Dim isFormLoaded As Boolean = False

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Loads the session data first if CompanyId is still empty, then returns the filter built by
    ''' Class_db_selection with the optional alias passed through; callers append the result after
    ''' AND.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session values from Class_sharedData into fields; called by Load and, lazily, by
    ''' GetCompanyBranchFilter.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleGunaButton(new_btn, "primary")
        ClassThemeManager.StyleGunaButton(searchbtn, "info")
        ClassThemeManager.StyleGunaButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, VoucherCaptionLabel)
    End Sub

    ''' <summary>
    ''' Reads the permission for Parent_Voucher, so it must run after Load sets that field. Only
    ''' new_btn is toggled here; a value outside the four cases leaves the button in its designer
    ''' state, and edit and delete are checked again on each click.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permissionManager As New ClassPermission()
        userPermission = permissionManager.GetPermission(Parent_Voucher)

        Select Case userPermission
            Case "deny", "read"
                new_btn.Enabled = False

            Case "modify"
                new_btn.Enabled = True

            Case "full permission"
                new_btn.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Order matters: Parent_Voucher must be set before LoadPermission and the lookups, and
    ''' tableName_fetch must come before datafetch because the query embeds InvoiceTableName.
    ''' </summary>
    Private Sub AccountsVoucherDetailForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        themes()
        InitializeSharedData()
        Parent_Voucher = Class_sharedData.AccountParentVoucher

        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")
        LoadPermission()

        ' Looks up the voucher type by name within the current company and branch; column 0 is the
        ' id, 1 the English caption and 2 the Arabic caption, read by position below.
        obj.gettable("Select id,voucher_name, [voucher_name_ar]   FROM [voucher_type_master] where voucher_name= N'" + Replace(Parent_Voucher, "'", "''") + "' and " & GetCompanyBranchFilter())

        If obj.dt.Rows.Count > 0 Then
            parentvoucherId = obj.dt.Rows(0).Item(0).ToString()
            If language = "AR" Then
                VoucherCaptionLabel.Text = obj.dt.Rows(0).Item(2).ToString()
            Else
                VoucherCaptionLabel.Text = obj.dt.Rows(0).Item(1).ToString()
            End If
        Else
            ' No matching row: the caption falls back to the raw voucher name and parentvoucherId
            ' stays empty.
            VoucherCaptionLabel.Text = Parent_Voucher
        End If
        If language = "AR" Then
            new_btn.Text = "جديد " + VoucherCaptionLabel.Text
        Else
            new_btn.Text = "New " + VoucherCaptionLabel.Text
        End If

        cashinhand_txt.Text = "0.00"
        BankAccountstxt.Text = "0.00"
        Total_txt.Text = "0.00"
        ' Setting All_rad here raises CheckedChanged, but isFormLoaded is still False, so no fetch
        ' happens; datafetch is called explicitly below instead.
        All_rad.Checked = True

        clientData()
        tableName_fetch()
        datafetch()
        isFormLoaded = True
    End Sub

    Private Sub new_btn_Click(sender As Object, e As EventArgs) Handles new_btn.Click
        ' Closing the default AccountsVoucherForm instance first means the next reference yields a
        ' new form, so the user starts from a fresh voucher rather than one left open.
        AccountsVoucherForm.Close()
        AccountsVoucherForm.MdiParent = MainFormShared
        AccountsVoucherForm.Show()
    End Sub

    ''' <summary>
    ''' Fills the ledger filter combo with active ledgers. For every type except Journal the list is
    ''' limited to the type's mapped group plus cash and bank ledgers; Receipt, for example, yields
    ''' ledgers under Sundry Debtors, Cash In Hand or Bank Accounts. Journal gets all active
    ''' ledgers, and an unmapped type leaves account_group empty, so only cash and bank ledgers
    ''' remain.
    ''' </summary>
    Private Sub clientData()
        account_group = ""
        Select Case Parent_Voucher
            Case "Receipt"
                account_group = "Sundry Debtors"
            Case "Payment"
                account_group = "Sundry Creditors"
            Case "Expenses"
                account_group = "Indirect Expenses"
            Case "Contra"
                account_group = "Bank Accounts"
        End Select

        Dim strQuery As String = "SELECT [ledger_name], [ledger_name_ar] FROM [account_ledger] A INNER JOIN [account_group] B ON A.parent_group = B.Id WHERE status = '1' AND " & GetCompanyBranchFilter("a") & " "

        Try
            If Parent_Voucher <> "Journal" Then
                Dim additionalConditions As New List(Of String)

                If account_group <> "" Then
                    additionalConditions.Add("B.account_group_name = N'" & account_group & "'")
                End If

                additionalConditions.Add("B.account_group_name IN ('Cash In Hand','Bank Accounts')")

                If additionalConditions.Count > 0 Then
                    strQuery &= " AND (" & String.Join(" OR ", additionalConditions) & ")"
                End If
            End If

            If language = "AR" Then
                strQuery &= " ORDER BY ledger_name_ar ASC"
            Else
                strQuery &= " ORDER BY ledger_name ASC"
            End If
            obj.gettable(strQuery)
            obj.cmd.Parameters.Clear()

            client_combobox.DataSource = obj.dt

            If (language = "AR") Then
                ' The value member is the name itself because datafetch filters by matching the
                ' combo's Text against the same language's name column.
                client_combobox.DisplayMember = "ledger_name_ar"
                client_combobox.ValueMember = "ledger_name_ar"
            Else
                client_combobox.DisplayMember = "ledger_name"
                client_combobox.ValueMember = "ledger_name"
            End If

            ' With no selection the Text is empty, so the first datafetch applies no ledger
            ' filter.
            client_combobox.SelectedIndex = -1

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closes the shared connection whether the query succeeded or failed, if it was left
            ' open.
            If obj.con.State = ConnectionState.Open Then obj.con.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Asks ClassTableNameData for the entries table that belongs to Parent_Voucher and stores it
    ''' for later queries.
    ''' </summary>
    Private Sub tableName_fetch()
        Dim InvoiceTableName_class As New ClassTableNameData

        InvoiceTableName_class.AccountsTableName(Parent_Voucher)
        InvoiceTableName = InvoiceTableName_class.AccountVoucherTableName

    End Sub

    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        datafetch()
    End Sub

    ''' <summary>
    ''' Builds the entries query for the current voucher type, date range and company/branch, adds
    ''' the optional filters, rebuilds the grid from the result and recomputes the totals; called
    ''' from Load, Search, both radio buttons and after a delete.
    ''' </summary>
    Sub datafetch()
        ' The command object is shared, so parameters left from the previous run are removed
        ' before this run's are added.
        obj.cmd.Parameters.Clear()
        ' fromDate is cut to midnight of the picked day, while toDate keeps the picker's full
        ' value, including time of day.
        Dim fromDateValue As Date = CDate(Trim(fromdate.Value.Date.ToString))
        Dim toDateValue As Date = CDate(todate.Value.ToString)

        obj.cmd.Parameters.AddWithValue("@fromDate", fromDateValue)
        obj.cmd.Parameters.AddWithValue("@toDate", toDateValue)
        ' When no id was resolved, DBNull is sent; voucher_type = NULL matches no rows under
        ' standard SQL null comparison, so the grid comes up empty.
        obj.cmd.Parameters.AddWithValue("@voucherType", If(String.IsNullOrEmpty(parentvoucherId), CObj(DBNull.Value), parentvoucherId))

        ' Names are shown in the UI language; the posted ledger (b) and the opposite ledger
        ' (b_opp) are aliased to the same output column names in both languages.
        Dim ledgerNameExpr As String = If(language = "AR", "b.[ledger_name_ar]", "b.[ledger_name]")
        Dim oppLedgerNameExpr As String = If(language = "AR", "b_opp.[ledger_name_ar]", "b_opp.[ledger_name]")

        ' The left joins keep entries whose ledger, opposite ledger or group is missing; those
        ' values come back as NULL and are handled when the rows are read.
        Dim strQuery = $"
            SELECT [voucher_no], a.[date], {ledgerNameExpr} as [ledger_name], A.[debit_amount], 
            A.[credit_amount], ISNULL(A.[total], 0) AS [total], [notes], [entry_type],c.account_group_name, c_opp.account_group_name as opp_account_group_name, {oppLedgerNameExpr} as opp_ledger_name,
            ISNULL(A.[voucher_type], 0) AS [voucher_type], ISNULL(A.[entry_from], 0) AS [entry_from] 
            FROM [{InvoiceTableName}] A left outer join [account_ledger] B on a.ledger_name=b.id left outer join account_group C on c.id=b.parent_group left outer join [account_ledger] b_opp on a.opposit_ledger_name=b_opp.id left outer join account_group c_opp on c_opp.id=b_opp.parent_group 
            where voucher_type = @voucherType and A.[date] >= @fromDate AND A.[date] <= @toDate and {GetCompanyBranchFilter("a")}
            "

        Dim additionalConditions As New List(Of String)()

        ' The combo text is compared with the name column of the current language, the same column
        ' that clientData bound.
        If Not String.IsNullOrEmpty(client_combobox.Text) Then
            obj.cmd.Parameters.AddWithValue("@ledgerName", client_combobox.Text)
            If language = "AR" Then
                additionalConditions.Add("b.[ledger_name_ar] = @ledgerName")
            Else
                additionalConditions.Add("b.[ledger_name] = @ledgerName")
            End If
        End If

        If Not String.IsNullOrEmpty(voucherTxt.Text) Then
            ' Wildcards on both sides let a partial number match anywhere, so typing 12 matches
            ' V-0123 and 120.
            obj.cmd.Parameters.AddWithValue("@voucherNo", "%" & voucherTxt.Text & "%")
            additionalConditions.Add("[voucher_no] LIKE @voucherNo")
        End If

        If OnlySameVoucher_rad.Checked Then
            ' Keeps only entries whose voucher_type equals entry_from, the same condition that
            ' keeps the edit and delete buttons below.
            additionalConditions.Add("A.[voucher_type] = A.[entry_from]")
        End If

        If additionalConditions.Count > 0 Then
            strQuery &= " AND " & String.Join(" AND ", additionalConditions)
        End If

        ' Rows are ordered by the entries table's id rather than by date or voucher number.
        strQuery &= " order by   A.[id] asc"

        obj.gettable(strQuery)

        ' The grid is filled by hand, so any earlier binding, rows and columns are removed before
        ' the columns are rebuilt.
        records_Gridview.DataSource = Nothing
        records_Gridview.Rows.Clear()
        records_Gridview.Columns.Clear()

        If obj.dt.Rows.Count > 0 Then

            ' Column keys are the same in both languages and only the headers change. The last
            ' five columns are hidden helpers read by CalculateTotals and the click handler, and
            ' their order must match the values passed to Rows.Add below.
            If (language = "AR") Then
                records_Gridview.Columns.Add("voucher no", "رقم القسيمة")
                records_Gridview.Columns.Add("date", "تاريخ")
                records_Gridview.Columns.Add("ledger_name", "اسم الدفتر")
                records_Gridview.Columns.Add("debit_amount", "دَين")
                records_Gridview.Columns.Add("credit_amount", "ائتمان")
                records_Gridview.Columns.Add("notes", "ملحوظات")
                records_Gridview.Columns.Add("entry_type", "entry_type")
                records_Gridview.Columns.Add("ledgerGroup", "ledgerGroup")
                records_Gridview.Columns.Add("oppLedgerGroup", "oppLedgerGroup")
                records_Gridview.Columns.Add("voucher_type", "voucher_type")
                records_Gridview.Columns.Add("entry_from", "entry_from")
            Else
                records_Gridview.Columns.Add("voucher no", "Voucher No")
                records_Gridview.Columns.Add("date", "Date")
                records_Gridview.Columns.Add("ledger_name", "Ledger Name")
                records_Gridview.Columns.Add("debit_amount", "Debit Amount")
                records_Gridview.Columns.Add("credit_amount", "Credit Amount")
                records_Gridview.Columns.Add("notes", "Notes")
                records_Gridview.Columns.Add("entry_type", "entry_type")
                records_Gridview.Columns.Add("ledgerGroup", "ledgerGroup")
                records_Gridview.Columns.Add("oppLedgerGroup", "oppLedgerGroup")
                records_Gridview.Columns.Add("voucher_type", "voucher_type")
                records_Gridview.Columns.Add("entry_from", "entry_from")
            End If
            records_Gridview.Columns("entry_type").Visible = False
            records_Gridview.Columns("ledgerGroup").Visible = False
            records_Gridview.Columns("oppLedgerGroup").Visible = False
            records_Gridview.Columns("voucher_type").Visible = False
            records_Gridview.Columns("entry_from").Visible = False

            For Each row As DataRow In obj.dt.Rows
                Dim voucherNumber As String = row("voucher_no").ToString()
                Dim voucherDate As String
                ' A value that isn't a date is shown as stored; a real date is formatted as
                ' dd/MM/yyyy.
                If Not IsDate(row("date")) Then
                    voucherDate = row("date").ToString()
                Else
                    voucherDate = CDate(row("date")).ToString("dd/MM/yyyy")
                End If
                Dim ledgerName As String = row("ledger_name").ToString()
                Dim debitAmount As Decimal = Val(row("debit_amount"))
                Dim creditAmount As Decimal = Val(row("credit_amount"))
                Dim totalAmount As Decimal = Val(row("total"))
                Dim notes As String = row("notes").ToString()
                Dim entry_type As String = row("entry_type").ToString()
                Dim ledgerAccountGroup As String = If(row("account_group_name") IsNot DBNull.Value, row("account_group_name").ToString(), "")
                Dim oppLedgerAccountGroup As String = If(row("opp_account_group_name") IsNot DBNull.Value, row("opp_account_group_name").ToString(), "")
                Dim oppLedgerName As String = If(row("opp_ledger_name") IsNot DBNull.Value, row("opp_ledger_name").ToString(), "")
                ' The hidden opposite-group cell gets the opposite ledger's group, or its name
                ' when the group is missing, which is why CalculateTotals tests it as both group
                ' and name.
                Dim accountGroup As String = If(oppLedgerAccountGroup <> "", oppLedgerAccountGroup, oppLedgerName)
                Dim rowvoucher_type As String = If(row.Table.Columns.Contains("voucher_type") AndAlso row("voucher_type") IsNot DBNull.Value, row("voucher_type").ToString(), "")
                Dim rowentry_from As String = If(row.Table.Columns.Contains("entry_from") AndAlso row("entry_from") IsNot DBNull.Value, row("entry_from").ToString(), "")

                Dim formattedDebitAmount As String
                ' For Expenses, a positive debit or credit is replaced by the row total when that
                ' total is positive: debit 100 with total 115 shows 115.00, and debit 100 with
                ' total 0 shows 100.00. Other voucher types show the raw amount.
                If Parent_Voucher = "Expenses" AndAlso debitAmount > 0 Then
                    Dim expensesAmount As Decimal = If(totalAmount > 0, totalAmount, debitAmount)
                    formattedDebitAmount = Format(expensesAmount, "0.00")
                Else
                    formattedDebitAmount = Format(debitAmount, "0.00")
                End If

                Dim formattedcreditAmount As String
                If Parent_Voucher = "Expenses" AndAlso creditAmount > 0 Then
                    Dim expensesAmount As Decimal = If(totalAmount > 0, totalAmount, creditAmount)
                    formattedcreditAmount = Format(expensesAmount, "0.00")
                Else
                    formattedcreditAmount = Format(creditAmount, "0.00")
                End If

                records_Gridview.Rows.Add(voucherNumber, voucherDate, ledgerName, formattedDebitAmount, formattedcreditAmount, notes, entry_type, ledgerAccountGroup, accountGroup, rowvoucher_type, rowentry_from)
            Next

            ' Widths are set and the button columns are added only after all data rows exist.
            AdjustColumnWidths()
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)

            ' Rows whose voucher_type differs from entry_from, or is zero or less, get their btn
            ' and delBtn cells swapped for empty text cells, so no button is drawn. Type 3 with
            ' entry_from 3 keeps its buttons; 3 with 5, or 0 with 0, loses them.
            For Each gridRow As DataGridViewRow In records_Gridview.Rows
                If gridRow.IsNewRow Then Continue For
                Dim rowType As String = If(records_Gridview.Columns.Contains("voucher_type") AndAlso gridRow.Cells("voucher_type").Value IsNot Nothing, gridRow.Cells("voucher_type").Value.ToString().Trim(), "")
                Dim entryFrom As String = If(records_Gridview.Columns.Contains("entry_from") AndAlso gridRow.Cells("entry_from").Value IsNot Nothing, gridRow.Cells("entry_from").Value.ToString().Trim(), "")
                If Val(rowType) <> Val(entryFrom) OrElse Val(rowType) <= 0 Then
                    If records_Gridview.Columns.Contains("btn") Then gridRow.Cells("btn") = New DataGridViewTextBoxCell() With {.Value = ""}
                    If records_Gridview.Columns.Contains("delBtn") Then gridRow.Cells("delBtn") = New DataGridViewTextBoxCell() With {.Value = ""}
                End If
            Next

            ' Totals are read back from the grid cells, so they include the Expenses substitution
            ' above.
            CalculateTotals()

        Else
            ' No matching rows: the grid is left with no columns and the totals are reset to zero.
            cashinhand_txt.Text = "0.00"
            BankAccountstxt.Text = "0.00"
            Total_txt.Text = "0.00"
        End If

    End Sub

    ''' <summary>
    ''' Sets fixed widths per language, right-aligns the amount columns and lets the ledger name
    ''' fill the remaining width; it then hides the helper columns again. Each column is checked
    ''' first, and any error is reported instead of being thrown.
    ''' </summary>
    Private Sub AdjustColumnWidths()
        Try
            If language = "AR" Then
                If records_Gridview.Columns.Contains("voucher no") Then
                    records_Gridview.Columns("voucher no").Width = 150
                End If
                If records_Gridview.Columns.Contains("date") Then
                    records_Gridview.Columns("date").Width = 120
                End If
                If records_Gridview.Columns.Contains("debit_amount") Then
                    records_Gridview.Columns("debit_amount").Width = 100
                    records_Gridview.Columns("debit_amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                If records_Gridview.Columns.Contains("credit_amount") Then
                    records_Gridview.Columns("credit_amount").Width = 100
                    records_Gridview.Columns("credit_amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                If records_Gridview.Columns.Contains("notes") Then
                    records_Gridview.Columns("notes").Width = 150
                End If
                If records_Gridview.Columns.Contains("ledger_name") Then
                    records_Gridview.Columns("ledger_name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If

            Else
                If records_Gridview.Columns.Contains("voucher no") Then
                    records_Gridview.Columns("voucher no").Width = 120
                End If
                If records_Gridview.Columns.Contains("date") Then
                    records_Gridview.Columns("date").Width = 100
                End If
                If records_Gridview.Columns.Contains("debit_amount") Then
                    records_Gridview.Columns("debit_amount").Width = 110
                    records_Gridview.Columns("debit_amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                If records_Gridview.Columns.Contains("credit_amount") Then
                    records_Gridview.Columns("credit_amount").Width = 110
                    records_Gridview.Columns("credit_amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                If records_Gridview.Columns.Contains("notes") Then
                    records_Gridview.Columns("notes").Width = 150
                End If
                If records_Gridview.Columns.Contains("ledger_name") Then
                    records_Gridview.Columns("ledger_name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If

            End If
            If records_Gridview.Columns.Contains("entry_type") Then
                records_Gridview.Columns("entry_type").Visible = False
            End If
            If records_Gridview.Columns.Contains("ledgerGroup") Then
                records_Gridview.Columns("ledgerGroup").Visible = False
            End If
            If records_Gridview.Columns.Contains("oppLedgerGroup") Then
                records_Gridview.Columns("oppLedgerGroup").Visible = False
            End If
            If records_Gridview.Columns.Contains("voucher_type") Then
                records_Gridview.Columns("voucher_type").Visible = False
            End If
            If records_Gridview.Columns.Contains("entry_from") Then
                records_Gridview.Columns("entry_from").Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show("Error setting column widths: " & ex.Message)
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Intentionally has no body, so closing does nothing here; cleanup happens in FormClosed.
    ''' </summary>
    Private Sub AccountsVoucherDetailForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Handles the edit (btn) and delete (delBtn) cells. Before acting it checks voucher_type
    ''' against entry_from again, so a row whose buttons were replaced with text cells still can't
    ''' be edited or deleted by clicking the cell.
    ''' </summary>
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim voucherType As String = If(records_Gridview.Columns.Contains("voucher_type") AndAlso records_Gridview.Rows(e.RowIndex).Cells("voucher_type").Value IsNot Nothing, records_Gridview.Rows(e.RowIndex).Cells("voucher_type").Value.ToString().Trim(), "")
            Dim entryFrom As String = If(records_Gridview.Columns.Contains("entry_from") AndAlso records_Gridview.Rows(e.RowIndex).Cells("entry_from").Value IsNot Nothing, records_Gridview.Rows(e.RowIndex).Cells("entry_from").Value.ToString().Trim(), "")
            ' If either hidden cell is empty, both values are read from the entries table by
            ' voucher number through a separate Class1 instance, leaving the shared obj untouched;
            ' any failure is ignored and leaves them empty.
            If String.IsNullOrEmpty(voucherType) OrElse String.IsNullOrEmpty(entryFrom) Then
                Try
                    Dim voucherNumb As String = records_Gridview.Rows(e.RowIndex).Cells("voucher no").Value.ToString().Trim()
                    Dim objCheck As New Class1()
                    objCheck.gettable($"SELECT TOP 1 ISNULL([voucher_type], 0) AS [voucher_type], ISNULL([entry_from], 0) AS [entry_from] FROM [{InvoiceTableName}] WHERE [voucher_no] = N'{voucherNumb.Replace("'", "''")}' AND {GetCompanyBranchFilter()}")
                    If objCheck.dt IsNot Nothing AndAlso objCheck.dt.Rows.Count > 0 Then
                        voucherType = objCheck.dt.Rows(0)("voucher_type").ToString()
                        entryFrom = objCheck.dt.Rows(0)("entry_from").ToString()
                    End If
                Catch
                End Try
            End If
            ' Val("") is 0, so an unresolved row also stops here; only rows where both values
            ' match and are positive go on. For example, 4 and 4 pass, while 4 and 0, or 0 and 0,
            ' stop.
            If Val(voucherType) <> Val(entryFrom) OrElse Val(voucherType) <= 0 Then Return

            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                ' Editing needs modify or full permission; only Multi Entry rows open the form,
                ' and other rows are ignored without a message.
                If userPermission = "modify" Or userPermission = "full permission" Then
                    Try
                        If records_Gridview.Rows(e.RowIndex).Cells("entry_type").Value = "Multi Entry" Then
                            AccountsVoucherForm.Close()
                            AccountsVoucherForm.MdiParent = MainFormShared
                            AccountsVoucherForm.Show()
                            ' The voucher number is placed on the newly shown form before edit()
                            ' is called on it.
                            AccountsVoucherForm.vouchernotxt.Text = records_Gridview.Rows(e.RowIndex).Cells("voucher no").Value
                            AccountsVoucherForm.edit()
                        End If
                    Catch ex As Exception
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                End If

            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                ' Deleting needs full permission; anything less shows the refusal message and
                ' stops.
                If userPermission <> "full permission" Then
                    MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                    Exit Sub
                End If
                Try
                    If records_Gridview.Rows(e.RowIndex).Cells("entry_type").Value = "Multi Entry" Then
                        Dim result = MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel)
                        If result = vbOK Then
                            voucher_number = records_Gridview.Rows(e.RowIndex).Cells("voucher no").Value
                            ' Deletes every row with that voucher number and this voucher type
                            ' within the company/branch filter, then re-runs datafetch so the grid
                            ' and totals reflect the deletion.
                            obj.execon($"delete [{InvoiceTableName}] WHERE voucher_no='" & Replace(voucher_number, "'", "''") & "' and voucher_type ='" & Replace(parentvoucherId, "'", "''") & "' and " & GetCompanyBranchFilter())
                            datafetch()
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub AccountsVoucherDetailForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Shows the main button panel of ParentForm1_POS again once this form has closed.
        ParentForm1_POS.mainBtn_panel.Visible = True
    End Sub

    ''' <summary>
    ''' Computes the three totals from the grid values. If any row's own ledger looks like cash or
    ''' bank, by group or name, rows are summed by their own ledger; otherwise they are summed by
    ''' the opposite ledger. Rows Cash In Hand debit 100 and Sundry Debtors credit 100 give cash
    ''' 100, bank 0 and total 100.
    ''' </summary>
    Public Sub CalculateTotals()
        Try
            Dim cashTotal As Decimal = 0D
            Dim bankTotal As Decimal = 0D
            Dim overallDebit As Decimal = 0D
            Dim overallCredit As Decimal = 0D

            Dim anyRowIsCashOrBankGroup As Boolean = False
            For Each r As DataGridViewRow In records_Gridview.Rows
                If r.IsNewRow Then Continue For
                Dim gName As String = If(records_Gridview.Columns.Contains("ledgerGroup") AndAlso r.Cells("ledgerGroup").Value IsNot Nothing, r.Cells("ledgerGroup").Value.ToString(), "")
                Dim lName As String = If(records_Gridview.Columns.Contains("ledger_name") AndAlso r.Cells("ledger_name").Value IsNot Nothing, r.Cells("ledger_name").Value.ToString(), "")
                If IsCashGroupOrName(gName, lName) OrElse IsBankGroupOrName(gName, lName) Then
                    anyRowIsCashOrBankGroup = True
                    Exit For
                End If
            Next

            For Each row As DataGridViewRow In records_Gridview.Rows
                If row.IsNewRow Then Continue For

                Dim debitAmount As Decimal = 0D
                Dim creditAmount As Decimal = 0D

                If records_Gridview.Columns.Contains("debit_amount") AndAlso row.Cells("debit_amount").Value IsNot Nothing Then
                    ' Commas are stripped and the value is parsed with invariant culture, matching
                    ' the "0.00" text written by datafetch; a cell that can't be parsed counts as
                    ' 0.
                    Decimal.TryParse(row.Cells("debit_amount").Value.ToString().Replace(",", "").Trim(), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, debitAmount)
                End If
                If records_Gridview.Columns.Contains("credit_amount") AndAlso row.Cells("credit_amount").Value IsNot Nothing Then
                    Decimal.TryParse(row.Cells("credit_amount").Value.ToString().Replace(",", "").Trim(), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, creditAmount)
                End If

                ' Each row contributes its debit when that is positive, otherwise its credit.
                Dim cell As Decimal = If(debitAmount > 0D, debitAmount, creditAmount)

                Dim ledgerGroup As String = If(records_Gridview.Columns.Contains("ledgerGroup") AndAlso row.Cells("ledgerGroup").Value IsNot Nothing, row.Cells("ledgerGroup").Value.ToString(), "")
                Dim ledgerName As String = If(records_Gridview.Columns.Contains("ledger_name") AndAlso row.Cells("ledger_name").Value IsNot Nothing, row.Cells("ledger_name").Value.ToString(), "")
                Dim oppGroup As String = If(records_Gridview.Columns.Contains("oppLedgerGroup") AndAlso row.Cells("oppLedgerGroup").Value IsNot Nothing, row.Cells("oppLedgerGroup").Value.ToString(), "")

                If anyRowIsCashOrBankGroup Then
                    ' Cash is tested before bank, so a ledger matching both is counted as cash
                    ' only.
                    If IsCashGroupOrName(ledgerGroup, ledgerName) Then
                        cashTotal += cell
                    ElseIf IsBankGroupOrName(ledgerGroup, ledgerName) Then
                        bankTotal += cell
                    End If
                Else
                    ' The opposite cell is passed as both group and name because datafetch puts
                    ' the opposite ledger's name there when its group is missing; an opposite Bank
                    ' Accounts row with credit 250 adds 250 to bank.
                    If IsCashGroupOrName(oppGroup, oppGroup) Then
                        cashTotal += cell
                    ElseIf IsBankGroupOrName(oppGroup, oppGroup) Then
                        bankTotal += cell
                    End If
                End If

                overallDebit += debitAmount
                overallCredit += creditAmount
            Next

            Dim displayTotal As Decimal = cashTotal + bankTotal
            ' When neither cash nor bank matched, the total falls back to the summed credits if
            ' positive, otherwise to the summed debits: credits 0 and debits 75 give 75.00.
            If displayTotal = 0D Then displayTotal = If(overallCredit > 0D, overallCredit, overallDebit)

            cashinhand_txt.Text = Format(cashTotal, "0.00")
            BankAccountstxt.Text = Format(bankTotal, "0.00")
            Total_txt.Text = Format(displayTotal, "0.00")
        Catch ex As Exception
            ' Any error resets all three boxes to 0.00 rather than leaving partial sums.
            cashinhand_txt.Text = "0.00"
            BankAccountstxt.Text = "0.00"
            Total_txt.Text = "0.00"
        End Try
    End Sub

    ''' <summary>
    ''' Case-insensitive substring test: a group or ledger name containing "cash" or one of the
    ''' listed Arabic substrings counts as cash; when both are blank it returns False.
    ''' </summary>
    Private Function IsCashGroupOrName(grp As String, lName As String) As Boolean
        If String.IsNullOrWhiteSpace(grp) AndAlso String.IsNullOrWhiteSpace(lName) Then Return False
        Dim g As String = (If(grp, "")).Trim().ToLower()
        Dim n As String = (If(lName, "")).Trim().ToLower()
        If g = "cash in hand" OrElse g.Contains("cash") OrElse g.Contains("نقد") OrElse g.Contains("صندوق") Then Return True
        If n = "cash a/c" OrElse n = "cash" OrElse n.Contains("cash") OrElse n.Contains("نقد") OrElse n.Contains("صندوق") Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Same test for bank. The group or name may contain "bank" or one of the listed Arabic
    ''' substrings; the name alone may also contain one of several hard-coded bank or card-related
    ''' substrings, including "card".
    ''' </summary>
    Private Function IsBankGroupOrName(grp As String, lName As String) As Boolean
        If String.IsNullOrWhiteSpace(grp) AndAlso String.IsNullOrWhiteSpace(lName) Then Return False
        Dim g As String = (If(grp, "")).Trim().ToLower()
        Dim n As String = (If(lName, "")).Trim().ToLower()
        If g = "bank accounts" OrElse g.Contains("bank") OrElse g.Contains("بنك") OrElse g.Contains("مصرف") Then Return True
        If n.Contains("bank") OrElse n.Contains("بنك") OrElse n.Contains("مصرف") OrElse n.Contains("al rajhi") OrElse n.Contains("ncb") OrElse n.Contains("snb") OrElse n.Contains("riyad") OrElse n.Contains("inma") OrElse n.Contains("card") OrElse n.Contains("شبكة") OrElse n.Contains("مدى") OrElse n.Contains("mada") Then Return True
        Return False
    End Function

    ''' <summary>
    ''' CheckedChanged fires on both radio buttons when the choice switches, so each handler fetches
    ''' only for the button that became checked, giving one fetch per switch; isFormLoaded blocks
    ''' fetches during Load.
    ''' </summary>
    Private Sub All_rad_CheckedChanged(sender As Object, e As EventArgs) Handles All_rad.CheckedChanged
        If isFormLoaded Then
            If All_rad.Checked Then
                datafetch()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of the All handler; the fetch adds the voucher_type = entry_from condition
    ''' because this button is now checked.
    ''' </summary>
    Private Sub OnlySameVoucher_rad_CheckedChanged(sender As Object, e As EventArgs) Handles OnlySameVoucher_rad.CheckedChanged
        If isFormLoaded Then
            If OnlySameVoucher_rad.Checked Then
                datafetch()
            End If
        End If
    End Sub

End Class
