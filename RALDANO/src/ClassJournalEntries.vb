' Posts accounting voucher rows for sales, purchase and note invoices, and for entries keyed in on
' account-voucher screens. JournalEntry looks up ledger and voucher-type ids and deletes earlier
' rows posted from the same invoice. It then reads the invoice with one row per payment type and
' writes a debit/credit pair into receipt_voucher or payments_voucher for each qualifying payment.
' JournalEntryFromAccountVoucher copies caller values into the same fields instead.
' SetVoucherState or JournalEntryFromAccountVoucher must fill the class-level fields before
' AccountvoucherEntryFunction runs, because journalInsertParameters builds every insert parameter
' from them.
Imports Npgsql
Public Class ClassJournalEntries
    ''' <summary>
    ''' Created in New only when the default and selected database servers match; JournalEntry
    ''' creates it if it is still Nothing. Each gettable call refills obj.dt, and obj.cmd's
    ''' parameter list is shared by every statement, so each writer clears it first.
    ''' </summary>
    Dim obj As Class1

    ''' <summary>
    ''' financialYear is set by journalInsertParameters and keeps its previous value when no current
    ''' year is found. The two table names come from tableName_fetch and are spliced into the
    ''' invoice query.
    ''' </summary>
    Dim financialYear, InvoiceTableName, paymentTableName As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' If the session ids were never loaded, they are loaded before the shared filter text is
    ''' built; the alias lets the filter target a joined table, as the invoice query does with "a".
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ' Session values - declare at class level
    Dim UserId, CompanyId, BranchId As String
    Sub New()
        ' Initialize shared data
        InitializeSharedData()

        UserId = Class_sharedData.UserId
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        ' Create database instance
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = New Class1()
        End If


    End Sub

    Dim narration_str As String = ""

    ''' <summary>
    ''' Id of the ledger tied to the parent voucher, or "" when no ledger of that name exists for
    ''' the company and branch.
    ''' </summary>
    Dim voucherLedger As String = ""
    ''' <summary>
    ''' Set for each payment row: the payment ledger for walk-in or "Cash A/c" clients, otherwise
    ''' the client's own ledger id.
    ''' </summary>
    Dim clientLedger As String
    ''' <summary>
    ''' These six ids are filled by the single IN query in JournalEntry. An id stays "" when that
    ''' ledger is absent, and keeps its earlier value across calls on the same instance.
    ''' </summary>
    Dim inputTax As String = ""
    Dim OutputTax As String = ""
    Dim discountreceived As String = ""
    Dim discountallowed As String = ""
    Dim freight As String = ""
    Dim roundoff As String = ""

    'Tax variables
    Dim journalDebitLedgerName1 As String = ""

    ''' <summary>
    ''' Pair 2 (client against the payment ledger) is the pair passed to SetVoucherState; its sides
    ''' swap between receipt-type and payment-type invoices.
    ''' </summary>
    Dim journalCreditLedgerName1 As String = ""

    Dim journalDebitLedgerName2 As String = ""

    Dim journalCreditLedgerName2 As String = ""
    'Tax variables Ends

    'Discount variables
    Dim journalDiscountDebit1 As String = ""
    ''' <summary>
    ''' The discount, freight and tax pairs are assigned per parent voucher in JournalEntry, always
    ''' with the client ledger on the side opposite the named ledger.
    ''' </summary>
    Dim journalDiscountCredit1 As String = ""
    'Discount variables Ends

    'Freight variables
    Dim journalFreightDebit1 As String = ""
    Dim journalFreightCredit1 As String = ""
    'Freight variables Ends

    'Tax variables
    Dim journalTaxDebit1 As String = ""
    Dim journalTaxCredit1 As String = ""
    'Tax variables Ends

    Dim accountsModeDr As String = ""
    ''' <summary>
    ''' Opposite modes for the main and sub rows; both are derived from the sign of net_amt.
    ''' </summary>
    Dim accountsModeCr As String = ""
    Dim accountsMode As String = ""
    Dim opositLedger As String = ""
    ''' <summary>
    ''' Amounts are held as text: SetVoucherState converts the Decimal arguments to strings, and
    ''' journalInsertParameters turns them back with Val.
    ''' </summary>
    Dim debitAmountstr As String = ""
    Dim creditAmountstr As String = ""
    ''' <summary>
    ''' Always "1" on the invoice path; callers of JournalEntryFromAccountVoucher supply their own
    ''' batch number.
    ''' </summary>
    Dim accountBatchNostr As String = ""
    Dim notes As String = ""
    Dim ledgerTypestr As String = ""
    ''' <summary>
    ''' The account voucher's own number goes to the voucher_no column. voucher_No is the
    ''' originating document number; it is stored as entry_from_no and is what accountvoucherDelete
    ''' matches on.
    ''' </summary>
    Dim accountsVoucherNo As String = ""
    Dim entrytype As String = ""
    ''' <summary>
    ''' Voucher-type id of the parent document as text; it is written as entry_from and is the
    ''' fallback for account_vouchertype.
    ''' </summary>
    Dim vouchertype As String = ""
    Dim voucher_No As String = ""


    ''' <summary>
    ''' Date and time written to each row; on the invoice path entry_time is moved to
    ''' next_entry_time before the inserts.
    ''' </summary>
    Dim entry_date As Date
    Dim entry_time As Date

    ''' <summary>
    ''' Sent through Val, so it becomes 0 until an invoice row sets it.
    ''' </summary>
    Dim invoice_type_id As String = ""
    Dim invoice_type_name As String = ""


    Dim paymentTypeLedger_1 As String

    Dim payment_type_1_str As String = ""
    Dim ledgerName As String = ""
    'Discount variables
    Dim sub_total, discount, discountFromNet, tax_amt, freight_amt, rounding_off, net_amt, net_payable, netPayableAmount As Decimal
    ''' <summary>
    ''' paid1 is this payment row's amount; tax_for_payment_1 is its proportional share of the
    ''' invoice tax.
    ''' </summary>
    Dim paid1, paidAmount1, tax_for_payment_1 As Decimal

    ''' <summary>
    ''' Receipt/receipt_voucher for sales and debit notes, Payment/payments_voucher for purchases
    ''' and credit notes. For any other parent voucher they keep whatever an earlier call on this
    ''' instance set.
    ''' </summary>
    Dim AccountVoucherName As String
    Dim account_vouchertype As Integer
    Dim AccountVoucherTableName As String

    ''' <summary>
    ''' Prefix plus counter. JournalEntry resets it to "" so one number is drawn per invoice and
    ''' shared by all of its payment rows.
    ''' </summary>
    Dim new_accountNumber As String
    Dim new_accountCounter As String
    ''' <summary>
    ''' Set by AccountvoucherEntryFunction; JournalEntry reads it between the main and sub inserts.
    ''' </summary>
    Dim lastInsertFailed As Boolean = False
    Dim sl_no_str As String = ""

    ' VAT rate, VAT amount and total written with each row; JournalEntryFromAccountVoucher fills them
    ' only for Expenses.
    Dim vat_cgst_rate As Decimal = 0
    Dim vat_cgst_amount As Decimal = 0
    Dim total_amount As Decimal = 0

    ''' <summary>
    ''' Invoice time plus (row index + 1) seconds, so row 0 gets +1s and row 2 gets +3s, keeping
    ''' each payment's pair distinct in time.
    ''' </summary>
    Dim next_entry_time As Date


    Dim client_id As String
    Dim payment_type_1_ledger, payment_type_Name As String
    ''' <summary>
    ''' Resolves the invoice and payment table names for the parent voucher; JournalEntry must call
    ''' it before building its invoice query.
    ''' </summary>
    Public Sub tableName_fetch(Parent_Voucher As String)
        Dim obj As New ClassTableNameData
        obj.TableName(Parent_Voucher)
        InvoiceTableName = obj.InvoiceTable
        paymentTableName = obj.paymentTable
    End Sub

    ''' <summary>
    ''' Reposts the account-voucher rows for one invoice. It deletes rows earlier posted from
    ''' voucherNo, then inserts a main/sub pair per non-credit payment with a named client.
    ''' </summary>
    Public Sub JournalEntry(voucherNo As String, Parent_Voucher As String)
        ' Does nothing on a non-default server, with no message.
        If Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server Then Return
        Try
            If obj Is Nothing Then
                obj = New Class1()
            End If

            ' Must run before the invoice query is built, because the query embeds these table
            ' names.
            tableName_fetch(Parent_Voucher)

            Dim ledgerobj As New ClassTableNameData
            ' Get ledger names for the parent voucher
            ledgerobj.ledgerNameData(Parent_Voucher)
            Dim ledgerName As String = ledgerobj.ledger_name
            Dim clientLedger_name As String = ""

            ' Quotes are doubled so a name such as O'Brien stays inside the SQL literal.
            obj.gettable($"SELECT [id] FROM [account_ledger] WHERE [ledger_name] = N'{Replace(ledgerName, "'", "''")}' and " & GetCompanyBranchFilter() & " ")
            voucherLedger = If(obj.dt.Rows.Count > 0, obj.dt.Rows(0)(0).ToString(), "")

            obj.gettable($"SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] = N'{Replace(Parent_Voucher, "'", "''")}' and " & GetCompanyBranchFilter() & " ")
            If obj.dt.Rows.Count > 0 Then
                vouchertype = obj.dt.Rows(0)(0).ToString()
                ' Val maps a non-numeric or empty id to 0.
                account_vouchertype = Val(vouchertype)
            End If
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Debit Note" Then
                AccountVoucherName = "Receipt"
                AccountVoucherTableName = "receipt_voucher"
            ElseIf Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Credit Note" Then
                AccountVoucherName = "Payment"
                AccountVoucherTableName = "payments_voucher"
            End If
            ' Set before accountvoucherDelete, which filters on voucher_No and vouchertype.
            voucher_No = voucherNo


            ' Deleting first means posting the same invoice again replaces its rows instead of
            ' duplicating them.
            If Not String.IsNullOrEmpty(AccountVoucherTableName) Then
                accountvoucherDelete()
            End If

            ' Get tax, discount, freight and round off ledger IDs in one query
            Dim gstQuery As String = "SELECT ledger_name, id FROM [account_ledger] WHERE ledger_name IN ('Input Tax', 'Output Tax', 'Discount Received', 'Discount Allowed', 'Freight', 'Round Off') and " & GetCompanyBranchFilter() & " "
            ' One round trip fills all six ledger ids; a missing ledger simply has no row in the
            ' result.
            obj.gettable(gstQuery)
            For Each row As DataRow In obj.dt.Rows
                Dim ledgerName_str As String = row("ledger_name").ToString()
                Select Case ledgerName_str
                    Case "Input Tax"
                        inputTax = row("id").ToString()
                    Case "Output Tax"
                        OutputTax = row("id").ToString()
                    Case "Discount Received"
                        discountreceived = row("id").ToString()
                    Case "Discount Allowed"
                        discountallowed = row("id").ToString()
                    Case "Freight"
                        freight = row("id").ToString()
                    Case "Round Off"
                        roundoff = row("id").ToString()
                End Select
            Next

            ' Used only in the invoice query, which splices the number into a literal.
            Dim voucherNoSql As String = Replace(voucherNo, "'", "''")

            ' Get main invoice data
            Dim query As String = $"
                                                    SELECT 
    A.voucher_no,
    E.id AS invoice_type_id,
    E.invoice_type_EN AS invoice_type_name,
    A.date AS invoice_date,
    A.time AS invoice_time,

    B.id AS client_id,
    B.ledger_name AS client_name,
    A.walk_in_client,

    A.sub_total,
    A.discount,
     A.[vat_cgst_amount],A.[sgst_amount] ,A.[igst_amount],A.[cess_amount],
    A.net_amt,
    A.freight_amt,
    A.discountFromNet AS discount_from_net,
    ISNULL(A.rounding_off, 0) AS rounding_off,
    A.Net_payable AS net_payable,

    CASE 
        WHEN H.[payment_type_name]='Credit' THEN B.id
        ELSE K.id
    END AS paymentLedger_id,

    h.[payment_type_name]   AS paymentLedger_name,

    SUM(G.amount) AS amount

FROM [{InvoiceTableName}] A

LEFT JOIN [account_ledger] B 
    ON A.client = B.id

INNER JOIN [invoice_type] E 
    ON A.invoice_type = E.ID

INNER JOIN [{paymentTableName}] G 
    ON A.voucher_no = G.voucher_no

INNER JOIN payment_type H 
    ON H.id = G.payment_type_id


LEFT JOIN [account_ledger] K 
    ON K.id = H.ledger_name

	 WHERE A.voucher_no = '{voucherNoSql}' and " & GetCompanyBranchFilter("a") & " 
GROUP BY 
    A.voucher_no,
    E.id,
    E.invoice_type_EN,
    A.date,
    A.time,
    B.id,
    B.ledger_name,
    A.walk_in_client,
    A.sub_total,
    A.discount,
    A.[vat_cgst_amount],A.[sgst_amount] ,A.[igst_amount],A.[cess_amount],
    A.net_amt,
    A.freight_amt,
    A.discountFromNet,
    ISNULL(A.rounding_off, 0),
    A.Net_payable,
    H.id,

    CASE 
        WHEN H.[payment_type_name]='Credit' THEN B.id
        ELSE K.id
    END,

    h.[payment_type_name]  
                      "

            ' Grouping by H.id yields one row per payment type used on the invoice, with
            ' SUM(G.amount) as that type's paid amount. For a "Credit" payment, paymentLedger_id
            ' is the client's ledger.
            obj.gettable(query)
            ' With no invoice rows nothing is inserted, but the delete above has already run.
            If obj.dt.Rows.Count = 0 Then Return

            ' Copied because later gettable calls in the loop refill obj.dt.
            Dim dt As DataTable = obj.dt.Copy()
            new_accountNumber = ""

            For bt As Integer = 0 To dt.Rows.Count - 1
                Dim row As DataRow = dt.Rows(bt)

                ' CDate parses the text with the current culture settings.
                entry_date = CDate(row("invoice_date").ToString())
                entry_time = CDate(row("invoice_time").ToString())
                invoice_type_id = row("invoice_type_id").ToString()
                invoice_type_name = row("invoice_type_name").ToString()

                client_id = row("client_id").ToString()
                clientLedger_name = row("client_name").ToString()

                ' String-to-Decimal conversion throws on an empty value, such as a NULL column;
                ' the outer Catch reports it.
                sub_total = row("sub_total").ToString()
                discount = row("discount").ToString()
                tax_amt = row("vat_cgst_amount").ToString()

                net_amt = row("net_amt").ToString()
                freight_amt = row("freight_amt").ToString()
                discountFromNet = row("discount_from_net").ToString()
                ' Val, together with ISNULL in the query, makes a missing round-off 0.
                rounding_off = Val(row("rounding_off").ToString())
                net_payable = row("net_payable").ToString()

                payment_type_1_ledger = row("paymentLedger_id").ToString()
                payment_type_Name = row("paymentLedger_name").ToString()
                paid1 = row("amount").ToString()

                payment_type_1_str = payment_type_1_ledger
                paymentTypeLedger_1 = payment_type_1_ledger


                ' Time increment per row
                next_entry_time = entry_time.AddSeconds(bt + 1)
                ' Example: paid 600 of a net payable 1200 with tax 120 gives a tax share of 60 and
                ' paidAmount1 540. A zero net payable gives 0 instead of dividing by zero.
                ' netPayableAmount keeps the full 600, tax included, and is the amount posted.
                tax_for_payment_1 = If(Val(net_payable) <> 0,
                                            Val(paid1) / Val(net_payable) * Val(tax_amt),
                                            0)
                paidAmount1 = Val(paid1) - tax_for_payment_1
                netPayableAmount = Val(paid1)

                ' Determine client ledger
                If clientLedger_name = "" OrElse clientLedger_name = "Cash A/c" Then
                    ' Walk-in and "Cash A/c" invoices post against the payment ledger itself
                    ' rather than a client ledger.
                    clientLedger = payment_type_1_ledger
                Else
                    clientLedger = client_id
                End If

                ' Reset per row because an earlier row may have replaced it with the
                ' Receipt/Payment type id.
                account_vouchertype = Val(vouchertype)

                ' Set values for Sales/Debit Note Invoice
                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Debit Note" Then
                    AccountVoucherName = "Receipt"
                    AccountVoucherTableName = "receipt_voucher"
                    ' Sales and debit notes: the receipt debits the payment ledger and credits the
                    ' client.
                    journalDebitLedgerName1 = clientLedger
                    journalCreditLedgerName1 = voucherLedger
                    journalDebitLedgerName2 = paymentTypeLedger_1
                    journalCreditLedgerName2 = clientLedger

                    ' Set discount, freight, tax for Sales/Debit Note Invoice
                    journalDiscountDebit1 = discountallowed
                    journalDiscountCredit1 = clientLedger

                    journalFreightDebit1 = clientLedger
                    journalFreightCredit1 = freight

                    journalTaxDebit1 = clientLedger
                    journalTaxCredit1 = OutputTax
                ElseIf Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Credit Note" Then
                    AccountVoucherName = "Payment"
                    AccountVoucherTableName = "payments_voucher"
                    ' Purchases and credit notes: the payment debits the client and credits the
                    ' payment ledger.
                    journalDebitLedgerName1 = voucherLedger
                    journalCreditLedgerName1 = clientLedger
                    journalDebitLedgerName2 = clientLedger
                    journalCreditLedgerName2 = paymentTypeLedger_1

                    journalDiscountDebit1 = clientLedger
                    journalDiscountCredit1 = discountreceived

                    journalFreightDebit1 = freight
                    journalFreightCredit1 = clientLedger

                    ' Purchase tax goes to Input Tax; credit notes use the Output Tax ledger.
                    If Parent_Voucher = "Purchase Invoice" Then
                        journalTaxDebit1 = inputTax
                        journalTaxCredit1 = clientLedger


                    Else
                        journalTaxDebit1 = OutputTax
                        journalTaxCredit1 = clientLedger

                    End If
                End If

                ' Determine accountsModes
                accountsModeDr = If(Val(net_amt) > 0, "Dr", "Cr")
                ' Example: net_amt -50 makes the main row "Cr" and the sub row "Dr"; zero counts
                ' as non-positive.
                accountsModeCr = If(Val(net_amt) > 0, "Cr", "Dr")

                ' Account voucher entry
                If payment_type_Name <> "Credit" AndAlso clientLedger_name <> "" AndAlso clientLedger_name <> "Cash A/c" Then
                    ' Rows are written only for non-"Credit" payments with a named client other
                    ' than "Cash A/c". The first such row draws the next number and saves the
                    ' counter, and later rows reuse it.
                    If String.IsNullOrEmpty(new_accountNumber) Then
                        accountsVoucherNewnumber()
                        updateInv_no()
                    End If

                    ' The inserted rows carry the Receipt or Payment type id; if that type is
                    ' missing, SetVoucherState falls back to the parent voucher's id only when
                    ' this value is 0.
                    obj.gettable($"SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] = N'{AccountVoucherName}' and " & GetCompanyBranchFilter() & " ")
                    If obj.dt.Rows.Count > 0 Then
                        account_vouchertype = Val(obj.dt.Rows(0)(0).ToString())
                    End If

                    entrytype = "Multi Entry"
                    entry_time = next_entry_time
                    sl_no_str = 1

                    ' The main row puts the amount in the debit column against the debit-side
                    ' ledger; the sub row mirrors it with the ledgers swapped and the amount as
                    ' credit.
                    SetVoucherState(accountsModeDr, journalDebitLedgerName2, journalCreditLedgerName2, netPayableAmount, 0, "main", new_accountNumber)
                    AccountvoucherEntryFunction()
                    ' Leaving the loop when the main insert fails avoids writing a lone sub row.
                    If lastInsertFailed Then Exit For
                    SetVoucherState(accountsModeCr, journalCreditLedgerName2, journalDebitLedgerName2, 0, netPayableAmount, "sub", new_accountNumber)
                    AccountvoucherEntryFunction()


                End If
            Next bt

        Catch ex As Exception
            ' Errors are shown and not rethrown, so rows deleted earlier stay deleted.
            MsgBox("Error in JournalEntry: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the per-row fields the insert reads. The batch is always 1 and notes are cleared, and
    ''' a zero account_vouchertype falls back to the parent voucher's type.
    ''' </summary>
    Private Sub SetVoucherState(mode As String, ledger As String, opponent As String, dr As Decimal, cr As Decimal, type As String, vNo As String)
        accountsMode = mode
        ledgerName = ledger
        opositLedger = opponent
        debitAmountstr = dr
        creditAmountstr = cr
        accountBatchNostr = 1
        notes = ""
        ledgerTypestr = type
        accountsVoucherNo = vNo
        If account_vouchertype = 0 Then account_vouchertype = Val(vouchertype)
    End Sub

    ''' <summary>
    ''' Loads state the same way, using the originating document number as the row's voucher number;
    ''' it does not insert.
    ''' </summary>
    Private Sub InsertJournalRecord(mode As String, ledger As String, opponent As String, dr As Decimal, cr As Decimal, type As String)
        SetVoucherState(mode, ledger, opponent, dr, cr, type, voucher_No)

    End Sub
    ''' <summary>
    ''' Entry point for account-voucher screens. It copies caller values into the shared fields,
    ''' chooses the table from Parent_Voucher and, unless onlyJournalEntry is set, inserts one row.
    ''' </summary>
    Public Sub JournalEntryFromAccountVoucher(accounts_voucher_no As String,
                                               voucherDate As Date,
                                               vouchertime As Date,
                                               narrationstr As String,
                                               notes_str As String,
                                               accountsMode_str As String,
                                               ledger_name_str As String,
                                               opositLedgerName As String,
                                               debit_amount_str As Decimal,
                                               credit_amount_str As Decimal,
                                               BatchNo As String,
                                               voucher_str As String,
                                               entry_type_str As String,
                                               sl_no_str As String,
                                               ledgerType As String,
                                               voucher_type As String,
                                               Parent_Voucher As String,
                                               paymenttype As String,
                                               Optional vat_cgst_rate_val As Decimal = 0,
                                               Optional vat_cgst_amount_val As Decimal = 0,
                                               Optional total_val As Decimal = 0,
                                               Optional onlyJournalEntry As Boolean = False)
        ' Populate shared data from parameters
        entry_date = voucherDate
        entry_time = vouchertime

        narration_str = narrationstr
        accountsMode = accountsMode_str
        ledgerName = ledger_name_str
        opositLedger = opositLedgerName
        debitAmountstr = debit_amount_str
        creditAmountstr = credit_amount_str
        accountBatchNostr = BatchNo
        notes = notes_str
        ledgerTypestr = ledgerType
        entrytype = entry_type_str
        voucher_No = accounts_voucher_no
        accountsVoucherNo = accounts_voucher_no
        ' voucher_type is text converted to Integer here; non-numeric text throws, and this method
        ' has no Try.
        account_vouchertype = voucher_type
        vouchertype = voucher_type
        payment_type_1_str = paymenttype


        ' Only set VAT/tax-related parameters for Expenses entry
        If Parent_Voucher = "Expenses" Then
            ' Only Expenses rows carry VAT figures; every other voucher writes zeros.
            vat_cgst_rate = vat_cgst_rate_val
            vat_cgst_amount = vat_cgst_amount_val
            total_amount = total_val
        Else
            vat_cgst_rate = 0
            vat_cgst_amount = 0
            total_amount = 0
        End If

        ' Set the appropriate table
        If Parent_Voucher = "Receipt" Then
            ' An unrecognised Parent_Voucher keeps the table name from an earlier call.
            AccountVoucherTableName = "receipt_voucher"
        ElseIf Parent_Voucher = "Payment" Or Parent_Voucher = "Expenses" Then
            AccountVoucherTableName = "payments_voucher"
        ElseIf Parent_Voucher = "Contra" Then
            AccountVoucherTableName = "contra_voucher"
        ElseIf Parent_Voucher = "Journal" Then
            AccountVoucherTableName = "journal_voucher"
        End If

        ' With onlyJournalEntry True, the fields are loaded but no insert runs, leaving the caller
        ' to call AccountvoucherEntryFunction.
        If onlyJournalEntry = False Then
            ' Call AccountvoucherEntryFunction directly
            AccountvoucherEntryFunction()
        End If
    End Sub

    Private Sub journalDelete()
    End Sub
    ''' <summary>
    ''' Removes every row in the current voucher table posted from this source document and type,
    ''' within the company and branch filter.
    ''' </summary>
    Private Sub accountvoucherDelete()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@entry_from_no", voucher_No)
        ' Passed as text here, while the insert stores Val(vouchertype).
        obj.cmd.Parameters.AddWithValue("@entry_from", vouchertype)
        obj.execon($"delete [{AccountVoucherTableName}] WHERE entry_from_no=@entry_from_no and entry_from =@entry_from and " & GetCompanyBranchFilter() & " ")
    End Sub

    ''' <summary>
    ''' Rebuilds obj.cmd's parameter list from the current fields; AccountvoucherEntryFunction calls
    ''' it right before its insert.
    ''' </summary>
    Private Sub journalInsertParameters()

        obj.cmd.Parameters.Clear()

        ' Get current financial year id
        obj.gettable("SELECT [id] FROM [FinancialYear] where current_year='1' and " & GetCompanyBranchFilter() & " ")
        If obj.dt.Rows.Count > 0 Then
            financialYear = obj.dt.Rows(0)(0).ToString()
        End If

        ' Company and branch are read from Class_sharedData directly, not from the cached fields.
        obj.cmd.Parameters.AddWithValue("@company", Val(Class_sharedData.company_id))
        obj.cmd.Parameters.AddWithValue("@branch", Val(Class_sharedData.branch_id))
        obj.cmd.Parameters.AddWithValue("@voucher_no", accountsVoucherNo)
        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDate(entry_date))
        obj.cmd.Parameters.AddWithValue("@time", ClassFormControls.FormatDbTime(entry_time))
        obj.cmd.Parameters.AddWithValue("@narration", narration_str)
        obj.cmd.Parameters.AddWithValue("@notes", notes)
        obj.cmd.Parameters.AddWithValue("@accountsMode", accountsMode)
        ' Ledger ids pass through Val, so an empty or non-numeric id is stored as 0.
        obj.cmd.Parameters.AddWithValue("@ledger_name", Val(ledgerName))
        obj.cmd.Parameters.AddWithValue("@opposit_ledger_name", Val(opositLedger))
        obj.cmd.Parameters.AddWithValue("@opening_balance", 0)

        obj.cmd.Parameters.AddWithValue("@financial_year", Val(financialYear))
        obj.cmd.Parameters.AddWithValue("@debit_amount", Val(debitAmountstr))
        obj.cmd.Parameters.AddWithValue("@credit_amount", Val(creditAmountstr))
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
        ' entryDate and edit_date both record the insert time, not the voucher date.
        obj.cmd.Parameters.AddWithValue("@entryDate", ClassFormControls.FormatDbDateTime((Date.Now)))
        obj.cmd.Parameters.AddWithValue("@edit_date", ClassFormControls.FormatDbDateTime(Date.Now))
        obj.cmd.Parameters.AddWithValue("@invoice_type", Val(invoice_type_id))
        obj.cmd.Parameters.AddWithValue("@vat_cgst_rate", vat_cgst_rate)
        obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", vat_cgst_amount)
        obj.cmd.Parameters.AddWithValue("@total", total_amount)

    End Sub

    ''' <summary>
    ''' Example: prefix "RV" and voucher_no_start 41 give counter "42" and number "RV42". With no
    ''' matching voucher type, reading Rows(0) throws.
    ''' </summary>
    Public Sub accountsVoucherNewnumber()

        obj.gettable("SELECT  [voucher_prefix], [voucher_no_start] FROM [voucher_type_master] where  " & GetCompanyBranchFilter() & "  and voucher_name  = N'" & AccountVoucherName & "'  ")
        new_accountCounter = CStr(Val(obj.dt.Rows(0)(1).ToString()) + 1)
        new_accountNumber = obj.dt.Rows(0)(0).ToString() & new_accountCounter
    End Sub

    ''' <summary>
    ''' Writes the numeric part of the generated number into voucher_no_start, which accountsVoucherNewnumber reads as
    ''' the last used number.
    ''' </summary>
    Private Sub updateInv_no()
        ' Cleared so parameters from the previous statement do not carry over.
        obj.cmd.Parameters.Clear()

        obj.cmd.Parameters.AddWithValue("@voucherNumber", new_accountCounter)

        ' Must follow accountsVoucherNewnumber, whose new_accountCounter becomes the stored
        ' last-used number.
        obj.execon("update [voucher_type_master] set [voucher_no_start] = @voucherNumber  where  " & GetCompanyBranchFilter() & "  and voucher_name  = N'" & AccountVoucherName & "'  ")
    End Sub

    Public Sub InsertToJournalEntry()

    End Sub
    ''' <summary>
    ''' Inserts one row from the current field state. Errors are shown and recorded in
    ''' lastInsertFailed, and JournalEntry stops before the "sub" insert when the "main" insert failed.
    ''' </summary>
    Public Sub AccountvoucherEntryFunction()
        ' Reset so a failure from an earlier call is not read as this one's.
        lastInsertFailed = False
        Try
            ' Must run before execon; every @ name in the statement is bound from the fields here.
            journalInsertParameters()
            Dim res As String = obj.execon($"
            INSERT INTO [{AccountVoucherTableName}]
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
                lastInsertFailed = True
                MsgBox("Error: " & res, , "Connection Error !!")
            End If
        Catch ex As Exception
            lastInsertFailed = True
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

End Class
