' Each method below defines one reporting view in the SQL Server database, composing its text in
' the shared strSQL field and running it through obj_new. Most methods first call
' InitializeConnection, then ask sys.views through obj.gettable whether the view exists, and
' choose CREATE or ALTER so that repeated runs refresh the definition instead of failing.
' TrialBalance_view works differently: it only creates, and skips entirely once its view has
' columns. The methods do not depend on each other's order, but they overwrite the same strSQL,
' obj.dt and obj_new.CommandText, so one call must finish before the next begins.
Imports System.Data.SqlClient

Partial Public Class UpdateClass6_create_table

    ''' <summary>
    ''' Builds the tax_reports view, which stacks tax-bearing rows from sales, purchases, both
    ''' return kinds and VAT-carrying indirect-expense payments into one column layout, each row
    ''' labelled by its source.
    ''' </summary>
    Sub tax_reports()
        ' Runs before the existence check because both obj.gettable and obj_new are used right
        ' after it.
        InitializeConnection()
        ' Defaults to CREATE, so a database that has never had the view gets it on the first run.
        Dim action As String = "CREATE"

        ' Reads obj.dt after this call; one or more rows means a view of that name already exists,
        ' and CREATE would then fail, so the statement switches to ALTER.
        obj.gettable("select * from sys.views where name = 'tax_reports'")
        If obj.dt.Rows.Count > 0 Then
            action = "ALTER"
        End If

        ' The leading vbLf only adds whitespace ahead of CREATE or ALTER. UNION ALL takes column
        ' names from the first SELECT and matches later branches by position, which is why only
        ' the first branches carry the invoice_mode aliases. UNION ALL keeps duplicate rows. In
        ' the expense branch, debit_amount fills the gross_amt slot and total fills net_amt.
        ' Payments are joined to their ledger and its group, and only rows whose group is named
        ' 'Indirect Expenses' with vat_cgst_amount above 0 are kept. For example, an expense
        ' payment with vat_cgst_amount 0 is left out.
        strSQL = vbLf & action & " VIEW [dbo].[tax_reports]
                    AS
SELECT        [company], [branch], voucher_no, date, time, [gross_amt], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], net_amt, 'Sales' AS invoice_mode_EN, N'مبيعات' AS invoice_mode_AR, [financial_year]
FROM            Sales_invoice
UNION ALL
SELECT        [company], [branch], voucher_no, [date], [time], [gross_amt], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], [net_amt], 'Purchase', N'مشتريات', [financial_year]
FROM            [purchase_invoice]
UNION ALL
SELECT        [company], [branch], voucher_no, [date], [time], [gross_amt], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], [net_amt], 'Purchase Return', N'مرتجع المشتريات', [financial_year]
FROM            [purchase_return]
UNION ALL
SELECT        [company], [branch], voucher_no, [date], [time], [gross_amt], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], [net_amt], 'sales Return', N'مرتجع مبيعات', [financial_year]
FROM            [sales_return]
UNION ALL
SELECT        a.[company], a.[branch], voucher_no, a.date, a.time, [debit_amount], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], [total], 'Expenses' AS invoice_mode_EN, N'نفقات' AS invoice_mode_AR, a.[financial_year]
FROM            [payments_voucher] A INNER JOIN
                         account_ledger B ON a.ledger_name = b.id INNER JOIN
                         [account_group] C ON b.parent_group = c.id
WHERE        [account_group_name] = 'Indirect Expenses'  and vat_cgst_amount>0
"
        ' The same command object is reused for every view; setting CommandText replaces whatever
        ' statement the previous method left there.
        obj_new.CommandText = strSQL
        Try
            ' Any exception from running the statement is caught and discarded, so the method
            ' returns normally whether or not the view was created or altered.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds transaction_report, which has the same four invoice sources as tax_reports but shows
    ''' sub_total and discount instead of gross_amt, and has no expense branch.
    ''' </summary>
    Sub transaction_report()
        InitializeConnection()
        Dim action As String = "CREATE"

        ' The same sys.views lookup decides between CREATE and ALTER, as in tax_reports.
        obj.gettable("select * from sys.views where name = 'transaction_report'")
        If obj.dt.Rows.Count > 0 Then
            action = "ALTER"
        End If

        ' The column order must stay identical across the four branches, because UNION ALL aligns
        ' by position. Adding a column means adding it at the same place in every SELECT. Names
        ' and the invoice_mode labels come from the first branch only.
        strSQL = vbLf & action & " VIEW [dbo].[transaction_report]
                    AS
SELECT        [company], [branch], voucher_no, date, time, [sub_total], discount, [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], net_amt, 'Sales' AS invoice_mode_EN, N'مبيعات' AS invoice_mode_AR, [financial_year]
FROM            Sales_invoice
UNION ALL
SELECT        [company], [branch], voucher_no, [date], [time], [sub_total], [discount], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], [net_amt], 'Purchase', N'مشتريات', [financial_year]
FROM            [purchase_invoice]
UNION ALL
SELECT        [company], [branch], voucher_no, [date], [time], [sub_total], [discount], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], [net_amt], 'Purchase Return', N'مرتجع المشتريات', [financial_year]
FROM            [purchase_return]
UNION ALL
SELECT        [company], [branch], voucher_no, [date], [time], [sub_total], [discount], [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount], [net_amt], 'sales Return', N'مرتجع مبيعات', [financial_year]
FROM            [sales_return]
"
        ' Overwrites the command text left by any earlier view method before executing.
        obj_new.CommandText = strSQL
        Try
            ' Errors are swallowed here as well, so a missing source table or column leaves the
            ' view unchanged with no signal to the caller.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates TrialBalance_view once. Unlike the other methods it never issues ALTER, so later
    ''' changes to this SQL do not reach a database where the view already exists.
    ''' </summary>
    Sub TrialBalance_view()
        ' INFORMATION_SCHEMA.COLUMNS returns one row per column of the named object; any row means
        ' the view is already defined, and the method returns before building SQL.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'TrialBalance_view'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        ' Journal entries are summed per branch, company, ledger and date, so each ledger yields
        ' one row per posting date, not one per period. Ledger and group joins are LEFT OUTER, so
        ' an entry whose ledger or group id has no match still appears, with NULL names. COALESCE
        ' reports the grandparent group when one exists and otherwise the ledger's own group. For
        ' example, a ledger in group G whose parent is P shows P, while a ledger in a top-level
        ' group G shows G. MAX picks a single accountsMode and financial_year for each grouped
        ' row.
        strSQL = "
CREATE VIEW [dbo].[TrialBalance_view]
            AS
                       SELECT        je.branch AS branch_id, je.company AS company_id, je.date, je.ledger_name AS ledger_id, al.ledger_name, al.ledger_name_ar, pg_child.account_group_name, pg_child.account_group_name_ar, 
                                     COALESCE (pg_parent.account_group_name, pg_child.account_group_name) AS parent_group_name, COALESCE (pg_parent.account_group_name_ar, pg_child.account_group_name_ar) AS parent_group_name_ar, 
                                     SUM(je.opening_balance) AS opening_balance, SUM(je.debit_amount) AS total_debit, SUM(je.credit_amount) AS total_credit, MAX(je.accountsMode) AS accountsMode, MAX(je.financial_year) AS financial_year
            FROM            journal_entry AS je LEFT OUTER JOIN
                                     account_ledger AS al ON al.Id = je.ledger_name LEFT OUTER JOIN
                                     account_group AS pg_child ON pg_child.Id = al.parent_group LEFT OUTER JOIN
                                     account_group AS pg_parent ON pg_parent.Id = pg_child.parent_group
            GROUP BY je.branch, je.company, je.ledger_name, al.ledger_name, al.ledger_name_ar, COALESCE (pg_parent.account_group_name, pg_child.account_group_name), COALESCE (pg_parent.account_group_name_ar, 
                                     pg_child.account_group_name_ar), pg_child.account_group_name, pg_child.account_group_name_ar, je.date
                         "
        ' InitializeConnection is not called in this method, so obj_new is used in whatever state
        ' earlier calls left it.
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds voucher_invoice_view, a header-level view over eleven voucher tables. It adds the
    ''' voucher type name and payment-term details to each header.
    ''' </summary>
    Sub voucher_invoice_view()
        InitializeConnection()
        ' Same CREATE-or-ALTER choice as the other views, based on the sys.views row count that
        ' follows.
        Dim action As String = "CREATE"

        obj.gettable("select * from sys.views where name = 'voucher_invoice_view'")
        If obj.dt.Rows.Count > 0 Then
            action = "ALTER"
        End If

        ' All eleven inner SELECTs list the same columns in the same order; a column added or
        ' removed must change in every branch and in the outer list, or the union fails. Both
        ' outer joins are LEFT OUTER, so a header with no matching voucher_type_master or
        ' payment_terms row is still returned, with voucherName and the payment-term columns NULL.
        ' Rows from different sources can share Id and voucher_no, so voucher_type_id is what
        ' tells them apart.
        strSQL = vbLf & action & " VIEW [dbo].[voucher_invoice_view]
                    AS
SELECT        V.[Id], V.[company], V.[branch], V.[voucher_no], V.[invoice_type], V.[client], V.[walk_in_client], V.[date], V.[time], V.[taxable_amt], V.[nontaxable_amt], V.[sub_total], V.[discount], V.[taxable_disc_amt], V.[gross_amt], V.[vat_cgst_amount], V.[sgst_amount], 
                         V.[igst_amount], V.[cess_amount], V.[net_amt], V.[Return_amt], V.[freight_amt], V.[discountFromNet], V.[rounding_off], V.[Net_payable], V.[Paid_amt], V.[Bal_amt], V.[advance_amt], V.[client_balanace], V.[originalInvoice_no], V.[return_trx_no], V.[quotation_no], 
                         V.[contract_no], V.[order_no], V.[refer_no], V.[dueOrderdate], V.[amount_in_words], V.[service_ticket_no], V.[service_item_no], V.[aditional_terms], V.[Hijri_date], V.[financial_year], V.[username], V.[entryDate], V.[editDate], 
                         vm.[voucher_name] AS voucherName, V.[voucher_type_id], V.[paymentTerms], V.[narration],
                         PT.[payment_terms_en], PT.[payment_terms_ar], PT.[credit_days]
FROM (
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            [Sales_invoice]
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            [Sales_Return]
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            [purchase_invoice]
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            [purchase_return]
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            Quotation_invoice
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            Contract_invoice
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            damage_invoice
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            Delivery_Challan_invoice
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            [opening_stock]
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            purchase_order_invoice
UNION ALL
SELECT        [Id], [company], [branch], [voucher_no], [invoice_type], [client], [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt], [sub_total], [discount], [taxable_disc_amt], [gross_amt], [vat_cgst_amount], [sgst_amount], 
                         [igst_amount], [cess_amount], [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off], [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace], [originalInvoice_no], [return_trx_no], [quotation_no], 
                         [contract_no], [order_no], [refer_no], [dueOrderdate], [amount_in_words], [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date], [financial_year], [username], [entryDate], [editDate], 
                         [voucher_type_id], [paymentTerms], [narration]
FROM            Sales_order_invoice
) V
LEFT OUTER JOIN [voucher_type_master] vm ON V.[voucher_type_id] = vm.[Id]
LEFT OUTER JOIN [payment_terms] PT ON V.[paymentTerms] = PT.[id]
"
        ' The generated statement is long; it goes to the server as a single command, so CREATE or
        ' ALTER VIEW is the only statement in the batch.
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds voucher_payment_details, which lists payment lines per voucher with the payment type
    ''' name in English and Arabic. It also gives non-payment vouchers a placeholder row.
    ''' </summary>
    Sub voucher_payment_details()
        InitializeConnection()
        Dim action As String = "CREATE"

        ' The existence lookup decides whether the view is created fresh or redefined in place.
        obj.gettable("select * from sys.views where name = 'voucher_payment_details'")
        If obj.dt.Rows.Count > 0 Then
            action = "ALTER"
        End If

        ' The four payment-detail tables use INNER JOIN to payment_type on id, company and branch
        ' together. A detail line whose type is defined only for another company or branch is
        ' dropped. The seven other voucher tables add one row per voucher with empty names and
        ' amount 0, so those vouchers still show up here; summing amount per voucher gives 0 for
        ' them. The outer LEFT JOIN keeps rows with an unknown voucher_type_id, with voucherName
        ' NULL.
        strSQL = vbLf & action & " VIEW [dbo].[voucher_payment_details]
                    AS
SELECT        P.[company], P.[branch], P.[voucher_no], P.[payment_type_name], P.[payment_type_name_ar], P.[amount],
              vm.[voucher_name] AS voucherName,
              P.[voucher_type_id]
FROM (
SELECT     a.[company], a.[branch], a.[voucher_no], b.[payment_type_name], b.[payment_type_name_ar], a.[amount], a.[voucher_type_id] FROM [Sales_payment_detail] a 
INNER JOIN [payment_type] b ON a.[payment_type_id] = b.[id] AND a.[company] = b.[company] AND a.[branch] = b.[branch] 
UNION ALL
SELECT     a.[company], a.[branch], a.[voucher_no], b.[payment_type_name], b.[payment_type_name_ar], a.[amount], a.[voucher_type_id] FROM [Sales_Return_payment_detail] a 
INNER JOIN [payment_type] b ON a.[payment_type_id] = b.[id] AND a.[company] = b.[company] AND a.[branch] = b.[branch] 
UNION ALL
SELECT     a.[company], a.[branch], a.[voucher_no], b.[payment_type_name], b.[payment_type_name_ar], a.[amount], a.[voucher_type_id] FROM [Purchase_payment_detail] a 
INNER JOIN [payment_type] b ON a.[payment_type_id] = b.[id] AND a.[company] = b.[company] AND a.[branch] = b.[branch] 
UNION ALL
SELECT     a.[company], a.[branch], a.[voucher_no], b.[payment_type_name], b.[payment_type_name_ar], a.[amount], a.[voucher_type_id] FROM [Purchase_Return_payment_detail] a 
INNER JOIN [payment_type] b ON a.[payment_type_id] = b.[id] AND a.[company] = b.[company] AND a.[branch] = b.[branch] 
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', 0, [voucher_type_id]
FROM            Quotation_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', 0, [voucher_type_id]
FROM            Contract_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', 0, [voucher_type_id]
FROM            damage_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', 0, [voucher_type_id]
FROM            Delivery_Challan_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', 0, [voucher_type_id]
FROM            [opening_stock]
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', 0, [voucher_type_id]
FROM            purchase_order_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', 0, [voucher_type_id]
FROM            Sales_order_invoice
) P
LEFT OUTER JOIN [voucher_type_master] vm ON P.[voucher_type_id] = vm.[Id]
"
        ' Reuses obj_new, replacing the statement from the previous view method.
        obj_new.CommandText = strSQL
        Try
            ' As in the other methods, a failed statement raises nothing to the caller.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds voucher_QRcode_view, which unites the stored QR data of three QR tables with
    ''' placeholder rows for other voucher kinds, labelled by voucher type.
    ''' </summary>
    Sub voucher_QRcode_view()
        InitializeConnection()
        Dim action As String = "CREATE"

        ' Chooses ALTER when sys.views already holds voucher_QRcode_view, otherwise CREATE.
        obj.gettable("select * from sys.views where name = 'voucher_QRcode_view'")
        If obj.dt.Rows.Count > 0 Then
            action = "ALTER"
        End If

        ' The first three branches read real QR, serial and barcode columns. purchase_invoice and
        ' the remaining voucher tables supply empty strings in those four positions, so each of
        ' their vouchers appears once with blank QR fields. Column types come from the first
        ' branch, Inv_QR_code, so the placeholder literals must convert to those types. The LEFT
        ' JOIN keeps rows whose voucher type is missing from voucher_type_master.
        strSQL = vbLf & action & " VIEW [dbo].[voucher_QRcode_view]
AS
SELECT        Q.[company], Q.[branch], Q.[voucher_no], Q.[QR_code], Q.[serial_no], Q.[inv_barcode], Q.[QRCode_base64],
              vm.[voucher_name] AS voucherName,
              Q.[voucher_type_id]
FROM (
SELECT        [company], [branch], [voucher_no], [QR_code], [serial_no], [inv_barcode], [QRCode_base64], [voucher_type_id] FROM [Inv_QR_code]
UNION ALL
SELECT        [company], [branch], [voucher_no], [QR_code], [serial_no], [inv_barcode], [QRCode_base64], [voucher_type_id] FROM [Inv_return_QR_code]
UNION ALL
SELECT        [company], [branch], [voucher_no], [QR_code], [serial_no], [inv_barcode], [QRCode_base64], [voucher_type_id] FROM [purchase_return_QR_code]
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', '', '', [voucher_type_id] FROM [purchase_invoice]
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', '', '', [voucher_type_id] FROM Quotation_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', '', '', [voucher_type_id] FROM Contract_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', '', '', [voucher_type_id] FROM damage_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', '', '', [voucher_type_id] FROM Delivery_Challan_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', '', '', [voucher_type_id] FROM [opening_stock]
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', '', '', [voucher_type_id] FROM purchase_order_invoice
UNION ALL
SELECT        [company], [branch], [voucher_no], '', '', '', '', [voucher_type_id] FROM Sales_order_invoice
) Q
LEFT OUTER JOIN [voucher_type_master] vm ON Q.[voucher_type_id] = vm.[Id]
"
        ' Sets the command text last, after strSQL holds the full definition.
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds voucher_transaction_view, a line-item view uniting the item rows of eleven
    ''' transaction tables with their voucher type name.
    ''' </summary>
    Sub voucher_transaction_view()
        InitializeConnection()
        Dim action As String = "CREATE"

        ' The sys.views lookup picks ALTER for an existing view and CREATE otherwise.
        obj.gettable("select * from sys.views where name = 'voucher_transaction_view'")
        If obj.dt.Rows.Count > 0 Then
            action = "ALTER"
        End If

        ' Each branch lists the same 27 columns in the same order, ending with voucher_type_id,
        ' because UNION ALL matches by position. A line item is tied to its header by voucher_no
        ' together with voucher_type_id and the company and branch columns. Without
        ' voucher_type_id, a sales line and a purchase line that share a voucher number would be
        ' indistinguishable. voucher_type_master is LEFT joined, so lines with an unmatched type
        ' keep voucherName NULL.
        strSQL = vbLf & action & " VIEW [dbo].[voucher_transaction_view]
                    AS
SELECT        T.[company], T.[branch], T.[voucher_no], T.[invoice_no_id], T.[itemid], T.[exp_date], T.[batch_no], T.[um], T.[qty], T.[price], T.[disc_type], T.[item_discount], T.[amount], T.[vat_cgst_rate], T.[vat_cgst_amount], T.[sgst_rate], T.[sgst_amount], T.[igst_rate], T.[igst_amount], T.[cess_rate], T.[cess_amount], T.[Item_total], T.[warehouse], T.[status], T.[sl_no], T.[financial_year], 
              vm.[voucher_name] AS voucherName,
              T.[voucher_type_id]
FROM (
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            [Sales_transaction]
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            [Sales_transaction_return]
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount],[vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            [purchase_transaction]
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            [purchase_transaction_return]
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            quotation_transaction
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            Contract_transaction
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            damage_transaction
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            Delivery_Challan_transaction
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            opening_stock_transaction
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            purchase_order_transaction
UNION ALL
SELECT        [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], 
              [voucher_type_id]
FROM            Sales_order_transaction
) T
LEFT OUTER JOIN [voucher_type_master] vm ON T.[voucher_type_id] = vm.[Id]
"
        ' The last view built in this part of the class; it uses the same single-statement
        ' execution as the others.
        obj_new.CommandText = strSQL
        Try
            ' An exception here is caught and ignored, so callers cannot tell from the return
            ' whether the view exists afterwards.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
End Class
