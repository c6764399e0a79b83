' Closes one financial year and opens the next, with a preview step and an execution step.
' GetClosingPreview nets each ledger's opening balance and journal totals up to a date. It splits
' ledgers into income/expense ("temp") and all others ("permanent"), totals profit and values
' positive stock. ExecuteYearClosing re-runs that preview at the old year's end date, then does
' all its writes in one SQL transaction: closing vouchers into retained earnings, a snapshot log,
' stamping old rows with the old year id, closing the old year, creating the new year, and
' carrying forward ledger openings and stock. The public readers call EnsureSchema first so the
' tables they query exist.
Imports System.Data.SqlClient

Public Class ClassFinancialYearClosing

    ''' <summary>
    ''' Result of GetClosingPreview, which ExecuteYearClosing also uses as the source of every
    ''' amount it posts. When IsValid is False only OldYearId, ValidationMessage and, where the year
    ''' row was found, the two dates are filled.
    ''' </summary>
    Public Class ClosingPreviewResult
        Public Property IsValid As Boolean
        Public Property ValidationMessage As String
        Public Property OldYearId As Integer
        Public Property OldStartDate As Date
        Public Property OldEndDate As Date
        Public Property TotalIncome As Decimal
        Public Property TotalExpense As Decimal
        Public Property OpeningStockValue As Decimal
        Public Property ClosingStockValue As Decimal
        ''' <summary>
        ''' TotalIncome minus TotalExpense, rounded to 2 places. A positive value is a profit and a
        ''' negative value is a loss.
        ''' </summary>
        Public Property NetProfitLoss As Decimal
        ''' <summary>
        ''' Sum of every listed ledger's signed net balance, debit positive. It is 0 when debits and
        ''' credits agree, and any other value is the amount by which they differ.
        ''' </summary>
        Public Property TrialBalanceDiff As Decimal
        ''' <summary>
        ''' Rows from the balance query whose nature is Incomes or Expenses, or whose group is one
        ''' of the six sales, purchase, income or expense group names. These rows are zeroed out at
        ''' closing.
        ''' </summary>
        Public Property TempAccounts As DataTable
        ''' <summary>
        ''' Every other nonzero ledger, such as assets, liabilities and capital. Their balances are
        ''' logged and carried into the new year as opening balances.
        ''' </summary>
        Public Property PermanentAccounts As DataTable
    End Class

    ''' <summary>
    ''' Forwards to the shared company/branch filter. The returned text is spliced straight into the
    ''' WHERE clauses below, so it must be a complete boolean SQL condition for the given alias.
    ''' </summary>
    Private Shared Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Brings the database objects this class depends on up to date, and is safe to call
    ''' repeatedly. Four setup routines always run. The journal_entry,
    ''' sp_Trading_and_Profit_and_Loss and STOCK routines rerun only when OBJECT_DEFINITION of that
    ''' object lacks an expected word. OBJECT_DEFINITION returns NULL when the object is missing or
    ''' has no SQL text, and that also triggers the rerun. Every exception is swallowed, so callers
    ''' go on even when setup fails.
    ''' </summary>
    Public Shared Sub EnsureSchema()
        Try
            Dim schema As New UpdateClass6_create_table()
            Dim storedProcedures As New UpdateClass9StoreProceedures()

            schema.FinancialYear()
            schema.FinancialYear_ClosingColumns()
            schema.financial_year_closing_voucher()
            schema.FinancialYearClosingLog()

            Dim tools As New Class1()
            Dim tvfTable As DataTable = tools.gettable("SELECT OBJECT_DEFINITION(OBJECT_ID('dbo.journal_entry')) AS def")
            ' Reruns the journal_entry routine unless the existing definition already mentions
            ' financial_year_closing_voucher. That text shows the closing voucher rows are already
            ' part of it.
            If tvfTable Is Nothing OrElse tvfTable.Rows.Count = 0 OrElse IsDBNull(tvfTable.Rows(0)("def")) OrElse tvfTable.Rows(0)("def").ToString().IndexOf("financial_year_closing_voucher", StringComparison.OrdinalIgnoreCase) < 0 Then
                schema.journal_entry()
            End If

            Dim spTable As DataTable = tools.gettable("SELECT OBJECT_DEFINITION(OBJECT_ID('dbo.sp_Trading_and_Profit_and_Loss')) AS def")
            ' The procedure is rebuilt unless its text contains both "FYClosing" and
            ' "@financialYear"; lacking either token triggers the rebuild.
            If spTable Is Nothing OrElse spTable.Rows.Count = 0 OrElse IsDBNull(spTable.Rows(0)("def")) OrElse spTable.Rows(0)("def").ToString().IndexOf("FYClosing", StringComparison.OrdinalIgnoreCase) < 0 OrElse spTable.Rows(0)("def").ToString().IndexOf("@financialYear", StringComparison.OrdinalIgnoreCase) < 0 Then
                storedProcedures.sp_Trading_and_Profit_and_Loss()
            End If

            Dim stockTable As DataTable = tools.gettable("SELECT OBJECT_DEFINITION(OBJECT_ID('dbo.STOCK')) AS def")
            ' STOCK is checked for a FinancialYear reference in its definition before it is
            ' rebuilt.
            If stockTable Is Nothing OrElse stockTable.Rows.Count = 0 OrElse IsDBNull(stockTable.Rows(0)("def")) OrElse stockTable.Rows(0)("def").ToString().IndexOf("FinancialYear", StringComparison.OrdinalIgnoreCase) < 0 Then
                schema.STOCK()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Lists the posted closing voucher lines for the current company/branch, newest id first. The
    ''' LEFT JOIN keeps lines whose ledger id has no account_ledger row, shown with a NULL ledger
    ''' name; the retained-earnings line written with opposite ledger 0 still joins on its own
    ''' ledger column.
    ''' </summary>
    Public Shared Function GetClosingVouchers() As DataTable
        EnsureSchema()
        Dim tools As New Class1()
        Return tools.gettable("SELECT fyc.[id], fyc.[voucher_no], fyc.[date], al.[ledger_name] AS [ledger], fyc.[accountsMode] AS [mode], CAST(fyc.[debit_amount] AS DECIMAL(18,2)) AS [debit_amount], CAST(fyc.[credit_amount] AS DECIMAL(18,2)) AS [credit_amount], fyc.[financial_year], fyc.[narration], fyc.[notes] FROM [dbo].[financial_year_closing_voucher] fyc LEFT JOIN [dbo].[account_ledger] al ON al.[Id] = fyc.[ledger_name] WHERE " & GetCompanyBranchFilter("fyc") & " ORDER BY fyc.[id] DESC")
    End Function

    ''' <summary>
    ''' Returns the latest row flagged current_year = 1, or Nothing. The company/branch scope is
    ''' tried first. If that finds nothing, any company's current year is used as a fallback.
    ''' </summary>
    Public Shared Function GetActiveFinancialYear() As DataRow
        EnsureSchema()
        Dim tools As New Class1()
        Dim dt As DataTable = tools.gettable("SELECT TOP 1 * FROM [FinancialYear] WHERE [current_year] = 1 AND " & GetCompanyBranchFilter() & " ORDER BY [id] DESC")
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then Return dt.Rows(0)

        ' The fallback query has no company/branch filter, so it can return another company's year
        ' when the scoped search is empty.
        dt = tools.gettable("SELECT TOP 1 * FROM [FinancialYear] WHERE [current_year] = 1 ORDER BY [id] DESC")
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then Return dt.Rows(0)

        Return Nothing
    End Function

    ''' <summary>
    ''' Lists all years for the current company/branch, latest start date first. ISNULL turns a
    ''' missing closing flag, profit, stock value or notes into 0 or '' so callers see no DBNull in
    ''' those columns.
    ''' </summary>
    Public Shared Function GetFinancialYears() As DataTable
        EnsureSchema()
        Dim tools As New Class1()
        Return tools.gettable("SELECT [id], [start_date], [end_date], [current_year], ISNULL([is_closed], 0) AS [is_closed], [closed_date], ISNULL([net_profit_loss], 0) AS [net_profit_loss], ISNULL([closing_stock_value], 0) AS [closing_stock_value], ISNULL([notes], '') AS [notes] FROM [FinancialYear] WHERE " & GetCompanyBranchFilter() & " ORDER BY [start_date] DESC, [id] DESC")
    End Function

    ''' <summary>
    ''' Ledgers offered as the destination for the net profit or loss. A ledger qualifies by its
    ''' Liabilities nature, by its group or parent group being a capital, reserves or P&amp;L group,
    ''' or by a name containing Retained, Profit or Capital. Nature is taken from the ledger's
    ''' group, or from the parent group when the group has none. The sort puts "Retained" names
    ''' first, then "Profit…Loss", then Capital A/c members, then the rest, alphabetically within
    ''' each band.
    ''' </summary>
    Public Shared Function GetRetainedEarningsLedgers() As DataTable
        Dim tools As New Class1()
        Dim sql As String = "
SELECT al.[Id], al.[ledger_name], ISNULL(ag.[account_group_name], '') AS [account_group_name]
FROM [account_ledger] al
LEFT JOIN [account_group] ag ON ag.[Id] = al.[parent_group]
LEFT JOIN [account_group] agp ON agp.[Id] = ag.[parent_group]
LEFT JOIN [nature_of_group] nog ON nog.[Id] = COALESCE(ag.[nature_of_group], agp.[nature_of_group])
WHERE (" & GetCompanyBranchFilter("al") & ")
  AND (
      nog.[natureOfGroup_name] = 'Liabilities'
      OR ag.[account_group_name] IN ('Capital A/c', 'Reserves & Surplus', 'Profit and Loss Account')
      OR agp.[account_group_name] IN ('Capital A/c', 'Reserves & Surplus', 'Profit and Loss Account')
      OR al.[ledger_name] LIKE '%Retained%'
      OR al.[ledger_name] LIKE '%Profit%'
      OR al.[ledger_name] LIKE '%Capital%'
  )
ORDER BY
  CASE
      WHEN al.[ledger_name] LIKE '%Retained%' THEN 0
      WHEN al.[ledger_name] LIKE '%Profit%Loss%' THEN 1
      WHEN ag.[account_group_name] = 'Capital A/c' THEN 2
      ELSE 3
  END,
  al.[ledger_name]"
        Return tools.gettable(sql)
    End Function

    ''' <summary>
    ''' Computes the closing figures for one year up to asOfDate, and writes nothing. It returns
    ''' IsValid False with a message when the year row is missing or already closed. Otherwise each
    ''' ledger's net is opening balance (Cr negative) plus debits minus credits, and only ledgers
    ''' with a nonzero net come back.
    ''' </summary>
    Public Shared Function GetClosingPreview(ByVal financialYearId As Integer, ByVal asOfDate As Date) As ClosingPreviewResult
        Dim result As New ClosingPreviewResult With {
            .OldYearId = financialYearId,
            .IsValid = True,
            .ValidationMessage = ""
        }

        Dim tools As New Class1()

        ' The same helper instance is reused for several queries, so its parameter list is cleared
        ' before each query's parameters are added.
        tools.cmd.Parameters.Clear()
        tools.cmd.Parameters.AddWithValue("@fyId", financialYearId)
        Dim dtYear As DataTable = tools.gettable("SELECT TOP 1 * FROM [FinancialYear] WHERE [id] = @fyId")
        If dtYear Is Nothing OrElse dtYear.Rows.Count = 0 Then
            result.IsValid = False
            result.ValidationMessage = "Selected Financial Year was not found."
            Return result
        End If

        Dim rowYear As DataRow = dtYear.Rows(0)
        result.OldStartDate = CDate(rowYear("start_date"))
        result.OldEndDate = CDate(rowYear("end_date"))

        ' A NULL is_closed counts as open. Only an explicit true value stops the preview.
        If Not IsDBNull(rowYear("is_closed")) AndAlso CBool(rowYear("is_closed")) = True Then
            result.IsValid = False
            result.ValidationMessage = "This Financial Year is already closed."
            Return result
        End If

        Dim ledgerFilter As String = GetCompanyBranchFilter("al")
        Dim openingFilter As String = GetCompanyBranchFilter("ob")
        Dim trxFilter As String = GetCompanyBranchFilter("je")

        ' OpBal and TrxBal include rows stamped with this year and rows with no year (NULL or 0).
        ' Journal rows dated after @asOfDate are ignored. Example: opening 500 Cr, debits 300,
        ' credits 100 gives -500 + 300 - 100 = -300, a 300 credit balance.
        Dim netQuery As String = $"
;WITH OpBal AS (
    SELECT ob.[ledger_name] AS ledger_id,
           SUM(CASE WHEN ob.[accountsMode] = 'Cr' THEN -ISNULL(ob.[opening_balance], 0)
                    ELSE ISNULL(ob.[opening_balance], 0) END) AS ob_net
    FROM [openingBalance_entry] ob
    WHERE ({openingFilter})
      AND (ob.[financial_year] = @fyId OR ISNULL(ob.[financial_year], 0) = 0)
    GROUP BY ob.[ledger_name]
),
TrxBal AS (
    SELECT je.[ledger_name] AS ledger_id,
           SUM(ISNULL(je.[debit_amount], 0)) AS total_dr,
           SUM(ISNULL(je.[credit_amount], 0)) AS total_cr
    FROM [journal_entry] je
    WHERE je.[date] <= @asOfDate
      AND ({trxFilter})
      AND (je.[financial_year] = @fyId OR ISNULL(je.[financial_year], 0) = 0)
    GROUP BY je.[ledger_name]
)
SELECT
    al.[Id] AS ledger_id,
    al.[ledger_name],
    ISNULL(ag.[account_group_name], '') AS account_group_name,
    ISNULL(nog.[natureOfGroup_name], '') AS natureOfGroup_name,
    ISNULL(ob.ob_net, 0) AS opening_net,
    ISNULL(tb.total_dr, 0) AS total_dr,
    ISNULL(tb.total_cr, 0) AS total_cr,
    CAST(ISNULL(ob.ob_net, 0) + ISNULL(tb.total_dr, 0) - ISNULL(tb.total_cr, 0) AS DECIMAL(18,2)) AS net_balance
FROM [account_ledger] al
LEFT JOIN [account_group] ag ON ag.[Id] = al.[parent_group]
LEFT JOIN [account_group] agp ON agp.[Id] = ag.[parent_group]
LEFT JOIN [nature_of_group] nog ON nog.[Id] = COALESCE(ag.[nature_of_group], agp.[nature_of_group])
LEFT JOIN OpBal ob ON ob.ledger_id = al.[Id]
LEFT JOIN TrxBal tb ON tb.ledger_id = al.[Id]
WHERE ({ledgerFilter})
  AND (ISNULL(ob.ob_net, 0) + ISNULL(tb.total_dr, 0) - ISNULL(tb.total_cr, 0)) <> 0
ORDER BY nog.[natureOfGroup_name], ag.[account_group_name], al.[ledger_name]"

        ' Cleared again because the year lookup above left @fyId on the command. @fyId is re-added
        ' beside @asOfDate.
        tools.cmd.Parameters.Clear()
        tools.cmd.Parameters.AddWithValue("@asOfDate", asOfDate.Date)
        tools.cmd.Parameters.AddWithValue("@fyId", financialYearId)
        Dim dtBalances As DataTable = tools.gettable(netQuery)

        ' Clone copies the columns but no rows, so both tables share the balance query's shape and
        ' ImportRow can fill them.
        Dim tempAccounts As DataTable = dtBalances.Clone()
        Dim permanentAccounts As DataTable = dtBalances.Clone()

        Dim totalIncome As Decimal = 0D
        Dim totalExpense As Decimal = 0D
        Dim trialBalanceDiff As Decimal = 0D

        For Each row As DataRow In dtBalances.Rows
            Dim natureName As String = row("natureOfGroup_name").ToString().Trim()
            Dim groupName As String = row("account_group_name").ToString().Trim()
            ' net_balance is signed: positive is a debit balance and negative is a credit balance.
            Dim netBalance As Decimal = Convert.ToDecimal(row("net_balance"))
            ' Every listed ledger adds to the difference, temp or permanent, so a balanced ledger
            ' set sums to 0.
            trialBalanceDiff += netBalance

            ' Nature names are compared case-insensitively, but the group names must match exactly
            ' after Trim. So a group named "sales accounts" in lower case counts as temp only when
            ' its nature is Incomes or Expenses.
            Dim isTemp As Boolean = (natureName.Equals("Incomes", StringComparison.OrdinalIgnoreCase) OrElse
                                     natureName.Equals("Expenses", StringComparison.OrdinalIgnoreCase) OrElse
                                     groupName = "Sales Accounts" OrElse groupName = "Direct Incomes" OrElse groupName = "Indirect Incomes" OrElse
                                     groupName = "Purchase Accounts" OrElse groupName = "Direct Expenses" OrElse groupName = "Indirect Expenses")

            If isTemp Then
                tempAccounts.ImportRow(row)
                ' Income ledgers normally hold credit (negative) nets, so the sign is flipped. A
                ' -1000 sales balance adds +1000 to income. Purchase Accounts and other expense
                ' rows add their debit net as is.
                If natureName.Equals("Incomes", StringComparison.OrdinalIgnoreCase) OrElse groupName = "Sales Accounts" OrElse groupName = "Direct Incomes" OrElse groupName = "Indirect Incomes" Then
                    totalIncome += -netBalance
                Else
                    totalExpense += netBalance
                End If
            Else
                permanentAccounts.ImportRow(row)
            End If
        Next

        ' Stock value is only reported and stored on the year row. It is not posted to any ledger.
        Dim closingStockValue As Decimal = 0D
        Try
            Dim stockFilter As String = GetCompanyBranchFilter("s")
            ' Sums CurrentStock × unit cost over rows with positive stock. Unit cost is AvgCost,
            ' or cost when AvgCost is 0 or NULL, or 0. Example: 10 units with AvgCost 0 and cost 5
            ' give 50. When no STOCK view or table exists the query returns 0.
            Dim stockSql As String = $"
IF OBJECT_ID('dbo.STOCK', 'V') IS NOT NULL OR OBJECT_ID('dbo.STOCK', 'U') IS NOT NULL
    SELECT ISNULL(SUM(CASE WHEN ISNULL(s.CurrentStock, 0) > 0
                           THEN ISNULL(s.CurrentStock, 0) * ISNULL(COALESCE(NULLIF(s.AvgCost, 0), NULLIF(s.cost, 0), 0), 0)
                           ELSE 0 END), 0) AS closing_stock_val
    FROM dbo.STOCK s
    WHERE ({stockFilter})
ELSE
    SELECT CAST(0 AS DECIMAL(18,2)) AS closing_stock_val"
            Dim dtStock As DataTable = tools.gettable(stockSql)
            If dtStock IsNot Nothing AndAlso dtStock.Rows.Count > 0 Then
                closingStockValue = Convert.ToDecimal(dtStock.Rows(0)("closing_stock_val"))
            End If
        Catch
            ' Any failure while reading stock leaves the value at 0 rather than making the preview
            ' invalid.
            closingStockValue = 0D
        End Try

        result.TotalIncome = Math.Round(totalIncome, 2)
        result.TotalExpense = Math.Round(totalExpense, 2)
        result.ClosingStockValue = Math.Round(closingStockValue, 2)
        ' Uses the unrounded totals, so the result can differ by a cent from TotalIncome minus
        ' TotalExpense as rounded above.
        result.NetProfitLoss = Math.Round(totalIncome - totalExpense, 2)
        result.TrialBalanceDiff = Math.Round(trialBalanceDiff, 2)
        result.TempAccounts = tempAccounts
        result.PermanentAccounts = permanentAccounts

        Return result
    End Function

    ''' <summary>
    ''' Closes oldYearId and opens a new year from newStartDate to newEndDate, returning True on
    ''' success. On failure it returns False with errorMessage filled. Input checks and the preview
    ''' run before the transaction. Every write then happens in one transaction, so on any exception
    ''' nothing is kept. The new year becomes current only after the commit.
    ''' </summary>
    Public Shared Function ExecuteYearClosing(ByVal oldYearId As Integer, ByVal newStartDate As Date, ByVal newEndDate As Date, ByVal retainedEarningsLedgerId As Integer, ByVal lockClosedPeriod As Boolean, ByVal notes As String, ByRef errorMessage As String) As Boolean
        errorMessage = ""

        If newEndDate < newStartDate Then
            errorMessage = "New Financial Year end date must be on or after the start date."
            Return False
        End If

        If retainedEarningsLedgerId <= 0 Then
            errorMessage = "Please select a Retained Earnings / Capital ledger to transfer Net Profit or Loss."
            Return False
        End If

        EnsureSchema()

        Dim preview As ClosingPreviewResult = Nothing
        Dim tools As New Class1()
        tools.cmd.Parameters.Clear()
        tools.cmd.Parameters.AddWithValue("@fyId", oldYearId)
        Dim dtYear As DataTable = tools.gettable("SELECT TOP 1 * FROM [FinancialYear] WHERE [id] = @fyId")
        If dtYear Is Nothing OrElse dtYear.Rows.Count = 0 Then
            errorMessage = "Active Financial Year not found."
            Return False
        End If

        Dim oldEndDate As Date = CDate(dtYear.Rows(0)("end_date"))

        ' The new year must begin strictly after the old end date. With an old end of 2024-03-31,
        ' a start of 2024-03-31 is rejected and 2024-04-01 is accepted.
        If newStartDate.Date <= oldEndDate.Date Then
            errorMessage = $"New Financial Year start date ({newStartDate:yyyy-MM-dd}) must be after the closing year end date ({oldEndDate:yyyy-MM-dd})."
            Return False
        End If

        ' The preview is taken at the old year's end date, so journal rows dated later are left
        ' out of the closing amounts.
        preview = GetClosingPreview(oldYearId, oldEndDate)

        If Not preview.IsValid Then
            errorMessage = preview.ValidationMessage
            Return False
        End If

        ' Val turns a blank or non-numeric shared value into 0, and any id that is 0 or below
        ' falls back to 1.
        Dim companyId As Integer = CInt(Val(Class_sharedData.company_id))
        If companyId <= 0 Then companyId = 1

        Dim branchId As Integer = CInt(Val(Class_sharedData.branch_id))
        If branchId <= 0 Then branchId = 1

        Dim userId As Integer = CInt(Val(Class_sharedData.UserId))
        If userId <= 0 Then userId = 1

        ' voucherNo is the same for every closing of a given year. accountBatchNo adds a timestamp
        ' that differs from second to second.
        Dim voucherNo As String = $"FYC-{oldYearId}"
        Dim accountBatchNo As String = $"FYCLOSE-{oldYearId}-{DateTime.Now:yyyyMMddHHmmss}"

        Dim closingNarration As String =
            If(String.IsNullOrWhiteSpace(notes),
               $"Financial Year Closing Entry ({preview.OldStartDate:yyyy-MM-dd} to {oldEndDate:yyyy-MM-dd})",
               notes.Trim())

        Dim toolsTx As New Class1()
        ' A separate connection is opened so that the transaction covers only the commands created
        ' against it below.
        Using con As New SqlConnection(toolsTx.con.ConnectionString)
            con.Open()
            Using tx As SqlTransaction = con.BeginTransaction()
                Try
                    ' UPDLOCK holds the year row until commit or rollback. A second closing of the
                    ' same year therefore waits here and then reads is_closed = 1. A missing row
                    ' returns Nothing and is treated the same as already closed.
                    Using checkCmd As New SqlCommand("SELECT ISNULL([is_closed], 0) FROM [FinancialYear] WITH (UPDLOCK, ROWLOCK) WHERE [id] = @id", con, tx)
                        checkCmd.Parameters.AddWithValue("@id", oldYearId)
                        Dim closedState = checkCmd.ExecuteScalar()
                        If closedState Is Nothing OrElse Convert.ToBoolean(closedState) Then
                            Throw New Exception("Financial Year is already closed.")
                        End If
                    End Using

                    ' Stays 0 when no "Financial Year Closing" voucher type exists. The closing
                    ' lines are still written with voucher type 0.
                    Dim voucherTypeId As Integer = 0
                    Using vcmd As New SqlCommand("SELECT TOP 1 [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Financial Year Closing' ORDER BY [Id] ASC", con, tx)
                        Dim vres = vcmd.ExecuteScalar()
                        If vres IsNot Nothing AndAlso Not IsDBNull(vres) Then
                            voucherTypeId = Convert.ToInt32(vres)
                        End If
                    End Using

                    ' Stock items are read inside the transaction and before any write, so they
                    ' match the stock at closing time. They are used only after the new year id
                    ' exists.
                    Dim dtClosingStock As DataTable = GetClosingStockItems(con, tx)
                    ' Despite the names, these two totals add up the debit and credit transfer
                    ' amounts of the income/expense closing lines. Their difference gives the
                    ' profit or loss line.
                    Dim totalClosingStockDebit As Decimal = 0D
                    Dim totalClosingStockCredit As Decimal = 0D

                    ' With no temp accounts no closing voucher is written, and the carry-forward
                    ' adjustment below comes out 0.
                    If preview.TempAccounts IsNot Nothing AndAlso preview.TempAccounts.Rows.Count > 0 Then
                        Dim slLine As Integer = 0
                        ' @voucher_type fills both voucher_type and entry_from. ledgerType
                        ' 'FYClosing' is the marker that EnsureSchema looks for in the P&L
                        ' procedure.
                        Dim insertCls As String = "
INSERT INTO [financial_year_closing_voucher]
(
    [company], [branch], [voucher_no], [date], [time],
    [ledger_name], [opposit_ledger_name], [accountsMode], [accountBatchNo],
    [debit_amount], [credit_amount],
    [voucher_type], [entry_from], [entry_from_no], [ledgerType],
    [financial_year], [narration], [notes], [entry_type], [sl_no], [username], [entryDate], [edit_date]
)
VALUES
(
    @company, @branch, @voucher_no, @date, @time,
    @ledger_name, @opposit_ledger_name, @accountsMode, @accountBatchNo,
    @debit_amount, @credit_amount,
    @voucher_type, @voucher_type, @entry_from_no, 'FYClosing',
    @financial_year, @narration, @notes, 'Financial Year Closing', @sl_no, @username, GETDATE(), GETDATE()
)"

                        For Each row As DataRow In preview.TempAccounts.Rows
                            Dim ledgerId As Integer = CInt(row("ledger_id"))
                            Dim net As Decimal = Convert.ToDecimal(row("net_balance"))

                            ' Preview rows are already nonzero. The skip still keeps sl_no
                            ' gap-free if a zero slips through.
                            If net = 0D Then Continue For
                            slLine += 1

                            ' Each line posts the reverse of the ledger's balance to bring it to
                            ' zero. A -1000 income balance gets a 1000 debit. A +600 expense
                            ' balance gets a 600 credit.
                            Dim transferDebit As Decimal = If(net < 0, Math.Abs(net), 0D)
                            Dim transferCredit As Decimal = If(net > 0, Math.Abs(net), 0D)
                            Dim accMode As String = If(transferDebit > 0, "Dr", "Cr")

                            totalClosingStockDebit += transferDebit
                            totalClosingStockCredit += transferCredit

                            Using icmd As New SqlCommand(insertCls, con, tx)
                                icmd.Parameters.AddWithValue("@company", companyId)
                                icmd.Parameters.AddWithValue("@branch", branchId)
                                icmd.Parameters.AddWithValue("@voucher_no", voucherNo)
                                ' Closing lines are dated the last day of the old year at
                                ' 23:59:59, so they fall inside that year's date range.
                                icmd.Parameters.AddWithValue("@date", oldEndDate.Date)
                                icmd.Parameters.AddWithValue("@time", New TimeSpan(23, 59, 59))
                                icmd.Parameters.AddWithValue("@ledger_name", ledgerId)
                                icmd.Parameters.AddWithValue("@opposit_ledger_name", retainedEarningsLedgerId)
                                icmd.Parameters.AddWithValue("@accountsMode", accMode)
                                icmd.Parameters.AddWithValue("@accountBatchNo", accountBatchNo)
                                icmd.Parameters.AddWithValue("@debit_amount", transferDebit)
                                icmd.Parameters.AddWithValue("@credit_amount", transferCredit)
                                icmd.Parameters.AddWithValue("@voucher_type", voucherTypeId)
                                icmd.Parameters.AddWithValue("@entry_from_no", voucherNo)
                                icmd.Parameters.AddWithValue("@financial_year", oldYearId)
                                icmd.Parameters.AddWithValue("@narration", closingNarration)
                                icmd.Parameters.AddWithValue("@notes", "Auto Year-End P&L Close")
                                icmd.Parameters.AddWithValue("@sl_no", slLine)
                                icmd.Parameters.AddWithValue("@username", userId)
                                icmd.ExecuteNonQuery()
                            End Using
                        Next

                        ' Debits minus credits of the lines above. Example: 1000 Dr and 600 Cr
                        ' give 400, which is credited to the retained earnings ledger as "Net
                        ' Profit Transferred". A negative value is debited there as a loss. Either
                        ' way the voucher balances.
                        Dim closingStockNet As Decimal = totalClosingStockDebit - totalClosingStockCredit
                        If closingStockNet <> 0D Then
                            slLine += 1
                            Dim csDr As Decimal = If(closingStockNet < 0, Math.Abs(closingStockNet), 0D)
                            Dim csCr As Decimal = If(closingStockNet > 0, Math.Abs(closingStockNet), 0D)
                            Dim csAccMode As String = If(csDr > 0, "Dr", "Cr")

                            Using icmd As New SqlCommand(insertCls, con, tx)
                                icmd.Parameters.AddWithValue("@company", companyId)
                                icmd.Parameters.AddWithValue("@branch", branchId)
                                icmd.Parameters.AddWithValue("@voucher_no", voucherNo)
                                icmd.Parameters.AddWithValue("@date", oldEndDate.Date)
                                icmd.Parameters.AddWithValue("@time", New TimeSpan(23, 59, 59))
                                icmd.Parameters.AddWithValue("@ledger_name", retainedEarningsLedgerId)
                                ' This balancing line has no opposite ledger, so 0 is stored.
                                icmd.Parameters.AddWithValue("@opposit_ledger_name", 0)
                                icmd.Parameters.AddWithValue("@accountsMode", csAccMode)
                                icmd.Parameters.AddWithValue("@accountBatchNo", accountBatchNo)
                                icmd.Parameters.AddWithValue("@debit_amount", csDr)
                                icmd.Parameters.AddWithValue("@credit_amount", csCr)
                                icmd.Parameters.AddWithValue("@voucher_type", voucherTypeId)
                                icmd.Parameters.AddWithValue("@entry_from_no", voucherNo)
                                icmd.Parameters.AddWithValue("@financial_year", oldYearId)
                                icmd.Parameters.AddWithValue("@narration", closingNarration)
                                icmd.Parameters.AddWithValue("@notes", If(csCr > 0, "Net Profit Transferred", "Net Loss Transferred"))
                                icmd.Parameters.AddWithValue("@sl_no", slLine)
                                icmd.Parameters.AddWithValue("@username", userId)
                                icmd.ExecuteNonQuery()
                            End Using
                        End If
                    End If

                    ' The log records each permanent ledger's signed balance split into debit and
                    ' credit columns under action 'CarryForwardSnapshot'. It is written before
                    ' those balances are carried forward.
                    If preview.PermanentAccounts IsNot Nothing Then
                        Dim logQuery As String = "
INSERT INTO [FinancialYearClosingLog]
([financial_year_id], [company], [branch], [ledger_id], [ledger_name], [nature_of_group], [account_group_name],
 [closing_debit], [closing_credit], [net_balance], [action_type], [created_by])
VALUES
(@fyId, @company, @branch, @ledger_id, @ledger_name, @nature, @grp,
 @dr, @cr, @net, 'CarryForwardSnapshot', @user)"

                        For Each row As DataRow In preview.PermanentAccounts.Rows
                            Dim netB As Decimal = Convert.ToDecimal(row("net_balance"))
                            Using lcmd As New SqlCommand(logQuery, con, tx)
                                lcmd.Parameters.AddWithValue("@fyId", oldYearId)
                                lcmd.Parameters.AddWithValue("@company", companyId)
                                lcmd.Parameters.AddWithValue("@branch", branchId)
                                lcmd.Parameters.AddWithValue("@ledger_id", CInt(row("ledger_id")))
                                lcmd.Parameters.AddWithValue("@ledger_name", row("ledger_name").ToString())
                                lcmd.Parameters.AddWithValue("@nature", row("natureOfGroup_name").ToString())
                                lcmd.Parameters.AddWithValue("@grp", row("account_group_name").ToString())
                                lcmd.Parameters.AddWithValue("@dr", If(netB > 0, netB, 0D))
                                lcmd.Parameters.AddWithValue("@cr", If(netB < 0, Math.Abs(netB), 0D))
                                lcmd.Parameters.AddWithValue("@net", netB)
                                lcmd.Parameters.AddWithValue("@user", userId)
                                lcmd.ExecuteNonQuery()
                            End Using
                        Next
                    End If

                    ' Runs before the old year is marked closed and before the new year row
                    ' exists. It stamps the old year id onto rows in the listed tables that fall
                    ' in the old year.
                    StampFinancialYearAcrossAllTables(con, tx, oldYearId, preview.OldStartDate, oldEndDate, companyId, branchId)

                    ' Clears the current flag on the old year and records who closed it, the
                    ' chosen ledger, the preview's profit/loss and its stock value.
                    Dim updateYear As String = "
UPDATE [FinancialYear]
SET [current_year] = 0,
    [is_closed] = 1,
    [closed_date] = GETDATE(),
    [closed_by] = @user,
    [retained_earnings_ledger_id] = @reLedger,
    [net_profit_loss] = @netPL,
    [closing_stock_value] = @closingStock,
    [notes] = @notes,
    [edit_date] = CAST(GETDATE() AS DATE)
WHERE [id] = @oldId"

                    Using ucmd As New SqlCommand(updateYear, con, tx)
                        ucmd.Parameters.AddWithValue("@user", userId)
                        ucmd.Parameters.AddWithValue("@reLedger", retainedEarningsLedgerId)
                        ucmd.Parameters.AddWithValue("@netPL", preview.NetProfitLoss)
                        ucmd.Parameters.AddWithValue("@closingStock", preview.ClosingStockValue)
                        ucmd.Parameters.AddWithValue("@notes", closingNarration)
                        ucmd.Parameters.AddWithValue("@oldId", oldYearId)
                        ucmd.ExecuteNonQuery()
                    End Using

                    Dim newYearId As Integer = 0
                    ' SCOPE_IDENTITY returns the id generated by this INSERT in this batch. That
                    ' id becomes the financial year for all the opening rows below.
                    Dim insertYear As String = "
INSERT INTO [FinancialYear]
([company], [branch], [start_date], [end_date], [entrydate], [edit_date], [username], [current_year], [is_closed])
VALUES
(@company, @branch, @startDate, @endDate, CAST(GETDATE() AS DATE), CAST(GETDATE() AS DATE), @user, 1, 0);
SELECT CAST(SCOPE_IDENTITY() AS INT);"

                    Using icmd As New SqlCommand(insertYear, con, tx)
                        icmd.Parameters.AddWithValue("@company", companyId)
                        icmd.Parameters.AddWithValue("@branch", branchId)
                        icmd.Parameters.AddWithValue("@startDate", newStartDate.Date)
                        icmd.Parameters.AddWithValue("@endDate", newEndDate.Date)
                        icmd.Parameters.AddWithValue("@user", userId)
                        newYearId = Convert.ToInt32(icmd.ExecuteScalar())
                    End Using

                    ' Stays DBNull when neither "Opening Balance" nor "Opening" exists, so the
                    ' opening rows are stored with a NULL voucher type.
                    Dim openingVoucherTypeId As Object = CType(DBNull.Value, Object)
                    Using vcmd As New SqlCommand("SELECT TOP 1 [Id] FROM [voucher_type_master] WHERE [voucher_name] IN (N'Opening Balance', N'Opening') ORDER BY [Id] ASC", con, tx)
                        Dim vres = vcmd.ExecuteScalar()
                        If vres IsNot Nothing AndAlso Not IsDBNull(vres) Then
                            openingVoucherTypeId = Convert.ToInt32(vres)
                        End If
                    End Using

                    Dim obInsert As String = "
INSERT INTO [openingBalance_entry]
(
    [company], [branch], [date], [time], [ledger_name], [opposit_ledger_name],
    [accountsMode], [opening_balance], [voucher_type], [entry_from], [entry_from_no],
    [ledgerType], [financial_year], [narration], [notes], [username], [entryDate], [edit_date]
)
VALUES
(
    @company, @branch, @date, @time, @ledger_name, 0,
    @accountsMode, @opening_balance, @voucher_type, @voucher_type, @entry_from_no,
    'openingBalance', @financial_year, @narration, @notes, @username, GETDATE(), GETDATE()
)"

                    Dim retainedEarningsCarryAdded As Boolean = False
                    ' The closing entries' effect on retained earnings in debit-positive form.
                    ' With the 1000 Dr / 600 Cr example this is 600 - 1000 = -400, a 400 credit,
                    ' which matches the net-profit line.
                    Dim carryForwardedRetainedNet As Decimal = totalClosingStockCredit - totalClosingStockDebit

                    If preview.PermanentAccounts IsNot Nothing Then
                        For Each row As DataRow In preview.PermanentAccounts.Rows
                            Dim ledgerId As Integer = CInt(row("ledger_id"))
                            Dim netBalance As Decimal = Convert.ToDecimal(row("net_balance"))

                            ' The retained earnings ledger's own balance is merged with the
                            ' closing effect into one opening row. Example: -2000 plus -400 gives
                            ' a 2400 Cr opening.
                            If ledgerId = retainedEarningsLedgerId Then
                                netBalance += carryForwardedRetainedNet
                                retainedEarningsCarryAdded = True
                            End If

                            ' A ledger whose carried balance nets to zero, for example after the
                            ' merge above, gets no opening row.
                            If netBalance = 0D Then
                                Continue For
                            End If

                            Dim obAccMode As String = If(netBalance > 0, "Dr", "Cr")

                            Using ocmd As New SqlCommand(obInsert, con, tx)
                                ocmd.Parameters.AddWithValue("@company", companyId)
                                ocmd.Parameters.AddWithValue("@branch", branchId)
                                ocmd.Parameters.AddWithValue("@date", newStartDate.Date)
                                ocmd.Parameters.AddWithValue("@time", New TimeSpan(0, 0, 0))
                                ocmd.Parameters.AddWithValue("@ledger_name", ledgerId)
                                ocmd.Parameters.AddWithValue("@accountsMode", obAccMode)
                                ocmd.Parameters.AddWithValue("@opening_balance", Math.Abs(netBalance))
                                ocmd.Parameters.AddWithValue("@voucher_type", openingVoucherTypeId)
                                ocmd.Parameters.AddWithValue("@entry_from_no", $"FYO-{oldYearId}-{newYearId}")
                                ocmd.Parameters.AddWithValue("@financial_year", newYearId)
                                ocmd.Parameters.AddWithValue("@narration", $"Opening Balance carried forward from FY {oldYearId}")
                                ocmd.Parameters.AddWithValue("@notes", "Auto Year-End Carry Forward")
                                ocmd.Parameters.AddWithValue("@username", userId)
                                ocmd.ExecuteNonQuery()
                            End Using
                        Next
                    End If

                    ' The retained earnings ledger had a zero balance in the preview and so was
                    ' not in PermanentAccounts. It gets its own opening row for the closing effect
                    ' alone.
                    If Not retainedEarningsCarryAdded AndAlso carryForwardedRetainedNet <> 0D Then
                        Dim obAccMode As String = If(carryForwardedRetainedNet > 0, "Dr", "Cr")
                        Using ocmd As New SqlCommand(obInsert, con, tx)
                            ocmd.Parameters.AddWithValue("@company", companyId)
                            ocmd.Parameters.AddWithValue("@branch", branchId)
                            ocmd.Parameters.AddWithValue("@date", newStartDate.Date)
                            ocmd.Parameters.AddWithValue("@time", New TimeSpan(0, 0, 0))
                            ocmd.Parameters.AddWithValue("@ledger_name", retainedEarningsLedgerId)
                            ocmd.Parameters.AddWithValue("@accountsMode", obAccMode)
                            ocmd.Parameters.AddWithValue("@opening_balance", Math.Abs(carryForwardedRetainedNet))
                            ocmd.Parameters.AddWithValue("@voucher_type", openingVoucherTypeId)
                            ocmd.Parameters.AddWithValue("@entry_from_no", $"FYO-{oldYearId}-{newYearId}")
                            ocmd.Parameters.AddWithValue("@financial_year", newYearId)
                            ocmd.Parameters.AddWithValue("@narration", $"Opening Balance carried forward from FY {oldYearId}")
                            ocmd.Parameters.AddWithValue("@notes", "Auto Year-End Carry Forward")
                            ocmd.Parameters.AddWithValue("@username", userId)
                            ocmd.ExecuteNonQuery()
                        End Using
                    End If
                    ' Runs after the opening balances, still in the same transaction. It writes
                    ' nothing when there are no stock items or when the opening_stock tables are
                    ' missing.
                    CarryForwardClosingStockAsOpeningStock(con, tx, dtClosingStock, oldYearId, newYearId, newStartDate, companyId, branchId, userId)

                    ' The lock date only moves forward, up to the old year's end. A later lock
                    ' date that is already set stays unchanged. The update applies to every
                    ' settings row.
                    If lockClosedPeriod Then
                        Using lcmd As New SqlCommand("
UPDATE [settings]
SET [accounts_lock_date] = @lockDate
WHERE [accounts_lock_date] IS NULL OR [accounts_lock_date] < @lockDate", con, tx)
                            lcmd.Parameters.AddWithValue("@lockDate", oldEndDate.Date)
                            lcmd.ExecuteNonQuery()
                        End Using
                    End If

                    tx.Commit()
                    ' The shared year id changes only after a successful commit, so a rollback
                    ' leaves the session on the old year.
                    Class_sharedData.financialYear = newYearId.ToString()

                    Return True
                Catch ex As Exception
                    ' Errors from the rollback itself are ignored so that the original exception's
                    ' message is the one returned.
                    Try
                        tx.Rollback()
                    Catch
                    End Try
                    errorMessage = ex.Message
                    Return False
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Stamps oldYearId onto old-year rows in a fixed list of tables. Tables that don't exist, or
    ''' that lack a financial_year column, are skipped. Each table gets an UPDATE built to fit the
    ''' columns it actually has.
    ''' </summary>
    Private Shared Sub StampFinancialYearAcrossAllTables(ByVal con As SqlConnection, ByVal tx As SqlTransaction, ByVal oldYearId As Integer, ByVal oldStartDate As Date, ByVal oldEndDate As Date, ByVal companyId As Integer, ByVal branchId As Integer)
        Dim tableNames() As String = {
            "contra_voucher", "journal_voucher", "openingBalance_entry", "payments_voucher",
            "receipt_voucher", "Sales_invoice", "Sales_transaction", "Sales_invoice_FoodCourt_ExtraFields",
            "Sales_Return", "Sales_transaction_return", "Sales_order_invoice", "Sales_order_transaction",
            "Quotation_invoice", "quotation_transaction", "Delivery_Challan_invoice", "Delivery_Challan_transaction",
            "Contract_invoice", "Contract_transaction", "KOT_invoice", "KOT_transaction", "KOT_ExtraFields",
            "holded_invoice", "holded_transaction", "purchase_invoice", "purchase_transaction",
            "purchase_return", "purchase_transaction_return", "purchase_order_invoice", "purchase_order_transaction",
            "opening_stock", "opening_stock_transaction", "Stock_Maintanance", "damage_invoice", "damage_transaction",
            "deleted_invoice", "deleted_transaction", "Edited_Sales_invoice", "Edited_Sales_transaction",
            "Edited_Sales_Return", "Edited_Sales_transaction_return", "Edited_purchase_invoice", "Edited_purchase_transaction",
            "Edited_purchase_return", "Edited_purchase_transaction_return"
        }

        For Each tableName As String In tableNames
            ' Doubling "]" keeps a name valid inside the [dbo].[...] brackets of the dynamic SQL.
            Dim safeTableName As String = tableName.Replace("]", "]]")
            ' With a date column, a row is restamped when its date is in the old range, even if it
            ' has another year id. It is also restamped when it has no valid year (0, NULL or a
            ' missing FinancialYear id) and is dated on or before the old end or undated. Without
            ' a date column only rows with no valid year are stamped. Rows of another company or
            ' branch are left alone, while NULL company or branch rows are included.
            Dim stampCmd As String = $"
