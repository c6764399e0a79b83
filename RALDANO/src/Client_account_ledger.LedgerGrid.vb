' Builds a client's account ledger in DataGridView1 and lets the user act on its rows. datafetch
' works out the ledger id, calling loadClientDetails if the id box is still empty. It then runs
' the sp_Client_account_ledger procedure through the shared obj.cmd, reads the result from obj.dt,
' and adds an Opening row, an optional Old Balance row and styled transaction rows. Finally it
' walks the finished grid to work out the debit, credit, opening and balance totals shown in the
' labels. The row Tag values and the edit and print button cells it writes are later read by
' DataGridView1_CellContentClick, which passes the voucher name and bill number to EditVoucher or
' PrintVoucher.
Partial Public Class Client_account_ledger
    Inherits System.Windows.Forms.Form

    ' local datas


    Private Sub datafetch()

        ' An empty CompanyId triggers InitializeSharedData before anything else, because CompanyId
        ' and BranchId are later sent to the procedure through Val, which turns empty text into 0.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If


        ' There is nothing to look up without a client key in selectedClientName.
        If String.IsNullOrWhiteSpace(selectedClientName) Then
            Return
        End If

        ' Val reads only the leading numeric part of the text, so "" or non-numeric text gives 0
        ' and "12abc" gives 12, which is then converted with CInt.
        Dim ledgerid As Integer = CInt(Val(ledgerIdtxt.Text))

        ' A zero or negative id counts as not yet loaded, so the client details are loaded from
        ' the client key and the id box is read again.
        If ledgerid <= 0 Then
            ' Load ledger details if not already loaded
            loadClientDetails(selectedClientName)
            ledgerid = CInt(Val(ledgerIdtxt.Text))
        End If


        ' If there is still no usable id, the method returns before clearing anything, so the grid
        ' and labels keep whatever they showed before.
        If ledgerid <= 0 Then
            Return
        End If

        ' Labels and running fields are reset before the grid is rebuilt, so no totals from an
        ' earlier client or date range survive the refresh.
        openingBalTxt.Text = "0.00"
        debit_lbl.Text = "0.00"
        credit_lbl.Text = "0.00"
        bal_lbl.Text = "0.00"


        openingBalanceAmount = 0
        oldBalanceAmount = 0
        old_debit_amt = 0
        old_credit_amt = 0
        old_balance_amt = 0
        TotalopeningBalance = 0
        total_debit_amt = 0
        total_credit_amt = 0
        With DataGridView1
            .Rows.Clear()


            Dim OldText As String
            Dim OpeningText As String
            ' The edit and print captions are class-level fields; they are also written into every
            ' row's button cells below.
            If language = "AR" Then
                edit_btn_lbl = "تعديل"
                print_btn_lbl = "طباعة"

                OldText = "الرصيد القديم"
                OpeningText = "رصيد اول الحساب"

            Else
                edit_btn_lbl = "Edit"
                print_btn_lbl = "Print"

                OldText = "Old Balance"
                OpeningText = "Opening Balance"
            End If

            ' Any ledgertype other than exactly "Sundry Debtors" is treated as creditors here and
            ' again in the totals below.
            Dim ledgerRowType = If(ledgertype = "Sundry Debtors", "Sundry Debtors", "Sundry Creditors")

            Dim fromDateValue As DateTime = fromdate.Value.Date
            ' The end-of-day time is built by text concatenation, but only the yyyy-MM-dd part of
            ' this value is sent below.
            Dim toDateValue As DateTime = Convert.ToDateTime(todate.Value.Date.ToShortDateString() & " 23:59:59")

            ' An unchecked picker widens the range to 1900-01-01 or 9999-12-31, and both bounds
            ' are sent as yyyy-MM-dd text.
            Dim fromDateText As String = If(fromdate.Checked, fromDateValue.ToString("yyyy-MM-dd"), "1900-01-01")
            Dim toDateText As String = If(todate.Checked, toDateValue.ToString("yyyy-MM-dd"), "9999-12-31")


            ' For example, a debtors ledger with the summary option selected sends "Sundry Debtors
            ' Summary", and otherwise plain "Sundry Debtors".
            Dim ledgerMode As String = If(SummaryReport_rad.Checked, ledgerRowType & " Summary", ledgerRowType)

            ' obj.cmd is shared, so earlier parameters are cleared before this call's parameters
            ' are added.
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_Client_account_ledger"

            obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
            obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
            obj.cmd.Parameters.AddWithValue("@ledger_id", ledgerid)
            obj.cmd.Parameters.AddWithValue("@ledger_mode", ledgerMode)
            obj.cmd.Parameters.AddWithValue("@fromDate", fromDateText)
            obj.cmd.Parameters.AddWithValue("@toDate", toDateText)
            ' A financial year that is zero or non-numeric is sent as DBNull rather than 0.
            Dim financialYear As Integer = CInt(Val(Class_sharedData.financialYear))
            obj.cmd.Parameters.AddWithValue("@financialYear", If(financialYear > 0, CType(financialYear, Object), DBNull.Value))

            obj.gettablestore("sp_Client_account_ledger")

            ' An empty or missing result leaves the grid empty, and the totals loop then produces
            ' zeros.
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                For Each ledgerRow As DataRow In obj.dt.Rows
                    Dim rowType As String = ledgerRow("row_type").ToString()

                    Dim voucherName As String = ledgerRow("voucher_name").ToString()
                    Dim voucherNameAr As String = ledgerRow("voucher_name_ar").ToString()
                    Dim stdName As String = ledgerRow("std_voucher_name").ToString()
                    Dim Billnumber As String = ledgerRow("voucher_no").ToString()

                    ' Amounts pass through Val on their text, so DBNull or empty cells become 0.
                    Dim debit As Decimal = Val(ledgerRow("debit").ToString)
                    Dim credit As Decimal = Val(ledgerRow("credit").ToString)
                    Dim balance As Decimal = Val(ledgerRow("balance").ToString)
                    Dim opening_balance As Decimal = Val(ledgerRow("opening").ToString)

                    Dim FormattedDate As String = String.Empty
                    ' A date that parses is formatted with ClassFormControls.FormatDate; if it
                    ' doesn't parse, the text before the first space is shown as is; a DBNull date
                    ' leaves the cell empty.
                    Dim rawDate = ledgerRow("date")
                    Dim parsedDate As DateTime
                    ' Ensure rawDate is a DateTime and format it
                    If rawDate IsNot Nothing AndAlso Not IsDBNull(rawDate) Then
                        Dim rawDateStr As String = rawDate.ToString()
                        If DateTime.TryParse(rawDateStr, parsedDate) Then
                            FormattedDate = ClassFormControls.FormatDate(parsedDate)
                        Else
                            FormattedDate = rawDateStr.Split(" "c)(0)
                        End If
                    End If

                    ' The Opening row puts the opening amount in both the opening and balance
                    ' positions, with zero debit and credit and an empty bill number.
                    If rowType = "Opening" Then
                        ' Set the opening balance amount globally
                        openingBalanceAmount = opening_balance
                        Dim newIndex As Integer = .Rows.Add("■", OpeningText, "", "", Format(openingBalanceAmount, "0.00"), 0, 0, Format(openingBalanceAmount, "0.00"), "", print_btn_lbl)
                        .Rows(newIndex).Height = 40
                        .Rows(newIndex).Tag = "Opening Balance"

                        ' Premium Opening Balance Styling
                        .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
                        .Rows(newIndex).DefaultCellStyle.ForeColor = Color.Black
                        .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(100, 116, 139)
                        ' Replacing the button cell with an empty text cell removes the edit
                        ' button; the click handler's button-cell check then refuses to edit this
                        ' row.
                        .Rows(newIndex).Cells("Editbt") = New DataGridViewTextBoxCell() With {.Value = ""}

                    ElseIf rowType = "Old" Then
                        ' Store old balance amount
                        old_debit_amt = debit
                        old_credit_amt = credit
                        old_balance_amt = balance

                        ' Add Old Balance row only when debit or credit exists
                        If old_debit_amt <> 0 OrElse old_credit_amt <> 0 Then
                            ' The opening position is 0, so this row adds nothing to the opening
                            ' total computed later.
                            Dim newIndex As Integer = .Rows.Add("■", OldText, "", "", 0, Format(Math.Abs(old_debit_amt), "0.00"), Format(Math.Abs(old_credit_amt), "0.00"), Format(old_balance_amt, "0.00"), "", print_btn_lbl)
                            .Rows(newIndex).Height = 40
                            .Rows(newIndex).Tag = "Old Balance"

                            ' Premium Old Balance Styling
                            .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
                            .Rows(newIndex).DefaultCellStyle.ForeColor = Color.Black
                            .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(100, 116, 139)
                            .Rows(newIndex).Cells("Editbt") = New DataGridViewTextBoxCell() With {.Value = ""}
                        End If

                    ElseIf rowType = "Transaction" Then
                        ' Add transaction rows with header as voucherName and custom common button
                        Dim invoiceNo As String = If(language = "AR", voucherNameAr, voucherName)

                        ' An empty Arabic voucher name falls back to the English one.
                        If String.IsNullOrEmpty(invoiceNo) Then
                            invoiceNo = voucherName
                        End If

                        ' voucher_type and entry_from are optional result columns; when either is
                        ' missing or empty, the row gets no edit button.
                        Dim entryTypeKey As String = If(obj.dt.Columns.Contains("voucher_type") AndAlso ledgerRow("voucher_type") IsNot Nothing, ledgerRow("voucher_type").ToString().Trim(), "")
                        Dim entryFormKey As String = If(obj.dt.Columns.Contains("entry_from") AndAlso ledgerRow("entry_from") IsNot Nothing, ledgerRow("entry_from").ToString().Trim(), "")
                        ' Edit is offered only when both keys are present and match without regard
                        ' to case, so "sales" and "SALES" show the button but "sales" and "" do
                        ' not.
                        Dim shouldShowEditButton As Boolean = (Not String.IsNullOrEmpty(entryTypeKey) AndAlso Not String.IsNullOrEmpty(entryFormKey) AndAlso String.Equals(entryTypeKey, entryFormKey, StringComparison.OrdinalIgnoreCase))
                        Dim editCellValue As String = If(shouldShowEditButton, edit_btn_lbl, "")

                        ' Debit and credit are shown as absolute values, while the balance keeps
                        ' its sign.
                        Dim newIndex As Integer = .Rows.Add("■", invoiceNo, Billnumber, FormattedDate, Format(opening_balance, "0.00"), Format(Math.Abs(debit), "0.00"), Format(Math.Abs(credit), "0.00"), Format(balance, "0.00"), editCellValue, print_btn_lbl)
                        If Not shouldShowEditButton Then
                            .Rows(newIndex).Cells("Editbt") = New DataGridViewTextBoxCell() With {.Value = ""}
                        End If

                        .Rows(newIndex).Height = 40

                        ' Keep voucher standard short name in Tag for later editing
                        .Rows(newIndex).Tag = If(Not String.IsNullOrEmpty(stdName), stdName, voucherName)

                        ' Set Color based on stdName
                        ' Default style for consistent look
                        .Rows(newIndex).DefaultCellStyle.ForeColor = Color.Black

                        ' Colours are picked by exact standard name, and any unlisted name gets
                        ' the grey default.
                        Select Case stdName
                            Case "Purchase Invoice"
                                .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(254, 242, 242)
                                .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(220, 38, 38)
                            Case "Debit Note"
                                .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(255, 247, 237)
                                .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(234, 88, 12)
                            Case "Sales Invoice"
                                .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(236, 253, 243)
                                .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(22, 163, 74)
                            Case "Credit Note"
                                .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(240, 253, 250)
                                .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(13, 148, 136)
                            Case "Receipt"
                                .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(253, 242, 248)
                                .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(219, 39, 119)
                            Case "Payment"
                                .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(239, 246, 255)
                                .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(37, 99, 235)
                            Case "Expenses"
                                .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(245, 243, 255)
                                .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(124, 58, 237)
                            Case Else
                                .Rows(newIndex).DefaultCellStyle.BackColor = Color.FromArgb(249, 250, 251)
                                .Rows(newIndex).Cells("Column8").Style.ForeColor = Color.FromArgb(107, 114, 128)
                        End Select
                    End If
                Next
            End If

            ' Adding rows can leave a current row highlighted, so its selection is cleared after
            ' the refill.
            If .CurrentRow IsNot Nothing Then
                .CurrentRow.Selected = False
            End If

            ' Calculate totals from all rows
            TotalopeningBalance = 0
            total_debit_amt = 0
            total_credit_amt = 0

            ' Determine if this is Sundry Debtors row
            Dim isSundryDebtorsRow As Boolean = (ledgertype = "Sundry Debtors")
            Dim isSummaryLedger As Boolean = SummaryReport_rad.Checked

            ' Totals are rebuilt from the grid's cells, not from obj.dt, so the Opening and Old
            ' rows are included and any sign on debit or credit is dropped by Math.Abs.
            For index As Integer = 0 To .RowCount - 1
                TotalopeningBalance += Val(.Rows(index).Cells("openingBal").Value)

                ' Get values from debit and credit columns (already formatted in rows)
                Dim debitVal As Decimal = Math.Abs(Val(.Rows(index).Cells("Column6").Value))
                Dim creditVal As Decimal = Math.Abs(Val(.Rows(index).Cells("Credit").Value))

                ' Determine voucher type to handle Credit Note and Debit Note correctly
                Dim voucherTag As String = If(.Rows(index).Tag IsNot Nothing, .Rows(index).Tag.ToString(), "")
                ' The Tag is passed to GetStandardVoucherName; only if that gives an empty result
                ' is the Column3 text tried instead.
                Dim voucherStdName As String = GetStandardVoucherName(voucherTag)

                ' If no tag, try to get from Column3 (voucher name)
                If String.IsNullOrEmpty(voucherStdName) AndAlso .Rows(index).Cells("Column3").Value IsNot Nothing Then
                    Dim vName As String = .Rows(index).Cells("Column3").Value.ToString()
                    voucherStdName = GetStandardVoucherName(vName)
                End If

                ' Example for a normal debtors ledger: a Sales Invoice with debit 100 adds 100 to
                ' debit; a Credit Note with credit 30 subtracts 30 from debit; a Payment with
                ' debit 20 subtracts 20 from credit. The totals are then debit 70 and credit -20.
                If isSundryDebtorsRow Then
                    ' Sundry Debtors Total Calculation
                    ' Summary Ledger: Credit Note reduces both totals
                    ' Normal Ledger: Credit Note reduces the Debit total, Payment reduces the Credit total

                    If isSummaryLedger Then
                        ' In summary mode a Credit Note with credit 30 and debit 0 takes 30 off
                        ' the debit total and nothing off the credit total.
                        If voucherStdName = "Credit Note" Then
                            ' Credit Note: subtract Credit from Debit Total, Debit from Credit Total
                            total_debit_amt -= creditVal
                            total_credit_amt -= debitVal
                        Else
                            ' Add Debit to Debit total, Credit to Credit total
                            total_debit_amt += debitVal
                            total_credit_amt += creditVal
                        End If
                    Else
                        ' Normal Ledger

                        If voucherStdName = "Credit Note" Then
                            ' Use the value that is present
                            Dim valForCn As Decimal = If(creditVal <> 0, creditVal, debitVal)
                            total_debit_amt -= valForCn
                        ElseIf voucherStdName = "Payment" Then
                            Dim valForPay As Decimal = If(debitVal <> 0, debitVal, creditVal)
                            total_credit_amt -= valForPay
                        Else
                            ' For other transactions: Add debit to debit total, credit to credit total
                            total_debit_amt += debitVal
                            total_credit_amt += creditVal
                        End If
                    End If
                Else
                    ' Sundry Creditors Total Calculation
                    ' Summary Ledger: Debit Note reduces both totals
                    ' Normal Ledger: Debit Note reduces the Credit total, Receipt reduces the Debit total

                    If isSummaryLedger Then
                        If voucherStdName = "Debit Note" Then
                            total_credit_amt -= debitVal
                            total_debit_amt -= creditVal
                        Else
                            total_debit_amt += debitVal
                            total_credit_amt += creditVal
                        End If
                    Else
                        If voucherStdName = "Debit Note" Then
                            ' Use the value that is present
                            Dim valForDn As Decimal = If(debitVal <> 0, debitVal, creditVal)
                            total_credit_amt -= valForDn
                        ElseIf voucherStdName = "Receipt" Then
                            Dim valForRec As Decimal = If(creditVal <> 0, creditVal, debitVal)
                            total_debit_amt -= valForRec
                        Else
                            total_debit_amt += debitVal
                            total_credit_amt += creditVal
                        End If
                    End If
                End If
            Next

            'Balance total calculation
            'Format Totaal Before balance calculation
            If Math.Abs(TotalopeningBalance) < 0.001D Then TotalopeningBalance = 0
            If Math.Abs(total_debit_amt) < 0.001D Then total_debit_amt = 0
            If Math.Abs(total_credit_amt) < 0.001D Then total_credit_amt = 0


            openingBalTxt.Text = Format(Val(TotalopeningBalance), "0.00")
            debit_lbl.Text = Format(Val(total_debit_amt), "0.00")
            credit_lbl.Text = Format(Val(total_credit_amt), "0.00")

            Dim balanceTotal As Decimal = 0

            ' Debtors balance = opening + debit - credit, for example 50 + 100 - 30 = 120;
            ' creditors use opening + credit - debit instead.
            If isSundryDebtorsRow Then
                balanceTotal = TotalopeningBalance + total_debit_amt - total_credit_amt
            Else
                balanceTotal = TotalopeningBalance + total_credit_amt - total_debit_amt
            End If


            If Math.Abs(balanceTotal) < 0.001D Then balanceTotal = 0
            bal_lbl.Text = Format(balanceTotal, "0.00")
        End With

    End Sub

    ' Handle EDIT/Print Button
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        Try
            ' Exit early if the click is in the header row or outside valid row range
            If e.RowIndex < 0 OrElse e.RowIndex >= DataGridView1.RowCount Then
                Return
            End If

            Dim selectedRow As DataGridViewRow = DataGridView1.Rows(e.RowIndex)

            ' Exit if the row is null
            If selectedRow Is Nothing Then
                Return
            End If

            ' Filter only transaction rows using invoice number from Column4 (Invoice No)
            Dim invoiceNo As String = If(selectedRow.Cells("Column4").Value IsNot Nothing, selectedRow.Cells("Column4").Value.ToString().Trim(), "")
            If String.IsNullOrEmpty(invoiceNo) Then
                Return
            End If

            ' Get voucher name from Tag or Column3
            Dim voucherName As String = ""
            ' A non-empty Tag takes priority over the Column3 text as the voucher name.
            If selectedRow.Tag IsNot Nothing AndAlso Not String.IsNullOrEmpty(selectedRow.Tag.ToString()) Then
                voucherName = selectedRow.Tag.ToString()
            ElseIf selectedRow.Cells("Column3").Value IsNot Nothing Then
                voucherName = selectedRow.Cells("Column3").Value.ToString()
            End If

            ' Handle EDIT button
            Dim columnName As String = DataGridView1.Columns(e.ColumnIndex).Name

            ' The edit column is matched by position 8 or by name, which matches the ninth value
            ' given to Rows.Add in datafetch.
            If e.ColumnIndex = 8 OrElse columnName = "Editbt" Then
                ' Only allow edit when cell value has content (button not empty)
                Dim editCellValue As String = If(selectedRow.Cells("Editbt").Value IsNot Nothing, selectedRow.Cells("Editbt").Value.ToString().Trim(), "")
                ' Edit needs both a button cell and a non-empty caption; rows whose Editbt cell
                ' was replaced by a text cell stop here.
                If String.IsNullOrEmpty(editCellValue) OrElse Not TypeOf selectedRow.Cells("Editbt") Is DataGridViewButtonCell Then
                    Return
                End If
                EditVoucher(voucherName, invoiceNo)
                Return
            End If


            ' Print is matched by position 9 or by name, and any transaction row with a bill
            ' number can be printed.
            If e.ColumnIndex = 9 OrElse columnName = "Printbtn" Then
                PrintVoucher(voucherName, invoiceNo)
            End If

        Catch ex As Exception
            ' Any exception from the lookup, edit or print path is shown in a message box and not
            ' rethrown.
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
