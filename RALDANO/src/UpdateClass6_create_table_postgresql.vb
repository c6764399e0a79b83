''' <summary>
''' Startup schema routine for an existing PostgreSQL company database. It creates or replaces the
''' reporting views and adds the settings, printing, restaurant-order, vehicle and payment tables
''' with their default rows. Every statement is written to be rerun, using CREATE OR REPLACE, IF NOT
''' EXISTS, ON CONFLICT DO NOTHING or NOT EXISTS guards, so calling it on every start leaves
''' existing data in place.
''' </summary>
Public Class UpdateClass6_create_table_postgresql

    ''' <summary>
    ''' One connection helper serves every statement in this class. Each method hands it the whole
    ''' SQL text through execon.
    ''' </summary>
    Private ReadOnly obj_pg As New Class_postgresqlConnection
    ''' <summary>
    ''' This is a shared buffer. Each method overwrites it just before execution, so calls on one
    ''' instance must not overlap or one method could execute another's SQL.
    ''' </summary>
    Dim strSQL As String


    ''' <summary>
    ''' Runs every step in a fixed order. Later views select from earlier ones, so the order
    ''' matters. Each step catches its own failure, so one failed view never stops the steps after
    ''' it.
    ''' </summary>
    Public Sub Table_Updation6_postgresql()

        ' This comes first because stock selects from product_master_quick_search, and profit
        ' selects from both views.
        product_master_quick_search()
        ' This must run after product_master_quick_search and before stock_rpt and profit, which
        ' read this view.
        STOCK()
        ' stock_rpt reads only the stock view, so it has to follow STOCK. On a database where
        ' stock could not be built, this step fails inside its own Try and is attempted again on
        ' the next call, once stock exists. No other step in this sequence reads stock_rpt, so
        ' moving it later would not break a dependency.
        stock_rpt()
        ' profit reads product_master_quick_search for names and the stock view for AvgCost, but
        ' not stock_rpt, so it only has to follow STOCK. Because it reads the per-item stock view,
        ' each line is costed with the AvgCost of its own unit row, not with the product-level
        ' average that stock_rpt works out.
        profit()
        ' From here through TrialBalance_view, each step reads base tables only, and none reads a
        ' view built earlier in this method, so their order among themselves carries no
        ' dependency. Client_ledger_account needs journal_entry, account_ledger, account_group and
        ' voucher_type_master to exist with the columns it names. If any of them is absent, only
        ' this view fails.
        Client_ledger_account()
        ' account_group_view is a rename of account_group columns, filtered to rows without a
        ' parent. No other step reads it, so a failure here affects only queries on this view.
        account_group_view()
        ' account_ledger_view, bankDetail_view and client_details_view all read account_ledger but
        ' filter it differently. The first keeps every ledger. The second keeps only ledgers
        ' directly under 'Bank Accounts'. The third keeps every ledger whose parent group row
        ' exists.
        account_ledger_view()
        ' bankDetail_view exposes the bank columns under the same aliases as account_ledger_view
        ' (back_ac_number, bank_ac_holder_name, ibanNumber, bank_branch), so a query written
        ' against one reads the same names from the other.
        bankDetail_view()
        ' client_details_view resolves country, state and city names through lookup tables.
        ' Company_details_view takes state and city from branch_profile text columns instead, and
        ' only its country comes from country_master.
        client_details_view()
        ' Company_details_view needs branch_profile and company_profile and reads none of the
        ' ledger views above, so its outcome is independent of theirs.
        Company_details_view()
        ' day_book and voucher_payment_details read the same four payment-detail tables. day_book
        ' joins payment types on id alone and adds date, time and user from the document header.
        ' voucher_payment_details also requires the payment type's company to match and takes
        ' nothing from the header.
        day_book()
        ' journal_entry_master_view rebuilds double entries from documents, matching counter
        ' ledgers by name. journal_entry_view summarises journal_entry rows per voucher. Neither
        ' reads the other, so either can fail while the other still builds.
        journal_entry_master_view()
        ' journal_entry_view keeps only lines entered as their own voucher type, which is the same
        ' voucher_type_id = entry_from_id test that journal_entry_master_view applies to its
        ' journal section.
        journal_entry_view()
        ' tax_reports and transaction_report cover the same four document tables with the same
        ' invoice_mode labels. Only tax_reports adds expense vouchers and uses gross_amt, while
        ' transaction_report carries sub_total and discount instead.
        tax_reports()
        ' transaction_report has no joins at all, so it builds whenever the four document tables
        ' have the listed columns.
        transaction_report()
        ' TrialBalance_view uses LEFT JOINs only, so every journal_entry line reaches it, even
        ' when its ledger or group row is absent.
        TrialBalance_view()
        ' This view left-joins payment_terms, which only extended_tables_setup creates. On a
        ' database without that table, this view is created on a later run, after the table
        ' exists.
        voucher_invoice_view()
        ' voucher_payment_details, voucher_QRcode_view and voucher_transaction_view put text
        ' labels such as 'Sales Invoice' or 'Credit Note' in voucherName. voucher_invoice_view
        ' just above puts a voucher type id as text there instead, so the two kinds of voucherName
        ' cannot be compared directly.
        voucher_payment_details()
        ' voucher_QRcode_view reads qr_image from three document tables. Debit notes have no row
        ' in it.
        voucher_QRcode_view()
        ' voucher_transaction_view unions nine line tables. If any one of them lacks a listed
        ' column, only this view fails, and the settings steps below still run.
        voucher_transaction_view()
        ' This step runs after the views because it adds generated columns to voucher_type_master
        ' and seeds rows from it.
        voucherSettings_setup()
        ' This step runs last. None of the views above select from the tables it creates, except
        ' payment_terms.
        extended_tables_setup()

    End Sub

    ''' <summary>
    ''' Flat product lookup used by the stock and profit views. It returns one row per product_items
    ''' row (a sellable unit or barcode) for each branch link of its product.
    ''' </summary>
    Public Sub product_master_quick_search()
        ' Because the branch link is a LEFT JOIN, a product with no branch row still appears, with
        ' a null branch. A product linked to two branches appears twice. The columns company and
        ' company_name_id repeat the same value, as do branch and branch_name_id, so callers can
        ' use either name. tax_status is '3' when the product has a tax exemption, '1' when its
        ' category's default tax rate is above 0, and '2' otherwise. The exemption check wins even
        ' when a rate exists. A category without tax links gives rates of 0, not null. When the
        ' unit id has no unit_master row, unit shows the raw id as text. PostgreSQL's CREATE OR
        ' REPLACE VIEW only accepts new columns appended at the end, with existing names and types
        ' unchanged. Reordering, renaming or retyping a column here makes the statement fail. The
        ' dependent views stock and profit block such a change as well.
        strSQL = "
            CREATE OR REPLACE VIEW product_master_quick_search AS
            SELECT        
                pm.company_name_id AS company, 
                pmb.branch_profile_id AS branch,
                pm.company_name_id,
                pmb.branch_profile_id AS branch_name_id,
                pm.id AS ProductId, 
                pm.code, 
                pi.id AS itemId, 
                pi.barcode, 
                pm.product_name AS product_name_EN, 
                pm.product_name_ar AS product_name_AR, 
                pm.category_id AS category, 
                pm.batch_no, 
                COALESCE(u.unit_name, pi.unit_id::text) AS unit, 
                pi.conversion, 
                pm.min_stock, 
                pm.max_stock, 
                pi.cost, 
                pi.sale_price, 
                CAST(NULL AS DATE) AS exp_date, 
                pm.status, 
                CASE
                    WHEN pm.""taxExemption_id"" IS NOT NULL THEN '3'
                    WHEN COALESCE(t_default.""Tax_percentage""::numeric, 0) > 0 THEN '1'
                    ELSE '2'
                END AS tax_status,
                ''::text AS warehouse,
                ''::text AS location,
                pi.wholesale_price, 
                pi.discount, 
                COALESCE(pi.disc_type_id::text, 'Flat') AS disc_type, 
                pm.""taxExemption_id"" AS taxExemption, 
                c.category_name_en AS category_en, 
                c.category_name_ar AS category_ar, 
                pi.mode, 
                COALESCE(t_default.""Tax_percentage""::numeric, 0) AS vat_cgst_rate, 
                COALESCE(t_cgst.""Tax_percentage""::numeric, 0) AS sgst_rate, 
                COALESCE(t_igst.""Tax_percentage""::numeric, 0) AS igst_rate, 
                COALESCE(t_cess.""Tax_percentage""::numeric, 0) AS cess_rate,
                ''::text AS size,
                ''::text AS color,
                pm.item_type
            FROM 
                product_master AS pm
            INNER JOIN 
                product_items AS pi ON pm.id = pi.product_name_id
            LEFT OUTER JOIN 
                unit_master AS u ON pi.unit_id = u.id
            LEFT OUTER JOIN 
                product_master_branch_name AS pmb ON pm.id = pmb.product_master_id
            LEFT OUTER JOIN 
                category_master AS c ON pm.category_id = c.id
            LEFT OUTER JOIN 
                tax_master AS t_default ON c.vat_cgst_percentage_id = t_default.id
            LEFT OUTER JOIN 
                tax_master AS t_cgst ON c.sgst_percentage_id = t_cgst.id
            LEFT OUTER JOIN 
                tax_master AS t_igst ON c.igst_percentage_id = t_igst.id
            LEFT OUTER JOIN 
                tax_master AS t_cess ON c.cess_percentage_id = t_cess.id;
        "
        ' Any exception from execon is discarded. The old view, if any, stays in place and the
        ' caller moves on to the next step. The same pattern repeats in every method below.
        Try
            ' The statement is a single CREATE OR REPLACE VIEW, which PostgreSQL applies
            ' atomically. It either replaces the whole definition or leaves the old one untouched,
            ' so stock and profit never read a half-built view.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Per-item stock ledger built on product_master_quick_search. Each movement table is summed
    ''' per barcode_id, meaning the product_items id, and joined on itemId. An item with no
    ''' movements gets 0 in every quantity column.
    ''' </summary>
    Public Sub STOCK()
        ' Quantities are summed in whatever unit each line was entered in, and no conversion is
        ' applied here. CurrentStock is opening + purchases + sales returns − sales − purchase
        ' returns − damage + adjustments. Adjustments are added as they stand, so a negative
        ' adjustment lowers stock. For example, 10 + 20 + 1 − 8 − 2 − 1 + 3 gives 23. Movement
        ' sums are grouped by barcode_id only, with no company or branch condition, so every
        ' branch row of one item shows the same totals.
        strSQL = "
            CREATE OR REPLACE VIEW stock AS
            SELECT     
                pm.company,
                pm.branch,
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
                NULL::text AS warehouse,
                pm.mode,
                COALESCE(os.qty, 0) AS ""OpeningQty"",
                COALESCE(p.qty, 0) AS ""PurchaseQty"",
                COALESCE(pr.qty, 0) AS ""PurchaseReturnQty"",
                COALESCE(s.qty, 0) AS ""SalesQty"",
                COALESCE(sr.qty, 0) AS ""SalesReturnQty"", 
                COALESCE(d.qty, 0) AS ""DamageQty"",
                COALESCE(sm.qty, 0) AS ""StockMaintenanceQty"",
                COALESCE(os.qty, 0) + COALESCE(p.qty, 0) + COALESCE(sr.qty, 0) - COALESCE(s.qty, 0) - COALESCE(pr.qty, 0) - COALESCE(d.qty, 0) + COALESCE(sm.qty, 0) AS ""CurrentStock"", 
                COALESCE(p.qty, 0) - COALESCE(pr.qty, 0) AS ""NetPurchaseQty"",
                COALESCE(p.value, 0) - COALESCE(pr.value, 0) AS ""NetPurchaseValue"", 
                CASE 
                    WHEN (COALESCE(os.qty, 0) + COALESCE(p.qty, 0) - COALESCE(pr.qty, 0)) > 0 
                         AND (COALESCE(os.value, 0) + COALESCE(p.value, 0) - COALESCE(pr.value, 0)) > 0 
                    THEN (COALESCE(os.value, 0) + COALESCE(p.value, 0) - COALESCE(pr.value, 0)) / (COALESCE(os.qty, 0) + COALESCE(p.qty, 0) - COALESCE(pr.qty, 0)) 
                    WHEN COALESCE(pm.cost, 0) > 0 
                    THEN COALESCE(pm.cost, 0) 
                    ELSE 0 
                END AS ""AvgCost"", 
                (COALESCE(os.qty, 0) + COALESCE(p.qty, 0) + COALESCE(sr.qty, 0) - COALESCE(s.qty, 0) - COALESCE(pr.qty, 0) - COALESCE(d.qty, 0) + COALESCE(sm.qty, 0)) * 
                CASE 
                    WHEN (COALESCE(os.qty, 0) + COALESCE(p.qty, 0) - COALESCE(pr.qty, 0)) > 0 
                         AND (COALESCE(os.value, 0) + COALESCE(p.value, 0) - COALESCE(pr.value, 0)) > 0 
                    THEN (COALESCE(os.value, 0) + COALESCE(p.value, 0) - COALESCE(pr.value, 0)) / (COALESCE(os.qty, 0) + COALESCE(p.qty, 0) - COALESCE(pr.qty, 0)) 
                    WHEN COALESCE(pm.cost, 0) > 0 
                    THEN COALESCE(pm.cost, 0) 
                    ELSE 0 
                END AS ""StockValue_AvgCost""
            FROM product_master_quick_search AS pm
            LEFT OUTER JOIN (
                SELECT barcode_id, SUM(qty) AS qty, 
                       SUM(CASE WHEN COALESCE(total, 0) <> 0 THEN total ELSE (COALESCE(qty, 0) * COALESCE(price, 0) - COALESCE(item_discount, 0)) END) AS value
                FROM opening_stock_transaction
                GROUP BY barcode_id
            ) AS os ON pm.itemId = os.barcode_id
            LEFT OUTER JOIN (
                SELECT barcode_id, SUM(qty) AS qty, SUM(qty * price - COALESCE(item_discount, 0)) AS value
                FROM purchase_transaction
                GROUP BY barcode_id
            ) AS p ON pm.itemId = p.barcode_id
            LEFT OUTER JOIN (
                SELECT barcode_id, SUM(qty) AS qty, SUM(qty * price - COALESCE(item_discount, 0)) AS value
                FROM ""debitNote_transaction""
                GROUP BY barcode_id
            ) AS pr ON pm.itemId = pr.barcode_id
            LEFT OUTER JOIN (
                SELECT barcode_id, SUM(qty) AS qty
                FROM sales_transaction
                GROUP BY barcode_id
            ) AS s ON pm.itemId = s.barcode_id
            LEFT OUTER JOIN (
                SELECT barcode_id, SUM(qty) AS qty
                FROM sales_return_transaction
                GROUP BY barcode_id
            ) AS sr ON pm.itemId = sr.barcode_id
            LEFT OUTER JOIN (
                SELECT barcode_id, SUM(qty) AS qty
                FROM damage_transaction
                GROUP BY barcode_id
            ) AS d ON pm.itemId = d.barcode_id
            LEFT OUTER JOIN (
                SELECT barcode_id, SUM(qty) AS qty
                FROM stock_adjust_transaction
                GROUP BY barcode_id
            ) AS sm ON pm.itemId = sm.barcode_id;
        "
        ' AvgCost divides net purchase value (opening plus purchases minus purchase returns) by
        ' the matching net quantity, but only when both are above 0. Sales and returns never move
        ' it. For example, opening 10 worth 100, purchases 20 worth 240 and returns 2 worth 24
        ' give 316 / 28 ≈ 11.29. Otherwise it falls back to the item's cost, then to 0. Opening
        ' value uses the line total when non-zero, and purchases always use qty × price −
        ' item_discount. StockValue_AvgCost is then 23 × 11.29 ≈ 259.6.
        Try
            ' A failure here, for example when one of the seven movement tables is absent, leaves
            ' any earlier stock view in place. stock_rpt and profit then run against that older
            ' definition, or fail themselves if no stock view exists yet.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Product-level stock summary. It collapses every unit or barcode row of a product from the
    ''' stock view into one row.
    ''' </summary>
    Public Sub stock_rpt()
        ' Each row's quantities are turned into base units by multiplying by conversion, with a
        ' null conversion counted as 1, then summed and rounded to a whole number. For example, a
        ' base-unit row with CurrentStock 5 and a carton row with CurrentStock 2 and conversion 12
        ' give TotalStock 5 + 24 = 29, and a total of 2.5 would round to 3. barcode and unit come
        ' from the 'Base Unit' row. cost and sale_price prefer that row and otherwise take the
        ' highest value across rows. company and branch are MAX values, so a product linked to two
        ' branches reports the higher id.
        strSQL = "
            CREATE OR REPLACE VIEW stock_rpt AS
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
                MAX(CASE WHEN mode <> 'Base Unit' THEN conversion END) AS ""Conversion"",
                MAX(COALESCE(min_stock, 0)) AS min_stock,
                MAX(COALESCE(max_stock, 0)) AS max_stock,
                COALESCE(MAX(CASE WHEN mode = 'Base Unit' THEN cost END), MAX(cost)) AS cost,
                COALESCE(MAX(CASE WHEN mode = 'Base Unit' THEN sale_price END), MAX(sale_price)) AS sale_price,
                CAST(ROUND(SUM(COALESCE(""OpeningQty"", 0) * COALESCE(conversion, 1))::numeric, 0) AS INT) AS ""OpeningQty"",
                CAST(ROUND(SUM(COALESCE(""PurchaseQty"", 0) * COALESCE(conversion, 1))::numeric, 0) AS INT) AS ""PurchaseQty"",
                CAST(ROUND(SUM(COALESCE(""PurchaseReturnQty"", 0) * COALESCE(conversion, 1))::numeric, 0) AS INT) AS ""PurchaseReturnQty"",
                CAST(ROUND(SUM(COALESCE(""SalesQty"", 0) * COALESCE(conversion, 1))::numeric, 0) AS INT) AS ""SalesQty"",
                CAST(ROUND(SUM(COALESCE(""SalesReturnQty"", 0) * COALESCE(conversion, 1))::numeric, 0) AS INT) AS ""SalesReturnQty"",
                CAST(ROUND(SUM(COALESCE(""DamageQty"", 0) * COALESCE(conversion, 1))::numeric, 0) AS INT) AS ""DamageQty"",
                CAST(ROUND(SUM(COALESCE(""StockMaintenanceQty"", 0) * COALESCE(conversion, 1))::numeric, 0) AS INT) AS ""StockMaintenanceQty"",
                CAST(ROUND(SUM(COALESCE(""CurrentStock"", 0) * COALESCE(conversion, 1))::numeric, 0) AS INT) AS ""TotalStock"",
                CAST(SUM(COALESCE(""StockValue_AvgCost"", 0)) / NULLIF(SUM(COALESCE(""CurrentStock"", 0) * COALESCE(conversion, 1)), 0) AS DECIMAL(18, 3)) AS ""AvgCost"",
                SUM(COALESCE(""StockValue_AvgCost"", 0)) AS ""TotalCost"",
                SUM(COALESCE(sale_price, 0) * COALESCE(""CurrentStock"", 0)) AS ""TotalSalesValue"",
                SUM(COALESCE(sale_price, 0) * COALESCE(""CurrentStock"", 0)) - SUM(COALESCE(""StockValue_AvgCost"", 0)) AS ""Profit""
            FROM stock
            GROUP BY ProductId;
        "
        ' AvgCost here is total stock value divided by base-unit stock. NULLIF turns a zero base
        ' quantity into a null result instead of a division error. With the numbers above, a
        ' TotalCost of 290 over 29 base units gives 10.000. TotalSalesValue multiplies each row's
        ' own sale_price by its unconverted CurrentStock, so every unit row is priced in its own
        ' unit. Profit is that value minus TotalCost.
        Try
            ' stock_rpt is read by no other step in this class, so a failure here leaves only this
            ' summary on its previous definition.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sales profit per document line. Sales invoices count positive and sales returns are fully
    ''' negated, so summing any slice gives net profit.
    ''' </summary>
    Public Sub profit()
        ' The invoice-level discount is spread over lines by each line's share of sub_total. For
        ' example, a discount of 10, a sub_total of 200 and a line total of 50 give the line a
        ' discount of 2.5. When sub_total is null or not above 0, no line gets a share. Unit cost
        ' is the stock view's current AvgCost for the item. It falls back to the item's cost when
        ' AvgCost is 0 or null. Profit is measured against today's average, not the cost at the
        ' sale date, so it changes as new purchases arrive. ProfitBeforeDiscount is (price − cost)
        ' × qty − item_discount. For example, price 12, cost 8, qty 5 and item_discount 2 give 18.
        ' Profit then subtracts the spread discount: 18 − 2.5 = 15.5. A return line with the same
        ' numbers contributes −18 and −15.5. Lines are joined to product_master_quick_search with
        ' an INNER JOIN, so a line whose item has no product row is dropped. The outer GROUP BY
        ' merges lines of one document that share the same item and all the listed columns.
        strSQL = "
            CREATE OR REPLACE VIEW profit AS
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
                date, 
                SUM(discount) AS discount,
                SUM(""QtySold"") AS ""NetQtySold"", 
                SUM(""SalesAmount"") AS ""NetSalesAmount"", 
                SUM(""ProfitBeforeDiscount"") AS ""ProfitBeforeDiscount"",
                SUM(""Profit"") AS ""NetProfit""
            FROM (
                SELECT 
                    i.company_name_id AS company,
                    i.branch_name_id AS branch,
                    i.voucher_no,
                    i.voucher_type_id::text AS voucher_type,
                    t.barcode_id AS itemId, 
                    p.barcode, 
                    p.product_name_EN, 
                    p.product_name_AR, 
                    p.category_en, 
                    p.category_ar, 
                    i.username_id::text AS username, 
                    i.date, 
                    COALESCE(i.discount, 0) * CASE WHEN COALESCE(i.sub_total, 0) > 0 THEN (t.total / i.sub_total) ELSE 0 END AS discount,
                    t.qty AS ""QtySold"", 
                    t.total AS ""SalesAmount"", 
                    (t.price - COALESCE(NULLIF(s.""AvgCost"", 0), p.cost)) * t.qty - t.item_discount AS ""ProfitBeforeDiscount"",
                    ((t.price - COALESCE(NULLIF(s.""AvgCost"", 0), p.cost)) * t.qty - t.item_discount) - (COALESCE(i.discount, 0) * CASE WHEN COALESCE(i.sub_total, 0) > 0 THEN (t.total / i.sub_total) ELSE 0 END) AS ""Profit""
                FROM sales_invoice AS i 
                INNER JOIN sales_transaction AS t ON i.id = t.voucher_no_id 
                INNER JOIN product_master_quick_search AS p ON t.barcode_id = p.itemId
                LEFT OUTER JOIN stock AS s ON t.barcode_id = s.itemId
                
                UNION ALL
                
                SELECT 
                    r.company_name_id AS company,
                    r.branch_name_id AS branch,
                    r.voucher_no,
                    r.voucher_type_id::text AS voucher_type,
                    tr.barcode_id AS itemId, 
                    p.barcode, 
                    p.product_name_EN, 
                    p.product_name_AR, 
                    p.category_en, 
                    p.category_ar, 
                    r.username_id::text AS username, 
                    r.date, 
                    (COALESCE(r.discount, 0) * CASE WHEN COALESCE(r.sub_total, 0) > 0 THEN (tr.total / r.sub_total) ELSE 0 END) * -1 AS discount,
                    tr.qty * -1 AS ""QtySold"", 
                    tr.total * -1 AS ""SalesAmount"", 
                    ((tr.price - COALESCE(NULLIF(s.""AvgCost"", 0), p.cost)) * tr.qty - tr.item_discount) * -1 AS ""ProfitBeforeDiscount"",
                    (((tr.price - COALESCE(NULLIF(s.""AvgCost"", 0), p.cost)) * tr.qty - tr.item_discount) - (COALESCE(r.discount, 0) * CASE WHEN COALESCE(r.sub_total, 0) > 0 THEN (tr.total / r.sub_total) ELSE 0 END)) * -1 AS ""Profit""
                FROM sales_return AS r 
                INNER JOIN sales_return_transaction AS tr ON r.id = tr.voucher_no_id 
                INNER JOIN product_master_quick_search AS p ON tr.barcode_id = p.itemId
                LEFT OUTER JOIN stock AS s ON tr.barcode_id = s.itemId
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
                date;
        "
        ' Both halves of the UNION ALL cast voucher_type and username to text and compute the same
        ' columns in the same order. PostgreSQL matches UNION columns by position, so a column
        ' added to one half must be added at the same place in the other, with a compatible type,
        ' or the view fails to build.
        Try
            ' Sales lines and return lines are both costed at the current AvgCost. As a result, a
            ' sale and a return with equal price, qty, item_discount and spread discount always
            ' net to zero in NetProfit, whatever the cost was when either happened.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Running statement for customer and supplier ledgers. It covers only ledgers whose parent
    ''' group is named exactly 'Sundry Debtors' or 'Sundry Creditors'. Renaming either group removes
    ''' those ledgers from this view.
    ''' </summary>
    Public Sub Client_ledger_account()
        ' Section 1 takes every journal line of a client ledger, reports its opening_balance as 0
        ' and takes the voucher name from voucher_type_master. Section 2 takes the lines whose
        ' opening_balance is above 0 and labels them 'Opening Balance'. It is not joined to
        ' voucher_type_master, so those rows appear even when entry_from_id has no voucher type.
        ' AggregatedData then merges all lines of one source document, keyed by company, branch,
        ' entry_from and entry_from_no, into one row with amounts rounded to 2 places.
        strSQL = "
            CREATE OR REPLACE VIEW ""Client_ledger_account"" AS
            WITH BaseData AS (
                -- 1. Standard Client Journal Entries (Sundry Debtors & Sundry Creditors)
                SELECT
                    a.company_name_id AS company, 
                    a.branch_name_id AS branch, 
                    a.voucher_no, 
                    a.entry_from_no, 
                    a.entry_from_id AS entry_from, 
                    a.date, 
                    a.time,
                    b.id, 
                    b.ledger_name, 
                    b.ledger_name_ar, 
                    d.account_group_name AS group_name, 
                    d.account_group_name_ar AS group_name_ar,
                    c.voucher_name, 
                    c.voucher_name_ar, 
                    a.narration, 
                    a.notes, 
                    0.00::numeric AS opening_balance,
                    COALESCE(a.debit_amount, 0)::numeric AS debit_amount, 
                    COALESCE(a.credit_amount, 0)::numeric AS credit_amount
                FROM journal_entry AS a
                INNER JOIN account_ledger AS b 
                    ON a.ledger_name_id = b.id AND a.company_name_id = b.company_name_id
                INNER JOIN account_group AS d 
                    ON b.parent_group_id = d.id
                INNER JOIN voucher_type_master AS c 
                    ON a.entry_from_id = c.id
                WHERE (d.account_group_name IN ('Sundry Debtors', 'Sundry Creditors'))

                UNION ALL

                -- 2. Opening Balance
                SELECT
                    a.company_name_id AS company, 
                    a.branch_name_id AS branch, 
                    a.voucher_no, 
                    a.entry_from_no, 
                    a.entry_from_id AS entry_from, 
                    a.date, 
                    a.time,
                    b.id, 
                    b.ledger_name, 
                    b.ledger_name_ar, 
                    d.account_group_name AS group_name, 
                    d.account_group_name_ar AS group_name_ar,
                    'Opening Balance' AS voucher_name, 
                    'رصيد اول الحساب' AS voucher_name_ar, 
                    a.narration, 
                    a.notes,
                    COALESCE(a.opening_balance, 0)::numeric AS opening_balance, 
                    COALESCE(a.debit_amount, 0)::numeric AS debit_amount, 
                    COALESCE(a.credit_amount, 0)::numeric AS credit_amount
                FROM journal_entry AS a
                INNER JOIN account_ledger AS b 
                    ON a.ledger_name_id = b.id AND a.company_name_id = b.company_name_id
                INNER JOIN account_group AS d 
                    ON b.parent_group_id = d.id
                WHERE (d.account_group_name IN ('Sundry Debtors', 'Sundry Creditors')) 
                  AND (a.opening_balance > 0)
            ), AggregatedData AS (
                SELECT
                    company, 
                    branch, 
                    entry_from, 
                    entry_from_no,
                    MAX(voucher_no) AS voucher_no,
                    MAX(date) AS date, 
                    MAX(time) AS time, 
                    MAX(id) AS id, 
                    MAX(ledger_name) AS ledger_name,
                    MAX(ledger_name_ar) AS ledger_name_ar, 
                    MAX(group_name) AS group_name,
                    MAX(group_name_ar) AS group_name_ar, 
                    MAX(voucher_name) AS voucher_name,
                    MAX(voucher_name_ar) AS voucher_name_ar, 
                    MAX(narration) AS narration, 
                    MAX(notes) AS notes,
                    ROUND(SUM(opening_balance)::numeric, 2) AS opening_balance,
                    ROUND(SUM(debit_amount)::numeric, 2) AS debit_amount,
                    ROUND(SUM(credit_amount)::numeric, 2) AS credit_amount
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
                    )::numeric, 
                    2
                ) AS balance
            FROM AggregatedData;
        "
        ' The running balance is partitioned by company and ledger id only, so it carries across
        ' branches. Debtors add debit and subtract credit, creditors do the reverse, and
        ' opening_balance always adds. For example, a debtor with an opening of 50, then a 100
        ' debit, then a 40 credit shows balances of 50, 150 and 110.
        Try
            ' Group names are matched exactly and in English only. The match is on the ledger's
            ' direct parent group, so a ledger in a subgroup beneath 'Sundry Debtors' or 'Sundry
            ' Creditors' is left out of both sections.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only top-level account groups, those without a parent, appear in this view.
    ''' </summary>
    Public Sub account_group_view()
        ' Because of the filter, parent_group is always null in this view. recordType keeps its
        ' quoted mixed-case name, so SQL against the view must quote it, and edit_date is exposed
        ' as editeddate.
        strSQL = "
            CREATE OR REPLACE VIEW account_group_view AS
            SELECT id, company_name_id AS company, account_group_name, account_group_name_ar, alias, parent_group_id AS parent_group, nature_of_group_id AS nature_of_group, ""recordType"", username_id AS username, edit_date AS editeddate, date
            FROM account_group
            WHERE parent_group_id IS NULL;
        "
        ' No other view in this class reads account_group_view, so a failure here touches nothing
        ' else in the sequence.
        Try
            ' A query that needs subgroups cannot use this view, because rows with a
            ' parent_group_id never reach it. It has to read account_group itself.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every account_ledger row appears once, with no filter on status, group or company. Unlike
    ''' client_details_view, ledgers without a parent group are kept.
    ''' </summary>
    Public Sub account_ledger_view()
        ' This renames account_ledger columns into the names the screens use. The same branch
        ' column is exposed both as branch and as bank_branch.
        strSQL = "
            CREATE OR REPLACE VIEW account_ledger_view AS
            SELECT id, company_name_id AS company, branch, ledger_name, ledger_name_ar, alias, parent_group_id AS parent_group, tin AS tax_no, ""commercialRegisterNo"" AS cr_no, license_no, ""Telephone"" AS ""Lan_no"", mobile AS ""Mob_no"", country_id AS country, state_id AS state, ""cityName_id"" AS ""cityName"", ""StreetName"", ""Additional_StreetName"", bulding_no AS building_no, ""PlotIdentification"", ""CitySubdivisionName"", pincode, district, email, ac_number AS back_ac_number, ac_holder_name AS bank_ac_holder_name, bank_name, iban_number AS ""ibanNumber"", branch AS bank_branch, ""recordType"", username_id AS username, edit_date AS editeddate, date, status
            FROM account_ledger;
        "
        ' The address columns keep their quoted mixed-case names, such as StreetName and
        ' PlotIdentification, while bulding_no becomes building_no and tin becomes tax_no. Queries
        ' must use the view's spelling, not the table's.
        Try
            ' No other step reads account_ledger_view, so a failure leaves only screens that query
            ' it on the older definition.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ledgers whose direct parent group is named exactly 'Bank Accounts'. Ledgers in subgroups
    ''' beneath it are not included. SWIFTBIC is always an empty string.
    ''' </summary>
    Public Sub bankDetail_view()
        ' The INNER JOIN drops ledgers without a parent group as well as those in other groups. As
        ' in account_ledger_view, branch and bank_branch are the same column.
        strSQL = "
            CREATE OR REPLACE VIEW ""bankDetail_view"" AS
            SELECT a.id, a.company_name_id AS company, a.branch, a.ledger_name, a.ledger_name_ar, a.ac_number AS back_ac_number, a.ac_holder_name AS bank_ac_holder_name, a.bank_name, a.iban_number AS ""ibanNumber"", '' AS ""SWIFTBIC"", a.branch AS bank_branch
            FROM account_ledger a
            INNER JOIN account_group b ON a.parent_group_id = b.id
            WHERE b.account_group_name = 'Bank Accounts';
        "
        ' bankDetail_view is read by no other step here, so a failure is confined to this view.
        Try
            ' The group name is compared exactly, so renaming the 'Bank Accounts' group empties
            ' this view without any error.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Nothing here narrows the list to customers or suppliers. account_group_name and
    ''' account_group_name_ar are exposed so that a query on the view can filter on them, for
    ''' example to 'Sundry Debtors'.
    ''' </summary>
    Public Sub client_details_view()
        ' The INNER JOIN on account_group drops ledgers that have no parent group. Country, state
        ' and city are LEFT JOINs, so a missing lookup row gives null names but keeps the ledger.
        strSQL = "
            CREATE OR REPLACE VIEW client_details_view AS
            SELECT a.id, a.company_name_id AS company, a.branch, a.ledger_name, a.ledger_name_ar, a.alias, a.parent_group_id AS parent_group, f.account_group_name, f.account_group_name_ar, a.tin AS tax_no, a.""commercialRegisterNo"" AS cr_no, a.license_no, a.""Telephone"" AS ""Lan_no"", a.mobile AS ""Mob_no"", c.country, c.country_ar, d.state AS ""stateName"", d.state_ar AS ""stateName_ar"", e.""cityName"", e.""cityName_ar"", a.district, a.district_ar, a.""StreetName"", a.""StreetName_ar"", a.""Additional_StreetName"", a.""Additional_StreetName_ar"", a.bulding_no AS building_no, a.""PlotIdentification"", a.pincode, a.email, a.ac_number AS back_ac_number, a.ac_holder_name AS bank_ac_holder_name, a.bank_name, a.iban_number AS ""ibanNumber"", a.branch AS bank_branch, a.""recordType"", a.username_id AS username, a.edit_date AS editeddate, a.date, a.status
            FROM account_ledger a
            LEFT OUTER JOIN country_master c ON a.country_id = c.id
            LEFT OUTER JOIN state_master d ON a.state_id = d.id
            LEFT OUTER JOIN city_master e ON a.""cityName_id"" = e.id
            INNER JOIN account_group f ON f.id = a.parent_group_id;
        "
        ' client_details_view is independent of every other view in this class, so a failure here
        ' affects only its own readers.
        Try
            ' Because the state and city joins are LEFT JOINs, a ledger whose state_id or
            ' cityName_id is null still appears, with null stateName or cityName.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One row per branch, joined to its company. A company with no branch_profile row does not
    ''' appear. General_EN and General_AR are always empty strings. State and city come from the
    ''' branch's own text columns, not from lookup tables.
    ''' </summary>
    Public Sub Company_details_view()
        ' tax_no and logo come from the company row, so every branch of one company shows the same
        ' values. CR_no, license_no, phone numbers and the address fields come from the branch
        ' row.
        strSQL = "
            CREATE OR REPLACE VIEW ""Company_details_view"" AS
            SELECT 
                b.id AS id, 
                b.company_name_en AS ""company_name_EN"", 
                b.company_name_ar AS ""company_name_AR"", 
                a.id AS ""BranchId"", 
                a.branch_name AS ""branch_name_EN"", 
                a.branch_name_ar AS ""branch_name_AR"", 
                '' AS ""General_EN"", 
                '' AS ""General_AR"", 
                c.country, 
                c.country_ar, 
                a.state AS ""stateName"", 
                a.state_ar AS ""stateName_ar"", 
                a.""cityName"", 
                a.""cityName_ar"", 
                a.district, 
                a.district_ar, 
                a.""StreetName"", 
                a.""StreetName_ar"", 
                a.""Additional_StreetName"", 
                a.""Additional_StreetName_ar"", 
                b.tin AS tax_no, 
                a.""commercialRegisterNo"" AS ""CR_no"", 
                a.license_no, 
                a.""Telephone"" AS ""Lan_no"", 
                a.mobile AS ""Mob_no"", 
                a.building_no, 
                a.""PlotIdentification"", 
                a.pincode, 
                a.email, 
                b.image AS logo
            FROM branch_profile a
            INNER JOIN company_profile b ON a.company_name_id = b.id
            LEFT OUTER JOIN country_master c ON a.country_id = c.id;
        "
        ' Company_details_view is not read by any other step here, so a failure leaves only this
        ' view unchanged.
        Try
            ' The country LEFT JOIN keeps a branch whose country_id is null or unmatched, with
            ' null country names.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Day book of money movements. ordernumber (1, 2, 5, 6 for document payments and 7, 8, 9 for
    ''' vouchers) is the sort key that callers use to group the sections.
    ''' </summary>
    Public Sub day_book()
        ' Document payment rows are matched to their invoice by voucher_no alone, without company
        ' or branch. Each payment-detail row produces one line, so a split payment shows once per
        ' payment type. In the receipt, payment and expense sections, the payment_type_id,
        ' payment_type_name and payment_type_name_ar positions carry the ledger id and the
        ' ledger's names instead. Receipts use debit_amount, while payments and expenses use
        ' credit_amount. Only lines with a positive amount, and whose voucher type name matches
        ' exactly, are included.
        strSQL = "
            CREATE OR REPLACE VIEW day_book AS
            SELECT a.company, a.branch, a.voucher_no, c.date, c.time, d.id AS ""userID"", d.username, 'Sales Invoice' AS ""vouchertypeEn"", 'فاتورة المبيعات' AS ""vouchertypeAr"", a.payment_type_id, b.""Payment_type_en"" AS payment_type_name, b.""Payment_type_ar"" AS payment_type_name_ar, a.amount, 1 AS ordernumber
            FROM sales_payment_detail a
            INNER JOIN payment_type_master b ON a.payment_type_id = b.id
            INNER JOIN sales_invoice c ON a.voucher_no = c.voucher_no
            INNER JOIN users_customuser d ON c.username_id = d.id
            UNION ALL
            SELECT a.company, a.branch, a.voucher_no, c.date, c.time, d.id AS ""userID"", d.username, 'Credit Note' AS ""vouchertypeEn"", 'مرتجع مبيعات' AS ""vouchertypeAr"", a.payment_type_id, b.""Payment_type_en"" AS payment_type_name, b.""Payment_type_ar"" AS payment_type_name_ar, a.amount, 2 AS ordernumber
            FROM sales_return_payment_detail a
            INNER JOIN payment_type_master b ON a.payment_type_id = b.id
            INNER JOIN sales_return c ON a.voucher_no = c.voucher_no
            INNER JOIN users_customuser d ON c.username_id = d.id
            UNION ALL
            SELECT a.company, a.branch, a.voucher_no, c.date, c.time, d.id AS ""userID"", d.username, 'Purchase Invoice' AS ""vouchertypeEn"", 'فاتورة المشتريات' AS ""vouchertypeAr"", a.payment_type_id, b.""Payment_type_en"" AS payment_type_name, b.""Payment_type_ar"" AS payment_type_name_ar, a.amount, 5 AS ordernumber
            FROM purchase_payment_detail a
            INNER JOIN payment_type_master b ON a.payment_type_id = b.id
            INNER JOIN purchase_invoice c ON a.voucher_no = c.voucher_no
            INNER JOIN users_customuser d ON c.username_id = d.id
            UNION ALL
            SELECT a.company, a.branch, a.voucher_no, c.date, c.time, d.id AS ""userID"", d.username, 'Debit Note' AS ""vouchertypeEn"", 'مرتجع المشتريات' AS ""vouchertypeAr"", a.payment_type_id, b.""Payment_type_en"" AS payment_type_name, b.""Payment_type_ar"" AS payment_type_name_ar, a.amount, 6 AS ordernumber
            FROM purchase_return_payment_detail a
            INNER JOIN payment_type_master b ON a.payment_type_id = b.id
            INNER JOIN ""debitNoteInvoice"" c ON a.voucher_no = c.voucher_no
            INNER JOIN users_customuser d ON c.username_id = d.id
            UNION ALL
            SELECT a.company_name_id AS company, a.branch_name_id AS branch, a.voucher_no, a.date, a.time, d.id AS ""userID"", d.username, 'Receipt' AS ""vouchertypeEn"", 'سند قبض' AS ""vouchertypeAr"", c.id, c.ledger_name, c.ledger_name_ar, a.debit_amount AS amount, 7 AS ordernumber
            FROM receipt_voucher a
            INNER JOIN account_ledger c ON a.ledger_name_id = c.id
            INNER JOIN users_customuser d ON a.username_id = d.id
            INNER JOIN voucher_type_master e ON a.entry_from_id = e.id
            WHERE a.debit_amount > 0 AND e.voucher_name = 'Receipt'
            UNION ALL
            SELECT a.company_name_id AS company, a.branch_name_id AS branch, a.voucher_no, a.date, a.time, d.id AS ""userID"", d.username, 'Payment' AS ""vouchertypeEn"", 'سند صرف' AS ""vouchertypeAr"", c.id, c.ledger_name, c.ledger_name_ar, a.credit_amount AS amount, 8 AS ordernumber
            FROM receipt_voucher a
            INNER JOIN account_ledger c ON a.ledger_name_id = c.id
            INNER JOIN users_customuser d ON a.username_id = d.id
            INNER JOIN voucher_type_master e ON a.entry_from_id = e.id
            WHERE a.credit_amount > 0 AND e.voucher_name = 'Payment'
            UNION ALL
            SELECT a.company_name_id AS company, a.branch_name_id AS branch, a.voucher_no, a.date, a.time, d.id AS ""userID"", d.username, 'Expenses' AS ""vouchertypeEn"", 'نفقات' AS ""vouchertypeAr"", c.id, c.ledger_name, c.ledger_name_ar, a.credit_amount AS amount, 9 AS ordernumber
            FROM receipt_voucher a
            INNER JOIN account_ledger c ON a.ledger_name_id = c.id
            INNER JOIN users_customuser d ON a.username_id = d.id
            INNER JOIN voucher_type_master e ON a.entry_from_id = e.id
            WHERE a.credit_amount > 0 AND e.voucher_name = 'Expenses';
        "
        ' The view has no ORDER BY, so its row order is undefined unless the query on it sorts,
        ' for example by ordernumber to bring the sections together.
        Try
            ' The seven branches are joined by UNION ALL on position. Receipt, payment and expense
            ' rows place the ledger's id and names where document rows carry payment_type_id and
            ' the payment type's names, so those columns must have compatible types or the view
            ' fails to build.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Double-entry listing rebuilt from documents and journal entries. Each posting appears as a
    ''' 'main' row and a 'sub' row with ledger_id and opposit_ledger_id swapped.
    ''' </summary>
    Public Sub journal_entry_master_view()
        ' Each document section matches the counter ledger by name, in English or Arabic, within
        ' the document's company. The first pair posts net_amt between the client and that ledger,
        ' with voucher_type and entry_from both set to the section's value (2, 1, 3 or 4). When
        ' Bal_amt is 0 or below, a second pair posts net_amt between the client and the cash
        ' ledger, with an empty voucher_no and voucher_type 8 for sales invoices and debit notes
        ' or 7 for purchases and sales returns. That pair is skipped when the client is the cash
        ' ledger itself.
        strSQL = "
            CREATE OR REPLACE VIEW journal_entry_master_view AS
            SELECT 
                q.company, q.branch, q.company AS company_name_id, q.branch AS branch_name_id, q.voucher_no, q.date, q.time, q.ledger_id, q.opposit_ledger_id, 
                q.mode, q.""accountBatchNo"", q.opening_balance, q.debit_amount, q.credit_amount, 
                q.voucher_type, q.entry_from, q.entry_from_no, q.""ledgerType"", q.financial_year, 
                q.invoice_type, q.username, q.narration, q.notes, q.referance_no
            FROM (
            -- 1. Sales Invoice
            SELECT si.company_name_id AS company, si.branch_name_id AS branch, si.voucher_no, si.date, si.time, si.client_id AS ledger_id, al.id AS opposit_ledger_id, 'Dr' AS mode, '1' AS ""accountBatchNo"", 0::numeric AS opening_balance, si.net_amt::numeric AS debit_amount, 0::numeric AS credit_amount, 2 AS voucher_type, 2 AS entry_from, si.voucher_no AS entry_from_no, 'main' AS ""ledgerType"", 1 AS financial_year, si.invoice_type_id::text AS invoice_type, si.username_id::text AS username, '' AS narration, '' AS notes, '' AS referance_no
            FROM sales_invoice AS si
            INNER JOIN account_ledger AS al ON al.company_name_id = si.company_name_id AND (al.ledger_name IN ('Sales', 'Sales A/c') OR al.ledger_name_ar = 'المبيعات')
            UNION ALL
            SELECT si.company_name_id, si.branch_name_id, si.voucher_no, si.date, si.time, al.id, si.client_id, 'Cr', '1', 0::numeric, 0::numeric, si.net_amt::numeric, 2, 2, si.voucher_no, 'sub', 1, si.invoice_type_id::text, si.username_id::text, '', '', ''
            FROM sales_invoice AS si
            INNER JOIN account_ledger AS al ON al.company_name_id = si.company_name_id AND (al.ledger_name IN ('Sales', 'Sales A/c') OR al.ledger_name_ar = 'المبيعات')
            UNION ALL
            SELECT si.company_name_id, si.branch_name_id, '', si.date, si.time, al.id, si.client_id, 'Dr', '1', 0::numeric, si.net_amt::numeric, 0::numeric, 8, 2, si.voucher_no, 'main', 1, si.invoice_type_id::text, si.username_id::text, '', '', ''
            FROM sales_invoice AS si
            INNER JOIN account_ledger AS al ON al.company_name_id = si.company_name_id AND (al.ledger_name IN ('Cash A/c', 'Cash') OR al.ledger_name_ar IN ('حساب نقدي', 'النقدية'))
            WHERE si.""Bal_amt"" <= 0 AND si.client_id <> al.id
            UNION ALL
            SELECT si.company_name_id, si.branch_name_id, '', si.date, si.time, si.client_id, al.id, 'Cr', '1', 0::numeric, 0::numeric, si.net_amt::numeric, 8, 2, si.voucher_no, 'sub', 1, si.invoice_type_id::text, si.username_id::text, '', '', ''
            FROM sales_invoice AS si
            INNER JOIN account_ledger AS al ON al.company_name_id = si.company_name_id AND (al.ledger_name IN ('Cash A/c', 'Cash') OR al.ledger_name_ar IN ('حساب نقدي', 'النقدية'))
            WHERE si.""Bal_amt"" <= 0 AND si.client_id <> al.id

            UNION ALL
            -- 2. Purchase Invoice
            SELECT pi.company_name_id, pi.branch_name_id, pi.voucher_no, pi.date, pi.time, al.id, pi.client_id, 'Dr', '1', 0::numeric, pi.net_amt::numeric, 0::numeric, 1, 1, pi.voucher_no, 'main', 1, pi.invoice_type_id::text, pi.username_id::text, '', '', ''
            FROM purchase_invoice AS pi
            INNER JOIN account_ledger AS al ON al.company_name_id = pi.company_name_id AND (al.ledger_name IN ('Purchase', 'Purchase A/c') OR al.ledger_name_ar = 'المشتريات')
            UNION ALL
            SELECT pi.company_name_id, pi.branch_name_id, pi.voucher_no, pi.date, pi.time, pi.client_id, al.id, 'Cr', '1', 0::numeric, 0::numeric, pi.net_amt::numeric, 1, 1, pi.voucher_no, 'sub', 1, pi.invoice_type_id::text, pi.username_id::text, '', '', ''
            FROM purchase_invoice AS pi
            INNER JOIN account_ledger AS al ON al.company_name_id = pi.company_name_id AND (al.ledger_name IN ('Purchase', 'Purchase A/c') OR al.ledger_name_ar = 'المشتريات')
            UNION ALL
            SELECT pi.company_name_id, pi.branch_name_id, '', pi.date, pi.time, pi.client_id, al.id, 'Dr', '1', 0::numeric, pi.net_amt::numeric, 0::numeric, 7, 1, pi.voucher_no, 'main', 1, pi.invoice_type_id::text, pi.username_id::text, '', '', ''
            FROM purchase_invoice AS pi
            INNER JOIN account_ledger AS al ON al.company_name_id = pi.company_name_id AND (al.ledger_name IN ('Cash A/c', 'Cash') OR al.ledger_name_ar IN ('حساب نقدي', 'النقدية'))
            WHERE pi.""Bal_amt"" <= 0 AND pi.client_id <> al.id
            UNION ALL
            SELECT pi.company_name_id, pi.branch_name_id, '', pi.date, pi.time, al.id, pi.client_id, 'Cr', '1', 0::numeric, 0::numeric, pi.net_amt::numeric, 7, 1, pi.voucher_no, 'sub', 1, pi.invoice_type_id::text, pi.username_id::text, '', '', ''
            FROM purchase_invoice AS pi
            INNER JOIN account_ledger AS al ON al.company_name_id = pi.company_name_id AND (al.ledger_name IN ('Cash A/c', 'Cash') OR al.ledger_name_ar IN ('حساب نقدي', 'النقدية'))
            WHERE pi.""Bal_amt"" <= 0 AND pi.client_id <> al.id

            UNION ALL
            -- 3. Sales Return
            SELECT sr.company_name_id, sr.branch_name_id, sr.voucher_no, sr.date, sr.time, al.id, sr.client_id, 'Dr', '1', 0::numeric, sr.net_amt::numeric, 0::numeric, 3, 3, sr.voucher_no, 'main', 1, sr.invoice_type_id::text, sr.username_id::text, '', '', ''
            FROM sales_return AS sr
            INNER JOIN account_ledger AS al ON al.company_name_id = sr.company_name_id AND (al.ledger_name IN ('Sales Return', 'Sales Return A/c') OR al.ledger_name_ar IN ('مرتجع مبيعات', 'مرتجع المبيعات'))
            UNION ALL
            SELECT sr.company_name_id, sr.branch_name_id, sr.voucher_no, sr.date, sr.time, sr.client_id, al.id, 'Cr', '1', 0::numeric, 0::numeric, sr.net_amt::numeric, 3, 3, sr.voucher_no, 'sub', 1, sr.invoice_type_id::text, sr.username_id::text, '', '', ''
            FROM sales_return AS sr
            INNER JOIN account_ledger AS al ON al.company_name_id = sr.company_name_id AND (al.ledger_name IN ('Sales Return', 'Sales Return A/c') OR al.ledger_name_ar IN ('مرتجع مبيعات', 'مرتجع المبيعات'))
            UNION ALL
            SELECT sr.company_name_id, sr.branch_name_id, '', sr.date, sr.time, sr.client_id, al.id, 'Dr', '1', 0::numeric, sr.net_amt::numeric, 0::numeric, 7, 3, sr.voucher_no, 'main', 1, sr.invoice_type_id::text, sr.username_id::text, '', '', ''
            FROM sales_return AS sr
            INNER JOIN account_ledger AS al ON al.company_name_id = sr.company_name_id AND (al.ledger_name IN ('Cash A/c', 'Cash') OR al.ledger_name_ar IN ('حساب نقدي', 'النقدية'))
            WHERE sr.""Bal_amt"" <= 0 AND sr.client_id <> al.id
            UNION ALL
            SELECT sr.company_name_id, sr.branch_name_id, '', sr.date, sr.time, al.id, sr.client_id, 'Cr', '1', 0::numeric, 0::numeric, sr.net_amt::numeric, 7, 3, sr.voucher_no, 'sub', 1, sr.invoice_type_id::text, sr.username_id::text, '', '', ''
            FROM sales_return AS sr
            INNER JOIN account_ledger AS al ON al.company_name_id = sr.company_name_id AND (al.ledger_name IN ('Cash A/c', 'Cash') OR al.ledger_name_ar IN ('حساب نقدي', 'النقدية'))
            WHERE sr.""Bal_amt"" <= 0 AND sr.client_id <> al.id

            UNION ALL
            -- 4. Debit Note (Purchase Return)
            SELECT d.company_name_id, d.branch_name_id, d.voucher_no, d.date, d.time, d.client_id, al.id, 'Dr', '1', 0::numeric, COALESCE(d.net_amt, d.sub_total)::numeric, 0::numeric, 4, 4, d.voucher_no, 'main', 1, d.invoice_type_id::text, d.username_id::text, '', '', ''
            FROM ""debitNoteInvoice"" AS d
            INNER JOIN account_ledger AS al ON al.company_name_id = d.company_name_id AND (al.ledger_name IN ('Purchase Return', 'Purchase Return A/c') OR al.ledger_name_ar IN ('مرتجع المشتريات', 'مرتجع مشتريات'))
            UNION ALL
            SELECT d.company_name_id, d.branch_name_id, d.voucher_no, d.date, d.time, al.id, d.client_id, 'Cr', '1', 0::numeric, 0::numeric, COALESCE(d.net_amt, d.sub_total)::numeric, 4, 4, d.voucher_no, 'sub', 1, d.invoice_type_id::text, d.username_id::text, '', '', ''
            FROM ""debitNoteInvoice"" AS d
            INNER JOIN account_ledger AS al ON al.company_name_id = d.company_name_id AND (al.ledger_name IN ('Purchase Return', 'Purchase Return A/c') OR al.ledger_name_ar IN ('مرتجع المشتريات', 'مرتجع مشتريات'))
            UNION ALL
            SELECT d.company_name_id, d.branch_name_id, '', d.date, d.time, al.id, d.client_id, 'Dr', '1', 0::numeric, d.net_amt::numeric, 0::numeric, 8, 4, d.voucher_no, 'main', 1, d.invoice_type_id::text, d.username_id::text, '', '', ''
            FROM ""debitNoteInvoice"" AS d
            INNER JOIN account_ledger AS al ON al.company_name_id = d.company_name_id AND (al.ledger_name IN ('Cash A/c', 'Cash') OR al.ledger_name_ar IN ('حساب نقدي', 'النقدية'))
            WHERE d.""Bal_amt"" <= 0 AND d.client_id <> al.id
            UNION ALL
            SELECT d.company_name_id, d.branch_name_id, '', d.date, d.time, d.client_id, al.id, 'Cr', '1', 0::numeric, 0::numeric, d.net_amt::numeric, 8, 4, d.voucher_no, 'sub', 1, d.invoice_type_id::text, d.username_id::text, '', '', ''
            FROM ""debitNoteInvoice"" AS d
            INNER JOIN account_ledger AS al ON al.company_name_id = d.company_name_id AND (al.ledger_name IN ('Cash A/c', 'Cash') OR al.ledger_name_ar IN ('حساب نقدي', 'النقدية'))
            WHERE d.""Bal_amt"" <= 0 AND d.client_id <> al.id

            UNION ALL
            -- 5. Journal Entry (Other Vouchers)
            SELECT je.company_name_id AS company_id, je.branch_name_id AS branch_id, je.voucher_no, je.date, je.time, je.ledger_name_id AS ledger_name, je.opposit_ledger_name_id AS account_id, je.""accountsMode"" AS drcr, '1' AS ""accountBatchNo"", 0::numeric, je.debit_amount::numeric, 0::numeric, je.voucher_type_id AS voucher_type, je.entry_from_id AS entry_from, je.entry_from_no, 'sub' AS entry_type, je.financial_year_id AS financial_year, '1' AS invoice_type, je.username_id::text AS username, '' AS narration, '' AS notes, '' AS referance_no
            FROM journal_entry AS je
            WHERE je.debit_amount > 0 AND je.voucher_type_id = je.entry_from_id AND je.voucher_type_id NOT IN (1, 2, 3, 4, 21)
            UNION ALL
            SELECT je.company_name_id AS company_id, je.branch_name_id AS branch_id, je.voucher_no, je.date, je.time, je.ledger_name_id AS ledger_name, je.opposit_ledger_name_id, je.""accountsMode"" AS drcr, '1' AS ""accountBatchNo"", 0::numeric, 0::numeric, je.credit_amount::numeric, je.voucher_type_id AS voucher_type, je.entry_from_id AS entry_from, je.entry_from_no, 'main' AS entry_type, je.financial_year_id AS financial_year, '1' AS invoice_type, je.username_id::text AS username, '' AS extra1, '' AS extra2, '' AS extra3
            FROM journal_entry AS je
            WHERE je.credit_amount > 0 AND je.voucher_type_id = je.entry_from_id AND je.voucher_type_id NOT IN (1, 2, 3, 4, 21)

            UNION ALL
            -- 6. Opening Balance
            SELECT je.company_name_id, je.branch_name_id, je.voucher_no, je.date, je.time, je.ledger_name_id, al.id, je.""accountsMode"", '1', je.opening_balance::numeric, je.debit_amount::numeric, je.credit_amount::numeric, je.voucher_type_id, je.voucher_type_id, je.voucher_no, 'main', je.financial_year_id, '1', je.username_id::text, '', '', ''
            FROM journal_entry AS je
            INNER JOIN account_ledger AS al ON al.company_name_id = je.company_name_id AND (al.ledger_name IN ('Cash A/c', 'Cash') OR al.ledger_name_ar IN ('حساب نقدي', 'النقدية'))
            WHERE je.""ledgerType"" = 'openingBalance'
            ) q
            ORDER BY 
                q.date ASC,
                q.time ASC,
                q.voucher_no ASC,
                q.""accountBatchNo"" ASC,
                CASE WHEN q.""ledgerType"" = 'main' THEN 1 ELSE 2 END;
        "
        ' Section 5 turns each journal line with a positive debit into a 'sub' row and each line
        ' with a positive credit into a 'main' row. Section 6 pairs openingBalance lines with the
        ' company's cash ledger. The ORDER BY puts 'main' before 'sub' at equal date, time,
        ' voucher_no and batch. Cash pairs carry an empty voucher_no, which sorts before any
        ' non-empty one, so they come first at equal date and time. An outer query with its own
        ' joins or sort can change this order.
        Try
            ' If a company has several ledgers that match a name list, for example both 'Sales'
            ' and 'Sales A/c', each document produces one pair per matching ledger. If none
            ' matches, the document has no rows here. For debit notes, the first pair uses net_amt
            ' or, when it is null, sub_total, while the cash pair uses net_amt alone.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One summary row per voucher, keyed by company, branch, voucher_no and voucher type. Only
    ''' lines entered as that voucher type, where voucher_type_id equals entry_from_id, are
    ''' included.
    ''' </summary>
    Public Sub journal_entry_view()
        ' debit_amount sums only lines of vouchers named 'Sales Invoice', 'Debit Note' or
        ' 'Receipt', plus 'Journal' lines with mode 'Dr' on ledger id 10. credit_amount sums only
        ' 'Purchase Invoice', 'Credit Note', 'Payment' and 'Expenses', plus 'Journal' 'Cr' lines
        ' on ledger id 10. Every other line adds 0, so these totals do not balance the voucher.
        ' Lines whose ledger is missing from account_ledger are dropped by the INNER JOIN. The
        ' remaining columns are per-voucher MAX values, so ledger_id is the highest ledger on the
        ' voucher, not the first one entered.
        strSQL = "
            CREATE OR REPLACE VIEW journal_entry_view AS
            SELECT 
                a.company_name_id AS company,
                a.branch_name_id AS branch,
                a.company_name_id,
                a.branch_name_id,
                a.voucher_no,
                MAX(d.invoice_type_en) AS invoice_type_en,
                MAX(d.invoice_type_ar) AS invoice_type_ar,
                a.voucher_type_id AS voucher_type,
                b.voucher_name,
                b.voucher_name_ar,
                MAX(a.date) AS date,
                MAX(a.time) AS time,
                MAX(a.ledger_name_id) AS ledger_id,
                MAX(a.opposit_ledger_name_id) AS opposit_ledger_name,
                MAX(a.""accountsMode"") AS ""accountsMode"",
                MAX(a.entry_from_id) AS entry_from,
                MAX(a.entry_from_no) AS entry_from_no, 
                MAX(a.financial_year_id) AS financial_year,
                MAX(a.narration) AS narration,
                MAX(a.notes) AS notes,
                MAX(a.referance_no) AS referance_no,
                MAX(a.username_id) AS username,
                SUM(a.opening_balance) AS opening_balance, 
                SUM(CASE WHEN b.voucher_name IN ('Sales Invoice', 'Debit Note', 'Receipt') OR (b.voucher_name = 'Journal' AND a.""accountsMode"" = 'Dr' AND a.ledger_name_id = 10) THEN a.debit_amount ELSE 0 END) AS debit_amount,
                SUM(CASE WHEN b.voucher_name IN ('Purchase Invoice', 'Credit Note', 'Payment', 'Expenses') OR (b.voucher_name = 'Journal' AND a.""accountsMode"" = 'Cr' AND a.ledger_name_id = 10) THEN a.credit_amount ELSE 0 END) AS credit_amount
            FROM journal_entry AS a 
            INNER JOIN voucher_type_master AS b ON a.voucher_type_id = b.id 
            INNER JOIN account_ledger AS c ON a.ledger_name_id = c.id 
            LEFT OUTER JOIN invoice_type_master AS d ON a.entry_from_id = d.id
            WHERE a.voucher_type_id = a.entry_from_id
            GROUP BY a.company_name_id, a.branch_name_id, a.voucher_no, a.voucher_type_id, b.voucher_name, b.voucher_name_ar;
        "
        ' invoice_type_en and invoice_type_ar come from invoice_type_master joined on
        ' entry_from_id, which the WHERE clause makes equal to voucher_type_id. A voucher with no
        ' match keeps its row, with null names.
        Try
            ' opening_balance sums every line of the voucher, unlike debit_amount and
            ' credit_amount, which the voucher-name rules filter.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Tax summary, one row per document. Return amounts are not negated here; the invoice_mode_EN
    ''' label is the only way to tell them apart. The sales-return label is spelled 'sales Return'
    ''' with a lowercase s, so filters must match it exactly.
    ''' </summary>
    Public Sub tax_reports()
        ' The expense section takes payments_voucher lines whose ledger sits directly under the
        ' group 'Indirect Expenses' and whose VAT is above 0. gross_amt comes from debit_amount
        ' and net_amt from total.
        strSQL = "
            CREATE OR REPLACE VIEW tax_reports AS
            SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, date, time, gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, net_amt, 'Sales' AS ""invoice_mode_EN"", 'مبيعات' AS ""invoice_mode_AR""
            FROM sales_invoice
            UNION ALL
            SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, date, time, gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, net_amt, 'Purchase', 'مشتريات'
            FROM purchase_invoice
            UNION ALL
            SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, date, time, gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, net_amt, 'Purchase Return', 'مرتجع المشتريات'
            FROM ""debitNoteInvoice""
            UNION ALL
            SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, date, time, gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, net_amt, 'sales Return', 'مرتجع مبيعات'
            FROM sales_return
            UNION ALL
            SELECT a.company_name_id AS company, a.branch_name_id AS branch, voucher_no, a.date, a.time, debit_amount AS gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, total AS net_amt, 'Expenses' AS ""invoice_mode_EN"", 'نفقات' AS ""invoice_mode_AR""
            FROM payments_voucher a INNER JOIN account_ledger b ON a.ledger_name = b.id INNER JOIN account_group c ON b.parent_group = c.id WHERE account_group_name = 'Indirect Expenses' AND vat_cgst_amount > 0;
        "
        ' The four document sections have no WHERE clause, so every row of those tables appears,
        ' including documents with zero tax. Only the expense section requires VAT above 0.
        Try
            ' UNION ALL takes its column names from the first branch, so aliases written in later
            ' branches, such as gross_amt or net_amt in the expense section, do not change the
            ' view's columns. Only their positions matter.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The same four document sources as tax_reports, with sub_total and discount and without
    ''' expenses. Returns again stay positive, and the same 'sales Return' spelling applies.
    ''' </summary>
    Public Sub transaction_report()
        ' UNION ALL matches columns by position, so a new column must be added at the same place
        ' in all four selects. discount is read directly from each document row, not summed from
        ' lines.
        strSQL = "
            CREATE OR REPLACE VIEW transaction_report AS
            SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, date, time, sub_total, discount, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, net_amt, 'Sales' AS ""invoice_mode_EN"", 'مبيعات' AS ""invoice_mode_AR""
            FROM sales_invoice
            UNION ALL
            SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, date, time, sub_total, discount, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, net_amt, 'Purchase', 'مشتريات'
            FROM purchase_invoice
            UNION ALL
            SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, date, time, sub_total, discount, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, net_amt, 'Purchase Return', 'مرتجع المشتريات'
            FROM ""debitNoteInvoice""
            UNION ALL
            SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, date, time, sub_total, discount, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, net_amt, 'sales Return', 'مرتجع مبيعات'
            FROM sales_return;
        "
        ' No other step reads transaction_report, so a failure leaves only this report on its
        ' previous definition.
        Try
            ' Amounts keep the sign they have in each table, so totals over a mixed slice add
            ' sales and returns together. Separating them takes a filter on invoice_mode_EN.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ledger totals per branch, company, ledger and day. Callers sum the rows over a date range to
    ''' get a trial balance.
    ''' </summary>
    Public Sub TrialBalance_view()
        ' parent_group_name goes only one level up. A ledger under a subgroup reports that
        ' subgroup's parent, while a ledger directly under a top-level group reports that group
        ' itself. The LEFT JOINs keep journal lines whose ledger or group is missing, with null
        ' names. accountsMode is the MAX over the day's lines, so a day with both 'Cr' and 'Dr'
        ' lines shows 'Dr'.
        strSQL = "
            CREATE OR REPLACE VIEW ""TrialBalance_view"" AS
            SELECT        
                je.branch_name_id AS branch_id,
                je.company_name_id AS company_id,
                je.date,
                je.ledger_name_id AS ledger_id,
                al.ledger_name,
                al.ledger_name_ar,
                pg_child.account_group_name,
                pg_child.account_group_name_ar, 
                COALESCE(pg_parent.account_group_name, pg_child.account_group_name) AS parent_group_name,
                COALESCE(pg_parent.account_group_name_ar, pg_child.account_group_name_ar) AS parent_group_name_ar, 
                SUM(je.opening_balance) AS opening_balance,
                SUM(je.debit_amount) AS total_debit,
                SUM(je.credit_amount) AS total_credit,
                MAX(je.""accountsMode"") AS ""accountsMode"",
                MAX(je.financial_year_id) AS financial_year
            FROM journal_entry AS je
            LEFT OUTER JOIN account_ledger AS al ON al.id = je.ledger_name_id
            LEFT OUTER JOIN account_group AS pg_child ON pg_child.id = al.parent_group_id
            LEFT OUTER JOIN account_group AS pg_parent ON pg_parent.id = pg_child.parent_group_id
            GROUP BY je.branch_name_id, je.company_name_id, je.ledger_name_id, al.ledger_name, al.ledger_name_ar, COALESCE(pg_parent.account_group_name, pg_child.account_group_name), COALESCE(pg_parent.account_group_name_ar, pg_child.account_group_name_ar), pg_child.account_group_name, pg_child.account_group_name_ar, je.date;
        "
        ' For example, two lines on one day for a ledger, with debits of 100 and 50 and a credit
        ' of 30, give one row with total_debit 150 and total_credit 30. The net balance is not
        ' computed here, and opening_balance is summed the same way.
        Try
            ' financial_year is MAX(financial_year_id) over the day's lines, so a day whose lines
            ' carry two year ids reports only the higher one.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Header rows of sales invoices, sales returns, purchase invoices and debit notes in one
    ''' shape, with the payment-term text added.
    ''' </summary>
    Public Sub voucher_invoice_view()
        ' The id values come from four different tables and can repeat. A caller must pair id with
        ' voucherName, which is the voucher_type_id as text, to identify a document.
        ' amount_in_words is always an empty string. Documents with no payment term, or an unknown
        ' one, keep their row with null term columns.
        strSQL = "
            CREATE OR REPLACE VIEW voucher_invoice_view AS
            SELECT        
                v.id, v.company, v.branch, v.voucher_no, v.invoice_type, v.client, v.walk_in_client, v.date, v.time, v.taxable_amt, v.nontaxable_amt, v.sub_total, v.discount, v.taxable_disc_amt, v.gross_amt, v.vat_cgst_amount, v.sgst_amount, 
                v.igst_amount, v.cess_amount, v.net_amt, v.""Return_amt"", v.freight_amt, v.""discountFromNet"", v.rounding_off, v.""Net_payable"", v.""Paid_amt"", v.""Bal_amt"", v.advance_amt, v.client_balanace, v.""originalInvoice_no"", v.return_trx_no, v.quotation_no, 
                v.contract_no, v.order_no, v.refer_no, v.""dueOrderdate"", v.amount_in_words, v.aditional_terms, v.""Hijri_date"", v.financial_year, v.username, v.""entryDate"", v.""editDate"", 
                v.""voucherName"", v.""paymentTerms"",
                pt.payment_terms_en, pt.payment_terms_ar, pt.credit_days
            FROM (
                SELECT id, company_name_id AS company, branch_name_id AS branch, voucher_no, invoice_type_id AS invoice_type, client_id AS client, walkin_client AS walk_in_client, date, time, taxable_amt, nontaxable_amt, sub_total, discount, taxable_disc_amt, gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"" AS igst_amount, ""CESS_amt"" AS cess_amount, net_amt, ""Return_amt"", freight_amt, ""discountFromNet"", rounding_off, net_payable AS ""Net_payable"", paid_amt AS ""Paid_amt"", ""Bal_amt"", advance_amt, client_balanace, ""originalInvoice_no"", return_trx_no, quotation_no, contract_no, order_no, refer_no, ""dueOrderdate"", '' AS amount_in_words, aditional_terms, ""Hijri_date"", financial_year_id AS financial_year, username_id::text AS username, ""entryDate"", ""editDate"", voucher_type_id::text AS ""voucherName"", payment_terms_id AS ""paymentTerms""
                FROM sales_invoice
                UNION ALL
                SELECT id, company_name_id, branch_name_id, voucher_no, invoice_type_id, client_id, walkin_client, date, time, taxable_amt, nontaxable_amt, sub_total, discount, taxable_disc_amt, gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"", ""CESS_amt"", net_amt, ""Return_amt"", freight_amt, ""discountFromNet"", rounding_off, net_payable, paid_amt, ""Bal_amt"", advance_amt, client_balanace, ""originalInvoice_no"", return_trx_no, quotation_no, contract_no, order_no, refer_no, ""dueOrderdate"", '', aditional_terms, ""Hijri_date"", financial_year_id, username_id::text, ""entryDate"", ""editDate"", voucher_type_id::text, payment_terms_id
                FROM sales_return
                UNION ALL
                SELECT id, company_name_id, branch_name_id, voucher_no, invoice_type_id, client_id, walkin_client, date, time, taxable_amt, nontaxable_amt, sub_total, discount, taxable_disc_amt, gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"", ""CESS_amt"", net_amt, ""Return_amt"", freight_amt, ""discountFromNet"", rounding_off, net_payable, paid_amt, ""Bal_amt"", advance_amt, client_balanace, ""originalInvoice_no"", return_trx_no, quotation_no, contract_no, order_no, refer_no, ""dueOrderdate"", '', aditional_terms, ""Hijri_date"", financial_year_id, username_id::text, ""entryDate"", ""editDate"", voucher_type_id::text, payment_terms_id
                FROM purchase_invoice
                UNION ALL
                SELECT id, company_name_id, branch_name_id, voucher_no, invoice_type_id, client_id, walkin_client, date, time, taxable_amt, nontaxable_amt, sub_total, discount, taxable_disc_amt, gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"", ""CESS_amt"", net_amt, ""Return_amt"", freight_amt, ""discountFromNet"", rounding_off, net_payable, paid_amt, ""Bal_amt"", advance_amt, client_balanace, ""originalInvoice_no"", return_trx_no, quotation_no, contract_no, order_no, refer_no, ""dueOrderdate"", '', aditional_terms, ""Hijri_date"", financial_year_id, username_id::text, ""entryDate"", ""editDate"", voucher_type_id::text, payment_terms_id
                FROM ""debitNoteInvoice""
            ) v
            LEFT OUTER JOIN payment_terms pt ON v.""paymentTerms"" = pt.id;
        "
        ' The three later branches of the inner UNION ALL carry no aliases. Their columns map by
        ' position to the first branch's names, so all four must list the same columns in the same
        ' order.
        Try
            ' net_payable and paid_amt become the quoted mixed-case Net_payable and Paid_amt, like
            ' Bal_amt and Return_amt, so queries must quote these names exactly.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Payment split per document. The payment type must belong to the same company as the detail
    ''' row, or the row is dropped. A document paid in two ways gives two rows.
    ''' </summary>
    Public Sub voucher_payment_details()
        ' Unlike day_book, the payment type must match on company as well as id. Sales returns are
        ' labelled 'Credit Note' and purchase returns 'Debit Note'. No document header is joined,
        ' so a payment-detail row is listed even when no header row shares its voucher_no.
        strSQL = "
            CREATE OR REPLACE VIEW voucher_payment_details AS
            SELECT a.company, a.branch, a.voucher_no, b.""Payment_type_en"" AS payment_type_name, b.""Payment_type_ar"" AS payment_type_name_ar, a.amount, 'Sales Invoice' AS ""voucherName""
            FROM sales_payment_detail a 
            INNER JOIN payment_type_master b ON a.payment_type_id = b.id AND a.company = b.company_name_id
            UNION ALL
            SELECT a.company, a.branch, a.voucher_no, b.""Payment_type_en"" AS payment_type_name, b.""Payment_type_ar"" AS payment_type_name_ar, a.amount, 'Credit Note'
            FROM sales_return_payment_detail a 
            INNER JOIN payment_type_master b ON a.payment_type_id = b.id AND a.company = b.company_name_id
            UNION ALL
            SELECT a.company, a.branch, a.voucher_no, b.""Payment_type_en"" AS payment_type_name, b.""Payment_type_ar"" AS payment_type_name_ar, a.amount, 'Purchase Invoice'
            FROM purchase_payment_detail a 
            INNER JOIN payment_type_master b ON a.payment_type_id = b.id AND a.company = b.company_name_id
            UNION ALL
            SELECT a.company, a.branch, a.voucher_no, b.""Payment_type_en"" AS payment_type_name, b.""Payment_type_ar"" AS payment_type_name_ar, a.amount, 'Debit Note'
            FROM purchase_return_payment_detail a 
            INNER JOIN payment_type_master b ON a.payment_type_id = b.id AND a.company = b.company_name_id;
        "
        ' The view builds only if all four payment-detail tables have company, branch, voucher_no,
        ' payment_type_id and amount columns.
        Try
            ' No other step reads voucher_payment_details, so a failure is confined to this view.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' QR images for sales invoices, sales returns and purchase invoices only. serial_no,
    ''' inv_barcode and QRCode_base64 are always empty strings.
    ''' </summary>
    Public Sub voucher_QRcode_view()
        ' voucher_no here is the document's own voucher_no column, not its id. Rows can therefore
        ' be matched to voucher_payment_details on company, branch, voucher_no and voucherName,
        ' which share these labels.
        strSQL = "
            CREATE OR REPLACE VIEW ""voucher_QRcode_view"" AS
            SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, qr_image AS ""QR_code"", '' AS serial_no, '' AS inv_barcode, '' AS ""QRCode_base64"", 'Sales Invoice' AS ""voucherName"" FROM sales_invoice
            UNION ALL SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, qr_image, '', '', '', 'Credit Note' FROM sales_return
            UNION ALL SELECT company_name_id AS company, branch_name_id AS branch, voucher_no, qr_image, '', '', '', 'Purchase Invoice' FROM purchase_invoice;
        "
        ' Only qr_image is read from each table, so the three sources must have that column under
        ' that name or the view fails to build.
        Try
            ' No other step reads voucher_QRcode_view, so a failure leaves only this view on its
            ' previous definition.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Line items of all nine transaction tables in one shape. All nine tables must have every
    ''' listed column, or the whole view fails to build.
    ''' </summary>
    Public Sub voucher_transaction_view()
        ' voucher_no here is the parent document's id cast to text, not its printed number. sl_no
        ' is the line's own id. voucherName tells the source apart, since line ids repeat across
        ' tables.
        strSQL = "
            CREATE OR REPLACE VIEW voucher_transaction_view AS
            SELECT voucher_no_id::text AS voucher_no, barcode_id AS itemid, exp_date, batch_no, um, qty, price, disc_type, item_discount, total AS amount, vat_cgst_percentage AS vat_cgst_rate, vat_cgst_amount, sgst_percentage AS sgst_rate, sgst_amount, ""IGST_percentage"" AS igst_rate, ""IGST_amt"" AS igst_amount, ""CESS_percentage"" AS cess_rate, ""CESS_amt"" AS cess_amount, ""Item_total"", store_id AS warehouse, status, id AS sl_no, financial_year_id AS financial_year, 'Sales Invoice' AS ""voucherName""
            FROM sales_transaction
            UNION ALL
            SELECT voucher_no_id::text, barcode_id, exp_date, batch_no, um, qty, price, disc_type, item_discount, total, vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount, ""IGST_percentage"", ""IGST_amt"", ""CESS_percentage"", ""CESS_amt"", ""Item_total"", store_id, status, id, financial_year_id, 'Credit Note'
            FROM sales_return_transaction
            UNION ALL
            SELECT voucher_no_id::text, barcode_id, exp_date, batch_no, um, qty, price, disc_type, item_discount, total, vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount, ""IGST_percentage"", ""IGST_amt"", ""CESS_percentage"", ""CESS_amt"", ""Item_total"", store_id, status, id, financial_year_id, 'Purchase Invoice'
            FROM purchase_transaction
            UNION ALL
            SELECT voucher_no_id::text, barcode_id, exp_date, batch_no, um, qty, price, disc_type, item_discount, total, vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount, ""IGST_percentage"", ""IGST_amt"", ""CESS_percentage"", ""CESS_amt"", ""Item_total"", store_id, status, id, financial_year_id, 'Debit Note'
            FROM ""debitNote_transaction""
            UNION ALL
            SELECT voucher_no_id::text, barcode_id, exp_date, batch_no, um, qty, price, disc_type, item_discount, total, vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount, ""IGST_percentage"", ""IGST_amt"", ""CESS_percentage"", ""CESS_amt"", ""Item_total"", store_id, status, id, financial_year_id, 'Delivery Challan'
            FROM delivery_challan_transaction
            UNION ALL
            SELECT voucher_no_id::text, barcode_id, exp_date, batch_no, um, qty, price, disc_type, item_discount, total, vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount, ""IGST_percentage"", ""IGST_amt"", ""CESS_percentage"", ""CESS_amt"", ""Item_total"", store_id, status, id, financial_year_id, 'Damage'
            FROM damage_transaction
            UNION ALL
            SELECT voucher_no_id::text, barcode_id, exp_date, batch_no, um, qty, price, disc_type, item_discount, total, vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount, ""IGST_percentage"", ""IGST_amt"", ""CESS_percentage"", ""CESS_amt"", ""Item_total"", store_id, status, id, financial_year_id, 'Opening Stock'
            FROM opening_stock_transaction
            UNION ALL
            SELECT voucher_no_id::text, barcode_id, exp_date, batch_no, um, qty, price, disc_type, item_discount, total, vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount, ""IGST_percentage"", ""IGST_amt"", ""CESS_percentage"", ""CESS_amt"", ""Item_total"", store_id, status, id, financial_year_id, 'Purchase Order'
            FROM purchase_order_transaction
            UNION ALL
            SELECT voucher_no_id::text, barcode_id, exp_date, batch_no, um, qty, price, disc_type, item_discount, total, vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount, ""IGST_percentage"", ""IGST_amt"", ""CESS_percentage"", ""CESS_amt"", ""Item_total"", store_id, status, id, financial_year_id, 'Sales Order'
            FROM sales_order_transaction;
        "
        ' voucherName here holds labels such as 'Sales Invoice', while voucher_invoice_view holds
        ' a voucher type id as text in its voucherName. Lines and headers therefore cannot be
        ' paired on voucherName directly, although voucher_no here equals that view's id cast to
        ' text.
        Try
            ' Delivery challan, damage, opening stock, purchase order and sales order lines appear
            ' here but have no header rows in voucher_invoice_view.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds mirror columns to voucher_type_master and creates per-voucher search settings with one
    ''' seeded row per voucher type.
    ''' </summary>
    Public Sub voucherSettings_setup()
        ' The company and branch columns are STORED generated copies of company_name_id and
        ' branch_name_id. PostgreSQL fills them automatically and rejects direct writes to them.
        ' ADD COLUMN IF NOT EXISTS makes reruns do nothing. The two views expose the table under
        ' unquoted lowercase names. PostgreSQL folds unquoted identifiers to lowercase, so SQL
        ' that writes voucherType without quotes reaches the vouchertype alias. The seed gives
        ' 'Sales Invoice' and 'Credit Note' the value 'TextBox' and every other voucher type
        ' 'FullTextBox'. ON CONFLICT DO NOTHING keeps rows that already exist, so settings a user
        ' has changed survive every run.
        strSQL = "
            ALTER TABLE public.voucher_type_master ADD COLUMN IF NOT EXISTS company BIGINT GENERATED ALWAYS AS (company_name_id) STORED;
            ALTER TABLE public.voucher_type_master ADD COLUMN IF NOT EXISTS branch BIGINT GENERATED ALWAYS AS (branch_name_id) STORED;

            CREATE TABLE IF NOT EXISTS public.""voucherSettings"" (
                id BIGSERIAL PRIMARY KEY,
             
                company_name_id BIGINT,
                branch_name_id BIGINT,
                ""voucherType"" BIGINT,
                ""productSearchBy"" VARCHAR(50) DEFAULT 'TextBox',
                username BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_type_id BIGINT,
                product_search_by VARCHAR(50) DEFAULT 'TextBox',
                username_id BIGINT,
                CONSTRAINT uq_voucher_settings UNIQUE (company, branch, ""voucherType"")
            );

            CREATE OR REPLACE VIEW public.vouchersettings AS
            SELECT 
                id,
                company,
                branch,
                ""voucherType"",
                ""voucherType"" AS vouchertype,
                ""productSearchBy"",
                ""productSearchBy"" AS productsearchby,
                username,
                company_name_id,
                branch_name_id,
                voucher_type_id,
                product_search_by,
                username_id
            FROM public.""voucherSettings"";

            CREATE OR REPLACE VIEW public.voucher_settings AS
            SELECT 
                id,
                company,
                branch,
                ""voucherType"",
                ""voucherType"" AS vouchertype,
                ""productSearchBy"",
                ""productSearchBy"" AS productsearchby,
                username,
                company_name_id,
                branch_name_id,
                voucher_type_id,
                product_search_by,
                username_id
            FROM public.""voucherSettings"";

            INSERT INTO public.""voucherSettings"" (company, branch, ""voucherType"", ""productSearchBy"", username, company_name_id, branch_name_id, voucher_type_id, product_search_by, username_id)
            SELECT 
                v.company_name_id,
                v.branch_name_id,
                v.id,
                CASE 
                    WHEN v.voucher_name IN ('Sales Invoice', 'Credit Note') THEN 'TextBox'
                    ELSE 'FullTextBox'
                END,
                v.username_id,
                v.company_name_id,
                v.branch_name_id,
                v.id,
                CASE 
                    WHEN v.voucher_name IN ('Sales Invoice', 'Credit Note') THEN 'TextBox'
                    ELSE 'FullTextBox'
                END,
                v.username_id
            FROM public.voucher_type_master v
            ON CONFLICT (company, branch, ""voucherType"") DO NOTHING;
        "
        ' All statements above go to execon as one text. Whether they succeed or fail as a unit
        ' depends on how execon runs a multi-statement command.
        Try
            ' The seed adds one row per voucher_type_master row, so a voucher type created later
            ' gets its settings row on the next call, while rows that already exist keep their
            ' values.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the settings, printing, restaurant-order, vehicle and payment tables and their
    ''' lowercase views, then seeds font defaults and backfills modifier group ids.
    ''' </summary>
    Public Sub extended_tables_setup()
        ' In the font seeding block, v_list starts with eleven fixed voucher ids and gains every
        ' other voucher_type_master id. For each id, fourteen default field rows are inserted for
        ' company 1 and branch 1, unless a row with that field name already exists. Fourteen
        ' further rows with a null voucher_name follow. With ids 1 to 20 in voucher_type_master,
        ' nine ids are added, giving 20 × 14 + 14 = 294 rows on a first run and none on later
        ' runs.
        strSQL = "
            CREATE TABLE IF NOT EXISTS public.""invoicePrintFields"" (
                id BIGSERIAL PRIMARY KEY,
           
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_name BIGINT,
                fields_en VARCHAR(200),
                fields_ar VARCHAR(200),
                require VARCHAR(10) DEFAULT 'No',
                username BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_name_id BIGINT,
                username_id BIGINT,
                CONSTRAINT uq_invoice_print_fields UNIQUE (company, branch, voucher_name, fields_en)
            );

            CREATE OR REPLACE VIEW public.invoiceprintfields AS
            SELECT id, company, branch, voucher_name, fields_en, fields_ar, require, username, company_name_id, branch_name_id, voucher_name_id, username_id
            FROM public.""invoicePrintFields"";

            CREATE TABLE IF NOT EXISTS public.""InvoiceSettings"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                gratitude_message_en VARCHAR(200) DEFAULT 'Thank you for shopping with us',
                gratitude_message_ar VARCHAR(200) DEFAULT 'شكرا لتسوقكم',
                recordType VARCHAR(100) DEFAULT 'initial',
                username BIGINT,
                username_id BIGINT,
                editeddate TIMESTAMP,
                date TIMESTAMP
            );

            ALTER TABLE public.""InvoiceSettings"" ADD COLUMN IF NOT EXISTS recordType VARCHAR(100) DEFAULT 'initial';
            UPDATE public.""InvoiceSettings"" SET recordType = 'initial' WHERE recordType IS NULL;

            CREATE OR REPLACE VIEW public.invoicesettings AS
            SELECT id, company, branch, gratitude_message_en, gratitude_message_ar, recordType, username, editeddate, date
            FROM public.""InvoiceSettings"";

            CREATE TABLE IF NOT EXISTS public.""invoice_additional_Data"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_no VARCHAR(50),
                ""Service_Charge_Status"" INT,
                ""entryDate"" TIMESTAMP,
                ""editDate"" TIMESTAMP,
                voucher_type_id INT,
                username_id BIGINT
            );

            CREATE OR REPLACE VIEW public.invoice_additional_data AS
            SELECT id, company, branch, voucher_no, ""Service_Charge_Status"" AS service_charge_status, ""entryDate"" AS entrydate, ""editDate"" AS editdate, voucher_type_id
            FROM public.""invoice_additional_Data"";

            CREATE TABLE IF NOT EXISTS public.""invoice_Font_Settings"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_name INT,
                field_name VARCHAR(100),
                font VARCHAR(100),
                fontSize INT,
                fontStyle VARCHAR(10),
                fontColor VARCHAR(100),
                BackColor VARCHAR(100),
                username BIGINT,
                editeddate TIMESTAMP,
                date TIMESTAMP
            );

            CREATE OR REPLACE VIEW public.invoice_font_settings AS
            SELECT id, company, branch, voucher_name, field_name, font, fontSize, fontStyle, fontColor, BackColor, username, editeddate, date
            FROM public.""invoice_Font_Settings"";

            ALTER TABLE public.""invoice_Font_Settings"" ADD COLUMN IF NOT EXISTS voucher_name INT;

            DO $$
            DECLARE
                v_id INT;
                v_list INT[] := ARRAY[1, 2, 3, 4, 10, 11, 12, 13, 16, 17, 18];
                rec RECORD;
            BEGIN
                IF EXISTS (SELECT 1 FROM information_schema.tables WHERE table_schema = 'public' AND table_name = 'voucher_type_master') THEN
                    FOR rec IN SELECT id FROM public.voucher_type_master LOOP
                        IF NOT (rec.id = ANY(v_list)) THEN
                            v_list := array_append(v_list, rec.id::INT);
                        END IF;
                    END LOOP;
                END IF;

                FOREACH v_id IN ARRAY v_list LOOP
                    INSERT INTO public.""invoice_Font_Settings"" (company, branch, voucher_name, field_name, font, ""fontSize"", ""fontStyle"", ""fontColor"", ""BackColor"", username, editeddate, date)
                    SELECT 1, 1, v_id, d.f_name, d.f_font, d.f_size, d.f_style, d.f_color, d.f_back, 1, CURRENT_TIMESTAMP, CURRENT_TIMESTAMP
                    FROM (VALUES
                        ('Company Name', 'Arial', 14, 'Bold', 'Black', 'Transparent'),
                        ('Header / Title', 'Arial', 12, 'Bold', 'Black', 'Transparent'),
                        ('Invoice No', 'Arial', 10, 'Bold', 'Black', 'Transparent'),
                        ('Date & Time', 'Arial', 9, 'Regular', 'Black', 'Transparent'),
                        ('Customer Name', 'Arial', 10, 'Regular', 'Black', 'Transparent'),
                        ('Table / Waiter', 'Arial', 10, 'Regular', 'Black', 'Transparent'),
                        ('Item Header', 'Arial', 10, 'Bold', 'Black', 'Transparent'),
                        ('Item Details', 'Arial', 9, 'Regular', 'Black', 'Transparent'),
                        ('Total Amount', 'Arial', 11, 'Bold', 'Black', 'Transparent'),
                        ('VAT / Tax', 'Arial', 10, 'Regular', 'Black', 'Transparent'),
                        ('Net Amount', 'Arial', 12, 'Bold', 'Black', 'Transparent'),
                        ('Amount In Words', 'Arial', 9, 'Regular', 'Black', 'Transparent'),
                        ('Footer Note', 'Arial', 8, 'Regular', 'Black', 'Transparent'),
                        ('Gratitude Message', 'Arial', 10, 'Regular', 'Black', 'Transparent')
                    ) AS d(f_name, f_font, f_size, f_style, f_color, f_back)
                    WHERE NOT EXISTS (
                        SELECT 1 FROM public.""invoice_Font_Settings"" e 
                        WHERE e.company = 1 AND e.branch = 1 AND e.voucher_name = v_id AND e.field_name = d.f_name
                    );
                END LOOP;

                INSERT INTO public.""invoice_Font_Settings"" (company, branch, voucher_name, field_name, font, ""fontSize"", ""fontStyle"", ""fontColor"", ""BackColor"", username, editeddate, date)
                SELECT 1, 1, NULL, d.f_name, d.f_font, d.f_size, d.f_style, d.f_color, d.f_back, 1, CURRENT_TIMESTAMP, CURRENT_TIMESTAMP
                FROM (VALUES
                    ('Company Name', 'Arial', 14, 'Bold', 'Black', 'Transparent'),
                    ('Header / Title', 'Arial', 12, 'Bold', 'Black', 'Transparent'),
                    ('Invoice No', 'Arial', 10, 'Bold', 'Black', 'Transparent'),
                    ('Date & Time', 'Arial', 9, 'Regular', 'Black', 'Transparent'),
                    ('Customer Name', 'Arial', 10, 'Regular', 'Black', 'Transparent'),
                    ('Table / Waiter', 'Arial', 10, 'Regular', 'Black', 'Transparent'),
                    ('Item Header', 'Arial', 10, 'Bold', 'Black', 'Transparent'),
                    ('Item Details', 'Arial', 9, 'Regular', 'Black', 'Transparent'),
                    ('Total Amount', 'Arial', 11, 'Bold', 'Black', 'Transparent'),
                    ('VAT / Tax', 'Arial', 10, 'Regular', 'Black', 'Transparent'),
                    ('Net Amount', 'Arial', 12, 'Bold', 'Black', 'Transparent'),
                    ('Amount In Words', 'Arial', 9, 'Regular', 'Black', 'Transparent'),
                    ('Footer Note', 'Arial', 8, 'Regular', 'Black', 'Transparent'),
                    ('Gratitude Message', 'Arial', 10, 'Regular', 'Black', 'Transparent')
                ) AS d(f_name, f_font, f_size, f_style, f_color, f_back)
                WHERE NOT EXISTS (
                    SELECT 1 FROM public.""invoice_Font_Settings"" e 
                    WHERE e.company = 1 AND e.branch = 1 AND e.voucher_name IS NULL AND e.field_name = d.f_name
                );
            END $$;

            CREATE TABLE IF NOT EXISTS public.work_schedule (
                id BIGSERIAL PRIMARY KEY,
                duty_start VARCHAR(20) DEFAULT '00:00:00',
                duty_end VARCHAR(20) DEFAULT '23:59:59',
     
                company_name_id BIGINT,
                branch_name_id BIGINT,
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE,
                username BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT
            );

            CREATE TABLE IF NOT EXISTS public.vehicle_master (
                id BIGSERIAL PRIMARY KEY,
         
                company_name_id BIGINT,
                branch_name_id BIGINT,
                ""vehicleNumber"" VARCHAR(50),
                ""Istimara"" VARCHAR(50),
                client_id BIGINT,
                image BYTEA,
                username BIGINT,
                editeddate TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                status INT DEFAULT 1,
                vehiclenumber VARCHAR(50) GENERATED ALWAYS AS (""vehicleNumber"") STORED,
                istimara VARCHAR(50) GENERATED ALWAYS AS (""Istimara"") STORED,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT
            );

            CREATE TABLE IF NOT EXISTS public.""vehicle_sales_Return_transaction"" (
                id BIGSERIAL PRIMARY KEY,
                voucher_no VARCHAR(50),
                ""vehicleId"" BIGINT,
                username BIGINT,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                status INT DEFAULT 1,
                vehicleid BIGINT GENERATED ALWAYS AS (""vehicleId"") STORED,
                username_id BIGINT
            );

            CREATE OR REPLACE VIEW public.vehicle_sales_return_transaction AS
            SELECT id, voucher_no, ""vehicleId"", ""vehicleId"" AS vehicleid, username, date, status, username_id
            FROM public.""vehicle_sales_Return_transaction"";

            CREATE TABLE IF NOT EXISTS public.vehicle_sales_transaction (
                id BIGSERIAL PRIMARY KEY,
                voucher_no VARCHAR(50),
                ""vehicleId"" BIGINT,
                username BIGINT,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                status INT DEFAULT 1,
                vehicleid BIGINT GENERATED ALWAYS AS (""vehicleId"") STORED,
                username_id BIGINT
            );

            CREATE TABLE IF NOT EXISTS public.""TermsAndConditions"" (
                id BIGSERIAL PRIMARY KEY,
           
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_type VARCHAR(50),
                line1 VARCHAR(150) DEFAULT '',
                line2 VARCHAR(150) DEFAULT '',
                line3 VARCHAR(150) DEFAULT '',
                line4 VARCHAR(150) DEFAULT '',
                line5 VARCHAR(150) DEFAULT '',
                line6 VARCHAR(150) DEFAULT '',
                line7 VARCHAR(150) DEFAULT '',
                line8 VARCHAR(150) DEFAULT '',
                line9 VARCHAR(150) DEFAULT '',
                line10 VARCHAR(150) DEFAULT '',
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE,
                username BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT,
                CONSTRAINT uq_terms_conditions UNIQUE (company, branch, voucher_type)
            );

            CREATE OR REPLACE VIEW public.termsandconditions AS
            SELECT id, company, branch, voucher_type, line1, line2, line3, line4, line5, line6, line7, line8, line9, line10, date, edit_date, username, company_name_id, branch_name_id, username_id
            FROM public.""TermsAndConditions"";

            CREATE TABLE IF NOT EXISTS public.table_master (
                id BIGSERIAL PRIMARY KEY,
            
                company_name_id BIGINT,
                branch_name_id BIGINT,
                table_no INT,
                table_name VARCHAR(200),
                capacity INT DEFAULT 4,
                section VARCHAR(150) DEFAULT '',
                username BIGINT,
                editeddate TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                status VARCHAR(50) DEFAULT '1',
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT
            );

            CREATE TABLE IF NOT EXISTS public.size_master (
                id BIGSERIAL PRIMARY KEY,
           
                company_name_id BIGINT,
                branch_name_id BIGINT,
                size_name VARCHAR(50),
                status INT DEFAULT 1,
                username BIGINT,
                editeddate TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT
            );

            CREATE TABLE IF NOT EXISTS public.""shiftSchedule"" (
                id BIGSERIAL PRIMARY KEY,
           
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username BIGINT,
                ""daysEn"" VARCHAR(100),
                ""daysAr"" VARCHAR(100),
                ""shiftFromTime"" TIME,
                ""shiftToTime"" TIME,
                edited_username BIGINT,
                ""entryDate"" TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                ""Aftershiftprohibited"" VARCHAR(100),
                daysen VARCHAR(100) GENERATED ALWAYS AS (""daysEn"") STORED,
                daysar VARCHAR(100) GENERATED ALWAYS AS (""daysAr"") STORED,
                shiftfromtime TIME GENERATED ALWAYS AS (""shiftFromTime"") STORED,
                shifttotime TIME GENERATED ALWAYS AS (""shiftToTime"") STORED,
                entrydate TIMESTAMP GENERATED ALWAYS AS (""entryDate"") STORED,
                aftershiftprohibited VARCHAR(100) GENERATED ALWAYS AS (""Aftershiftprohibited"") STORED,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT
            );

            CREATE OR REPLACE VIEW public.shiftschedule AS
            SELECT id, company, branch, username, ""daysEn"", ""daysAr"", ""shiftFromTime"", ""shiftToTime"", edited_username, ""entryDate"", ""Aftershiftprohibited"", daysen, daysar, shiftfromtime, shifttotime, entrydate, aftershiftprohibited, company_name_id, branch_name_id, username_id
            FROM public.""shiftSchedule"";

            CREATE TABLE IF NOT EXISTS public.settings (
                id BIGSERIAL PRIMARY KEY,
                closing_month INT DEFAULT 12,
                sales_date_system_date INT DEFAULT 1,
                purchase_date_system_date INT DEFAULT 1,
                daily_closing_date TIMESTAMP,
                username VARCHAR(50) DEFAULT 'admin',
                shop_type VARCHAR(50) DEFAULT 'Super Market',
                ""Vat_apply_type"" VARCHAR(25) DEFAULT 'Item',
                exipre_calc_duration INT DEFAULT 150,
                alert_appear VARCHAR(10) DEFAULT 'No',
                language VARCHAR(10) DEFAULT 'English',
                ""Weighing_Machine"" VARCHAR(10) DEFAULT 'No',
                ""Weighing_Read_type"" VARCHAR(10) DEFAULT 'Weight',
                ""Auto_batch_no"" VARCHAR(10) DEFAULT 'No',
                ""Cloud_database"" VARCHAR(10) DEFAULT 'No',
                accounts_lock_date TIMESTAMP,
                server_name VARCHAR(50) DEFAULT 'POS',
                ""Stock_keeping"" VARCHAR(10) DEFAULT 'No',
                multi_branch VARCHAR(10) DEFAULT 'No',
                avg_cost_price VARCHAR(30) DEFAULT 'by_Purchase_qty',
                multi_accounts VARCHAR(10) DEFAULT 'No',
                ""Min_qty_alert"" VARCHAR(10) DEFAULT 'No',
                sales_return_duration INT DEFAULT 0,
                ""Opening_date"" DATE DEFAULT '2024-09-20',
                ""Stock_display"" VARCHAR(20) DEFAULT 'All',
                edit_all_inv VARCHAR(10) DEFAULT 'Yes',
                ""VPN_IP"" VARCHAR(20),
                stock_taking VARCHAR(50) DEFAULT 'None',
                ""default_Tax_percentage"" VARCHAR(20) DEFAULT 'Tax 15 %',
                default_purch_inv_type VARCHAR(50) DEFAULT 'Cash',
                ""Country"" VARCHAR(50) DEFAULT 'Saudi Arabia',
                ""Rounding_off"" VARCHAR(50) DEFAULT 'None',
                company_name_length VARCHAR(10) DEFAULT '31',
                ""company_name_Language"" VARCHAR(15) DEFAULT 'English',
                ""Clients_data"" VARCHAR(30) DEFAULT 'Seperate',
                default_price_type VARCHAR(20) DEFAULT 'inclusive',
                save_button_type VARCHAR(20) DEFAULT 'seperate',
                accounts_type VARCHAR(30) DEFAULT 'Simple',
                accounts_keeping_status VARCHAR(50) DEFAULT 'No',
                product_printing VARCHAR(20) DEFAULT 'Both',
                sales_temp_table VARCHAR(50) DEFAULT 'No',
                windows_display_language VARCHAR(100) DEFAULT 'English',
                promotions NUMERIC(18, 0) DEFAULT 0,
                default_decimal_point INT DEFAULT 2,
           
                company_name_id BIGINT,
                branch_name_id BIGINT,
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE,
                CONSTRAINT uq_settings_company_branch UNIQUE (company, branch)
            );

            CREATE TABLE IF NOT EXISTS public.security_master (
                id BIGSERIAL PRIMARY KEY,
                screen_name VARCHAR(50) NOT NULL,
                permision VARCHAR(50) NOT NULL,
                group_name VARCHAR(50),
            
                company_name_id BIGINT,
                branch_name_id BIGINT,
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE,
                username_id BIGINT,
                CONSTRAINT uq_security_master UNIQUE (company_name_id, branch_name_id, screen_name, group_name)
            );

            CREATE TABLE IF NOT EXISTS public.pagefooter (
                id BIGSERIAL PRIMARY KEY,
           
                company_name_id BIGINT,
                branch_name_id BIGINT,
                ""pagefooterLine1"" VARCHAR(200) DEFAULT '',
                ""pagefooterLine2"" VARCHAR(200) DEFAULT '',
                ""pagefooterLine3"" VARCHAR(200) DEFAULT '',
                username BIGINT,
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT
            );

            CREATE TABLE IF NOT EXISTS public.coulmn_visible_master (
                id BIGSERIAL PRIMARY KEY,
                column_name VARCHAR(100),
                ""visible_Status"" VARCHAR(10) DEFAULT 'No',
            
                company_name_id BIGINT,
                branch_name_id BIGINT,
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE,
                username BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT,
                CONSTRAINT uq_column_visible UNIQUE (company, branch, column_name)
            );

            CREATE TABLE IF NOT EXISTS public.""Computer_settings"" (
                id BIGSERIAL PRIMARY KEY,
                system_name VARCHAR(50) NOT NULL,
                ""Computer_type"" VARCHAR(50) DEFAULT 'Desktop',
                ""Beep_sound"" VARCHAR(30) DEFAULT 'No',
                ""Themes"" VARCHAR(50) DEFAULT 'theme1',
                ""ColorTheme"" VARCHAR(50) DEFAULT 'ColorTheme1',
           
                company_name_id BIGINT,
                branch_name_id BIGINT,
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE,
                username BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT,
                CONSTRAINT uq_computer_settings UNIQUE (system_name, company, branch)
            );

            CREATE OR REPLACE VIEW public.computer_settings AS
            SELECT id, system_name, ""Computer_type"", ""Beep_sound"", ""Themes"", ""ColorTheme"", company, branch, date, edit_date, username, company_name_id, branch_name_id, username_id
            FROM public.""Computer_settings"";

            CREATE TABLE IF NOT EXISTS public.color_master (
                id BIGSERIAL PRIMARY KEY,
             
                company_name_id BIGINT,
                branch_name_id BIGINT,
                color_name VARCHAR(50),
                status INT DEFAULT 1,
                username BIGINT,
                editeddate TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT
            );

            CREATE TABLE IF NOT EXISTS public.cashier_register (
                id BIGSERIAL PRIMARY KEY,
        
                company_name_id BIGINT,
                branch_name_id BIGINT,
                ""openingDate"" DATE DEFAULT CURRENT_DATE,
                ""openingTime"" TIME,
                ""openingDateHijri"" DATE,
                ""openingBalance"" NUMERIC(18, 2) DEFAULT 0,
                ""closingDate"" DATE,
                ""closingTime"" TIME,
                ""closingDateHijri"" DATE,
                ""closingBalance"" NUMERIC(18, 2) DEFAULT 0,
                cash_in_counter NUMERIC(18, 2) DEFAULT 0,
                total_cash_sales NUMERIC(18, 2) DEFAULT 0,
                total_bank_sales NUMERIC(18, 2) DEFAULT 0,
                total_credit_sales NUMERIC(18, 2) DEFAULT 0,
                total_cash_sales_return NUMERIC(18, 2) DEFAULT 0,
                ""totalAmount"" NUMERIC(18, 2) DEFAULT 0,
                ""differenceAmount"" NUMERIC(18, 2) DEFAULT 0,
                ""numberofsalesInvoice"" VARCHAR(100),
                ""numberofsalesReturnInvoice"" VARCHAR(100),
                username BIGINT,
                ""entryDate"" TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                total_online_sales NUMERIC(18, 2) DEFAULT 0,
                total_sales NUMERIC(18, 2) DEFAULT 0,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT
            );

            CREATE TABLE IF NOT EXISTS public.""buttonSize"" (
                id BIGSERIAL PRIMARY KEY,
                ""buttonType"" VARCHAR(50),
                hieght NUMERIC(5, 2),
                width NUMERIC(5, 2),
                radius NUMERIC(5, 2),
                backcolor VARCHAR(50),
                fontcolor VARCHAR(50),
                font VARCHAR(50),
                fontsize VARCHAR(50),
                font_style VARCHAR(50),
        
                company_name_id BIGINT,
                branch_name_id BIGINT,
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE,
                username BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT,
                CONSTRAINT uq_button_size UNIQUE (""buttonType"", company, branch)
            );

            CREATE OR REPLACE VIEW public.buttonsize AS
            SELECT id, ""buttonType"", ""buttonType"" AS buttontype, hieght, width, radius, backcolor, fontcolor, font, fontsize, font_style, company, branch, date, edit_date, username, company_name_id, branch_name_id, username_id
            FROM public.""buttonSize"";

            CREATE TABLE IF NOT EXISTS public.barcode_settings (
                id BIGSERIAL PRIMARY KEY,
                fields VARCHAR(50) NOT NULL,
                english_location NUMERIC(5, 2) DEFAULT 0,
                arabic_location NUMERIC(5, 2) DEFAULT 0,
                english_fonts NUMERIC(5, 2) DEFAULT 0,
                arabic_fonts NUMERIC(5, 2) DEFAULT 0,
                lebel_size VARCHAR(20) DEFAULT '25 Hight x 50 Width',
          
                company_name_id BIGINT,
                branch_name_id BIGINT,
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE,
                username BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                username_id BIGINT,
                CONSTRAINT uq_barcode_settings UNIQUE (fields, company, branch)
            );

            CREATE TABLE IF NOT EXISTS public.""Item_modifier_master"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                modifier_name VARCHAR(200),
                price NUMERIC(18, 5) DEFAULT 0,
                username BIGINT,
                username_id BIGINT,
                editeddate TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                status INT DEFAULT 1
            );

            CREATE OR REPLACE VIEW public.item_modifier_master AS
            SELECT id, company, branch, company_name_id, branch_name_id, modifier_name, price, username, username_id, editeddate, date, status
            FROM public.""Item_modifier_master"";

            CREATE TABLE IF NOT EXISTS public.""Item_modifier_group_master"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                modifier_group_id BIGINT,
                modifier_group_name VARCHAR(200),
                modifier_name BIGINT,
                username BIGINT,
                username_id BIGINT,
                editeddate TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                status INT DEFAULT 1
            );

            ALTER TABLE public.""Item_modifier_group_master"" ADD COLUMN IF NOT EXISTS modifier_group_id BIGINT;
            WITH grp AS (
                SELECT company, branch, modifier_group_name, MIN(id) AS min_id
                FROM public.""Item_modifier_group_master""
                GROUP BY company, branch, modifier_group_name
            )
            UPDATE public.""Item_modifier_group_master"" t
            SET modifier_group_id = COALESCE(
                (SELECT MAX(e.modifier_group_id) FROM public.""Item_modifier_group_master"" e
                 WHERE e.company IS NOT DISTINCT FROM t.company AND e.branch IS NOT DISTINCT FROM t.branch
                   AND e.modifier_group_name = t.modifier_group_name AND e.modifier_group_id IS NOT NULL),
                grp.min_id
            )
            FROM grp
            WHERE t.company IS NOT DISTINCT FROM grp.company
              AND t.branch IS NOT DISTINCT FROM grp.branch
              AND t.modifier_group_name = grp.modifier_group_name
              AND t.modifier_group_id IS NULL;

            CREATE OR REPLACE VIEW public.item_modifier_group_master AS
            SELECT id, company, branch, company_name_id, branch_name_id, modifier_group_id, modifier_group_name, modifier_name, username, username_id, editeddate, date, status
            FROM public.""Item_modifier_group_master"";

            CREATE TABLE IF NOT EXISTS public.""Item_group_master"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                ""Group_name_en"" VARCHAR(200),
                ""Group_name_ar"" VARCHAR(200),
                group_name_en VARCHAR(200) GENERATED ALWAYS AS (""Group_name_en"") STORED,
                group_name_ar VARCHAR(200) GENERATED ALWAYS AS (""Group_name_ar"") STORED,
                vat_cgst_tax_id BIGINT,
                sgst_tax_id BIGINT,
                igst_tax_id BIGINT,
                cess_tax_id BIGINT,
                button_position INT,
                printer VARCHAR(150),
                username BIGINT,
                username_id BIGINT,
                editeddate TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                status INT DEFAULT 1
            );

            CREATE OR REPLACE VIEW public.item_group_master AS
            SELECT id, company, branch, company_name_id, branch_name_id, ""Group_name_en"", ""Group_name_ar"", group_name_en, group_name_ar, vat_cgst_tax_id, sgst_tax_id, igst_tax_id, cess_tax_id, button_position, printer, username, username_id, editeddate, date, status
            FROM public.""Item_group_master"";

            CREATE TABLE IF NOT EXISTS public.""KOT_invoice"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_no VARCHAR(100),
                date DATE,
                time VARCHAR(50),
                gross_amt NUMERIC(18, 5) DEFAULT 0,
                discount NUMERIC(18, 5) DEFAULT 0,
                vat_cgst_amount NUMERIC(18, 5) DEFAULT 0,
                net_amt NUMERIC(18, 5) DEFAULT 0,
                username BIGINT,
                username_id BIGINT,
                editeddate TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                date_time TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                status INT DEFAULT 1
            );

            CREATE OR REPLACE VIEW public.kot_invoice AS
            SELECT * FROM public.""KOT_invoice"";

            CREATE TABLE IF NOT EXISTS public.""KOT_ExtraFields"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_no VARCHAR(100),
                table_no VARCHAR(50),
                token_no VARCHAR(50),
                username BIGINT,
                username_id BIGINT,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
            );

            CREATE OR REPLACE VIEW public.kot_extrafields AS
            SELECT * FROM public.""KOT_ExtraFields"";

            CREATE TABLE IF NOT EXISTS public.""KOT_transaction"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_no VARCHAR(100),
                item_id BIGINT,
                qty NUMERIC(18, 5) DEFAULT 0,
                price NUMERIC(18, 5) DEFAULT 0,
                username BIGINT,
                username_id BIGINT,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
            );

            CREATE OR REPLACE VIEW public.kot_transaction AS
            SELECT * FROM public.""KOT_transaction"";

            CREATE TABLE IF NOT EXISTS public.""KOT_transaction_modifier"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                voucher_no VARCHAR(100),
                modifier_id BIGINT,
                username BIGINT,
                username_id BIGINT,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
            );

            CREATE OR REPLACE VIEW public.kot_transaction_modifier AS
            SELECT * FROM public.""KOT_transaction_modifier"";

            CREATE TABLE IF NOT EXISTS public.""printing_preferances_pos"" (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                comapny_name_en VARCHAR(10) DEFAULT 'Yes',
                comapny_name_ar VARCHAR(10) DEFAULT 'Yes',
                address VARCHAR(10) DEFAULT 'Yes',
                logo VARCHAR(10) DEFAULT 'Yes',
                item_name_en VARCHAR(10) DEFAULT 'Yes',
                item_name_ar VARCHAR(10) DEFAULT 'Yes',
                linecutoff_en VARCHAR(20) DEFAULT '30',
                linecutoff_ar VARCHAR(20) DEFAULT '30',
                token_no VARCHAR(10) DEFAULT 'Yes',
                mobile_no_location VARCHAR(50) DEFAULT 'Header',
                salen_man VARCHAR(10) DEFAULT 'Yes',
                parcel_type VARCHAR(10) DEFAULT 'Yes',
                order_print_as_sales_bill VARCHAR(10) DEFAULT 'No',
                username BIGINT,
                username_id BIGINT,
                date DATE DEFAULT CURRENT_DATE,
                edit_date DATE DEFAULT CURRENT_DATE
            );

            CREATE OR REPLACE VIEW public.printing_preferances_pos AS
            SELECT * FROM public.""printing_preferances_pos"";

            CREATE TABLE IF NOT EXISTS public.payment_terms (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                payment_terms_en VARCHAR(100),
                payment_terms_ar VARCHAR(100),
                credit_days INT DEFAULT 0,
                recordtype VARCHAR(100) DEFAULT 'manually',
                status INT DEFAULT 1,
                username BIGINT,
                username_id BIGINT,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                edit_date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
            );

            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS company BIGINT;
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS branch BIGINT;
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS company_name_id BIGINT;
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS branch_name_id BIGINT;
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS payment_terms_en VARCHAR(100);
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS payment_terms_ar VARCHAR(100);
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS credit_days INT;
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS recordtype VARCHAR(100);
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS status INT;
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS username BIGINT;
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS username_id BIGINT;
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS date TIMESTAMP;
            ALTER TABLE public.payment_terms ADD COLUMN IF NOT EXISTS edit_date TIMESTAMP;

            CREATE TABLE IF NOT EXISTS public.payment_type (
                id BIGSERIAL PRIMARY KEY,
                company BIGINT,
                branch BIGINT,
                company_name_id BIGINT,
                branch_name_id BIGINT,
                payment_type_name VARCHAR(100),
                payment_type_name_ar VARCHAR(100),
                ledger_name BIGINT,
                status INT DEFAULT 1,
                date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                edit_date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
                username BIGINT,
                username_id BIGINT
            );

            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS company BIGINT;
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS branch BIGINT;
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS company_name_id BIGINT;
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS branch_name_id BIGINT;
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS payment_type_name VARCHAR(100);
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS payment_type_name_ar VARCHAR(100);
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS ledger_name BIGINT;
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS status INT;
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS date TIMESTAMP;
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS edit_date TIMESTAMP;
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS username BIGINT;
            ALTER TABLE public.payment_type ADD COLUMN IF NOT EXISTS username_id BIGINT;
        "
        ' The modifier backfill fills only rows whose modifier_group_id is null. Each takes the
        ' highest id already set on a row with the same company, branch and group name, or else
        ' the lowest row id of that group. For example, rows 7, 9 and 12 named 'Extras' with no
        ' group id all get 7, and a later row 15 named 'Extras' also gets 7 on the next run. IS
        ' NOT DISTINCT FROM lets null company or branch values match, while rows with a null group
        ' name never match and stay null.
        Try
            ' payment_terms and payment_type are created with defaults, and then each column is
            ' added if absent, so a table that existed before with fewer columns gains them.
            ' Columns added that way have no default, so existing rows read null, for example in
            ' credit_days. The SELECT * views list the table's columns as they were when the view
            ' was last replaced, and rerunning this step picks up new ones.
            obj_pg.execon(strSQL)
        Catch ex As Exception
        End Try
    End Sub

End Class