IF OBJECT_ID('dbo.{safeTableName}', 'U') IS NOT NULL AND COL_LENGTH('dbo.{safeTableName}', 'financial_year') IS NOT NULL
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'UPDATE [dbo].[{safeTableName}] SET [financial_year] = @oldYearId WHERE ISNULL([financial_year], 0) <> @oldYearId';
    IF COL_LENGTH('dbo.{safeTableName}', 'date') IS NOT NULL
        SET @sql += N' AND (([date] >= @oldStartDate AND [date] <= @oldEndDate) OR (([date] IS NULL OR [date] <= @oldEndDate) AND (ISNULL([financial_year], 0) = 0 OR [financial_year] NOT IN (SELECT [id] FROM [dbo].[FinancialYear]))))';
    ELSE
        SET @sql += N' AND (ISNULL([financial_year], 0) = 0 OR [financial_year] NOT IN (SELECT [id] FROM [dbo].[FinancialYear]))';
    IF COL_LENGTH('dbo.{safeTableName}', 'company') IS NOT NULL
        SET @sql += N' AND ([company] IS NULL OR [company] = @company)';
    IF COL_LENGTH('dbo.{safeTableName}', 'branch') IS NOT NULL
        SET @sql += N' AND ([branch] IS NULL OR [branch] = @branch)';
    EXEC sp_executesql @sql,
        N'@oldYearId INT, @oldStartDate DATE, @oldEndDate DATE, @company INT, @branch INT',
        @oldYearId = @oldYearId, @oldStartDate = @oldStartDate, @oldEndDate = @oldEndDate, @company = @company, @branch = @branch;
