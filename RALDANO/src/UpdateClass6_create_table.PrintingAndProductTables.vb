' Creates the SQL Server tables for partner profits, passengers, payment settings, vouchers,
' invoice hashes, prices, printing settings, products and promotions when they are missing. Each
' method follows the same steps: it queries INFORMATION_SCHEMA.COLUMNS for its table name, and if
' no rows come back it writes CREATE TABLE text into the shared strSQL and runs it through
' obj_new. Only printer_settings also upgrades a table that already exists, by renaming columns,
' adding a column and rewriting values. Errors from each statement are caught and discarded, so a
' failing step does not stop the steps after it. Each method can be called again because an
' existing table is left as it is.
Partial Public Class UpdateClass6_create_table
    ''' <summary>
    ''' INFORMATION_SCHEMA.COLUMNS returns one row for each column of a table, so any row means the
    ''' table is already there and this method does nothing; zero rows is the only case that creates
    ''' it.
    ''' </summary>
    Sub Partners_profit_ledger()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Partners_profit_ledger'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' Money columns use decimal(18, 2), so they hold up to 16 whole digits and 2 decimals,
            ' for example 9999999999999999.99; a value with three decimals such as 10.005 is
            ' rounded to 10.01 on insert.
            strSQL = "
CREATE TABLE [dbo].[Partners_profit_ledger](
	[voucher_no] [nvarchar](10) NULL,
	[month_and_year] [nvarchar](50) NULL,
	[date] [datetime] NULL,
	[partner_id] [nvarchar](50) NULL,
	[payment_type] [nvarchar](50) NULL,
	[online_trx_no] [nvarchar](50) NULL,
	[bank_name] [nvarchar](50) NULL,
	[check_no] [nvarchar](50) NULL,
	[check_date] [nvarchar](50) NULL,
	[narration] [nvarchar](100) NULL,
	[ref_no] [nvarchar](50) NULL,
	[total_invest_amt] [decimal](18, 2) NULL,
	[total_profit] [decimal](18, 2) NULL,
	[total_loss] [decimal](18, 2) NULL,
	[net_profit] [decimal](18, 2) NULL,
	[profit_percent] [nvarchar](50) NULL,
	[tot_profit_for_all] [decimal](18, 2) NULL,
	[due_profit] [decimal](18, 2) NULL,
	[Profit_Given] [decimal](18, 2) NULL,
	[pay_profit] [decimal](18, 2) NULL,
	[currency] [nvarchar](10) NULL,
	[balance] [decimal](18, 2) NULL,
	[username] [nvarchar](50) NULL
) ON [PRIMARY]
                         "
            ' strSQL and obj_new are shared by every method here, so each method overwrites the
            ' command text before it runs it and must not depend on what an earlier method left
            ' there.
            obj_new.CommandText = strSQL
            ' Any exception from the CREATE is caught and ignored, so the caller goes on to the
            ' next table even if this one was not created.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub passenger_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'passenger_master'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' passenger_id is NOT NULL but has no IDENTITY and no key, so every insert must supply
            ' an id and the table itself does not stop duplicates.
            strSQL = "
CREATE TABLE [dbo].[passenger_master](
	[passenger_id] [int] NOT NULL,
	[passenger_name_EN] [nvarchar](100) NULL,
	[passenger_name_AR] [nvarchar](100) NULL,
	[address] [nvarchar](100) NULL,
	[local_mobile] [nvarchar](100) NULL,
	[home_mobile] [nvarchar](100) NULL,
	[whatsapp_no] [nvarchar](100) NULL,
	[email_id] [nvarchar](100) NULL,
	[entry_date] [nvarchar](30) NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub payment_type()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payment_type'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' IDENTITY(1,1) numbers rows 1, 2, 3 and so on, and the clustered primary key on id
            ' keeps those numbers unique; inserts must leave id out.
            strSQL = "
CREATE TABLE [dbo].[payment_type](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[payment_type_name] [nvarchar](50) NULL,
	[ledger_name] [int] NULL,
	[payment_type_name_ar] [nvarchar](50) NULL,
	[recordType] [nvarchar](100) NULL,
	[status] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL,
PRIMARY KEY CLUSTERED 
(
	[id] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub payment_terms()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payment_terms'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' Same layout as payment_type, with credit_days stored as a whole number of days.
            strSQL = "
CREATE TABLE [dbo].[payment_terms](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[payment_terms_en] [nvarchar](50) NULL,
	[payment_terms_ar] [nvarchar](50) NULL,
	[credit_days] [int] NULL,
	[recordType] [nvarchar](100) NULL,
	[status] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL,
PRIMARY KEY CLUSTERED 
(
	[id] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub payments_voucher()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payments_voucher'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' debit_amount and credit_amount are decimal(16, 7), which leaves 9 whole digits: the
            ' largest value is 999999999.9999999, and 1000000000 fails with an overflow. The tax
            ' columns use decimal(18, 5), which gives 13 whole digits.
            strSQL = "
CREATE TABLE [dbo].[payments_voucher](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](200) NULL,
	[date] [date] NULL,
	[time] [time](7) NULL,
	[ledger_name] [int] NULL,
	[opposit_ledger_name] [int] NULL,
	[accountsMode] [nvarchar](250) NULL,
	[accountBatchNo] [nvarchar](250) NULL,
	[debit_amount] [decimal](16, 7) NULL,
	[credit_amount] [decimal](16, 7) NULL,
	[voucher_type] [int] NULL,
	[entry_from] [int] NULL,
	[entry_from_no] [nvarchar](50) NULL,
	[ledgerType] [nvarchar](50) NULL,
	[financial_year] [int] NULL,
	[narration] [nvarchar](200) NULL,
	[notes] [nvarchar](200) NULL,
	[referance_no] [nvarchar](250) NULL,
	[entry_type] [nvarchar](250) NULL,
	[sl_no] [int] NULL,
	[username] [int] NULL,
	[entryDate] [datetime] NULL,
	[edit_date] [datetime] NULL,
	[vat_cgst_rate] [decimal](18, 5) NULL,
	[vat_cgst_amount] [decimal](18, 5) NULL,
	[sgst_rate] [decimal](18, 5) NULL,
	[sgst_amount] [decimal](18, 5) NULL,
	[igst_rate] [decimal](18, 5) NULL,
	[igst_amount] [decimal](18, 5) NULL,
	[cess_rate] [decimal](18, 5) NULL,
	[cess_amount] [decimal](18, 5) NULL,
	[total] [decimal](18, 5) NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub pihTable()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'pihTable'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' TEXTIMAGE_ON is valid here only because the table has large-value columns (text and
            ' nvarchar(max)); SQL Server rejects TEXTIMAGE_ON on a table that has none of them.
            strSQL = "
CREATE TABLE [dbo].[pihTable](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[invoiceType] [nvarchar](100) NULL,
	[invoiceTypeid] [nvarchar](100) NULL,
	[invoicezatcacode] [nvarchar](100) NULL,
	[voucher_no] [nvarchar](100) NULL,
	[client] [int] NULL,
	[walkin_client] [nvarchar](max) NULL,
	[invPIH] [text] NULL,
	[invHash] [text] NULL,
	[initialxml] [text] NULL,
	[initialxmlDate] [datetime] NULL,
	[username] [int] NULL,
	[editeddate] [nvarchar](100) NULL,
	[date] [date] NULL,
	[time] [time](7) NULL,
	[inv_type] [int] NULL,
	[sub_total] [decimal](18, 5) NULL,
	[discount] [decimal](18, 5) NULL,
	[tax_amt] [decimal](18, 5) NULL,
	[net_amt] [decimal](18, 5) NULL,
	[status] [nvarchar](100) NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub price()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'price'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' barcode is NOT NULL but has no key, so the same barcode can be stored more than
            ' once. The plain price keeps 2 decimals while the price with tax keeps 5.
            strSQL = "
CREATE TABLE [dbo].[price](
	[barcode] [nvarchar](100) NOT NULL,
	[sku_sell_price] [decimal](18, 2) NULL,
	[sku_sell_price_withTax] [decimal](18, 5) NULL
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
    ''' Unlike the other methods, an existing table is upgraded here step by step, and each step is
    ''' guarded or written so that running it again changes nothing.
    ''' </summary>
    Sub printer_settings()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printer_settings'")
        If obj.dt.Rows.Count > 0 Then

            ' Each pass builds both spellings of one numbered column; for i = 3 they are
            ' reciept_printer3 and receipt_printer3.
            For i = 1 To 5
                Dim OldColumn = "reciept_printer" & i
                Dim NewColumn = "receipt_printer" & i

                ' The rename runs only when the old column exists and the new one does not. If
                ' both exist, sp_rename would fail on the name clash, and once the rename is done
                ' the old name no longer matches, so later calls skip it.
                obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name = 'printer_settings' and COLUMN_NAME = '" & OldColumn & "'")
                If obj.dt.Rows.Count > 0 Then
                    obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name = 'printer_settings' and COLUMN_NAME = '" & NewColumn & "'")
                    If obj.dt.Rows.Count = 0 Then

                        ' sp_rename takes the column as schema.table.column and the bare new name,
                        ' and the 'COLUMN' argument tells it that a column is being renamed.
                        strSQL = "EXEC sp_rename 'dbo.printer_settings." & OldColumn & "', '" & NewColumn & "', 'COLUMN'"
                        obj_new.CommandText = strSQL
                        Try
                            obj_new.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next
            ' default_print_mode is added only when it is missing, because adding a column that
            ' already exists fails.
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printer_settings' and COLUMN_NAME ='default_print_mode'")
            If obj.dt.Rows.Count > 0 Then
            Else
                strSQL = "ALTER TABLE printer_settings ADD [default_print_mode] [nvarchar](150) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If

            ' Runs on every call but only changes rows that are still NULL, so values already set
            ' are kept. If the ALTER above failed, the column does not exist, and the error from
            ' this UPDATE is swallowed.
            strSQL = "UPDATE [printer_settings] SET [default_print_mode] = 'On' WHERE [default_print_mode] IS NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Only the exact stored value 'Reciept' is rewritten to 'Receipt 80mm'; any other
            ' value, including 'Receipt', is left unchanged.
            strSQL = "UPDATE [printer_settings] SET [Printer_type] = 'Receipt 80mm' WHERE [Printer_type] = 'Reciept'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        Else
            ' A new table already has the receipt_printer names and default_print_mode, so the
            ' upgrade steps are not needed on this path. default_print_mode starts as NULL here
            ' and is filled with 'On' on the next call, when the table exists.
            strSQL = "
