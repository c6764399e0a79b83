' Applies schema and data upgrade steps to the application database through the class's shared
' command objects. One routine redefines the product_master_view_all view. A second seeds each
' voucher type's start number and prefix from the older numbering tables. A third moves customers,
' suppliers and expense types into account_ledger and repoints existing documents at the new
' ledger ids. Statements run either through obj_new, whose errors are caught and dropped, or
' through obj's gettable and execon helpers: gettable results are read back from obj.dt, and named
' parameters are staged on obj.cmd before execon runs. The two data routines guard against
' repeating: voucher seeding changes only rows whose start is still 0, and the ledger migration is
' skipped once its marker table exists.
Imports System.Management
Imports System.Data.SqlClient
Partial Public Class UpdateClass2

    ''' <summary>
    ''' Replaces product_master_view_all with a UNION ALL of ten SELECTs that all emit the same
    ''' columns in the same order. A UNION takes its column names from the first SELECT, so aliases
    ''' such as upc_price in later branches are ignored and that value is always exposed as cost.
    ''' The sixth column is likewise always named sku, even where a branch puts upc there. Every
    ''' branch inner-joins product_price, so a product with no product_price row never appears.
    ''' Extra price or VAT rows repeat each transaction row equally within a group, which leaves the
    ''' MAX and AVG results unchanged.
    ''' </summary>
    Private Sub product_master_view_all_view_alter
        ' Branches in order: pack rows from purchases matched on barcode, for Category_code other
        ' than 0; unit rows for sub-codes never purchased or transferred under their own code,
        ' averaged from the pack's purchases; pack rows for codes purchased only under their
        ' sub_barcode; unit rows purchased under their own sub_barcode; three
        ' opening_stock_transaction branches, limited to opening-stock codes absent from
        ' purchase_transaction; Category_code 0 items under a literal warehouse 1; pack rows from
        ' Warehouse_stock for warehouses where that code has no purchase row; and unit rows from
        ' Warehouse_stock.
        strSQL = "ALTER VIEW product_master_view_all  AS 
SELECT        Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.sku, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.sku_cost) AS cost, MAX(Product_master.sku_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, MAX(purchase_transaction.exp_date) AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, 
                         max(Product_master.Accounts_type) AS accounts_type, purchase_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, avg(purchase_transaction.price) AS average_cost, 
                         MAX(Product_master.main_wholesale_price) AS wholesale_price, MAX(Product_master.main_discount) AS discount, Product_master.main_disc_type
FROM            Product_master INNER JOIN
                         purchase_transaction ON Product_master.barcode = purchase_transaction.barcode INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        Product_master.barcode <> '' AND Product_master.Category_code <> 0
GROUP BY Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.conversion, Product_master.upc, 
                         Product_master.Category_code, purchase_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, Product_master.main_disc_type



UNION ALL
SELECT        Product_master.sub_barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.upc, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.upc_cost) AS upc_price, MAX(Product_master.upc_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, MAX(purchase_transaction.exp_date) AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, 
                         max(Product_master.Accounts_type) AS accounts_type, purchase_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, avg(purchase_transaction.price) 
                         / Product_master.conversion AS average_cost, MAX(Product_master.sub_wholesale_price) AS wholesale_price, MAX(Product_master.sub_discount) AS discount, Product_master.sub_disc_type
FROM            Product_master INNER JOIN
                         purchase_transaction ON Product_master.barcode = purchase_transaction.barcode INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        Product_master.sub_barcode NOT IN
                             (SELECT        purchase_transaction.barcode
                               FROM            purchase_transaction) AND Product_master.sub_barcode <> '' AND Product_master.sub_barcode NOT IN
                             (SELECT        Warehouse_stock.barcode
                               FROM            Warehouse_stock) AND Product_master.sub_barcode <> ''
GROUP BY Product_master.sub_barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.upc, 
                         Product_master.conversion, Product_master.Category_code, purchase_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, Product_master.sub_disc_type



UNION ALL
SELECT        Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.sku, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.sku_cost) AS upc_price, MAX(Product_master.sku_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, MAX(purchase_transaction.exp_date) AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, 
                         max(Product_master.Accounts_type) AS accounts_type, purchase_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, avg(purchase_transaction.price) AS average_cost, 
                         MAX(Product_master.main_wholesale_price) AS wholesale_price, MAX(Product_master.main_discount) AS discount, Product_master.main_disc_type
FROM            Product_master INNER JOIN
                         purchase_transaction ON Product_master.sub_barcode = purchase_transaction.barcode INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        Product_master.barcode NOT IN
                             (SELECT        purchase_transaction.barcode
                               FROM            purchase_transaction) AND Product_master.sub_barcode <> ''
GROUP BY Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.upc, Product_master.conversion, 
                         Product_master.Category_code, purchase_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, Product_master.main_disc_type



UNION ALL
SELECT        Product_master.sub_barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.upc, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.upc_cost) AS upc_price, MAX(Product_master.upc_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, MAX(purchase_transaction.exp_date) AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, 
                         max(Product_master.Accounts_type) AS accounts_type, purchase_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, avg(purchase_transaction.price) 
                         / Product_master.conversion AS average_cost, MAX(Product_master.sub_wholesale_price) AS wholesale_price, MAX(Product_master.sub_discount) AS discount, Product_master.sub_disc_type
FROM            Product_master INNER JOIN
                         purchase_transaction ON Product_master.sub_barcode = purchase_transaction.barcode INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        Product_master.sub_barcode <> ''
GROUP BY Product_master.sub_barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.upc, 
                         Product_master.conversion, Product_master.Category_code, purchase_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, Product_master.sub_disc_type


UNION ALL
SELECT        Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.sku, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.sku_cost) AS cost, MAX(Product_master.sku_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, getdate() AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, max(Product_master.Accounts_type) AS accounts_type, 
                         opening_stock_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, avg(opening_stock_transaction.price) AS average_cost, MAX(Product_master.main_wholesale_price) AS wholesale_price, 
                         MAX(Product_master.main_discount) AS discount, Product_master.main_disc_type
FROM            Product_master INNER JOIN
                         opening_stock_transaction ON Product_master.barcode = opening_stock_transaction.barcode INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        opening_stock_transaction.barcode NOT IN
                             (SELECT        purchase_transaction.barcode
                               FROM            purchase_transaction) AND Product_master.barcode <> ''
GROUP BY Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.conversion, Product_master.upc, 
                         Product_master.Category_code, opening_stock_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, Product_master.main_disc_type


UNION ALL
SELECT        Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.sku, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.sku_cost) AS upc_price, MAX(Product_master.sku_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, getdate() AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, max(Product_master.Accounts_type) AS accounts_type, 
                         opening_stock_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, avg(opening_stock_transaction.price) AS average_cost, MAX(Product_master.main_wholesale_price) AS wholesale_price, 
                         MAX(Product_master.main_discount) AS discount, Product_master.main_disc_type
FROM            Product_master INNER JOIN
                         opening_stock_transaction ON Product_master.sub_barcode = opening_stock_transaction.barcode INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        opening_stock_transaction.barcode NOT IN
                             (SELECT        purchase_transaction.barcode
                               FROM            purchase_transaction) AND Product_master.sub_barcode <> ''
GROUP BY Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.upc, Product_master.conversion, 
                         Product_master.Category_code, opening_stock_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, Product_master.main_disc_type


UNION ALL
SELECT        Product_master.sub_barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.upc, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.upc_cost) AS upc_price, MAX(Product_master.upc_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, getdate() AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, max(Product_master.Accounts_type) AS accounts_type, 
                         opening_stock_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, avg(opening_stock_transaction.price) / Product_master.conversion AS average_cost, 
                         MAX(Product_master.sub_wholesale_price) AS wholesale_price, MAX(Product_master.sub_discount) AS discount, Product_master.sub_disc_type
FROM            Product_master INNER JOIN
                         opening_stock_transaction ON Product_master.sub_barcode = opening_stock_transaction.barcode INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        opening_stock_transaction.barcode NOT IN
                             (SELECT        purchase_transaction.barcode
                               FROM            purchase_transaction) AND Product_master.barcode <> ''
GROUP BY Product_master.sub_barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.upc, 
                         Product_master.conversion, Product_master.Category_code, opening_stock_transaction.warehouse, Product_master.sub_barcode, Product_master.max_stock, Product_master.sub_disc_type


UNION ALL
SELECT        Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.sku, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.sku_cost) AS cost, MAX(Product_master.sku_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, getdate() AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, max(Product_master.Accounts_type) AS accounts_type, 1, 
                         Product_master.sub_barcode, Product_master.max_stock, MAX(Product_master.sku_cost) AS average_cost, MAX(Product_master.main_wholesale_price) AS wholesale_price, 
                         MAX(Product_master.main_discount) AS discount, Product_master.main_disc_type
FROM            Product_master INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        Product_master.Category_code = 0 AND Product_master.barcode <> ''
GROUP BY Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.conversion, Product_master.upc, 
                         Product_master.Category_code, Product_master.sub_barcode, Product_master.max_stock, Product_master.main_disc_type


UNION ALL
SELECT        Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.sku, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.sku_cost) AS cost, MAX(Product_master.sku_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, getdate() AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, max(Product_master.Accounts_type) AS accounts_type, 
                         Warehouse_stock.to_warehouse, Product_master.sub_barcode, Product_master.max_stock, MAX(Product_master.sku_cost) AS average_cost, MAX(Product_master.main_wholesale_price) 
                         AS wholesale_price, MAX(Product_master.main_discount) AS discount, Product_master.main_disc_type
FROM            Product_master INNER JOIN
                         Warehouse_stock ON Product_master.barcode = Warehouse_stock.barcode INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        Warehouse_stock.barcode NOT IN
                             (SELECT        purchase_transaction.barcode
                               FROM            purchase_transaction
                               WHERE        purchase_transaction.warehouse = Warehouse_stock.To_warehouse)
GROUP BY Product_master.barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.conversion, Product_master.upc, 
                         Product_master.Category_code, Warehouse_stock.to_warehouse, Product_master.sub_barcode, Product_master.max_stock, Product_master.main_disc_type


UNION ALL
SELECT        Product_master.sub_barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.Category_code, Product_master.batch_no, Product_master.upc, 
                         Product_master.conversion, Product_master.upc, MAX(Product_master.min_stock) AS min_stock, MAX(Product_master.upc_cost) AS upc_price, MAX(Product_master.upc_selling_price) AS sale_price, 
                         MAX(D.vat_percentage) AS vat_percentage, MAX(purchase_transaction.exp_date) AS exp_date, MAX(Product_master.status) AS status, MAX(Product_master.vat_status) AS vat_status, 
                         max(Product_master.Accounts_type) AS accounts_type, Warehouse_stock.to_warehouse, Product_master.sub_barcode, Product_master.max_stock, MAX(Product_master.upc_cost) AS average_cost, 
                         MAX(Product_master.sub_wholesale_price) AS wholesale_price, MAX(Product_master.sub_discount) AS discount, Product_master.sub_disc_type
FROM            Product_master INNER JOIN
                         Warehouse_stock ON Product_master.sub_barcode = Warehouse_stock.barcode INNER JOIN
                         purchase_transaction ON purchase_transaction.barcode <> Warehouse_stock.barcode AND purchase_transaction.warehouse <> Warehouse_stock.To_warehouse INNER JOIN
                         product_price ON Product_master.barcode = product_price.barcode FULL OUTER JOIN
                         vat_apply AS D ON Product_master.Category_code = D.item_category
WHERE        Product_master.sub_barcode <> ''
GROUP BY Product_master.sub_barcode, Product_master.product_name_EN, Product_master.product_name_AR, Product_master.batch_no, Product_master.sku, Product_master.upc, 
                         Product_master.conversion, Product_master.Category_code, Warehouse_stock.to_warehouse, Product_master.sub_barcode, Product_master.max_stock, Product_master.sub_disc_type

"
        ' Pack rows take sku_cost, sku_selling_price and the main_* fields, with AVG of the
        ' transaction price as average cost. Unit rows take upc_cost, upc_selling_price and the
        ' sub_* fields and divide that average by conversion. For example, purchases averaging 24
        ' on a pack with conversion 12 show 2 per unit. The FULL OUTER JOIN to vat_apply keeps
        ' products with no VAT entry, whose vat_percentage is then NULL. Opening-stock, Category 0
        ' and pack-transfer rows report getdate() as exp_date. The Category 0 and Warehouse_stock
        ' branches use MAX(sku_cost) or MAX(upc_cost) as average cost.
        obj_new.CommandText = strSQL
        ' Errors are caught and discarded. If the ALTER fails, for instance because the view does
        ' not exist or a referenced column is missing, any earlier definition stays in place and
        ' the caller gets no signal.
        Try
            ' Of the branches sent here, the last pairs each unit-code transfer with every
            ' purchase row of a different code in a different warehouse. It therefore yields a row
            ' only when such a purchase exists, and its exp_date is the latest among those paired
            ' purchases.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Seeds voucher_type_master from three sources. Numbers come from the first row of
    ''' invoice_no_master. Prefixes come from Branch_Abbreviation. Opening Stock and Damage get the
    ''' number after their highest existing voucher. Any value whose source table returns no rows
    ''' stays an empty string.
    ''' </summary>
    Private Sub voucherNumberUpdate()
        Dim sinvoice As String = ""
        Dim sinvoicePrefix As String = ""
        Dim sreturn As String = ""
        Dim sreturnPrefix As String = ""
        Dim quotation As String = ""
        Dim quotationPrefix As String = ""
        Dim pinvoice As String = ""
        Dim pinvoicePrefix As String = ""
        Dim preturn As String = ""
        Dim preturnPrefix As String = ""
        Dim openingstock As String = ""
        Dim damage As String = ""

        ' Only row 0 is read; any further rows in this table are ignored.
        obj.gettable("SELECT [sales_inv_no], [sales_return_no],[Quota_no] ,[purchase_inv_no],[Purchase_return_no] FROM [invoice_no_master]")
        If obj.dt.Rows.Count > 0 Then
            sinvoice = obj.dt.Rows(0)("sales_inv_no").ToString
            sreturn = obj.dt.Rows(0)("sales_return_no").ToString
            quotation = obj.dt.Rows(0)("Quota_no").ToString
            pinvoice = obj.dt.Rows(0)("purchase_inv_no").ToString
            preturn = obj.dt.Rows(0)("Purchase_return_no").ToString
        End If
        ' Branch_Abbreviation uses the same column names as invoice_no_master, but here they
        ' supply each voucher type's prefix.
        obj.gettable("SELECT [sales_inv_no],[sales_return_no]  ,[Quota_no] ,[purchase_inv_no],[Purchase_return_no]  FROM [Branch_Abbreviation]")
        If obj.dt.Rows.Count > 0 Then
            sinvoicePrefix = obj.dt.Rows(0)("sales_inv_no").ToString
            sreturnPrefix = obj.dt.Rows(0)("sales_return_no").ToString
            quotationPrefix = obj.dt.Rows(0)("Quota_no").ToString
            pinvoicePrefix = obj.dt.Rows(0)("purchase_inv_no").ToString
            preturnPrefix = obj.dt.Rows(0)("Purchase_return_no").ToString
        End If
        ' The CAST to INT makes MAX numeric rather than textual, so '10' beats '9'. If the highest
        ' voucher_no is 41, the start becomes "42". An empty table or all-NULL voucher_no gives a
        ' NULL MAX, and the start falls back to "0". A voucher_no that cannot convert to INT makes
        ' the query itself fail in SQL Server.
        obj.gettable("SELECT MAX(CAST(voucher_no AS INT)) FROM [opening_stock]")
        ' AndAlso short-circuits, so Rows(0) is never touched when the result is empty.
        If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
            openingstock = (Convert.ToInt32(obj.dt.Rows(0)(0)) + 1).ToString
        Else
            openingstock = "0"
        End If
        ' Damage uses the same highest-plus-one rule, with the same "0" fallback.
        obj.gettable("SELECT MAX(CAST(voucher_no AS INT)) FROM [damage_invoice]")
        If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
            damage = (Convert.ToInt32(obj.dt.Rows(0)(0)) + 1).ToString
        Else
            damage = "0"
        End If

        ' obj.cmd is shared with other calls, so leftover parameters are cleared before these are
        ' added. Otherwise earlier names would sit alongside them.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@salesVoucherNumber", sinvoice)
        obj.cmd.Parameters.AddWithValue("@salesVoucherPrefix", sinvoicePrefix)

        obj.cmd.Parameters.AddWithValue("@salesReturnVoucherNumber", sreturn)
        obj.cmd.Parameters.AddWithValue("@salesReturnVoucherPrefix", sreturnPrefix)

        obj.cmd.Parameters.AddWithValue("@quatationVoucherNumber", quotation)
        obj.cmd.Parameters.AddWithValue("@quatationVoucherPrefix", quotationPrefix)

        obj.cmd.Parameters.AddWithValue("@purchaseVoucherNumber", pinvoice)
        obj.cmd.Parameters.AddWithValue("@purchaseVoucherPrefix", pinvoicePrefix)

        obj.cmd.Parameters.AddWithValue("@purchaseReturnVoucherNumber", preturn)
        obj.cmd.Parameters.AddWithValue("@purchaseReturnVoucherPrefix", preturnPrefix)

        obj.cmd.Parameters.AddWithValue("@openingstockVoucherNumber", openingstock)
        obj.cmd.Parameters.AddWithValue("@damageVoucherNumber", damage)

        ' Each UPDATE applies only where voucher_no_start is still 0, so a voucher type that
        ' already has a start keeps its number and prefix, and a second run changes nothing. All
        ' seven statements share the parameter set staged above, and each uses only the names it
        ' references.
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @salesVoucherNumber,[voucher_prefix]=@salesVoucherPrefix WHERE [voucher_name] = 'Sales Invoice' AND [voucher_no_start] = 0")
        ' Credit Note takes the sales-return number and prefix; Debit Note, two lines down, takes
        ' the purchase-return ones.
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @salesReturnVoucherNumber,[voucher_prefix]=@salesReturnVoucherPrefix WHERE [voucher_name] = 'Credit Note' AND [voucher_no_start] = 0")
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @quatationVoucherNumber,[voucher_prefix]=@quatationVoucherPrefix WHERE [voucher_name] = 'Quotation' AND [voucher_no_start] = 0")
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @purchaseReturnVoucherNumber,[voucher_prefix]=@purchaseReturnVoucherPrefix WHERE [voucher_name] = 'Debit Note' AND [voucher_no_start] = 0")
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @purchaseVoucherNumber,[voucher_prefix]=@purchaseVoucherPrefix WHERE [voucher_name] = 'Purchase Invoice' AND [voucher_no_start] = 0")
        ' Opening Stock and Damage receive a start number only; their prefix is not touched.
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @openingstockVoucherNumber WHERE [voucher_name] = 'Opening Stock' AND [voucher_no_start] = 0")
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @damageVoucherNumber WHERE [voucher_name] = 'Damage' AND [voucher_no_start] = 0")
    End Sub
    ''' <summary>
    ''' Moves customers, suppliers and expense types into account_ledger. Then rewrites the client
    ''' column of sales, returns, purchases, quotations and held invoices from old master ids to the
    ''' new ledger ids. customer_master_temp acts as a done-marker: the body runs only while
    ''' INFORMATION_SCHEMA lists no columns for that table, and the body creates it partway through.
    ''' </summary>
    Private Sub OldcustomerAndSupplierDatatoNewLedger()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'customer_master_temp'")
        ' Marker table present: the migration has already run and nothing is done.
        If obj.dt.Rows.Count > 0 Then
        Else
            ' Fills a blank English name from the Arabic one, then the reverse. ledger_name below
            ' is taken from the English name, so it gets a value wherever either name exists. For
            ' example, EN '' with AR 'X' ends with both set to 'X'; a customer with both names
            ' blank stays blank. Suppliers get the same treatment in the next two lines.
            obj.execon("UPDATE [customer_master]  SET  [customer_name_EN] = [customer_name_AR]  WHERE  [customer_name_EN] ='' or  [customer_name_EN] is null ")
            obj.execon("UPDATE [customer_master]  SET  [customer_name_AR]=[customer_name_EN]  WHERE  [customer_name_AR] ='' or  [customer_name_AR] is null ")
            obj.execon("UPDATE [Supplier_Master]  SET  [supplier_name_EN] = [supplier_name_AR]  WHERE  [supplier_name_EN] ='' or  [supplier_name_EN] is null ")
            obj.execon("UPDATE [Supplier_Master]  SET  [supplier_name_AR] = [supplier_name_EN]  WHERE  [supplier_name_AR] ='' or  [supplier_name_AR] is null ")
            ' One timestamp string is spliced into every insert as both editeddate and date, so
            ' all ledgers created here carry the same time.
            Dim currentDate As String = ClassFormControls.FormatDbDateTime(Date.Now())

            ' Creates one ledger per distinct customer_name_EN and TIN pair, under parent_group
            ' 15. The remaining columns take MAX across duplicates, so two customers with the same
            ' name and TIN but different mobiles yield one ledger holding the MAX mobile.
            ' Customer_id 1 gets no ledger; sales documents with client 1 are pointed at Cash A/c
            ' further down.
            obj.execon($"
                 INSERT INTO [account_ledger]
                ([company]   ,[branch] ,[ledger_name] ,[ledger_name_ar]   ,[parent_group]  ,[tax_no]  ,[Mob_no]
                ,[country]    ,[StreetName]    ,[email] ,[recordType]    ,[username]     ,[editeddate]    ,[date] ,[status])
                 SELECT 
                     1  ,1  ,[customer_name_EN]  ,max([customer_name_AR])  ,15  ,[TIN] ,max([mobile])  ,1  ,max([address])  ,max([email])
                         ,'manually'    ,1   ,'{currentDate}'  ,'{currentDate}'  ,1 FROM [customer_master] WHERE [Customer_id] <> 1  group by [customer_name_EN],[TIN]
                    ")

            ' Creates the marker checked at the top. Once it exists, later runs skip everything in
            ' this method, including the supplier, expense and client steps that follow. Any error
            ' creating it is dropped.
            strSQL = " CREATE TABLE [customer_master_temp]([Id] [int] IDENTITY(1,1) NOT NULL ) ON [PRIMARY] "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Creates one ledger per supplier_name_EN and Vat_no pair, under parent_group 17.
            ' Supplier ID 0 is skipped; purchase documents with client 0 are repointed to Cash A/c
            ' below.
            obj.execon($"
                   INSERT INTO [account_ledger]
                     ([company]   ,[branch] ,[ledger_name] ,[ledger_name_ar]   ,[parent_group]  ,[tax_no]  ,[cr_no] ,[license_no] ,[Mob_no]
                     ,[country]    ,[StreetName]    ,[email] ,[recordType]    ,[username]     ,[editeddate]    ,[date] ,[status])
                  select
                      1  ,1  ,[supplier_name_EN]  ,max([supplier_name_AR])  ,17  ,[Vat_no],max([cr_no]),max([license_no]) ,max([mob])  ,1  ,max([address1])  ,max([email])
                    ,'manually'    ,1   ,'{currentDate}'  ,'{currentDate}'  ,1 FROM [Supplier_Master]  WHERE ID <> 0 group by [supplier_name_EN],[Vat_no]
                    ")
            ' Supplier_Master_temp is created the same way, with errors dropped; the guard at the
            ' top checks only customer_master_temp.
            strSQL = " CREATE TABLE [Supplier_Master_temp]([Id] [int] IDENTITY(1,1) NOT NULL ) ON [PRIMARY] "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Creates one ledger per distinct Expense_type, under parent_group 4. The type serves
            ' as both names, and tax and contact columns are not filled.
            obj.execon($"
                   INSERT INTO [account_ledger]
                     ([company]   ,[branch] ,[ledger_name] ,[ledger_name_ar]   ,[parent_group]  
                      ,[recordType]    ,[username]     ,[editeddate]    ,[date] ,[status])
                     SELECT 
                     1  ,1  ,[Expense_type]  ,[Expense_type]  ,4  
                    ,'manually'    ,1   ,'{currentDate}'  ,'{currentDate}'  ,1 FROM [expense_entry] group by [Expense_type]

                    ")
            ' Cash A/c takes the sales-side documents with client 1 and the purchase-side
            ' documents with client 0. If no ledger has that name, those documents keep their old
            ' client values.
            obj.gettable($"select  id from [account_ledger] where ledger_name = N'Cash A/c' ")
            If obj.dt.Rows.Count > 0 Then
                ' @client is added to obj.cmd without clearing and is used by all six updates
                ' below. If several ledgers share the name, only the first row's id is taken.
                obj.cmd.Parameters.AddWithValue("@client", obj.dt.Rows(0)(0).ToString)
                obj.execon("update [Sales_invoice]  set   [client]=@client where client=1 ")
                obj.execon("update [Sales_Return]  set   [client]=@client  where client=1  ")
                obj.execon("update [purchase_invoice]  set   [client]=@client  where client=0  ")
                obj.execon("update [purchase_return]  set   [client]=@client  where client=0  ")
                obj.execon("update [Quotation_invoice]  set   [client]=@client where client=1 ")
                obj.execon("update [holded_Sales_invoice]  set   [client]=@client where client=1 ")
            End If
            ' Maps each sales invoice's old Customer_id to a ledger id by matching
            ' customer_name_EN to ledger_name. Rows with client 10 are left alone, and rows whose
            ' customer has no ledger of that name keep their old value. If several ledgers share
            ' the name, SQL Server applies one of the matches with no defined choice.
            obj.gettable("
                   
                    UPDATE A
                    SET A.client = C.id
                    FROM [Sales_invoice] A
                    INNER JOIN [customer_master] B ON A.client = B.Customer_id
                    INNER JOIN [account_ledger] C ON B.customer_name_EN = C.ledger_name
                    WHERE A.client <> 10

                    ")
            ' Same mapping for Sales_Return, through customer_master.
            obj.gettable("
  
                   UPDATE A
                   SET A.client = C.id
                   FROM [Sales_Return] A
                   INNER JOIN [customer_master] B ON A.client = B.Customer_id
                   INNER JOIN [account_ledger] C ON B.customer_name_EN = C.ledger_name
                   WHERE A.client <> 10

                   ")
            ' Purchase invoices map through Supplier_Master.id and supplier_name_EN rather than
            ' customer ids.
            obj.gettable("
                   
                    UPDATE A
                    SET A.client = C.id
                    FROM [purchase_invoice] A
                    INNER JOIN [Supplier_Master] B ON A.client = B.id
                    INNER JOIN [account_ledger] C ON B.[supplier_name_EN] = C.ledger_name
                    WHERE A.client <> 10

                    ")
            ' Same supplier mapping for purchase_return.
            obj.gettable("
                   
                    UPDATE A
                    SET A.client = C.id
                    FROM [purchase_return] A
                    INNER JOIN [Supplier_Master] B ON A.client = B.id
                    INNER JOIN [account_ledger] C ON B.[supplier_name_EN] = C.ledger_name
                    WHERE A.client <> 10

                    ")
            ' Quotations map through customer_master like sales invoices.
            obj.gettable("
  
                   UPDATE A
                   SET A.client = C.id
                   FROM [Quotation_invoice] A
                   INNER JOIN [customer_master] B ON A.client = B.Customer_id
                   INNER JOIN [account_ledger] C ON B.customer_name_EN = C.ledger_name
                   WHERE A.client <> 10

                   ")
            ' Held sales invoices are matched by voucher_no to hold_no in
            ' holded_Sales_invoice_old. Each takes the ledger whose name equals that table's
            ' Cutomer value. Only Sales Invoice rows whose client is still NULL change, so rows
            ' already holding a value, including those set to Cash A/c above, stay as they are.
            obj.gettable("
  
                      UPDATE A
                      SET A.client = C.id
                      FROM [holded_Sales_invoice]A 
                      inner join [holded_Sales_invoice_old]B on a.voucher_no=b.hold_no 
                      inner join account_ledger c on b.Cutomer=c.ledger_name 
                      WHERE voucher_type='Sales Invoice' and client is null

                   ")

        End If
    End Sub
End Class
