' Upgrades a SQL Server schema step by step and normalises product and stock data. Most routines
' query INFORMATION_SCHEMA.COLUMNS through obj.gettable, read the row count from obj.dt, and send
' DDL through obj_new only when the table or column is absent. strSQL and obj_new.CommandText are
' reused as scratch state, so each step overwrites them before it executes. Each ExecuteNonQuery
' sits in an empty Catch, so a failed step leaves its object unchanged without stopping the steps
' after it. The seed step in branch_profile reads company_info, so that table must already hold
' the listed columns.
Imports System.Data.SqlClient
Partial Public Class UpdateClass2

    ''' <summary>
    ''' Zero rows from the column query means no branch_profile table exists. In that case the
    ''' routine creates the table and seeds it, so both happen only on the first run.
    ''' </summary>
    Private Sub branch_profile()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'branch_profile'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' Id is an identity column, so the column-list-free INSERT below supplies the other 22
            ' columns in exactly this declared order.
            strSQL = "CREATE TABLE [branch_profile]( 	[Id] [int] IDENTITY(1,1) NOT NULL, 	[branch_name_EN] [nvarchar](100) NULL, 	[branch_name_AR] [nvarchar](100) NULL, 	[company_name] [int] NULL, 	[General_EN] [nvarchar](100) NULL, 	[General_AR] [nvarchar](100) NULL, 	[Place_EN] [nvarchar](100) NULL, 	[Place_AR] [nvarchar](100) NULL, 	[CR_no] [nvarchar](100) NULL, 	[Lan_no] [nvarchar](50) NULL, 	[Mob_no] [nvarchar](50) NULL, 		[country] [int] NULL, 	[state] [int] NULL, 	[cityName] [int] NULL, 	[StreetName] [nvarchar](100) NULL, 	[Additional_StreetName] [nvarchar](100) NULL, 	[building_no] [nvarchar](100) NULL, 	[PlotIdentification] [nvarchar](100) NULL, 	[CitySubdivisionName] [nvarchar](100) NULL, 	[pincode] [nvarchar](100) NULL, 	[district] [nvarchar](100) NULL, 	[license_no] [nvarchar](100) NULL, 	[email] [nvarchar](100) NULL ) ON [PRIMARY]  "
            obj_new.CommandText = strSQL
            Try
                ' A failure here is ignored, and the INSERT below still runs against whatever
                ' table exists.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' The columns match by position: 'Branch1' fills both name columns, 1 fills
            ' company_name, and 19 company_info columns follow in CREATE order (3 + 19 = 22). Each
            ' company_info row becomes one branch, so three company rows would yield three rows
            ' all named Branch1.
            obj.execon("
             INSERT INTO [branch_profile]
                SELECT        'Branch1'       ,'Branch1'       ,1       ,[General_EN]       ,[General_AR]       ,[Place_EN]     
                ,[Place_AR]       ,[CR_no]       ,[Lan_no]       ,[Mob_no]       ,[country]       ,[state]       ,[cityName]       ,[StreetName]     
                ,[Additional_StreetName]       ,[building_no]       ,[PlotIdentification]       ,[CitySubdivisionName]       ,[pincode]       ,[district]  
                ,[license_no]       ,[email]   FROM [company_info]  

              ")

        End If
    End Sub

    ''' <summary>
    ''' Both the column addition and the history table are gated only on notes being absent. If
    ''' description already exists without notes, the single ALTER fails as a whole and is
    ''' swallowed.
    ''' </summary>
    Private Sub alterProductMasterNotesColumn()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_master' and COLUMN_NAME ='notes'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE Product_master ADD [notes] [nvarchar](200) NULL,[description] [nvarchar](200) NULL "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Product_master_history repeats the Product_master columns plus editeddate. It has no
            ' identity or key, so it can hold several rows for the same code. If the table already
            ' exists, the CREATE fails silently.
            strSQL = "
        CREATE TABLE [Product_master_history]([code] [int] NOT NULL,	[barcode] [nvarchar](100) NOT NULL,	[product_name_EN] [nvarchar](200) NULL,
	        [product_name_AR] [nvarchar](200) NULL,	[Category_code] [int] NULL,	[sku] [nvarchar](50) NULL,	[conversion] [numeric](18, 2) NULL,
	        [upc] [nvarchar](50) NULL,	[min_stock] [int] NULL,	[max_stock] [int] NULL,	[warehouse] [int] NULL,	[status] [int] NULL,	[batch_no] [nvarchar](500) NULL,	[sku_selling_price] [decimal](18, 5) NULL,
	        [sku_cost] [decimal](18, 5) NULL,	[upc_selling_price] [decimal](18, 5) NULL,	[upc_cost] [decimal](18, 5) NULL,	[vat_status] [int] NULL,
	        [branch] [int] NULL,	[sub_barcode] [nvarchar](100) NULL,	[Accounts_type] [int] NULL,	[main_wholesale_price] [decimal](18, 5) NULL,
	        [main_discount] [decimal](18, 2) NULL,	[main_disc_type] [nvarchar](10) NULL,	[sub_wholesale_price] [decimal](18, 5) NULL,	[sub_discount] [decimal](18, 2) NULL,
	        [sub_disc_type] [nvarchar](10) NULL,	[location_id] [nvarchar](10) NULL,	[taxExemption] [int] NULL,	[notes] [nvarchar](200) NULL,
	        [description] [nvarchar](200) NULL,[editeddate] [datetime] NULL)
        "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If
    End Sub
    ''' <summary>
    ''' sp_rename keeps the existing ifsc data and type under the new name. It runs only while
    ''' ibanNumber is missing, and if ifsc is also missing the rename error is swallowed.
    ''' </summary>
    Private Sub ibannumber()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'account_ledger' and COLUMN_NAME ='ibanNumber'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "EXEC sp_rename 'account_ledger.ifsc', 'ibanNumber', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Both branches end with the same three footer-line columns. An existing table gains
    ''' pagefooterLine3 if it lacks it, and a new table is created with it already present.
    ''' </summary>
    Private Sub pageFooter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'pagefooter'")
        If obj.dt.Rows.Count > 0 Then
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'pagefooter' and COLUMN_NAME ='pagefooterLine3'")
            If obj.dt.Rows.Count > 0 Then

            Else
                strSQL = "ALTER TABLE pagefooter ADD  	[pagefooterLine3] [nvarchar](200) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        Else
            strSQL = "CREATE TABLE [pagefooter](	[id] [int] IDENTITY(1,1) NOT NULL,	[company] [int] NULL,	[branch] [int] NULL,[pagefooterLine1] [nvarchar](200) NULL,[pagefooterLine2] [nvarchar](200) NULL,[username] [int] NULL,[pagefooterLine3] [nvarchar](200) NULL) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' This routine runs with no schema check, yet repeating it changes nothing more, because each
    ''' WHERE matches only rows that are not yet normalised.
    ''' </summary>
    Private Sub updateproductmaster_itemunit()

        ' Only the empty string matches, not NULL. A name that is blank in both languages stays
        ' blank, since each statement copies the other's empty value.
        obj.execon("UPDATE [Product_master] SET   [product_name_EN]=[product_name_AR]  WHERE product_name_EN =''")
        obj.execon("UPDATE [Product_master] SET   [product_name_AR]=[product_name_EN]  WHERE product_name_AR =''")
        ' A blank sku becomes a single 'Pcs' unit with conversion 1. With conversion 1, the stock
        ' views' division by conversion returns the whole quantity with a zero remainder.
        obj.execon("UPDATE [Product_master] SET   [sku] = 'Pcs'  ,[conversion] =1  ,[upc] =  'Pcs' WHERE [sku] =''")
        obj.execon("UPDATE [product_price]  SET  [sku] =  'Pcs'  ,[conversion] =1  ,[upc] =  'Pcs' WHERE [sku] =''")
        ' Rows with a positive main_discount lose both discounts. sub_discount is cleared only on
        ' those rows, and the string '0' is converted to the numeric column type.
        obj.execon("UPDATE [Product_master] SET   [main_discount] = '0'  ,[sub_discount] =0   WHERE [main_discount] >0 ")
        obj.execon("UPDATE [product_price] SET   [main_discount] = '0'  ,[sub_discount] =0   WHERE [main_discount] >0 ")

    End Sub

    ''' <summary>
    ''' Three views are redefined, each in its own Try, so a failure in one ALTER does not block the
    ''' next. ALTER VIEW needs the view to exist already; a missing view raises an error that is
    ''' swallowed, and the view is not created.
    ''' </summary>
    Private Sub change_stocksub_view_alter()
        ' The first branch counts rows recorded under the main barcode as whole sku units with
        ' upc_qty '0'. The second converts rows recorded under sub_barcode into whole units plus a
        ' remainder, reported under the main barcode. For example, conversion 12 and 30 sub units
        ' give sku 2 (30/12 = 2.5, truncated by the int cast) and upc 30 - 24 = 6.
        strSQL = "ALTER VIEW opening_stock_qty_view  AS 

            SELECT        a.barcode, b.product_name_EN, b.sku, sum([Qty]) AS sku_qty, b.upc, '0' AS upc_qty, a.warehouse, a.status
            FROM            opening_stock_transaction A INNER JOIN
                                     product_master B ON a.barcode = b.barcode
            GROUP BY a.barcode, sku, b.conversion, b.product_name_EN, b.upc, a.warehouse, a.status
            UNION ALL
            SELECT        b.barcode, b.product_name_EN, b.sku, cast(sum([Qty]) / b.conversion AS int) AS Sku_qty, b.upc, cast(sum([Qty]) - cast(sum([Qty]) / b.conversion AS int) * b.conversion AS int) AS upc, a.warehouse, 
                                     a.status
            FROM            opening_stock_transaction A INNER JOIN
                                     product_master B ON a.barcode = b.sub_barcode
            GROUP BY b.barcode, sku, b.conversion, b.product_name_EN, b.upc, a.warehouse, a.status

"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' This has the same two-branch shape as opening_stock_qty_view, applied to
        ' damage_transaction, so damaged sub-barcode quantities split into whole units and a
        ' remainder in the same way.
        strSQL = "ALTER VIEW damage_items_qty_view  AS 

                       SELECT        a.barcode, b.product_name_EN, b.sku, sum([Qty]) AS sku_qty, b.upc, '0' AS upc_qty, a.warehouse, a.status
            FROM            damage_transaction A INNER JOIN
                                     product_master B ON a.barcode = b.barcode
            GROUP BY a.barcode, sku, b.conversion, b.product_name_EN, b.upc, a.warehouse, a.status
            UNION ALL
            SELECT        b.barcode, b.product_name_EN, b.sku, cast(sum([Qty]) / b.conversion AS int) AS Sku_qty, b.upc, cast(sum([Qty]) - cast(sum([Qty]) / b.conversion AS int) * b.conversion AS int) AS upc, a.warehouse, a.status
            FROM            damage_transaction A INNER JOIN
                                     product_master B ON a.barcode = b.sub_barcode
            GROUP BY b.barcode, sku, b.conversion, b.product_name_EN, b.upc, a.warehouse, a.status

"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The view yields several rows per barcode and batch, one from each movement source, with
        ' 12 columns named by the first SELECT. These are a purchase triple (total in upc, sku,
        ' upc), a sales triple and a damage triple. Readers must sum the rows per barcode and
        ' batch. Main-barcode rows give total = qty × conversion; sub-barcode rows give total =
        ' qty, split into sku and remainder. For example, with conversion 6, a purchase of 2 on
        ' the main barcode gives 12, 2, 0; 14 on the sub barcode gives 14, 2, 2. Purchase returns
        ' and stock maintenance are multiplied by -1 into the purchase columns, and opening stock
        ' adds into them. Sales returns are negated into the sales columns. Only purchase and
        ' sales rows require a non-empty exp_date, and max(exp_date) picks the latest string per
        ' group. Every other source reports ''.
        strSQL = "ALTER VIEW item_stock_expire_view  AS 

                      SELECT        A.barcode, B.batch_no, max(b.[exp_date]) AS exp_date, CAST(SUM(B.qty) * max(A.conversion) AS int) AS Total_purchase_QTY_IN_UPC, cast(SUM(B.qty) AS int) AS P_Sku_qty, '0' AS P_upc_qty, '0' AS Total_SALES_QTY_IN_UPC, 
                         '0' AS S_Sku_qty, '0' AS S_upc_qty, '0' AS Total_DAMAGE_QTY_IN_UPC, '0' AS D_Sku_qty, '0' AS D_upc_qty
FROM            purchase_transaction B INNER JOIN
                         product_master A ON B.barcode = A.barcode
WHERE        B.exp_date <> ''
GROUP BY A.barcode, B.batch_no
UNION ALL
SELECT        A.barcode, B.batch_no, max(b.[exp_date]), CAST(SUM(B.qty) AS int) AS Total_purchase_QTY, cast(sum([qty]) / max(A.conversion) AS int) AS P_Sku_qty, cast(sum([qty]) - cast(sum([qty]) / max(A.conversion) AS int) 
                         * max(A.conversion) AS int) AS P_upc_qty, '0' AS SALES_QTY_IN_UPC, '0' AS S_Sku_qty, '0' AS S_upc_qty, '0', '0', '0'
FROM            purchase_transaction B INNER JOIN
                         product_master A ON B.barcode = A.sub_barcode AND A.sub_barcode <> ''
WHERE        B.exp_date <> ''
GROUP BY A.barcode, B.batch_no
UNION ALL
SELECT        A.barcode, C.batch_no, '' AS exp_date, CAST(SUM(C.qty) * max(A.conversion) AS int) * - 1 AS P_RETURN_QTY_IN_UPC, cast(SUM(C.qty) AS int) * - 1 AS P_Sku_qty, '0' AS P_upc_qty, '0' AS SALES_QTY_IN_UPC, '0' AS S_Sku_qty, 
                         '0' AS S_upc_qty, '0', '0', '0'
FROM            product_master A INNER JOIN
                         purchase_transaction_return C ON A.barcode = C.barcode
GROUP BY A.barcode, C.batch_no
UNION ALL
SELECT        A.barcode, C.batch_no, '' AS exp_date, CAST(SUM(C.qty) AS int) * - 1 AS P_RETURN_QTY_IN_UPC, cast(sum(C.[qty]) / max(A.conversion) AS int) * - 1 AS P_Sku_qty, cast(sum([qty]) - cast(sum([qty]) / max(A.conversion) AS int) 
                         * max(A.conversion) AS int) * - 1 AS P_upc_qty, '0' AS SALES_QTY_IN_UPC, '0' AS S_Sku_qty, '0' AS S_upc_qty, '0', '0', '0'
FROM            product_master A INNER JOIN
                         purchase_transaction_return C ON A.sub_barcode = C.barcode AND A.sub_barcode <> ''
GROUP BY A.barcode, C.batch_no
UNION ALL
SELECT        A.barcode, E.batch_no, '' AS exp_date, CAST(SUM(E.qty) * max(A.conversion) AS int) * - 1 AS STOCK_MAINT_QTY_IN_UPC, cast(SUM(E.qty) AS int) * - 1 AS P_Sku_qty, '0' AS P_upc_qty, '0' AS SALES_QTY_IN_UPC, 
                         '0' AS S_Sku_qty, '0' AS S_upc_qty, '0', '0', '0'
FROM            product_master A INNER JOIN
                         Stock_Maintanance E ON A.barcode = E.barcode
GROUP BY A.barcode, E.batch_no
UNION ALL
SELECT        A.barcode, E.batch_no, '' AS exp_date, CAST(SUM(E.qty) AS int) * - 1 AS STOCK_MAINT_QTY_IN_UPC, cast(sum(E.[qty]) / max(A.conversion) AS int) * - 1 AS P_Sku_qty, cast(sum(E.[qty]) - cast(sum(E.[qty]) / max(A.conversion) 
                         AS int) * max(A.conversion) AS int) * - 1 AS P_upc_qty, '0' AS SALES_QTY_IN_UPC, '0' AS S_Sku_qty, '0' AS S_upc_qty, '0', '0', '0'
FROM            product_master A INNER JOIN
                         Stock_Maintanance E ON A.sub_barcode = E.barcode AND A.sub_barcode <> ''
GROUP BY A.barcode, E.batch_no
UNION ALL
SELECT        A.barcode, F.batch_no, max(f.[exp_date]) AS exp_date, '0', '0', '0', CAST(SUM(F.qty) * max(A.conversion) AS int) AS Total_SALES_QTY_IN_UPC, cast(SUM(F.qty) AS int) AS S_Sku_qty, '0' AS S_upc_qty, '0', '0', '0'
FROM            Sales_transaction F INNER JOIN
                         product_master A ON F.barcode = A.barcode
WHERE        f.exp_date <> ''
GROUP BY A.barcode, F.batch_no
UNION ALL
SELECT        A.barcode, F.batch_no, max(f.[exp_date]), '0', '0', '0', CAST(SUM(F.qty) AS int) AS Total_SALES_QTY_IN_UPC, cast(sum(F.[qty]) / max(A.conversion) AS int) AS S_Sku_qty, cast(sum([qty]) - cast(sum(F.[qty]) / max(A.conversion) 
                         AS int) * max(A.conversion) AS int) AS S_upc_qty, '0', '0', '0'
FROM            Sales_transaction F INNER JOIN
                         product_master A ON F.barcode = A.sub_barcode AND A.sub_barcode <> ''
WHERE        f.exp_date <> ''
GROUP BY A.barcode, F.batch_no
UNION ALL
SELECT        A.barcode, G.batch_no, '' AS exp_date, '0', '0', '0', CAST(SUM(G.qty) * max(A.conversion) AS int) * - 1 AS SALES_QTY_IN_UPC, cast(SUM(G.qty) AS int) * - 1 AS S_Sku_qty, '0' AS S_upc_qty, '0', '0', '0'
FROM            product_master A INNER JOIN
                         Sales_transaction_return G ON A.barcode = G.barcode
GROUP BY A.barcode, G.batch_no
UNION ALL
SELECT        A.barcode, G.batch_no, '' AS exp_date, '0', '0', '0', CAST(SUM(G.qty) AS int) * - 1 AS SALES_QTY_IN_UPC, cast(sum(G.[qty]) / max(A.conversion) AS int) * - 1 AS S_Sku_qty, cast(sum([qty]) - cast(sum([qty]) / max(A.conversion) 
                         AS int) * max(A.conversion) AS int) * - 1 AS S_upc_qty, '0', '0', '0'
FROM            product_master A INNER JOIN
                         Sales_transaction_return G ON A.sub_barcode = G.barcode AND A.sub_barcode <> ''
GROUP BY A.barcode, G.batch_no
UNION ALL
SELECT        A.barcode, H.batch_no, '' AS exp_date, CAST(SUM(H.Qty) * max(A.conversion) AS int) AS Total_opening_QTY_IN_UPC, cast(SUM(H.Qty) AS int) AS P_Sku_qty, '0' AS P_upc_qty, 
                         '0' AS Total_SALES_QTY_IN_UPC, '0' AS S_Sku_qty, '0' AS S_upc_qty, '0', '0', '0'
FROM            opening_stock_transaction H INNER JOIN
                         product_master A ON H.barcode = A.barcode
GROUP BY A.barcode, H.batch_no
UNION ALL
SELECT        A.barcode, H.batch_no, '', CAST(SUM(H.Qty) AS int) AS Total_opening_QTY_IN_UPC, cast(sum(H.Qty) / max(A.conversion) AS int) AS P_Sku_qty, cast(sum(Qty) - cast(sum(Qty) 
                         / max(A.conversion) AS int) * max(A.conversion) AS int) AS P_upc_qty, '0' AS SALES_QTY_IN_UPC, '0' AS S_Sku_qty, '0' AS S_upc_qty, '0', '0', '0'
FROM            opening_stock_transaction H INNER JOIN
                         product_master A ON H.barcode = A.sub_barcode AND A.sub_barcode <> ''
GROUP BY A.barcode, H.batch_no
UNION ALL
SELECT        A.barcode, I.batch_no, '' AS exp_date, '0', '0', '0', '0', '0', '0', CAST(SUM(I.qty) * max(A.conversion) AS int) AS Total_DAMAGE_QTY_IN_UPC, cast(SUM(I.qty) AS int) AS D_Sku_qty, '0' AS D_upc_qty
FROM            damage_transaction I INNER JOIN
                         product_master A ON I.barcode = A.barcode
GROUP BY A.barcode, I.batch_no
UNION ALL
SELECT        A.barcode, I.batch_no, '', '0', '0', '0', '0', '0', '0', CAST(SUM(I.qty) AS int) AS Total_purchase_QTY, cast(sum(I.[qty]) / max(A.conversion) AS int) AS D_Sku_qty, cast(sum([qty]) - cast(sum(I.[qty]) / max(A.conversion) AS int) 
                         * max(A.conversion) AS int) AS D_upc_qty
FROM            damage_transaction I INNER JOIN
                         product_master A ON I.barcode = A.sub_barcode AND A.sub_barcode <> ''
GROUP BY A.barcode, I.batch_no

"
        ' Every branch joins with an INNER JOIN, so movements whose barcode matches neither the
        ' main barcode nor the sub_barcode of a product_master row are left out of the view.
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub


End Class
