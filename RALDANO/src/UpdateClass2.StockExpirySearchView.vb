Imports System.Data.SqlClient
Partial Public Class UpdateClass2

    ''' <summary>
    ''' Replaces the definition of item_stock_exipre_view_search with a 16-branch union of stock
    ''' movements. ALTER VIEW requires the view to exist already; this method never creates it.
    ''' </summary>
    Private Sub item_stock_exipre_view_search_view_alter()

        ' UNION ALL matches columns by position, not by name, so the first branch fixes all 35
        ' column names. Aliases in later branches such as P_RETURN_QTY_IN_UPC or
        ' Total_purchase_QTY rename nothing, and every branch must keep the same column count and
        ' order.
        strSQL = "ALTER VIEW item_stock_exipre_view_search  AS 
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, B.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, max(B.exp_date) AS exp_date, max(A.status) AS status, 
                         max(A.vat_status) AS vat_status, max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, CAST(SUM(B.qty) * max(A.conversion) AS int) 
                         AS Total_purchase_QTY_IN_UPC, cast(SUM(B.qty) AS int) AS P_Sku_qty, 0 AS P_upc_qty, 0 AS Total_SALES_QTY_IN_UPC, 0 AS S_Sku_qty, 0 AS S_upc_qty, 0 AS Total_DAMAGE_QTY_IN_UPC, 0 AS D_Sku_qty, 0 AS D_upc_qty, 
                         MAX(A.main_wholesale_price) AS wholesale_price, MAX(A.main_discount) AS discount, max(A.main_disc_type) AS main_disc_type, MAX(A.sub_wholesale_price) AS sub_wholesale_price, MAX(A.sub_discount) AS sub_discount, 
                         max(A.sub_disc_type) AS sub_disc_type
FROM            purchase_transaction B INNER JOIN
                         product_master A ON B.barcode = A.barcode INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, B.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, B.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, max(B.exp_date), max(A.status) AS status, 
                         max(A.vat_status) AS vat_status, max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, CAST(SUM(B.qty) AS int) 
                         AS Total_purchase_QTY, cast(sum([qty]) / max(A.conversion) AS int) AS P_Sku_qty, cast(sum([qty]) - cast(sum([qty]) / max(A.conversion) AS int) * max(A.conversion) AS int) AS P_upc_qty, 0 AS SALES_QTY_IN_UPC, 
                         0 AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, MAX(A.main_wholesale_price) AS wholesale_price, MAX(A.main_discount) AS discount, max(A.main_disc_type) AS main_disc_type, MAX(A.sub_wholesale_price) 
                         AS sub_wholesale_price, MAX(A.sub_discount) AS sub_discount, max(A.sub_disc_type) AS sub_disc_type
FROM            purchase_transaction B INNER JOIN
                         product_master A ON B.barcode = A.sub_barcode AND A.sub_barcode <> '' INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, B.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, c.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, CAST(SUM(C.qty) * max(A.conversion) AS int) * - 1 AS P_RETURN_QTY_IN_UPC,
                          cast(SUM(C.qty) AS int) * - 1 AS P_Sku_qty, 0 AS P_upc_qty, 0 AS SALES_QTY_IN_UPC, 0 AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, 0, 0, '%', 0, 0, '%'
FROM            product_master A INNER JOIN
                         purchase_transaction_return C ON A.barcode = C.barcode INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, c.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, c.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, CAST(SUM(C.qty) AS int) * - 1 AS P_RETURN_QTY_IN_UPC, cast(sum(C.[qty]) 
                         / max(A.conversion) AS int) * - 1 AS P_Sku_qty, cast(sum([qty]) - cast(sum([qty]) / max(A.conversion) AS int) * max(A.conversion) AS int) * - 1 AS P_upc_qty, 0 AS SALES_QTY_IN_UPC, 0 AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, 0, 0, 
                         '%', 0, 0, '%'
FROM            product_master A INNER JOIN
                         purchase_transaction_return C ON A.sub_barcode = C.barcode AND A.sub_barcode <> '' INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, c.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, e.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, CAST(SUM(E.qty) * max(A.conversion) AS int) 
                         * - 1 AS STOCK_MAINT_QTY_IN_UPC, cast(SUM(E.qty) AS int) * - 1 AS P_Sku_qty, 0 AS P_upc_qty, 0 AS SALES_QTY_IN_UPC, 0 AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, 0, 0, '%', 0, 0, '%'
