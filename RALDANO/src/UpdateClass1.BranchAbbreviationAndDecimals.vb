' Brings an existing database schema up to date in place. Most steps query INFORMATION_SCHEMA
' through obj.gettable and read the result from obj.dt. Only when a table or column is missing
' does a step build a CREATE TABLE or ALTER TABLE ADD statement in the shared strSQL field and run
' it through obj_new. Some ALTER COLUMN statements run on every call with no lookup: they widen
' money columns to five decimals and batch numbers to 500 characters. Each DDL statement has its
' own Try with an empty Catch, so a failing statement is skipped silently and the next one still
' runs.
Imports System.Data.SqlClient
Partial Public Class UpdateClass1
    ''' <summary>
    ''' Adds the service-ticket columns to Sales_invoice and the email and balance columns to
    ''' customer_master when they are missing, then replaces NULLs in the new columns with 0.
    ''' </summary>
    Private Sub sales_alter()
        ' The lookup returns one row per matching column, so zero rows means service_ticket_no is
        ' absent. Only that one column is tested; if it exists, the other three columns in the
        ' same ADD are taken to exist as well.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice' and COLUMN_NAME ='service_ticket_no'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE Sales_invoice ADD  [service_ticket_no] [int] NULL,[service_item_no] [nvarchar](20) NULL,	[advance_amt] [float] NULL,[customer_bal] [decimal](18, 2) NULL"
            obj_new.CommandText = strSQL
            ' The empty Catch means a failed ADD leaves the schema as it was and the method
            ' carries on with the backfills.
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
        ' These two backfills sit outside the If, so they run on every call. They turn any NULL in
        ' those columns into 0, whether the columns were just added or were already present.
        obj.execon("update Sales_invoice set [service_ticket_no] = 0 where   service_ticket_no IS NULL ")
        obj.execon("update Sales_invoice set [customer_bal] = 0 where   customer_bal IS NULL ")

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'customer_master' and COLUMN_NAME ='email'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE customer_master ADD [email] NVARCHAR(100) NULL, [opening_bal] [nvarchar](20) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
            ' Unlike the Sales_invoice backfill, this one runs only in the branch that just added
            ' the columns, so opening_bal is zeroed once. The 0 is stored as text because the
            ' column is nvarchar.
            obj.execon("update customer_master set [opening_bal] = 0 where   opening_bal IS NULL ")

        End If
    End Sub
    ''' <summary>
    ''' Re-declares the amount columns of the sales and held-sales tables as decimal(18, 5) on every
    ''' call, without checking their current type. decimal(18, 5) keeps 18 digits in all, 5 of them
    ''' after the point, so 12.3456789 is stored rounded to 12.34568 and at most 13 digits fit
    ''' before the point.
    ''' </summary>
    Private Sub decimal_point_increase()
        strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN gross_amt  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        ' Each ALTER has its own Try so that a missing column, or an existing value too large for
        ' the new type, stops only that statement. The rest of the list still runs.
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN [Vat_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN [net_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN [Net_payable] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN 	[taxable_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN [nontaxable_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN [taxable_disc_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        strSQL = "ALTER TABLE Sales_transaction ALTER COLUMN [amount] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE Sales_transaction ALTER COLUMN [tax_amount] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE Sales_transaction ALTER COLUMN [Item_total] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' The held-sales table may lack the three tax columns, so they are added before the ALTER
        ' COLUMN steps below that name them. Only taxable_amt is tested, and its presence is taken
        ' to mean all three columns exist.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'holded_Sales_invoice' and COLUMN_NAME ='taxable_amt'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE holded_Sales_invoice ADD  [taxable_amt] [decimal](18, 5) NULL,[nontaxable_amt] [decimal](18, 5) NULL,	[taxable_disc_amt] [decimal](18, 5) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If

        strSQL = "ALTER TABLE holded_Sales_invoice ALTER COLUMN gross_amt  [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        strSQL = "ALTER TABLE holded_Sales_invoice ALTER COLUMN [Vat_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        strSQL = "ALTER TABLE holded_Sales_invoice ALTER COLUMN [net_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        ' If the ADD above failed, this ALTER and the next two find no such column, and their
        ' errors are swallowed.
        strSQL = "ALTER TABLE holded_Sales_invoice ALTER COLUMN 	[taxable_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE holded_Sales_invoice ALTER COLUMN [nontaxable_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE holded_Sales_invoice ALTER COLUMN [taxable_disc_amt] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        strSQL = "ALTER TABLE holded_Sales_transaction ALTER COLUMN [amount] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE holded_Sales_transaction ALTER COLUMN [tax_amount] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE holded_Sales_transaction ALTER COLUMN [Item_total] [decimal](18, 5) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Adds invoice_type to purchase_return when it is absent and sets it to 'Cash' on every
    ''' existing row. Rows written before the column existed therefore carry 'Cash' rather than
    ''' NULL; the backfill runs only in the branch that added the column.
    ''' </summary>
    Private Sub purchase_return_invoice_type_column()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_return' and COLUMN_NAME ='invoice_type'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE purchase_return ADD  [invoice_type] [nvarchar](20) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
            obj.execon("update purchase_return set [invoice_type] = 'Cash' where   invoice_type IS NULL ")
        End If
    End Sub
    ''' <summary>
    ''' Creates unit_master only when INFORMATION_SCHEMA.TABLES has no row for it, then seeds it
    ''' from product_master. The seeding lives in the same branch, so a later call finds the table
    ''' and inserts nothing, and units are not duplicated.
    ''' </summary>
    Private Sub unit_master()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'unit_master'")
        If obj.dt.Rows.Count > 0 Then

        Else

            strSQL = "CREATE TABLE [unit_master](" &
   "[Unit_code] [nvarchar](10) NULL,[Unit_name_EN] [nvarchar](50) NULL) "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
            ' The same query is first run as a read, so the INSERT happens only when
            ' product_master yields at least one sku group.
            obj.gettable("select  ROW_NUMBER() OVER (ORDER BY sku)+0 AS Sl,sku from product_master group by sku")
            If obj.dt.Rows.Count > 0 Then


                ' The INSERT fills columns by position: the row number goes into Unit_code and the
                ' sku into Unit_name_EN. With skus PCS, BOX, PCS and KG, GROUP BY leaves three
                ' groups and ORDER BY sku numbers them BOX 1, KG 2, PCS 3.
                obj.execon("INSERT INTO [unit_master]   select  ROW_NUMBER() OVER (ORDER BY sku)+0 AS Sl,sku from product_master group by sku")


            Else

            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates Warehouse_stock_return when it is absent. Transaction_no and barcode are NOT NULL,
    ''' so every insert must supply both. An existing table is left untouched, even if its columns
    ''' differ from this definition.
    ''' </summary>
    Private Sub warehouse_stock_return_table()

        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Warehouse_stock_return'")
        If obj.dt.Rows.Count > 0 Then

        Else

            strSQL = "CREATE TABLE Warehouse_stock_return (" &
                "[Transaction_no] [int] NOT NULL," &
                "	[barcode] [varchar](100) NOT NULL," &
                "	[batch_no] [varchar](100) NULL," &
                "	[date] [smalldatetime] NULL," &
                "	[UM] [nvarchar](10) NULL," &
                "	[Qty] [numeric](18, 2) NULL," &
                "	[Reference] [nvarchar](50) NULL," &
                "	[From_warehouse] [int] NULL," &
                "	[from_branch] [nvarchar](10) NULL," &
                "	[from_Customer] [nvarchar](10) NULL," &
                "	[To_warehouse] [nvarchar](10) NULL," &
                "	[username] [nvarchar](100) NULL," &
                "	[status] [nvarchar](20) NULL," &
                "	[Received_by] [nvarchar](100) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Brings Branch_Abbreviation to eight nvarchar(20) columns and converts Sales_Return.Cutomer
    ''' from customer names to int ids. It also widens batch_no in eight tables and adds the
    ''' expense, location, user and customer-advance schema where it is missing.
    ''' </summary>
    Private Sub table_alter()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Branch_Abbreviation'")
        If obj.dt.Rows.Count > 0 Then
            ' The first field of the first lookup row is compared with the text nvarchar(20). When
            ' they differ, all eight columns are re-declared as nvarchar(20), and a column that
            ' does not exist fails only its own Try.
            If obj.dt.Rows(0)(0).ToString = "nvarchar(20)" Then

            Else

                strSQL = "ALTER TABLE Branch_Abbreviation ALTER COLUMN sales_inv_no [nvarchar](20) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()

                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Branch_Abbreviation ALTER COLUMN purchase_inv_no [nvarchar](20) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()

                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Branch_Abbreviation ALTER COLUMN holded_sales_inv_no [nvarchar](20) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()

                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Branch_Abbreviation ALTER COLUMN sales_return_no [nvarchar](20) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()

                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Branch_Abbreviation ALTER COLUMN Purchase_return_no [nvarchar](20) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()

                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Branch_Abbreviation ALTER COLUMN barcode_no [nvarchar](20) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()

                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Branch_Abbreviation ALTER COLUMN Quota_no [nvarchar](20) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()

                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Branch_Abbreviation ALTER COLUMN stock_transfer_no [nvarchar](20) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()

                Catch ex As Exception
                End Try
            End If
        Else
            ' A newly created table gets the same eight nvarchar(20) columns, so both branches end
            ' with the same column types.
            strSQL = "CREATE TABLE Branch_Abbreviation (" & _
                     "[sales_inv_no] [nvarchar](20) NULL," & _
                     "	[purchase_inv_no] [nvarchar](20) NULL," & _
                     "	[holded_sales_inv_no] [nvarchar](20) NULL," & _
                     "	[sales_return_no] [nvarchar](20) NULL," & _
                     "	[Purchase_return_no] [nvarchar](20) NULL," & _
                     "	[barcode_no] [nvarchar](20) NULL," & _
                     "	[Quota_no] [nvarchar](20) NULL," & _
                     "	[stock_transfer_no] [nvarchar](20) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If
        ' The settings row with language 'english' decides which name column is matched against
        ' the text in Sales_Return.Cutomer: customer_name_EN when such a row exists,
        ' customer_name_AR otherwise.
        obj.gettable("SELECT *    FROM [settings]  WHERE language = 'english'")
        If obj.dt.Rows.Count > 0 Then

            ' The IF EXISTS guard runs the UPDATE only while Cutomer is not yet int, so after the
            ' retype below this step does nothing. Each matched row has its name replaced by the
            ' customer id; a name that maps to Customer_id 17 becomes the text 17. Rows whose name
            ' matches no customer are left out by the inner join and keep the name.
            obj.execon("IF EXISTS (select data_type from INFORMATION_SCHEMA.COLUMNS where table_name = 'Sales_Return' and COLUMN_NAME = 'Cutomer' and data_type <> 'int') UPDATE [Sales_Return]  SET   [Cutomer] =  b.Customer_id  FROM [Sales_Return] A inner join [customer_master] B on a.Cutomer=b.customer_name_EN ")


        Else
            obj.execon("IF EXISTS (select data_type from INFORMATION_SCHEMA.COLUMNS where table_name = 'Sales_Return' and COLUMN_NAME = 'Cutomer' and data_type <> 'int') UPDATE [Sales_Return]  SET   [Cutomer] =  b.Customer_id  FROM [Sales_Return] A inner join [customer_master] B on a.Cutomer=b.customer_name_AR")
        End If

        ' This retype must follow the name-to-id update. It succeeds only when every Cutomer value
        ' converts to int and none is NULL. Otherwise the error is swallowed, the column keeps its
        ' old type, and the guarded update above runs again on the next call.
        strSQL = "ALTER TABLE Sales_Return ALTER COLUMN Cutomer int NOT NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' batch_no is widened to 500 characters in all eight tables on every call. Widening keeps
        ' the existing text, and a table without the column fails only its own statement.
        strSQL = "ALTER TABLE product_price ALTER COLUMN batch_no NVARCHAR(500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE product_master ALTER COLUMN batch_no NVARCHAR(500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE purchase_transaction ALTER COLUMN batch_no NVARCHAR(500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE purchase_transaction_return ALTER COLUMN batch_no NVARCHAR(500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE Sales_transaction ALTER COLUMN batch_no NVARCHAR(500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE Sales_transaction_return ALTER COLUMN batch_no NVARCHAR(500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE opening_stock ALTER COLUMN batch_no NVARCHAR(500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE Damage_Items ALTER COLUMN batch_no NVARCHAR(500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' Creates expense_advance_entry only when it is missing; every one of its columns allows
        ' NULL.
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'expense_advance_entry'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "create TABLE expense_advance_entry " &
            " ([trxno] [int] NULL," &
            "	[date] [smalldatetime] NULL," &
            "	[accountant] [nvarchar](200) NULL," &
            "	[Payment_type] [nvarchar](50) NULL," &
            "	[online_trx_no] [nvarchar](100) NULL," &
            "	[bank_name] [nvarchar](100) NULL," &
            "	[chq_no] [nvarchar](100) NULL," &
            "	[chq_date] [smalldatetime] NULL," &
            "	[Description] [nvarchar](500) NULL," &
            "	[ref_no] [nvarchar](200) NULL," &
            "	[currency] [nvarchar](50) NULL," &
            "	[old_bal] [decimal](18, 2) NULL," &
            "	[paid_amt] [decimal](18, 2) NULL," &
            "	[total_amt] [decimal](18, 2) NULL," &
            "	[username] [nvarchar](100) NULL," &
            "	[hijri_date] [nvarchar](50) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'expense_entry' and COLUMN_NAME ='accountant'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' cash_in_hand is decimal(18, 0), so it holds whole numbers only: 250.75 would be
            ' stored as 251. Its NULLs are set to 0 once, right after the ADD.
            strSQL = "ALTER TABLE expense_entry ADD 	[accountant] [nvarchar](50) NULL,[cash_in_hand] [decimal](18, 0) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
            obj.execon("update expense_entry set [cash_in_hand] = 0 where   cash_in_hand IS NULL ")

        End If


        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'location_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' main_location is the only NOT NULL column, so a location row cannot be saved without
            ' it. Nothing here makes id unique.
            strSQL = "CREATE TABLE location_master ([id] [nvarchar](10) NULL,[warehouse_id] [nvarchar](50) NULL,[main_location] [nvarchar](50) NOT NULL,[Rack] [nvarchar](50) NULL,	[remark] [nvarchar](50) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_master' and COLUMN_NAME ='location_id'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' location_id is nvarchar(10), the same type as location_master.id.
            strSQL = "ALTER TABLE Product_master ADD 	[location_id] [nvarchar](10) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'user_master' and COLUMN_NAME ='user_type'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Existing users get NULL in user_type, because no backfill runs for this column.
            strSQL = "ALTER TABLE user_master ADD  [user_type] NVARCHAR(50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try

        End If
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'customer_advance'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' customer_advance requires Customer_id and advance_mode on each row. Here username is
            ' an int column, unlike the nvarchar username columns of the other tables created in
            ' this file.
            strSQL = "CREATE TABLE [customer_advance](" & _
    "[Customer_id] [int] NOT NULL," & _
    "[advance_mode] [nvarchar](20) NOT NULL," & _
    "	[trx_no] [int] NULL," & _
    "	[advance_amt] [float] NULL," & _
    "	[username] [int] NULL," & _
    "	[date] [datetime] NULL" & _
        ")"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
