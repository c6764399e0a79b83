' Brings the database schema up to date for vouchers, warehouses, vehicle sales, ZATCA settings
' and employee masters. It checks INFORMATION_SCHEMA and creates each missing table, or adds
' columns to existing tables that lack them. Most methods follow one pattern: a query through
' obj.gettable, a branch on obj.dt.Rows.Count, then DDL text placed in the shared strSQL and run
' through the shared command obj_new. Errors from ExecuteNonQuery are caught and dropped, so a
' repeated run simply skips or absorbs work already done. Only the two voucher-table builders
' create obj_new when it is Nothing, and only the employee methods call InitializeConnection; the
' rest rely on obj_new already being set.
Imports System.Data.SqlClient
Partial Public Class UpdateClass6_create_table


    ''' <summary>
    ''' Creates vehicle_sales_transaction with its full column set. On a table that already exists,
    ''' it adds the three odometer and next-change columns in one ALTER.
    ''' </summary>
    Public Sub vehicle_sales_transaction()


        ' The code reads any returned row as proof that the table exists, because every table has
        ' at least one column row. The name is matched without a schema filter.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'vehicle_sales_transaction' ")

        If obj.dt.Rows.Count > 0 Then

            ' odometer_reading acts as the marker for all three newer columns. If it is present,
            ' nothing is added. If it is absent, all three are added in one statement, which fails
            ' as a whole if any one of them already exists.
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'vehicle_sales_transaction' and COLUMN_NAME ='odometer_reading'")

            If obj.dt.Rows.Count > 0 Then

            Else
                strSQL = "ALTER TABLE vehicle_sales_transaction ADD [odometer_reading] [nvarchar](100) NULL,[next_change_km] [nvarchar](100) NULL,[next_change_date] [datetime] NULL"

                ' CommandText is set outside the Try, so obj_new must already exist when this
                ' method runs. Only failures from ExecuteNonQuery are absorbed.
                obj_new.CommandText = strSQL
                Try
                    ' An error here, such as a duplicate column name, is caught and dropped, and
                    ' the method still returns normally.
                    obj_new.ExecuteNonQuery()

                Catch ex As Exception
                End Try

            End If

        Else


            ' A new table gets the original columns plus the three odometer columns directly, so
            ' it ends up with the same shape as an upgraded older table.
            strSQL = "
