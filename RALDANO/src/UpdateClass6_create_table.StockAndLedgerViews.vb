' Builds SQL Server reporting views for stock, profit and client and bank ledgers by putting a
' CREATE or ALTER VIEW statement into strSQL and running it through obj_new. Each method first
' runs a catalog query through obj.gettable and reads the row count from obj.dt to decide whether
' the view already exists. product_master_quick_search and bankDetail_view only create a missing
' view, while the other methods switch to ALTER so a rerun replaces the definition. The views read
' each other: STOCK reads product_master_quick_search, stock_rpt reads STOCK, and profit reads
' both, so they must be built in that order.
Imports System.Data.SqlClient

Partial Public Class UpdateClass6_create_table
    ''' <summary>
    ''' Creates the per-unit product lookup that STOCK and profit join against; an existing view is
    ''' left untouched.
    ''' </summary>
    Sub product_master_quick_search()

        ' Any column row under this name counts as existing, so a changed definition below never
        ' reaches a database that already has the view.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'product_master_quick_search'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' There is one row per product_items row. The inner joins drop items with no product
            ' master row and products whose category has no Category_master row. The four
            ' tax_master joins are outer joins, so a category with no matching tax id gives a NULL
            ' rate instead of losing the row. exp_date is always NULL here.
            strSQL = "
create VIEW [dbo].[product_master_quick_search]
                    AS
                    SELECT        pm.company, pm.branch, pm.ProductId, pm.code, pi.itemId, pi.barcode, pm.product_name_EN, pm.product_name_AR, pm.category, pm.batch_no, pi.unit, pi.conversion, pm.min_stock, pm.max_stock, pi.cost, pi.sale_price, 
                                             NULL AS exp_date, pm.status, pm.tax_status, pm.store AS warehouse, [location], pi.wholesale_price, pi.discount, pi.disc_type, pm.taxExemption, c.category_nameEN AS category_en, c.category_nameAR AS category_ar, pi.mode, 
                                             t_default.tax_percentage AS vat_cgst_rate, t_cgst.tax_percentage AS sgst_rate, t_igst.tax_percentage AS igst_rate, t_cess.tax_percentage AS cess_rate ,[size] ,[color],item_type
                    FROM            Product_master AS pm INNER JOIN
                                             product_items AS pi ON pm.ProductId = pi.ProductId INNER JOIN
                                             Category_master AS c ON pm.category = c.id LEFT OUTER JOIN
                                             tax_master AS t_default ON c.vat_cgst_tax_id = t_default.id LEFT OUTER JOIN
                                             tax_master AS t_cgst ON c.sgst_tax_id = t_cgst.id LEFT OUTER JOIN
                                             tax_master AS t_igst ON c.igst_tax_id = t_igst.id LEFT OUTER JOIN
                                             tax_master AS t_cess ON c.cess_tax_id = t_cess.id
                         "
            ' Unlike the other view methods, this one does not call InitializeConnection before
            ' using obj_new.
            obj_new.CommandText = strSQL
            ' A failed create leaves the view missing and shows a message, and STOCK and profit,
            ' which read it, cannot be created either.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("product_master_quick_search: " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Gives one row per row of product_master_quick_search, outer-joined to seven totals grouped
    ''' by itemid, company and branch: opening stock, purchases, purchase returns, sales, sales
    ''' returns, damage and Stock_Maintanance. A source row is counted when no FinancialYear row is
    ''' flagged current, when its financial_year is null or 0, or when it falls in a current year
    ''' whose company and branch match, with a null on either side matching anything. A total whose
    ''' company or branch is null joins to product rows of every company or branch.
    ''' </summary>
    Sub STOCK()
        ' Runs before the sys.views check, unlike product_master_quick_search, which uses obj_new
        ' without it.
        InitializeConnection()

        Dim commandType As String = "CREATE" ' Default to CREATE

        ' Check if the view already exists
        obj.gettable("select * from sys.views where name = 'STOCK'")
        ' ALTER replaces the definition in place, so calling the method again updates STOCK
        ' instead of failing on a name that already exists.
        If obj.dt.Rows.Count > 0 Then
            commandType = "ALTER" ' If the view exists, use ALTER
        End If

        ' CurrentStock is opening + purchases + sales returns + maintenance − sales − purchase
        ' returns − damage, with a missing total taken as 0. With 10, 50, 2, 3, 30, 5 and 1 that
        ' gives 29. AvgCost is net opening-plus-purchase value over net quantity when both are
        ' positive: 10 units worth 100 plus 40 worth 500 gives 600/50 = 12. Otherwise it is
        ' pm.cost if positive, else the same ratio if only the quantity is positive, else 0.
        ' Opening value uses amount when nonzero, else qty × price − item_discount.
        strSQL = "
