Imports System.Data.SqlClient

Partial Public Class UpdateClass6_create_table

    ''' <summary>
    ''' The older staff tables that staff_master and staff_salary_slip read and write. staff_master
    ''' inserts without a column list, so its columns follow the order of that insert.
    ''' </summary>
    Public Sub staff_master()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'staff_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[staff_master](
    [staff_id] NVARCHAR(50) NOT NULL,
    [first_name] NVARCHAR(150) NULL,
    [second_name] NVARCHAR(150) NULL,
    [third_name] NVARCHAR(150) NULL,
    [place] NVARCHAR(150) NULL,
    [po] NVARCHAR(150) NULL,
    [dist] NVARCHAR(150) NULL,
    [state] NVARCHAR(150) NULL,
    [country] NVARCHAR(150) NULL,
    [gender] NVARCHAR(20) NULL,
    [date_of_birth] DATETIME NULL,
    [mobile_no] NVARCHAR(50) NULL,
    [email_id] NVARCHAR(150) NULL,
    [basic_salary] DECIMAL(18,2) NULL,
    [HRA] DECIMAL(18,2) NULL,
    [food_allowance] DECIMAL(18,2) NULL,
    [transportation_A] DECIMAL(18,2) NULL,
    [commision] DECIMAL(18,2) NULL,
    [joining_date] DATETIME NULL,
    [designation] NVARCHAR(150) NULL,
    [id1] NVARCHAR(150) NULL,
    [id2] NVARCHAR(150) NULL,
    [id3] NVARCHAR(150) NULL,
    [photo] VARBINARY(MAX) NULL,
    [username] NVARCHAR(50) NULL,
    [date] DATETIME NULL,
    [overtime_mode] NVARCHAR(50) NULL,
    [overtime_rate] DECIMAL(18,2) NULL,
    [Login_id] NVARCHAR(50) NULL
) ON [PRIMARY]
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' One row per receipt of staff_salary_slip; receipt_no is text that the form casts to INT for
    ''' the next number.
    ''' </summary>
    Public Sub staff_pay_slip()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'staff_pay_slip'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[staff_pay_slip](
    [account_type] NVARCHAR(50) NULL,
    [month_and_year] NVARCHAR(50) NULL,
    [receipt_no] NVARCHAR(50) NOT NULL,
    [receipt_date] DATETIME NULL,
    [staff_id] NVARCHAR(50) NULL,
    [narration] NVARCHAR(250) NULL,
    [basic_salary] DECIMAL(18,2) NULL,
    [HRA] DECIMAL(18,2) NULL,
    [food_allowance] DECIMAL(18,2) NULL,
    [transportation_A] DECIMAL(18,2) NULL,
    [commision] DECIMAL(18,2) NULL,
    [old_balance] DECIMAL(18,2) NULL,
    [ot_hours] DECIMAL(18,2) NULL,
    [ot_rate] DECIMAL(18,2) NULL,
    [ot_amount] DECIMAL(18,2) NULL,
    [total_salary] DECIMAL(18,2) NULL,
    [total_working_days] DECIMAL(18,2) NULL,
    [worked_days] DECIMAL(18,2) NULL,
    [leave_days] DECIMAL(18,2) NULL,
    [salary_deduction] DECIMAL(18,2) NULL,
    [advance] DECIMAL(18,2) NULL,
    [loan] DECIMAL(18,2) NULL,
    [insurance] DECIMAL(18,2) NULL,
    [Medical] DECIMAL(18,2) NULL,
    [ID_Renewal] DECIMAL(18,2) NULL,
    [Miscellaneous] DECIMAL(18,2) NULL,
    [total_deduction] DECIMAL(18,2) NULL,
    [net_salary] DECIMAL(18,2) NULL,
    [paid_amount] DECIMAL(18,2) NULL,
    [balance] DECIMAL(18,2) NULL,
    [user_id] INT NULL,
    [bank_holder_code] NVARCHAR(20) NULL
) ON [PRIMARY]
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' staff_salary_slip reads the mode of each deduction from the second column on load; mode 1
    ''' deducts the open balance from the salary.
    ''' </summary>
    Public Sub staff_pay_roll_deduct_settings()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'staff_pay_roll_deduct_settings'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[staff_pay_roll_deduct_settings](
    [deductions] NVARCHAR(50) NOT NULL,
    [mode] INT NOT NULL DEFAULT 1
) ON [PRIMARY]