CREATE TABLE [dbo].[vehicle_sales_transaction](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[voucher_no] [nvarchar](50) NULL,
	[vehicleId] [int] NULL,
	[username] [int] NULL,
	[date] [datetime] NULL,
	[status] [int] NULL,
	[odometer_reading] [nvarchar](100) NULL,
	[next_change_km] [nvarchar](100) NULL,
	[next_change_date] [datetime] NULL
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
    ''' Creates voucher_type_master only when INFORMATION_SCHEMA reports no columns for it. An
    ''' existing table is left as it is, with no check of its individual columns.
    ''' </summary>
    Public Sub voucher_type_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'voucher_type_master'")

        If obj.dt.Rows.Count > 0 Then


        Else
            ' Id is IDENTITY(1,1), so the first row inserted gets 1 and inserts must not supply
            ' it. No primary key constraint is declared on it.
            strSQL = "
CREATE TABLE [dbo].[voucher_type_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_name] [nvarchar](200) NULL,
	[voucher_name_ar] [nvarchar](200) NULL,
	[voucher_model] [int] NULL,
	[voucher_number_method] [nvarchar](100) NULL,
	[voucher_no_start] [int] NULL,
	[voucher_prefix] [nvarchar](100) NULL,
	[recordType] [nvarchar](100) NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
	[status] [int] NULL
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
    ''' Follows the same create-if-absent pattern as voucher_type_master. An existing
    ''' voucherSettings table is never altered here.
    ''' </summary>
    Public Sub voucherSettings()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'voucherSettings'")

        If obj.dt.Rows.Count > 0 Then


        Else
            strSQL = "
CREATE TABLE [dbo].[voucherSettings](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucherType] [int] NULL,
	[productSearchBy] [nvarchar](50) NULL,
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

    ''' <summary>
    ''' Creates warehouse_master when it is absent and leaves an existing table untouched.
    ''' </summary>
    Public Sub warehouse_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'warehouse_master'")

        If obj.dt.Rows.Count > 0 Then


        Else
            ' ID is the clustered primary key but not an identity, so each insert must supply its
            ' own unique ID; inserting ID 3 twice fails on PK_warehouse_master. The phone numbers
            ' are stored as int.
            strSQL = "
CREATE TABLE [dbo].[warehouse_master](
	[ID] [int] NOT NULL,
	[warehouseEN] [nvarchar](50) NULL,
	[warehouseAR] [nvarchar](200) NULL,
	[location] [nvarchar](200) NULL,
	[telno] [int] NULL,
	[mobilno] [int] NULL,
	[status] [int] NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL,
 CONSTRAINT [PK_warehouse_master] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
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

    ''' <summary>
    ''' Creates Warehouse_stock when no column of that name is found.
    ''' </summary>
    Public Sub Warehouse_stock()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Warehouse_stock'")

        If obj.dt.Rows.Count > 0 Then


        Else
            ' The key is the pair (Transaction_no, barcode). For example, (101,'A') followed by
            ' (101,'B') succeeds, but a second (101,'A') is rejected. From_warehouse is int, while
            ' To_warehouse and To_branch are nvarchar(10).
            strSQL = "
CREATE TABLE [dbo].[Warehouse_stock](
	[Transaction_no] [int] NOT NULL,
	[barcode] [varchar](100) NOT NULL,
	[batch_no] [varchar](100) NULL,
	[date] [smalldatetime] NULL,
	[UM] [nvarchar](50) NULL,
	[Qty] [numeric](18, 2) NULL,
	[Reference] [nvarchar](50) NULL,
	[From_warehouse] [int] NULL,
	[To_warehouse] [nvarchar](10) NULL,
	[To_branch] [nvarchar](10) NULL,
	[username] [int] NULL,
	[status] [nvarchar](20) NULL,
	[Customer] [nvarchar](10) NULL,
	[Received_by] [nvarchar](100) NULL,
 CONSTRAINT [PK_Warehouse_stock] PRIMARY KEY CLUSTERED 
(
	[Transaction_no] ASC,
	[barcode] ASC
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

    ''' <summary>
    ''' Creates Warehouse_stock_return with the same layout and composite key as Warehouse_stock,
    ''' under its own constraint name.
    ''' </summary>
    Public Sub Warehouse_stock_return()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Warehouse_stock_return'")

        If obj.dt.Rows.Count > 0 Then


        Else
            ' Unlike Warehouse_stock, username here is nvarchar(100) rather than int, and the
            ' column order differs. Code that copies rows between the two tables has to map
            ' columns by name and type.
            strSQL = "
CREATE TABLE [dbo].[Warehouse_stock_return](
	[Transaction_no] [int] NOT NULL,
	[barcode] [varchar](100) NOT NULL,
	[batch_no] [varchar](100) NULL,
	[date] [smalldatetime] NULL,
	[UM] [nvarchar](50) NULL,
	[Qty] [numeric](18, 2) NULL,
	[Reference] [nvarchar](50) NULL,
	[From_warehouse] [int] NULL,
	[To_branch] [nvarchar](10) NULL,
	[Customer] [nvarchar](10) NULL,
	[To_warehouse] [nvarchar](10) NULL,
	[username] [nvarchar](100) NULL,
	[status] [nvarchar](20) NULL,
	[Received_by] [nvarchar](100) NULL,
 CONSTRAINT [PK_Warehouse_stock_return] PRIMARY KEY CLUSTERED 
(
	[Transaction_no] ASC,
	[barcode] ASC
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

    ''' <summary>
    ''' Creates work_schedule when it is absent.
    ''' </summary>
    Public Sub work_schedule()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'work_schedule'")

        If obj.dt.Rows.Count > 0 Then


        Else
            ' The table has no identity column or key, so duplicate rows are allowed. duty_start
            ' and duty_end are nvarchar(20), so shift times are kept as text rather than time
            ' values.
            strSQL = "
CREATE TABLE [dbo].[work_schedule](
	[duty_start] [nvarchar](20) NULL,
	[duty_end] [nvarchar](20) NULL,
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
    ''' <summary>
    ''' Creates zatca_settings when it is absent and leaves an existing table unchanged.
    ''' </summary>
    Public Sub zatca_settings()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'zatca_settings'")

        If obj.dt.Rows.Count > 0 Then


        Else
            ' submitStartDate is a date column, while editdate is a datetime. uploadIntervel is a
            ' plain int with no declared unit.
            strSQL = "
CREATE TABLE [dbo].[zatca_settings](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[submittype] [nvarchar](50) NULL,
	[submitStartDate] [date] NULL,
	[username] [int] NULL,
	[editdate] [datetime] NULL,
	[productNamelanguage] [nvarchar](50) NULL,
	[uploadIntervel] [int] NULL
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
    ''' Creates zatcaIntegration when it is absent.
    ''' </summary>
    Public Sub zatcaIntegration()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'zatcaIntegration'")

        If obj.dt.Rows.Count > 0 Then


        Else
            ' Every descriptive field, including username and date, is nvarchar. The date is
            ' therefore stored as text and sorts as a string, not as a date value.
            strSQL = "
CREATE TABLE [dbo].[zatcaIntegration](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[integrationstatus] [int] NULL,
	[integrationType] [nvarchar](50) NULL,
	[organizationName] [nvarchar](200) NULL,
	[tin] [nvarchar](100) NULL,
	[commonName] [nvarchar](100) NULL,
	[state] [nvarchar](100) NULL,
	[StreetName] [nvarchar](100) NULL,
	[email] [nvarchar](100) NULL,
	[businessCategory] [nvarchar](100) NULL,
	[invoiceType] [nvarchar](100) NULL,
	[otp] [nvarchar](100) NULL,
	[username] [nvarchar](100) NULL,
	[date] [nvarchar](100) NULL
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
    ''' Makes sure each voucher header table in the list exists. A missing table is created with the
    ''' full header column set; an existing table only has narration added when it lacks it. Each
    ''' table is handled in one T-SQL batch, so the existence test and the DDL run together on the
    ''' server.
    ''' </summary>
    Public Sub CreateVoucherTables()
        ' Ensure obj_new and objCon are initialized properly
        If obj_new Is Nothing Then
            ' The connection is opened before the command is created, so that the ExecuteNonQuery
            ' calls below run on an open connection.
            If objCon.State <> ConnectionState.Open Then
                objCon.Open() ' Ensure the connection is open
            End If
            ' The new command is stored in the shared obj_new field, so later methods in this
            ' class reuse it.
            obj_new = objCon.CreateCommand() ' Create a new SqlCommand if obj_new is not set
        End If

        ' Create the tables with an additional narration field
        Dim tableNames() As String = {
        "Sales_invoice", "Edited_Sales_invoice", "holded_invoice", "holded_Sales_invoice", "Sales_Return",
        "Edited_Sales_Return", "purchase_invoice", "Edited_purchase_invoice", "purchase_return",
        "Edited_purchase_return", "Quotation_invoice", "Sales_order_invoice", "purchase_order_invoice",
        "Contract_invoice", "Delivery_Challan_invoice", "opening_stock", "damage_invoice",
        "deleted_invoice", "deleted_Sales_invoice", "deleted_purchase_invoice", "KOT_invoice",
        "Sales_invoice_pos", "order_Sales_invoice_pos"
    }

        ' Each table name gets its own batch and its own Try. A failure on one table does not stop
        ' the remaining names.
        For Each tableName As String In tableNames
            ' SQL query to create a table with narration field if it doesn't exist
            strSQL = "
        IF NOT EXISTS (
            SELECT 1
            FROM INFORMATION_SCHEMA.TABLES
            WHERE TABLE_NAME = '" & tableName & "'
        )
        BEGIN
            CREATE TABLE [" & tableName & "](
                [Id] [int] IDENTITY(1,1) NOT NULL,
                [company] [int] NULL,
                [branch] [int] NULL,
                [voucher_no] [nvarchar](50) NULL,
                [invoice_type] [int] NULL,
                [client] [int] NULL,
                [walk_in_client] [nvarchar](max) NULL,
                [date] [date] NULL,
                [time] [time](7) NULL,
                [taxable_amt] [decimal](18,5) NULL,
                [nontaxable_amt] [decimal](18,5) NULL,
                [sub_total] [decimal](18,5) NULL,
                [discount] [decimal](18,5) NULL,
                [taxable_disc_amt] [decimal](18,5) NULL,
                [gross_amt] [decimal](18,5) NULL,
                [vat_cgst_amount] [decimal](18,5) NULL,
                [sgst_amount] [decimal](18,5) NULL,
                [igst_amount] [decimal](18,5) NULL,
                [cess_amount] [decimal](18,5) NULL,
                [net_amt] [decimal](18,5) NULL,
                [Return_amt] [decimal](18,5) NULL,
                [freight_amt] [decimal](18,5) NULL,
                [discountFromNet] [decimal](18,5) NULL,
                [rounding_off] [decimal](18,5) NULL,
                [Net_payable] [decimal](18,5) NULL,
                [Paid_amt] [decimal](18,5) NULL,
                [Bal_amt] [decimal](18,5) NULL,
                [advance_amt] [decimal](18,2) NULL,
                [client_balanace] [decimal](18,2) NULL,
                [originalInvoice_no] [nvarchar](50) NULL,
                [return_trx_no] [nvarchar](50) NULL,
                [quotation_no] [nvarchar](50) NULL,
                [contract_no] [nvarchar](50) NULL,
                [order_no] [nvarchar](50) NULL,
                [refer_no] [nvarchar](50) NULL,
                [dueOrderdate] [nvarchar](50) NULL,
                [amount_in_words] [nvarchar](300) NULL,
                [service_ticket_no] [nvarchar](50) NULL,
                [service_item_no] [nvarchar](50) NULL,
                [aditional_terms] [text] NULL,
                [Hijri_date] [nvarchar](50) NULL,
                [financial_year] [int] NULL,
                [username] [int] NULL,
                [entryDate] [datetime] NULL,
                [editDate] [datetime] NULL,
                [paymentTerms] [int] NULL,
                [amount_received] [decimal](18, 2) NULL,
                [change_return] [decimal](18, 2) NULL,
                [voucher_type_id] [int] NULL,
                [narration] [nvarchar](max) NULL
            ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
        END
        ELSE
        BEGIN
            IF NOT EXISTS (
                SELECT 1
                FROM INFORMATION_SCHEMA.COLUMNS
                WHERE TABLE_NAME = '" & tableName & "' AND COLUMN_NAME = 'narration'
            )
            BEGIN
                ALTER TABLE [" & tableName & "] ADD [narration] [nvarchar](max) NULL;
            END
        END"

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next
    End Sub


    ''' <summary>
    ''' Makes sure each voucher line table in the list exists. For a table that already exists, it
    ''' adds company, branch, invoice_no_id and voucher_type_id if they are missing.
    ''' </summary>
    Public Sub CreateVoucherTransactionTables()
        ' Ensure obj_new and objCon are initialized properly
        If obj_new Is Nothing Then
            If objCon.State <> ConnectionState.Open Then
                objCon.Open() ' Ensure the connection is open
            End If
            ' Uses the same lazy setup as CreateVoucherTables, so either builder can be the first
            ' to run.
            obj_new = objCon.CreateCommand() ' Create a new SqlCommand if obj_new is not set
        End If

        ' Create the tables if they don't exist
        Dim tableNames() As String = {"Sales_transaction", "Edited_Sales_transaction", "holded_transaction", "Sales_transaction_return", "Edited_Sales_transaction_return", "purchase_transaction", "Edited_purchase_transaction", "purchase_transaction_return", "Edited_purchase_transaction_return", "quotation_transaction", "Sales_order_transaction", "purchase_order_transaction", "Contract_transaction", "Delivery_Challan_transaction", "opening_stock_transaction", "damage_transaction", "deleted_transaction", "KOT_transaction"}

        ' Each table runs in its own batch and its own Try, so one failure leaves the other tables
        ' unaffected.
        For Each tableName As String In tableNames
            ' SQL query to create a table if it doesn't exist
            strSQL = "
        IF NOT EXISTS (
            SELECT 1
            FROM INFORMATION_SCHEMA.TABLES
            WHERE TABLE_NAME = '" & tableName & "'
        )
        BEGIN
            CREATE TABLE [" & tableName & "](
                [Id] [int] IDENTITY(1,1) NOT NULL,
                [company] [int] NULL,
                [branch] [int] NULL,
                [voucher_no] [nvarchar](50) NULL,
                [invoice_no_id] [int] NULL,
	            [itemid] [int] NULL,
	            [exp_date] [nvarchar](50) NULL,
	            [batch_no] [nvarchar](500) NULL,
	            [um] [nvarchar](50) NULL,
	            [qty] [numeric](18, 5) NULL,
	            [price] [decimal](18, 5) NULL,
	            [disc_type] [varchar](50) NULL,
	            [item_discount][decimal](18, 5) NULL,
	            [amount] [decimal](18, 5) NULL,
	            [vat_cgst_rate] [decimal](18, 5) NULL,
	            [vat_cgst_amount] [decimal](18, 5) NULL,

	            [sgst_rate] [decimal](18, 5) NULL,
	            [sgst_amount] [decimal](18, 5) NULL,
	            [igst_rate] [decimal](18, 5) NULL,
	            [igst_amount] [decimal](18, 5) NULL,
	            [cess_rate] [decimal](18, 5) NULL,
	            [cess_amount] [decimal](18, 5) NULL,

	            [Item_total] [decimal](18, 5) NULL,
	            [warehouse] [int] NULL,
	            [status] [nvarchar](20) NULL,
	            [sl_no] [int] NULL,
	            [financial_year] [int] NULL,
	            [size] [nvarchar](20) NULL,
	            [color] [nvarchar](50) NULL,
	            [voucher_type_id] [int] NULL
              
            ) ON [PRIMARY]
        END
        ELSE
        BEGIN
            IF NOT EXISTS (
                SELECT 1
                FROM INFORMATION_SCHEMA.COLUMNS
                WHERE TABLE_NAME = '" & tableName & "' AND COLUMN_NAME = 'company'
            )
            BEGIN
                ALTER TABLE [" & tableName & "] ADD [company] [int] NULL
            END

            IF NOT EXISTS (
                SELECT 1
                FROM INFORMATION_SCHEMA.COLUMNS
                WHERE TABLE_NAME = '" & tableName & "' AND COLUMN_NAME = 'branch'
            )
            BEGIN
                ALTER TABLE [" & tableName & "] ADD [branch] [int] NULL
            END

            IF NOT EXISTS (
                SELECT 1
                FROM INFORMATION_SCHEMA.COLUMNS
                WHERE TABLE_NAME = '" & tableName & "' AND COLUMN_NAME = 'invoice_no_id'
            )
            BEGIN
                ALTER TABLE [" & tableName & "] ADD [invoice_no_id] [int] NULL
            END

            IF NOT EXISTS (
                SELECT 1
                FROM INFORMATION_SCHEMA.COLUMNS
                WHERE TABLE_NAME = '" & tableName & "' AND COLUMN_NAME = 'voucher_type_id'
            )
            BEGIN
                ALTER TABLE [" & tableName & "] ADD [voucher_type_id] [int] NULL
            END
        END"

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Adds audit columns to three voucher tables without checking for them first, so it depends on
    ''' the Catch when a column or table is already in a state that makes the ALTER fail. obj_new is
    ''' used without a Nothing check, so one of the builders above must already have set it.
    ''' </summary>
    Public Sub alter_VoucherTransaction_table()
        ' On Edited_Sales_invoice, edited_no is declared NOT NULL with no default and edited_user
        ' is nullable. On Edited_Sales_transaction below, edited_no is nullable.
        strSQL = "ALTER TABLE Edited_Sales_invoice ADD 	 [edited_no] [int] NOT NULL,[edited_user] [nvarchar](150) NULL "

        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Each ALTER has its own Try, so a failure on Edited_Sales_invoice does not stop the two
        ' statements that follow.
        strSQL = "ALTER TABLE Edited_Sales_transaction ADD 	[edited_no] [int] NULL"

        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE deleted_invoice ADD 	 [deleted_user] [nvarchar](150) NULL"

        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    '-----------------------------employee-management------------------------

    Public Sub employee_department_master()
        ' Calls InitializeConnection before the check, which the non-employee methods do not do.
        ' It tests for the table in INFORMATION_SCHEMA.TABLES by name.
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'employee_department_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Both name columns are NOT NULL with no default, so every insert must supply them.
            ' date defaults to GETDATE() and status to 1 when omitted. The inline PRIMARY KEY gets
            ' a constraint name generated by the server.
            strSQL = "
CREATE TABLE [dbo].[employee_department_master](
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] INT NULL,
    [branch] INT NULL,
    [department_name_en] NVARCHAR(250) NOT NULL,
    [department_name_ar] NVARCHAR(250) NOT NULL,
    [date] DATETIME NULL DEFAULT GETDATE(),
    [username] INT NULL,
    [status] INT NULL DEFAULT 1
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
    ''' Follows the same check-then-create steps as employee_department_master, with a designation
    ''' name pair in place of the department names.
    ''' </summary>
    Public Sub employee_designation_master()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'employee_designation_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[employee_designation_master](
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] INT NULL,
    [branch] INT NULL,
    [designation_en] NVARCHAR(250) NOT NULL,
    [designation_ar] NVARCHAR(250) NOT NULL,
    [date] DATETIME NULL DEFAULT GETDATE(),
    [username] INT NULL,
    [status] INT NULL DEFAULT 1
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
    ''' Follows the same pattern again, here for working-location names. It calls
    ''' InitializeConnection first as well.
    ''' </summary>
    Public Sub employee_working_location_master()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'employee_working_location_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[employee_working_location_master](
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] INT NULL,
    [branch] INT NULL,
    [workingLocation_en] NVARCHAR(250) NOT NULL,
    [workingLocation_ar] NVARCHAR(250) NOT NULL,
    [date] DATETIME NULL DEFAULT GETDATE(),
    [username] INT NULL,
    [status] INT NULL DEFAULT 1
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
    ''' Creates the leave-type master with the same shared layout as the other employee masters: Id,
    ''' company, branch, two required names, date, username and status.
    ''' </summary>
    Public Sub employee_leaveTypes_master()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'employee_leaveTypes_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[employee_leaveTypes_master](
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] INT NULL,
    [branch] INT NULL,
    [leaveTypes_en] NVARCHAR(250) NOT NULL,
    [leaveTypes_ar] NVARCHAR(250) NOT NULL,
    [date] DATETIME NULL DEFAULT GETDATE(),
    [username] INT NULL,
    [status] INT NULL DEFAULT 1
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
    ''' Creates employee_master when it is absent. The designation, department and workingLocation
    ''' columns are plain ints with no declared link to the master tables created above.
    ''' </summary>
    Public Sub employee_master()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'employee_master'")

        If obj.dt.Rows.Count > 0 Then
            ' Table already exists
        Else
            ' Only fistname and employeeId are NOT NULL without a default. An insert that gives
            ' just those two stores empty strings in the other text fields, 0 in each salary part
            ' and status 1. Date of birth and joining date are nvarchar, so they are kept as text.
            strSQL = "
CREATE TABLE [dbo].[employee_master](
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] INT NULL,
    [branch] INT NULL,

    [fistname] NVARCHAR(250) NOT NULL,
    [fistname_ar] NVARCHAR(250) NOT NULL DEFAULT '',
    [lastname] NVARCHAR(250) NOT NULL DEFAULT '',
    [lastname_ar] NVARCHAR(250) NOT NULL DEFAULT '',

    [employeeId] NVARCHAR(250) NOT NULL,
    [gender] NVARCHAR(20) NULL,

    [designation] INT NULL,
    [department] INT NULL,
    [workingLocation] INT NULL,

    [address] NVARCHAR(250) NOT NULL DEFAULT '',
    [email] NVARCHAR(250) NOT NULL DEFAULT '',
    [mobile] NVARCHAR(250) NOT NULL DEFAULT '',
    [idNumber] NVARCHAR(250) NOT NULL DEFAULT '',
    [passport] NVARCHAR(250) NOT NULL DEFAULT '',
    [dateofbirth] NVARCHAR(250) NOT NULL DEFAULT '',
    [joiningDate] NVARCHAR(250) NOT NULL DEFAULT '',

    [basicSalary] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [housingAllowance] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [transportAllowance] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [foodAllowance] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [otherAllowance] DECIMAL(15,2) NOT NULL DEFAULT 0,

    [bank_name] NVARCHAR(250) NULL,
    [bank_account_no] NVARCHAR(250) NULL,
    [iban_number] NVARCHAR(250) NULL,

    [image] NVARCHAR(500) NULL,

    [date] DATETIME NULL DEFAULT GETDATE(),
    [editdate] DATETIME NULL DEFAULT GETDATE(),
    [username] INT NULL,
    [status] INT NULL DEFAULT 1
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
