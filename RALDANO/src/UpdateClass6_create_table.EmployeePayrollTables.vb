' Creates or upgrades SQL Server tables for employee attendance, leave, loans, salary slips,
' document records and delivery channels. Each method calls InitializeConnection, then looks the
' table name up in INFORMATION_SCHEMA.TABLES through obj.gettable and reads the result from
' obj.dt. If the table is missing, the method runs a CREATE TABLE through obj_new, using the
' shared strSQL field. For the four payroll tables, an existing table instead gets a
' financial_year column, which is then filled from dbo.FinancialYear. Every database error is
' caught and discarded, so a failed step leaves the schema as it was.
Imports System.Data.SqlClient
Imports System.Reflection.Emit
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Data.OleDb
Imports System.Security.Cryptography
Partial Public Class UpdateClass6_create_table

    ''' <summary>
    ''' The existence check matches on TABLE_NAME alone, with no schema filter, so a table of this
    ''' name in any schema counts as present and skips the CREATE.
    ''' </summary>
    Public Sub employee_attendance()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'employee_attendance'")
        If obj.dt.Rows.Count > 0 Then
            ' The column add and the backfill share one Try, so if the ALTER throws, the backfill
            ' is skipped silently.
            Try
                ' COL_LENGTH returns NULL only when the column is absent, so the ALTER runs once
                ' and later calls do nothing. It runs as its own command because SQL Server
                ' compiles a whole batch first, and an UPDATE naming a column that does not exist
                ' yet would fail to compile.
                obj_new.CommandText = "IF COL_LENGTH('dbo.employee_attendance', 'financial_year') IS NULL ALTER TABLE [dbo].[employee_attendance] ADD [financial_year] [int] NULL;"
                obj_new.ExecuteNonQuery()

                ' Fills financial_year only where it is still NULL, so values already set are
                ' kept. OUTER APPLY picks one FinancialYear row whose range contains the
                ' attendance date, preferring current_year = 1 (NULL counts as 0) and then the
                ' highest id. Example: a date covered by year 3 (current_year 0) and year 5
                ' (current_year 1) gets 5. Rows with no matching year stay NULL because of the
                ' fy.[id] IS NOT NULL filter.
                obj_new.CommandText = "
IF COL_LENGTH('dbo.employee_attendance', 'financial_year') IS NOT NULL AND OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL
    UPDATE ea
    SET ea.[financial_year] = fy.[id]
    FROM [dbo].[employee_attendance] ea
    OUTER APPLY (
        SELECT TOP 1 [id]
        FROM [dbo].[FinancialYear]
        WHERE ea.[date] BETWEEN [start_date] AND [end_date]
        ORDER BY ISNULL([current_year], 0) DESC, [id] DESC
    ) fy
    WHERE ea.[financial_year] IS NULL AND fy.[id] IS NOT NULL;"
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' An existing table never reaches the CREATE below, whether or not the upgrade
            ' succeeded.
            Return
        End If

        ' UQ_employee_attendance allows one row per employee per date, so a second insert for the
        ' same day fails. DECIMAL(5,2) limits hours to 999.99. A row inserted without values gets
        ' status 'Present' and 8 working hours.
        strSQL = "
CREATE TABLE [dbo].[employee_attendance](
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] INT NULL,
    [branch] INT NULL,
    [financial_year] [int] NULL,
    [employee] INT NOT NULL,
    [date] DATE NOT NULL,
    [status] NVARCHAR(20) NOT NULL DEFAULT 'Present',
    [check_in] TIME NULL,
    [check_out] TIME NULL,
    [working_hours] DECIMAL(5,2) NOT NULL DEFAULT 8,
    [overtime_hours] DECIMAL(5,2) NOT NULL DEFAULT 0,
    [notes] NVARCHAR(255) NULL,
    [username] INT NULL,
    [date_created] DATETIME NULL DEFAULT GETDATE(),

    CONSTRAINT UQ_employee_attendance UNIQUE ([employee], [date])
) ON [PRIMARY]
"
        obj_new.CommandText = strSQL

        Try
            ' Errors here are swallowed, for example when the table was created between the
            ' existence check and this call.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub employee_leave()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'employee_leave'")
        If obj.dt.Rows.Count > 0 Then
            Try
                obj_new.CommandText = "IF COL_LENGTH('dbo.employee_leave', 'financial_year') IS NULL ALTER TABLE [dbo].[employee_leave] ADD [financial_year] [int] NULL;"
                obj_new.ExecuteNonQuery()

                ' Leave is matched on its start_date, so a leave that crosses a year boundary is
                ' assigned to the year in which it starts. The year selection and the NULL-only
                ' rule are the same as for attendance.
                obj_new.CommandText = "
