' The report procedures that UpdateClass9StoreProceedures installs, run through the SQL Server stand-in the
' way the report screens call them (the screens' own data methods where they have one, otherwise
' Class1.gettablestore with the screen's parameters), on a database with two credit sales and two
' receipts posted through the program's journal posting (ClassJournalEntries).
Public Class SqlServerStandInReportProcTests

    ''' <summary>
    ''' Set only at the end of a Prepare that finished, so a failed Prepare runs again in full on
    ''' the next test. It is read together with a check that RPT-1 still exists.
    ''' </summary>
    Private Shared prepared As Boolean
    ''' <summary>
    ''' Ids of the two customers and of the cash ledger, filled by Prepare and shared by every test.
    ''' They are 0 until Prepare has run.
    ''' </summary>
    Private Shared customerA, customerB, cash As Integer
    ' a year of its own, so that the vouchers other tests save today stay out of these totals
    Private Shared ReadOnly day As New Date(2001, 6, 15)
    ''' <summary>
    ''' The report period is the whole of 2001, the year of day. Vouchers other tests date with
    ''' AddYears(1) or AddYears(3) fall outside it.
    ''' </summary>
    Private Shared ReadOnly fromDate As New Date(2001, 1, 1)
    Private Shared ReadOnly toDate As New Date(2001, 12, 31)

    ''' <summary>
    ''' Returns the Id of the ledger with this exact name. Rows(0) fails when no ledger has that
    ''' name, and when several share it the first returned row wins.
    ''' </summary>
    Private Shared Function Ledger(name As String) As Integer
        Dim obj As New Class1
        obj.cmd.Parameters.AddWithValue("@name", name)
        obj.gettable("SELECT [Id] FROM [account_ledger] WHERE [ledger_name] = @name")
        Return CInt(obj.dt.Rows(0)(0))
    End Function

    Private Shared Function NewCustomer(name As String) As Integer
        Dim obj As New Class1
        obj.cmd.Parameters.AddWithValue("@name", name)
        obj.gettable("INSERT INTO [account_ledger] ([company], [branch], [ledger_name], [ledger_name_ar], [parent_group], [status], [recordType], [username], [date], [editeddate]) " &
                     "VALUES (1, 1, @name, @name, (SELECT [Id] FROM [account_group] WHERE [account_group_name] = 'Sundry Debtors'), 1, 'user', 1, GETDATE(), GETDATE()); SELECT CAST(SCOPE_IDENTITY() AS int)")
        Return CInt(obj.dt.Rows(0)(0))
    End Function

    ' A credit sale as the sale screens store it (invoice and its Credit payment line: nothing paid yet,
    ' the whole amount due), posted to the journal as they post it on save.
    Private Shared Sub CreditSale(voucherNo As String, client As Integer, amount As Decimal)
        Dim obj As New Class1
        obj.cmd.Parameters.AddWithValue("@voucher_no", voucherNo)
        obj.cmd.Parameters.AddWithValue("@client", client)
        obj.cmd.Parameters.AddWithValue("@amount", amount)
        obj.cmd.Parameters.AddWithValue("@date", day)
        ' Each insert's execon result must be "1". The invoice stores paid_amt 0 and bal_amt equal
        ' to the amount.
        Assert.Equal("1", obj.execon("INSERT INTO [Sales_invoice] ([company], [branch], [voucher_no], [invoice_type], [client], [date], [time], [sub_total], [gross_amt], [net_amt], [Net_payable], [paid_amt], [bal_amt], [financial_year], [username], [voucher_type_id], " &
                                     "[discount], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], [freight_amt], [discountFromNet], [rounding_off]) " &
                                     "VALUES (1, 1, @voucher_no, 2, @client, @date, '10:00:00', @amount, @amount, @amount, @amount, 0, @amount, 1, 1, 2, 0, 0, 0, 0, 0, 0, 0, 0)"))
        Assert.Equal("1", obj.execon("INSERT INTO [Sales_payment_detail] ([company], [branch], [voucher_no], [payment_type_id], [amount], [voucher_type_id]) " &
                                     "VALUES (1, 1, @voucher_no, (SELECT [id] FROM [payment_type] WHERE [payment_type_name] = 'Credit'), @amount, 2)"))
        ' Posting comes after the invoice and its payment line are both stored, the order the sale
        ' screens save in.
        Dim je As New ClassJournalEntries
        je.JournalEntry(voucherNo, "Sales Invoice")
    End Sub

    ' A receipt from a customer into cash, posted as AccountsVoucherForm posts each row: the customer's
    ' leg (Cr, "sub") and the cash leg (Dr, "main").
    Private Shared Sub Receipt(voucherNo As String, client As Integer, amount As Decimal)
        ' The Receipt voucher type's Id as text, passed in both the voucher type and the voucher
        ' type id positions of each leg.
        Dim receiptType = CStr(Scalar("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = 'Receipt'"))
        Dim je As New ClassJournalEntries
        je.JournalEntryFromAccountVoucher(voucherNo, day, day.AddHours(10), "receipt", "", "Cr", CStr(client), CStr(cash), 0, amount, "1", "Receipt", "Multi Entry", receiptType, "sub", receiptType, "Receipt", "1")
        ' The customer's leg goes first, as Cr: amount sits in the credit argument and the debit
        ' is 0, with cash as the other ledger. For customer A this takes 400 off the 1000 sale,
        ' leaving the 600 that the report tests expect. Customer B's 300 receipt clears its 300
        ' sale to 0.
        je.JournalEntryFromAccountVoucher(voucherNo, day, day.AddHours(10), "receipt", "", "Dr", CStr(cash), CStr(client), amount, 0, "1", "Receipt", "Multi Entry", receiptType, "main", receiptType, "Receipt", "1")
    End Sub

    Private Shared Sub Prepare()
        ' Session values are set on every call, before the early return, so each test runs as
        ' company 1, branch 1, user 1, year "1".
        UseTestDatabase()
        Class_sharedData.company_id = 1
        Class_sharedData.branch_id = 1
        Class_sharedData.UserId = 1
        Class_sharedData.financialYear = "1"
        ' the data again when another test's reset screen has emptied the vouchers
        If prepared AndAlso CInt(Scalar("SELECT COUNT(*) FROM [Sales_invoice] WHERE [voucher_no] = 'RPT-1'")) = 1 Then Return
        ' the procedures that the report screens install when they first open
        Dim sp As New UpdateClass9StoreProceedures()
        ' Opens the connection the following installs use, so it has to come first.
        sp.InitializeConnection()
        sp.sp_GetLedgerBalance()
        sp.sp_Cash_Flow_Report()
        sp.sp_Cash_Flow_Report_Summary()
        sp.sp_Income_and_Expenditure_Report()
        sp.sp_Income_and_Expenditure_Report_Summary()
        sp.sp_Balance_Sheet_Summary()
        ' Taken after the procedures are installed and before any voucher, since both receipt legs
        ' use it.
        cash = Ledger("Cash A/c")
        customerA = NewCustomer("Report Customer A")
        customerB = NewCustomer("Report Customer B")
        Dim captions As New List(Of String)
        ' Message boxes are closed unanswered and their texts kept. The assertion below fails with
        ' those texts if posting showed any.
        Using AnswerMessageBoxes(captions)
            CreditSale("RPT-1", customerA, 1000D)
            CreditSale("RPT-2", customerB, 300D)
            Receipt("RCV-1", customerA, 400D)
            Receipt("RCV-2", customerB, 300D)
        End Using
        Assert.True(captions.Count = 0, String.Join(" | ", captions))
        prepared = True
    End Sub

    Private Shared Function Proc(name As String, ParamArray args() As Object) As DataTable
        Dim obj As New Class1
        ' The command is cleared and switched to a stored procedure before the pairs are added.
        obj.cmd.Parameters.Clear()
        obj.cmd.CommandType = CommandType.StoredProcedure
        obj.cmd.CommandText = name
        For i = 0 To args.Length - 1 Step 2
            obj.cmd.Parameters.AddWithValue(CStr(args(i)), args(i + 1))
        Next
        Return obj.gettablestore(name)
    End Function

    ''' <summary>
    ''' DBNull cells count as 0, and an empty table sums to 0.
    ''' </summary>
    Private Shared Function Total(t As DataTable, column As String) As Decimal
        Return t.Rows.Cast(Of DataRow)().Sum(Function(r) If(IsDBNull(r(column)), 0D, CDec(r(column))))
    End Function

    ''' <summary>
    ''' Values are compared as text, so an Integer id matches a numeric or string column. Single
    ''' also asserts that exactly one row matches, throwing on none or several.
    ''' </summary>
    Private Shared Function Row(t As DataTable, column As String, value As Object) As DataRow
        Return t.Rows.Cast(Of DataRow)().Single(Function(r) r(column).ToString() = value.ToString())
    End Function

    ' Receipts posted from sales take the next number of a Receipt type that has a prefix: a sale paid
    ' partly on credit and partly in cash, then one paid in cash. Dated outside the year the other
    ' cases total, and removed again.
    <Fact>
    Public Sub ReceiptsPostedFromSalesTakeTheNextNumbers()
        Prepare()
        Dim obj As New Class1
        ' The Receipt type's prefix and counter are read first. The prefix is put back in Finally.
        Dim prefix = Scalar("SELECT [voucher_prefix] FROM [voucher_type_master] WHERE [company] = 1 AND [branch] = 1 AND [voucher_name] = 'Receipt'")
        Dim start = CInt(Scalar("SELECT [voucher_no_start] FROM [voucher_type_master] WHERE [company] = 1 AND [branch] = 1 AND [voucher_name] = 'Receipt'"))
        obj.execon("UPDATE [voucher_type_master] SET [voucher_prefix] = 'RV' WHERE [company] = 1 AND [branch] = 1 AND [voucher_name] = 'Receipt'")
        Try
            ' Two sales, each payment type followed by its amount. RPT-3 has Credit 700 and Cash
            ' 300, and RPT-4 has Cash 100. Both are dated day.AddYears(1), outside the 2001
            ' totals.
            For Each sale In {({"RPT-3", "Credit", "700", "Cash", "300"}), ({"RPT-4", "Cash", "100"})}
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@voucher_no", sale(0))
                obj.cmd.Parameters.AddWithValue("@client", customerB)
                obj.cmd.Parameters.AddWithValue("@date", day.AddYears(1))
                obj.execon("INSERT INTO [Sales_invoice] ([company], [branch], [voucher_no], [invoice_type], [client], [date], [time], [sub_total], [gross_amt], [net_amt], [Net_payable], [paid_amt], [bal_amt], [financial_year], [username], [voucher_type_id], " &
                           "[discount], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], [freight_amt], [discountFromNet], [rounding_off]) " &
                           "VALUES (1, 1, @voucher_no, 2, @client, @date, '10:00:00', 1000, 1000, 1000, 1000, 0, 0, 1, 1, 2, 0, 0, 0, 0, 0, 0, 0, 0)")
                ' Steps through the type/amount pairs: i = 1 and 3 for RPT-3, only i = 1 for
                ' RPT-4.
                For i = 1 To sale.Length - 1 Step 2
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@voucher_no", sale(0))
                    obj.cmd.Parameters.AddWithValue("@type", sale(i))
                    obj.cmd.Parameters.AddWithValue("@amount", CDec(sale(i + 1)))
                    obj.execon("INSERT INTO [Sales_payment_detail] ([company], [branch], [voucher_no], [payment_type_id], [amount], [voucher_type_id]) " &
                               "VALUES (1, 1, @voucher_no, (SELECT [id] FROM [payment_type] WHERE [payment_type_name] = @type), @amount, 2)")
                Next
                ' Any message box is closed and its text discarded.
                Using AnswerMessageBoxes(New List(Of String))
                    Dim je As New ClassJournalEntries
                    je.JournalEntry(sale(0), "Sales Invoice")
                End Using
            Next
            ' Only the "main" leg is read, so each sale yields one line, ordered by sale number.
            obj.gettable("SELECT [entry_from_no] + ' ' + [voucher_no] FROM [receipt_voucher] WHERE [entry_from_no] IN ('RPT-3', 'RPT-4') AND [ledgerType] = 'main' ORDER BY [entry_from_no]")
            ' Each sale takes the next number after the counter. With start = 5, the lines are
            ' "RPT-3 RV6" and "RPT-4 RV7", and the counter ends at 7.
            Assert.Equal({"RPT-3 RV" & (start + 1), "RPT-4 RV" & (start + 2)}, obj.dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray())
            Assert.Equal(start + 2, CInt(Scalar("SELECT [voucher_no_start] FROM [voucher_type_master] WHERE [company] = 1 AND [branch] = 1 AND [voucher_name] = 'Receipt'")))
        Finally
            ' Parameters are cleared so only @prefix remains. Receipt rows, payment lines and
            ' invoices are removed in that order.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@prefix", prefix)
            obj.execon("DELETE FROM [receipt_voucher] WHERE [entry_from_no] IN ('RPT-3', 'RPT-4')")
            obj.execon("DELETE FROM [Sales_payment_detail] WHERE [voucher_no] IN ('RPT-3', 'RPT-4')")
            obj.execon("DELETE FROM [Sales_invoice] WHERE [voucher_no] IN ('RPT-3', 'RPT-4')")
            obj.execon("UPDATE [voucher_type_master] SET [voucher_prefix] = @prefix WHERE [company] = 1 AND [branch] = 1 AND [voucher_name] = 'Receipt'")
        End Try
    End Sub

    <Fact>
    Public Sub TrialBalanceBalances()
        Prepare()
        ' the trial balance report hands @fromDate, @toDate and @financialYear to its layout
        Dim t = Proc("sp_TrialBalance", "@fromDate", fromDate.ToString("yyyy-MM-dd"), "@toDate", toDate.ToString("yyyy-MM-dd"), "@financialYear", 1)
        Assert.NotEmpty(t.Rows)
        ' Every column whose name ends in "debit" or "credit" counts, whatever its prefix.
        Dim debit = t.Columns.Cast(Of DataColumn)().Where(Function(c) c.ColumnName.EndsWith("debit")).Select(Function(c) c.ColumnName).ToList()
        Dim credit = t.Columns.Cast(Of DataColumn)().Where(Function(c) c.ColumnName.EndsWith("credit")).Select(Function(c) c.ColumnName).ToList()
        Assert.NotEmpty(debit)
        ' The debit and credit grand totals must be equal. At least 1300 (the sales of 1000 and
        ' 300) must show on the debit side.
        Assert.Equal(debit.Sum(Function(c) Total(t, c)), credit.Sum(Function(c) Total(t, c)))
        Assert.True(debit.Sum(Function(c) Total(t, c)) >= 1300D)
    End Sub

    <Fact>
    Public Sub DueListShowsExactlyTheCustomersWithOpenInvoices()
        Prepare()
        ' DueReport: pending clients only
        Dim t = Proc("sp_client_due_list", "@company", 1, "@branch", 1, "@ledger_mode", "Sundry Debtors", "@onlyPending", 1, "@financialYear", 1)
        ' Comparing with a one-element array requires A to be the only row. B is left out because
        ' 300 − 300 = 0.
        Assert.Equal({customerA}, t.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("id"))).ToArray())
        Assert.Equal(600D, CDec(Row(t, "id", customerA)("balance")))
    End Sub

    <Fact>
    Public Sub ClientBalancesAndStatement()
        Prepare()
        ' Client_account_ledger: the balances list, then A's statement
        Dim list = Proc("sp_GetClientBalancesList", "@company", 1, "@branch", 1, "@ledger_mode", "Sundry Debtors", "@onlyPending", 0, "@financialYear", 1)
        Assert.Equal(600D, CDec(Row(list, "id", customerA)("balance")))
        Assert.Equal(0D, CDec(Row(list, "id", customerB)("balance")))

        Dim statement = Proc("sp_Client_account_ledger", "@company", 1, "@branch", 1, "@ledger_id", customerA, "@ledger_mode", "Sundry Debtors",
                             "@fromDate", fromDate.ToString("yyyy-MM-dd"), "@toDate", toDate.ToString("yyyy-MM-dd"), "@financialYear", 1)
        ' Blank voucher numbers are dropped before sorting, so only A's sale and receipt remain.
        Assert.Equal({"RCV-1", "RPT-1"}, statement.Rows.Cast(Of DataRow)().Select(Function(r) r("voucher_no").ToString()).Where(Function(v) v <> "").OrderBy(Function(v) v).ToArray())
        ' The last row carries the running result: 1000 − 400 = 600.
        Assert.Equal(600D, CDec(statement.Rows(statement.Rows.Count - 1)("closing_balance")))
    End Sub

    <Fact>
    Public Sub LedgerBalanceOfACustomer()
        Prepare()
        ' ClassLedgerBalance.getLedgerBalance, as the receipt prints the customer's balance
        Dim t = Proc("sp_GetLedgerBalance", "@ledgerid", customerA, "@company", 1, "@branch", 1)
        Assert.Equal(1, t.Rows.Count)
        ' The balance is opening plus debit minus credit on the single row, which must come to
        ' 600.
        Assert.Equal(600D, CDec(t.Rows(0)("opening_balance")) + CDec(t.Rows(0)("debit_amount")) - CDec(t.Rows(0)("credit_amount")))
    End Sub

    ' The same balance under a culture whose decimal separator is a comma: a receipt of 0.25 more
    ' (removed again) leaves 599.75.
    <Fact>
    Public Sub LedgerBalanceKeepsItsDecimalsUnderACommaCulture()
        Prepare()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Using AnswerMessageBoxes(New List(Of String))
            ' Posted under the original culture, before the switch. This lowers A's balance to 600
            ' − 0.25 = 599.75.
            Receipt("RCV-3", customerA, 0.25D)
        End Using
        Try
            ' de-DE uses a comma as its decimal separator, so the expected text is "599,75".
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Dim balance As New ClassLedgerBalance
            balance.getLedgerBalance(CStr(customerA))
            Assert.Equal("599,75", balance.ledgerBalance)
        Finally
            ' The culture is put back and the extra receipt's rows removed, even when the
            ' assertion fails.
            Threading.Thread.CurrentThread.CurrentCulture = culture
            Dim obj As New Class1
            obj.execon("DELETE FROM [receipt_voucher] WHERE [voucher_no] = 'RCV-3'")
        End Try
    End Sub

    <Fact>
    Public Sub BalanceSheetAndTradingAccountFromTheirScreens()
        Prepare()
        Dim bs As New BalanceSheet_report()
        Dim sheet = bs.GetBalanceSheetData(fromDate, toDate)
        Assert.NotNull(sheet)
        Assert.NotEmpty(sheet.Rows)
        Dim summary = bs.GetBalanceSheetSummary(fromDate, toDate)
        Assert.Equal(1, summary.Rows.Count)

        Dim tp As New Trading_and_Profit_and_Loss_Account_rpt()
        Dim trading = tp.GetTradingAndPandLData(fromDate, toDate)
        Assert.NotNull(trading)
        Assert.NotEmpty(trading.Rows)
        Dim tsum = tp.GetTradingAndPandLSummary(fromDate, toDate)
        ' gross_sales is both credit sales: 1000 + 300 = 1300.
        Assert.Equal(1300D, CDec(tsum.Rows(0)("gross_sales")))
    End Sub

    <Fact>
    Public Sub LedgerReportBalanceFromTheJournalView()
        Prepare()
        ' LedgerReport's balance brought forward: journal_entry_master_view, whose UNION ALL branches mix
        ' '0' with decimal columns, as the start-up made it
        Dim obj As New Class1
        ' The cut-off is the day after the vouchers, so entries dated on day pass the strict "<"
        ' test.
        obj.cmd.Parameters.AddWithValue("@oldBalanceTillDate2", day.AddDays(1))
        obj.cmd.Parameters.AddWithValue("@ledgerId", customerA)
        ' ISNULL makes the query return a single row holding 0 even when nothing matches. The
        ' company/branch filter is spliced into the text.
        obj.gettable("SELECT ISNULL(SUM([debit_amount] - credit_amount), 0) AS intial_balance FROM [journal_entry_master_view] WHERE [date] < @oldBalanceTillDate2 AND " & Class_db_selection.GetCompanyBranchFilter() & " AND ledger_id = @ledgerId")
        Assert.Equal(1, obj.dt.Rows.Count)
        Assert.Equal(600D, CDec(obj.dt.Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub CashFlowAndIncomeAndExpenditure()
        Prepare()
        Dim cf As New CashFlowReport()
        Dim flow = cf.GetCashFlowData(fromDate, toDate)
        ' The Receipt row totals both receipts: 400 + 300 = 700.
        Assert.Equal(700D, CDec(Row(flow, "particulars", "Receipt")("total_amount")))
        Assert.Equal(1, cf.GetCashFlowSummary(fromDate, toDate).Rows.Count)

        ' Income_and_Expenditure_Form: company, no branch, the financial year
        Dim ie = Proc("sp_Income_and_Expenditure_Report", "@fromDate", fromDate.ToString("yyyy-MM-dd"), "@toDate", toDate.ToString("yyyy-MM-dd"), "@company", 1, "@branch", DBNull.Value, "@financialYear", 1)
        Assert.Equal(1300D, CDec(Row(ie, "inc_particulars", "Total Sales")("inc_total")))
        Dim ies = Proc("sp_Income_and_Expenditure_Report_Summary", "@fromDate", fromDate.ToString("yyyy-MM-dd"), "@toDate", toDate.ToString("yyyy-MM-dd"), "@company", 1, "@branch", DBNull.Value, "@financialYear", 1)
        Assert.Equal(1300D, CDec(ies.Rows(0)("net_sales_total")))
    End Sub

    ' A credit sale saved with no payment lines (nothing paid, all of it due), dated in a year of its own
    ' and removed again: the cash flow and the income and expenditure report count its 200 once.
    <Fact>
    Public Sub CreditSaleWithoutPaymentLinesIsCountedOnce()
        Prepare()
        Dim obj As New Class1
        obj.cmd.Parameters.AddWithValue("@client", customerB)
        ' Dated 2004, a period no other case totals.
        obj.cmd.Parameters.AddWithValue("@date", day.AddYears(3))
        ' No payment lines and no journal posting, and the optional amount columns are left out of
        ' the insert.
        obj.execon("INSERT INTO [Sales_invoice] ([company], [branch], [voucher_no], [invoice_type], [client], [date], [time], [sub_total], [gross_amt], [net_amt], [Net_payable], [paid_amt], [bal_amt], [financial_year], [username], [voucher_type_id]) " &
                   "VALUES (1, 1, 'RPT-6', 2, @client, @date, '10:00:00', 200, 200, 200, 200, 0, 200, 1, 1, 2)")
        Try
            Dim flow = New CashFlowReport().GetCashFlowData(fromDate.AddYears(3), toDate.AddYears(3))
            ' The 200 must appear once, as credit, and not be added a second time.
            Assert.Equal(200D, CDec(Row(flow, "particulars", "Total Sales")("credit")))
            Dim ie = Proc("sp_Income_and_Expenditure_Report", "@fromDate", fromDate.AddYears(3).ToString("yyyy-MM-dd"), "@toDate", toDate.AddYears(3).ToString("yyyy-MM-dd"), "@company", 1, "@branch", DBNull.Value, "@financialYear", 1)
            Assert.Equal(200D, CDec(Row(ie, "inc_particulars", "Total Sales")("inc_total")))
        Finally
            obj.execon("DELETE FROM [Sales_invoice] WHERE [voucher_no] = 'RPT-6'")
        End Try
    End Sub

    ' A purchase return from a supplier rounded up by 0.40 (removed again): the journal's round-off pair
    ' is the mirror of a purchase's, Dr the supplier and Cr Round Off.
    <Fact>
    Public Sub PurchaseReturnRoundedUpDebitsTheSupplier()
        Prepare()
        Dim obj As New Class1
        obj.cmd.Parameters.AddWithValue("@client", customerB)
        obj.cmd.Parameters.AddWithValue("@date", day.AddYears(3))
        obj.execon("INSERT INTO [purchase_return] ([company], [branch], [voucher_no], [invoice_type], [client], [date], [time], [sub_total], [gross_amt], [net_amt], [rounding_off], [Net_payable], [paid_amt], [bal_amt], [financial_year], [username], [voucher_type_id]) " &
                   "VALUES (1, 1, 'RPT-PR1', 2, @client, @date, '10:00:00', 99.6, 99.6, 99.6, 0.4, 100, 0, 100, 1, 1, 4)")
        Try
            ' No posting call is made here, so these rows come from the insert alone. Batch '5'
            ' holds the round-off pair, and DESC puts "Dr" before "Cr".
            obj.gettable("SELECT [ledger_name], [accountsMode] FROM [journal_entry] WHERE [entry_from_no] = 'RPT-PR1' AND [accountBatchNo] = '5' ORDER BY [accountsMode] DESC")
            ' ledger_name holds ledger ids here, so the supplier's id with Dr is compared, then
            ' Round Off's id with Cr.
            Assert.Equal({customerB & " Dr", Ledger("Round Off") & " Cr"}, obj.dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString() & " " & r(1).ToString()).ToArray())
        Finally
            obj.execon("DELETE FROM [purchase_return] WHERE [voucher_no] = 'RPT-PR1'")
        End Try
    End Sub
End Class
