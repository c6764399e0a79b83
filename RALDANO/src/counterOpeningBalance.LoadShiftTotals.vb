' Fills the form's cash-counter summary labels from a chain of SQL queries run through
' obj.gettable, each of which leaves its result in obj.dt for the next call to overwrite. For the
' "tab" tab the order is: sales totals split by payment type, then cash returns, then the net and
' closing figures computed from those labels, then the open register's opening balance, and last
' the first, last and count of sales and return vouchers. The variables sqlQuery and
' filterConditions are reused and cleared between queries. Every query is limited by
' GetCompanyBranchFilter and, when set, by the financial year and the user box text.
Imports Guna.UI2.WinForms
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Text

Partial Public Class counterOpeningBalance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' tabName selects the work: "tab" runs the whole summary, "tab3" only calls recordsget, and
    ''' any other value stops after the shared setup and permission load. The user box is disabled
    ''' on every call, so the username filters below use whatever text it already holds.
    ''' </summary>
    Private Sub getdata(tabName As String)
        ' Ensure shared data is populated
        If String.IsNullOrEmpty(CompanyId) Then
            ' Loaded only when CompanyId is empty, so later calls reuse what is already set.
            InitializeSharedData()
        End If
        LoadPermission()
        user_comp.Enabled = False
        ' Val turns a missing or non-numeric year into 0, and every year filter below is skipped
        ' unless the value is positive.
        Dim financialYear As Integer = CInt(Val(Class_sharedData.financialYear))
        Dim sqlQuery As String = ""
        Dim filterConditions As New List(Of String)()

        If tabName = "tab" Then

            ' ---- Build the pivoted SQL query for transactions ----
            ' Use ISNULL(...,0) to ensure a zero is displayed instead of NULL if no records are found for a payment type.

            ' Step 1: Get distinct payment types
            Dim paymentTypes As New List(Of String)()
            ' Cash, Debit Card and Credit are excluded here because they get fixed columns below;
            ' each remaining name becomes one extra column.
            Dim query As String = "SELECT DISTINCT [payment_type_name] FROM [payment_type] WHERE [payment_type_name] NOT IN ('Cash', 'Debit Card', 'Credit') AND [payment_type_name] IS NOT NULL and " & GetCompanyBranchFilter("") & ""
            obj.gettable(query)
            If obj.dt.Rows.Count > 0 Then
                For i As Integer = 0 To obj.dt.Rows.Count - 1
                    paymentTypes.Add(obj.dt.Rows(i)(0).ToString())
                Next
            End If

            ' Step 2: Build the SQL query dynamically
            Dim updatedQueryFields As New List(Of String)()
            ' Column order is relied on when reading the row: index 0 is Cash, index 1 is
            ' DebitCard, then one column per extra payment type, and Credit comes last.
            updatedQueryFields.Add("ISNULL(SUM(CASE WHEN F.[payment_type_name] = 'Cash' THEN E.[amount] ELSE 0 END), 0) AS Cash")
            updatedQueryFields.Add("ISNULL(SUM(CASE WHEN F.[payment_type_name] = 'Debit Card' THEN E.[amount] ELSE 0 END), 0) AS DebitCard")

            For Each pt In paymentTypes
                Dim safeName As String = pt.Replace("'", "''")
                ' Quotes are doubled so the name is a valid SQL literal, and brackets are stripped
                ' so it can sit inside the bracketed column alias.
                updatedQueryFields.Add("ISNULL(SUM(CASE WHEN F.[payment_type_name] = '" & safeName & "' THEN E.[amount] ELSE 0 END), 0) AS [" & safeName.Replace("[", "").Replace("]", "") & "]")
            Next

            updatedQueryFields.Add("ISNULL(SUM(CASE WHEN F.[payment_type_name] = 'Credit' THEN E.[amount] ELSE 0 END), 0) AS Credit")

            ' Join everything into a complete query
            Dim sb As New StringBuilder()
            sb.AppendLine("SELECT")
            ' An aggregate with no GROUP BY returns a single row, so totals are read from row 0; a
            ' payment type with no matching rows sums to 0 through ISNULL.
            sb.AppendLine(String.Join("," & vbCrLf, updatedQueryFields))
            sb.AppendLine("FROM [transactionVoucher] A")
            sb.AppendLine("INNER JOIN Sales_invoice B ON A.voucher_no = B.voucher_no")
            sb.AppendLine("INNER JOIN voucher_type_master C ON A.voucher_type = C.Id")
            sb.AppendLine("INNER JOIN user_master D ON A.username = D.userID")
            sb.AppendLine("INNER JOIN Sales_payment_detail E ON B.voucher_no = E.voucher_no")
            sb.AppendLine("INNER JOIN payment_type F ON F.id = E.payment_type_id")
            sb.AppendLine("WHERE C.voucher_name = 'Sales Invoice'")
            sb.AppendLine("  AND A.accountstatus IS NULL")
            sb.AppendLine("  AND " + GetCompanyBranchFilter("A"))
            If financialYear > 0 Then
                sb.AppendLine("  AND B.financial_year = " & financialYear)
            End If
            If Not String.IsNullOrEmpty(user_comp.Text) Then
                ' The N prefix makes the literal Unicode, and doubling quotes keeps a name
                ' containing an apostrophe inside the string.
                sb.AppendLine("  AND D.username = N'" & user_comp.Text.Replace("'", "''") & "'")
            End If

            Dim finalSql As String = sb.ToString()
            sqlQuery = finalSql
            obj.gettable(sqlQuery)
            If obj.dt.Rows.Count > 0 Then
                Dim otherPaymentTypeTotal As Decimal = 0
                ' Sums only the extra payment-type columns into the online figure. With three
                ' extra types there are six columns, so i runs 2 to 4; with none there are three
                ' columns and the loop body never runs, leaving 0.
                For i = 2 To updatedQueryFields.Count - 2 ' Columns except first two (Cash, DebitCard) and last (Credit)
                    If Not IsDBNull(obj.dt.Rows(0)(i)) Then
                        If obj.dt.Rows(0)(i).ToString() <> "" Then
                            otherPaymentTypeTotal += Convert.ToDecimal(obj.dt.Rows(0)(i))
                        End If
                    End If
                Next

                Dim totalamount As Decimal = 0
                ' The sales total covers every column, Credit included, so it equals cash + card +
                ' online + credit.
                For i = 0 To updatedQueryFields.Count - 1
                    If Not IsDBNull(obj.dt.Rows(0)(i)) Then

                        If obj.dt.Rows(0)(i).ToString() <> "" Then
                            totalamount += Convert.ToDecimal(obj.dt.Rows(0)(i))
                        End If

                    End If


                Next

                totalCashAmount.Text = Format(Val(obj.dt.Rows(0)(0).ToString()), "0.00")
                totalcardAmount.Text = Format(Val(obj.dt.Rows(0)(1).ToString()), "0.00")
                ' Online shows only the extra payment types, never cash, card or credit.
                totalOnlineAmount.Text = Format(Val(otherPaymentTypeTotal), "0.00")
                ' Credit is read from the last index, which moves with the number of extra payment
                ' types.
                totalCreditAmount.Text = Format(Val(obj.dt.Rows(0)(updatedQueryFields.Count() - 1).ToString()), "0.00")
                totalsalesAmount.Text = Format(Val(totalamount), "0.00")
            Else
                ' With no row, every figure is shown as zero.
                totalCashAmount.Text = "0.00"
                totalcardAmount.Text = "0.00"
                totalOnlineAmount.Text = "0.00"
                totalCreditAmount.Text = "0.00"
                totalsalesAmount.Text = "0.00"
            End If
            ' Build sqlQuery string only
            sqlQuery = "
                             SELECT
                   SUM(CASE WHEN F.[payment_type_name] = 'Cash' THEN E.[amount] ELSE 0 END) AS Cash
 
                FROM [transactionVoucher] A
                INNER JOIN Sales_Return B 
                    ON A.voucher_no = B.voucher_no
                INNER JOIN voucher_type_master C 
                    ON A.voucher_type = C.Id
 inner join user_master D on a.username=D.userID
 inner join Sales_Return_payment_detail E on b.voucher_no=e.voucher_no 
 inner join payment_type F on f.id=e.payment_type_id
                WHERE C.voucher_name = 'Credit Note' 
                  AND A.accountstatus IS NULL
                  AND " & GetCompanyBranchFilter("A") & "
                     "
            ' Reset filter list safely


            filterConditions.Clear()

            ' Apply financial year filter
            If financialYear > 0 Then
                ' Only cash refunds are summed for returns. The year is checked on the
                ' Sales_Return row and the user on the voucher's user.
                filterConditions.Add("B.financial_year = " & financialYear)
            End If

            ' Apply username filter
            If Not String.IsNullOrEmpty(user_comp.Text) Then
                filterConditions.Add("d.username= N'" & user_comp.Text.Replace("'", "''") & "'")
            End If

            ' Append to SQL if filters exist
            If filterConditions.Count > 0 Then
                sqlQuery &= " AND " & String.Join(" AND ", filterConditions)
            End If
            ' obj.dt now holds the returns result, replacing the sales row read above.
            obj.gettable(sqlQuery)
            If obj.dt.Rows.Count > 0 Then
                ' SUM has no ISNULL here, so with no matching returns the cell is NULL; its text
                ' is empty and Val gives 0, shown as 0.00.
                totalsalesReturnAmount.Text = Format(Val(obj.dt.Rows(0)(0).ToString()), "0.00")
            Else
                totalsalesReturnAmount.Text = "0.00"
            End If
            ' The total is cash sales minus cash returns, printed as "Sales After Return". For
            ' example, 1200 - 200 = 1000. The closing balance adds the opening balance as the
            ' control stands before it is reloaded further down, e.g. 500 + 1000 = 1500.
            totalAmount.Text = Format(Val(totalCashAmount.Text) - Val(totalsalesReturnAmount.Text), "0.00")
            closingBalanceAmount.Text = Format(Val(openingBalanceAmount.Text) + Val(totalAmount.Text), "0.00")
            ' The difference is only recalculated when that total is positive; otherwise the
            ' label keeps its previous text.
            If Val(totalAmount.Text) > 0 Then
                differenceAmount.Text = Format(Val(cashInCounter.Text) - Val(totalAmount.Text), "0.00")

            End If
            ' Build sqlQuery string only
            sqlQuery = "
                SELECT [openingBalance] ,[openingDate]    FROM [cashier_register]A
 inner join user_master D on a.username=D.userID
                    WHERE  [closingBalance] IS NULL AND " & GetCompanyBranchFilter("A") & "
              "
            ' Reset filter list safely


            filterConditions.Clear()

            ' Apply financial year filter
            If financialYear > 0 Then
                ' Register rows with no year are kept, so an open register still shows when a year
                ' is set.
                filterConditions.Add("(A.financial_year = " & financialYear & " OR A.financial_year IS NULL)")
            End If

            ' Apply username filter
            If Not String.IsNullOrEmpty(user_comp.Text) Then
                filterConditions.Add("d.username= N'" & user_comp.Text.Replace("'", "''") & "'")
            End If

            ' Append to SQL if filters exist
            If filterConditions.Count > 0 Then
                sqlQuery &= " AND " & String.Join(" AND ", filterConditions)
            End If
            obj.gettable(sqlQuery)
            If obj.dt.Rows.Count > 0 Then
                ' Row 0 of the registers whose closingBalance is NULL supplies the opening balance
                ' and date. The same amount goes to both opening labels, and once loaded the date
                ' picker is locked.
                openingBalanceAmount.Text = Format(Val(obj.dt.Rows(0)(0).ToString()), "0.00")
                openingAmount.Text = Format(Val(obj.dt.Rows(0)(0).ToString()), "0.00")
                datelabel.Text = CDate(obj.dt.Rows(0)(1)).ToString("yyyy-MM-dd")
                openingDatepicker.Value = CDate(obj.dt.Rows(0)(1)).Date
                openingDatepicker.Enabled = False
            Else
                ' Without an open register the amounts reset to zero and the date to today; the
                ' picker's Enabled state is not changed here.
                openingBalanceAmount.Text = "0.00"
                openingAmount.Text = "0.00"
                datelabel.Text = DateTime.Now.ToString("yyyy-MM-dd")
                openingDatepicker.Value = DateTime.Today
            End If

            ' Build sqlQuery string only
            filterConditions.Clear()
            ' These conditions feed a CTE that counts sales invoice vouchers and finds the lowest
            ' and highest by number.
            filterConditions.Add("C.voucher_name = 'Sales Invoice'")
            filterConditions.Add("A.accountstatus IS NULL")
            filterConditions.Add(GetCompanyBranchFilter("A"))
            ' Voucher numbers with no digit are excluded, since the CTE casts the text from the
            ' first digit onward to INT. For SI0042, PATINDEX returns 3, the substring is 0042 and
            ' numericPart is 42; ordering by it puts SI10 after SI9, which a text sort would not.
            filterConditions.Add("PATINDEX('%[0-9]%', A.voucher_no) > 0")

            If Not String.IsNullOrEmpty(user_comp.Text) Then
                filterConditions.Add("D.username = N'" & user_comp.Text.Replace("'", "''") & "'")
            End If

            ' The year is not a WHERE condition. It goes into the inner join to Sales_invoice
            ' built next, which also matches company and branch and is left out entirely when the
            ' year is 0.
            Dim whereClause As String = String.Join(" AND ", filterConditions)

            ' Optional: JOIN clause for B
            Dim joinFinancialYear As String = If(financialYear > 0, $" INNER JOIN Sales_invoice B ON A.voucher_no = B.voucher_no AND A.company = B.company AND A.branch = B.branch AND B.financial_year = {financialYear}", "")

            ' Final SQL to get first, last, and total count
            sqlQuery = $"
                     ;WITH VoucherNumbers AS (
                        SELECT
                            A.voucher_no,
                            CAST(SUBSTRING(A.voucher_no, PATINDEX('%[0-9]%', A.voucher_no), LEN(A.voucher_no)) AS INT) AS numericPart
                        FROM [transactionVoucher] A
                        {joinFinancialYear}
                        INNER JOIN voucher_type_master C ON A.voucher_type = C.Id
                        INNER JOIN user_master D ON A.username = D.userID
                        WHERE {whereClause}
                    )
                    SELECT 
                        (SELECT TOP 1 voucher_no FROM VoucherNumbers ORDER BY numericPart ASC) AS MinVoucher,
                        (SELECT TOP 1 voucher_no FROM VoucherNumbers ORDER BY numericPart DESC) AS MaxVoucher,
                        (SELECT COUNT(*) FROM VoucherNumbers) AS TotalCount
                    "

            obj.gettable(sqlQuery)

            If obj.dt.Rows.Count > 0 Then
                ' The label reads count(first - last), e.g. 25(SI1 - SI25). With no vouchers the
                ' TOP 1 subqueries give NULL, whose text is empty, so it shows 0( - ).
                numberofsaleslabel.Text = obj.dt.Rows(0)(2).ToString() & "(" & obj.dt.Rows(0)(0).ToString() & " - " & obj.dt.Rows(0)(1).ToString() & ")"
            End If
            ' Build sqlQuery string only
            filterConditions.Clear()
            ' Same range query for returns: Credit Note vouchers, with the optional year join
            ' going to Sales_Return instead.
            filterConditions.Add("C.voucher_name = 'Credit Note' ")
            filterConditions.Add("A.accountstatus IS NULL")
            filterConditions.Add(GetCompanyBranchFilter("A"))
            filterConditions.Add("PATINDEX('%[0-9]%', A.voucher_no) > 0")

            If Not String.IsNullOrEmpty(user_comp.Text) Then
                filterConditions.Add("D.username = N'" & user_comp.Text.Replace("'", "''") & "'")
            End If

            Dim whereClauseReturn As String = String.Join(" AND ", filterConditions)

            ' Optional: JOIN clause for B
            Dim joinFinancialYearReturn As String = If(financialYear > 0, $" INNER JOIN Sales_Return B ON A.voucher_no = B.voucher_no AND A.company = B.company AND A.branch = B.branch AND B.financial_year = {financialYear}", "")

            ' Final SQL to get first, last, and total count
            sqlQuery = $"
                     ;WITH VoucherNumbers AS (
                        SELECT
                            A.voucher_no,
                            CAST(SUBSTRING(A.voucher_no, PATINDEX('%[0-9]%', A.voucher_no), LEN(A.voucher_no)) AS INT) AS numericPart
                        FROM [transactionVoucher] A
                        {joinFinancialYearReturn}
                        INNER JOIN voucher_type_master C ON A.voucher_type = C.Id
                        INNER JOIN user_master D ON A.username = D.userID
                        WHERE {whereClauseReturn}
                    )
                    SELECT 
                        (SELECT TOP 1 voucher_no FROM VoucherNumbers ORDER BY numericPart ASC) AS MinVoucher,
                        (SELECT TOP 1 voucher_no FROM VoucherNumbers ORDER BY numericPart DESC) AS MaxVoucher,
                        (SELECT COUNT(*) FROM VoucherNumbers) AS TotalCount
                    "

            obj.gettable(sqlQuery)

            If obj.dt.Rows.Count > 0 Then
                ' Formatted like the sales label above, with the same empty result when no returns
                ' match.
                numberofsalesreturnlabel.Text = obj.dt.Rows(0)(2).ToString() & "(" & obj.dt.Rows(0)(0).ToString() & " - " & obj.dt.Rows(0)(1).ToString() & ")"
            End If
        ElseIf tabName = "tab3" Then
            ' The "tab3" tab runs none of the queries above and only loads its records.
            recordsget()
        End If
    End Sub
End Class