IF COL_LENGTH('dbo.employee_leave', 'financial_year') IS NOT NULL AND OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL
    UPDATE el
    SET el.[financial_year] = fy.[id]
    FROM [dbo].[employee_leave] el
    OUTER APPLY (
        SELECT TOP 1 [id]
        FROM [dbo].[FinancialYear]
        WHERE el.[start_date] BETWEEN [start_date] AND [end_date]
        ORDER BY ISNULL([current_year], 0) DESC, [id] DESC
    ) fy
    WHERE el.[financial_year] IS NULL AND fy.[id] IS NOT NULL;"
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Return
        End If

        ' Nothing in the table ties days to start_date and end_date; days defaults to 1 whatever
        ' the range.
        strSQL = "
CREATE TABLE [dbo].[employee_leave](
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] INT NULL,
    [branch] INT NULL,
    [financial_year] [int] NULL,
    [employee] INT NOT NULL,
    [leave_type] INT NULL,
    [start_date] DATE NOT NULL,
    [end_date] DATE NOT NULL,
    [days] INT NOT NULL DEFAULT 1,
    [reason] NVARCHAR(MAX) NULL,
    [status] NVARCHAR(20) NOT NULL DEFAULT 'Pending',
    [applied_date] DATETIME NULL DEFAULT GETDATE(),
    [approved_by] INT NULL,
    [notes] NVARCHAR(MAX) NULL,
    [username] INT NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
"
        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub employee_loan()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'employee_loan'")
        If obj.dt.Rows.Count > 0 Then
            Try
                obj_new.CommandText = "IF COL_LENGTH('dbo.employee_loan', 'financial_year') IS NULL ALTER TABLE [dbo].[employee_loan] ADD [financial_year] [int] NULL;"
                obj_new.ExecuteNonQuery()

                ' Loans are matched to a financial year by loan_date, using the same selection and
                ' NULL-only update as the other tables.
                obj_new.CommandText = "
IF COL_LENGTH('dbo.employee_loan', 'financial_year') IS NOT NULL AND OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL
    UPDATE el
    SET el.[financial_year] = fy.[id]
    FROM [dbo].[employee_loan] el
    OUTER APPLY (
        SELECT TOP 1 [id]
        FROM [dbo].[FinancialYear]
        WHERE el.[loan_date] BETWEEN [start_date] AND [end_date]
        ORDER BY ISNULL([current_year], 0) DESC, [id] DESC
    ) fy
    WHERE el.[financial_year] IS NULL AND fy.[id] IS NOT NULL;"
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Return
        End If

        ' total_repaid and monthly_deduction both start at 0. Any remaining balance is not stored
        ' and has to be computed from loan_amount.
        strSQL = "
CREATE TABLE [dbo].[employee_loan](
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] INT NULL,
    [branch] INT NULL,
    [financial_year] [int] NULL,
    [employee] INT NOT NULL,
    [loan_amount] DECIMAL(15,2) NOT NULL,
    [loan_date] DATE NOT NULL,
    [monthly_deduction] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [total_repaid] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [reason] NVARCHAR(MAX) NULL,
    [payment_method] NVARCHAR(50) NOT NULL DEFAULT 'Cash',
    [voucher_no] NVARCHAR(100) NULL,
    [status] NVARCHAR(20) NOT NULL DEFAULT 'Active',
    [username] INT NULL,
    [date_created] DATETIME NULL DEFAULT GETDATE()
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
"
        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub employee_salary_slip()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'employee_salary_slip'")
        If obj.dt.Rows.Count > 0 Then
            Try
                obj_new.CommandText = "IF COL_LENGTH('dbo.employee_salary_slip', 'financial_year') IS NULL ALTER TABLE [dbo].[employee_salary_slip] ADD [financial_year] [int] NULL;"
                obj_new.ExecuteNonQuery()

                ' A slip's reference date is its payment_date or, if that is NULL, the first day
                ' of its month and year. For example, an unpaid slip for month 4 of 2024 is
                ' matched on 2024-04-01. One row with a month outside 1 to 12 makes DATEFROMPARTS
                ' raise an error, which aborts the whole UPDATE, and the catch then hides it.
                obj_new.CommandText = "