FROM            product_master A INNER JOIN
                         Stock_Maintanance E ON A.barcode = E.barcode INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, e.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, e.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, CAST(SUM(E.qty) AS int) * - 1 AS STOCK_MAINT_QTY_IN_UPC, cast(sum(E.[qty]) 
                         / max(A.conversion) AS int) * - 1 AS P_Sku_qty, cast(sum(E.[qty]) - cast(sum(E.[qty]) / max(A.conversion) AS int) * max(A.conversion) AS int) * - 1 AS P_upc_qty, 0 AS SALES_QTY_IN_UPC, 0 AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, 
                         0, 0, '%', 0, 0, '%'
FROM            product_master A INNER JOIN
                         Stock_Maintanance E ON A.sub_barcode = E.barcode AND A.sub_barcode <> '' INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, e.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, f.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, max(f.exp_date), max(A.status) AS status, max(A.vat_status) 
                         AS vat_status, max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, 0, 0, 0, CAST(SUM(F.qty) * max(A.conversion) AS int) 
                         AS Total_SALES_QTY_IN_UPC, cast(SUM(F.qty) AS int) AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, 0, 0, '%', 0, 0, '%'
FROM            Sales_transaction F INNER JOIN
                         product_master A ON F.barcode = A.barcode INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, f.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, f.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, max(f.exp_date), max(A.status) AS status, max(A.vat_status) 
                         AS vat_status, max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, 0, 0, 0, CAST(SUM(F.qty) AS int) AS Total_SALES_QTY_IN_UPC, 
                         cast(sum(F.[qty]) / max(A.conversion) AS int) AS S_Sku_qty, cast(sum([qty]) - cast(sum(F.[qty]) / max(A.conversion) AS int) * max(A.conversion) AS int) AS S_upc_qty, 0, 0, 0, 0, 0, '%', 0, 0, '%'
FROM            Sales_transaction F INNER JOIN
                         product_master A ON F.barcode = A.sub_barcode AND A.sub_barcode <> '' INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, f.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, g.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, 0, 0, 0, CAST(SUM(G.qty) * max(A.conversion) AS int) 
                         * - 1 AS SALES_QTY_IN_UPC, cast(SUM(G.qty) AS int) * - 1 AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, 0, 0, '%', 0, 0, '%'
FROM            product_master A INNER JOIN
                         Sales_transaction_return G ON A.barcode = G.barcode INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, g.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, g.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, 0, 0, 0, CAST(SUM(G.qty) AS int) * - 1 AS SALES_QTY_IN_UPC, cast(sum(G.[qty]) 
                         / max(A.conversion) AS int) * - 1 AS S_Sku_qty, cast(sum([qty]) - cast(sum([qty]) / max(A.conversion) AS int) * max(A.conversion) AS int) * - 1 AS S_upc_qty, 0, 0, 0, 0, 0, '%', 0, 0, '%'
FROM            product_master A INNER JOIN
                         Sales_transaction_return G ON A.sub_barcode = G.barcode AND A.sub_barcode <> '' INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, g.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, h.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, CAST(SUM(H.Qty) * max(A.conversion) AS int) 
                         AS Total_opening_QTY_IN_UPC, cast(SUM(H.Qty) AS int) AS P_Sku_qty, 0 AS P_upc_qty, 0 AS Total_SALES_QTY_IN_UPC, 0 AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, MAX(A.main_wholesale_price) AS wholesale_price, 
                         MAX(A.main_discount) AS discount, max(A.main_disc_type) AS main_disc_type, MAX(A.sub_wholesale_price) AS sub_wholesale_price, MAX(A.sub_discount) AS sub_discount, max(A.sub_disc_type) AS sub_disc_type
FROM            opening_stock_transaction H INNER JOIN
                         product_master A ON H.barcode = A.barcode INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, h.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, h.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, CAST(SUM(H.Qty) AS int) AS Total_opening_QTY_IN_UPC, 
                         cast(sum(H.Qty) / max(A.conversion) AS int) AS P_Sku_qty, cast(sum(Qty) - cast(sum(Qty) / max(A.conversion) AS int) * max(A.conversion) AS int) AS P_upc_qty, 0 AS SALES_QTY_IN_UPC, 
                         0 AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, MAX(A.main_wholesale_price) AS wholesale_price, MAX(A.main_discount) AS discount, max(A.main_disc_type) AS main_disc_type, MAX(A.sub_wholesale_price) 
                         AS sub_wholesale_price, MAX(A.sub_discount) AS sub_discount, max(A.sub_disc_type) AS sub_disc_type
