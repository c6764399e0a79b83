' Creates SQL Server tables that the program needs, one public method per table, and only when the
' table is not there yet. Each method asks INFORMATION_SCHEMA.COLUMNS for the columns of its table
' name through obj.gettable and reads the row count from obj.dt. When no rows come back, it puts a
' CREATE TABLE script in the shared strSQL field and runs it through the shared command obj_new,
' ignoring any error. Only stateMaster builds obj_new when it is Nothing, so every other method
' needs obj_new set before it is called. vehicle_sales_Return_transaction also adds three columns
' to an older table that lacks them.
Imports System.Data.SqlClient

Partial Public Class UpdateClass6_create_table


    ''' <summary>
    ''' Ends with a 23-column ticket table whose columns all allow NULL and that has no key, so
    ''' duplicate ticket_no values are accepted.
    ''' </summary>
    Public Sub services_front_desk()

        ' The lookup matches on table_name alone, in any schema. Each column of a matching table
        ' gives one row, so an existing services_front_desk returns 23 rows.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'services_front_desk'")

        ' Any count above zero means the table is already there, so the method does nothing and
        ' never compares the existing columns with the script below.
        If obj.dt.Rows.Count > 0 Then

        Else
            ' The VB multi-line literal keeps its line breaks and the trailing spaces, which SQL
            ' Server reads as whitespace.
            strSQL = "
CREATE TABLE [dbo].[services_front_desk](
	[ticket_no] [int] NULL,
	[customer] [int] NULL,
	[date] [datetime] NULL,
	[category] [nvarchar](50) NULL,
	[brand] [nvarchar](50) NULL,
	[product_name] [nvarchar](50) NULL,
	[model] [nvarchar](50) NULL,
	[sn] [nvarchar](50) NULL,
	[referance] [nvarchar](50) NULL,
	[customer_comts] [nvarchar](500) NULL,
	[received_items] [nvarchar](500) NULL,
	[complaints] [nvarchar](500) NULL,
	[due_on] [datetime] NULL,
	[status] [nvarchar](50) NULL,
	[warranty] [nvarchar](50) NULL,
	[warranty_end_date] [datetime] NULL,
	[priority] [nvarchar](50) NULL,
	[received_by] [int] NULL,
	[asigned_to] [int] NULL,
	[staff_comts] [nvarchar](500) NULL,
	[item_condition] [nvarchar](50) NULL,
	[estimated_amt] [float] NULL,
	[item_no] [int] NULL
) ON [PRIMARY]
                         "

            ' This line sits outside the Try, so a Nothing obj_new throws a NullReferenceException
            ' out of this method instead of being swallowed.
            obj_new.CommandText = strSQL
            ' A failed CREATE is discarded and leaves no table. The next call finds no columns and
            ' tries again.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception


            End Try

        End If

    End Sub
    ''' <summary>
    ''' Creates the settings table, keyed on closing_month, so no two rows can share a closing_month
    ''' value.
    ''' </summary>
    Public Sub settings()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' closing_month is the only NOT NULL column, because a primary key column cannot hold
            ' NULL.
            strSQL = "
