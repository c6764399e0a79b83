''' <summary>
''' Posts receipt or payment voucher entries for petrol station sales and fuel purchase invoices,
''' and removes them again. JournalEntry normalizes the voucher name and picks the invoice and
''' payment tables. It then deletes entries posted earlier from the same invoice, reads one row per
''' payment type, and writes a debit "main" row and a credit "sub" row for each non-credit payment
''' into receipt_voucher or payments_voucher. The steps pass data through instance fields rather
''' than parameters: SetVoucherState loads the fields, journalInsertParameters turns them into
''' command parameters, and AccountvoucherEntryFunction runs the insert. Nothing is done unless the
''' selected database server is the default one.
''' </summary>
Public Class ClassPetrolStationJournalEntries
    ''' <summary>
    ''' Database helper shared by every method. Its dt holds the result of the last gettable call,
    ''' so each lookup replaces the previous result.
    ''' </summary>
    Dim obj As Class1
    Dim financialYear As String = ""
    Dim InvoiceTableName As String = ""
    Dim paymentTableName As String = ""
    Dim narration_str As String = ""
    Dim clientLedger As String = ""
    Dim journalDebitLedgerName2 As String = ""
    Dim journalCreditLedgerName2 As String = ""
    Dim accountsModeDr As String = ""
    Dim accountsModeCr As String = ""
    Dim accountsMode As String = ""
    Dim opositLedger As String = ""
    Dim debitAmount As Decimal = 0
    Dim creditAmount As Decimal = 0
    Dim accountBatchNostr As String = ""
    Dim notes As String = ""
    Dim ledgerTypestr As String = ""
    Dim accountsVoucherNo As String = ""
    Dim entrytype As String = ""
    Dim vouchertype As String = ""
    Dim voucher_No As String = ""
    Dim entry_date As Date
    Dim entry_time As Date
    Dim paymentTypeLedger_1 As String = ""
    Dim payment_type_1_str As String = ""
    Dim ledgerName As String = ""
    Dim net_amt As Decimal = 0
    Dim netPayableAmount As Decimal = 0
    Dim AccountVoucherName As String = ""
    Dim account_vouchertype As Integer = 0
    Dim AccountVoucherTableName As String = ""
    Dim new_accountNumber As String = ""
    Dim new_accountStart As String = ""
    ''' <summary>
    ''' Set by AccountvoucherEntryFunction so JournalEntry can stop before writing the credit half
    ''' of a pair whose debit half failed.
    ''' </summary>
    Dim lastInsertFailed As Boolean = False
    ''' <summary>
    ''' Per-row time, one second apart, so the rows of one invoice keep the order in which they were
    ''' posted.
    ''' </summary>
    Dim next_entry_time As Date
    Dim client_id As String = ""
    Dim client_name As String = ""
    ' Session information variables
    Private UserId As String
    Private CompanyId As String
    Private BranchId As String
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Loads the session ids lazily when they are empty, before the shared filter is built.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    ''' <summary>
    ''' The helper is created only on the default server. Both public entry methods also return
    ''' early on any other server, so no postings are made there.
    ''' </summary>
    Public Sub New()
        InitializeSharedData()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = New Class1()
        End If
    End Sub
    ''' <summary>
    ''' Maps both the fuel-specific names and the generic names to the invoice and payment tables.
    ''' Any other name clears both, which makes JournalEntry exit.
    ''' </summary>
    Sub tableName_fetch(Parent_Voucher As String)
        Select Case Parent_Voucher
            Case "Sales Invoice", "Fuel Sale"
                InvoiceTableName = "PetrolStation_Sales"
                paymentTableName = "Sales_payment_detail"
                Exit Select
            Case "Purchase Invoice", "Fuel Purchase"
                InvoiceTableName = "PetrolStation_FuelPurchases"
                paymentTableName = "Purchase_payment_detail"
                Exit Select
            Case Else
                InvoiceTableName = ""
                paymentTableName = ""
        End Select
    End Sub
    ''' <summary>
    ''' Maps the fuel-specific names onto the generic names used in voucher_type_master. Lookups and
    ''' the Sales/Purchase branching only recognize the generic names.
    ''' </summary>
    Private Function NormalizeParentVoucher(Parent_Voucher As String) As String
        Select Case Parent_Voucher
            Case "Fuel Sale"
                Return "Sales Invoice"
            Case "Fuel Purchase"
                Return "Purchase Invoice"
            Case Else
                Return Parent_Voucher
        End Select
    End Function
    Sub JournalEntry(voucherNo As String, Parent_Voucher As String, Optional paymentTypeName As String = "Credit")
        Dim selected_server = Class_db_selection.selected_Db_server
        If Class_db_selection.default_Db_server <> selected_server Then
            Return
        End If
        Try
            If obj Is Nothing Then obj = New Class1()

            Dim VoucherType = NormalizeParentVoucher(Parent_Voucher)
            tableName_fetch(VoucherType)
            If String.IsNullOrEmpty(InvoiceTableName) Then
                Exit Sub
            End If

            If VoucherType = "Sales Invoice" Then
                AccountVoucherName = "Receipt"
                AccountVoucherTableName = "receipt_voucher"
            ElseIf VoucherType = "Purchase Invoice" Then
                AccountVoucherName = "Payment"
                AccountVoucherTableName = "payments_voucher"
            Else
                Exit Sub
            End If

            ' Looks up the invoice's own voucher type id. It is stored in vouchertype and used as
            ' entry_from, which tags and later finds the rows posted from this invoice.
            obj.gettable("SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] = N'" & VoucherType & "' and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                Me.vouchertype = obj.dt.Rows(0)(0).ToString
                account_vouchertype = CInt(Val(Me.vouchertype))
            End If

            voucher_No = voucherNo
            ' Removes entries posted earlier for this invoice before anything is re-read, so
            ' reposting replaces entries instead of duplicating them. Because the delete comes
            ' first, an invoice that now qualifies for no entries is left with none.
            accountvoucherDelete()

            Dim dateColumn = If(VoucherType = "Sales Invoice", "A.[Date]", "A.[date]")
            ' Returns one row per payment type used on the invoice, because the grouping includes
            ' H.id. When the invoice has no payment rows, the left joins give a single row with a
            ' null payment name, and the amount falls back to net_amt.
            Dim query = $"
                SELECT
                    A.voucher_no,
                    {dateColumn} AS invoice_date,
                    ISNULL(A.editeddate, {dateColumn}) AS invoice_time,
                    B.id AS client_id,
                    B.ledger_name AS client_name,
                    ISNULL(A.net_amt, 0) AS net_amt,
                    CASE
                        WHEN H.[payment_type_name] = 'Credit' THEN B.id
                        ELSE K.id
                    END AS paymentLedger_id,
                    H.[payment_type_name] AS paymentLedger_name,
                    ISNULL(SUM(G.amount), ISNULL(A.net_amt, 0)) AS amount
                FROM [{InvoiceTableName}] A
                LEFT JOIN [account_ledger] B ON A.clientID = B.id
                LEFT JOIN [{paymentTableName}] G ON A.voucher_no = G.voucher_no
                LEFT JOIN [payment_type] H ON H.id = G.payment_type_id
                LEFT JOIN [account_ledger] K ON K.id = H.ledger_name
                WHERE A.voucher_no = N'{voucherNo.Replace("'", "''")}' AND " & GetCompanyBranchFilter("A") & $"
                GROUP BY
                    A.voucher_no,
                    {dateColumn},
                    ISNULL(A.editeddate, {dateColumn}),
                    B.id,
                    B.ledger_name,
                    ISNULL(A.net_amt, 0),
                    H.id,
                    CASE
                        WHEN H.[payment_type_name] = 'Credit' THEN B.id
                        ELSE K.id
                    END,
                    H.[payment_type_name]"

            obj.gettable(query)
            If obj.dt.Rows.Count = 0 Then Exit Sub
            ' Copies the result because the loop runs further gettable calls that replace obj.dt.
            Dim rows = obj.dt.Copy()
            Dim entryCounter As Boolean = False
            For rowIndex As Integer = 0 To rows.Rows.Count - 1
                Dim row = rows.Rows(rowIndex)
                entry_date = CDate(row("invoice_date"))
                entry_time = CDate(row("invoice_time"))
                client_id = If(IsDBNull(row("client_id")), "", row("client_id").ToString())
                client_name = If(IsDBNull(row("client_name")), "", row("client_name").ToString())
                net_amt = CDec(row("net_amt"))
                netPayableAmount = CDec(row("amount"))
                ' A null payment name means the invoice had no payment rows, so the caller's
                ' paymentTypeName is used. With the default "Credit", such an invoice is skipped
                ' at the next check.
                Dim paymentLedgerName As String = If(IsDBNull(row("paymentLedger_name")), paymentTypeName, row("paymentLedger_name").ToString())
                Dim paymentLedgerID As String = If(IsDBNull(row("paymentLedger_id")), "", row("paymentLedger_id").ToString())

                ' Credit rows move no money, so no receipt or payment entry is made for them.
                If String.Equals(paymentLedgerName, "Credit", StringComparison.OrdinalIgnoreCase) Then
                    Continue For
                End If
                ' Skips invoices with no client, invoices made out to the cash ledger itself, and
                ' rows whose amount is zero.
                If client_name = "" OrElse client_name = "Cash A/c" OrElse netPayableAmount = 0 Then
                    Continue For
                End If
                ' With no ledger from the payment type, falls back first to the ledger of the
                ' "Cash" payment type, then to the "Cash A/c" ledger. If neither exists, the row
                ' is skipped.
                If String.IsNullOrEmpty(paymentLedgerID) Then
                    obj.gettable("SELECT TOP 1 K.id FROM [payment_type] H LEFT JOIN [account_ledger] K ON K.id = H.ledger_name WHERE H.[payment_type_name] = N'Cash' AND " & GetCompanyBranchFilter("H"))
                    If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                        paymentLedgerID = obj.dt.Rows(0)(0).ToString
                    Else
                        obj.gettable("SELECT TOP 1 [id] FROM [account_ledger] WHERE [ledger_name] = N'Cash A/c' AND " & GetCompanyBranchFilter(""))
                        If obj.dt.Rows.Count > 0 Then paymentLedgerID = obj.dt.Rows(0)(0).ToString
                    End If
                End If

                If String.IsNullOrEmpty(paymentLedgerID) Then
                    Continue For
                End If

                payment_type_1_str = paymentLedgerID
                paymentTypeLedger_1 = paymentLedgerID

                ' Row 0 gets the invoice time plus 1 second, and row 1 gets plus 2 seconds.
                next_entry_time = entry_time.AddSeconds(rowIndex + 1)
                clientLedger = client_id

                ' A sale debits the payment ledger (money in) and credits the client. A purchase
                ' is the reverse.
                If VoucherType = "Sales Invoice" Then
                    journalDebitLedgerName2 = paymentTypeLedger_1
                    journalCreditLedgerName2 = clientLedger
                Else
                    journalDebitLedgerName2 = clientLedger
                    journalCreditLedgerName2 = paymentTypeLedger_1
                End If

                ' A positive total gives a Dr main row and a Cr sub row. For example, net_amt 500
                ' gives Dr/Cr, while -500 or 0 gives Cr/Dr.
                accountsModeDr = If(net_amt > 0, "Dr", "Cr")
                accountsModeCr = If(net_amt > 0, "Cr", "Dr")

                ' Allocates one voucher number per invoice, on the first row that qualifies, and
                ' shares it across all payment rows. The counter is saved at once, so the number
                ' is used up even if the inserts later fail.
                If Not entryCounter Then
                    entryCounter = True
                    accountsVoucherNewnumber()
                    If Not String.IsNullOrEmpty(new_accountNumber) Then
                        updateInv_no()
                    End If
                    obj.gettable("SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] = N'" & AccountVoucherName & "' and " & GetCompanyBranchFilter("") & " ")
                    If obj.dt.Rows.Count > 0 Then
                        account_vouchertype = CInt(Val(obj.dt.Rows(0)(0).ToString))
                    End If
                End If

                ' If voucher_type_master has no Receipt or Payment row, no number exists and
                ' nothing is posted.
                If Not String.IsNullOrEmpty(new_accountNumber) Then
                    entrytype = "Multi Entry"
                    entry_time = next_entry_time
                    ' The main row carries the debit. The sub row below swaps ledger and opponent
                    ' and carries the same amount as a credit, so each pair balances.
                    SetVoucherState(accountsModeDr, journalDebitLedgerName2, journalCreditLedgerName2, netPayableAmount, 0, "main", new_accountNumber)
                    AccountvoucherEntryFunction()
                    ' Exit For also abandons the remaining payment rows of the invoice.
                    If lastInsertFailed Then Exit For
                    SetVoucherState(accountsModeCr, journalCreditLedgerName2, journalDebitLedgerName2, 0, netPayableAmount, "sub", new_accountNumber)
                    AccountvoucherEntryFunction()
                End If
            Next
        Catch ex As Exception
            MsgBox("Error in ClassPetrolStationJournalEntries.JournalEntry: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the voucher type lookup from JournalEntry because accountvoucherDelete matches rows
    ''' on entry_from, which must be set first.
    ''' </summary>
    Sub DeleteJournalEntry(voucherNo As String, Parent_Voucher As String)
        Dim selected_server = Class_db_selection.selected_Db_server
        If Class_db_selection.default_Db_server <> selected_server Then
            Exit Sub
        End If
        Try
            If obj Is Nothing Then obj = New Class1()

            Dim VoucherType = NormalizeParentVoucher(Parent_Voucher)

            If VoucherType = "Sales Invoice" Then
                AccountVoucherTableName = "receipt_voucher"
            ElseIf VoucherType = "Purchase Invoice" Then
                AccountVoucherTableName = "payments_voucher"
            Else
                Exit Sub
            End If

            obj.gettable("SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] = N'" & VoucherType & "' and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then Me.vouchertype = obj.dt.Rows(0)(0).ToString

            voucher_No = voucherNo
            accountvoucherDelete()
        Catch ex As Exception
            MsgBox("Error in ClassPetrolStationJournalEntries.DeleteJournalEntry: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Stages one row's values in fields for journalInsertParameters. The batch number is always
    ''' "1". If no voucher type id was found, it falls back to the invoice type id.
    ''' </summary>
    Private Sub SetVoucherState(mode As String, ledger As String, opponent As String, dr As Decimal, cr As Decimal, type As String, vNo As String)
        accountsMode = mode
        ledgerName = ledger
        opositLedger = opponent
        debitAmount = dr
        creditAmount = cr
        accountBatchNostr = "1"
        notes = ""
        ledgerTypestr = type
        accountsVoucherNo = vNo
        If account_vouchertype = 0 Then
            account_vouchertype = CInt(Val(vouchertype))
        End If
    End Sub
    Private Sub accountvoucherDelete()
        ' Deletes every row whose entry_from_no and entry_from name this invoice, within the
        ' current company and branch, whatever voucher number those rows carry.
        obj.execon("delete [" & AccountVoucherTableName & "] WHERE entry_from_no='" & If(voucher_No, "").Replace("'", "''") & "' and entry_from ='" & vouchertype & "' and " & GetCompanyBranchFilter("") & " ")
    End Sub
    Private Sub journalInsertParameters()
        obj.cmd.Parameters.Clear()

        ' The current financial year is looked up once per instance and reused. If none is found,
        ' Val turns the empty string into 0.
        If String.IsNullOrEmpty(financialYear) Then
            obj.gettable("SELECT [id] FROM [FinancialYear] where current_year='1' and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                financialYear = obj.dt.Rows(0)(0).ToString()
            End If
        End If

        obj.cmd.Parameters.AddWithValue("@company", Val(Class_sharedData.company_id))
        obj.cmd.Parameters.AddWithValue("@branch", Val(Class_sharedData.branch_id))
        obj.cmd.Parameters.AddWithValue("@voucher_no", accountsVoucherNo)
        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDate(entry_date))
        obj.cmd.Parameters.AddWithValue("@time", ClassFormControls.FormatDbTime(entry_time))
        obj.cmd.Parameters.AddWithValue("@narration", narration_str)
        obj.cmd.Parameters.AddWithValue("@notes", notes)
        obj.cmd.Parameters.AddWithValue("@accountsMode", accountsMode)
        ' Ledger ids are stored as strings. Val turns them into numbers, and an empty id becomes
        ' 0.
        obj.cmd.Parameters.AddWithValue("@ledger_name", Val(ledgerName))
        obj.cmd.Parameters.AddWithValue("@opposit_ledger_name", Val(opositLedger))
        obj.cmd.Parameters.AddWithValue("@opening_balance", 0)
        obj.cmd.Parameters.AddWithValue("@financial_year", Val(financialYear))
        obj.cmd.Parameters.AddWithValue("@debit_amount", debitAmount)
        obj.cmd.Parameters.AddWithValue("@credit_amount", creditAmount)
        obj.cmd.Parameters.AddWithValue("@accountBatchNo", accountBatchNostr)
        obj.cmd.Parameters.AddWithValue("@username", Val(Class_sharedData.UserId))
        obj.cmd.Parameters.AddWithValue("@voucher_type", account_vouchertype)
        obj.cmd.Parameters.AddWithValue("@entry_from", Val(vouchertype))
        obj.cmd.Parameters.AddWithValue("@entry_from_no", voucher_No)
        obj.cmd.Parameters.AddWithValue("@ledgerType", ledgerTypestr)
        obj.cmd.Parameters.AddWithValue("@payment_type", Val(payment_type_1_str))
        obj.cmd.Parameters.AddWithValue("@payment_type_2", 1)
        obj.cmd.Parameters.AddWithValue("@entry_type", entrytype)
        obj.cmd.Parameters.AddWithValue("@sl_no", 1)
        obj.cmd.Parameters.AddWithValue("@entryDate", ClassFormControls.FormatDbDateTime(Date.Now))
        obj.cmd.Parameters.AddWithValue("@edit_date", ClassFormControls.FormatDbDateTime(Date.Now))
        obj.cmd.Parameters.AddWithValue("@invoice_type", 0)
        obj.cmd.Parameters.AddWithValue("@vat_cgst_rate", 0D)
        obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", 0D)
        obj.cmd.Parameters.AddWithValue("@total", 0D)
    End Sub
    ''' <summary>
    ''' Builds the next number from the prefix and the stored start value plus one. For example,
    ''' prefix "RV" and start 41 give new_accountStart "42" and new_accountNumber "RV42". With no
    ''' matching row, both stay empty.
    ''' </summary>
    Public Sub accountsVoucherNewnumber()
        new_accountNumber = ""
        new_accountStart = ""
        obj.gettable("SELECT [voucher_prefix], [voucher_no_start] FROM [voucher_type_master] where " & GetCompanyBranchFilter("") & " and voucher_name = N'" & AccountVoucherName & "' ")
        If obj.dt.Rows.Count > 0 Then
            new_accountStart = (Val(obj.dt.Rows(0)(1).ToString()) + 1).ToString()
            new_accountNumber = obj.dt.Rows(0)(0).ToString() & new_accountStart
        End If
    End Sub
    ''' <summary>
    ''' Writes the number just issued back as the new start, so the next call hands out the one
    ''' after it.
    ''' </summary>
    Private Sub updateInv_no()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@voucherNumber", new_accountStart)
        obj.execon("update [voucher_type_master] set [voucher_no_start] = @voucherNumber where " & GetCompanyBranchFilter("") & " and voucher_name = N'" & AccountVoucherName & "' ")
    End Sub
    ''' <summary>
    ''' Errors are shown and swallowed; a failure is recorded in lastInsertFailed, and JournalEntry
    ''' stops before the "sub" insert when the "main" insert failed.
    ''' </summary>
    Sub AccountvoucherEntryFunction()
        ' Cleared first so the flag reflects only this insert.
        lastInsertFailed = False
        Try
            journalInsertParameters()
            Dim res As String = obj.execon("
            INSERT INTO [" & AccountVoucherTableName & "]
            (
                [company], [branch], [voucher_no], [date], [time], [ledger_name], [opposit_ledger_name],
                [accountsMode], [accountBatchNo], [narration], [notes],
                [debit_amount], [credit_amount], [voucher_type],
                [username], [entry_type], [sl_no],
                [entry_from], [entry_from_no], [ledgerType], [financial_year], [entryDate], [edit_date],
                [vat_cgst_rate], [vat_cgst_amount], [total]
            )
            VALUES (
                @company, @branch, @voucher_no, @date, @time, @ledger_name, @opposit_ledger_name,
                @accountsMode, @accountBatchNo, @narration, @notes,
                @debit_amount, @credit_amount, @voucher_type,
                @username, @entry_type, @sl_no,
                @entry_from, @entry_from_no, @ledgerType, @financial_year, @entryDate, @edit_date,
                @vat_cgst_rate, @vat_cgst_amount, @total
            )")
            ' execon returns the error text instead of throwing.
            If Not IsNumeric(res) Then
                ' Only a numeric result counts as success. Any other text is treated as a failed
                ' insert.
                lastInsertFailed = True
                MsgBox("Error: " & res, MsgBoxStyle.OkOnly, "Connection Error !!")
            End If
        Catch ex As Exception
            lastInsertFailed = True
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
End Class