" & commandType & " VIEW [dbo].[STOCK]
AS
SELECT 
    pm.[company],
    pm.[branch],
    pm.ProductId, 
    pm.code, 
    pm.itemId, 
    pm.barcode, 
    pm.product_name_EN, 
    pm.product_name_AR, 
    pm.category, 
    pm.category_en, 
    pm.category_ar, 
    pm.unit, 
    pm.conversion, 
    pm.min_stock, 
    pm.max_stock, 
    pm.cost, 
    pm.sale_price, 
    pm.warehouse, 
    pm.mode, 
    ISNULL(os.qty, 0) AS OpeningQty, 
    ISNULL(p.qty, 0) AS PurchaseQty, 
    ISNULL(pr.qty, 0) AS PurchaseReturnQty, 
    ISNULL(s.qty, 0) AS SalesQty, 
    ISNULL(sr.qty, 0) AS SalesReturnQty, 
    ISNULL(d.qty, 0) AS DamageQty, 
    ISNULL(sm.qty, 0) AS StockMaintenanceQty, 
    ISNULL(os.qty, 0) + ISNULL(p.qty, 0) + ISNULL(sr.qty, 0) - ISNULL(s.qty, 0) - ISNULL(pr.qty, 0) - ISNULL(d.qty, 0) + ISNULL(sm.qty, 0) AS CurrentStock, 
    ISNULL(p.qty, 0) - ISNULL(pr.qty, 0) AS NetPurchaseQty, 
    ISNULL(p.value, 0) - ISNULL(pr.value, 0) AS NetPurchaseValue, 
    CASE 
        WHEN (ISNULL(os.qty, 0) + ISNULL(p.qty, 0) - ISNULL(pr.qty, 0)) > 0 
             AND (ISNULL(os.value, 0) + ISNULL(p.value, 0) - ISNULL(pr.value, 0)) > 0 
        THEN (ISNULL(os.value, 0) + ISNULL(p.value, 0) - ISNULL(pr.value, 0)) / (ISNULL(os.qty, 0) + ISNULL(p.qty, 0) - ISNULL(pr.qty, 0)) 
        WHEN ISNULL(pm.cost, 0) > 0 
        THEN ISNULL(pm.cost, 0) 
        WHEN (ISNULL(os.qty, 0) + ISNULL(p.qty, 0) - ISNULL(pr.qty, 0)) > 0 
        THEN (ISNULL(os.value, 0) + ISNULL(p.value, 0) - ISNULL(pr.value, 0)) / (ISNULL(os.qty, 0) + ISNULL(p.qty, 0) - ISNULL(pr.qty, 0)) 
        ELSE 0 
    END AS AvgCost, 
    (ISNULL(os.qty, 0) + ISNULL(p.qty, 0) + ISNULL(sr.qty, 0) - ISNULL(s.qty, 0) - ISNULL(pr.qty, 0) - ISNULL(d.qty, 0) + ISNULL(sm.qty, 0)) * 
    CASE 
        WHEN (ISNULL(os.qty, 0) + ISNULL(p.qty, 0) - ISNULL(pr.qty, 0)) > 0 
             AND (ISNULL(os.value, 0) + ISNULL(p.value, 0) - ISNULL(pr.value, 0)) > 0 
        THEN (ISNULL(os.value, 0) + ISNULL(p.value, 0) - ISNULL(pr.value, 0)) / (ISNULL(os.qty, 0) + ISNULL(p.qty, 0) - ISNULL(pr.qty, 0)) 
        WHEN ISNULL(pm.cost, 0) > 0 
        THEN ISNULL(pm.cost, 0) 
        WHEN (ISNULL(os.qty, 0) + ISNULL(p.qty, 0) - ISNULL(pr.qty, 0)) > 0 
        THEN (ISNULL(os.value, 0) + ISNULL(p.value, 0) - ISNULL(pr.value, 0)) / (ISNULL(os.qty, 0) + ISNULL(p.qty, 0) - ISNULL(pr.qty, 0)) 
        ELSE 0 
    END AS StockValue_AvgCost
