Imports RALDANO.Class1
Imports System.Data.SqlClient

Partial Public Class UpdateClass6_create_table

    Sub TermsAndConditions()
        Call InitializeConnection()
        ' Any row means a table of that name exists in some schema, since one row comes back per
        ' column; zero rows means it is missing.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'TermsAndConditions'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[TermsAndConditions](
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_type] [nvarchar](50) NULL,
	[line1] [nvarchar](150) NULL,
	[line2] [nvarchar](150) NULL,
	[line3] [nvarchar](150) NULL,
	[line4] [nvarchar](150) NULL,
	[line5] [nvarchar](150) NULL,
	[line6] [nvarchar](150) NULL,
	[line7] [nvarchar](150) NULL,
	[line8] [nvarchar](150) NULL,
	[line9] [nvarchar](150) NULL,
	[line10] [nvarchar](150) NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "

            obj_new.CommandText = strSQL
            Try
                ' Any failure is discarded, so the table stays missing and the next call checks
                ' and tries again.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates cash_in_hand_view, which Cash_in_hand lists: one row per journal line on a ledger of the
    ''' group named Cash In Hand. Created only when missing, so edits here reach only new databases.
    ''' </summary>
    Sub cash_in_hand_view()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'cash_in_hand_view'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        ' Cash coming in (a debit of the cash ledger) is mode Cr and cash going out is mode Dr, as the
        ' screen reads them: Cr shows "From" the other ledger in green, Dr shows "To" it in red, and
        ' the balance is Cr minus Dr. From and To_ac both name the opposite ledger of the line.
        strSQL = "
CREATE VIEW [dbo].[cash_in_hand_view]
AS
SELECT        je.voucher_no AS trx_no, vm.voucher_name AS transfer_money_by, op.ledger_name AS [From], op.ledger_name AS To_ac,
                         CASE WHEN je.debit_amount > 0 THEN je.debit_amount ELSE je.credit_amount END AS amount, je.[date],
                         CASE WHEN je.debit_amount > 0 THEN 'Cr' ELSE 'Dr' END AS mode
FROM            journal_entry AS je INNER JOIN
                         account_ledger AS c ON c.Id = je.ledger_name INNER JOIN
                         account_group AS g ON g.Id = c.parent_group LEFT OUTER JOIN
                         account_ledger AS op ON op.Id = je.opposit_ledger_name LEFT OUTER JOIN
                         voucher_type_master AS vm ON vm.Id = je.voucher_type
WHERE        g.account_group_name = 'Cash In Hand' AND (je.debit_amount > 0 OR je.credit_amount > 0)
                         "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates stock_account_view, which stock_account sums between two dates: one row per stock
    ''' movement with its date and its value at the unit's cost. Created only when missing.
    ''' </summary>
    Sub stock_account_view()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'stock_account_view'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        ' Opening stock, purchases and sales returns add; sales, purchase returns and damage take
        ' away; stock maintenance rows carry their own sign. Each line is valued at the cost of its
        ' unit in product_items, so 10 bought and 4 sold at cost 40 give 240 over both dates.
        strSQL = "
CREATE VIEW [dbo].[stock_account_view]
AS
SELECT        I.[date], T.qty * ISNULL(P.cost, 0) AS total
FROM            opening_stock AS I INNER JOIN
                         opening_stock_transaction AS T ON T.voucher_no = I.voucher_no AND T.company = I.company AND T.branch = I.branch INNER JOIN
                         product_items AS P ON P.itemId = T.itemid
UNION ALL
SELECT        I.[date], T.qty * ISNULL(P.cost, 0)
FROM            purchase_invoice AS I INNER JOIN
                         purchase_transaction AS T ON T.voucher_no = I.voucher_no AND T.company = I.company AND T.branch = I.branch INNER JOIN
                         product_items AS P ON P.itemId = T.itemid
UNION ALL
SELECT        I.[date], T.qty * ISNULL(P.cost, 0)
FROM            Sales_Return AS I INNER JOIN
                         Sales_transaction_return AS T ON T.voucher_no = I.voucher_no AND T.company = I.company AND T.branch = I.branch INNER JOIN
                         product_items AS P ON P.itemId = T.itemid
