' Installs the stored procedure sp_Income_and_Expenditure_Report_Summary on the database by first
' dropping any existing copy and then creating it again from the embedded T-SQL. When it runs, the
' new procedure calls sp_Income_and_Expenditure_Report with the same five filters and holds that
' procedure's rows in a table variable. It then flattens the rows it needs into one summary row of
' cash, card, credit and total columns. Both commands are sent through the class's shared obj_new
' command with the strSQL text, after InitializeConnection.
Imports System.Data.SqlClient
Partial Public Class UpdateClass9StoreProceedures

#Region "sp_Income_and_Expenditure_Report_Summary"

    ''' <summary>
    ''' Can be run again and again, because each run replaces the procedure with the text below, so
    ''' edits to the SQL take effect on the next run.
    ''' </summary>
    Public Sub sp_Income_and_Expenditure_Report_Summary()

        InitializeConnection()

        ' The drop is sent as its own batch because CREATE PROCEDURE must be the first statement
        ' in its batch. The OBJECT_ID check with type 'P' skips the drop when no procedure of that
        ' name exists.
        strSQL = "

IF OBJECT_ID('dbo.sp_Income_and_Expenditure_Report_Summary', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Income_and_Expenditure_Report_Summary];

"
        obj_new.CommandText = strSQL
        ' Any error from the drop is swallowed, so the create below is still attempted.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' INSERT ... EXEC needs @tbl to match the detail procedure's result set column for column,
        ' in count and in order. Each output column takes one row_type's value with MAX(CASE ...):
        ' other rows give NULL, which MAX ignores, and ISNULL turns a missing row into 0. For
        ' example, a NET row with inc_cash 500 and exp_cash 300 gives net_sales_cash 500 and
        ' net_purchases_cash 300. If two rows shared a row_type, the larger value would win.
        ' SURPLUS, TAX and NET_PROFIT are read only from the exp_ columns.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_Income_and_Expenditure_Report_Summary]
    @fromDate       DATE = NULL,
    @toDate         DATE = NULL,
    @company        INT  = NULL,
    @branch         INT  = NULL,
    @financialYear  INT  = NULL
AS
BEGIN
    SET NOCOUNT ON;

    DECLARE @tbl TABLE (
        id                      INT,
        row_type                VARCHAR(30),
        sort_order              INT,
        exp_particulars         NVARCHAR(250),
        exp_particulars_ar      NVARCHAR(250),
        exp_cash                DECIMAL(18,2),
        exp_card                DECIMAL(18,2),
        exp_credit              DECIMAL(18,2),
        exp_total               DECIMAL(18,2),
        exp_display_cash        NVARCHAR(50),
        exp_display_card        NVARCHAR(50),
        exp_display_credit      NVARCHAR(50),
        exp_display_total       NVARCHAR(50),
        inc_particulars         NVARCHAR(250),
        inc_particulars_ar      NVARCHAR(250),
        inc_cash                DECIMAL(18,2),
        inc_card                DECIMAL(18,2),
        inc_credit              DECIMAL(18,2),
        inc_total               DECIMAL(18,2),
        inc_display_cash        NVARCHAR(50),
        inc_display_card        NVARCHAR(50),
        inc_display_credit      NVARCHAR(50),
        inc_display_total       NVARCHAR(50)
    );

    INSERT INTO @tbl
    EXEC [dbo].[sp_Income_and_Expenditure_Report]
        @fromDate      = @fromDate,
        @toDate        = @toDate,
        @company       = @company,
        @branch        = @branch,
        @financialYear = @financialYear;

    SELECT 
        @fromDate AS from_date,
        @toDate   AS to_date,
        ISNULL(@company, 0) AS company_id,
        ISNULL(@branch, 0)  AS branch_id,

        -- Net Sales
        ISNULL(MAX(CASE WHEN row_type = 'NET' THEN inc_cash END), 0) AS net_sales_cash,
        ISNULL(MAX(CASE WHEN row_type = 'NET' THEN inc_card END), 0) AS net_sales_card,
        ISNULL(MAX(CASE WHEN row_type = 'NET' THEN inc_credit END), 0) AS net_sales_credit,
        ISNULL(MAX(CASE WHEN row_type = 'NET' THEN inc_total END), 0) AS net_sales_total,

        -- Net Purchases
        ISNULL(MAX(CASE WHEN row_type = 'NET' THEN exp_cash END), 0) AS net_purchases_cash,
        ISNULL(MAX(CASE WHEN row_type = 'NET' THEN exp_card END), 0) AS net_purchases_card,
        ISNULL(MAX(CASE WHEN row_type = 'NET' THEN exp_credit END), 0) AS net_purchases_credit,
        ISNULL(MAX(CASE WHEN row_type = 'NET' THEN exp_total END), 0) AS net_purchases_total,

        -- Total Expenditure
        ISNULL(MAX(CASE WHEN row_type = 'TOTAL_EXP' THEN exp_cash END), 0) AS total_expenditure_cash,
        ISNULL(MAX(CASE WHEN row_type = 'TOTAL_EXP' THEN exp_card END), 0) AS total_expenditure_card,
        ISNULL(MAX(CASE WHEN row_type = 'TOTAL_EXP' THEN exp_credit END), 0) AS total_expenditure_credit,
        ISNULL(MAX(CASE WHEN row_type = 'TOTAL_EXP' THEN exp_total END), 0) AS total_expenditure_total,

        -- Gross Surplus (Incl. Tax)
        ISNULL(MAX(CASE WHEN row_type = 'SURPLUS' THEN exp_cash END), 0) AS gross_surplus_cash,
        ISNULL(MAX(CASE WHEN row_type = 'SURPLUS' THEN exp_card END), 0) AS gross_surplus_card,
        ISNULL(MAX(CASE WHEN row_type = 'SURPLUS' THEN exp_credit END), 0) AS gross_surplus_credit,
        ISNULL(MAX(CASE WHEN row_type = 'SURPLUS' THEN exp_total END), 0) AS gross_surplus_total,

        -- Net Tax Payable
        ISNULL(MAX(CASE WHEN row_type = 'TAX' THEN exp_cash END), 0) AS tax_payable_cash,
        ISNULL(MAX(CASE WHEN row_type = 'TAX' THEN exp_card END), 0) AS tax_payable_card,
        ISNULL(MAX(CASE WHEN row_type = 'TAX' THEN exp_credit END), 0) AS tax_payable_credit,
        ISNULL(MAX(CASE WHEN row_type = 'TAX' THEN exp_total END), 0) AS tax_payable_total,

        -- Net Profit (Excl. Tax)
        ISNULL(MAX(CASE WHEN row_type = 'NET_PROFIT' THEN exp_cash END), 0) AS net_profit_cash,
        ISNULL(MAX(CASE WHEN row_type = 'NET_PROFIT' THEN exp_card END), 0) AS net_profit_card,
        ISNULL(MAX(CASE WHEN row_type = 'NET_PROFIT' THEN exp_credit END), 0) AS net_profit_credit,
        ISNULL(MAX(CASE WHEN row_type = 'NET_PROFIT' THEN exp_total END), 0) AS net_profit_total
    FROM @tbl;

END;
"
        obj_new.CommandText = strSQL
        ' A failed create is also swallowed, which leaves the procedure absent if the drop above
        ' succeeded.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