FROM product_master_quick_search AS pm 
LEFT OUTER JOIN (
    SELECT t.[itemid], t.[company], t.[branch], SUM(t.qty) AS qty, 
           SUM(CASE WHEN ISNULL(t.amount, 0) <> 0 THEN t.amount ELSE (ISNULL(t.qty, 0) * ISNULL(t.price, 0) - ISNULL(t.item_discount, 0)) END) AS value
    FROM opening_stock_transaction t
    WHERE (
        NOT EXISTS (SELECT 1 FROM [dbo].[FinancialYear] fy WHERE ISNULL(fy.[current_year], 0) = 1)
        OR ISNULL(t.[financial_year], 0) = 0
        OR t.[financial_year] IN (
            SELECT fy.[id] FROM [dbo].[FinancialYear] fy
            WHERE ISNULL(fy.[current_year], 0) = 1
              AND (fy.[company] IS NULL OR t.[company] IS NULL OR fy.[company] = t.[company])
              AND (fy.[branch] IS NULL OR t.[branch] IS NULL OR fy.[branch] = t.[branch])
        )
    )
    GROUP BY t.[itemid], t.[company], t.[branch]
) AS os ON pm.[itemid] = os.[itemid] AND (os.company = pm.company OR os.company IS NULL) AND (os.branch = pm.branch OR os.branch IS NULL)
LEFT OUTER JOIN (
    SELECT t.[itemid], t.[company], t.[branch], SUM(t.qty) AS qty, SUM(t.qty * t.price - ISNULL(t.item_discount, 0)) AS value
    FROM purchase_transaction t
    WHERE (
        NOT EXISTS (SELECT 1 FROM [dbo].[FinancialYear] fy WHERE ISNULL(fy.[current_year], 0) = 1)
        OR ISNULL(t.[financial_year], 0) = 0
        OR t.[financial_year] IN (
            SELECT fy.[id] FROM [dbo].[FinancialYear] fy
            WHERE ISNULL(fy.[current_year], 0) = 1
              AND (fy.[company] IS NULL OR t.[company] IS NULL OR fy.[company] = t.[company])
              AND (fy.[branch] IS NULL OR t.[branch] IS NULL OR fy.[branch] = t.[branch])
        )
    )
    GROUP BY t.[itemid], t.[company], t.[branch]
) AS p ON pm.[itemid] = p.[itemid] AND (p.company = pm.company OR p.company IS NULL) AND (p.branch = pm.branch OR p.branch IS NULL)
LEFT OUTER JOIN (
    SELECT t.[itemid], t.[company], t.[branch], SUM(t.qty) AS qty, SUM(t.qty * t.price - ISNULL(t.item_discount, 0)) AS value
    FROM purchase_transaction_return t
    WHERE (
        NOT EXISTS (SELECT 1 FROM [dbo].[FinancialYear] fy WHERE ISNULL(fy.[current_year], 0) = 1)
        OR ISNULL(t.[financial_year], 0) = 0
        OR t.[financial_year] IN (
            SELECT fy.[id] FROM [dbo].[FinancialYear] fy
            WHERE ISNULL(fy.[current_year], 0) = 1
              AND (fy.[company] IS NULL OR t.[company] IS NULL OR fy.[company] = t.[company])
              AND (fy.[branch] IS NULL OR t.[branch] IS NULL OR fy.[branch] = t.[branch])
        )
    )
    GROUP BY t.[itemid], t.[company], t.[branch]
) AS pr ON pm.[itemid] = pr.[itemid] AND (pr.company = pm.company OR pr.company IS NULL) AND (pr.branch = pm.branch OR pr.branch IS NULL)
LEFT OUTER JOIN (
    SELECT t.[itemid], t.[company], t.[branch], SUM(t.qty) AS qty
    FROM Sales_transaction t
    WHERE (
        NOT EXISTS (SELECT 1 FROM [dbo].[FinancialYear] fy WHERE ISNULL(fy.[current_year], 0) = 1)
        OR ISNULL(t.[financial_year], 0) = 0
        OR t.[financial_year] IN (
            SELECT fy.[id] FROM [dbo].[FinancialYear] fy
            WHERE ISNULL(fy.[current_year], 0) = 1
              AND (fy.[company] IS NULL OR t.[company] IS NULL OR fy.[company] = t.[company])
              AND (fy.[branch] IS NULL OR t.[branch] IS NULL OR fy.[branch] = t.[branch])
        )
    )
    GROUP BY t.[itemid], t.[company], t.[branch]
) AS s ON pm.[itemid] = s.[itemid] AND (s.company = pm.company OR s.company IS NULL) AND (s.branch = pm.branch OR s.branch IS NULL)
LEFT OUTER JOIN (
    SELECT t.[itemid], t.[company], t.[branch], SUM(t.qty) AS qty
    FROM Sales_transaction_return t
    WHERE (
        NOT EXISTS (SELECT 1 FROM [dbo].[FinancialYear] fy WHERE ISNULL(fy.[current_year], 0) = 1)
        OR ISNULL(t.[financial_year], 0) = 0
        OR t.[financial_year] IN (
            SELECT fy.[id] FROM [dbo].[FinancialYear] fy
            WHERE ISNULL(fy.[current_year], 0) = 1
              AND (fy.[company] IS NULL OR t.[company] IS NULL OR fy.[company] = t.[company])
              AND (fy.[branch] IS NULL OR t.[branch] IS NULL OR fy.[branch] = t.[branch])
        )
    )
    GROUP BY t.[itemid], t.[company], t.[branch]
) AS sr ON pm.[itemid] = sr.[itemid] AND (sr.company = pm.company OR sr.company IS NULL) AND (sr.branch = pm.branch OR sr.branch IS NULL)
LEFT OUTER JOIN (
    SELECT t.[itemid], t.[company], t.[branch], SUM(t.qty) AS qty
    FROM damage_transaction t
    WHERE (
        NOT EXISTS (SELECT 1 FROM [dbo].[FinancialYear] fy WHERE ISNULL(fy.[current_year], 0) = 1)
        OR ISNULL(t.[financial_year], 0) = 0
        OR t.[financial_year] IN (
            SELECT fy.[id] FROM [dbo].[FinancialYear] fy
            WHERE ISNULL(fy.[current_year], 0) = 1
              AND (fy.[company] IS NULL OR t.[company] IS NULL OR fy.[company] = t.[company])
              AND (fy.[branch] IS NULL OR t.[branch] IS NULL OR fy.[branch] = t.[branch])
        )
    )
    GROUP BY t.[itemid], t.[company], t.[branch]
) AS d ON pm.[itemid] = d.[itemid] AND (d.company = pm.company OR d.company IS NULL) AND (d.branch = pm.branch OR d.branch IS NULL)
LEFT OUTER JOIN (
    SELECT t.[itemid], t.[company], t.[branch], SUM(t.qty) AS qty
    FROM Stock_Maintanance t
    WHERE (
        NOT EXISTS (SELECT 1 FROM [dbo].[FinancialYear] fy WHERE ISNULL(fy.[current_year], 0) = 1)
        OR ISNULL(t.[financial_year], 0) = 0
        OR t.[financial_year] IN (
            SELECT fy.[id] FROM [dbo].[FinancialYear] fy
            WHERE ISNULL(fy.[current_year], 0) = 1
              AND (fy.[company] IS NULL OR t.[company] IS NULL OR fy.[company] = t.[company])
              AND (fy.[branch] IS NULL OR t.[branch] IS NULL OR fy.[branch] = t.[branch])
        )
    )
    GROUP BY t.[itemid], t.[company], t.[branch]
) AS sm ON pm.[itemid] = sm.[itemid] AND (sm.company = pm.company OR sm.company IS NULL) AND (sm.branch = pm.branch OR sm.branch IS NULL);
"

        ' Execute SQL command
        obj_new.CommandText = strSQL
        ' If the ALTER fails, the old STOCK definition stays in force; on a first run nothing is
        ' created, and stock_rpt and profit cannot be built on it.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("STOCK: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rolls STOCK up to one row per ProductId, so a product sold in several units gets a single
    ''' line counted in base units.
    ''' </summary>
    Sub stock_rpt()
        InitializeConnection()

        Dim commandType As String = "CREATE" ' Default to CREATE

        ' Check if the view already exists
        obj.gettable("select * from sys.views where name = 'stock_rpt'")
        If obj.dt.Rows.Count > 0 Then
            commandType = "ALTER" ' If the view exists, use ALTER
        End If

        ' Each quantity is multiplied by its unit row's conversion (1 when null) before summing,
        ' then rounded to an INT. For 20 in the base unit and 2 boxes of conversion 12, TotalStock
        ' is 44. Barcode and unit come from the 'Base Unit' row, and cost and sale price fall back
        ' to the maximum over all rows when there is none. AvgCost is TotalCost over that base
        ' quantity; NULLIF makes it NULL rather than dividing by zero. TotalSalesValue uses each
        ' row's own sale_price times its unconverted CurrentStock.
        strSQL = "