INSERT INTO [dbo].[staff_pay_roll_deduct_settings] ([deductions], [mode])
VALUES (N'Advance_Salary', 1), (N'Medical', 1), (N'Insurance', 1), (N'Loan', 1), (N'ID_Renewal', 1), (N'Miscellaneous', 1)
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The branch list of the stock and goods transfer screens, one row per branch_profile row.
    ''' Every branch is listed as Status 'Yes'; server_name stays empty, as branch_profile keeps no
    ''' server.
    ''' </summary>
    Public Sub branch_master()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'branch_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[branch_master]
AS
SELECT        Id AS id, branch_name_EN AS branch_name_en, branch_name_AR AS branch_name_ar, CAST(NULL AS nvarchar(100)) AS server_name, N'Yes' AS Status
FROM            branch_profile
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The customers of the goods transfer screens: the ledgers directly under Sundry Debtors.
    ''' </summary>
    Public Sub customer_master()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'customer_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[customer_master]
AS
SELECT        A.id AS Customer_id, A.ledger_name AS customer_name_EN, A.ledger_name_ar AS customer_name_AR
FROM            account_ledger AS A INNER JOIN
                         account_group AS G ON G.Id = A.parent_group
WHERE        G.account_group_name = 'Sundry Debtors'
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The suppliers of the stock transfer and bill entry screens: the ledgers directly under
    ''' Sundry Creditors. Bill entry stores the ID, the ledger id.
    ''' </summary>
    Public Sub Supplier_Master()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Supplier_Master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[Supplier_Master]
AS
SELECT        A.id AS ID, A.ledger_name AS supplier_name_EN, A.ledger_name_ar AS supplier_name_AR
FROM            account_ledger AS A INNER JOIN
                         account_group AS G ON G.Id = A.parent_group
WHERE        G.account_group_name = 'Sundry Creditors'
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The stock transfer counter: one row, which the screen reads and then sets to the number it
    ''' saved, so the first transfer is number 1.
    ''' </summary>
    Public Sub invoice_no_master()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoice_no_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[invoice_no_master](
    [stock_transfer_no] INT NULL,
    [purchase_inv_no] INT NULL
) ON [PRIMARY]

INSERT INTO [dbo].[invoice_no_master] ([stock_transfer_no], [purchase_inv_no]) VALUES (0, 0)
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The stock transfer screen's names for stock_tranfer_invoice and stock_tranfer_transaction.
    ''' Each view is one table with all its columns in order, so the screen's inserts and deletes
    ''' go through to the table.
    ''' </summary>
    Public Sub stock_transfer_invoice()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'stock_transfer_invoice'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[stock_transfer_invoice]
AS
SELECT        [transfer_no], [invoice_type], [refer_no], [supplier], [date], [time], [discount], [Gross_amt], [Vat_amt], [net_amt], [username], [Branch]
FROM            [stock_tranfer_invoice]
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Sub stock_transfer_transaction()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'stock_transfer_transaction'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[stock_transfer_transaction]
AS
SELECT        [transfer_no], [barcode], [exp_date], [batch_no], [oum], [qty], [price], [amount], [vat_percetage], [Item_total]
FROM            [stock_tranfer_transaction]
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The stock transfer screen joins Category_master by code; code is the category id.
    ''' </summary>
    Public Sub Category_master_code()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Category_master' and COLUMN_NAME ='code'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE [dbo].[Category_master] ADD [code] AS ([id])"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The VAT rate of each category (its vat_cgst tax), by category code.
    ''' </summary>
    Public Sub vat_apply()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'vat_apply'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[vat_apply]
AS
SELECT        C.id AS item_category, T.tax_percentage AS vat_percentage
FROM            Category_master AS C INNER JOIN
                         tax_master AS T ON T.id = C.vat_cgst_tax_id
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' One row per product unit (product_master_quick_search) under the column names of the
    ''' transfer screens: the unit is sku, the category id Category_code and tax_status vat_status.
    ''' </summary>
    Public Sub product_master_purchase()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'product_master_purchase'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[product_master_purchase]
AS
SELECT        barcode, product_name_EN, product_name_AR, category AS Category_code, unit AS sku, conversion, cost, sale_price, tax_status AS vat_status, warehouse, status
FROM            product_master_quick_search
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Sub product_master_view_all()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'product_master_view_all'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[product_master_view_all]
AS
SELECT        barcode, product_name_EN, product_name_AR, category AS Category_code, unit AS sku, conversion, cost, sale_price, tax_status AS vat_status, warehouse, status
FROM            product_master_quick_search
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stock of each product unit by warehouse, one row per movement, summed by the screens. A
    ''' product's STOCK counts in its own store; a goods transfer takes its quantity from the
    ''' source warehouse and adds it to the destination warehouse when it has one; a goods
    ''' transfer return puts it back into its From_warehouse; a stock transfer to another branch
    ''' takes it from the product's store.
    ''' </summary>
    Public Sub ITEM_STOCK_STATUS()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'ITEM_STOCK_STATUS'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[ITEM_STOCK_STATUS]
