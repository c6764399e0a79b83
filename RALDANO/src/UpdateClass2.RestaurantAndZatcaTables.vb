' Brings a SQL Server database schema up to date for restaurant point-of-sale and ZATCA
' e-invoicing features, with one private routine per change. Most of the routines probe
' INFORMATION_SCHEMA.COLUMNS through obj.gettable and read the row count from obj.dt. Only when
' nothing is found do they build a statement in the shared strSQL field and run it through the
' shared obj_new command, adding seed rows through obj.execon. Each step overwrites strSQL and
' obj_new.CommandText before executing, so steps run strictly one after another and none relies on
' text left by an earlier one. The guards make repeated runs skip work already done, while
' change_tax_reports_view_alter redefines its view on every call.
Partial Public Class UpdateClass2


    ''' <summary>
    ''' Creates the POS sales, return, item and restaurant configuration tables in three groups,
    ''' each gated by one sentinel table: Sales_invoice_pos, Sales_return_pos and item_master. Only
    ''' the sentinel's existence is checked, so if a sentinel exists but a sibling table does not,
    ''' this routine does not create the sibling.
    ''' </summary>
    Private Sub table_restaurant()
        ' The query yields one row per column of any table with this name, so a count above zero
        ' means the table exists and the empty Then branch leaves it alone; zero rows sends
        ' control to the create block.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice_pos'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' Apart from the Sales_invoice_pos create below, every CREATE/ALTER in this class sits
            ' in an empty Try/Catch, so a failed statement is ignored and the next step still runs.
            strSQL = "CREATE TABLE [Sales_invoice_pos]( 	[Id] [int] IDENTITY(1,1) NOT NULL, 	[company] [int] NULL, 	[branch] [int] NULL, 	[voucher_no] [nvarchar](50) NULL, 	[invoice_type] [int] NULL, 	[client] [int] NULL, 	[walk_in_client] [nvarchar](max) NULL, 	[date] [date] NULL, 	[time] [time](7) NULL, 	[taxable_amt] [decimal](18, 5) NULL, 	[nontaxable_amt] [decimal](18, 5) NULL, 	[sub_total] [decimal](18, 5) NULL, 	[discount] [decimal](18, 5) NULL, 	[taxable_disc_amt] [decimal](18, 5) NULL, 	[gross_amt] [decimal](18, 5) NULL, 	[tax_amt] [decimal](18, 5) NULL, 	[net_amt] [decimal](18, 5) NULL, 	[Return_amt] [decimal](18, 5) NULL, 	[freight_amt] [decimal](18, 5) NULL, 	[discountFromNet] [decimal](18, 5) NULL, 	[rounding_off] [decimal](18, 5) NULL, 	[Net_payable] [decimal](18, 5) NULL, 	[Paid_amt] [decimal](18, 5) NULL, 	[Payment_type] [nvarchar](50) NULL, 	[Paid_amt1] [decimal](18, 5) NULL, 	[Payment_type2] [nvarchar](50) NULL, 	[Paid_amt2] [decimal](18, 5) NULL, 	[Bal_amt] [decimal](18, 5) NULL, 	[advance_amt] [decimal](18, 2) NULL, 	[client_balanace] [decimal](18, 2) NULL, 	[originalInvoice_no] [nvarchar](50) NULL, 	[return_trx_no] [nvarchar](50) NULL, 	[quotation_no] [nvarchar](50) NULL, 	[order_no] [nvarchar](50) NULL, 	[refer_no] [nvarchar](50) NULL, 	[dueOrderdate] [nvarchar](50) NULL, 	[amount_in_words] [nvarchar](300) NULL, 	[token_no] [int] NULL, 	[serve_type] [nvarchar](50) NULL, 	[report_date] [datetime] NULL, 	[table_no] [nvarchar](10) NULL, 	[discount_by_point] [nvarchar](20) NULL, 	[inv_point] [nvarchar](20) NULL, 	[aditional_terms] [text] NULL, 	[Hijri_date] [nvarchar](50) NULL, 	[financial_year] [int] NULL, 	[username] [int] NULL, 	[entryDate] [datetime] NULL, 	[editDate] [datetime] NULL ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]   "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show("Update failed: " & ex.Message)
            End Try


            ' Line items for the POS invoice are keyed by voucher_no with no key or constraint
            ' declared, so nothing in the database enforces the link to Sales_invoice_pos; qty is
            ' decimal(18,0) and holds whole quantities only.
            strSQL = "CREATE TABLE [Sales_transaction_pos]( 	[voucher_no] [nvarchar](50) NULL, 	[item_id]  INT NOT NULL, 	[unit] [nvarchar](50) NULL, 	[qty] [decimal](18, 0) NULL, 	[price] [decimal](18, 5) NULL, 	[price_withTax] [decimal](18, 5) NULL, 	[disc_type] [varchar](50) NULL, 	[item_discount] [decimal](18, 2) NULL, 	[amount] [decimal](18, 5) NULL, 	[tax_percentage] [decimal](18, 2) NULL, 	[tax_amount] [decimal](18, 5) NULL, 	[Item_total] [decimal](18, 5) NULL, 	[status] [nvarchar](20) NULL, 	[sl_no] [int] NULL, 	[financial_year] [int] NULL ) ON [PRIMARY]  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Stores, per voucher_no, the QR code and barcode images plus a base64 text form of
            ' the QR code; the image and text columns are why the statement carries TEXTIMAGE_ON.
            strSQL = "CREATE TABLE [Inv_QR_code_pos]( 	[voucher_no] [nvarchar](50) NULL, 	[QR_code] [image] NULL, 	[serial_no] [nvarchar](100) NULL, 	[inv_barcode] [image] NULL, 	[QRCode_base64] [text] NULL ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
        ' Second group: the same existence test, here for the return tables, so they can still be
        ' created on a database whose POS sales tables already exist.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_return_pos'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' Return headers repeat the column list of Sales_invoice_pos, so a POS invoice and its
            ' return share one shape; editing one definition here does not carry over to the
            ' other.
            strSQL = " CREATE TABLE [Sales_return_pos]( 	[Id] [int] IDENTITY(1,1) NOT NULL, 	[company] [int] NULL, 	[branch] [int] NULL, 	[voucher_no] [nvarchar](50) NULL, 	[invoice_type] [int] NULL, 	[client] [int] NULL, 	[walk_in_client] [nvarchar](max) NULL, 	[date] [date] NULL, 	[time] [time](7) NULL, 	[taxable_amt] [decimal](18, 5) NULL, 	[nontaxable_amt] [decimal](18, 5) NULL, 	[sub_total] [decimal](18, 5) NULL, 	[discount] [decimal](18, 5) NULL, 	[taxable_disc_amt] [decimal](18, 5) NULL, 	[gross_amt] [decimal](18, 5) NULL, 	[tax_amt] [decimal](18, 5) NULL, 	[net_amt] [decimal](18, 5) NULL, 	[Return_amt] [decimal](18, 5) NULL, 	[freight_amt] [decimal](18, 5) NULL, 	[discountFromNet] [decimal](18, 5) NULL, 	[rounding_off] [decimal](18, 5) NULL, 	[Net_payable] [decimal](18, 5) NULL, 	[Paid_amt] [decimal](18, 5) NULL, 	[Payment_type] [nvarchar](50) NULL, 	[Paid_amt1] [decimal](18, 5) NULL, 	[Payment_type2] [nvarchar](50) NULL, 	[Paid_amt2] [decimal](18, 5) NULL, 	[Bal_amt] [decimal](18, 5) NULL, 	[advance_amt] [decimal](18, 2) NULL, 	[client_balanace] [decimal](18, 2) NULL, 	[originalInvoice_no] [nvarchar](50) NULL, 	[return_trx_no] [nvarchar](50) NULL, 	[quotation_no] [nvarchar](50) NULL, 	[order_no] [nvarchar](50) NULL, 	[refer_no] [nvarchar](50) NULL, 	[dueOrderdate] [nvarchar](50) NULL, 	[amount_in_words] [nvarchar](300) NULL, 	[token_no] [int] NULL, 	[serve_type] [nvarchar](50) NULL, 	[report_date] [datetime] NULL, 	[table_no] [nvarchar](10) NULL, 	[discount_by_point] [nvarchar](20) NULL, 	[inv_point] [nvarchar](20) NULL, 	[aditional_terms] [text] NULL, 	[Hijri_date] [nvarchar](50) NULL, 	[financial_year] [int] NULL, 	[username] [int] NULL, 	[entryDate] [datetime] NULL, 	[editDate] [datetime] NULL ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            strSQL = "CREATE TABLE [Sales_transaction_return_pos]( 	[voucher_no] [nvarchar](50) NULL, 	[item_id]  INT NOT NULL, 	[unit] [nvarchar](50) NULL, 	[qty] [decimal](18, 0) NULL, 	[price] [decimal](18, 5) NULL, 	[price_withTax] [decimal](18, 5) NULL, 	[disc_type] [varchar](50) NULL, 	[item_discount] [decimal](18, 2) NULL, 	[amount] [decimal](18, 5) NULL, 	[tax_percentage] [decimal](18, 2) NULL, 	[tax_amount] [decimal](18, 5) NULL, 	[Item_total] [decimal](18, 5) NULL, 	[status] [nvarchar](20) NULL, 	[sl_no] [int] NULL, 	[financial_year] [int] NULL ) ON [PRIMARY]  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "CREATE TABLE [Inv_return_QR_code_pos]( 	[voucher_no] [nvarchar](50) NULL, 	[QR_code] [image] NULL, 	[serial_no] [nvarchar](100) NULL, 	[inv_barcode] [image] NULL, 	[QRCode_base64] [text] NULL ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

        ' Third group, keyed on item_master alone: the item, group, schedule, token, table,
        ' reward, printer, promotion, order and button tables and their seed rows are all created
        ' only when item_master is absent.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'item_master'")
        If obj.dt.Rows.Count > 0 Then

        Else

            strSQL = "CREATE TABLE [item_master]( 	[Id] [int] IDENTITY(1,1) NOT NULL, 	[company] [int] NULL, 	[branch] [int] NULL, 	[item_name_EN] [nvarchar](200) NULL, 	[item_name_AR] [nvarchar](200) NULL, 	[unit] [nvarchar](50) NULL,	[price] [decimal](18, 5) NULL, 	[second_price] [decimal](18, 5) NULL, 	[group_id] [int] NULL, 	[stock_status] [nvarchar](50) NULL, 	[with_drinks] [int] NULL, 	[button_position] [int] NULL, 	[vat_status] [int] NULL, 	[image] [image] NULL, 	[display_status] [int] NULL, 	[username] [int] NULL, 	[editeddate] [datetime] NULL, 	[date] [datetime] NULL, 	[status] [int] NULL,	[price_Withtax] [decimal](18, 5) NULL,	[second_price_Withtax] [decimal](18, 5) NULL ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            strSQL = "CREATE TABLE [Item_group_master]( 	[Id] [int] IDENTITY(1,1) NOT NULL, 	[company] [int] NULL, 	[branch] [int] NULL, 	[Group_name_en] [nvarchar](200) NULL, 	[Group_name_ar] [nvarchar](200) NULL, 	[Tax_id] [int] NULL, 	[button_position] [int] NULL, 	[printer] [nvarchar](150) NULL, 	[username] [int] NULL, 	[editeddate] [datetime] NULL, 	[date] [datetime] NULL, 	[status] [int] NULL ) ON [PRIMARY]  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "CREATE TABLE [work_schedule](	[duty_start] [nvarchar](20) NULL,	[duty_end] [nvarchar](20) NULL) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' The seed runs through obj.execon outside the Try, directly after the create, so a
            ' new work_schedule starts with one window spanning the whole day, 00:00:00 to
            ' 23:59:59.
            obj.execon("INSERT INTO [work_schedule]    VALUES  ('00:00:00'  ,'23:59:59')")

            strSQL = "CREATE TABLE [token_master](	[token_no] [int] NULL,	[date] [datetime] NULL,	[default_token_no] [int] NULL) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Seeds token_master with one row whose token_no and default_token_no are both 0; the
            ' insert has no column list, so its three values must follow the table's column order
            ' token_no, date, default_token_no.
            obj.execon("INSERT INTO [token_master]    VALUES  ('0' ,'2025-06-23 00:00:00.000' ,'0')")

            strSQL = "CREATE TABLE [table_master]([table_no] [nvarchar](10) NULL,	[table_name] [nvarchar](50) NULL,	[chairs] [nvarchar](10) NULL,	[status] [int] NULL) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            ' Every reward setting, including the numeric-looking ones, is stored as nvarchar(20)
            ' text, so code reading these values has to convert them itself.
            strSQL = "CREATE TABLE [reward_point_master]( 	[point_type] [nvarchar](20) NULL, 	[payment_above] [nvarchar](20) NULL, 	[point_take] [nvarchar](20) NULL, 	[point_conv] [nvarchar](20) NULL, 	[rate_of_point] [nvarchar](20) NULL, 	[minimum_point] [nvarchar](20) NULL, 	[maximum_point] [nvarchar](20) NULL, 	[discount_apply_after] [nvarchar](20) NULL, 	[expire_after] [nvarchar](20) NULL, 	[notifiation_sent] [nvarchar](20) NULL, 	[status] [nvarchar](20) NULL ) ON [PRIMARY]  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "CREATE TABLE [return_password](	[password] [nvarchar](50) NULL) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "CREATE TABLE [printer_settings_pos](	[system_name] [nvarchar](50) NULL,	[reciept_printer1] [nvarchar](50) NULL,	[reciept_printer2] [nvarchar](50) NULL,	[reciept_printer3] [nvarchar](50) NULL,	[reciept_printer4] [nvarchar](200) NULL,	[reciept_printer5] [nvarchar](200) NULL,	[Printing_mode] [nvarchar](150) NULL,[invoice_model] [nvarchar](50) NULL) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            strSQL = "CREATE TABLE [printing_preferances_pos](	[comapny_name_en] [nvarchar](10) NULL,	[comapny_name_ar] [nvarchar](10) NULL,	[address] [nvarchar](10) NULL,	[logo] [nvarchar](10) NULL,	[item_name_en] [nvarchar](10) NULL,	[item_name_ar] [nvarchar](10) NULL,	[linecutoff_en] [nvarchar](20) NULL,	[linecutoff_ar] [nvarchar](20) NULL,	[token_no] [nvarchar](10) NULL,	[mobile_no_location] [nvarchar](50) NULL,	[salen_man] [nvarchar](10) NULL,	[parcel_type] [nvarchar](10) NULL,	[order_print_as_sales_bill] [nvarchar](10) NULL) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            strSQL = "CREATE TABLE [promotions]([promotions_percentage] [decimal](18, 0) NULL) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Seeds promotions with a single row of 0 percent; SQL Server converts the string '0'
            ' into the decimal(18,0) column.
            obj.execon("INSERT INTO [promotions]    VALUES  ('0')")


            ' In this order header, order_no is a non-null int and the money columns use scale 2,
            ' unlike the scale-5 amounts in Sales_invoice_pos; username is nvarchar here while the
            ' POS invoice tables keep it as int.
            strSQL = " CREATE TABLE [order_Sales_invoice_pos]( 	[order_no] [int] NOT NULL, 	[invoice_type] [nvarchar](20) NULL, 	[client] [int] NULL, 	[walk_in_client] [nvarchar](max) NULL, 	[date] [datetime] NULL, 	[time] [nvarchar](20) NULL, 	[discount] [decimal](18, 2) NULL, 	[gross_amt] [decimal](18, 2) NULL, 	[tax_amt] [decimal](18, 2) NULL, 	[net_amt] [decimal](18, 2) NULL, 	[username] [nvarchar](100) NULL, 	[Paid_amt] [decimal](18, 2) NULL, 	[Bal_amt] [decimal](18, 2) NULL, 	[Payment_type] [varchar](25) NULL, 	[token_no] [int] NULL, 	[serve_type] [nvarchar](50) NULL, 	[mob_no] [nvarchar](20) NULL, 	[report_date] [datetime] NULL, 	[hijri_date] [nvarchar](50) NULL, 	[table_no] [nvarchar](10) NULL ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            ' Order lines link to order_Sales_invoice_pos through order_no; item_id is
            ' nvarchar(200) rather than the int used in Sales_transaction_pos, so comparing it
            ' with item_master's int Id involves a type conversion.
            strSQL = "CREATE TABLE [order_Sales_transaction_pos]( 	[order_no] [int] NOT NULL, 	[item_id] [nvarchar](200) NOT NULL, 	[unit] [nvarchar](50) NULL, 	[qty] [decimal](18, 0) NULL, 	[price] [decimal](18, 2) NULL, 	[amount] [decimal](18, 2) NULL, 	[tax_percentage] [decimal](18, 2) NULL, 	[tax_amount] [decimal](18, 2) NULL, 	[Item_total] [decimal](18, 5) NULL ) ON [PRIMARY] "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try



            ' The multi-line literal keeps its line breaks and indentation, which SQL Server
            ' treats as ordinary whitespace.
            strSQL = "
                CREATE TABLE [buttonSize](
	                [buttonType] [nvarchar](50) NULL,
	                [hieght] [decimal](8, 2) NULL,
	                [width] [decimal](8, 2) NULL,
	                [radius] [decimal](5, 2) NULL,
	                [backcolor] [nvarchar](50) NULL,
	                [fontcolor] [nvarchar](50) NULL,
	                [font] [nvarchar](50) NULL,
	                [fontsize] [nvarchar](50) NULL,
	                [font_style] [nvarchar](50) NULL
                ) ON [PRIMARY]
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Two seed rows set the default button styles: group buttons 40 high by 105 wide with
            ' radius 0, and item buttons 90 by 90 with radius 10, both black with yellow bold
            ' Arial 12. The numbers are passed as strings and converted into the decimal(8,2)
            ' columns, while fontsize stays text.
            obj.execon("INSERT INTO [buttonSize] ([buttonType]  ,[hieght]  ,[width],[radius] ,[backcolor] ,[fontcolor],[font]  ,[fontsize] ,[font_style])   VALUES  ('group' ,'40','105','0','Black','Yellow','Arial','12','Bold')")
            obj.execon("INSERT INTO [buttonSize] ([buttonType]  ,[hieght]  ,[width],[radius] ,[backcolor] ,[fontcolor],[font]  ,[fontsize] ,[font_style])   VALUES  ('item' ,'90','90','10','Black','Yellow','Arial','12','Bold')")

        End If

    End Sub


    Private Sub change_profit_view_alter()

    End Sub

    ''' <summary>
    ''' Adds two columns to zatca_settings, each under its own COLUMN_NAME test, so one can be added
    ''' when the other already exists.
    ''' </summary>
    Private Sub add_producttype_zatca_settings()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'zatca_settings' and COLUMN_NAME ='productNamelanguage'")
        If obj.dt.Rows.Count > 0 Then

        Else

            strSQL = "ALTER TABLE zatca_settings ADD [productNamelanguage] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' Backfills every existing zatca_settings row with 'En' right after the column is
            ' added, and only on the pass that found it missing; rows inserted later still get
            ' NULL because the column has no default.
            obj.execon("update [zatca_settings]  set   [productNamelanguage]='En'  ")

        End If


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'zatca_settings' and COLUMN_NAME ='uploadIntervel'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' uploadIntervel is added without a backfill, so existing rows hold NULL until
            ' something writes to it.
            strSQL = "ALTER TABLE zatca_settings ADD [uploadIntervel] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


        End If


    End Sub

    ''' <summary>
    ''' Ensures the branchLicense table exists, then ensures it has the SoftwareId and mb_sl
    ''' columns.
    ''' </summary>
    Private Sub branchLicense()

        Dim datenw As String = Date.Now.ToString("yyyy-MM-dd")

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'branchLicense'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' When the table is missing, creation and the initial data are handed to Updation6 and
            ' then Updation7, in that order, since rows can only be inserted once the table
            ' exists.
            Updation6.branchLicense()
            Updation7.branchLicense_Data_insert()
        End If
        ' This test runs on every call, not only after creation, so a table made by either route
        ' gets the two columns when SoftwareId is absent; the presence of SoftwareId alone is
        ' taken to mean both columns are there.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'branchLicense' and COLUMN_NAME ='SoftwareId'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' Both columns are added in one ALTER, so they succeed or fail together; after a
            ' failure SoftwareId is still missing and the next run tries again.
            strSQL = "ALTER TABLE branchLicense ADD [SoftwareId] [int] NULL,[mb_sl] [nvarchar](150) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Upgrades pihTable once, using the new status column as the marker. It removes duplicates,
    ''' changes date to DATE, adds the summary columns, and then fills them from the sales, return
    ''' and clearance tables. If the ALTER that adds status fails, the status test finds nothing on
    ''' the next run and the whole block repeats.
    ''' </summary>
    Private Sub add_pihtable_status()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'pihTable' and COLUMN_NAME ='status'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' Keeps one row per invoiceTypeid, invoicezatcacode and voucher_no: the one with the
            ' highest Id. For example, three rows with Ids 4, 7 and 9 for the same key get rn 3, 2
            ' and 1, so the rows with Ids 4 and 7 are deleted. Deleting through the CTE removes
            ' the rows from pihTable itself.
            strSQL = "
        WITH CTE AS (
            SELECT *,
                   ROW_NUMBER() OVER (
                       PARTITION BY [invoiceTypeid], [invoicezatcacode], [voucher_no]
                       ORDER BY [Id] DESC
                   ) AS rn
            FROM [pihTable]
        )
        DELETE FROM CTE
        WHERE rn > 1;"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' After this change, date holds no time of day; the time column added next keeps the
            ' time separately.
            strSQL = "ALTER TABLE [pihTable] ALTER COLUMN [date] DATE NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            ' Adds all seven columns in one statement; the updates below refer to these columns
            ' and would fail silently if this step had not succeeded first.
            strSQL = "ALTER TABLE pihTable ADD [time] [time](7) NULL,[inv_type] [int] NULL,[sub_total] [decimal](18, 5) NULL,[discount] [decimal](18, 5) NULL,	[tax_amt] [decimal](18, 5) NULL,[net_amt] [decimal](18, 5) NULL, [status] [nvarchar](100) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Copies header figures from Sales_invoice onto pihTable rows with invoicezatcacode
            ' '388' only, matching on voucher_no; rows without a matching invoice keep NULL. If a
            ' voucher_no repeats in Sales_invoice, SQL Server takes one of the matching rows for
            ' each target without raising an error.
            strSQL = "
                UPDATE p
                SET
                    p.[time] = s.[time],
                    p.[inv_type] = s.[invoice_type],
                    p.[sub_total] = s.[sub_total],
                    p.[discount] = s.[discount],
                    p.[tax_amt] = s.[tax_amt],
                    p.[net_amt] = s.[net_amt]
                 
                FROM [pihTable] p
                JOIN [Sales_invoice] s ON p.voucher_no = s.voucher_no where [invoicezatcacode]='388';
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            ' Performs the same backfill for rows with code '381', taking the figures from
            ' Sales_Return.
            strSQL = "
                UPDATE p
                SET
                    p.[time] = s.[time],
                    p.[inv_type] = s.[invoice_type],
                    p.[sub_total] = s.[sub_total],
                    p.[discount] = s.[discount],
                    p.[tax_amt] = s.[tax_amt],
                    p.[net_amt] = s.[net_amt]
            
                FROM [pihTable] p
                JOIN [Sales_Return] s ON p.voucher_no = s.voucher_no where [invoicezatcacode]='381';
                "
            obj_new.CommandText = strSQL

            Try
                ' This step and the Sales_invoice_pos create report a failure to the user; the
                ' others fail silently.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show("Update failed: " & ex.Message)
            End Try

            ' Sets status from clearanceStatus, matching on both voucher_no and invoicezatcacode,
            ' so an invoice and a return sharing a voucher number each get their own status; rows
            ' with no clearance record keep a NULL status.
            strSQL = "
                UPDATE p
                SET
                  
                    p.[status] = s.[clearanceStatus]
                FROM [pihTable] p
                JOIN [reportingClearanceTable] s ON p.voucher_no = s.voucher_no and  p.[invoicezatcacode]= s.[invoicezatcacode];
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Redefines tax_reports on every call with no existence check; ALTER VIEW needs the view to
    ''' exist already, and any error is swallowed by the empty Catch.
    ''' </summary>
    Private Sub change_tax_reports_view_alter()
        ' UNION ALL keeps every row from all four sources without removing duplicates. Column
        ' names come from the first SELECT, so the literal labels in the later branches land under
        ' invoice_mode_EN and invoice_mode_AR. The N prefix keeps the Arabic labels as Unicode.
        strSQL = "ALTER VIEW tax_reports  AS 

            SELECT        [company], [branch], voucher_no, date, time, [sub_total], discount, tax_amt, net_amt, 'Sales' AS invoice_mode_EN, N'مبيعات' AS invoice_mode_AR
        FROM            Sales_invoice
        UNION ALL
        SELECT        [company], [branch], voucher_no, [date], [time], [sub_total], [discount], tax_amt, [net_amt], 'Purchase', N'مشتريات'
        FROM            [purchase_invoice]
        UNION ALL
        SELECT        [company], [branch], voucher_no, [date], [time], [sub_total], [discount], tax_amt, [net_amt], 'Purchase Return', N'مرتجع المشتريات'
        FROM            [purchase_return]
        UNION ALL
        SELECT        [company], [branch], voucher_no, [date], [time], [sub_total], [discount], tax_amt, [net_amt], 'sales Return', N'مرتجع مبيعات'
        FROM            [sales_return]

"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Adds the 'Partially Paid' invoice type once, looking it up by its English name so repeated
    ''' runs add no duplicate.
    ''' </summary>
    Private Sub invoicetypeAdd()
        obj.gettable("SELECT *   FROM [invoice_type] where invoice_type_EN ='Partially Paid'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' The insert has no column list, so its two values must line up with the table's
            ' insertable columns in order: the English name, then the Arabic name.
            obj.execon("INSERT INTO [invoice_type]    VALUES  ('Partially Paid'  ,N'المدفوعة جزئيا')")

        End If
    End Sub

End Class