" & commandType & " VIEW [dbo].[stock_rpt]
AS
SELECT 
    MAX(company) AS company, 
    MAX(branch) AS branch, 
    MAX(warehouse) AS warehouse,
    ProductId, 
    MAX(code) AS code, 
    MAX(CASE WHEN mode = 'Base Unit' THEN barcode END) AS barcode, 
    MAX(product_name_EN) AS product_name_EN, 
    MAX(product_name_AR) AS product_name_AR, 
    MAX(category_en) AS category_en, 
    MAX(category_ar) AS category_ar, 
    MAX(CASE WHEN mode = 'Base Unit' THEN unit END) AS unit, 
    MAX(mode) AS mode,
    MAX(CASE WHEN mode <> 'Base Unit' THEN conversion END) AS Conversion, 
    MAX(ISNULL(min_stock, 0)) AS min_stock,
    MAX(ISNULL(max_stock, 0)) AS max_stock,
    ISNULL(MAX(CASE WHEN mode = 'Base Unit' THEN cost END), MAX(cost)) AS cost,
    ISNULL(MAX(CASE WHEN mode = 'Base Unit' THEN sale_price END), MAX(sale_price)) AS sale_price, 
    CAST(ROUND(SUM(ISNULL(OpeningQty, 0) * ISNULL(conversion, 1)), 0) AS INT) AS OpeningQty, 
    CAST(ROUND(SUM(ISNULL(PurchaseQty, 0) * ISNULL(conversion, 1)), 0) AS INT) AS PurchaseQty, 
    CAST(ROUND(SUM(ISNULL(PurchaseReturnQty, 0) * ISNULL(conversion, 1)), 0) AS INT) AS PurchaseReturnQty, 
    CAST(ROUND(SUM(ISNULL(SalesQty, 0) * ISNULL(conversion, 1)), 0) AS INT) AS SalesQty, 
    CAST(ROUND(SUM(ISNULL(SalesReturnQty, 0) * ISNULL(conversion, 1)), 0) AS INT) AS SalesReturnQty, 
    CAST(ROUND(SUM(ISNULL(DamageQty, 0) * ISNULL(conversion, 1)), 0) AS INT) AS DamageQty, 
    CAST(ROUND(SUM(ISNULL(StockMaintenanceQty, 0) * ISNULL(conversion, 1)), 0) AS INT) AS StockMaintenanceQty, 
    CAST(ROUND(SUM(ISNULL(CurrentStock, 0) * ISNULL(conversion, 1)), 0) AS INT) AS TotalStock, 
    CAST(SUM(ISNULL(StockValue_AvgCost, 0)) / NULLIF(SUM(ISNULL(CurrentStock, 0) * ISNULL(conversion, 1)), 0) AS DECIMAL(18, 3)) AS AvgCost, 
    SUM(ISNULL(StockValue_AvgCost, 0)) AS TotalCost, 
    SUM(ISNULL(sale_price, 0) * ISNULL(CurrentStock, 0)) AS TotalSalesValue, 
    SUM(ISNULL(sale_price, 0) * ISNULL(CurrentStock, 0)) - SUM(ISNULL(StockValue_AvgCost, 0)) AS Profit
