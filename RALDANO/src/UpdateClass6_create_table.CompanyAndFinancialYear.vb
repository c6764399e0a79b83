' Creates parts of the database schema on demand: each public method makes sure one table exists,
' or, for the financial-year methods, adds closing columns, removes duplicate rows and creates the
' closing tables. The older methods query INFORMATION_SCHEMA.COLUMNS through obj.gettable and
' return early when obj.dt has rows; otherwise they run a fixed CREATE TABLE through the shared
' command obj_new. The newer methods call InitializeConnection and put the existence test inside
' the SQL batch itself. Every method shares the class fields strSQL and obj_new, and each discards
' any exception from ExecuteNonQuery, so a failed step leaves the schema as it was and the caller
' is not told. FinancialYear must run before FinancialYear_ClosingColumns, which must run before
' DeduplicateFinancialYear, because each later batch uses what the earlier one creates.
Imports System.Data.SqlClient

Partial Public Class UpdateClass6_create_table



    Public Sub company_profile()

        ' The query returns one row per column of any table or view named company_profile, in any
        ' schema. One or more rows means the table already exists, so the method can be called
        ' repeatedly without issuing a second CREATE.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'company_profile'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' id is NOT NULL but is not an identity, so inserts must supply it. The image column logo
        ' is why TEXTIMAGE_ON is given.
        strSQL = "