FROM            opening_stock_transaction H INNER JOIN
                         product_master A ON H.barcode = A.sub_barcode AND A.sub_barcode <> '' INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, h.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, i.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, 0, 0, 0, 0, 0, 0, CAST(SUM(I.qty) * max(A.conversion) AS int) 
                         AS Total_DAMAGE_QTY_IN_UPC, cast(SUM(I.qty) AS int) AS D_Sku_qty, 0 AS D_upc_qty, 0, 0, '%', 0, 0, '%'
FROM            damage_transaction I INNER JOIN
                         product_master A ON I.barcode = A.barcode INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, i.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, i.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, 0, 0, 0, 0, 0, 0, CAST(SUM(I.qty) AS int) AS Total_purchase_QTY, 
                         cast(sum(I.[qty]) / max(A.conversion) AS int) AS D_Sku_qty, cast(sum([qty]) - cast(sum(I.[qty]) / max(A.conversion) AS int) * max(A.conversion) AS int) AS D_upc_qty, 0, 0, '%', 0, 0, '%'
FROM            damage_transaction I INNER JOIN
                         product_master A ON I.barcode = A.sub_barcode AND A.sub_barcode <> '' INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, i.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, f.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, 0, 0, 0, CAST(SUM(F.qty) * max(A.conversion) AS int) 
                         AS Total_SALES_QTY_IN_UPC, cast(SUM(F.qty) AS int) AS S_Sku_qty, 0 AS S_upc_qty, 0, 0, 0, 0, 0, '%', 0, 0, '%'
FROM            Item_temp_data F INNER JOIN
                         product_master A ON F.barcode = A.barcode INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, f.batch_no, A.warehouse, A.sub_barcode
UNION ALL
SELECT        A.barcode, max(A.product_name_EN) AS product_name_EN, max(A.product_name_AR) AS product_name_AR, max(A.Category_code) AS Category_code, f.batch_no, max(a.sku) AS sku, max(A.conversion) AS conversion, 
                         max(A.upc) AS upc, max(A.min_stock) AS min_stock, max(A.sku_cost) AS sku_cost, max(a.sku_selling_price) AS sale_price, max(k.vat_percentage) AS vat_percentage, '', max(A.status) AS status, max(A.vat_status) AS vat_status, 
                         max(A.Accounts_type) AS Accounts_type, A.warehouse, A.sub_barcode, max(A.upc_cost) AS upc_cost, max(a.upc_selling_price) AS upc_sale_price, 0, 0, 0, CAST(SUM(F.qty) AS int) AS Total_SALES_QTY_IN_UPC, 
                         cast(sum(F.[qty]) / max(A.conversion) AS int) AS S_Sku_qty, cast(sum([qty]) - cast(sum(F.[qty]) / max(A.conversion) AS int) * max(A.conversion) AS int) AS S_upc_qty, 0, 0, 0, 0, 0, '%', 0, 0, '%'
FROM            Item_temp_data F INNER JOIN
                         product_master A ON F.barcode = A.sub_barcode AND A.sub_barcode <> '' INNER JOIN
                         vat_apply AS k ON A.Category_code = k.item_category
GROUP BY A.barcode, f.batch_no, A.warehouse, A.sub_barcode

"
        ' Reuses the shared command, so any CommandType or parameters already on obj_new stay in
        ' effect for this statement.
        obj_new.CommandText = strSQL

        ' Every failure is swallowed, including a missing view, a missing table or a syntax error.
        ' In that case the previous view definition stays in place and the caller is not told.
        Try
            ' Runs the whole ALTER VIEW as a single batch, and SQL Server requires ALTER VIEW to
            ' be the first statement in its batch, so nothing may be put before it in strSQL. The
            ' connection on obj_new must already be open. Every table the branches read (purchase,
            ' sales and their returns, stock maintenance, opening stock, damage, Item_temp_data,
            ' product_master and vat_apply) must exist with the named columns, since SQL Server
            ' checks them when the view is altered. The returned row count is ignored; for this
            ' DDL statement it carries no row information.
            obj_new.ExecuteNonQuery()

        Catch ex As Exception

        End Try


    End Sub

End Class