FROM STOCK
GROUP BY ProductId;
"

        ' Execute SQL command
        obj_new.CommandText = strSQL
        ' Unlike STOCK, an error here shows no message, so a missing STOCK view leaves stock_rpt
        ' absent without any notice.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Defines profit per sales voucher line and item, netting sales returns against sales so that
    ''' summing the view over any period gives net figures.
    ''' </summary>
    Sub profit()
        InitializeConnection()

        Dim commandType As String = "CREATE" ' Default to CREATE

        ' Check if the view already exists
        obj.gettable("select * from sys.views where name = 'profit'")
        If obj.dt.Rows.Count > 0 Then
            commandType = "ALTER" ' If the view exists, use ALTER
        End If

        ' The invoice discount is spread over lines by their share of sub_total: a discount of 10
        ' on a sub_total of 200 gives a line of amount 50 a share of 2.5. Cost is STOCK's AvgCost
        ' unless it is null or 0, then the product's cost. At price 15, cost 12, qty 4 and
        ' item_discount 2, ProfitBeforeDiscount is 10 and Profit is 7.5. Return lines run through
        ' the same formulas multiplied by −1. The outer GROUP BY sums repeated lines of one item
        ' within a voucher.
        strSQL = "
" & commandType & " VIEW [dbo].[profit]
AS
SELECT 
    company,
    branch,
    voucher_no,
    voucher_type,
    itemId, 
    barcode,
    product_name_EN, 
    product_name_AR, 
    category_en, 
    category_ar, 
    username, 
    [date], 
    financial_year,
    SUM(discount) AS discount,
    SUM(QtySold) AS NetQtySold, 
    SUM(SalesAmount) AS NetSalesAmount, 
    SUM(ProfitBeforeDiscount) AS ProfitBeforeDiscount,
    SUM(Profit) AS NetProfit
