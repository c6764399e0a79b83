Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class UpdateClass9StoreProceedures

    Sub sp_Balance_Sheet_Summary()
        Call InitializeConnection()
        ' The OBJECT_ID check with type 'P' makes the drop a no-op when the procedure is absent,
        ' so this Sub can be run repeatedly.
        strSQL = "
IF OBJECT_ID('dbo.sp_Balance_Sheet_Summary', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Balance_Sheet_Summary];
"
        obj_new.CommandText = strSQL
        Try
            ' A failed drop is swallowed. If the old procedure is still in place, the CREATE below
            ' then fails as well.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' CREATE PROCEDURE must be the first statement in its batch, so the drop above runs as
        ' a separate command before this one.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_Balance_Sheet_Summary]
    @fromDate       DATE = NULL,
    @toDate         DATE = NULL,
    @company        INT = NULL,
    @branch         INT = NULL,
    @closingStock   DECIMAL(18,2) = NULL,
    @financialYear  INT = NULL
AS
BEGIN
    SET NOCOUNT ON;

    SET @fromDate = ISNULL(@fromDate, '1900-01-01');
    SET @toDate   = ISNULL(@toDate, CAST(GETDATE() AS DATE));
    IF @company = 0 SET @company = NULL;
    IF @branch = 0  SET @branch = NULL;

    DECLARE @tbl TABLE (
        line_no                 INT,
        liability_particulars   NVARCHAR(250),
        liability_particulars_ar NVARCHAR(250),
        liability_group_name    NVARCHAR(250),
        liability_group_name_ar NVARCHAR(250),
        liability_ledger_name   NVARCHAR(250),
        liability_ledger_name_ar NVARCHAR(250),
        liability_inner_amount  DECIMAL(18,2),
        liability_amount        DECIMAL(18,2),
        asset_particulars       NVARCHAR(250),
        asset_particulars_ar    NVARCHAR(250),
        asset_group_name        NVARCHAR(250),
        asset_group_name_ar     NVARCHAR(250),
        asset_ledger_name       NVARCHAR(250),
        asset_ledger_name_ar    NVARCHAR(250),
        asset_inner_amount      DECIMAL(18,2),
        asset_amount            DECIMAL(18,2),
        total_liabilities       DECIMAL(18,2),
        total_assets            DECIMAL(18,2),
        credit_amount           DECIMAL(18,2),
        debit_amount            DECIMAL(18,2),
        dr_particulars          NVARCHAR(250),
        dr_particulars_ar       NVARCHAR(250),
        dr_ledger_name          NVARCHAR(250),
        dr_amount               DECIMAL(18,2),
        cr_particulars          NVARCHAR(250),
        cr_particulars_ar       NVARCHAR(250),
        cr_ledger_name          NVARCHAR(250),
        cr_amount               DECIMAL(18,2)
    );

    INSERT INTO @tbl
    EXEC [dbo].[sp_Balance_Sheet]
        @fromDate      = @fromDate,
        @toDate        = @toDate,
        @company       = @company,
        @branch        = @branch,
        @closingStock  = @closingStock,
        @financialYear = @financialYear;

    SELECT 
        @fromDate AS from_date,
        @toDate   AS to_date,
        ISNULL(@company, 0) AS company_id,
        ISNULL(@branch, 0)  AS branch_id,

        -- Liabilities breakdown
        ISNULL(SUM(CASE WHEN liability_particulars LIKE '%Capital%' AND liability_particulars NOT LIKE '%Profit%' THEN liability_amount ELSE 0 END), 0) AS capital_amount,
        ISNULL(SUM(CASE WHEN liability_particulars LIKE '%Profit and Loss%' OR liability_particulars LIKE '%Net Profit%' THEN liability_amount 
                        WHEN liability_particulars LIKE '%Loss%' THEN -liability_amount ELSE 0 END), 0) AS net_profit_loss,
        ISNULL(SUM(CASE WHEN liability_particulars LIKE '%Loans%' THEN liability_amount ELSE 0 END), 0) AS loans_and_long_term_liabilities,
        ISNULL(SUM(CASE WHEN liability_particulars = 'Current Liabilities' THEN liability_amount ELSE 0 END), 0) AS current_liabilities,
        ISNULL(SUM(CASE WHEN liability_particulars = 'Sundry Creditors' THEN liability_inner_amount ELSE 0 END), 0) AS sundry_creditors,

        -- Assets breakdown
        ISNULL(SUM(CASE WHEN asset_particulars = 'Fixed Assets' THEN asset_amount ELSE 0 END), 0) AS fixed_assets,
        ISNULL(SUM(CASE WHEN asset_particulars = 'Investments' THEN asset_amount ELSE 0 END), 0) AS investments,
        ISNULL(SUM(CASE WHEN asset_particulars LIKE '%Stock%' THEN asset_inner_amount ELSE 0 END), 0) AS closing_stock,
        ISNULL(SUM(CASE WHEN asset_particulars = 'Sundry Debtors' THEN asset_inner_amount ELSE 0 END), 0) AS sundry_debtors,
        ISNULL(SUM(CASE WHEN asset_particulars = 'Bank Accounts' THEN asset_inner_amount ELSE 0 END), 0) AS bank_balance,
        ISNULL(SUM(CASE WHEN asset_particulars = 'Cash In Hand' THEN asset_inner_amount ELSE 0 END), 0) AS cash_in_hand,
        ISNULL(SUM(CASE WHEN asset_particulars = 'Current Assets' THEN asset_amount ELSE 0 END), 0) AS total_current_assets,

        -- Grand Totals
        ISNULL(MAX(total_liabilities), 0) AS total_liabilities,
        ISNULL(MAX(total_assets), 0)      AS total_assets,

        -- Difference / Suspense
        ISNULL(SUM(CASE WHEN liability_particulars LIKE '%Difference%' THEN liability_amount 
                        WHEN asset_particulars LIKE '%Difference%' THEN -asset_amount ELSE 0 END), 0) AS difference_in_balances,

        -- Financial Ratios
        (ISNULL(SUM(CASE WHEN asset_particulars = 'Current Assets' THEN asset_amount ELSE 0 END), 0) -
         ISNULL(SUM(CASE WHEN liability_particulars = 'Current Liabilities' THEN liability_amount ELSE 0 END), 0)) AS working_capital,
        CASE 
            WHEN ISNULL(SUM(CASE WHEN liability_particulars = 'Current Liabilities' THEN liability_amount ELSE 0 END), 0) > 0
            THEN CAST(ISNULL(SUM(CASE WHEN asset_particulars = 'Current Assets' THEN asset_amount ELSE 0 END), 0) /
                      SUM(CASE WHEN liability_particulars = 'Current Liabilities' THEN liability_amount ELSE 0 END) AS DECIMAL(38,2))
            ELSE 0 
        END AS current_ratio
    FROM @tbl;