UNION ALL
SELECT        I.[date], - T.qty * ISNULL(P.cost, 0)
FROM            Sales_invoice AS I INNER JOIN
                         Sales_transaction AS T ON T.voucher_no = I.voucher_no AND T.company = I.company AND T.branch = I.branch INNER JOIN
                         product_items AS P ON P.itemId = T.itemid
UNION ALL
SELECT        I.[date], - T.qty * ISNULL(P.cost, 0)
FROM            purchase_return AS I INNER JOIN
                         purchase_transaction_return AS T ON T.voucher_no = I.voucher_no AND T.company = I.company AND T.branch = I.branch INNER JOIN
                         product_items AS P ON P.itemId = T.itemid
UNION ALL
SELECT        I.[date], - T.qty * ISNULL(P.cost, 0)
FROM            damage_invoice AS I INNER JOIN
                         damage_transaction AS T ON T.voucher_no = I.voucher_no AND T.company = I.company AND T.branch = I.branch INNER JOIN
                         product_items AS P ON P.itemId = T.itemid
UNION ALL
SELECT        T.[date], T.qty * ISNULL(P.cost, 0)
FROM            Stock_Maintanance AS T INNER JOIN
                         product_items AS P ON P.itemId = T.itemid
                         "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates item_expire_view, which expire_alert and the voucher grid read: the stock of each unit
    ''' barcode per batch and expiry date, from the expiry dates of the voucher transaction lines.
    ''' Created only when missing.
    ''' </summary>
    Sub item_expire_view()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'item_expire_view'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        ' P is opening stock plus purchases less purchase returns, S is sales less sales returns and
        ' D is damage; the stock is P - S - D. The sku columns count in the line's unit and the upc
        ' columns in base units (times conversion), so 3 cartons of 12 give 3 and 36. Every unit has
        ' its own barcode here, so sub_barcode is the barcode itself. exp_date is the date of the
        ' yyyy-MM-dd text the vouchers store; lines with no expiry date are left out.
        strSQL = "
CREATE VIEW [dbo].[item_expire_view]
AS
SELECT        P.barcode, P.barcode AS sub_barcode, M.product_name_EN, M.product_name_AR, C.category_nameEN AS Category_EN, C.category_nameAR AS Category_AR, E.batch_no, CAST(NULLIF(E.exp_date, '') AS date) AS exp_date, P.unit AS UM, P.conversion,
                         SUM(E.p_qty) AS P_sku_qty, SUM(E.p_qty) * P.conversion AS P_upc_qty, SUM(E.s_qty) AS S_sku_qty, SUM(E.s_qty) * P.conversion AS S_upc_qty, SUM(E.d_qty) AS D_sku_qty, SUM(E.d_qty) * P.conversion AS D_upc_qty,
                         SUM(E.p_qty - E.s_qty - E.d_qty) AS sku_stock, SUM(E.p_qty - E.s_qty - E.d_qty) * P.conversion AS upc_stock, SUM(E.p_qty - E.s_qty - E.d_qty) * P.conversion AS Total_Stock_IN_UPC
FROM            (SELECT itemid, batch_no, exp_date, qty AS p_qty, 0 AS s_qty, 0 AS d_qty FROM opening_stock_transaction
                 UNION ALL
                 SELECT itemid, batch_no, exp_date, qty, 0, 0 FROM purchase_transaction
                 UNION ALL
                 SELECT itemid, batch_no, exp_date, - qty, 0, 0 FROM purchase_transaction_return
                 UNION ALL
                 SELECT itemid, batch_no, exp_date, 0, qty, 0 FROM Sales_transaction
                 UNION ALL
                 SELECT itemid, batch_no, exp_date, 0, - qty, 0 FROM Sales_transaction_return
                 UNION ALL
                 SELECT itemid, batch_no, exp_date, 0, 0, qty FROM damage_transaction) AS E INNER JOIN
                         product_items AS P ON P.itemId = E.itemid INNER JOIN
                         Product_master AS M ON M.ProductId = P.ProductId LEFT OUTER JOIN
                         Category_master AS C ON C.id = M.category
WHERE        E.exp_date <> ''
GROUP BY P.barcode, M.product_name_EN, M.product_name_AR, C.category_nameEN, C.category_nameAR, E.batch_no, CAST(NULLIF(E.exp_date, '') AS date), P.unit, P.conversion
                         "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates item_exipre_view_search (the name as the sales invoice spells it), the batch lookup of
    ''' a sales invoice when expiry tracking is on. It is item_expire_view under the columns read.
    ''' Must run after item_expire_view. Created only when missing.
    ''' </summary>
    Sub item_exipre_view_search()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'item_exipre_view_search'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        strSQL = "