FROM (
    SELECT 
        I.company,
        I.branch,
        I.voucher_no,
        I.voucher_type_id AS voucher_type,
        T.itemid AS itemId, 
        P.barcode, 
        P.product_name_EN, 
        P.product_name_AR, 
        P.category_en, 
        P.category_ar, 
        I.username, 
        I.[date], 
        I.financial_year,
        ISNULL(I.discount, 0) * CASE WHEN ISNULL(I.sub_total, 0) > 0 THEN (T.amount / I.sub_total) ELSE 0 END AS discount,
        T.qty AS QtySold, 
        T.amount AS SalesAmount, 
        (T.price - ISNULL(NULLIF(S.AvgCost, 0), P.cost)) * T.qty - T.item_discount AS ProfitBeforeDiscount,
        ((T.price - ISNULL(NULLIF(S.AvgCost, 0), P.cost)) * T.qty - T.item_discount) - (ISNULL(I.discount, 0) * CASE WHEN ISNULL(I.sub_total, 0) > 0 THEN (T.amount / I.sub_total) ELSE 0 END) AS Profit
    FROM Sales_invoice AS I 
    INNER JOIN Sales_transaction AS T ON I.voucher_no = T.voucher_no AND (T.company = I.company OR T.company IS NULL) AND (T.branch = I.branch OR T.branch IS NULL)
    INNER JOIN product_master_quick_search AS P ON T.itemid = P.itemId AND (P.company = I.company OR P.company IS NULL) AND (P.branch = I.branch OR P.branch IS NULL)
    LEFT OUTER JOIN STOCK AS S ON T.itemid = S.itemId AND (S.company = I.company OR S.company IS NULL) AND (S.branch = I.branch OR S.branch IS NULL)
    
    UNION ALL
    
    SELECT 
        R.company,
        R.branch,
        R.voucher_no,
        R.voucher_type_id AS voucher_type,
        TR.itemid AS itemId, 
        P.barcode, 
        P.product_name_EN, 
        P.product_name_AR, 
        P.category_en, 
        P.category_ar, 
        R.username, 
        R.[date], 
        R.financial_year,
        (ISNULL(R.discount, 0) * CASE WHEN ISNULL(R.sub_total, 0) > 0 THEN (TR.amount / R.sub_total) ELSE 0 END) * -1 AS discount,
        TR.qty * -1 AS QtySold, 
        TR.amount * -1 AS SalesAmount, 
        ((TR.price - ISNULL(NULLIF(S.AvgCost, 0), P.cost)) * TR.qty - TR.item_discount) * -1 AS ProfitBeforeDiscount,
        (((TR.price - ISNULL(NULLIF(S.AvgCost, 0), P.cost)) * TR.qty - TR.item_discount) - (ISNULL(R.discount, 0) * CASE WHEN ISNULL(R.sub_total, 0) > 0 THEN (TR.amount / R.sub_total) ELSE 0 END)) * -1 AS Profit
    FROM Sales_Return AS R 
    INNER JOIN Sales_transaction_return AS TR ON R.voucher_no = TR.voucher_no AND (TR.company = R.company OR TR.company IS NULL) AND (TR.branch = R.branch OR TR.branch IS NULL)
    INNER JOIN product_master_quick_search AS P ON TR.itemid = P.itemId AND (P.company = R.company OR P.company IS NULL) AND (P.branch = R.branch OR P.branch IS NULL)
    LEFT OUTER JOIN STOCK AS S ON TR.itemid = S.itemId AND (S.company = R.company OR S.company IS NULL) AND (S.branch = R.branch OR S.branch IS NULL)
) AS ConsolidatedProfit
GROUP BY 
    company,
    branch,
    voucher_no,
    voucher_type,
    itemId, 
    barcode, 
    product_name_EN, 
    product_name_AR, 
    category_en, 
    category_ar, 
    username, 
    [date],
    financial_year;