CREATE TABLE [dbo].[settings](
	[closing_month] [int] NOT NULL,
	[sales_date_system_date] [int] NULL,
	[purchase_date_system_date] [int] NULL,
	[daily_closing_date] [smalldatetime] NULL,
	[username] [nvarchar](50) NULL,
	[shop_type] [nvarchar](50) NULL,
	[Vat_apply_type] [nvarchar](25) NULL,
	[exipre_calc_duration] [int] NULL,
	[alert_appear] [nvarchar](10) NULL,
	[language] [nvarchar](10) NULL,
	[Weighing_Machine] [nvarchar](10) NULL,
	[Weighing_Read_type] [nvarchar](10) NULL,
	[Auto_batch_no] [nvarchar](10) NULL,
	[Cloud_database] [nvarchar](10) NULL,
	[accounts_lock_date] [smalldatetime] NULL,
	[server_name] [nvarchar](50) NULL,
	[Stock_keeping] [nvarchar](10) NULL,
	[multi_branch] [nvarchar](10) NULL,
	[avg_cost_price] [nvarchar](30) NULL,
	[multi_accounts] [nvarchar](10) NULL,
	[Min_qty_alert] [nvarchar](10) NULL,
	[sales_return_duration] [int] NULL,
	[Opening_date] [date] NULL,
	[Stock_display] [nvarchar](20) NULL,
	[edit_all_inv] [nvarchar](10) NULL,
	[VPN_IP] [nvarchar](20) NULL,
	[stock_taking] [nvarchar](50) NULL,
	[default_Tax_percentage] [nvarchar](20) NULL,
	[default_purch_inv_type] [nvarchar](50) NULL,
	[Country] [nvarchar](50) NULL,
	[Rounding_off] [nvarchar](50) NULL,
	[company_name_length] [nvarchar](10) NULL,
	[company_name_Language] [nvarchar](15) NULL,
	[Clients_data] [nvarchar](30) NULL,
	[default_price_type] [nvarchar](20) NULL,
	[save_button_type] [nvarchar](20) NULL,
	[accounts_type] [nvarchar](30) NULL,
	[accounts_keeping_status] [nvarchar](50) NULL,
	[product_printing] [nvarchar](20) NULL,
	[sales_temp_table] [nvarchar](50) NULL,
	[windows_display_language] [nvarchar](100) NULL,
	[promotions] [decimal](18, 0) NULL,
	[default_decimal_point] [int] NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
 CONSTRAINT [PK_settings] PRIMARY KEY CLUSTERED 
(
	[closing_month] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "

            ' Uses the same shared command, so its CommandText is overwritten on each call and
            ' keeps only the last script run.
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Creates the shift table. shiftFromTime and shiftToTime are time(7), which keeps fractions of
    ''' a second down to 100 nanoseconds.
    ''' </summary>
    Public Sub shiftSchedule()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'shiftSchedule'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' IDENTITY(1,1) numbers rows from 1 upward by 1, so inserts must leave Id out. The
            ' table has no primary key, so Id is not enforced as unique.
            strSQL = "
CREATE TABLE [dbo].[shiftSchedule](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[username] [int] NULL,
	[daysEn] [nvarchar](100) NULL,
	[daysAr] [nvarchar](100) NULL,
	[shiftFromTime] [time](7) NULL,
	[shiftToTime] [time](7) NULL,
	[edited_username] [int] NULL,
	[entryDate] [datetime] NULL,
	[Aftershiftprohibited] [nvarchar](100) NULL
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
    ''' Creates size_master with an identity Id and NULL-able company, branch and status columns.
    ''' </summary>
    Public Sub size_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'size_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' The table has no key or unique constraint, so the same size_name can be stored twice
            ' for one company and branch.
            strSQL = "
CREATE TABLE [dbo].[size_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[size_name] [nvarchar](50) NULL,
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
    ''' <summary>
    ''' Creates SMS_Settings, which has no key or identity, so it takes as many rows as are
    ''' inserted.
    ''' </summary>
    Public Sub SMS_Settings()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'SMS_Settings'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' Values longer than a column's length are rejected on insert, for example a
            ' 501-character Url_name against nvarchar(500).
            strSQL = "
CREATE TABLE [dbo].[SMS_Settings](
	[Url_name] [nvarchar](500) NULL,
	[API_key] [nvarchar](200) NULL,
	[Senter_ID] [nvarchar](50) NULL,
	[DefaultMsgText1] [nvarchar](100) NULL,
	[DefaultMsgText2] [nvarchar](100) NULL,
	[DefaultMsgText3] [nvarchar](100) NULL,
	[purchaseMsgText1] [nvarchar](100) NULL,
	[SalestMsgText2] [nvarchar](100) NULL,
	[mobile_no] [nvarchar](50) NULL,
	[SMS_service_Status] [nvarchar](5) NULL,
	[DefaultSendingStatus] [nvarchar](5) NULL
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
    ''' Unlike the other methods, this one can run on its own: it opens the connection and creates
    ''' the command itself when they are missing.
    ''' </summary>
    Public Sub stateMaster()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'stateMaster'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' ID is an identity column, while stateCode and country are plain NULL-able ints with
            ' no foreign key.
            strSQL = "
CREATE TABLE [dbo].[stateMaster](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[stateName] [nvarchar](100) NULL,
	[stateName_ar] [nvarchar](100) NULL,
	[stateCode] [int] NULL,
	[country] [int] NULL,
	[company] [int] NULL
) ON [PRIMARY]
                         "

            ' obj_new is a shared field, so a command created here is reused by every method
            ' called afterward.
            If obj_new Is Nothing Then

                ' CreateCommand does not open the connection, so the connection is opened first
                ' unless it is already open. It stays open afterward.
                If objCon.State <> ConnectionState.Open Then objCon.Open()

                ' The command created here takes its connection from objCon and has no transaction
                ' set.
                obj_new = objCon.CreateCommand()

            End If

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Creates stock_account keyed on trx_no. trx_no is not an identity, so each insert must supply
    ''' a new number.
    ''' </summary>
    Public Sub stock_account()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'stock_account'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' Stock_amount is decimal(18, 2), so SQL Server rounds stored amounts to two places,
            ' for example 10.005 to 10.01.
            strSQL = "
CREATE TABLE [dbo].[stock_account](
	[trx_no] [int] NOT NULL,
	[Entry_date] [datetime] NULL,
	[Hijri_date] [nvarchar](50) NULL,
	[begning_date] [date] NULL,
	[end_date] [date] NULL,
	[Stock_amount] [decimal](18, 2) NULL,
 CONSTRAINT [PK_stock_account] PRIMARY KEY CLUSTERED 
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
    ''' <summary>
    ''' Creates Stock_Maintanance, a NULL-able row-per-line table with an identity Id.
    ''' </summary>
    Public Sub Stock_Maintanance()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Stock_Maintanance'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' qty keeps five decimal places with numeric(18, 5). exp_date is nvarchar, so expiry
            ' values are compared and sorted as text, not as dates.
            strSQL = "
CREATE TABLE [dbo].[Stock_Maintanance](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[date] [date] NULL,
	[time] [time](7) NULL,
	[itemid] [int] NULL,
	[exp_date] [nvarchar](50) NULL,
	[batch_no] [nvarchar](500) NULL,
	[um] [nvarchar](50) NULL,
	[qty] [numeric](18, 5) NULL,
	[warehouse] [int] NULL,
	[status] [nvarchar](20) NULL,
	[sl_no] [int] NULL,
	[size] [nvarchar](20) NULL,
	[color] [nvarchar](50) NULL,
	[username] [int] NULL,
	[financial_year] [int] NULL,
	[entryDate] [datetime] NULL,
	[editDate] [datetime] NULL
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
    ''' Creates stock_tranfer_invoice, the header table that stock_tranfer_transaction lines share a
    ''' transfer_no with.
    ''' </summary>
    Public Sub stock_tranfer_invoice()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'stock_tranfer_invoice'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' time(0) keeps whole seconds only. transfer_no is the key and is not an identity, so
            ' the caller chooses it. username is the signed-in user's name that the stock transfer
            ' screen saves.
            strSQL = "
CREATE TABLE [dbo].[stock_tranfer_invoice](
	[transfer_no] [int] NOT NULL,
	[invoice_type] [varchar](50) NULL,
	[refer_no] [varchar](50) NULL,
	[supplier] [int] NULL,
	[date] [datetime] NULL,
	[time] [time](0) NULL,
	[discount] [decimal](18, 2) NULL,
	[Gross_amt] [decimal](18, 2) NULL,
	[Vat_amt] [decimal](18, 2) NULL,
	[net_amt] [decimal](18, 2) NULL,
	[username] [nvarchar](50) NULL,
	[Branch] [int] NULL,
 CONSTRAINT [PK_stock_tranfer_invoice] PRIMARY KEY CLUSTERED 
(
	[transfer_no] ASC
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
    ''' Creates the line table for stock transfers. There is no foreign key to
    ''' stock_tranfer_invoice, so lines can exist without a header.
    ''' </summary>
    Public Sub stock_tranfer_transaction()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'stock_tranfer_transaction'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' The key is (transfer_no, barcode), so one transfer cannot hold the same barcode
            ' twice. Inserting a second row for transfer 5 with an existing barcode fails.
            strSQL = "
CREATE TABLE [dbo].[stock_tranfer_transaction](
	[transfer_no] [int] NOT NULL,
	[barcode] [varchar](100) NOT NULL,
	[exp_date] [datetime] NULL,
	[batch_no] [varchar](50) NULL,
	[oum] [nvarchar](50) NULL,
	[qty] [numeric](18, 2) NULL,
	[price] [decimal](18, 2) NULL,
	[amount] [decimal](18, 2) NULL,
	[vat_percetage] [numeric](18, 2) NULL,
	[Item_total] [decimal](18, 2) NULL,
 CONSTRAINT [PK_stock_tranfer_transaction] PRIMARY KEY CLUSTERED 
(
	[transfer_no] ASC,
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
    ''' Creates Sub_Category_master. id is NOT NULL but not an identity and not a key, so callers
    ''' pick ids and duplicates are accepted.
    ''' </summary>
    Public Sub Sub_Category_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sub_Category_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' The English and Arabic names are separate nvarchar(100) columns, and either may be
            ' NULL.
            strSQL = "
CREATE TABLE [dbo].[Sub_Category_master](
	[id] [int] NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[Sub_category_nameEN] [nvarchar](100) NULL,
	[Sub_category_nameAR] [nvarchar](100) NULL,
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
    ''' <summary>
    ''' Creates table_master, which holds a number, a name, a capacity and a section per row, with
    ''' an identity Id.
    ''' </summary>
    Public Sub table_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'table_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' table_no is a plain NULL-able int with no unique constraint, so two rows may carry
            ' the same number in one branch.
            strSQL = "
CREATE TABLE [dbo].[table_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[table_no] [int] NULL,
	[table_name] [nvarchar](200) NULL,
	[capacity] [int] NULL,
	[section] [nvarchar](150) NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
	[status] [nvarchar](50) NULL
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
    ''' Creates tax_Exemption, which links to a company by company_id rather than by the company
    ''' column the other tables use.
    ''' </summary>
    Public Sub tax_Exemption()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'tax_Exemption'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' username and date are nvarchar(100), so they hold text, and date values sort as
            ' strings.
            strSQL = "
CREATE TABLE [dbo].[tax_Exemption](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company_id] [int] NULL,
	[taxExemptioCode] [nvarchar](50) NULL,
	[taxExemptioRreason] [nvarchar](200) NULL,
	[description] [nvarchar](100) NULL,
	[username] [nvarchar](100) NULL,
	[date] [nvarchar](100) NULL,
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
    ''' Creates tax_master keyed on id. id is not an identity, so the inserting code must choose a
    ''' number not already used.
    ''' </summary>
    Public Sub tax_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'tax_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' tax_percentage is numeric(18, 2), so 15 is stored as 15.00 and 12.345 is rounded to
            ' 12.35.
            strSQL = "
CREATE TABLE [dbo].[tax_master](
	[id] [int] NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[tax_name] [nvarchar](100) NULL,
	[tax_percentage] [numeric](18, 2) NULL,
	[taxCategoryCode] [nvarchar](50) NULL,
	[status] [int] NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
 CONSTRAINT [PK_tax_master] PRIMARY KEY CLUSTERED 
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
    ''' <summary>
    ''' Creates token_master. It has no key or identity, so nothing stops several rows for one
    ''' company and branch.
    ''' </summary>
    Public Sub token_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'token_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' token_no and default_token_no are both NULL-able ints with no default value.
            strSQL = "
CREATE TABLE [dbo].[token_master](
	[token_no] [int] NULL,
	[date] [datetime] NULL,
	[default_token_no] [int] NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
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
    ''' Creates transactionVoucher with an identity Id and a text voucher_no.
    ''' </summary>
    Public Sub transactionVoucher()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'transactionVoucher'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' voucher_no is nvarchar(50) with no unique constraint, so one voucher number can
            ' appear in several rows.
            strSQL = "
CREATE TABLE [dbo].[transactionVoucher](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[username] [int] NULL,
	[entryDate] [datetime] NULL,
	[voucher_type] [int] NULL,
	[accountStatus] [nvarchar](50) NULL,
	[accountCloseDate] [datetime] NULL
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
    ''' Creates unit_master. Here id is NULL-able and is neither an identity nor a key, so rows with
    ''' no id are accepted.
    ''' </summary>
    Public Sub unit_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'unit_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' date and edit_date are date columns, so any time part is dropped when a datetime is
            ' stored.
            strSQL = "
CREATE TABLE [dbo].[unit_master](
	[id] [int] NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[Unit_name_EN] [nvarchar](50) NULL,
	[Unit_name_AR] [nvarchar](50) NULL,
	[status] [int] NULL,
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
    ''' Creates update_cloude_number, keyed on both number and screen_name, and both are therefore
    ''' NOT NULL.
    ''' </summary>
    Public Sub update_cloude_number()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_cloude_number'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' One number may repeat across screens but not within one, so (1, 'a') and (1, 'b')
            ' can coexist while a second (1, 'a') fails.
            strSQL = "
CREATE TABLE [dbo].[update_cloude_number](
	[number] [int] NOT NULL,
	[screen_name] [nvarchar](50) NOT NULL,
	[mode_name] [nvarchar](50) NULL,
 CONSTRAINT [PK_update_cloude_number] PRIMARY KEY CLUSTERED 
(
	[number] ASC,
	[screen_name] ASC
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
    ''' Creates update_details with an identity Id and the update_version recorded as nvarchar(50)
    ''' text.
    ''' </summary>
    Public Sub update_details()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_details'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' The table has no key, so recording the same update_version twice adds a second row.
            strSQL = "
CREATE TABLE [dbo].[update_details](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[update_version] [nvarchar](50) NULL,
	[date] [date] NULL,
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
    ''' Creates user_master keyed on userID. userID is not an identity, so the inserting code
    ''' supplies it.
    ''' </summary>
    Public Sub user_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'user_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' TEXTIMAGE_ON [PRIMARY] puts the image column's large-object data in the PRIMARY
            ' filegroup, next to the rows.
            strSQL = "
CREATE TABLE [dbo].[user_master](
	[userID] [int] NOT NULL,
	[Username] [nvarchar](100) NULL,
	[Password] [nvarchar](50) NULL,
	[group_name] [nvarchar](50) NULL,
	[status] [nvarchar](10) NULL,
	[warehouse] [int] NULL,
	[image] [image] NULL,
	[user_type] [nvarchar](50) NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[mobileNo] [nvarchar](20) NULL,
	[whatsAppNo] [nvarchar](20) NULL,
	[email] [nvarchar](50) NULL,
 CONSTRAINT [PK_user_master] PRIMARY KEY CLUSTERED 
(
	[userID] ASC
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
    ''' <summary>
    ''' Creates vehicle_master with an image column, whose large-object data is also placed in
    ''' PRIMARY.
    ''' </summary>
    Public Sub vehicle_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'vehicle_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' client_id is a NULL-able int with no foreign key, so a vehicle can point to a client
            ' id that does not exist.
            strSQL = "
CREATE TABLE [dbo].[vehicle_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[vehicleNumber] [nvarchar](50) NULL,
	[Istimara] [nvarchar](50) NULL,
	[client_id] [int] NULL,
	[image] [image] NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
	[status] [int] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Either creates the table with all nine columns or, when an older table exists, adds the
    ''' three columns that follow status.
    ''' </summary>
    Public Sub vehicle_sales_Return_transaction()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'vehicle_sales_Return_transaction'")

        If obj.dt.Rows.Count > 0 Then

            ' This second lookup overwrites obj.dt, so the outer count is no longer available
            ' after this line.
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'vehicle_sales_Return_transaction' and COLUMN_NAME ='odometer_reading'")

            ' Only odometer_reading is checked. When it exists, the method assumes next_change_km
            ' and next_change_date do too and adds nothing.
            If obj.dt.Rows.Count > 0 Then

            Else

                ' One ALTER adds all three columns. If any of them already exists, the whole
                ' statement fails and the error is swallowed, so none are added.
                strSQL = "ALTER TABLE vehicle_sales_Return_transaction ADD [odometer_reading] [nvarchar](100) NULL,[next_change_km] [nvarchar](100) NULL,[next_change_date] [datetime] NULL"

                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try

            End If


        Else
            ' This script declares the same three added columns, with the same types, as the ALTER
            ' above, so new and upgraded tables end up alike.
            strSQL = "
CREATE TABLE [dbo].[vehicle_sales_Return_transaction](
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
End Class