CREATE TABLE [dbo].[company_profile](
	[id] [int] NOT NULL,
	[company_name_EN] [nvarchar](100) NULL,
	[company_name_AR] [nvarchar](100) NULL,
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

        ' obj_new must already be set when this method runs. The assignment is outside the Try, so
        ' a Nothing command raises an exception to the caller instead of being swallowed.
        obj_new.CommandText = strSQL

        ' Any failure, such as missing permission to create tables, is ignored and the method
        ' returns normally.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub complaint_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'complaint_master'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' Neither column is a key or an identity, so duplicate id values are accepted.
        strSQL = "
CREATE TABLE [dbo].[complaint_master](
	[id] [int] NULL,
	[complaint_name] [nvarchar](100) NULL
) ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub Computer_settings()

        ' The name in this lookup must match the name in the CREATE below. If they differ, the
        ' check never finds the table, and each call retries the CREATE and fails silently.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' system_name is the clustered primary key, so each machine name holds at most one
        ' settings row, and a second insert for the same name fails.
        strSQL = "
CREATE TABLE [dbo].[Computer_settings](
	[system_name] [nvarchar](50) NOT NULL,
	[Computer_type] [nvarchar](50) NULL,
	[Beep_sound] [nvarchar](30) NULL,
	[Themes] [nvarchar](50) NULL,
	[ColorTheme] [nvarchar](50) NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL,
 CONSTRAINT [PK_Computer_settings] PRIMARY KEY CLUSTERED 
(
	[system_name] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub contra_voucher()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'contra_voucher'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' id is an identity, so inserts must omit it. Amounts are decimal(16,7), while the tax and
        ' total columns are decimal(18,5).
        strSQL = "
CREATE TABLE [dbo].[contra_voucher](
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

    End Sub
    Public Sub coulmn_visible_master()

        ' The table name keeps this spelling in both the lookup and the CREATE. Changing only one
        ' of them would make the check miss the table.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'coulmn_visible_master'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        strSQL = "
CREATE TABLE [dbo].[coulmn_visible_master](
	[column_name] [varchar](100) NULL,
	[visible_Status] [varchar](10) NULL,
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

    End Sub
    Public Sub CountryMaster()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'CountryMaster'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        strSQL = "
CREATE TABLE [dbo].[CountryMaster](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[country] [nvarchar](100) NULL,
	[country_ar] [nvarchar](100) NULL
) ON [PRIMARY]
                         "

        ' Unlike the other methods here, this one can run before any command exists. When obj_new
        ' is Nothing, it opens objCon if needed and takes a new command from it.
        If obj_new Is Nothing Then
            If objCon.State <> ConnectionState.Open Then objCon.Open()
            obj_new = objCon.CreateCommand
        End If

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub customer_advance()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'customer_advance'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' advance_mode is the only NOT NULL column, so every insert must give it. advance_amt is
        ' float, while the other money columns are decimal(18,2).
        strSQL = "
CREATE TABLE [dbo].[customer_advance](
	[trx_no] [nvarchar](50) NULL,
	[date] [smalldatetime] NULL,
	[customer_id] [nvarchar](50) NULL,
	[Payment_type] [nvarchar](50) NULL,
	[online_trx_no] [nvarchar](100) NULL,
	[bank_name] [nvarchar](100) NULL,
	[chq_no] [nvarchar](100) NULL,
	[chq_date] [smalldatetime] NULL,
	[Description] [nvarchar](200) NULL,
	[ref_no] [nvarchar](200) NULL,
	[current_bal] [decimal](18, 2) NULL,
	[currency] [nvarchar](50) NULL,
	[advance_amt] [float] NULL,
	[disc_amt] [decimal](18, 2) NULL,
	[new_bal] [decimal](18, 2) NULL,
	[advance_mode] [nvarchar](20) NOT NULL,
	[username] [nvarchar](100) NULL,
	[hijri_date] [nvarchar](50) NULL,
	[bank_holder_code] [nvarchar](20) NULL,
	[inv_no] [nvarchar](20) NULL,
	[amount_in_words] [nvarchar](300) NULL
) ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub device_settings()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'device_settings'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' Keyed on system_name like Computer_settings, giving one row per machine name.
        strSQL = "
CREATE TABLE [dbo].[device_settings](
	[system_name] [nvarchar](50) NOT NULL,
	[cash_drawer] [nvarchar](50) NULL,
	[LED_display] [nvarchar](50) NULL,
 CONSTRAINT [PK_device_settings] PRIMARY KEY CLUSTERED 
(
	[system_name] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub document_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'document_master'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' ImageData is an image column, hence TEXTIMAGE_ON. expire and alert_days are stored as
        ' text, not as date or int, so any comparison on them needs a conversion.
        strSQL = "
CREATE TABLE [dbo].[document_master](
	[document_owner] [nvarchar](200) NULL,
	[document_name] [nvarchar](200) NULL,
	[number] [nvarchar](50) NULL,
	[expire] [nvarchar](30) NULL,
	[FileName] [nvarchar](200) NULL,
	[ImageData] [image] NULL,
	[FileType] [varchar](10) NULL,
	[alert_days] [nvarchar](10) NULL,
	[hijri_date] [nvarchar](100) NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub expense_advance_entry()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'expense_advance_entry'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' trxno is a plain int with no identity or key, so callers assign transaction numbers and
        ' duplicates are not rejected.
        strSQL = "
CREATE TABLE [dbo].[expense_advance_entry](
	[trxno] [int] NULL,
	[date] [smalldatetime] NULL,
	[accountant] [nvarchar](200) NULL,
	[Payment_type] [nvarchar](50) NULL,
	[online_trx_no] [nvarchar](100) NULL,
	[bank_name] [nvarchar](100) NULL,
	[chq_no] [nvarchar](100) NULL,
	[chq_date] [smalldatetime] NULL,
	[Description] [nvarchar](500) NULL,
	[ref_no] [nvarchar](200) NULL,
	[currency] [nvarchar](50) NULL,
	[old_bal] [decimal](18, 2) NULL,
	[paid_amt] [decimal](18, 2) NULL,
	[total_amt] [decimal](18, 2) NULL,
	[username] [nvarchar](100) NULL,
	[hijri_date] [nvarchar](50) NULL
) ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub FinancialYear()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'FinancialYear'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' Only start_date and end_date are required. is_closed and the other closing columns are
        ' added later by FinancialYear_ClosingColumns, so this CREATE must have run first.
        strSQL = "
CREATE TABLE [dbo].[FinancialYear](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[start_date] [date] NOT NULL,
	[end_date] [date] NOT NULL,
	[entrydate] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL,
	[current_year] [int] NULL
) ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub FinancialYear_ClosingColumns()

        ' obj_new is used right after this call, so the call must leave a command ready on an open
        ' connection.
        InitializeConnection()

        ' COL_LENGTH returns NULL when a column is absent, so each ALTER runs once and the batch
        ' can be repeated. is_closed is NOT NULL with a default of 0, so existing rows become open
        ' years when the column is added. If FinancialYear itself is missing, every COL_LENGTH is
        ' NULL and the first ALTER fails, which the Catch hides.
        strSQL = "
IF COL_LENGTH('dbo.FinancialYear', 'is_closed') IS NULL
    ALTER TABLE [dbo].[FinancialYear] ADD [is_closed] BIT NOT NULL CONSTRAINT DF_FinancialYear_is_closed DEFAULT 0;
IF COL_LENGTH('dbo.FinancialYear', 'closed_date') IS NULL
    ALTER TABLE [dbo].[FinancialYear] ADD [closed_date] DATETIME NULL;
IF COL_LENGTH('dbo.FinancialYear', 'closed_by') IS NULL
    ALTER TABLE [dbo].[FinancialYear] ADD [closed_by] INT NULL;
IF COL_LENGTH('dbo.FinancialYear', 'retained_earnings_ledger_id') IS NULL
    ALTER TABLE [dbo].[FinancialYear] ADD [retained_earnings_ledger_id] INT NULL;
IF COL_LENGTH('dbo.FinancialYear', 'net_profit_loss') IS NULL
    ALTER TABLE [dbo].[FinancialYear] ADD [net_profit_loss] DECIMAL(18,2) NULL;
IF COL_LENGTH('dbo.FinancialYear', 'closing_stock_value') IS NULL
    ALTER TABLE [dbo].[FinancialYear] ADD [closing_stock_value] DECIMAL(18,2) NULL;
IF COL_LENGTH('dbo.FinancialYear', 'notes') IS NULL
    ALTER TABLE [dbo].[FinancialYear] ADD [notes] NVARCHAR(500) NULL;"

        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Needs is_closed, so FinancialYear_ClosingColumns must have run first; without that column
    ''' the batch does not compile and nothing changes. In both statements a NULL company or branch
    ''' is grouped as 1, so a NULL-company row and a company-1 row with the same dates count as
    ''' duplicates.
    ''' </summary>
    Public Sub DeduplicateFinancialYear()

        InitializeConnection()

        ' First statement: within each company, branch, start_date and end_date group, closed rows
        ' rank first, then lower ids. Each row after the first is deleted unless it is closed.
        ' Example: ids 5 and 9 open and id 7 closed, same period, give 7 rn 1, 5 rn 2, 9 rn 3, so
        ' 5 and 9 are deleted. Two closed duplicates both stay. Second statement: among
        ' current_year = 1 rows per company and branch, only the latest start_date (lowest id on a
        ' tie) keeps 1, and the others are set to 0. The leading semicolon ends any previous
        ' statement, as WITH requires.
        strSQL = "
;WITH Dups AS (
    SELECT [id],
           ROW_NUMBER() OVER (
               PARTITION BY ISNULL([company], 1), ISNULL([branch], 1), [start_date], [end_date]
               ORDER BY ISNULL([is_closed], 0) DESC, [id] ASC
           ) AS rn
    FROM [dbo].[FinancialYear]
)
DELETE FROM [dbo].[FinancialYear]
WHERE [id] IN (SELECT [id] FROM Dups WHERE rn > 1)
  AND ISNULL([is_closed], 0) = 0;

-- Ensure only one active current_year = 1 row exists per company/branch
;WITH ActiveYears AS (
    SELECT [id],
           ROW_NUMBER() OVER (
               PARTITION BY ISNULL([company], 1), ISNULL([branch], 1)
               ORDER BY [start_date] DESC, [id] ASC
           ) AS rn
    FROM [dbo].[FinancialYear]
    WHERE [current_year] = 1
)
UPDATE [dbo].[FinancialYear]
SET [current_year] = 0
WHERE [id] IN (SELECT [id] FROM ActiveYears WHERE rn > 1);"

        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub financial_year_closing_voucher()

        InitializeConnection()

        ' OBJECT_ID with 'U' tests for a user table, so the CREATE runs only when the table is
        ' absent. The columns are contra_voucher's without the tax and total columns, and id is
        ' also the primary key here. The voucher type row is matched by voucher_name alone, so it
        ' is inserted once, for company 1 and branch 1, with prefix FYC- and voucher_no_start 0.
        strSQL = "
IF OBJECT_ID('dbo.financial_year_closing_voucher', 'U') IS NULL
BEGIN
    CREATE TABLE [dbo].[financial_year_closing_voucher](
        [id] [int] IDENTITY(1,1) NOT NULL PRIMARY KEY,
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
        [edit_date] [datetime] NULL
    ) ON [PRIMARY];
END

IF NOT EXISTS (SELECT 1 FROM [dbo].[voucher_type_master] WHERE [voucher_name] = N'Financial Year Closing')
BEGIN
    INSERT INTO [dbo].[voucher_type_master] ([company], [branch], [voucher_name], [voucher_name_ar], [voucher_prefix], [voucher_no_start])
    VALUES (1, 1, N'Financial Year Closing', N'إقفال السنة المالية', N'FYC-', 0);
END"

        obj_new.CommandText = strSQL
        ' If voucher_type_master or one of its named columns is missing, the insert fails and the
        ' error is dropped here. A table created earlier in the batch stays.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub FinancialYearClosingLog()

        InitializeConnection()

        ' The amount columns default to 0 and created_date defaults to GETDATE(). An insert that
        ' names only financial_year_id therefore gets a dated row with zero balances.
        ' financial_year_id is the only required value without a default.
        strSQL = "
IF OBJECT_ID('dbo.FinancialYearClosingLog', 'U') IS NULL
BEGIN
    CREATE TABLE [dbo].[FinancialYearClosingLog](
        [id] [int] IDENTITY(1,1) NOT NULL PRIMARY KEY,
        [financial_year_id] [int] NOT NULL,
        [company] [int] NULL,
        [branch] [int] NULL,
        [ledger_id] [int] NULL,
        [ledger_name] [nvarchar](250) NULL,
        [nature_of_group] [nvarchar](100) NULL,
        [account_group_name] [nvarchar](200) NULL,
        [closing_debit] [decimal](18,2) NOT NULL DEFAULT 0,
        [closing_credit] [decimal](18,2) NOT NULL DEFAULT 0,
        [net_balance] [decimal](18,2) NOT NULL DEFAULT 0,
        [action_type] [nvarchar](50) NULL,
        [created_date] [datetime] NOT NULL DEFAULT GETDATE(),
        [created_by] [int] NULL
    ) ON [PRIMARY];
END"

        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub footer_contract()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'footer_contract'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' Ten fixed text lines per branch. branch has no key, so several rows for one branch can
        ' exist, and readers must pick one.
        strSQL = "
CREATE TABLE [dbo].[footer_contract](
	[branch] [int] NULL,
	[line1] [nvarchar](500) NULL,
	[line2] [nvarchar](500) NULL,
	[line3] [nvarchar](500) NULL,
	[line4] [nvarchar](500) NULL,
	[line5] [nvarchar](500) NULL,
	[line6] [nvarchar](500) NULL,
	[line7] [nvarchar](500) NULL,
	[line8] [nvarchar](500) NULL,
	[line9] [nvarchar](500) NULL,
	[line10] [nvarchar](500) NULL,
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

    End Sub
    Public Sub footer_quotation()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'footer_quotation'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' Same layout as footer_contract, but stored separately, so each table is edited on its
        ' own.
        strSQL = "
CREATE TABLE [dbo].[footer_quotation](
	[branch] [int] NULL,
	[line1] [nvarchar](500) NULL,
	[line2] [nvarchar](500) NULL,
	[line3] [nvarchar](500) NULL,
	[line4] [nvarchar](500) NULL,
	[line5] [nvarchar](500) NULL,
	[line6] [nvarchar](500) NULL,
	[line7] [nvarchar](500) NULL,
	[line8] [nvarchar](500) NULL,
	[line9] [nvarchar](500) NULL,
	[line10] [nvarchar](500) NULL,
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

    End Sub
    Public Sub form_colors()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'form_colors'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' Colours are stored as nvarchar text, and form_name has no key, so a form can have
        ' duplicate rows.
        strSQL = "
CREATE TABLE [dbo].[form_colors](
	[form_name] [nvarchar](100) NULL,
	[form_color] [nvarchar](100) NULL,
	[button_color] [nvarchar](100) NULL,
	[font_color] [nvarchar](100) NULL
) ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub hold_transaction_modifier()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'hold_transaction_modifier'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' Id is an identity. status and the other columns have no defaults, so new rows get NULL
        ' unless values are given.
        strSQL = "
CREATE TABLE [dbo].[hold_transaction_modifier](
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

    End Sub
    Public Sub Interface_theme()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Interface_theme'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' language is the clustered primary key, so each language has at most one colour row.
        strSQL = "
CREATE TABLE [dbo].[Interface_theme](
	[language] [nvarchar](50) NOT NULL,
	[Color] [nvarchar](50) NULL,
 CONSTRAINT [PK_Interface_theme] PRIMARY KEY CLUSTERED 
(
	[language] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub Inv_QR_code()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Inv_QR_code'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' QR_code and inv_barcode are image columns and QRCode_base64 is text, which is why
        ' TEXTIMAGE_ON is given.
        strSQL = "
CREATE TABLE [dbo].[Inv_QR_code](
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

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub
    Public Sub Inv_QR_code_temp()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Inv_QR_code_temp'")

        If obj.dt.Rows.Count > 0 Then

            Exit Sub

        End If

        ' Same image and text columns as Inv_QR_code but without company, branch and
        ' voucher_type_id, so its only short identifying columns are voucher_no and serial_no.
        strSQL = "
CREATE TABLE [dbo].[Inv_QR_code_temp](
	[voucher_no] [nvarchar](50) NULL,
	[QR_code] [image] NULL,
	[serial_no] [nvarchar](100) NULL,
	[inv_barcode] [image] NULL,
	[QRCode_base64] [text] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "

        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

End Class