"

        ' Execute SQL command
        obj_new.CommandText = strSQL
        ' This needs both product_master_quick_search and STOCK to exist already; if either is
        ' missing the statement fails without a message.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Produces a running-balance statement for every ledger under Sundry Debtors or Sundry
    ''' Creditors, one row per source document and ledger.
    ''' </summary>
    Sub Client_ledger_account()
        InitializeConnection()

        Dim commandType As String = "CREATE" ' Default to CREATE

        ' Check if the view already exists
        obj.gettable("SELECT * FROM sys.views WHERE name = 'Client_ledger_account'")
        ' The Nothing guard lets the method go on to CREATE when obj.gettable leaves no table,
        ' where STOCK and stock_rpt would throw on obj.dt.Rows.
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
            commandType = "ALTER" ' If the view exists, use ALTER
        End If

        ' BaseData takes the journal lines joined to their voucher type with opening_balance set
        ' to 0, plus lines with a positive opening_balance labelled as opening balance, which keep
        ' their debit and credit as well. AggregatedData sums these per company, branch,
        ' entry_from, entry_from_no and ledger id, rounded to 2 places. Balance is a running sum
        ' per company and ledger, across all branches, ordered by date, time, entry_from_no and
        ' voucher_no. For debtors this is opening + debit − credit, so opening 100, then debit 50,
        ' then credit 30 gives balances 100, 150 and 120. For creditors credit and debit swap
        ' places.
        strSQL = "
