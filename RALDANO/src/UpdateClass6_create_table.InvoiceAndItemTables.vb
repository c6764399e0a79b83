' Creates the invoice, item, KOT, journal, opening balance, location and partner capital tables of
' a SQL Server database on demand, with one public method per table. Each method queries
' INFORMATION_SCHEMA through obj.gettable and reads the result from obj.dt. Only when no row comes
' back does it put a CREATE TABLE script into the shared strSQL and run it through obj_new. Errors
' from the CREATE are swallowed, so each method returns normally whether or not the table was
' made. A table that already exists is left untouched even if its columns differ from the script,
' and two methods also seed rows through Updation7.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Partial Public Class UpdateClass6_create_table

    Public Sub Inv_return_QR_code()
        ' The COLUMNS view returns one row per column of every table with this name in any schema,
        ' so any count above zero means a table of that name already exists; neither the schema
        ' nor the column list is compared. This method does not call InitializeConnection, so it
        ' runs on whatever state obj and obj_new already hold.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Inv_return_QR_code'")
        ' The empty branch skips creation for an existing table, so running the method again
        ' changes nothing.
        If obj.dt.Rows.Count > 0 Then

        Else
            ' TEXTIMAGE_ON places the image and text columns; SQL Server accepts that clause only
            ' on a table with such large-value columns, so it has to go if they are removed. Every
            ' column is nullable and there is no key, so duplicate voucher rows are not blocked by
            ' the database.
            strSQL = "
CREATE TABLE [dbo].[Inv_return_QR_code](
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_type_id] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[QR_code] [image] NULL,
	[serial_no] [nvarchar](100) NULL,
	[inv_barcode] [image] NULL,
	[QRCode_base64] [text] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            ' strSQL is shared class state that the next method overwrites, so it only ever holds
            ' the latest script; obj_new carries the command that runs it.
            obj_new.CommandText = strSQL
            Try
                ' Any error, such as missing rights or a table created in the meantime, is caught
                ' and dropped, so the caller cannot tell that the table was not made.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub invoice_footer()
        ' The script below defines sixteen columns, so an existing invoice_footer returns sixteen
        ' rows here; only a count of zero leads to creation.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoice_footer'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Tax_percentage is decimal(18, 0), so it holds whole numbers only: 7.5 is stored
            ' rounded to 8. The footer text lives in ten fixed line columns, so an eleventh line
            ' needs another column.
            strSQL = "
