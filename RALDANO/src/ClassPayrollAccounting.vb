''' <summary>
''' Posts double-entry accounting vouchers for employee loans and salary slips, and re-posts any
''' that are missing or out of date. Each public Post method first deletes the vouchers tagged with
''' the record's reference (LOAN-, SLIP-ACC- or SLIP-PAY- followed by the record id). It then
''' resolves ledgers, voucher type, financial year and voucher number, and writes paired debit and
''' credit rows through InsertVoucherRow. These reference tags are the only link between a source
''' record and its vouchers, and both the deletes and the sync query match on them. Lookups are
''' scoped by the shared company/branch filter, several fall back to unscoped queries or fixed
''' defaults, and failures are caught inside each method, so callers never see an exception.
''' </summary>
Public Class ClassPayrollAccounting

    ''' <summary>
    ''' Passes the alias through so that queries joining aliased tables (al, el, sl, jv, pv) get a
    ''' filter that names the right table.
    ''' </summary>
    Private Shared Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Looks for the row flagged current_year = '1' for this company/branch. If no row is found or
    ''' the query fails, it returns 1, so voucher rows always get a financial year value.
    ''' </summary>
    Private Shared Function GetCurrentFinancialYearId() As Integer
        Try
            Dim cls As New Class1
            Dim dt As DataTable = cls.gettable("SELECT TOP 1 [id] FROM [FinancialYear] WHERE [current_year] = '1' AND " & GetCompanyBranchFilter(""))
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("id")) Then
                Return CInt(Val(dt.Rows(0)("id").ToString()))
            End If
        Catch
        End Try

        Return 1
    End Function

    ''' <summary>
    ''' Resolves a voucher type name to its id. It tries the current company/branch first, then any
    ''' company's row with the lowest id, and returns 0 if neither exists. Callers treat a value of
    ''' 0 or less as not found.
    ''' </summary>
    Private Shared Function GetVoucherTypeId(voucherName As String) As Integer
        Try
            Dim cls As New Class1
            cls.cmd.Parameters.Clear()
            cls.cmd.Parameters.AddWithValue("@name", voucherName)
            Dim dt As DataTable = cls.gettable("SELECT TOP 1 [id] FROM [voucher_type_master] WHERE [voucher_name] = @name AND " & GetCompanyBranchFilter(""))
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("id")) Then
                Return CInt(Val(dt.Rows(0)("id").ToString()))
            End If

            ' The same command object runs the second query, so its parameter is cleared and added
            ' again rather than left from the first query.
            cls.cmd.Parameters.Clear()
            cls.cmd.Parameters.AddWithValue("@name", voucherName)
            dt = cls.gettable("SELECT TOP 1 [id] FROM [voucher_type_master] WHERE [voucher_name] = @name ORDER BY [id] ASC")
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("id")) Then
                Return CInt(Val(dt.Rows(0)("id").ToString()))
            End If
        Catch
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Issues the next voucher number for a voucher type and advances that type's counter. For
    ''' example, prefix JV- with a stored counter of 41 gives JV-42. If JV-42 already exists in
    ''' checkTable, the result is JV-43, and 43 is written back as the counter.
    ''' </summary>
    Private Shared Function GenerateNextVoucherNumber(voucherName As String, defaultPrefix As String, checkTable As String) As String
        Try
            Dim cls As New Class1
            cls.cmd.Parameters.Clear()
            cls.cmd.Parameters.AddWithValue("@vname", voucherName)
            Dim dt As DataTable = cls.gettable("SELECT TOP 1 [Id], ISNULL([voucher_prefix], '') AS [voucher_prefix], ISNULL([voucher_no_start], 0) AS [voucher_no_start] FROM [voucher_type_master] WHERE [voucher_name] = @vname AND " & GetCompanyBranchFilter(""))
            ' When there is no type row for this company/branch, it falls back to the first
            ' matching type row of any scope, ordered by id.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                cls.cmd.Parameters.Clear()
                cls.cmd.Parameters.AddWithValue("@vname", voucherName)
                dt = cls.gettable("SELECT TOP 1 [Id], ISNULL([voucher_prefix], '') AS [voucher_prefix], ISNULL([voucher_no_start], 0) AS [voucher_no_start] FROM [voucher_type_master] WHERE [voucher_name] = @vname ORDER BY [Id] ASC")
            End If

            Dim VoucherId As Integer = 0
            ' With no type row at all, the default prefix and a counter of 0 are used, so the
            ' first number is the prefix followed by 1.
            Dim Prefix As String = defaultPrefix
            Dim LastNo As Long = 0

            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                VoucherId = CInt(Val(dt.Rows(0)("Id").ToString()))
                Dim dbPrefix As String = dt.Rows(0)("voucher_prefix").ToString().Trim()
                If Not String.IsNullOrEmpty(dbPrefix) Then Prefix = dbPrefix
                ' voucher_no_start is treated as the last number already issued, not the next one
                ' to use. That is why 1 is added below.
                LastNo = CLng(Val(dt.Rows(0)("voucher_no_start").ToString()))
            End If

            Dim nextNo As Long = LastNo + 1
            Dim voucherNo As String = String.Format("{0}{1}", Prefix, nextNo)

            ' This loop keeps incrementing until the candidate number is not already in checkTable
            ' for this company/branch. An empty checkTable skips the check entirely.
            If Not String.IsNullOrEmpty(checkTable) Then
                Do
                    Dim clsC As New Class1
                    clsC.cmd.Parameters.Clear()
                    clsC.cmd.Parameters.AddWithValue("@cno", voucherNo)
                    Dim dtC As DataTable = clsC.gettable(String.Format("SELECT TOP 1 [voucher_no] FROM [{0}] WHERE [voucher_no] = @cno AND ", checkTable) & GetCompanyBranchFilter(""))
                    If dtC IsNot Nothing AndAlso dtC.Rows.Count > 0 Then
                        nextNo += 1
                        voucherNo = String.Format("{0}{1}", Prefix, nextNo)
                    Else
                        Exit Do
                    End If
                Loop
            End If

            ' Stores the number actually issued, after any skips, so the next call starts after
            ' it. This only happens when a type row was found, because otherwise there is no
            ' counter row to update.
            If VoucherId > 0 Then
                Dim clsU As New Class1
                clsU.cmd.Parameters.Clear()
                clsU.cmd.Parameters.AddWithValue("@nextNo", nextNo)
                clsU.cmd.Parameters.AddWithValue("@id", VoucherId)
                clsU.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @nextNo WHERE [Id] = @id")
            End If

            Return voucherNo
        Catch ex As Exception
            ' On any failure it returns the default prefix plus 1, for example PAY-1, without
            ' checking for collisions or updating a counter.
            Return String.Format("{0}1", defaultPrefix)
        End Try
    End Function

    ''' <summary>
    ''' Returns the id of the ledger with this name in the current company/branch, creating it if
    ''' absent. It returns 0 when the ledger is missing and none of the candidate groups exist, or
    ''' when a query fails.
    ''' </summary>
    Private Shared Function GetOrCreateLedgerId(ledgerName As String, ledgerNameAr As String, groupNames() As String) As Integer
        Try
            Dim clss As New Class1

            clss.cmd.Parameters.Clear()
            clss.cmd.Parameters.AddWithValue("@name", ledgerName)
            Dim existingLedger As DataTable = clss.gettable("SELECT TOP 1 [Id] FROM [account_ledger] WHERE [ledger_name] = @name AND " & GetCompanyBranchFilter(""))
            If existingLedger IsNot Nothing AndAlso existingLedger.Rows.Count > 0 AndAlso Not IsDBNull(existingLedger.Rows(0)("Id")) Then
                Return CInt(Val(existingLedger.Rows(0)("Id").ToString()))
            End If

            Dim groupId As Integer = 0
            ' Group names are tried in the given order and the first one found becomes the parent.
            ' This group lookup matches on name alone, with no company/branch filter.
            For Each groupName In groupNames
                Dim clsG As New Class1
                clsG.cmd.Parameters.Clear()
                clsG.cmd.Parameters.AddWithValue("@gname", groupName)
                Dim dt As DataTable = clsG.gettable("SELECT TOP 1 [Id] FROM [account_group] WHERE [account_group_name] = @gname")
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("Id")) Then
                    groupId = CInt(Val(dt.Rows(0)("Id").ToString()))
                    Exit For
                End If
            Next

            ' If no candidate group exists, nothing is inserted and the method falls through to
            ' return 0.
            If groupId > 0 Then
                Dim cot As New Class1
                cot.cmd.Parameters.Clear()
                cot.cmd.Parameters.AddWithValue("@company", Val(Class_sharedData.company_id))
                cot.cmd.Parameters.AddWithValue("@branch", Val(Class_sharedData.branch_id))
                cot.cmd.Parameters.AddWithValue("@parent_group", groupId)
                cot.cmd.Parameters.AddWithValue("@ledger_name", ledgerName)
                cot.cmd.Parameters.AddWithValue("@ledger_name_ar", ledgerNameAr)
                cot.cmd.Parameters.AddWithValue("@username", Val(Class_sharedData.UserId))
                ' The new ledger is stamped with the current company, branch and user, and gets
                ' recordType 'initial' and status 1.
                cot.execon("INSERT INTO [account_ledger] ([company], [branch], [parent_group], [ledger_name], [ledger_name_ar], [recordType], [username], [editeddate], [date], [status]) VALUES (@company, @branch, @parent_group, @ledger_name, @ledger_name_ar, 'initial', @username, GETDATE(), GETDATE(), 1)")

                ' The id is read back with the same name query rather than taken from the insert
                ' itself.
                clss.cmd.Parameters.Clear()
                clss.cmd.Parameters.AddWithValue("@name", ledgerName)
                existingLedger = clss.gettable("SELECT TOP 1 [Id] FROM [account_ledger] WHERE [ledger_name] = @name AND " & GetCompanyBranchFilter(""))
                If existingLedger IsNot Nothing AndAlso existingLedger.Rows.Count > 0 AndAlso Not IsDBNull(existingLedger.Rows(0)("Id")) Then
                    Return CInt(Val(existingLedger.Rows(0)("Id").ToString()))
                End If
            End If
        Catch
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Maps a payment method to the asset ledger it is paid from or into: cash methods go to a cash
    ''' ledger, and everything else goes to a bank ledger.
    ''' </summary>
    Private Shared Function GetPaymentAssetLedgerId(paymentMethod As String) As Integer
        Dim method As String = If(paymentMethod, "").Trim().ToLower()
        ' A null or blank method counts as cash, alongside the English and Arabic cash values. The
        ' comparison is made after trimming and lower-casing.
        Dim useCash As Boolean = method = "cash" OrElse method = "نقدي" OrElse method = ""

        Try
            Dim cls As New Class1
            Dim dt As DataTable

            If useCash Then
                ' The ORDER BY prefers a ledger named exactly Cash A/c. Failing that, it takes any
                ' ledger under the Cash In Hand group, lowest id first.
                dt = cls.gettable("SELECT TOP 1 al.[Id] FROM [account_ledger] al LEFT JOIN [account_group] ag ON ag.[Id] = al.[parent_group] WHERE (al.[ledger_name] = N'Cash A/c' OR ag.[account_group_name] = N'Cash In Hand') AND " & GetCompanyBranchFilter("al") & " ORDER BY CASE WHEN al.[ledger_name] = N'Cash A/c' THEN 0 ELSE 1 END, al.[Id] ASC")
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("Id")) Then
                    Return CInt(Val(dt.Rows(0)("Id").ToString()))
                End If
                ' When no cash ledger exists, one named Cash A/c is created under Cash In Hand, or
                ' under Current Assets if that group is missing.
                Return GetOrCreateLedgerId("Cash A/c", "حساب نقدي", New String() {"Cash In Hand", "Current Assets"})
            End If

            ' A non-cash method such as Bank Transfer picks a ledger named Bank first, then any
            ' ledger under Bank Accounts.
            Dim dtBank As DataTable = cls.gettable("SELECT TOP 1 al.[Id] FROM [account_ledger] al LEFT JOIN [account_group] ag ON ag.[Id] = al.[parent_group] WHERE (al.[ledger_name] = N'Bank' OR ag.[account_group_name] = N'Bank Accounts') AND " & GetCompanyBranchFilter("al") & " ORDER BY CASE WHEN al.[ledger_name] = N'Bank' THEN 0 ELSE 1 END, al.[Id] ASC")
            If dtBank IsNot Nothing AndAlso dtBank.Rows.Count > 0 AndAlso Not IsDBNull(dtBank.Rows(0)("Id")) Then
                Return CInt(Val(dtBank.Rows(0)("Id").ToString()))
            End If
            ' With no bank ledger, it recurses with "Cash". That call always takes the cash
            ' branch, so the recursion is only one level deep.
            Return GetPaymentAssetLedgerId("Cash")
        Catch
        End Try

        ' Reached only when a query throws.
        Return 0
    End Function

    ''' <summary>
    ''' Builds a first-name-plus-last-name label for narrations. The SQL trims the result, so a
    ''' missing part leaves no stray space.
    ''' </summary>
    Private Shared Function GetEmployeeDisplayName(empId As Integer) As String
        Try
            Dim cls As New Class1
            cls.cmd.Parameters.Clear()
            cls.cmd.Parameters.AddWithValue("@id", empId)
            Dim dt As DataTable = cls.gettable("SELECT LTRIM(RTRIM(ISNULL([fistname], '') + ' ' + ISNULL([lastname], ''))) AS [empName] FROM [employee_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("empName")) Then
                Return dt.Rows(0)("empName").ToString().Trim()
            End If
        Catch
        End Try

        ' If the employee is not found for this company/branch or the query fails, the label falls
        ' back to the id. For example, id 12 gives Emp#12, so narrations always carry some text.
        Return String.Format("Emp#{0}", empId)
    End Function

    ''' <summary>
    ''' Writes a single voucher line into tableName. Callers write the matching debit and credit
    ''' lines as separate calls that share a voucher number, reference and row numbers.
    ''' </summary>
    Private Shared Sub InsertVoucherRow(tableName As String, voucherNo As String, trxDate As Date, ledgerId As Integer, oppositeLedgerId As Integer, accountsMode As String, debitAmt As Decimal, creditAmt As Decimal, voucherTypeId As Integer, entryFromId As Integer, entryFromNo As String, ledgerType As String, finYearId As Integer, narration As String, notes As String, refNo As String, slNo As Integer)
        ' A ledger id of 0 or less writes nothing for this line. This is how a failed ledger
        ' lookup reaches this point.
        If Not ledgerId > 0 Then Exit Sub

        Dim cls As New Class1
        cls.cmd.Parameters.Clear()
        cls.cmd.Parameters.AddWithValue("@company", Val(Class_sharedData.company_id))
        cls.cmd.Parameters.AddWithValue("@branch", Val(Class_sharedData.branch_id))
        cls.cmd.Parameters.AddWithValue("@voucher_no", voucherNo)
        ' Only the date part of trxDate is stored, and the time column takes the clock time at the
        ' moment of posting.
        cls.cmd.Parameters.AddWithValue("@date", trxDate.Date)
        cls.cmd.Parameters.AddWithValue("@time", DateTime.Now.TimeOfDay)
        ' The ledger_name and opposit_ledger_name columns receive ledger ids, not names; the sync
        ' query joins on this.
        cls.cmd.Parameters.AddWithValue("@ledger_name", ledgerId)
        cls.cmd.Parameters.AddWithValue("@opposit_ledger_name", oppositeLedgerId)
        cls.cmd.Parameters.AddWithValue("@accountsMode", accountsMode)
        cls.cmd.Parameters.AddWithValue("@accountBatchNo", "1")
        ' Amounts are rounded to two places here, so callers may pass unrounded values.
        cls.cmd.Parameters.AddWithValue("@debit_amount", Math.Round(debitAmt, 2))
        cls.cmd.Parameters.AddWithValue("@credit_amount", Math.Round(creditAmt, 2))
        cls.cmd.Parameters.AddWithValue("@voucher_type", voucherTypeId)
        cls.cmd.Parameters.AddWithValue("@entry_from", entryFromId)
        cls.cmd.Parameters.AddWithValue("@entry_from_no", entryFromNo)
        cls.cmd.Parameters.AddWithValue("@ledgerType", ledgerType)
        cls.cmd.Parameters.AddWithValue("@financial_year", finYearId)
        cls.cmd.Parameters.AddWithValue("@narration", narration)
        cls.cmd.Parameters.AddWithValue("@notes", If(notes, ""))
        cls.cmd.Parameters.AddWithValue("@referance_no", refNo)
        cls.cmd.Parameters.AddWithValue("@entry_type", "Multi Entry")
        cls.cmd.Parameters.AddWithValue("@sl_no", slNo)
        cls.cmd.Parameters.AddWithValue("@username", Val(Class_sharedData.UserId))
        ' total is the larger of the two sides. Since each line has one side at zero, it equals
        ' the line's amount: Dr 1200 with Cr 0 gives a total of 1200.
        cls.cmd.Parameters.AddWithValue("@total", Math.Round(Math.Max(debitAmt, creditAmt), 2))

        ' The table name is formatted into the statement. Batch number, entry type and both VAT
        ' columns are fixed, and entryDate and edit_date come from the server clock.
        Dim strQuery As String = String.Format("INSERT INTO [{0}] ", tableName) &
            "([company], [branch], [voucher_no], [date], [time], [ledger_name], [opposit_ledger_name], [accountsMode], [accountBatchNo], " &
            "[narration], [notes], [debit_amount], [credit_amount], [voucher_type], [username], [entry_type], [sl_no], " &
            "[entry_from], [entry_from_no], [ledgerType], [financial_year], [entryDate], [edit_date], [referance_no], " &
            "[vat_cgst_rate], [vat_cgst_amount], [total]) " &
            "VALUES " &
            "(@company, @branch, @voucher_no, @date, @time, @ledger_name, @opposit_ledger_name, @accountsMode, @accountBatchNo, " &
            "@narration, @notes, @debit_amount, @credit_amount, @voucher_type, @username, @entry_type, @sl_no, " &
            "@entry_from, @entry_from_no, @ledgerType, @financial_year, GETDATE(), GETDATE(), @referance_no, " &
            "0, 0, @total)"

        cls.execon(strQuery)
    End Sub

    ''' <summary>
    ''' Removes every payments_voucher line tagged LOAN- plus the loan id for this company/branch.
    ''' Ids of 0 or less are ignored.
    ''' </summary>
    Public Shared Sub DeleteEmployeeLoanVoucher(loanId As Integer)
        If Not loanId > 0 Then Exit Sub
        Try
            Dim cls As New Class1
            cls.cmd.Parameters.Clear()
            cls.cmd.Parameters.AddWithValue("@ref", String.Format("LOAN-{0}", loanId))
            cls.execon("DELETE FROM [payments_voucher] WHERE [referance_no] = @ref AND " & GetCompanyBranchFilter(""))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Replaces a loan's payment voucher with a fresh one: debit the employee loan and advance
    ''' ledger, credit the cash or bank ledger, both for the loan amount.
    ''' </summary>
    Public Shared Sub PostEmployeeLoanVoucher(loanId As Integer, empId As Integer, loanAmt As Decimal, loanDate As Date, paymentMethod As String, statusVal As String, voucherNoInput As String, reasonVal As String)
        If Not loanId > 0 Then Exit Sub
        Try
            ' Deleting first makes a repost replace the old voucher instead of duplicating it. It
            ' also ensures a loan that is now cancelled keeps no voucher.
            DeleteEmployeeLoanVoucher(loanId)

            Dim status As String = If(statusVal, "Active").Trim()
            ' A cancelled status (English or Arabic), or an amount of zero or less, exits after
            ' the delete, leaving the loan with no voucher.
            If status = "Cancelled" OrElse status = "ملغي" OrElse Not loanAmt > 0 Then Exit Sub

            Dim legLoanAdvId As Integer = GetOrCreateLedgerId("Employee Loan & Advance", "سلف وقروض الموظفين", New String() {"Deposit & Advance", "Current Assets"})
            Dim legAssetId As Integer = GetPaymentAssetLedgerId(paymentMethod)
            ' Both ledgers are required. Without them, no rows are written and no voucher number
            ' is saved.
            If legLoanAdvId <= 0 OrElse Not legAssetId > 0 Then Exit Sub

            Dim genVoucherNo As String = If(voucherNoInput, "").Trim()
            ' A blank voucher number is derived from the loan id, for example 7 gives EL-0007. It
            ' is saved on the loan record so later reposts reuse the same number.
            If String.IsNullOrEmpty(genVoucherNo) Then
                genVoucherNo = String.Format("EL-{0:D4}", loanId)
                Dim clsU As New Class1
                clsU.cmd.Parameters.Clear()
                clsU.cmd.Parameters.AddWithValue("@id", loanId)
                clsU.cmd.Parameters.AddWithValue("@vno", genVoucherNo)
                clsU.execon("UPDATE [employee_loan] SET [voucher_no] = @vno WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
            End If

            Dim empName As String = GetEmployeeDisplayName(empId)
            Dim narration As String = String.Format("Employee Loan / Advance - {0}", empName)
            Dim refNo As String = String.Format("LOAN-{0}", loanId)
            ' The Payment type id fills both the voucher type and the entry-from columns of both
            ' lines.
            Dim voucherTypeId As Integer = GetVoucherTypeId("Payment")
            Dim finYearId As Integer = GetCurrentFinancialYearId()

            InsertVoucherRow("payments_voucher", genVoucherNo, loanDate, legLoanAdvId, legAssetId, "Dr", loanAmt, 0D, voucherTypeId, voucherTypeId, genVoucherNo, "main", finYearId, narration, reasonVal, refNo, 1)
            InsertVoucherRow("payments_voucher", genVoucherNo, loanDate, legAssetId, legLoanAdvId, "Cr", 0D, loanAmt, voucherTypeId, voucherTypeId, genVoucherNo, "sub", finYearId, narration, reasonVal, refNo, 2)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Removes both vouchers a salary slip can own: the accrual journal tagged SLIP-ACC- and the
    ''' payment voucher tagged SLIP-PAY-, each followed by the slip id.
    ''' </summary>
    Public Shared Sub DeleteSalarySlipVouchers(slipId As Integer)
        If Not slipId > 0 Then Exit Sub
        Try
            Dim cls As New Class1
            cls.cmd.Parameters.Clear()
            cls.cmd.Parameters.AddWithValue("@refAcc", String.Format("SLIP-ACC-{0}", slipId))
            cls.execon("DELETE FROM [journal_voucher] WHERE [referance_no] = @refAcc AND " & GetCompanyBranchFilter(""))

            Dim cls2 As New Class1
            cls2.cmd.Parameters.Clear()
            cls2.cmd.Parameters.AddWithValue("@refPay", String.Format("SLIP-PAY-{0}", slipId))
            cls2.execon("DELETE FROM [payments_voucher] WHERE [referance_no] = @refPay AND " & GetCompanyBranchFilter(""))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Replaces a slip's vouchers. It writes an accrual journal for the salary expense and, for
    ''' paid slips, a payment voucher for the net amount.
    ''' </summary>
    Public Shared Sub PostSalarySlipVouchers(slipId As Integer, empId As Integer, slipNo As String,
                                             targetMonth As Integer, targetYear As Integer,
                                             paymentDate As Date, netSalary As Decimal,
                                             loanDeduction As Decimal, paymentMethod As String,
                                             statusVal As String, accrualVoucherInput As String,
                                             paymentVoucherInput As String, notesVal As String)
        If Not slipId > 0 Then Exit Sub
        Try
            ' Deleting first keeps a repost from duplicating lines, and lets a status change, such
            ' as from unpaid to paid, rewrite the vouchers with the new shape.
            DeleteSalarySlipVouchers(slipId)

            Dim status As String = If(statusVal, "Generated").Trim()
            ' A cancelled slip exits after the delete, so it keeps no vouchers.
            If status = "Cancelled" OrElse status = "ملغي" Then Exit Sub

            Dim legSalaryId As Integer = GetOrCreateLedgerId("Salary", "راتب", New String() {"Indirect Expenses"})
            Dim legSalaryPayId As Integer = GetOrCreateLedgerId("Salary Payable", "الراتب المستحق", New String() {"Current Liabilities"})
            Dim legLoanAdvId As Integer = GetOrCreateLedgerId("Employee Loan & Advance", "سلف وقروض الموظفين", New String() {"Deposit & Advance", "Current Assets"})

            Dim finYearId As Integer = GetCurrentFinancialYearId()
            Dim empName As String = GetEmployeeDisplayName(empId)
            Dim monthRef As String = String.Format("{0}-{1:D2}", targetYear, targetMonth)
            ' The slip number, trimmed, goes into entry_from_no. A blank slip number becomes SLIP-
            ' plus the id.
            Dim slipRef As String = If(String.IsNullOrWhiteSpace(slipNo), String.Format("SLIP-{0}", slipId), slipNo.Trim())

            ' Rounded amounts are clamped at zero, so a negative net salary or loan deduction
            ' posts nothing for that part.
            Dim netAmt As Decimal = Math.Max(0D, Math.Round(netSalary, 2))
            Dim loanAmt As Decimal = Math.Max(0D, Math.Round(loanDeduction, 2))
            Dim grossExp As Decimal = netAmt + loanAmt
            Dim isPaid As Boolean = (status = "Paid" OrElse status = "مدفوع")

            ' For an unpaid slip with net 1000 and loan deduction 200, the accrual is 1200. If the
            ' same slip is paid, only 200 is accrued, because the payment voucher below debits
            ' Salary with the 1000 directly.
            Dim accrualTotal As Decimal = If(isPaid, loanAmt, grossExp)

            ' Skipped when there is nothing to accrue, for example a paid slip with no loan
            ' deduction, or when the Salary ledger could not be resolved.
            If accrualTotal > 0 AndAlso legSalaryId > 0 Then
                Dim voucherNo As String = If(accrualVoucherInput, "").Trim()
                ' A generated journal number is saved on the slip as its accrual voucher number,
                ' so later reposts keep it.
                If String.IsNullOrEmpty(voucherNo) Then
                    voucherNo = GenerateNextVoucherNumber("Journal", "JV-", "journal_voucher")
                    Dim clsU As New Class1
                    clsU.cmd.Parameters.Clear()
                    clsU.cmd.Parameters.AddWithValue("@id", slipId)
                    clsU.cmd.Parameters.AddWithValue("@vno", voucherNo)
                    clsU.execon("UPDATE [employee_salary_slip] SET [accrual_voucher_no] = @vno WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                End If

                ' The accrual date is the payment date when it falls inside the target month.
                ' Otherwise it is today when the month has not ended yet, or else the month's last
                ' day. This keeps the accrual from being dated in the future.
                Dim monthEndDate As New Date(targetYear, targetMonth, Date.DaysInMonth(targetYear, targetMonth))
                Dim slipValueDate As Date
                If paymentDate.Date.Year = targetYear AndAlso paymentDate.Date.Month = targetMonth AndAlso paymentDate.Date <= monthEndDate Then
                    slipValueDate = paymentDate.Date
                ElseIf monthEndDate > Date.Today Then
                    slipValueDate = Date.Today
                Else
                    slipValueDate = monthEndDate
                End If

                Dim jvTypeId As Integer = GetVoucherTypeId("Journal")
                Dim srcTypeId As Integer = GetVoucherTypeId("Payroll")
                ' The entry-from column prefers a Payroll voucher type and falls back to the
                ' Journal type when none exists.
                If Not srcTypeId > 0 Then srcTypeId = jvTypeId

                Dim narration As String = String.Format("Salary Accrual ({0}) - {1}", monthRef, empName)
                Dim accRef As String = String.Format("SLIP-ACC-{0}", slipId)

                ' The opposite ledger for the debit line is Salary Payable when an unpaid net
                ' credit will follow. Otherwise it is the loan and advance ledger.
                Dim creditAcc As Integer = If(Not isPaid AndAlso netAmt > 0 AndAlso legSalaryPayId > 0, legSalaryPayId, legLoanAdvId)

                InsertVoucherRow("journal_voucher", voucherNo, slipValueDate, legSalaryId, creditAcc, "Dr", accrualTotal, 0D, jvTypeId, srcTypeId, slipRef, "main", finYearId, narration, notesVal, accRef, 1)

                ' Credit lines are numbered after the debit line: the loan line is 2, and the
                ' payable line is 2 or 3 depending on whether a loan line was written.
                Dim slipRowNo As Integer = 2
                If loanAmt > 0 AndAlso legLoanAdvId > 0 Then
                    InsertVoucherRow("journal_voucher", voucherNo, slipValueDate, legLoanAdvId, legSalaryId, "Cr", 0D, loanAmt, jvTypeId, srcTypeId, slipRef, "sub", finYearId, String.Format("Loan Deduction ({0}) - {1}", monthRef, empName), notesVal, accRef, slipRowNo)
                    slipRowNo += 1
                End If

                ' For an unpaid slip with net 1000 and loan 200, this gives Dr Salary 1200, Cr
                ' Loan and Advance 200, and Cr Salary Payable 1000, which balance.
                If Not isPaid AndAlso netAmt > 0 AndAlso legSalaryPayId > 0 Then
                    InsertVoucherRow("journal_voucher", voucherNo, slipValueDate, legSalaryPayId, legSalaryId, "Cr", 0D, netAmt, jvTypeId, srcTypeId, slipRef, "sub", finYearId, narration, notesVal, accRef, slipRowNo)
                End If
            End If

            ' A payment voucher is written only for a paid slip with a positive net amount and a
            ' cash or bank ledger.
            If isPaid AndAlso netAmt > 0 AndAlso legSalaryId > 0 Then
                Dim legCashId As Integer = GetPaymentAssetLedgerId(paymentMethod)
                If legCashId > 0 Then
                    Dim payVoucherNo As String = If(paymentVoucherInput, "").Trim()
                    If String.IsNullOrEmpty(payVoucherNo) Then
                        ' A generated number comes from the Payroll type's counter, with default
                        ' prefix PAY-, checked against payments_voucher. It is saved on the slip
                        ' as its payment voucher number.
                        payVoucherNo = GenerateNextVoucherNumber("Payroll", "PAY-", "payments_voucher")
                        Dim clsU As New Class1
                        clsU.cmd.Parameters.Clear()
                        clsU.cmd.Parameters.AddWithValue("@id", slipId)
                        clsU.cmd.Parameters.AddWithValue("@vno", payVoucherNo)
                        clsU.execon("UPDATE [employee_salary_slip] SET [payment_voucher_no] = @vno WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                    End If

                    Dim payTypeId As Integer = GetVoucherTypeId("Payment")
                    ' When no Payment type exists, a fixed fallback id is used so the lines still
                    ' carry a voucher type.
                    If Not payTypeId > 0 Then payTypeId = 7

                    Dim srcTypeId As Integer = GetVoucherTypeId("Payroll")
                    If Not srcTypeId > 0 Then srcTypeId = payTypeId

                    Dim narrationPay As String = String.Format("Salary Payment ({0}) - {1}", monthRef, empName)
                    Dim payRef As String = String.Format("SLIP-PAY-{0}", slipId)

                    ' The payment debits Salary, not Salary Payable, and uses the payment date
                    ' unadjusted. Added to the loan accrual, Salary still totals net plus loan,
                    ' the same total as the unpaid case.
                    InsertVoucherRow("payments_voucher", payVoucherNo, paymentDate, legSalaryId, legCashId, "Dr", netAmt, 0D, payTypeId, srcTypeId, slipRef, "main", finYearId, narrationPay, notesVal, payRef, 1)
                    InsertVoucherRow("payments_voucher", payVoucherNo, paymentDate, legCashId, legSalaryId, "Cr", 0D, netAmt, payTypeId, srcTypeId, slipRef, "sub", finYearId, narrationPay, notesVal, payRef, 2)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Re-posts vouchers for loans and slips whose vouchers are missing or stale, by calling the
    ''' same Post methods a normal save uses.
    ''' </summary>
    Public Shared Sub SyncMissingVouchers()
        Try
            Dim clsLn = New Class1
            ' The selection covers non-cancelled loans with a positive amount and no
            ' payments_voucher line tagged LOAN- plus the id. Its ISNULL defaults match the
            ' defaults the Post method would assume.
            Dim loanSql = "SELECT el.[Id], el.[employee], ISNULL(el.[loan_amount], 0) AS [loan_amount], el.[loan_date], ISNULL(el.[payment_method], 'Cash') AS [payment_method], ISNULL(el.[status], 'Active') AS [status], ISNULL(el.[voucher_no], '') AS [voucher_no], ISNULL(el.[reason], '') AS [reason] FROM [employee_loan] el WHERE LTRIM(RTRIM(ISNULL(el.[status], 'Active'))) NOT IN ('Cancelled', N'ملغي') AND ISNULL(el.[loan_amount], 0) > 0 AND " & GetCompanyBranchFilter("el") & " AND NOT EXISTS (SELECT 1 FROM [payments_voucher] pv WHERE pv.[referance_no] = 'LOAN-' + CAST(el.[Id] AS VARCHAR(20)) AND " & GetCompanyBranchFilter("pv") & ")"
            Dim dtLn = clsLn.gettable(loanSql)
            If dtLn IsNot Nothing AndAlso dtLn.Rows.Count > 0 Then
                For Each r As DataRow In dtLn.Rows
                    Dim lnId = Convert.ToInt32(r("Id"))
                    Dim lnEmp = Convert.ToInt32(r("employee"))
                    Dim lnAmt = Convert.ToDecimal(r("loan_amount"))
                    ' A loan with no date is posted as of today.
                    Dim lnDate = If(IsDBNull(r("loan_date")), Date.Today, Convert.ToDateTime(r("loan_date")))
                    Dim lnPay = r("payment_method").ToString()
                    Dim lnStat = r("status").ToString()
                    Dim lnVno = r("voucher_no").ToString()
                    Dim lnRsn = r("reason").ToString()
                    PostEmployeeLoanVoucher(lnId, lnEmp, lnAmt, lnDate, lnPay, lnStat, lnVno, lnRsn)
                Next
            End If

            Dim clsSl = New Class1
            ' A slip is re-posted when any of three conditions holds: it has no accrual journal,
            ' its accrual journal is dated after today, or it is paid but its payment voucher
            ' posts to the Salary Payable ledger.
            Dim slipSql = "SELECT sl.[Id], sl.[employee], ISNULL(sl.[slip_number], '') AS [slip_number], sl.[month], sl.[year], " &
              "ISNULL(sl.[payment_date], GETDATE()) AS [payment_date], ISNULL(sl.[net_salary], 0) AS [net_salary], ISNULL(sl.[loan_deduction], 0) AS [loan_deduction], " &
              "ISNULL(sl.[payment_method], 'Bank Transfer') AS [payment_method], ISNULL(sl.[status], 'Generated') AS [status], " &
              "ISNULL(sl.[accrual_voucher_no], '') AS [accrual_voucher_no], ISNULL(sl.[payment_voucher_no], '') AS [payment_voucher_no], ISNULL(sl.[notes], '') AS [notes] " &
              "FROM [employee_salary_slip] sl " &
              "WHERE LTRIM(RTRIM(ISNULL(sl.[status], 'Generated'))) NOT IN ('Cancelled', N'ملغي') AND " & GetCompanyBranchFilter("sl") & " AND (" &
                  "NOT EXISTS (SELECT 1 FROM [journal_voucher] jv WHERE jv.[referance_no] = 'SLIP-ACC-' + CAST(sl.[Id] AS VARCHAR(20)) AND " & GetCompanyBranchFilter("jv") & ")      " &
                  "OR EXISTS (SELECT 1 FROM [journal_voucher] jv WHERE jv.[referance_no] = 'SLIP-ACC-' + CAST(sl.[Id] AS VARCHAR(20)) AND jv.[date] > CAST(GETDATE() AS DATE) AND " & GetCompanyBranchFilter("jv") & ")      " &
                  "OR (LTRIM(RTRIM(ISNULL(sl.[status], ''))) IN ('Paid', N'مدفوع') AND EXISTS (SELECT 1 FROM [payments_voucher] pv INNER JOIN [account_ledger] al ON al.[Id] = pv.[ledger_name] WHERE pv.[referance_no] = 'SLIP-PAY-' + CAST(sl.[Id] AS VARCHAR(20)) AND al.[ledger_name] = N'Salary Payable' AND " & GetCompanyBranchFilter("pv") & "))" &
              ")"
            Dim dtSl = clsSl.gettable(slipSql)
            If dtSl IsNot Nothing AndAlso dtSl.Rows.Count > 0 Then
                For Each r As DataRow In dtSl.Rows
                    Dim slId = Convert.ToInt32(r("Id"))
                    Dim slEmp = Convert.ToInt32(r("employee"))
                    Dim slNo = r("slip_number").ToString()
                    Dim slM = Convert.ToInt32(r("month"))
                    Dim slY = Convert.ToInt32(r("year"))
                    ' A missing payment date was already replaced with the server's current date
                    ' in the query, so this conversion never sees a null.
                    Dim slPay = Convert.ToDateTime(r("payment_date"))
                    Dim slN = Convert.ToDecimal(r("net_salary"))
                    Dim slLn = Convert.ToDecimal(r("loan_deduction"))
                    Dim slMet = r("payment_method").ToString()
                    Dim slStat = r("status").ToString()
                    Dim slAcc = r("accrual_voucher_no").ToString()
                    Dim slPayVno = r("payment_voucher_no").ToString()
                    Dim slNot = r("notes").ToString()
                    ' The Post method deletes the slip's existing accrual and payment vouchers
                    ' before writing new ones, so stale rows are replaced rather than added to.
                    PostSalarySlipVouchers(slId, slEmp, slNo, slM, slY, slPay, slN, slLn, slMet, slStat, slAcc, slPayVno, slNot)
                Next
            End If
        Catch
        End Try
    End Sub

End Class