" & commandType & " VIEW [dbo].[Client_ledger_account]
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
    GROUP BY company, branch, entry_from, entry_from_no,id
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

        ' Execute SQL command
        obj_new.CommandText = strSQL
        ' The window function and CTE need a server that accepts them inside a view; if the
        ' statement fails, the error is dropped and the old view, if any, stays.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Exposes only top-level account groups, those with no parent_group.
    ''' </summary>
    Sub account_group_view()
        InitializeConnection()

        Dim commandType As String = "CREATE" ' Default to CREATE

        ' Check if the view already exists
        obj.gettable("SELECT * FROM sys.views WHERE name = 'account_group_view'")
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
            commandType = "ALTER" ' If the view exists, use ALTER
        End If

        ' Nested groups never appear here; a group under any parent is filtered out by the null
        ' test.
        strSQL = "
" & commandType & " VIEW [dbo].[account_group_view]
AS
SELECT        Id, company, account_group_name, account_group_name_ar, alias, parent_group, nature_of_group, recordType, username, editeddate, date
FROM            dbo.account_group
WHERE        (parent_group IS NULL)
                         "

        ' Execute SQL command
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Exposes every account_ledger row with a fixed column list, so a column dropped from the
    ''' table makes the statement fail and the error is dropped.
    ''' </summary>
    Sub account_ledger_view()
        InitializeConnection()

        Dim commandType As String = "CREATE" ' Default to CREATE

        ' Check if the view already exists
        obj.gettable("SELECT * FROM sys.views WHERE name = 'account_ledger_view'")
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
            commandType = "ALTER" ' If the view exists, use ALTER
        End If

        strSQL = "
" & commandType & " VIEW [dbo].[account_ledger_view]AS SELECT Id, company, branch, ledger_name, ledger_name_ar, alias, parent_group, tax_no, cr_no, license_no, Lan_no, Mob_no, country, state, cityName, StreetName, Additional_StreetName, building_no, PlotIdentification, 
                         CitySubdivisionName, pincode, district, email, back_ac_number, bank_ac_holder_name, bank_name, ibanNumber, bank_branch, recordType, username, editeddate, date, status
FROM            dbo.account_ledger
                         "

        ' Execute SQL command
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates a view of ledgers filed directly under the group named 'Bank Accounts', with their
    ''' bank account fields; an existing view is left as it is.
    ''' </summary>
    Sub bankDetail_view()
        ' As in product_master_quick_search, any column row under this name means the view exists,
        ' so later changes to its text are never applied by this method.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'bankDetail_view'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Only ledgers whose own parent_group is the 'Bank Accounts' group are included; a
            ' ledger in a subgroup of it is not, because there is only one join to account_group.
            strSQL = "
CREATE VIEW [dbo].[bankDetail_view]
AS
SELECT a.[Id]
      ,a.[company]
      ,a.[branch], [ledger_name],[ledger_name_ar] ,[back_ac_number] ,[bank_ac_holder_name]  ,[bank_name] ,[ibanNumber]      ,[SWIFTBIC],[bank_branch] FROM [account_ledger]A
        INNER JOIN [account_group] B 
            ON A.parent_group = B.ID WHERE b.[account_group_name]='Bank Accounts'
                         "

            ' This method calls no InitializeConnection either, so it uses obj_new in whatever
            ' state earlier calls left it.
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