END
"
        ' Example: current assets of 150000 and current liabilities of 100000 give a working
        ' capital of 50000 and a current_ratio of 1.50. If current liabilities are zero or
        ' less, the ratio is 0. A ratio of 1000 or more still fits DECIMAL(38,2) and is
        ' returned as it is.
        obj_new.CommandText = strSQL
        ' Rows are matched by their particulars text, so renaming a group inside sp_Balance_Sheet
        ' changes these figures. A liability row containing 'Profit and Loss' or 'Net Profit' adds
        ' to net_profit_loss, and any other row containing 'Loss' subtracts, so a 'Net Loss' row
        ' of 2000 gives -2000. Sundry creditors, stock, debtors, bank and cash read the inner
        ' ledger-level column, while the group lines read the outer amount. The grand totals use
        ' MAX, so a total repeated on many rows is counted once.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The existence check runs through obj.gettable and then reads the rows it left in obj.dt,
    ''' while the CREATE runs through obj_new, so both objects have to be usable when this Sub is
    ''' called.
    ''' </summary>
    Sub SqlDBBackup()
        ' An existing SqlDBBackup is kept as it is and never replaced, unlike the summary
        ' procedure, which is dropped and recreated.
        obj.gettable("select * from INFORMATION_SCHEMA.ROUTINES where ROUTINE_NAME  = 'SqlDBBackup'")
        ' ROUTINE_NAME is matched without a schema, and ROUTINES lists functions as well as
        ' procedures, so any routine of that name in any schema also stops the create.
        If obj.dt.Rows.Count > 0 Then
            Exit Sub
        End If
        ' Style 112 gives yyyymmdd and style 108 gives hh:mm:ss with the colons removed, so
        ' the file name carries 14 digits. Two runs within the same second target the same
        ' file. The database server resolves the path, so the folder must exist on that
        ' machine.
        strSQL = "
CREATE proc [dbo].[SqlDBBackup]  
as  
begin  

declare @path varchar(1000)
DECLARE @filename varchar(250)  
set @filename=CONVERT(VARCHAR(8), GETDATE(), 112) + REPLACE(CONVERT(varchar, GETDATE(), 108), ':','')

set @path='d:\backup\Inventory_'+@filename+'.bak';  
BACKUP DATABASE Inventory to DISK=@path;  
end
                         "
        ' The backup folder and the database name are fixed inside the procedure body. Because
        ' this Sub never replaces an existing SqlDBBackup, changing either one takes effect only
        ' after the old procedure is dropped.
        obj_new.CommandText = strSQL
        Try
            ' A failed CREATE, for example one lacking permission, is swallowed, and the Sub
            ' returns as though it succeeded.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

End Class
