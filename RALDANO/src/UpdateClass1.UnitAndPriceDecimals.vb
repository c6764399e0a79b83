' Schema-upgrade steps for an existing SQL Server database: each private method issues ALTER
' TABLE, CREATE TABLE or UPDATE statements that widen text columns, raise decimal scale, add
' settings columns with defaults, or create missing tables. Most DDL goes through the shared
' command obj_new: the method assigns the shared strSQL field to its CommandText and calls
' ExecuteNonQuery inside a Try with an empty Catch, so one failing statement does not stop the
' ones after it. Where a column or table may already exist, the method first queries
' INFORMATION_SCHEMA through obj.gettable and checks obj.dt.Rows.Count, acting only when no rows
' come back. Data fixes run through obj.execon.
Partial Public Class UpdateClass1
    ''' <summary>
    ''' Sets the unit column of each sales, purchase, stock and product table to nvarchar(50) NULL.
    ''' The column is named um, UM or oum depending on the table, so each statement must name the
    ''' column as that table spells it. SQL Server refuses the change if a stored value is longer
    ''' than 50 characters; that failure is swallowed, and the column keeps its old definition.
    ''' </summary>
    Private Sub oum_column()
        strSQL = "ALTER TABLE Sales_late_billing_transaction ALTER COLUMN um nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        ' Each ALTER has its own Try, so a missing table or column skips only that one statement
        ' and the rest still run.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE quotation_transaction ALTER COLUMN um nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE product_price ALTER COLUMN sku nvarchar(50) NULL, upc nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Product_master ALTER COLUMN sku nvarchar(50) NULL , upc nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE holded_Sales_transaction ALTER COLUMN um nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Edited_Sales_transaction ALTER COLUMN um nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE deleted_Sales_transaction ALTER COLUMN um nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE deleted_purchase_transaction ALTER COLUMN oum nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Damage_Items ALTER COLUMN UM nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE stock_tranfer_transaction ALTER COLUMN oum nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Stock_Maintanance ALTER COLUMN UM nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE opening_stock ALTER COLUMN UM nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Sales_transaction_return ALTER COLUMN um nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Sales_transaction ALTER COLUMN um nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE purchase_transaction_return ALTER COLUMN um nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE purchase_transaction ALTER COLUMN oum nvarchar(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Makes purchase_return.supplier NOT NULL. It then adds Computer_settings.printing_copy, only
    ''' if INFORMATION_SCHEMA shows the column is absent, and seeds every existing row with '1'. The
    ''' NOT NULL change fails, and is ignored, while any row still holds a NULL supplier.
    ''' </summary>
    Private Sub settings_printing_copy()
        strSQL = "ALTER TABLE purchase_return ALTER COLUMN supplier [int] NOT NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' Zero rows means the column does not exist yet. Any row means an earlier run already
        ' added it, and the whole branch is skipped, so the '1' default is written only once and
        ' later edits to the setting survive.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings' and COLUMN_NAME ='printing_copy'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE Computer_settings ADD  [printing_copy] [nvarchar](10) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Runs even when the ADD above failed, because that Catch is empty; the update then
            ' succeeds only if the column exists.
            obj.execon("update Computer_settings set [printing_copy] = '1'")
        End If
    End Sub
    ''' <summary>
    ''' Rewrites exp_date in purchase and sales lines. Rows with a batch number have their text
    ''' parsed as a date under the ar-LB culture, and rows without one are blanked. These updates
    ''' have no guard and run on every call.
    ''' </summary>
    Private Sub expiry_column()
        ' PARSE raises an error for text it cannot read under that culture, and that error aborts
        ' the whole UPDATE for the table, not just the unreadable row.
        obj.execon("UPDATE [purchase_transaction]    SET [exp_date] = parse([exp_date] as date using 'AR-LB')   WHERE  batch_no <>'' ")
        obj.execon("UPDATE [purchase_transaction]    SET [exp_date] =''  WHERE  batch_no =''  ")
        obj.execon("UPDATE [sales_transaction]   SET [exp_date] =''  WHERE  batch_no ='' ")
        obj.execon("UPDATE [sales_transaction]   SET [exp_date] = parse([exp_date] as date using 'AR-LB')  WHERE  batch_no <>'' ")
        ' Any settings row with sales_date_system_date '0' is switched to '1'; rows already
        ' holding '1' are untouched.
        obj.execon("update settings set [sales_date_system_date] = '1' where sales_date_system_date='0'")
    End Sub
    ''' <summary>
    ''' Normalizes opening balances in the customer and supplier masters before converting the
    ''' column to decimal(18, 2).
    ''' </summary>
    Private Sub customer_master_bal()
        ' Empty strings become 0 first because SQL Server cannot convert '' to decimal, so the
        ' ALTER below would fail on any such row. For example, a row holding '' becomes 0, then
        ' 0.00 after the type change. NULLs are also set to 0 even though the column stays
        ' nullable.
        obj.execon("update customer_master set [opening_bal] = 0 where opening_bal='' ")
        obj.execon("update Supplier_Master set [opening_bal] = 0 where opening_bal='' ")
        obj.execon("update customer_master set [opening_bal] = 0 where opening_bal is null ")
        obj.execon("update Supplier_Master set [opening_bal] = 0 where opening_bal is null ")

        ' decimal(18, 2) keeps two places, so a stored '125.456' becomes 125.46 during the
        ' conversion.
        strSQL = "ALTER TABLE customer_master ALTER COLUMN opening_bal decimal(18, 2)  NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Supplier_Master ALTER COLUMN opening_bal decimal(18, 2)  NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Makes holded_Sales_transaction.exp_date nvarchar(50) NULL, so the column holds date text
    ''' rather than a typed date.
    ''' </summary>
    Private Sub holded_sales_transaction_exp()
        strSQL = "ALTER TABLE holded_Sales_transaction ALTER COLUMN exp_date NVARCHAR(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Widens deleted_Sales_invoice.Cutomer to nvarchar(150) NULL; the statement must name the
    ''' column exactly as the table defines it.
    ''' </summary>
    Private Sub deleted_sales_invoice_cust_col()
        strSQL = "ALTER TABLE deleted_Sales_invoice ALTER COLUMN Cutomer NVARCHAR(150) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds Settings.Clients_data once, behind the INFORMATION_SCHEMA check, and fills every row
    ''' with the literal 'Seperate'. Code that compares this setting must use that exact text.
    ''' </summary>
    Private Sub settings_clients()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Settings' and COLUMN_NAME ='Clients_data'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE Settings ADD  [Clients_data] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("update Settings set [Clients_data] = 'Seperate'  ")
        End If
    End Sub
    ''' <summary>
    ''' Adds company_name_length and company_name_Language in one ALTER. The guard checks only
    ''' company_name_length, so the two columns are treated as existing or missing together.
    ''' </summary>
    Private Sub settings_company_name_length()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings' and COLUMN_NAME ='company_name_length'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE settings ADD  [company_name_length] [nvarchar](10) NULL,[company_name_Language] [nvarchar](15) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' The column is nvarchar, so 31 is stored as the text '31'.
            obj.execon("update settings set [company_name_length] = 31 ")
            ' Copies each row's existing language column into company_name_Language, so the new
            ' setting starts equal to the current language.
            obj.execon("update settings set [company_name_Language] = language")
        End If
    End Sub

    ''' <summary>
    ''' Raises price and cost columns in Product_master, product_price, Sales_transaction and
    ''' holded_sales_transaction to decimal(18, 5). With precision 18 and scale 5, a value keeps 13
    ''' digits before the point and 5 after, so 1234.56789 is stored unchanged. A value with more
    ''' than 13 integer digits makes that ALTER fail, and the column keeps its old type.
    ''' </summary>
    Private Sub decimal_point_increase_productmaster()

        strSQL = "ALTER TABLE Product_master ALTER COLUMN sku_selling_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE Product_master ALTER COLUMN sku_cost  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE Product_master ALTER COLUMN upc_selling_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE Product_master ALTER COLUMN upc_cost  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE Product_master ALTER COLUMN main_wholesale_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE Product_master ALTER COLUMN sub_wholesale_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' product_price names these columns sku_sell_price and sku_cost_price, not
        ' sku_selling_price and sku_cost as in Product_master.
        strSQL = "ALTER TABLE product_price ALTER COLUMN sku_sell_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE product_price ALTER COLUMN sku_cost_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE product_price ALTER COLUMN upc_sell_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE product_price ALTER COLUMN upc_cost_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE product_price ALTER COLUMN main_wholesale_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        strSQL = "ALTER TABLE product_price ALTER COLUMN sub_wholesale_price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Sales_transaction ALTER COLUMN price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE holded_sales_transaction ALTER COLUMN price  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates Inv_QR_code and Inv_return_QR_code when they are missing. Each table holds an image
    ''' column for the QR picture, keyed by invoice_no or trx_no. The two checks are independent, so
    ''' one table can be created while the other already exists.
    ''' </summary>
    Private Sub inv_qr_code()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Inv_QR_code'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' vbTab only separates the column definitions inside the SQL text; SQL Server treats
            ' it as whitespace.
            strSQL = "CREATE TABLE [Inv_QR_code]([invoice_no] [int] NULL," & vbTab & "[QR_code] [image] NULL," & vbTab & "[serial_no] [nvarchar](100) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

        ' This second gettable call refills obj.dt, so the result of the first check is no longer
        ' available.
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Inv_return_QR_code'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "CREATE TABLE [Inv_return_QR_code]([trx_no] [int] NULL," & vbTab & "[QR_code] [image] NULL," & vbTab & "[serial_no] [nvarchar](100) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Adds Registration.MB_Serial_No without an existence check. On any run after the first, SQL
    ''' Server rejects the duplicate column and the empty Catch swallows the error, so repeated
    ''' calls leave the table unchanged.
    ''' </summary>
    Private Sub registration_table()

        strSQL = "ALTER TABLE Registration ADD  [MB_Serial_No] [nvarchar](100) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Converts the time column of seven invoice, return and quotation tables to nvarchar(50) NULL,
    ''' so each of them stores the time as text.
    ''' </summary>
    Private Sub time_type_change()

        strSQL = "ALTER TABLE deleted_purchase_invoice ALTER COLUMN time NVARCHAR(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE deleted_Sales_invoice ALTER COLUMN time NVARCHAR(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Edited_Sales_invoice ALTER COLUMN time NVARCHAR(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE purchase_invoice ALTER COLUMN time NVARCHAR(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE purchase_return ALTER COLUMN time NVARCHAR(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Quotation_invoice ALTER COLUMN time NVARCHAR(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        strSQL = "ALTER TABLE Sales_Return ALTER COLUMN time NVARCHAR(50) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates document_master if INFORMATION_SCHEMA.TABLES has no row for it. Each record stores
    ''' an owner, a document name, a number, expiry text and alert_days as nvarchar, plus the file's
    ''' name, type and bytes in ImageData. Because expire and alert_days are text, any date
    ''' arithmetic on them must convert the values first.
    ''' </summary>
    Private Sub DOCUMENT_RECORD()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'document_master'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "CREATE TABLE [document_master]([document_owner] [nvarchar](15) NULL," & vbTab & "[document_name] [nvarchar](15) NULL," & vbTab & "[number] [nvarchar](50) NULL," & vbTab & "[expire] [nvarchar](30) NULL," & vbTab & "[FileName] [nvarchar](200) NULL," & vbTab & "[ImageData] [image] NULL," & vbTab & "[FileType] [varchar](10) NULL," & vbTab & "[alert_days] [nvarchar](10) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub


End Class