CREATE TABLE [dbo].[invoice_footer](
	[branch] [int] NULL,
	[Tax_percentage] [decimal](18, 0) NULL,
	[line1] [nvarchar](150) NULL,
	[line2] [nvarchar](150) NULL,
	[line3] [nvarchar](150) NULL,
	[line4] [nvarchar](150) NULL,
	[line5] [nvarchar](150) NULL,
	[line6] [nvarchar](150) NULL,
	[line7] [nvarchar](150) NULL,
	[line8] [nvarchar](150) NULL,
	[line9] [nvarchar](150) NULL,
	[line10] [nvarchar](150) NULL,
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

    Public Sub invoice_type()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoice_type'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' This is the only script in this file with a primary key: the identity id starts at 1
            ' and rises by 1, and the clustered key orders rows by it. IGNORE_DUP_KEY = OFF makes
            ' an insert with an explicit duplicate id fail rather than be skipped.
            strSQL = "
CREATE TABLE [dbo].[invoice_type](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[invoice_type_EN] [nvarchar](50) NULL,
	[invoice_type_AR] [nvarchar](50) NULL,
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

    Public Sub invoice_additional_Data()
        ' This method, like InvoiceSettings and invoice_Font_Settings, calls InitializeConnection
        ' first so that obj and obj_new are prepared before the query.
        InitializeConnection()
        ' This check uses INFORMATION_SCHEMA.TABLES, which lists tables and views alike, so a view
        ' named invoice_additional_Data also prevents the create.
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'invoice_additional_Data'")
        If obj.dt.Rows.Count = 0 Then
            ' Service_Charge_Status is a plain int per row, tied to a voucher only by the company,
            ' branch, voucher_no and voucher_type_id values that callers write; no constraint
            ' links it to a voucher table.
            strSQL = "
CREATE TABLE [dbo].[invoice_additional_Data](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[Service_Charge_Status] [int] NULL,
	[entryDate] [datetime] NULL,
	[editDate] [datetime] NULL,
	[voucher_type_id] [int] NULL
) ON [PRIMARY]
"
            obj_new.CommandText = strSQL
            Try
                ' A failure is dropped here as well; on a later run the TABLES check finds the
                ' table and skips.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Sub InvoiceSettings()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'InvoiceSettings'")
        If obj.dt.Rows.Count = 0 Then
            ' The DEFAULT values apply only when an insert leaves those columns out. The Arabic
            ' default carries the N prefix so it stays Unicode in the nvarchar column instead of
            ' passing through the database code page. recordType defaults to 'initial', the same
            ' word passed to the seeding call below.
            strSQL = "
CREATE TABLE [dbo].[InvoiceSettings](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[gratitude_message_en] [nvarchar](200) NULL DEFAULT ('Thank you for shopping with us'),
	[gratitude_message_ar] [nvarchar](200) NULL DEFAULT (N'شكرا لتسوقكم'),
	[recordType] [nvarchar](100) NULL DEFAULT ('initial'),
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

        ' This call sits after the If block, so seeding runs on every call, whether the table was
        ' just created, already existed or failed to create; anything that keeps repeated runs
        ' from adding duplicate rows has to live inside that method.
        Updation7.InvoiceSettings_Data_insert("initial")
    End Sub

    Public Sub invoice_Font_Settings()
        InitializeConnection()

        ' The create and the seeding call share this branch, so an existing table is neither
        ' altered nor reseeded.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoice_Font_Settings'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[invoice_Font_Settings](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_name] [int] NULL,
	[field_name] [nvarchar](100) NULL,
	[font] [nvarchar](100) NULL,
	[fontSize] [int] NULL,
	[fontStyle] [nvarchar](50) NULL,
	[fontColor] [nvarchar](100) NULL,
	[BackColor] [nvarchar](100) NULL,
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

            ' Seeding follows the create attempt even when ExecuteNonQuery threw, because the
            ' swallowed exception does not leave the branch; if the table could not be made, the
            ' insert runs against a missing table.
            Updation7.invoice_Font_Settings_Data_insert()
        End If
    End Sub

    Public Sub invoicePrintFields()
        ' Unlike the three invoice methods above, this one makes no InitializeConnection call; the
        ' check and the create use the existing obj and obj_new state.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoicePrintFields'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' require is an nvarchar(10) text column, not a bit, so its values are read and
            ' compared as strings.
            strSQL = "
CREATE TABLE [dbo].[invoicePrintFields](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_name] [int] NULL,
	[fields_en] [nvarchar](200) NULL,
	[fields_ar] [nvarchar](200) NULL,
	[require] [nvarchar](10) NULL,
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


    Public Sub Item_group_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Item_group_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' The four tax id columns are plain ints with no foreign keys, so the database accepts
            ' ids that match no tax row; printer holds up to 150 characters of text.
            strSQL = "
CREATE TABLE [dbo].[Item_group_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[Group_name_en] [nvarchar](200) NULL,
	[Group_name_ar] [nvarchar](200) NULL,
	[vat_cgst_tax_id] [int] NULL,
	[sgst_tax_id] [int] NULL,
	[igst_tax_id] [int] NULL,
	[cess_tax_id] [int] NULL,
	[button_position] [int] NULL,
	[printer] [nvarchar](150) NULL,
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

    Public Sub item_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'item_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' The image column is why TEXTIMAGE_ON appears; group_id and modifier are plain ints
            ' with no constraint to the group or modifier tables.
            strSQL = "
CREATE TABLE [dbo].[item_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[item_name_EN] [nvarchar](200) NULL,
	[item_name_AR] [nvarchar](200) NULL,
	[description] [nvarchar](200) NULL,
	[hsn_code] [nvarchar](200) NULL,
	[group_id] [int] NULL,
	[modifier] [int] NULL,
	[button_position] [int] NULL,
	[image] [image] NULL,
	[image_display_status] [int] NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
	[status] [int] NULL,
	[variant_button_mode] [int] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub item_menu()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'item_menu'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' The identity column is named itemId here, not Id as in the other item tables, and
            ' parrent_item and combo are plain ints with no constraint. Prices are decimal(18, 5),
            ' with 13 digits before the point and 5 after, so 12.345678 is stored as 12.34568.
            strSQL = "
CREATE TABLE [dbo].[item_menu](
	[itemId] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[parrent_item] [int] NULL,
	[unit] [nvarchar](50) NULL,
	[variation] [nvarchar](200) NULL,
	[cost] [decimal](18, 5) NULL,
	[sale_price] [decimal](18, 5) NULL,
	[discount] [decimal](18, 5) NULL,
	[disc_type] [nvarchar](200) NULL,
	[combo] [int] NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
	[stock_status] [nvarchar](50) NULL,
	[status] [int] NULL,
	[online_price_1] [decimal](18, 5) NULL,
	[online_price_2] [decimal](18, 5) NULL,
	[online_price_3] [decimal](18, 5) NULL,
	[online_price_4] [decimal](18, 5) NULL,
	[online_price_5] [decimal](18, 5) NULL
	
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub Item_modifier_group_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Item_modifier_group_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' modifier_name is an int here, while Item_modifier_master stores modifier_name as
            ' nvarchar(200), so the same column name carries different types in the two tables.
            strSQL = "
CREATE TABLE [dbo].[Item_modifier_group_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[modifier_group_id] [int] NULL,
	[modifier_group_name] [nvarchar](200) NULL,
	[modifier_name] [int] NULL,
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

    Public Sub Item_modifier_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Item_modifier_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' price uses decimal(18, 5), so a modifier priced 2.5 is stored as 2.50000 and at most
            ' 13 digits fit before the point.
            strSQL = "
CREATE TABLE [dbo].[Item_modifier_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[modifier_name] [nvarchar](200) NULL,
	[price] [decimal](18, 5) NULL,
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

    Public Sub Item_temp_data()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Item_temp_data'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' barcode is the only NOT NULL column, so an insert without a barcode fails. Qty is
            ' numeric(18, 2), so 1.255 is stored as 1.26. With no key, the same pc_name and
            ' barcode pair may appear many times.
            strSQL = "
CREATE TABLE [dbo].[Item_temp_data](
	[pc_name] [nvarchar](100) NULL,
	[barcode] [varchar](100) NOT NULL,
	[batch_no] [nvarchar](100) NULL,
	[UM] [nvarchar](10) NULL,
	[Qty] [numeric](18, 2) NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub journal_voucher()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'journal_voucher'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' debit_amount and credit_amount are decimal(16, 7), leaving 9 digits before the
            ' point, so the largest storable amount is 999999999.9999999 and anything larger fails
            ' with an overflow error. The tax rate, tax amount and total columns use decimal(18,
            ' 5) instead, which allows 13 digits before the point.
            strSQL = "
CREATE TABLE [dbo].[journal_voucher](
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

    Public Sub openingBalance_entry()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'openingBalance_entry'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Shares the ledger, voucher type, entry source and reference columns of
            ' journal_voucher but has no voucher_no or batch column, and keeps a single
            ' opening_balance in decimal(16, 7) with the same 9-digit limit instead of separate
            ' debit and credit amounts.
            strSQL = "
CREATE TABLE [dbo].[openingBalance_entry](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[time] [time](7) NULL,
	[ledger_name] [int] NULL,
	[opposit_ledger_name] [int] NULL,
	[accountsMode] [nvarchar](250) NULL,
	[opening_balance] [decimal](16, 7) NULL,
	[voucher_type] [int] NULL,
	[entry_from] [int] NULL,
	[entry_from_no] [nvarchar](50) NULL,
	[ledgerType] [nvarchar](50) NULL,
	[financial_year] [int] NULL,
	[narration] [nvarchar](200) NULL,
	[notes] [nvarchar](200) NULL,
	[referance_no] [nvarchar](250) NULL,
	[username] [int] NULL,
	[entryDate] [datetime] NULL,
	[edit_date] [datetime] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Public Sub KOT_ExtraFields()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'KOT_ExtraFields'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' discount_by_point and inv_point are nvarchar(20), so point values are stored as text
            ' rather than numbers; table_no and token_no are ints.
            strSQL = "
CREATE TABLE [dbo].[KOT_ExtraFields](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[table_no] [int] NULL,
	[token_no] [int] NULL,
	[serve_type] [nvarchar](50) NULL,
	[report_date] [datetime] NULL,
	[discount_by_point] [nvarchar](20) NULL,
	[inv_point] [nvarchar](20) NULL,
	[financial_year] [int] NULL,
	[username] [int] NULL,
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

    Public Sub KOT_transaction_modifier()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'KOT_transaction_modifier'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' transactionId and modifier are plain ints with no constraints, and each row repeats
            ' voucher_no, so a modifier line is tied to its KOT only by the values the caller
            ' writes.
            strSQL = "
CREATE TABLE [dbo].[KOT_transaction_modifier](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[transactionId] [int] NULL,
	[variation] [nvarchar](200) NULL,
	[modifier] [int] NULL,
	[price] [decimal](18, 5) NULL,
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

    Public Sub location_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'location_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' id is nvarchar(10) with no identity, so callers must supply it; main_location is the
            ' only NOT NULL column and must be given on every insert.
            strSQL = "
CREATE TABLE [dbo].[location_master](
	[id] [nvarchar](10) NULL,
	[warehouse_id] [nvarchar](50) NULL,
	[main_location] [nvarchar](50) NOT NULL,
	[Rack] [nvarchar](50) NULL,
	[remark] [nvarchar](50) NULL,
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

    Public Sub nature_of_group()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'nature_of_group'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Unlike most tables in this file, this one has no branch column, so its rows carry
            ' only a company value; recordType is free text up to 100 characters.
            strSQL = "
CREATE TABLE [dbo].[nature_of_group](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[natureOfGroup_name] [nvarchar](100) NULL,
	[natureOfGroup_name_Ar] [nvarchar](100) NULL,
	[description] [nvarchar](100) NULL,
	[recordType] [nvarchar](100) NULL,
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

    Public Sub pagefooter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'pagefooter'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' The column order places username between pagefooterLine2 and pagefooterLine3, which
            ' matters only to inserts that list no column names.
            strSQL = "
CREATE TABLE [dbo].[pagefooter](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[pagefooterLine1] [nvarchar](200) NULL,
	[pagefooterLine2] [nvarchar](200) NULL,
	[username] [int] NULL,
	[pagefooterLine3] [nvarchar](200) NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub Partners_capital_agreement()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Partners_capital_agreement'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' FileName, ImageData, FileType and [Added On] are NOT NULL, so an insert missing any
            ' of them fails; [Added On] contains a space and must stay bracketed in every query.
            strSQL = "
CREATE TABLE [dbo].[Partners_capital_agreement](
	[partner_id] [nvarchar](15) NULL,
	[SN] [nvarchar](15) NULL,
	[FileName] [nvarchar](200) NOT NULL,
	[ImageData] [image] NOT NULL,
	[FileType] [varchar](10) NOT NULL,
	[Added On] [datetime] NOT NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub Partners_capital_ledger()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Partners_capital_ledger'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' username is nvarchar(50) here and in the log table below, unlike the int username
            ' used elsewhere in this file; voucher_no is limited to 10 characters.
            strSQL = "
CREATE TABLE [dbo].[Partners_capital_ledger](
	[voucher_no] [nvarchar](10) NULL,
	[partner_type] [nvarchar](50) NULL,
	[partner_id] [nvarchar](50) NULL,
	[partner_name] [nvarchar](50) NULL,
	[address] [nvarchar](100) NULL,
	[mobile_no] [nvarchar](15) NULL,
	[investment_amt] [decimal](18, 2) NULL,
	[withdrawal_amt] [decimal](18, 2) NULL,
	[profit_type] [nvarchar](10) NULL,
	[profit_calc] [nvarchar](50) NULL,
	[profit_from_date] [datetime] NULL,
	[main_partner_name] [nvarchar](50) NULL,
	[username] [nvarchar](50) NULL,
	[date] [datetime] NULL,
	[photo] [image] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub Partners_capital_ledger_log()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Partners_capital_ledger_log'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Defines the same columns as Partners_capital_ledger, in the same order and with the
            ' same types, so rows copy between the two with INSERT ... SELECT * only while both
            ' scripts stay in step.
            strSQL = "
CREATE TABLE [dbo].[Partners_capital_ledger_log](
	[voucher_no] [nvarchar](10) NULL,
	[partner_type] [nvarchar](50) NULL,
	[partner_id] [nvarchar](50) NULL,
	[partner_name] [nvarchar](50) NULL,
	[address] [nvarchar](100) NULL,
	[mobile_no] [nvarchar](15) NULL,
	[investment_amt] [decimal](18, 2) NULL,
	[withdrawal_amt] [decimal](18, 2) NULL,
	[profit_type] [nvarchar](10) NULL,
	[profit_calc] [nvarchar](50) NULL,
	[profit_from_date] [datetime] NULL,
	[main_partner_name] [nvarchar](50) NULL,
	[username] [nvarchar](50) NULL,
	[date] [datetime] NULL,
	[photo] [image] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
