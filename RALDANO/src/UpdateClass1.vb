' Brings an existing SQL Server database up to the schema and seed data the program expects by
' running a fixed sequence of guarded steps over one shared connection. Table_Updation1 opens
' objCon, creates the shared command obj_new from it, calls each private step in a set order, and
' then closes and discards the connection. Most steps query INFORMATION_SCHEMA.COLUMNS through
' obj.gettable and read the rows back from obj.dt. They issue CREATE TABLE or ALTER TABLE through
' obj_new only when the table or column is missing or has another type, so a rerun skips finished
' work. Errors from those statements are caught and ignored. Follow-up data updates go through
' obj.execon, and a few steps run unconditionally on every call.
Partial Public Class UpdateClass1

    ''' <summary>
    ''' Helper used for schema lookups (gettable, whose result is read from obj.dt) and plain data
    ''' statements (execon); it also supplies the connection string for objCon.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Separate connection built from the helper's connection string; every DDL statement in this
    ''' class runs on it through obj_new.
    ''' </summary>
    Dim objCon As New SqlClient.SqlConnection(obj.con.ConnectionString)
    ''' <summary>
    ''' Single command object reused by all steps: each step overwrites CommandText before
    ''' ExecuteNonQuery, so it is only valid after Table_Updation1 has created it.
    ''' </summary>
    Dim obj_new As SqlClient.SqlCommand
    ''' <summary>
    ''' Scratch buffer for the SQL text of the current step; its value is not carried over between
    ''' steps.
    ''' </summary>
    Dim strSQL As String


    ''' <summary>
    ''' Runs every schema step once in the order listed. Later steps can rely on tables and columns
    ''' added by earlier ones, so the order must be kept. Because objCon is set to Nothing at the
    ''' end, a given instance can run this only once.
    ''' </summary>
    Sub Table_Updation1()

        ' Must come before CreateCommand and every step; a failure here is not caught, so no step
        ' runs.
        objCon.Open()

        ' Binds the shared command to the opened connection; every private step below uses obj_new
        ' and would fail if called before this line.
        obj_new = objCon.CreateCommand
        table_alter()
        customer_care_table()
        capital_account_table()
        warehouse_stock_return_table()
        unit_master()
        sales_alter()
        decimal_point_increase()
        purchase_return_invoice_type_column()
        purchase_alter()
        purchase_return_alter()
        sales_return_alter()
        route_master()
        customer_master()
        supplier_master()
        sales_bank_column()
        change_expire_column_type()
        DOCUMENT_RECORD()
        time_type_change()
        registration_table()
        inv_qr_code()
        decimal_point_increase_productmaster()
        settings_company_name_length()
        settings_clients()
        deleted_sales_invoice_cust_col()
        holded_sales_transaction_exp()
        customer_master_bal()
        expiry_column()
        settings_printing_copy()
        oum_column()

        bill_entry_data()
        settings_default_price_type()
        supplier_purchase_date_add()
        delivery_note_create()
        Computer_settings_beep_sound_themes_columns()
        sales_travel_agency_table()

        Computer_settings_additional_printer_columns()
        sales_order_table()
        purchase_order_table()
        contract_table()
        footer_table()
        quatation_table()
        customer_advance_table()
        alter_customer_service_table()
        customer_table_add_location()
        amount_in_words_arabic_field()
        invoice_no_column_alter()
        branch_column()
        computer_settings_inv_model_col()
        SL_column()
        quata_notes()
        hold_invoice_type()
        invoice_type_table()
        invoice_type_sales()
        invoice_type_purchase()
        invoice_type_sales_return()
        invoice_type_purchase_return()
        inv_old_balance()
        inv_time_col()
        opening_time_col()
        UM_col()
        payment_type_table()
        cheque_col()
        day_book_alter_new()

        ' Creates quotation_images with an int quotation_no. It must run before
        ' quota_no_column_alter further down, which converts that same column to nvarchar(50).
        quatation_image_table()
        settings_accounts_type()
        ' Adds voucher_mode to Payment_master and Cash_collection. This must precede del_pay_rec,
        ' whose deletes filter on that column.
        payment_receipt_voucher_mode()
        inv_qr_code_barcode_column()
        order_supp_col()
        del_pay_rec()
        expense_entry_vat_col()
        document_master_columns()
        settings_ac_keeping__col()
        client_cr_no()
        settings_windows_display_language()
        dl_challan_SL_column()
        quota_no_column_alter()
        settings_promo_column()
        purchase_return_Qr_table()
        ' Runs last so that the version row is written only after all earlier steps have been
        ' attempted.
        insert_updation_detail()


        objCon.Close()
        ' Dropping the reference means a second call on the same instance throws when it reaches
        ' objCon.Open.
        objCon = Nothing
    End Sub
    ''' <summary>
    ''' Guard is inverted compared with the other steps: it inserts only when update_details already
    ''' exists and never creates that table. When the table exists, each run adds one more row with
    ''' fixed company, branch and user values and the server's current date.
    ''' </summary>
    Private Sub insert_updation_detail()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_details'")
        If obj.dt.Rows.Count > 0 Then
            strSQL = " 
                INSERT INTO [update_details] ([company]   ,[branch]  ,[update_version]  ,[date]  ,[username]) values (1 ,1 ,'ver-12-2024'  ,getdate()  ,1)          
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Creates the purchase return QR table only if INFORMATION_SCHEMA reports no columns for that
    ''' table name; a table with any columns counts as present.
    ''' </summary>
    Private Sub purchase_return_Qr_table()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_return_QR_code'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "CREATE TABLE [purchase_return_QR_code](	[trx_no] [nvarchar](50) NULL,	[QR_code] [image] NULL,	[serial_no] [nvarchar](100) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' Adds the promotions column and sets it to 0 on every settings row. The update runs even if
    ''' the ALTER failed, as long as the column was missing at check time.
    ''' </summary>
    Private Sub settings_promo_column()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings' and COLUMN_NAME ='promotions'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE settings ADD  [promotions] [decimal](18, 0) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("update settings set [promotions] = 0")
        End If

    End Sub
    ''' <summary>
    ''' Compares the reported data_type text against a literal; when it differs, it converts
    ''' Quotation_no in the invoice, transaction and image tables to nvarchar(50).
    ''' </summary>
    Private Sub quota_no_column_alter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Quotation_invoice' and COLUMN_NAME ='Quotation_no'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "nvarchar(50)" Then

            Else

                ' The primary key constraint is dropped first because a column that is part of a
                ' primary key cannot be altered. If the constraint name differs or is already
                ' gone, the error is swallowed and the ALTER below is still tried.
                strSQL = "ALTER TABLE Quotation_invoice DROP CONSTRAINT [PK_Quotation_invoice];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                strSQL = "ALTER TABLE Quotation_invoice ALTER COLUMN Quotation_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                ' Same drop-then-alter pattern for the transaction table, so quotation numbers
                ' keep matching types across all three tables.
                strSQL = "ALTER TABLE quotation_transaction DROP CONSTRAINT [PK_quotation_transaction];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                strSQL = "ALTER TABLE quotation_transaction ALTER COLUMN quotation_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                ' quotation_images has no key dropped here; its column is altered directly.
                strSQL = "ALTER TABLE quotation_images ALTER COLUMN quotation_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a nullable serial number to delivery challan lines; existing rows keep NULL because no
    ''' backfill follows.
    ''' </summary>
    Private Sub dl_challan_SL_column()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Delivery_Challan_transaction' and COLUMN_NAME ='sl_no'")
        If obj.dt.Rows.Count > 0 Then

        Else

            strSQL = "ALTER TABLE Delivery_Challan_transaction ADD  [sl_no] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' After adding the column, it copies each settings row's existing language value into it, so
    ''' the new setting starts out equal to the old one.
    ''' </summary>
    Private Sub settings_windows_display_language()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings' and COLUMN_NAME ='windows_display_language'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE settings ADD  [windows_display_language] [nvarchar](100) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("update settings set [windows_display_language] = [language]")
        End If
    End Sub
    ''' <summary>
    ''' Only cr_no is checked, but cr_no and license_no are added in one ALTER; if license_no
    ''' already exists, the whole statement fails and neither column is added.
    ''' </summary>
    Private Sub client_cr_no()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Supplier_Master' and COLUMN_NAME ='cr_no'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE Supplier_Master ADD  [cr_no] [nvarchar](40) NULL,[license_no] [nvarchar](40) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Two independent checks on settings: each column is added and backfilled with its default
    ''' only when that column is missing.
    ''' </summary>
    Private Sub settings_ac_keeping__col()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings' and COLUMN_NAME ='accounts_keeping_status'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE settings ADD  [accounts_keeping_status] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("update settings set [accounts_keeping_status] = 'No'  ")
        End If

        ' Second check, reached whatever the first one found.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings' and COLUMN_NAME ='product_printing'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE settings ADD  [product_printing] [nvarchar](20) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("update settings set [product_printing] = 'Both'  ")
        End If
    End Sub
    ''' <summary>
    ''' The two column widenings run unconditionally on every call, with no type check; only
    ''' hijri_date is guarded.
    ''' </summary>
    Private Sub document_master_columns()

        strSQL = "ALTER TABLE document_master ALTER COLUMN document_owner [nvarchar](200) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        strSQL = "ALTER TABLE document_master ALTER COLUMN document_name [nvarchar](200) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'document_master' and COLUMN_NAME ='hijri_date'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE document_master ADD  [hijri_date] [nvarchar](100) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' The guard looks only at the VAT amount column, but three columns are added together.
    ''' Existing expenses are then set to tax type None with zero percentage and amount; the string
    ''' '0' is converted to the numeric column type by the server.
    ''' </summary>
    Private Sub expense_entry_vat_col()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'expense_entry' and COLUMN_NAME ='vat_amt'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE expense_entry ADD  [tax_type] [nvarchar](50) NULL,[vat_percetage] [numeric](18, 2) NULL,[Vat_amt] [decimal](18, 2) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            obj.execon("update expense_entry set [tax_type] = 'None'  ")
            obj.execon("update expense_entry set [vat_percetage] = '0'  ")
            obj.execon("update expense_entry set [Vat_amt] = '0'  ")
        End If

    End Sub
    ''' <summary>
    ''' Runs on every call with no guard: it deletes every Cash-mode voucher row from both the
    ''' receipt and payment tables. It depends on voucher_mode having been added earlier in
    ''' Table_Updation1.
    ''' </summary>
    Private Sub del_pay_rec()
        obj.execon("delete [Cash_collection] where voucher_mode='Cash' ")
        obj.execon("delete [Payment_master] where voucher_mode='Cash' ")


    End Sub
    ''' <summary>
    ''' If purchase_order_invoice.supplier reports a type other than nvarchar, it converts that
    ''' column and also Sales_order_invoice.Customer. The sales column's own type is never checked.
    ''' </summary>
    Private Sub order_supp_col()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_order_invoice' and COLUMN_NAME ='supplier'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "nvarchar" Then

            Else

                strSQL = "ALTER TABLE purchase_order_invoice ALTER COLUMN supplier [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                strSQL = "ALTER TABLE Sales_order_invoice ALTER COLUMN Customer [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If

        End If

    End Sub
    ''' <summary>
    ''' Adds an image column for an invoice barcode next to the existing QR code data; there is no
    ''' backfill, so old invoices keep NULL.
    ''' </summary>
    Private Sub inv_qr_code_barcode_column()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Inv_QR_code' and COLUMN_NAME ='inv_barcode'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE Inv_QR_code ADD  [inv_barcode] [image] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' Adds voucher_mode to the payment and collection tables separately, each with its own
    ''' existence check; existing rows keep NULL.
    ''' </summary>
    Private Sub payment_receipt_voucher_mode()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Payment_master' and COLUMN_NAME ='voucher_mode'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE Payment_master ADD  [voucher_mode] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Cash_collection' and COLUMN_NAME ='voucher_mode'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE Cash_collection ADD  [voucher_mode] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Adds accounts_type and sets every settings row to Simple; the update runs only in the branch
    ''' where the column was missing.
    ''' </summary>
    Private Sub settings_accounts_type()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings' and COLUMN_NAME ='accounts_type'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE settings ADD  [accounts_type] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("update settings set [accounts_type] = 'Simple'")
        End If
    End Sub
    ''' <summary>
    ''' The quotation number is created as int NOT NULL; quota_no_column_alter later converts it to
    ''' nullable nvarchar(50).
    ''' </summary>
    Private Sub quatation_image_table()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'quotation_images'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "CREATE TABLE [quotation_images](	[quotation_no] [int] NOT NULL,	[image] [image] NULL,	[image1] [image] NULL,	[image2] [image] NULL,	[image3] [image] NULL,	[image4] [image] NULL,	[image5] [image] NULL,	[image6] [image] NULL,	[image7] [image] NULL,	[image8] [image] NULL,	[image9] [image] NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If


    End Sub
    ''' <summary>
    ''' Runs on every call. It gives the supplier with ID 0 and the customer with Customer_id 1 a
    ''' fixed entry date and time, and renames that customer to Walk In. It then fills any NULL
    ''' entry_date or time in both masters with the same fixed values.
    ''' </summary>
    Private Sub day_book_alter_new()


        obj.execon("update Supplier_Master set [entry_date] = '15/06/2018' where ID='0'  ")
        obj.execon("update Supplier_Master set [time] = '01:55:00 PM' where ID='0'  ")

        obj.execon("update Supplier_Master set [entry_date] = '15/06/2018' where entry_date is NULL ")
        obj.execon("update Supplier_Master set [time] = '01:55:00 PM' where time is NULL ")

        obj.execon("update customer_master set [entry_date] = '15/06/2018' where Customer_id='1'  ")
        obj.execon("update customer_master set [time] = '01:55:00 PM' where Customer_id='1'  ")

        obj.execon("update customer_master set [customer_name_EN] = 'Walk In' where Customer_id='1'  ")

        obj.execon("update customer_master set [entry_date] = '15/06/2018' where entry_date is NULL  ")
        obj.execon("update customer_master set [time] = '01:55:00 PM' where time is NULL  ")

    End Sub
    ''' <summary>
    ''' Type check is made on Cash_collection only. When it is not nvarchar, chq_date is converted
    ''' in both Cash_collection and Payment_master, so the two tables stay in step.
    ''' </summary>
    Private Sub cheque_col()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Cash_collection' and COLUMN_NAME ='chq_date'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "nvarchar" Then

            Else

                strSQL = "ALTER TABLE Cash_collection ALTER COLUMN chq_date [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                strSQL = "ALTER TABLE Payment_master ALTER COLUMN chq_date [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If

        End If

    End Sub
    ''' <summary>
    ''' Two paths. If the table exists but lacks the marker row, the two newer payment types are
    ''' appended. If the table is missing, it is created, seeded, and the invoice and return tables
    ''' gain payment columns.
    ''' </summary>
    Private Sub payment_type_table()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payment_type'")
        If obj.dt.Rows.Count > 0 Then
            ' The marker row doubles as a version check: if it is present, the two newer entries
            ' are assumed to be present too.
            obj.gettable("SELECT  [id]      ,[payment_type_name]  FROM [payment_type] where [payment_type_name]='Tamara'")
            If obj.dt.Rows.Count > 0 Then

            Else
                obj.execon("INSERT INTO [payment_type]    VALUES  ('Tamara')")
                obj.execon("INSERT INTO [payment_type]    VALUES  ('Tabby')")
            End If
        Else
            ' The identity starts at 1 with step 1, so on a fresh table the eight inserts below
            ' get ids 1 to 8 in the order written.
            strSQL = "CREATE TABLE [payment_type]( [id] [int] IDENTITY(1,1) NOT NULL,	[payment_type_name] [nvarchar](50) NULL, PRIMARY KEY CLUSTERED ([id] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY])"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("INSERT INTO [payment_type]    VALUES  ('Cash' )")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('Debit Card')")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('Cheque' )")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('Apple Pay')")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('STC Pay' )")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('Net Bank')")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('Tamara')")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('Tabby')")

            ' Widens the sales invoice payment type to text so it can hold the names from
            ' payment_type.
            strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN Payment_type [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            strSQL = "ALTER TABLE purchase_invoice ADD  [Payment_type] [nvarchar](50) NULL,	[Paid_amt] [decimal](18, 2) NULL,	[Bal_amt] [decimal](18, 2) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            strSQL = "ALTER TABLE Sales_Return ADD  [Payment_type] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            strSQL = "ALTER TABLE purchase_return ADD  [Payment_type] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' Backfill example: a purchase with invoice_type '1' and net_amt 250.00 gets
            ' Payment_type Cash, Paid_amt 250.00 and Bal_amt 0.00. Type '2' gets Paid_amt 0.00 and
            ' Bal_amt 0.00 and keeps Payment_type NULL.
            obj.execon("update purchase_invoice set [Payment_type] = 'Cash' where invoice_type='1'  ")
            obj.execon("update purchase_invoice set [Paid_amt] = net_amt where invoice_type='1'  ")
            obj.execon("update purchase_invoice set [Paid_amt] = 0.00 where invoice_type='2'  ")
            obj.execon("update purchase_invoice set [Bal_amt] = 0.00  ")
            obj.execon("update Sales_Return set [Payment_type] = 'Cash' where invoice_type='1'  ")
            obj.execon("update purchase_return set [Payment_type] = 'Cash' where invoice_type='1'  ")

        End If
    End Sub
    ''' <summary>
    ''' A single check on Product_master.sku decides whether seven columns across five tables are
    ''' converted to nvarchar(50). The other columns' current types are not inspected.
    ''' </summary>
    Private Sub UM_col()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_master' and COLUMN_NAME ='sku'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "nvarchar" Then

            Else

                strSQL = "ALTER TABLE Product_master ALTER COLUMN sku [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                strSQL = "ALTER TABLE Product_master ALTER COLUMN upc [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                strSQL = "ALTER TABLE product_price ALTER COLUMN sku [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                strSQL = "ALTER TABLE product_price ALTER COLUMN upc [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                strSQL = "ALTER TABLE Delivery_Challan_transaction ALTER COLUMN um [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                strSQL = "ALTER TABLE Warehouse_stock ALTER COLUMN UM [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try


                strSQL = "ALTER TABLE Warehouse_stock_return ALTER COLUMN UM [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try


            End If

        End If
    End Sub
    ''' <summary>
    ''' Only opening_stock is checked, but time columns are also added to Stock_Maintanance and
    ''' Damage_Items. If either already has the column, that ALTER fails silently and the next one
    ''' still runs.
    ''' </summary>
    Private Sub opening_time_col()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'opening_stock' and COLUMN_NAME ='time'")
        If obj.dt.Rows.Count > 0 Then


        Else

            strSQL = "ALTER TABLE Stock_Maintanance ADD  [time] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            strSQL = "ALTER TABLE Damage_Items ADD  [time] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            strSQL = "ALTER TABLE opening_stock ADD  [time] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