CREATE VIEW [dbo].[item_exipre_view_search]
AS
SELECT        barcode, sub_barcode, exp_date, batch_no, sku_stock, Total_Stock_IN_UPC
FROM            item_expire_view
                         "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates product_master_view, which product_master_proc and the transfer screens read: one row
    ''' per unit barcode with the product names, its category id as Category_code, and its prices.
    ''' Created only when missing.
    ''' </summary>
    Sub product_master_view()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'product_master_view'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        strSQL = "
CREATE VIEW [dbo].[product_master_view]
AS
SELECT        pm.ProductId, pi.itemId, pi.barcode, pm.product_name_EN, pm.product_name_AR, pm.category AS Category_code, pi.unit, pi.conversion, pi.cost, pi.sale_price
FROM            Product_master AS pm INNER JOIN
                         product_items AS pi ON pi.ProductId = pm.ProductId
                         "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' account_processing finds and updates invoices by Invoice_no and Purchase_no, the numbers'
    ''' names before they became voucher_no. Each table gets its old name back as a computed column
    ''' over voucher_no, when missing; a computed column is read only, and positional inserts skip it.
    ''' </summary>
    Sub account_process_invoice_numbers()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice' and column_name = 'Invoice_no'")
        If obj.dt.Rows.Count = 0 Then
            obj_new.CommandText = "ALTER TABLE [dbo].[Sales_invoice] ADD [Invoice_no] AS ([voucher_no])"
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_invoice' and column_name = 'Purchase_no'")
        If obj.dt.Rows.Count = 0 Then
            obj_new.CommandText = "ALTER TABLE [dbo].[purchase_invoice] ADD [Purchase_no] AS ([voucher_no])"
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates account_process_sales_invoice: each sales invoice's amounts as its lines give them,
    ''' which account_processing copies into an invoice whose gross_amt differs. Created only when
    ''' missing.
    ''' </summary>
    Sub account_process_sales_invoice()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'account_process_sales_invoice'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        ' gross_amt is the lines' amounts less the invoice discount, vat the lines' four taxes and
        ' net_amt the lines' totals less the discount, as the voucher screen adds them up. paid and
        ' balance are the stored ones.
        strSQL = "
CREATE VIEW [dbo].[account_process_sales_invoice]
AS
SELECT        I.voucher_no AS invoice_no, SUM(T.amount) - ISNULL(I.discount, 0) AS gross_amt, ISNULL(I.discount, 0) AS discount,
                         SUM(ISNULL(T.vat_cgst_amount, 0) + ISNULL(T.sgst_amount, 0) + ISNULL(T.igst_amount, 0) + ISNULL(T.cess_amount, 0)) AS vat, SUM(T.Item_total) - ISNULL(I.discount, 0) AS net_amt,
                         I.Paid_amt AS paid, I.Bal_amt AS balance
FROM            Sales_invoice AS I INNER JOIN
                         Sales_transaction AS T ON T.voucher_no = I.voucher_no AND T.company = I.company AND T.branch = I.branch
GROUP BY I.Id, I.voucher_no, I.discount, I.Paid_amt, I.Bal_amt
                         "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates account_process_purchase_invoice, the same for purchase invoices and their lines.
    ''' Created only when missing.
    ''' </summary>
    Sub account_process_purchase_invoice()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'account_process_purchase_invoice'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        strSQL = "
CREATE VIEW [dbo].[account_process_purchase_invoice]
AS
SELECT        I.voucher_no AS Purchase_no, SUM(T.amount) - ISNULL(I.discount, 0) AS gross_amt,
                         SUM(ISNULL(T.vat_cgst_amount, 0) + ISNULL(T.sgst_amount, 0) + ISNULL(T.igst_amount, 0) + ISNULL(T.cess_amount, 0)) AS vat, SUM(T.Item_total) - ISNULL(I.discount, 0) AS net_amt
FROM            purchase_invoice AS I INNER JOIN
                         purchase_transaction AS T ON T.voucher_no = I.voucher_no AND T.company = I.company AND T.branch = I.branch
GROUP BY I.Id, I.voucher_no, I.discount
                         "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

End Class
