' Brings the SQL Server schema up to date by creating each application table that is missing, then
' hands off to two further updater objects. Table_Updation6 copies the session values from
' Class_sharedData, opens objCon through InitializeConnection and calls the per-table routines in
' a fixed sequence. Each routine shown asks INFORMATION_SCHEMA.COLUMNS through obj for the table's
' columns and runs a CREATE TABLE script through the shared command obj_new only when no rows come
' back. cashier_register also adds and backfills a column on an existing table. Every DDL
' statement sits in an empty Try/Catch, so a failure leaves that table as it was and the run
' carries on.
Imports System.Data.SqlClient
Partial Public Class UpdateClass6_create_table
    ''' <summary>
    ''' Helper behind every existence check: the routines call its gettable and then read its dt, so
    ''' they rely on dt holding that query's rows. Its con also supplies the connection string for
    ''' objCon.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Separate connection that carries all DDL sent through obj_new. It is built here from obj's
    ''' connection string and rebuilt by InitializeConnection after Table_Updation6 sets it to
    ''' Nothing.
    ''' </summary>
    Private objCon As New SqlConnection(obj.con.ConnectionString)
    ''' <summary>
    ''' Shared command reused by every table routine; only its CommandText changes between
    ''' statements, so it must be bound to an open objCon before any routine executes it.
    ''' </summary>
    Public obj_new As SqlCommand
    ''' <summary>
    ''' Scratch buffer for the current CREATE TABLE script, overwritten by each routine that needs
    ''' to create a table.
    ''' </summary>
    Dim strSQL As String
    ''' <summary>
    ''' Both follow-up updaters are built with this object but run only at the end of
    ''' Table_Updation6, after every table routine listed there.
    ''' </summary>
    Private Updation7 As New UpdateClass7_insertData()
    Private Updation9 As New UpdateClass9StoreProceedures()

    ''' <summary>
    ''' Can be called repeatedly: it builds, opens or rebinds only what is not yet ready, so a
    ''' second call such as the one in cashier_register changes nothing when the connection is
    ''' already open.
    ''' </summary>
    Public Sub InitializeConnection()
        ' Covers the state left by a finished Table_Updation6, which sets objCon to Nothing; the
        ' connection is rebuilt from obj, and obj is recreated first if it is Nothing.
        If objCon Is Nothing Then
            If obj Is Nothing Then
                obj = New Class1()
            End If
            objCon = New SqlConnection(obj.con.ConnectionString)
        End If
    
        ' Opening an already open SqlConnection throws, hence the state check before Open.
        If objCon.State <> ConnectionState.Open Then
            objCon.Open()
        End If
    
        ' The command outlives the connection: on a later run objCon is a new object, so an
        ' existing command is pointed at it rather than left on the previous connection.
        If obj_new Is Nothing Then
            obj_new = objCon.CreateCommand()
        Else
            obj_new.Connection = objCon
        End If
    End Sub

    Dim shop_type As String
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Entry point. InitializeConnection has to run before the first table routine, and the two
    ''' follow-up updaters run only after every routine in the list.
    ''' </summary>
    Sub Table_Updation6()
        ' Copies the session values into fields before any table work starts.
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        ' Must precede the table routines, since each one sets obj_new.CommandText and executes
        ' it, which needs a command bound to an open connection.
        InitializeConnection()
        account_group()
        account_ledger()
        accounts_type_master()
        barcode_converter()
        barcode_merge()
        barcode_settings()
        barcodeNumberSettings()
        bill_entry()
        branch_profile()
        branchLicense()
        Brand_master()
        buttonSize()
        ' cashier_register runs before FinancialYear() in this list. Its backfill first checks
        ' OBJECT_ID for dbo.FinancialYear, so if that table does not exist yet at this point, the
        ' backfill is skipped for this run.
        cashier_register()
        Category_master()
        cityMaster()
        color_master()
        company_profile()
        complaint_master()
        Computer_settings()
        contra_voucher()
        coulmn_visible_master()
        CountryMaster()
        customer_advance()
        delivery_channel_master()
        device_settings()
        document_master()
        create_document_master()
        employee_department_master()
        employee_designation_master()
        employee_working_location_master()
        employee_leaveTypes_master()
        employee_master()
        employee_attendance()
        employee_leave()
        employee_loan()
        employee_salary_slip()
        expense_advance_entry()
        FinancialYear()
        FinancialYear_ClosingColumns()
        financial_year_closing_voucher()
        FinancialYearClosingLog()
        footer_contract()
        footer_quotation()
        form_colors()
        hold_transaction_modifier()
        Interface_theme()
        Inv_QR_code()
        Inv_QR_code_temp()
        Inv_return_QR_code()
        invoice_footer()
        invoice_type()
        invoicePrintFields()
        invoice_Font_Settings()
        InvoiceSettings()
        invoice_additional_Data()
        Item_group_master()
        item_master()
        item_menu()
        Item_modifier_group_master()
        Item_modifier_master()
        Item_temp_data()
        journal_voucher()
        openingBalance_entry()
        KOT_ExtraFields()
        KOT_transaction_modifier()
        location_master()
        nature_of_group()
        pagefooter()
        Partners_capital_agreement()
        Partners_capital_ledger()
        Partners_capital_ledger_log()
        Partners_profit_ledger()
        passenger_master()
        payment_type()
        payment_terms()
        payments_voucher()
        pihTable()
        price()
        printer_settings()
        printing_preferances()
        printing_preferances_pos()
        Product_expire_records()
        Product_images()
        product_items()
        Product_master()
        Product_master_history()
        Profit_taking()
        project_items()
        promotions()
        Purchase_payment_detail()
        Purchase_Return_payment_detail()
        purchase_return_QR_code()
        quotation_images()
        receipt_voucher()
        received_item_master()
        Registration()
        reportingClearanceTable()
        return_password()
        reward_point_master()
        route_master()
        Sales_invoice_FoodCourt_ExtraFields()
        Sales_late_billing()
        Sales_late_billing_transaction()
        Sales_payment_detail()
        Sales_Return_payment_detail()
        Sales_return_transaction_modifier()
        Sales_transaction_modifier()
        sales_travel_agency()
        screen_license()
        security_master()
        service_center()
        services_front_desk()
        settings()
        shiftSchedule()
        size_master()
        SMS_Settings()
        staff_master()
        staff_pay_slip()
        staff_pay_roll_deduct_settings()
        stateMaster()
        stock_account()
        Stock_Maintanance()
        stock_tranfer_invoice()
        stock_tranfer_transaction()
        Sub_Category_master()
        table_master()
        tax_Exemption()
        tax_master()
        token_master()
        transactionVoucher()
        unit_master()
        update_cloude_number()
        update_details()
        user_master()
        vehicle_master()
        vehicle_sales_Return_transaction()
        vehicle_sales_transaction()
        voucher_type_master()
        voucherSettings()
        warehouse_master()
        Warehouse_stock()
        Warehouse_stock_return()
        work_schedule()
        zatca_settings()
        zatcaIntegration()
        CreateVoucherTables()
        CreateVoucherTransactionTables()
        alter_VoucherTransaction_table()

        TermsAndConditions()
        journal_entry()

        product_master_quick_search()

        STOCK()
        stock_rpt()
        profit()

        Client_ledger_account()
        account_group_view()
        account_ledger_view()
        bankDetail_view()
        client_details_view()
        Company_details_view()
        day_book()
        journal_entry_master_view()
        journal_entry_view()
        tax_reports()
        transaction_report()
        TrialBalance_view()
        branch_master()
        customer_master()
        Supplier_Master()
        invoice_no_master()
        stock_transfer_invoice()
        stock_transfer_transaction()
        Category_master_code()
        vat_apply()
        product_master_purchase()
        product_master_view_all()
        ITEM_STOCK_STATUS()
        goods_transfer()
        Computer_settings_reciept_printer()

        voucher_invoice_view()
        voucher_payment_details()
        voucher_QRcode_view()
        voucher_transaction_view()
        cash_in_hand_view()
        stock_account_view()
        item_expire_view()
        item_exipre_view_search()
        product_master_view()
        account_process_invoice_numbers()
        account_process_sales_invoice()
        account_process_purchase_invoice()

        ' Runs after all the routines above, so any table they created already exists when these
        ' updaters start.
        Updation7.Table_Updation7()
        Updation9.Table_Updation9()

        ' Closes and drops the DDL connection; the next InitializeConnection call sees Nothing and
        ' builds a fresh one, while obj_new is kept and rebound to it.
        objCon.Close()
        objCon = Nothing

    End Sub

    ''' <summary>
    ''' Pattern shared by the plain table routines: one existence query, then a create only when it
    ''' returns no rows. An existing table is left unchanged even if its columns differ from the
    ''' script.
    ''' </summary>
    Sub account_group()


        ' INFORMATION_SCHEMA.COLUMNS yields one row per column, so any row means a table or view
        ' of this name exists. The filter has no schema name, so a match in any schema counts.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'account_group'")

        ' Empty branch: nothing is done when the table already exists.
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Id is IDENTITY(1,1), so the first row gets 1 and the next 2. No primary key is
            ' declared, so the database enforces no uniqueness rule on Id.
            strSQL = "
CREATE TABLE [dbo].[account_group](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[account_group_name] [nvarchar](200) NULL,
	[account_group_name_ar] [nvarchar](200) NULL,
	[alias] [nvarchar](200) NULL,
	[parent_group] [int] NULL,
	[nature_of_group] [int] NULL,
	[recordType] [nvarchar](100) NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL
) ON [PRIMARY]
                         "

            ' Reuses the shared command, whose connection was bound by InitializeConnection.
            obj_new.CommandText = strSQL

            ' Any error is discarded. A failed create leaves the table absent, so the check finds
            ' no rows on the next run and the create is tried again.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If
    End Sub
    Sub account_ledger()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'account_ledger'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[account_ledger](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[ledger_name] [nvarchar](200) NULL,
	[ledger_name_ar] [nvarchar](200) NULL,
	[alias] [nvarchar](200) NULL,
	[parent_group] [int] NULL,
	[tax_no] [nvarchar](100) NULL,
	[cr_no] [nvarchar](100) NULL,
	[license_no] [nvarchar](100) NULL,
	[Lan_no] [nvarchar](50) NULL,
	[Mob_no] [nvarchar](50) NULL,
	[country] [int] NULL,
	[state] [int] NULL,
	[cityName] [int] NULL,
	[StreetName] [nvarchar](100) NULL,
	[Additional_StreetName] [nvarchar](100) NULL,
	[building_no] [nvarchar](100) NULL,
	[PlotIdentification] [nvarchar](100) NULL,
	[CitySubdivisionName] [nvarchar](100) NULL,
	[pincode] [nvarchar](100) NULL,
	[district] [nvarchar](100) NULL,
	[email] [nvarchar](100) NULL,
	[back_ac_number] [nvarchar](100) NULL,
	[bank_ac_holder_name] [nvarchar](100) NULL,
	[bank_name] [nvarchar](100) NULL,
	[ibanNumber] [nvarchar](100) NULL,
	[bank_branch] [nvarchar](100) NULL,
	[recordType] [nvarchar](100) NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
	[status] [int] NULL,
	[district_ar] [nvarchar](100) NULL,
	[StreetName_ar] [nvarchar](100) NULL,
	[Additional_StreetName_ar] [nvarchar](100) NULL,
	[SWIFTBIC] [nvarchar](50) NULL
) ON [PRIMARY]
                         "

            obj_new.CommandText = strSQL

            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If
    End Sub
    Sub accounts_type_master()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'accounts_type_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' id has no IDENTITY, so rows must be inserted with an explicit id. The clustered
            ' primary key rejects a duplicate, and IGNORE_DUP_KEY = OFF makes that an error rather
            ' than a silently skipped row.
            strSQL = "
CREATE TABLE [dbo].[accounts_type_master](
	[id] [int] NOT NULL,
	[accounts_type_EN] [nvarchar](100) NULL,
	[accounts_type_AR] [nvarchar](100) NULL,
 CONSTRAINT [PK_accounts_type_master] PRIMARY KEY CLUSTERED 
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
    Sub barcode_converter()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'barcode_converter'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' serial is generated by IDENTITY(1,1) and is also the clustered key, so each row gets
            ' the next number without the caller supplying it.
            strSQL = "
CREATE TABLE [dbo].[barcode_converter](
	[serial] [int] IDENTITY(1,1) NOT NULL,
	[old_barcode] [nvarchar](50) NULL,
	[new_barcode] [nvarchar](50) NULL,
 CONSTRAINT [PK_barcode_converter] PRIMARY KEY CLUSTERED 
(
	[serial] ASC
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
    Sub barcode_merge()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'barcode_merge'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[barcode_merge](
	[serial_no] [int] IDENTITY(1,1) NOT NULL,
	[old_barcode] [nvarchar](50) NULL,
	[Product_name] [nvarchar](200) NULL,
	[new_barcode] [nvarchar](50) NULL,
 CONSTRAINT [PK_barcode_merge] PRIMARY KEY CLUSTERED 
(
	[serial_no] ASC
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
    Sub barcode_settings()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'barcode_settings'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' Keyed by the text column fields, so each field name can hold only one settings row;
            ' a second insert with the same name fails.
            strSQL = "
CREATE TABLE [dbo].[barcode_settings](
	[fields] [nvarchar](50) NOT NULL,
	[english_location] [decimal](5, 2) NULL,
	[arabic_location] [decimal](5, 2) NULL,
	[english_fonts] [decimal](5, 2) NULL,
	[arabic_fonts] [decimal](5, 2) NULL,
	[lebel_size] [nvarchar](20) NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL,
 CONSTRAINT [PK_barcode_settings] PRIMARY KEY CLUSTERED 
(
	[fields] ASC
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
    Sub barcodeNumberSettings()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'barcodeNumberSettings'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' No key or identity column, so nothing stops several rows for the same company and
            ' branch.
            strSQL = "
CREATE TABLE [dbo].[barcodeNumberSettings](
	[company] [int] NULL,
	[branch] [int] NULL,
	[barcodeAbbreviation] [nvarchar](50) NULL,
	[barcodeNumberStart] [int] NULL,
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
    Sub bill_entry()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'bill_entry'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' trx_no is a supplied key, not generated, so whoever inserts must choose a number
            ' that is not already used.
            strSQL = "
CREATE TABLE [dbo].[bill_entry](
	[trx_no] [int] NOT NULL,
	[Date] [smalldatetime] NULL,
	[supplier_name] [int] NULL,
	[Amount] [decimal](18, 2) NULL,
	[mode] [nvarchar](50) NULL,
	[Purchase_no] [nvarchar](10) NULL,
	[disc_amt] [decimal](18, 2) NULL,
	[vat_amt] [decimal](18, 2) NULL,
	[net_amt] [decimal](18, 2) NULL,
 CONSTRAINT [PK_bill_entry] PRIMARY KEY CLUSTERED 
(
	[trx_no] ASC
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
    Sub branch_profile()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'branch_profile'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' The image column logo is large-object data; TEXTIMAGE_ON [PRIMARY] places that data
            ' on the same filegroup as the rows.
            strSQL = "
CREATE TABLE [dbo].[branch_profile](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[branch_name_EN] [nvarchar](100) NULL,
	[branch_name_AR] [nvarchar](100) NULL,
	[company_name] [int] NULL,
	[General_EN] [nvarchar](100) NULL,
	[General_AR] [nvarchar](100) NULL,
	[country] [int] NULL,
	[state] [int] NULL,
	[cityName] [int] NULL,
	[district] [nvarchar](100) NULL,
	[district_ar] [nvarchar](100) NULL,
	[StreetName] [nvarchar](100) NULL,
	[StreetName_ar] [nvarchar](100) NULL,
	[Additional_StreetName] [nvarchar](100) NULL,
	[Additional_StreetName_ar] [nvarchar](100) NULL,
	[CitySubdivisionName] [nvarchar](100) NULL,
	[CitySubdivisionName_ar] [nvarchar](100) NULL,
	[building_no] [nvarchar](100) NULL,
	[PlotIdentification] [nvarchar](100) NULL,
	[pincode] [nvarchar](100) NULL,
	[tax_no] [nvarchar](100) NULL,
	[CR_no] [nvarchar](100) NULL,
	[license_no] [nvarchar](100) NULL,
	[Mob_no] [nvarchar](50) NULL,
	[Lan_no] [nvarchar](50) NULL,
	[email] [nvarchar](100) NULL,
	[logo] [image] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "

            obj_new.CommandText = strSQL

            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If
    End Sub
    Sub branchLicense()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'branchLicense'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[branchLicense](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[start_date] [date] NULL,
	[end_date] [date] NULL,
	[branch_name] [int] NULL,
	[company_name] [int] NULL,
	[status] [int] NULL,
	[validity] [nvarchar](100) NULL,
	[license] [nvarchar](100) NULL,
	[username] [int] NULL,
	[editDate] [datetime] NULL,
	[Date] [date] NULL,
	[SoftwareId] [int] NULL,
	[mb_sl] [nvarchar](150) NULL
) ON [PRIMARY]
                         "

            obj_new.CommandText = strSQL

            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If
    End Sub
    Sub Brand_master()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Brand_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' id has neither IDENTITY nor a key here, so the database itself accepts duplicate or
            ' missing ids.
            strSQL = "
CREATE TABLE [dbo].[Brand_master](
	[id] [int] NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[brand_nameEN] [nvarchar](100) NULL,
	[brand_nameAR] [nvarchar](100) NULL,
	[status] [int] NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL
) ON [PRIMARY]
                         "

            obj_new.CommandText = strSQL

            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If
    End Sub
    Sub buttonSize()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'buttonSize'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' No key, and buttonType is nullable, so the same button type can appear in many rows.
            strSQL = "
CREATE TABLE [dbo].[buttonSize](
	[buttonType] [nvarchar](50) NULL,
	[hieght] [decimal](5, 2) NULL,
	[width] [decimal](5, 2) NULL,
	[radius] [decimal](5, 2) NULL,
	[backcolor] [nvarchar](50) NULL,
	[fontcolor] [nvarchar](50) NULL,
	[font] [nvarchar](50) NULL,
	[fontsize] [nvarchar](50) NULL,
	[font_style] [nvarchar](50) NULL,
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
    Sub cashier_register()

        ' Called again here; because it skips whatever is already open and bound, it is harmless
        ' after the call in Table_Updation6.
        InitializeConnection()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'cashier_register'")

        ' For an existing table, the routine migrates it in place instead of creating it.
        If obj.dt.Rows.Count > 0 Then
            ' Both statements share one Try, so if the ALTER throws, the backfill is not attempted
            ' on this run.
            Try
                ' COL_LENGTH returns NULL only when the column is absent, so the ALTER runs once
                ' and later runs skip it.
                obj_new.CommandText = "IF COL_LENGTH('dbo.cashier_register', 'financial_year') IS NULL ALTER TABLE [dbo].[cashier_register] ADD [financial_year] [int] NULL;"
                obj_new.ExecuteNonQuery()
                ' For each row still missing financial_year, OUTER APPLY picks the FinancialYear
                ' row whose start_date to end_date range holds openingDate. It prefers
                ' current_year = 1, then the highest id. If years 3 and 4 both cover the date and
                ' only 3 has current_year 1, the row gets 3; if neither is current, it gets 4.
                ' Rows with no covering year stay NULL, and rows already set are never touched.
                obj_new.CommandText = "
IF COL_LENGTH('dbo.cashier_register', 'financial_year') IS NOT NULL AND OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL
    UPDATE cr
    SET cr.[financial_year] = fy.[id]
    FROM [dbo].[cashier_register] cr
    OUTER APPLY (
        SELECT TOP 1 [id]
        FROM [dbo].[FinancialYear]
        WHERE cr.[openingDate] BETWEEN [start_date] AND [end_date]
        ORDER BY ISNULL([current_year], 0) DESC, [id] DESC
    ) fy
    WHERE cr.[financial_year] IS NULL AND fy.[id] IS NOT NULL;"
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        Else
            ' The fresh-install script already includes financial_year, so a newly created table
            ' needs neither the ALTER nor the backfill.
            strSQL = "
CREATE TABLE [dbo].[cashier_register](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[openingDate] [date] NULL,
	[openingTime] [time](7) NULL,
	[openingDateHijri] [date] NULL,
	[openingBalance] [decimal](18, 2) NULL,
	[closingDate] [date] NULL,
	[closingTime] [time](7) NULL,
	[closingDateHijri] [date] NULL,
	[closingBalance] [decimal](18, 2) NULL,
	[cash_in_counter] [decimal](18, 2) NULL,
	[total_cash_sales] [decimal](18, 2) NULL,
	[total_bank_sales] [decimal](18, 2) NULL,
	[total_credit_sales] [decimal](18, 2) NULL,
	[total_cash_sales_return] [decimal](18, 2) NULL,
	[totalAmount] [decimal](18, 2) NULL,
	[differenceAmount] [decimal](18, 2) NULL,
	[numberofsalesInvoice] [nvarchar](100) NULL,
	[numberofsalesReturnInvoice] [nvarchar](100) NULL,
	[username] [int] NULL,
	[entryDate] [datetime] NULL,
	[total_online_sales] [decimal](18, 2) NULL,
	[total_sales] [decimal](18, 2) NULL,
	[financial_year] [int] NULL
) ON [PRIMARY]
                         "

            obj_new.CommandText = strSQL

            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If
    End Sub
    Sub Category_master()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Category_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' Category ids are supplied by the inserting code, and the clustered key makes each id
            ' unique.
            strSQL = "
CREATE TABLE [dbo].[Category_master](
	[id] [int] NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[category_nameEN] [nvarchar](100) NULL,
	[category_nameAR] [nvarchar](100) NULL,
	[vat_cgst_tax_id] [int] NULL,
	[sgst_tax_id] [int] NULL,
	[igst_tax_id] [int] NULL,
	[cess_tax_id] [int] NULL,
	[status] [int] NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
 CONSTRAINT [PK_Category_master] PRIMARY KEY CLUSTERED 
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
    Sub cityMaster()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'cityMaster'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[cityMaster](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[cityName] [nvarchar](100) NULL,
	[cityName_ar] [nvarchar](100) NULL,
	[state] [int] NULL,
	[company] [int] NULL
) ON [PRIMARY]
                         "
            ' Unlike the other routines, this one builds a command when obj_new is Nothing,
            ' opening objCon first if needed. It still expects objCon itself to be set.
            If obj_new Is Nothing Then
                If objCon.State <> ConnectionState.Open Then
                    objCon.Open()
                End If
    
                obj_new = objCon.CreateCommand()
            End If

            obj_new.CommandText = strSQL

            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If
    End Sub
    Sub color_master()


        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'color_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' Identity Id without a key, and color_name has no uniqueness rule, so the same color
            ' can be stored twice.
            strSQL = "
CREATE TABLE [dbo].[color_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[color_name] [nvarchar](50) NULL,
	[status] [int] NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL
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