CREATE TABLE [dbo].[printer_settings](
	[company] [int] NULL,
	[branch] [int] NULL,
	[system_name] [nvarchar](50) NULL,
	[receipt_printer1] [nvarchar](50) NULL,
	[invoice_format1] [nvarchar](50) NULL,
	[receipt_printer2] [nvarchar](50) NULL,
	[invoice_format2] [nvarchar](50) NULL,
	[receipt_printer3] [nvarchar](50) NULL,
	[invoice_format3] [nvarchar](50) NULL,
	[receipt_printer4] [nvarchar](200) NULL,
	[invoice_format4] [nvarchar](50) NULL,
	[receipt_printer5] [nvarchar](200) NULL,
	[invoice_format5] [nvarchar](50) NULL,
	[barcode_printer] [nvarchar](50) NULL,
	[barcode_format] [nvarchar](50) NULL,
	[aditional_Printer] [nvarchar](200) NULL,
	[aditional_Printer_invoice_format] [nvarchar](50) NULL,
	[Printer_type] [nvarchar](50) NULL,
	[printing_copy] [nvarchar](10) NULL,
	[Printing_mode] [nvarchar](150) NULL,
	[default_print_mode] [nvarchar](150) NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub printing_preferances()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printing_preferances'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' There is no key or NOT NULL column, so several rows for the same company and branch
            ' can exist.
            strSQL = "
CREATE TABLE [dbo].[printing_preferances](
	[linecutoff_en] [nvarchar](50) NULL,
	[linecutoff_ar] [nvarchar](50) NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Sub printing_preferances_pos()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printing_preferances_pos'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' Most settings columns allow only 10 characters, so with default SQL Server settings
            ' a longer value fails on insert with a truncation error rather than being stored.
            strSQL = "
CREATE TABLE [dbo].[printing_preferances_pos](
	[comapny_name_en] [nvarchar](10) NULL,
	[comapny_name_ar] [nvarchar](10) NULL,
	[address] [nvarchar](10) NULL,
	[logo] [nvarchar](10) NULL,
	[item_name_en] [nvarchar](10) NULL,
	[item_name_ar] [nvarchar](10) NULL,
	[linecutoff_en] [nvarchar](20) NULL,
	[linecutoff_ar] [nvarchar](20) NULL,
	[token_no] [nvarchar](10) NULL,
	[mobile_no_location] [nvarchar](50) NULL,
	[salen_man] [nvarchar](10) NULL,
	[parcel_type] [nvarchar](10) NULL,
	[order_print_as_sales_bill] [nvarchar](10) NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Sub Product_expire_records()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_expire_records'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' Id counts up from 1 through IDENTITY but has no primary key. barcode must be given
            ' on every insert because it is NOT NULL.
            strSQL = "
CREATE TABLE [dbo].[Product_expire_records](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[barcode] [nvarchar](100) NOT NULL,
	[expiredate] [date] NULL,
	[remindDays] [int] NULL,
	[Qty] [int] NULL,
	[Notes] [nvarchar](100) NULL,
	[username] [int] NULL,
	[entrydate] [datetime] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub Product_images()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_images'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' The primary key on ProductId allows one image row per product. With IGNORE_DUP_KEY
            ' OFF, a second insert for the same ProductId fails instead of being skipped.
            strSQL = "
CREATE TABLE [dbo].[Product_images](
	[ProductId] [int] NOT NULL,
	[image] [image] NULL,
 CONSTRAINT [PK_Product_images] PRIMARY KEY CLUSTERED 
(
	[ProductId] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub product_items()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'product_items'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' itemId is generated, but ProductId, barcode and mode must be supplied on every
            ' insert. With no key on ProductId, one product can have several rows, for example one
            ' for each unit and conversion.
            strSQL = "
CREATE TABLE [dbo].[product_items](
	[itemId] [int] IDENTITY(1,1) NOT NULL,
	[line_no] [int] NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[ProductId] [int] NOT NULL,
	[barcode] [nvarchar](100) NOT NULL,
	[unit] [nvarchar](50) NULL,
	[conversion] [numeric](18, 2) NULL,
	[cost] [decimal](18, 5) NULL,
	[sale_price] [decimal](18, 5) NULL,
	[wholesale_price] [decimal](18, 5) NULL,
	[min_sale_price] [decimal](18, 5) NULL,
	[max_sale_price] [decimal](18, 5) NULL,
	[discount] [decimal](18, 2) NULL,
	[disc_type] [nvarchar](10) NULL,
	[size] [nvarchar](20) NULL,
	[color] [nvarchar](50) NULL,
	[mode] [nvarchar](100) NOT NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub
    Sub Product_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_master'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' ProductId is the clustered primary key without IDENTITY, so the caller chooses the
            ' id, and reusing one fails with a key violation.
            strSQL = "
CREATE TABLE [dbo].[Product_master](
	[ProductId] [int] NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[code] [nvarchar](50) NULL,
	[product_name_EN] [nvarchar](200) NULL,
	[product_name_AR] [nvarchar](200) NULL,
	[min_stock] [int] NULL,
	[max_stock] [int] NULL,
	[batch_no] [nvarchar](500) NULL,
	[Accounts_type] [int] NULL,
	[taxExemption] [nvarchar](10) NULL,
	[notes] [nvarchar](200) NULL,
	[description] [nvarchar](200) NULL,
	[hsn_code] [nvarchar](200) NULL,
	[category] [int] NULL,
	[sub_category] [int] NULL,
	[brand] [int] NULL,
	[store] [int] NULL,
	[location] [nvarchar](10) NULL,
	[item_type] [nvarchar](200) NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL,
	[tax_status] [int] NULL,
	[status] [int] NULL,
 CONSTRAINT [PK_Product_master] PRIMARY KEY CLUSTERED 
(
	[ProductId] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Sub Product_master_history()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_master_history'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' The columns of Product_master and product_items are combined in one row, and there
            ' is no key, so the same ProductId can appear any number of times. barcode and mode
            ' are NOT NULL, as in product_items.
            strSQL = "
CREATE TABLE [dbo].[Product_master_history](
	[ProductId] [int] NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[code] [nvarchar](50) NULL,
	[barcode] [nvarchar](100) NOT NULL,
	[product_name_EN] [nvarchar](200) NULL,
	[product_name_AR] [nvarchar](200) NULL,
	[min_stock] [int] NULL,
	[max_stock] [int] NULL,
	[batch_no] [nvarchar](500) NULL,
	[Accounts_type] [int] NULL,
	[taxExemption] [nvarchar](10) NULL,
	[notes] [nvarchar](200) NULL,
	[description] [nvarchar](200) NULL,
	[hsn_code] [nvarchar](200) NULL,
	[category] [int] NULL,
	[sub_category] [int] NULL,
	[brand] [int] NULL,
	[store] [int] NULL,
	[location] [nvarchar](10) NULL,
	[item_type] [nvarchar](200) NULL,
	[tax_status] [int] NULL,
	[status] [int] NULL,
	[unit] [nvarchar](50) NULL,
	[conversion] [numeric](18, 2) NULL,
	[cost] [decimal](18, 5) NULL,
	[sale_price] [decimal](18, 5) NULL,
	[wholesale_price] [decimal](18, 5) NULL,
	[min_sale_price] [decimal](18, 5) NULL,
	[max_sale_price] [decimal](18, 5) NULL,
	[discount] [decimal](18, 2) NULL,
	[disc_type] [nvarchar](10) NULL,
	[size] [nvarchar](20) NULL,
	[color] [nvarchar](50) NULL,
	[mode] [nvarchar](100) NOT NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub
    Sub Profit_taking()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Profit_taking'")
        If obj.dt.Rows.Count > 0 Then


        Else

            ' trxno is a caller-supplied primary key. The smalldatetime columns keep minute
            ' precision and accept only 1900-01-01 to 2079-06-06, so a date outside that range
            ' fails on insert.
            strSQL = "
CREATE TABLE [dbo].[Profit_taking](
	[trxno] [int] NOT NULL,
	[date] [smalldatetime] NULL,
	[Payment_type] [nvarchar](50) NULL,
	[online_trx_no] [nvarchar](100) NULL,
	[bank_name] [nvarchar](100) NULL,
	[chq_no] [nvarchar](100) NULL,
	[chq_date] [smalldatetime] NULL,
	[Description] [nvarchar](200) NULL,
	[ref_no] [nvarchar](200) NULL,
	[current_bal] [decimal](18, 2) NULL,
	[currency] [nvarchar](50) NULL,
	[Paid_amt] [decimal](18, 2) NULL,
	[new_bal] [decimal](18, 2) NULL,
	[username] [int] NULL,
	[hijri_date] [nvarchar](50) NULL,
 CONSTRAINT [PK_Profit_taking] PRIMARY KEY CLUSTERED 
(
	[trxno] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub project_items()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'project_items'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' Both columns accept NULL and there is no key, so the table puts no limit on what can
            ' be inserted.
            strSQL = "
CREATE TABLE [dbo].[project_items](
	[barcode] [nvarchar](50) NULL,
	[category] [nvarchar](100) NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub promotions()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'promotions'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' decimal(18, 0) keeps no fractional digits, so an insert of 12.5 is stored rounded as
            ' 13.
            strSQL = "
CREATE TABLE [dbo].[promotions](
	[promotions_percentage] [decimal](18, 0) NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
