' Works out a ledger account's running balance and exposes it as a two-decimal string in
' ledgerBalance. The constructor copies user, company and branch values from Class_sharedData.
' getLedgerBalance then runs the stored procedure sp_GetLedgerBalance through obj's shared
' command. If that returns no rows, it runs an inline query that sums source tables chosen by the
' ledger's account group. Either result row is passed to ApplyBalanceFromRow, which parses the
' amounts and picks the sign convention from the group. Bad ids, empty results and any exception
' all leave ledgerBalance as "0.00".
Imports System.Data


Public Class ClassLedgerBalance


    ''' <summary>
    ''' The same cmd object is reused for every query, so its parameters are cleared before each
    ''' use, and results are read back from dt.
    ''' </summary>
    Private ReadOnly obj As New Class1

    Private UserId As String
    Private UserName As String
    Private language As String
    ''' <summary>
    ''' CompanyId and BranchId are read when picking the company and branch for the stored
    ''' procedure. An empty CompanyId triggers a reload from Class_sharedData.
    ''' </summary>
    Private CompanyId As String
    Private BranchId As String
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' The returned filter is spliced directly into SQL text, so tableAlias must match the alias
    ''' used in that query (for example "spd" for Sales_payment_detail).
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Takes a snapshot of the shared values. Later changes in Class_sharedData are not seen until
    ''' this runs again.
    ''' </summary>
    Public Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
    End Sub

    ''' <summary>
    ''' These hold the last row applied by ApplyBalanceFromRow and are overwritten on every
    ''' successful lookup.
    ''' </summary>
    Private Property openingAccoutsMode As String
    Private Property ledgerGroup As String
    Private Property ledgeropeningBalance As Decimal = 0
    Private Property ledgerDebit As Decimal = 0
    Private Property ledgerCredit As Decimal = 0


    ''' <summary>
    ''' Holds the result of getLedgerBalance. It is "0.00" both for a real zero balance and for any
    ''' failure path, so callers cannot tell the two apart.
    ''' </summary>
    Public Property ledgerBalance As String

    Public Sub New()
        ' Ensure shared company/branch data is loaded
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Expects the columns in the order mode, opening balance, debit, credit, group name, and both
    ''' the stored procedure and the fallback query return that order. Example: opening 100, debit
    ''' 50, credit 20 gives "130.00" for a debit-side group and "70.00" otherwise.
    ''' </summary>
    Private Sub ApplyBalanceFromRow(row As DataRow)
        openingAccoutsMode = row.Item(0).ToString
        ledgeropeningBalance = ParseAmount(row.Item(1).ToString)
        ledgerDebit = ParseAmount(row.Item(2).ToString)
        ledgerCredit = ParseAmount(row.Item(3).ToString)
        ledgerGroup = row.Item(4).ToString
        ' Groups listed in ledger_for_debit increase with debits; every other group increases with
        ' credits.
        If Class_sharedData.ledger_for_debit.Contains(ledgerGroup) Then
            ledgerBalance = Format(ledgeropeningBalance + ledgerDebit - ledgerCredit, "0.00")
        Else
            ledgerBalance = Format(ledgeropeningBalance + ledgerCredit - ledgerDebit, "0.00")
        End If
    End Sub

    ''' <summary>
    ''' If TryParse fails, result keeps its default of 0, so empty or non-numeric text counts as
    ''' zero. NumberStyles.Any also accepts currency symbols, group separators and parenthesised
    ''' negatives in the current culture.
    ''' </summary>
    Private Shared Function ParseAmount(text As String) As Decimal
        Dim result As Decimal
        Decimal.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, result)
        Return result
    End Function

    Public Sub getLedgerBalance(ledgerid As String)

        Try
            ' Val reads only the leading numeric part, so "abc" becomes 0 and is rejected, while
            ' "12abc" becomes 12. Zero and negative ids are rejected too.
            If String.IsNullOrWhiteSpace(ledgerid) OrElse Val(ledgerid) <= 0 Then
                ledgerBalance = "0.00"
                Return
            End If
            ' Ensure CompanyId and BranchId are initialized
            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData()
            End If
            ' A missing or non-numeric company or branch falls back to 1. For example, an empty
            ' CompanyId gives Val 0, which selects company 1.
            Dim company As Integer = If(Val(CompanyId) = 0, 1, Val(CompanyId))
            Dim branch As Integer = If(Val(BranchId) = 0, 1, Val(BranchId))

            ' Ensure proper parameter order and types matching the SP signature
            ' create_sp_GetLedgerBalance: (p_ledgerid, p_company, p_branch)
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_GetLedgerBalance"
            obj.cmd.Parameters.AddWithValue("@ledgerid", Val(ledgerid))
            obj.cmd.Parameters.AddWithValue("@company", company)
            obj.cmd.Parameters.AddWithValue("@branch", branch)
            ' Parameters are added in the order ledgerid, company, branch to match the procedure's
            ' signature, and gettablestore is expected to fill obj.dt.
            obj.gettablestore("sp_GetLedgerBalance")

            ' An empty or missing result from the procedure is what sends control to the fallback
            ' query.
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                ApplyBalanceFromRow(obj.dt.Rows(0))
            Else
                ' ── FALLBACK: Direct table queries with group-specific source ─────
                ' Re-query by account group.
                ' For Sundry Debtors/Creditors → invoice/voucher/JV tables
                ' For Bank/Cash → payment-detail tables + voucher tables
                ' For Other ledgers → journal_entry table (legacy fallback)
                Dim v_filter = GetCompanyBranchFilter()
                ' Each alias here must match the alias the payment-detail table uses inside
                ' fb_Sql, or the filter will reference an unknown table.
                Dim spdFilter = GetCompanyBranchFilter("spd")
                Dim prpdFilter = GetCompanyBranchFilter("prpd")
                Dim ppdFilter = GetCompanyBranchFilter("ppd")
                Dim srpdFilter = GetCompanyBranchFilter("srpd")
                ' First looks up the ledger's group name, then returns one row shaped like the
                ' procedure's output, with accountsMode fixed to 'Dr'. Journal voucher rows count
                ' as debit when their mode is Dr or debit_amount > 0, and as credit when their
                ' mode is Cr or credit_amount > 0. Only @ledgerid is passed as a parameter; the
                ' company and branch filters are concatenated into the text.
                Dim fb_Sql As String =
                    "
                DECLARE @grp NVARCHAR(250) = '';
                SELECT @grp = ISNULL(AG.account_group_name, '')
                FROM account_ledger AL INNER JOIN account_group AG ON AL.parent_group = AG.id
                WHERE AL.id = @ledgerid;

                SELECT 
                    'Dr' AS [accountsMode],
                    ISNULL((SELECT SUM(ISNULL(opening_balance, 0)) FROM openingBalance_entry WHERE ledger_name = @ledgerid AND " + v_filter + "), 0) AS [opening_balance],
                    CASE WHEN @grp = 'Sundry Debtors' THEN
                        ISNULL((SELECT SUM(ISNULL(Paid_amt, 0) + ISNULL(Bal_amt, 0)) FROM Sales_invoice WHERE client = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(debit_amount + credit_amount) FROM payments_voucher WHERE ledger_name = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(CASE WHEN accountsMode = 'Dr' THEN debit_amount ELSE credit_amount END) FROM journal_voucher WHERE ledger_name = @ledgerid AND " + v_filter + " AND (accountsMode = 'Dr' OR debit_amount > 0)), 0)
                    WHEN @grp = 'Sundry Creditors' THEN
                        ISNULL((SELECT SUM(debit_amount + credit_amount) FROM payments_voucher WHERE ledger_name = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(ISNULL(Paid_amt, 0) + ISNULL(Bal_amt, 0)) FROM purchase_return WHERE client = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(CASE WHEN accountsMode = 'Dr' THEN debit_amount ELSE credit_amount END) FROM journal_voucher WHERE ledger_name = @ledgerid AND " + v_filter + " AND (accountsMode = 'Dr' OR debit_amount > 0)), 0)
                    WHEN @grp IN ('Bank Accounts', 'Cash In Hand', 'Cash-in-Hand') THEN
                        ISNULL((SELECT SUM(spd.amount) FROM Sales_payment_detail spd INNER JOIN payment_type pt ON pt.id = spd.payment_type_id WHERE pt.ledger_name = @ledgerid AND " + spdFilter + "), 0) +
                        ISNULL((SELECT SUM(debit_amount + credit_amount) FROM receipt_voucher WHERE opposit_ledger_name = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(debit_amount + credit_amount) FROM contra_voucher WHERE ledger_name = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(prpd.amount) FROM Purchase_Return_payment_detail prpd INNER JOIN payment_type pt ON pt.id = prpd.payment_type_id WHERE pt.ledger_name = @ledgerid AND " + prpdFilter + "), 0) +
                        ISNULL((SELECT SUM(CASE WHEN accountsMode = 'Dr' THEN debit_amount ELSE credit_amount END) FROM journal_voucher WHERE ledger_name = @ledgerid AND " + v_filter + " AND (accountsMode = 'Dr' OR debit_amount > 0)), 0)
                    ELSE
                        ISNULL((SELECT SUM(debit_amount) FROM journal_entry WHERE ledger_name = @ledgerid AND " + v_filter + "), 0)
                    END AS [debit_amount],
                    CASE WHEN @grp = 'Sundry Debtors' THEN
                        ISNULL((SELECT SUM(debit_amount + credit_amount) FROM receipt_voucher WHERE ledger_name = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(ISNULL(Paid_amt, 0) + ISNULL(Bal_amt, 0)) FROM Sales_Return WHERE client = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(CASE WHEN accountsMode = 'Cr' THEN credit_amount ELSE debit_amount END) FROM journal_voucher WHERE ledger_name = @ledgerid AND " + v_filter + " AND (accountsMode = 'Cr' OR credit_amount > 0)), 0)
                    WHEN @grp = 'Sundry Creditors' THEN
                        ISNULL((SELECT SUM(ISNULL(Paid_amt, 0) + ISNULL(Bal_amt, 0)) FROM purchase_invoice WHERE client = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(debit_amount + credit_amount) FROM receipt_voucher WHERE ledger_name = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(CASE WHEN accountsMode = 'Cr' THEN credit_amount ELSE debit_amount END) FROM journal_voucher WHERE ledger_name = @ledgerid AND " + v_filter + " AND (accountsMode = 'Cr' OR credit_amount > 0)), 0)
                    WHEN @grp IN ('Bank Accounts', 'Cash In Hand', 'Cash-in-Hand') THEN
                        ISNULL((SELECT SUM(ppd.amount) FROM Purchase_payment_detail ppd INNER JOIN payment_type pt ON pt.id = ppd.payment_type_id WHERE pt.ledger_name = @ledgerid AND " + ppdFilter + "), 0) +
                        ISNULL((SELECT SUM(debit_amount + credit_amount) FROM payments_voucher WHERE opposit_ledger_name = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(debit_amount + credit_amount) FROM contra_voucher WHERE opposit_ledger_name = @ledgerid AND " + v_filter + "), 0) +
                        ISNULL((SELECT SUM(srpd.amount) FROM Sales_Return_payment_detail srpd INNER JOIN payment_type pt ON pt.id = srpd.payment_type_id WHERE pt.ledger_name = @ledgerid AND " + srpdFilter + "), 0) +
                        ISNULL((SELECT SUM(CASE WHEN accountsMode = 'Cr' THEN credit_amount ELSE debit_amount END) FROM journal_voucher WHERE ledger_name = @ledgerid AND " + v_filter + " AND (accountsMode = 'Cr' OR credit_amount > 0)), 0)
                    ELSE
                        ISNULL((SELECT SUM(credit_amount) FROM journal_entry WHERE ledger_name = @ledgerid AND " + v_filter + "), 0)
                    END AS [credit_amount],
                    @grp AS [account_group_name];"
                ' Clears the three procedure parameters left on the shared command. Switching to
                ' Text lets the batch run as ad-hoc SQL.
                obj.cmd.Parameters.Clear()
                obj.cmd.CommandType = CommandType.Text
                obj.cmd.CommandText = fb_Sql
                obj.cmd.Parameters.AddWithValue("@ledgerid", Val(ledgerid))
                ' The batch declares and sets @grp before its final SELECT, so obj.dt is expected
                ' to hold that last result set.
                obj.gettable(fb_Sql)

                If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                    ApplyBalanceFromRow(obj.dt.Rows(0))
                Else
                    ' Reached when even the fallback query returns nothing.
                    ledgerBalance = "0.00"
                End If
            End If

        Catch ex As Exception
            ' Any database or conversion error ends here. Only ledgerBalance is reset; the private
            ' amount fields keep their previous values.
            ledgerBalance = "0.00"
        End Try

    End Sub




End Class