AS
SELECT        Q.barcode, Q.product_name_EN AS Description_EN, Q.product_name_AR AS Description_AR, Q.category_en AS categoryen, Q.unit AS sku, Q.conversion, M.qty AS sku_stock, 0 AS upc_stock,
                         Q.sale_price, W.ID AS warehouse, W.warehouseEN AS Warehouse_EN, W.warehouseAR AS Warehouse_AR
FROM            (SELECT        barcode, CAST(warehouse AS nvarchar(10)) AS warehouse, CurrentStock AS qty
                          FROM            STOCK
                          UNION ALL
                          SELECT        barcode, CAST(From_warehouse AS nvarchar(10)), - Qty
                          FROM            Warehouse_stock
                          UNION ALL
                          SELECT        barcode, To_warehouse, Qty
                          FROM            Warehouse_stock
                          UNION ALL
                          SELECT        barcode, CAST(From_warehouse AS nvarchar(10)), Qty
                          FROM            Warehouse_stock_return
                          UNION ALL
                          SELECT        T.barcode, CAST(P.warehouse AS nvarchar(10)), - T.qty
                          FROM            stock_tranfer_transaction AS T INNER JOIN
                                                   product_master_quick_search AS P ON P.barcode = T.barcode) AS M INNER JOIN
                         product_master_quick_search AS Q ON Q.barcode = M.barcode INNER JOIN
                         warehouse_master AS W ON CAST(W.ID AS nvarchar(10)) = M.warehouse
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' One row per goods transfer line (Warehouse_stock) with its product, warehouse, branch and
    ''' customer names, for the printed transfer note, its history and the goods transfer report.
    ''' </summary>
    Public Sub goods_transfer()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'goods_transfer'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE VIEW [dbo].[goods_transfer]
AS
SELECT        A.Transaction_no, A.date, A.barcode, P.product_name_EN, P.product_name_AR, A.batch_no, A.UM, A.Qty, A.Reference, F.warehouseEN AS [From Warehouse EN], F.warehouseAR AS [From Warehouse AR],
                         T.warehouseEN AS [To Warehouse EN], T.warehouseAR AS [To Warehouse AR], B.branch_name_EN AS [To branch EN], B.branch_name_AR AS [To branch AR], C.ledger_name AS customer_name_EN,
                         C.ledger_name_ar AS customer_name_AR, A.Received_by, A.status, A.username
FROM            Warehouse_stock AS A LEFT OUTER JOIN
                         product_master_quick_search AS P ON P.barcode = A.barcode LEFT OUTER JOIN
                         warehouse_master AS F ON F.ID = A.From_warehouse LEFT OUTER JOIN
                         warehouse_master AS T ON CAST(T.ID AS nvarchar(10)) = A.To_warehouse LEFT OUTER JOIN
                         branch_profile AS B ON CAST(B.Id AS nvarchar(10)) = A.To_branch LEFT OUTER JOIN
                         account_ledger AS C ON CAST(C.id AS nvarchar(10)) = A.Customer
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The goods transfer screens read this machine's receipt printer here; an empty one leaves
    ''' their Print box unticked.
    ''' </summary>
    Public Sub Computer_settings_reciept_printer()
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings' and COLUMN_NAME ='reciept_printer'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE [dbo].[Computer_settings] ADD [reciept_printer] [nvarchar](100) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
