Imports System.Data.SqlClient

Partial Public Class UpdateClass6_create_table

    ''' <summary>
    ''' The older staff tables that staff_master and staff_salary_slip read and write. staff_master
    ''' inserts without a column list, so its columns follow the order of that insert.
    ''' </summary>
    Public Sub staff_master()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'staff_master'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[staff_master](
    [staff_id] NVARCHAR(50) NOT NULL,
    [first_name] NVARCHAR(150) NULL,
    [second_name] NVARCHAR(150) NULL,
    [third_name] NVARCHAR(150) NULL,
    [place] NVARCHAR(150) NULL,
    [po] NVARCHAR(150) NULL,
    [dist] NVARCHAR(150) NULL,
    [state] NVARCHAR(150) NULL,
    [country] NVARCHAR(150) NULL,
    [gender] NVARCHAR(20) NULL,
    [date_of_birth] DATETIME NULL,
    [mobile_no] NVARCHAR(50) NULL,
    [email_id] NVARCHAR(150) NULL,
    [basic_salary] DECIMAL(18,2) NULL,
    [HRA] DECIMAL(18,2) NULL,
    [food_allowance] DECIMAL(18,2) NULL,
    [transportation_A] DECIMAL(18,2) NULL,
    [commision] DECIMAL(18,2) NULL,
    [joining_date] DATETIME NULL,
    [designation] NVARCHAR(150) NULL,
    [id1] NVARCHAR(150) NULL,
    [id2] NVARCHAR(150) NULL,
    [id3] NVARCHAR(150) NULL,
    [photo] VARBINARY(MAX) NULL,
    [username] NVARCHAR(50) NULL,
    [date] DATETIME NULL,
    [overtime_mode] NVARCHAR(50) NULL,
    [overtime_rate] DECIMAL(18,2) NULL,
    [Login_id] NVARCHAR(50) NULL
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
    ''' One row per receipt of staff_salary_slip; receipt_no is text that the form casts to INT for
    ''' the next number.
    ''' </summary>
    Public Sub staff_pay_slip()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'staff_pay_slip'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[staff_pay_slip](
    [account_type] NVARCHAR(50) NULL,
    [month_and_year] NVARCHAR(50) NULL,
    [receipt_no] NVARCHAR(50) NOT NULL,
    [receipt_date] DATETIME NULL,
    [staff_id] NVARCHAR(50) NULL,
    [narration] NVARCHAR(250) NULL,
    [basic_salary] DECIMAL(18,2) NULL,
    [HRA] DECIMAL(18,2) NULL,
    [food_allowance] DECIMAL(18,2) NULL,
    [transportation_A] DECIMAL(18,2) NULL,
    [commision] DECIMAL(18,2) NULL,
    [old_balance] DECIMAL(18,2) NULL,
    [ot_hours] DECIMAL(18,2) NULL,
    [ot_rate] DECIMAL(18,2) NULL,
    [ot_amount] DECIMAL(18,2) NULL,
    [total_salary] DECIMAL(18,2) NULL,
    [total_working_days] DECIMAL(18,2) NULL,
    [worked_days] DECIMAL(18,2) NULL,
    [leave_days] DECIMAL(18,2) NULL,
    [salary_deduction] DECIMAL(18,2) NULL,
    [advance] DECIMAL(18,2) NULL,
    [loan] DECIMAL(18,2) NULL,
    [insurance] DECIMAL(18,2) NULL,
    [Medical] DECIMAL(18,2) NULL,
    [ID_Renewal] DECIMAL(18,2) NULL,
    [Miscellaneous] DECIMAL(18,2) NULL,
    [total_deduction] DECIMAL(18,2) NULL,
    [net_salary] DECIMAL(18,2) NULL,
    [paid_amount] DECIMAL(18,2) NULL,
    [balance] DECIMAL(18,2) NULL,
    [user_id] INT NULL,
    [bank_holder_code] NVARCHAR(20) NULL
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
    ''' staff_salary_slip reads the mode of each deduction from the second column on load; mode 1
    ''' deducts the open balance from the salary.
    ''' </summary>
    Public Sub staff_pay_roll_deduct_settings()
        InitializeConnection()
        obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'staff_pay_roll_deduct_settings'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[staff_pay_roll_deduct_settings](
    [deductions] NVARCHAR(50) NOT NULL,
    [mode] INT NOT NULL DEFAULT 1
) ON [PRIMARY]

INSERT INTO [dbo].[staff_pay_roll_deduct_settings] ([deductions], [mode])
VALUES (N'Advance_Salary', 1), (N'Medical', 1), (N'Insurance', 1), (N'Loan', 1), (N'ID_Renewal', 1), (N'Miscellaneous', 1)
"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