END"

            Using cmd As New SqlCommand(stampCmd, con, tx)
                cmd.Parameters.AddWithValue("@oldYearId", oldYearId)
                cmd.Parameters.AddWithValue("@oldStartDate", oldStartDate.Date)
                cmd.Parameters.AddWithValue("@oldEndDate", oldEndDate.Date)
                cmd.Parameters.AddWithValue("@company", companyId)
                cmd.Parameters.AddWithValue("@branch", branchId)
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Lists each positive-stock item in the current company/branch with its unit cost, using the
    ''' same cost fallback as the preview. Rows with no item id are excluded. When STOCK doesn't
    ''' exist the batch returns no result set and the table comes back empty.
    ''' </summary>
    Private Shared Function GetClosingStockItems(ByVal con As SqlConnection, ByVal tx As SqlTransaction) As DataTable
        Dim dt As New DataTable()
        Dim stockFilter As String = GetCompanyBranchFilter("s")
        Dim query As String = $"
IF OBJECT_ID('dbo.STOCK', 'V') IS NOT NULL OR OBJECT_ID('dbo.STOCK', 'U') IS NOT NULL
    SELECT
        s.itemId,
        ISNULL(s.barcode, '') AS barcode,
        ISNULL(s.unit, '') AS unit,
        ISNULL(s.warehouse, 1) AS warehouse,
        ISNULL(s.CurrentStock, 0) AS CurrentStock,
        ISNULL(COALESCE(NULLIF(s.AvgCost, 0), NULLIF(s.cost, 0), 0), 0) AS UnitCost
    FROM dbo.STOCK s
    WHERE ({stockFilter})
      AND ISNULL(s.CurrentStock, 0) > 0
      AND s.itemId IS NOT NULL
    ORDER BY s.itemId"

        ' The command must carry the transaction, because SqlClient refuses commands on a
        ' connection that has an open transaction unless they are enlisted in it.
        Using cmd As New SqlCommand(query, con, tx)
            Using adapter As New SqlDataAdapter(cmd)
                adapter.Fill(dt)
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Writes one opening_stock header for the new year plus one detail line per stock item. Lines
    ''' are linked to the header by its identity value in invoice_no_id. Quantity is rounded to 3
    ''' places and cost to 5, and the same rounding feeds both the header total and each line, so
    ''' the total equals the sum of the lines.
    ''' </summary>
    Private Shared Sub CarryForwardClosingStockAsOpeningStock(ByVal con As SqlConnection, ByVal tx As SqlTransaction, ByVal dtClosingStock As DataTable, ByVal oldYearId As Integer, ByVal newYearId As Integer, ByVal newStartDate As Date, ByVal companyId As Integer, ByVal branchId As Integer, ByVal userId As Integer)
        If dtClosingStock Is Nothing OrElse dtClosingStock.Rows.Count = 0 Then
            Return
        End If

        Using checkCmd As New SqlCommand("
SELECT CASE WHEN OBJECT_ID('dbo.opening_stock', 'U') IS NOT NULL
             AND OBJECT_ID('dbo.opening_stock_transaction', 'U') IS NOT NULL
            THEN 1 ELSE 0 END", con, tx)
            If Convert.ToInt32(checkCmd.ExecuteScalar()) = 0 Then
                Return
            End If
        End Using

        Dim voucherTypeId As Object = CType(DBNull.Value, Object)
        Using vcmd As New SqlCommand("SELECT TOP 1 [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Opening Stock' ORDER BY [Id] ASC", con, tx)
            Dim vres = vcmd.ExecuteScalar()
            If vres IsNot Nothing AndAlso Not IsDBNull(vres) Then
                voucherTypeId = Convert.ToInt32(vres)
            End If
        End Using

        Dim totalAmount As Decimal = 0D
        For Each row As DataRow In dtClosingStock.Rows
            ' Example: a quantity of 2.0004 becomes 2.000 and a cost of 1.234567 becomes 1.23457,
            ' so the line amounts to 2.46914.
            Dim qty As Decimal = Math.Round(Convert.ToDecimal(row("CurrentStock")), 3)
            Dim cost As Decimal = Math.Round(Convert.ToDecimal(row("UnitCost")), 5)
            If qty > 0D Then
                totalAmount += Math.Round(qty * cost, 5)
            End If
        Next
        totalAmount = Math.Round(totalAmount, 5)

        ' The number combines both year ids, so each closing produces its own opening stock
        ' voucher number.
        Dim voucherNo As String = $"FYO-STK-{oldYearId}-{newYearId}"
        Dim narration As String = $"Opening Stock carried forward from FY {oldYearId}"

        ' The same total fills the sub-total, gross, net and payable columns. Carried stock has no
        ' discount or tax, so all four are equal.
        Dim headerQuery As String = "
INSERT INTO [opening_stock]
(
    [company], [branch], [voucher_no], [date], [time],
    [sub_total], [gross_amt], [net_amt], [Net_payable],
    [financial_year], [username], [entryDate], [editDate], [voucher_type_id], [narration]
)
VALUES
(
    @company, @branch, @voucher_no, @date, @time,
    @total, @total, @total, @total,
    @financial_year, @username, GETDATE(), GETDATE(), @voucher_type_id, @narration
);
SELECT CAST(SCOPE_IDENTITY() AS BIGINT);"

        Dim headerId As Long = 0
        Using hcmd As New SqlCommand(headerQuery, con, tx)
            hcmd.Parameters.AddWithValue("@company", companyId)
            hcmd.Parameters.AddWithValue("@branch", branchId)
            hcmd.Parameters.AddWithValue("@voucher_no", voucherNo)
            hcmd.Parameters.AddWithValue("@date", newStartDate.Date)
            hcmd.Parameters.AddWithValue("@time", New TimeSpan(0, 0, 0))
            hcmd.Parameters.AddWithValue("@total", totalAmount)
            hcmd.Parameters.AddWithValue("@financial_year", newYearId)
            hcmd.Parameters.AddWithValue("@username", userId)
            hcmd.Parameters.AddWithValue("@voucher_type_id", voucherTypeId)
            hcmd.Parameters.AddWithValue("@narration", narration)

            headerId = Convert.ToInt64(hcmd.ExecuteScalar())
        End Using

        ' Checks for a barcode column, so the insert works whether or not the detail table has
        ' one. The @barcode parameter is added only in that case.
        Dim hasBarcodeColumn As Boolean = False
        Using bcheck As New SqlCommand("SELECT CASE WHEN COL_LENGTH('dbo.opening_stock_transaction', 'barcode') IS NOT NULL THEN 1 ELSE 0 END", con, tx)
            hasBarcodeColumn = Convert.ToInt32(bcheck.ExecuteScalar()) = 1
        End Using

        Dim detailQuery As String
        If hasBarcodeColumn Then
            detailQuery = "
INSERT INTO [opening_stock_transaction]
(
    [company], [branch], [voucher_no], [invoice_no_id], [itemid], [barcode], [um],
    [qty], [price], [disc_type], [item_discount], [amount], [Item_total],
    [warehouse], [status], [sl_no], [financial_year], [voucher_type_id]
)
VALUES
(
    @company, @branch, @voucher_no, @invoice_no_id, @itemid, @barcode, @um,
    @qty, @price, 'Amount', 0, @amount, @amount,
    @warehouse, '1', @sl_no, @financial_year, @voucher_type_id
)"
        Else
            detailQuery = "
INSERT INTO [opening_stock_transaction]
(
    [company], [branch], [voucher_no], [invoice_no_id], [itemid], [um],
    [qty], [price], [disc_type], [item_discount], [amount], [Item_total],
    [warehouse], [status], [sl_no], [financial_year], [voucher_type_id]
)
VALUES
(
    @company, @branch, @voucher_no, @invoice_no_id, @itemid, @um,
    @qty, @price, 'Amount', 0, @amount, @amount,
    @warehouse, '1', @sl_no, @financial_year, @voucher_type_id
)"
        End If

        Dim sl As Integer = 0
        For Each row As DataRow In dtClosingStock.Rows
            Dim qty As Decimal = Math.Round(Convert.ToDecimal(row("CurrentStock")), 3)
            ' GetClosingStockItems already filters to positive stock. A quantity that rounds to 0
            ' at 3 places, such as 0.0004, is skipped here too.
            If qty <= 0D Then Continue For

            Dim unitCost As Decimal = Math.Round(Convert.ToDecimal(row("UnitCost")), 5)
            Dim lineAmount As Decimal = Math.Round(qty * unitCost, 5)
            ' A warehouse of 0 or a non-numeric one defaults to 1, matching the ISNULL default in
            ' the stock query.
            Dim warehouseId As Integer = CInt(Val(row("warehouse").ToString()))
            If warehouseId <= 0 Then warehouseId = 1

            sl += 1
            Using dcmd As New SqlCommand(detailQuery, con, tx)
                dcmd.Parameters.AddWithValue("@company", companyId)
                dcmd.Parameters.AddWithValue("@branch", branchId)
                dcmd.Parameters.AddWithValue("@voucher_no", voucherNo)
                dcmd.Parameters.AddWithValue("@invoice_no_id", headerId)
                dcmd.Parameters.AddWithValue("@itemid", CInt(row("itemId")))
                If hasBarcodeColumn Then
                    dcmd.Parameters.AddWithValue("@barcode", row("barcode").ToString())
                End If
                dcmd.Parameters.AddWithValue("@um", row("unit").ToString())
                dcmd.Parameters.AddWithValue("@qty", qty)
                dcmd.Parameters.AddWithValue("@price", unitCost)
                dcmd.Parameters.AddWithValue("@amount", lineAmount)
                dcmd.Parameters.AddWithValue("@warehouse", warehouseId)
                dcmd.Parameters.AddWithValue("@sl_no", sl)
                dcmd.Parameters.AddWithValue("@financial_year", newYearId)
                dcmd.Parameters.AddWithValue("@voucher_type_id", voucherTypeId)
                dcmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

End Class