IF COL_LENGTH('dbo.employee_salary_slip', 'financial_year') IS NOT NULL AND OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL
    UPDATE ss
    SET ss.[financial_year] = fy.[id]
    FROM [dbo].[employee_salary_slip] ss
    OUTER APPLY (
        SELECT TOP 1 [id]
        FROM [dbo].[FinancialYear]
        WHERE COALESCE(ss.[payment_date], DATEFROMPARTS(ss.[year], ss.[month], 1)) BETWEEN [start_date] AND [end_date]
        ORDER BY ISNULL([current_year], 0) DESC, [id] DESC
    ) fy
    WHERE ss.[financial_year] IS NULL AND fy.[id] IS NOT NULL;"
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Return
        End If

        ' The unique constraint allows one slip per employee per month and year. The payment_date
        ' used by the backfill is the only date column here that can be NULL.
        strSQL = "
CREATE TABLE [dbo].[employee_salary_slip](
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] INT NULL,
    [branch] INT NULL,
    [financial_year] [int] NULL,
    [employee] INT NOT NULL,

    [slip_number] NVARCHAR(100) NULL,
    [month] INT NOT NULL,
    [year] INT NOT NULL,
    [payment_date] DATE NULL,

    [total_working_days] INT NOT NULL DEFAULT 30,
    [present_days] DECIMAL(5,2) NOT NULL DEFAULT 30,
    [absent_days] DECIMAL(5,2) NOT NULL DEFAULT 0,
    [leave_days] DECIMAL(5,2) NOT NULL DEFAULT 0,
    [overtime_hours] DECIMAL(5,2) NOT NULL DEFAULT 0,

    [basic_salary] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [housing_allowance] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [transport_allowance] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [food_allowance] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [other_allowance] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [overtime_pay] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [bonus] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [gross_salary] DECIMAL(15,2) NOT NULL DEFAULT 0,

    [absent_deduction] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [loan_deduction] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [other_deductions] DECIMAL(15,2) NOT NULL DEFAULT 0,
    [total_deductions] DECIMAL(15,2) NOT NULL DEFAULT 0,

    [net_salary] DECIMAL(15,2) NOT NULL DEFAULT 0,

    [status] NVARCHAR(20) NOT NULL DEFAULT 'Generated',
    [payment_method] NVARCHAR(50) NOT NULL DEFAULT 'Bank Transfer',

    [accrual_voucher_no] NVARCHAR(100) NULL,
    [payment_voucher_no] NVARCHAR(100) NULL,
    [notes] NVARCHAR(MAX) NULL,

    [date] DATETIME NULL DEFAULT GETDATE(),
    [username] INT NULL,

    CONSTRAINT UQ_employee_salary_slip_employee_month_year
    UNIQUE ([employee], [month], [year])
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
"
        obj_new.CommandText = strSQL

        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Creates document_record only if it is absent. It never adds a financial_year column to an
    ''' existing table.
    ''' </summary>
    Public Sub create_document_master()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'document_record'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        ' Dates such as expire and alert_days are stored as nvarchar, so the database does not
        ' check their format. File contents go in the image column ImageData.
        strSQL = "
CREATE TABLE [dbo].[document_record](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[employee_id] [int] NULL,
	[document_name] [nvarchar](200) NULL,
	[number] [nvarchar](50) NULL,
	[expire] [nvarchar](30) NULL,
	[FileName] [nvarchar](200) NULL,
	[ImageData] [image] NULL,
	[FileType] [varchar](10) NULL,
	[alert_days] [nvarchar](10) NULL,
	[hijri_date] [nvarchar](100) NULL,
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
    End Sub

    ''' <summary>
    ''' Uses the same create-only pattern as create_document_master: an existing
    ''' delivery_channel_master is left as it is.
    ''' </summary>
    Public Sub delivery_channel_master()

        InitializeConnection()

        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'delivery_channel_master'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        ' Unlike the payroll tables, this table declares no primary key or unique constraint, so
        ' duplicate channel names are accepted.
        strSQL = "
CREATE TABLE [dbo].[delivery_channel_master](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[channel_name_en] [nvarchar](100) NULL,
	[channel_name_ar] [nvarchar](100) NULL,
    [online_price_no] [nvarchar](100) NULL,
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


    End Sub

End Class
