Imports System.Data.SqlClient

Partial Public Class UpdateClass2

    ''' <summary>
    ''' Creates five union views over the voucher tables. Each CREATE VIEW is sent as its own
    ''' command because SQL Server requires it to be the only statement in its batch. If a view
    ''' already exists the CREATE fails and the empty Catch keeps the old definition, so editing a
    ''' column list here does not change databases that already have that view.
    ''' </summary>
    Private Sub voucherinvoiceview()
        ' Every branch must list the same columns in the same order; names come from the first
        ' branch, so only it needs the voucherName alias. UNION ALL keeps every row, and Id and
        ' voucher_no can repeat across source tables, so voucherName is what tells rows apart.
        strSQL = "CREATE VIEW [voucher_invoice_view]
AS
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         'Sales Invoice' AS voucherName FROM            [Sales_invoice] UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         'Credit Note' FROM            [Sales_Return] UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         'Purchase Invoice' FROM            [purchase_invoice] UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         'Debit Note' FROM            [purchase_return] UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 'Quotation' FROM            Quotation_invoice UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 'Contract' FROM            Contract_invoice UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 'Damage' FROM            damage_invoice UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         'Delivery Challan' FROM            Delivery_Challan_invoice UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         'Opening Stock' FROM            [opening_stock] UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         'Purchase Order' FROM            purchase_order_invoice UNION ALL SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [tax_amt], [net_amt], [Return_amt], 
                         [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Payment_type], [Paid_amt1], [Payment_type2], [Paid_amt2], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], 
                         [quotation_no], [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         'Sales Order' FROM            Sales_order_invoice 
"
        ' obj_new is one command object reused for every statement in this method. Its CommandText
        ' must be assigned right before each ExecuteNonQuery, and the text set here stays in place
        ' only until the transaction view's text replaces it below.
        obj_new.CommandText = strSQL
        ' Each view has its own Try, so when this CREATE fails the other four views are still
        ' attempted. SQL Server checks a CREATE VIEW against the schema when it runs. One missing
        ' source table, or a missing column in any of the eleven branches, makes this whole view
        ' fail, not just that branch.
        Try
            ' ExecuteNonQuery's return value is discarded. For a CREATE VIEW it carries no row
            ' count worth reading, so success shows only as the absence of an exception, and the
            ' empty Catch hides even that.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        ' Same column rules as voucher_invoice_view, applied to line items. The columns this view
        ' shares with voucher_invoice_view are voucher_no, financial_year and voucherName.
        strSQL = "
CREATE VIEW [voucher_transaction_view]
AS
SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
                         'Sales Invoice' AS voucherName FROM            [Sales_transaction] UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 'Credit Note' 
                         FROM            [Sales_transaction_return] UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 'Purchase Invoice' 
                         FROM            [purchase_transaction] UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 'Debit Note' 
                         FROM            [purchase_transaction_return] UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 'Quotation' 
                         FROM            quotation_transaction UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 'Contract' 
                         FROM            Contract_transaction UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 'Damage' 
                         FROM            damage_transaction UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 'Delivery Challan' 
                         FROM            Delivery_Challan_transaction UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
                         'Opening Stock' FROM            opening_stock_transaction UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 'Purchase Order' 
                         FROM            purchase_order_transaction UNION ALL SELECT        [voucher_no], [barcode], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [tax_percentage], [tax_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 'Sales Order' 
                         FROM            Sales_order_transaction 
"
        ' The transaction view does not read voucher_invoice_view. It is therefore created even
        ' when the invoice view above failed, and the reverse holds too.
        obj_new.CommandText = strSQL
        ' A missing line table among the eleven named here fails the whole CREATE, and the
        ' swallowed exception sends no error to the caller. Whether the view exists afterwards can
        ' only be seen in INFORMATION_SCHEMA.VIEWS, the same catalogue clientledgerAlter queries.
        Try
            ' On a second run against the same database this raises an already-exists error that
            ' is ignored. In practice the statement takes effect once per database.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' Only sales invoices, credit notes and debit notes read QR tables. Every other voucher
        ' type gets one row per voucher with '' in the four QR columns, so a missing code appears
        ' as an empty string, not NULL.
        strSQL = "CREATE VIEW [voucher_QRcode_view]
AS
SELECT        [voucher_no], [QR_code], [serial_no], [inv_barcode], [QRCode_base64], 'Sales Invoice' AS voucherName FROM            [Inv_QR_code] UNION ALL SELECT        [voucher_no], [QR_code], [serial_no], [inv_barcode], [QRCode_base64], 'Credit Note' FROM            [Inv_return_QR_code] UNION ALL SELECT        [voucher_no], [QR_code], [serial_no], 
                         [inv_barcode], [QRCode_base64], 'Debit Note' FROM            [purchase_return_QR_code] UNION ALL SELECT        [voucher_no], '', '', '', '', 'Purchase Invoice' FROM            [purchase_invoice] UNION ALL SELECT        [voucher_no], '', '', '', '', 'Quotation' FROM            Quotation_invoice UNION ALL SELECT        [voucher_no], '', '', '', '', 'Contract' FROM            Contract_invoice UNION ALL SELECT        [voucher_no], '', '', '', '', 'Damage' FROM            damage_invoice UNION ALL SELECT        [voucher_no], '', '', '', '', 'Delivery Challan' FROM            Delivery_Challan_invoice UNION ALL SELECT        [voucher_no], '', '', '', '', 'Opening Stock' FROM            [opening_stock] UNION ALL SELECT        [voucher_no], '', '', '', '', 'Purchase Order' FROM            purchase_order_invoice UNION ALL SELECT        [voucher_no], '', '', '', '', 'Sales Order' FROM            Sales_order_invoice 
"
        ' The view has eleven branches: three QR tables and eight voucher tables. Sales_invoice,
        ' Sales_Return and purchase_return appear only through their QR tables. A sales invoice,
        ' credit note or debit note with no QR row therefore has no row here at all, while each of
        ' the other eight voucher types gets one row per voucher row.
        obj_new.CommandText = strSQL
        ' Like the two views above, this one is created independently. If any of the three QR
        ' tables is absent, none of the eight placeholder branches are created either, because the
        ' CREATE is a single statement.
        Try
            ' Runs the CREATE; an existing voucher_QRcode_view makes it fail and keeps its old
            ' definition.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' A.country, A.state and A.cityName hold IDs matched against the master tables. The LEFT
        ' joins keep ledgers whose ID has no master row, and the names then come back NULL.
        strSQL = "CREATE VIEW [client_details_view]
AS

SELECT        A.Id, A.company, A.branch, A.ledger_name, A.ledger_name_ar, A.alias, A.parent_group, A.tax_no, A.cr_no, A.license_no, A.Lan_no, A.Mob_no, C.country, C.country_ar, D.stateName, D.stateName_ar, E.cityName, E.cityName_ar, 
                         A.StreetName, A.Additional_StreetName, A.building_no, A.PlotIdentification, A.CitySubdivisionName, A.pincode, A.district, A.email, A.back_ac_number, A.bank_ac_holder_name, A.bank_name, A.ibanNumber, A.bank_branch, 
                         A.recordType, A.username, A.editeddate, A.date, A.status
FROM            account_ledger AS A LEFT OUTER JOIN
                         CountryMaster AS C ON A.country = C.ID LEFT OUTER JOIN
                         stateMaster AS D ON A.state = D.ID LEFT OUTER JOIN
                         cityMaster AS E ON A.cityName = E.ID"
        ' The output columns country, stateName and cityName hold the master tables' names, not
        ' the IDs stored in account_ledger. For example, an output country column comes from
        ' C.country, although A.country is the ID used for the join. Each LEFT join adds one
        ' output row per matching master row, so a repeated ID in a master table would repeat the
        ' ledger.
        obj_new.CommandText = strSQL
        ' A failure here, such as a missing master table, leaves client_details_view absent or
        ' unchanged and does not stop bankDetail_view below.
        Try
            ' Runs the CREATE for client_details_view.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' The INNER JOIN plus the exact group name 'Bank Accounts' limits this view to ledgers
        ' whose parent group has that name. A ledger with no matching group, or under a renamed
        ' group, is left out.
        strSQL = "CREATE VIEW [bankDetail_view]
AS
SELECT a.[Id]
      ,a.[company]
      ,a.[branch], [ledger_name],[ledger_name_ar] ,[back_ac_number] ,[bank_ac_holder_name]  ,[bank_name] ,[ibanNumber],[bank_branch] FROM [account_ledger]A
        INNER JOIN [account_group] B 
            ON A.parent_group = B.ID WHERE b.[account_group_name]='Bank Accounts' "
        ' A ledger with a NULL parent_group is also dropped by the INNER JOIN. The bracketed
        ' columns without an alias resolve to account_ledger only while account_group has no
        ' column of the same name. If one were added, this CREATE would fail as ambiguous and the
        ' Catch would hide it.
        obj_new.CommandText = strSQL
        ' This is the last statement of voucherinvoiceview. After it, obj_new still holds this
        ' view's text until the next method assigns its own.
        Try
            ' Runs the CREATE for bankDetail_view.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Changes pihTable.walkin_client to nvarchar(max) NULL. When the table or column is absent the
    ''' lookup returns no row and nothing is altered.
    ''' </summary>
    Private Sub pihtablewalkincustomercolumn()

        ' The lookup matches on table and column name but not schema, so a pihTable in any schema
        ' counts. The ALTER below names the table without a schema and acts on the one the
        ' connection resolves by default. Item(0) and Item(1) below depend on the column order in
        ' this SELECT.
        obj.gettable("select data_type, character_maximum_length from INFORMATION_SCHEMA.COLUMNS where table_name  = 'pihTable' and COLUMN_NAME ='walkin_client'")

        ' Only the first returned row is compared, so if several schemas hold such a column, the
        ' others are not examined. For example, nvarchar(50) reports 'nvarchar' and '50', fails
        ' the test below and is altered.
        If obj.dt.Rows.Count > 0 Then
            ' INFORMATION_SCHEMA reports 'nvarchar' for every length and -1 as the length of max,
            ' so only an nvarchar(max) column is left as it is.
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar" AndAlso obj.dt.Rows(0).Item(1).ToString = "-1" Then

            Else
                ' An nvarchar(max) column cannot be an index key, so this fails if walkin_client
                ' is indexed, and the empty Catch then leaves the old type.
                strSQL = "ALTER TABLE pihTable ALTER COLUMN walkin_client [nvarchar](max) NULL"
                ' NULL is stated explicitly, so a walkin_client declared NOT NULL becomes
                ' nullable. Widening from a shorter nvarchar keeps the existing text.
                obj_new.CommandText = strSQL
                ' The type check runs on every call. After a successful ALTER, later calls skip
                ' this branch. A failed ALTER is attempted again on each call and fails again for
                ' as long as the index stays.
                Try
                    ' Runs the ALTER; success is not reported back.
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If

        End If


    End Sub

    ''' <summary>
    ''' Replaces blank client names with '123' in both languages.
    ''' </summary>
    Private Sub blankclientnameupdate()

        ' ledger_name = '' does not match NULL names. SQL Server ignores trailing spaces when
        ' comparing, so names made only of spaces match too. ledger_name_ar is overwritten
        ' whenever ledger_name is blank, whatever it held.
        obj.execon("update [account_ledger] set  [ledger_name] = '123'  ,[ledger_name_ar] = '123' where ledger_name = '' ")
    End Sub
    ''' <summary>
    ''' Redefines two existing views, Client_ledger_account and day_book. Each step has its own
    ''' existence check and its own Try, so a failure or absence in one does not affect the other.
    ''' </summary>
    Private Sub clientledgerAlter()
        ' The check below reads obj.dt, so it must come straight after this gettable with no other
        ' query in between. The filter ignores schema, while the ALTER names dbo, so a view of
        ' this name in another schema would also pass the check.
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.VIEWS  T WHERE T.TABLE_NAME  = 'Client_ledger_account'")

        ' BaseData's first branch takes every journal line of a ledger under Sundry Debtors or
        ' Sundry Creditors, with voucher names from voucher_type_master. The second branch takes
        ' lines with opening_balance above zero, uses fixed names and needs no voucher_type_master
        ' row. AggregatedData groups by company, branch, entry_from and entry_from_no, so all
        ' lines of one source entry become one row. Each MAX picks the largest value in its
        ' column, which need not come from the same line as another MAX column.
        If obj.dt.Rows.Count > 0 Then

            ' Runs only when the view already exists, because ALTER VIEW fails on a missing view.
            ' A database without Client_ledger_account gets no ledger view from this step.
            strSQL = "
ALTER VIEW [dbo].[Client_ledger_account]
AS
WITH BaseData AS (
    -- 1. Standard Client Journal Entries (Sundry Debtors & Sundry Creditors)
    SELECT 
        a.[company], 
        a.[branch], 
        a.[voucher_no], 
        a.[entry_from_no], 
        a.[entry_from], 
        a.[date], 
        a.[time], 
        b.[Id] AS [id], 
        b.[ledger_name], 
        b.[ledger_name_ar], 
        d.[account_group_name] AS [group_name], 
        d.[account_group_name_ar] AS [group_name_ar], 
        c.[voucher_name], 
        c.[voucher_name_ar], 
        a.[narration], 
        a.[notes], 
        0.00 AS [opening_balance], 
        ISNULL(a.[debit_amount], 0) AS [debit_amount], 
        ISNULL(a.[credit_amount], 0) AS [credit_amount]
    FROM [journal_entry] AS a 
    INNER JOIN [account_ledger] AS b 
        ON a.[ledger_name] = b.[Id] AND a.[company] = b.[company]
    INNER JOIN [account_group] AS d 
        ON b.[parent_group] = d.[Id]
    INNER JOIN [voucher_type_master] AS c 
        ON a.[entry_from] = c.[Id]
    WHERE d.[account_group_name] IN ('Sundry Debtors', 'Sundry Creditors')

    UNION ALL

    -- 2. Opening Balance
    SELECT 
        a.[company], 
        a.[branch], 
        a.[voucher_no], 
        a.[entry_from_no], 
        a.[entry_from], 
        a.[date], 
        a.[time], 
        b.[Id] AS [id], 
        b.[ledger_name], 
        b.[ledger_name_ar], 
        d.[account_group_name] AS [group_name], 
        d.[account_group_name_ar] AS [group_name_ar], 
        'Opening Balance' AS [voucher_name], 
        N'رصيد اول الحساب' AS [voucher_name_ar], 
        a.[narration], 
        a.[notes], 
        ISNULL(a.[opening_balance], 0) AS [opening_balance], 
        ISNULL(a.[debit_amount], 0) AS [debit_amount], 
        ISNULL(a.[credit_amount], 0) AS [credit_amount]
    FROM [journal_entry] AS a 
    INNER JOIN [account_ledger] AS b 
        ON a.[ledger_name] = b.[Id] AND a.[company] = b.[company]
    INNER JOIN [account_group] AS d 
        ON b.[parent_group] = d.[Id]
    WHERE d.[account_group_name] IN ('Sundry Debtors', 'Sundry Creditors') 
      AND a.[opening_balance] > 0
),
AggregatedData AS (
    SELECT 
        company, 
        branch, 
        entry_from, 
        entry_from_no, 
        MAX(voucher_no) AS [voucher_no], 
        MAX(date) AS [date], 
        MAX(time) AS [time], 
        MAX(id) AS [id], 
        MAX(ledger_name) AS [ledger_name], 
        MAX(ledger_name_ar) AS [ledger_name_ar], 
        MAX(group_name) AS [group_name], 
        MAX(group_name_ar) AS [group_name_ar], 
        MAX(voucher_name) AS [voucher_name], 
        MAX(voucher_name_ar) AS [voucher_name_ar], 
        MAX(narration) AS [narration], 
        MAX(notes) AS [notes], 
        ROUND(SUM(opening_balance), 2) AS [opening_balance], 
        ROUND(SUM(debit_amount), 2) AS [debit_amount], 
        ROUND(SUM(credit_amount), 2) AS [credit_amount]
    FROM BaseData
    GROUP BY company, branch, entry_from, entry_from_no
)
SELECT 
    entry_from_no, 
    entry_from, 
    company, 
    branch, 
    voucher_no, 
    date, 
    time, 
    id, 
    ledger_name, 
    ledger_name_ar, 
    group_name, 
    group_name_ar, 
    voucher_name, 
    voucher_name_ar, 
    narration, 
    notes, 
    opening_balance, 
    debit_amount, 
    credit_amount, 
    ROUND(
        SUM(
            CASE 
                WHEN group_name = 'Sundry Debtors' THEN opening_balance + debit_amount - credit_amount
                WHEN group_name = 'Sundry Creditors' THEN opening_balance + credit_amount - debit_amount
                ELSE 0 
            END
        ) OVER (
            PARTITION BY company, id 
            ORDER BY date, time, entry_from_no, voucher_no 
            ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW
        ), 
        2
    ) AS balance
FROM AggregatedData
"
            ' The balance is a running total per company and ledger id, not per branch, ordered by
            ' date, time, entry_from_no and voucher_no. The ROWS frame lets rows tied on all four
            ' keys still accumulate one at a time. For example, Sundry Debtors rows (opening 100),
            ' (debit 250) and (credit 80) give balances 100, 350 and 270. Under Sundry Creditors
            ' the same rows give 100, -150 and -70.
            obj_new.CommandText = strSQL
            ' If any table or column named in the view is missing, the ALTER fails silently and
            ' the view keeps its previous definition.
            Try
                ' Runs the ALTER VIEW for Client_ledger_account.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


        End If
        ' Like the ledger view, day_book is altered only when it already exists.
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.VIEWS  T WHERE T.TABLE_NAME  = 'day_book'")

        ' The union feeds day_book with six voucher tables and three voucher queries.
        ' Sales_invoice_pos and Sales_return_pos reuse the labels 'Sales Invoice' and 'Credit
        ' Note', so their rows merge into the same groups as Sales_invoice and Sales_Return.
        ' Receipt, Payment and Expenses rows take their payment type from the ledger's group: Cash
        ' In Hand becomes Cash, Bank Accounts becomes Net Bank, and any other group gives NULL.
        ' Those NULL rows add to Total but to no payment column.
        If obj.dt.Rows.Count > 0 Then

            ' Output is one row per company, branch, date, username and voucher type, not one per
            ' voucher. Datetime is the latest date plus time in that group; a time of 14:30 added
            ' to the date's midnight gives 14:30 on that day.
            strSQL = "   ALTER VIEW [day_book]
 AS
SELECT 
    company, 
    branch, 
    [date], 
    MAX(CAST([date] AS DATETIME) + CAST([time] AS DATETIME)) AS [Datetime],
   
    SUM(CASE WHEN Payment_type = 'Cash' THEN Paid_amt1 
         WHEN Payment_type2 = 'Cash' THEN Paid_amt2 ELSE 0 END) AS Cash,
 SUM(CASE WHEN Payment_type = 'Debit Card' THEN Paid_amt1 
         WHEN Payment_type2 = 'Debit Card' THEN Paid_amt2 ELSE 0 END) AS DebitCard,
 SUM(CASE WHEN Payment_type = 'Cheque' THEN Paid_amt1 
         WHEN Payment_type2 = 'Cheque' THEN Paid_amt2 ELSE 0 END) AS Cheque,
 SUM(CASE WHEN Payment_type = 'Net Bank' THEN Paid_amt1 
         WHEN Payment_type2 = 'Net Bank' THEN Paid_amt2 ELSE 0 END) AS NetBank,
                   
                   SUM(CASE WHEN invoice_type = 1 AND Payment_type = 'Tamara' THEN Paid_amt1 
             WHEN invoice_type = 1 AND Payment_type2 = 'Tamara' THEN Paid_amt2 ELSE 0 END) AS Tamara,
                  
                  SUM(CASE WHEN invoice_type = 1 AND Payment_type = 'Tabby' THEN Paid_amt1 
             WHEN invoice_type = 1 AND Payment_type2 = 'Tabby' THEN Paid_amt2 ELSE 0 END) AS Tabby,
                  
                  SUM(CASE WHEN invoice_type = 1 AND Payment_type = 'HungerStation' THEN Paid_amt1 
             WHEN invoice_type = 1 AND Payment_type2 = 'HungerStation' THEN Paid_amt2 ELSE 0 END) AS HungerStation,
                  
                  SUM(CASE WHEN invoice_type = 1 AND Payment_type = 'Mrsool' THEN Paid_amt1 
             WHEN invoice_type = 1 AND Payment_type2 = 'Mrsool' THEN Paid_amt2 ELSE 0 END) AS Mrsool,
                  
                  SUM(CASE WHEN invoice_type = 1 AND Payment_type = 'Jahez' THEN Paid_amt1 
             WHEN invoice_type = 1 AND Payment_type2 = 'Jahez' THEN Paid_amt2 ELSE 0 END) AS Jahez,
                  
                  SUM(CASE WHEN invoice_type = 1 AND Payment_type = 'ToYou' THEN Paid_amt1 
             WHEN invoice_type = 1 AND Payment_type2 = 'ToYou' THEN Paid_amt2 ELSE 0 END) AS ToYou,
                   
                   SUM(CASE WHEN invoice_type = 2 THEN Net_payable ELSE 0 END) AS Credit,
      SUM(ISNULL(Paid_amt1,0) + ISNULL(Paid_amt2,0) ) AS Total,
         
    username, 
    vouchertypeEn, 
    vouchertypeAr 
FROM (
     
    SELECT company, branch, [date], [time], Paid_amt1, Paid_amt2, Payment_type, Payment_type2, Net_payable,Bal_amt, 
           username, 'Sales Invoice' AS vouchertypeEn, N'فاتورة المبيعات' AS vouchertypeAr, invoice_type
    FROM Sales_invoice 
    
    
       
    UNION ALL  
     
    SELECT company, branch, [date], [time], Paid_amt1, Paid_amt2, Payment_type, Payment_type2, Net_payable,Bal_amt, 
           username, 'Credit Note', N'مرتجع مبيعات', invoice_type
    FROM Sales_Return 
     
    
    UNION ALL  
     
    SELECT company, branch, [date], [time], Paid_amt1, Paid_amt2, Payment_type, Payment_type2, Net_payable,Bal_amt, 
           username, 'Purchase Invoice', N'فاتورة المشتريات', invoice_type
    FROM purchase_invoice 
     
    
    UNION ALL  
     
    SELECT company, branch, [date], [time], Paid_amt1, Paid_amt2, Payment_type, Payment_type2, Net_payable,Bal_amt, 
           username, 'Debit Note', N'مرتجع المشتريات', invoice_type
    FROM purchase_return 
     
    
       
    UNION ALL  
     
    SELECT company, branch, [date], [time], Paid_amt1, Paid_amt2, Payment_type, Payment_type2, Net_payable,Bal_amt, 
           username, 'Sales Invoice', N'فاتورة المبيعات', invoice_type
    FROM Sales_invoice_pos 
     
    
    UNION ALL  
     
    SELECT company, branch, [date], [time], Paid_amt1, Paid_amt2, Payment_type, Payment_type2, Net_payable,Bal_amt, 
           username, 'Credit Note', N'مرتجع مبيعات', invoice_type
    FROM Sales_return_pos 
    
    
    
       UNION ALL  
     
  SELECT 
      a.company, 
      a.branch, 
      a.date, 
      a.time, 
        debit_amount AS Paid_amt1, 
       0 AS Paid_amt2,
  
    
      CASE WHEN d.account_group_name = 'Cash In Hand' THEN 'Cash' 
     WHEN d.account_group_name = 'Bank Accounts' THEN 'Net Bank' 
     ELSE NULL END AS Payment_type, 
        
      NULL AS Payment_type2, 
       debit_amount AS Net_payable,
       0,
      a.username, 
      'Receipt' , 
       N'سند قبض',
      0 AS invoice_type
  FROM receipt_voucher a 
  INNER JOIN account_ledger c ON a.ledger_name = c.id 
  INNER JOIN account_group d ON c.parent_group = d.id 
  INNER JOIN voucher_type_master e ON a.entry_from = e.id 
  WHERE debit_amount > 0 AND e.voucher_name = 'Receipt' 
      
      
    
    UNION ALL  
     
  SELECT 
      a.company, 
      a.branch, 
      a.date, 
      a.time, 
       credit_amount AS Paid_amt1, 
       0 AS Paid_amt2,
       CASE WHEN d.account_group_name = 'Cash In Hand' THEN 'Cash' 
     WHEN d.account_group_name = 'Bank Accounts' THEN 'Net Bank' 
     ELSE NULL END AS Payment_type, 
        
      NULL AS Payment_type2, 
       credit_amount AS Net_payable,
       0,
      a.username, 
      'Payment' , 
       N'سند صرف',
      0 AS invoice_type
  FROM payments_voucher a 
  INNER JOIN voucher_type_master b ON a.entry_from = b.id 
  INNER JOIN account_ledger c ON a.ledger_name = c.id 
  INNER JOIN account_group d ON c.parent_group = d.id 
  WHERE credit_amount > 0 AND b.voucher_name = 'Payment' 
     
    
      
     UNION ALL  
  SELECT 
      a.company, 
      a.branch, 
      a.date, 
      a.time, 
         credit_amount AS Paid_amt1, 
       0 AS Paid_amt2,
      CASE WHEN d.account_group_name = 'Cash In Hand' THEN 'Cash' 
     WHEN d.account_group_name = 'Bank Accounts' THEN 'Net Bank' 
     ELSE NULL END AS Payment_type, 
       
      NULL AS Payment_type2, 
       credit_amount AS Net_payable,
       0,
      a.username, 
       'Expenses',  
        N'نفقات',
      0 AS invoice_type
  FROM payments_voucher a 
  INNER JOIN voucher_type_master b ON a.entry_from = b.id 
  INNER JOIN account_ledger c ON a.ledger_name = c.id 
  INNER JOIN account_group d ON c.parent_group = d.id 
  WHERE credit_amount > 0 AND b.voucher_name = 'Expenses' 
       
      
) AS CombinedData
GROUP BY company, branch, [date], username, vouchertypeEn, vouchertypeAr
    "
            ' Each payment column takes Paid_amt1 when the first type matches, otherwise Paid_amt2
            ' when the second matches. For example, Cash 30 plus Debit Card 20 gives Cash 30,
            ' DebitCard 20 and Total 50. An invoice_type 2 row with Net_payable 100 and NULL paid
            ' amounts gives Credit 100 and Total 0. Receipt, Payment and Expenses rows carry
            ' invoice_type 0, so they never reach Credit or the columns restricted to invoice_type
            ' 1. Payment and Expenses both read payments_voucher, split by
            ' voucher_type_master.voucher_name.
            obj_new.CommandText = strSQL
            ' A failed ALTER, for example from a missing Sales_invoice_pos table, is swallowed,
            ' and day_book keeps its old definition.
            Try
                ' Runs the ALTER VIEW for day_book.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub

End Class
