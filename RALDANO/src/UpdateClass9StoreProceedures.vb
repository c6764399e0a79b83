' Installs stored procedures into the SQL Server database that Class1's connection string points
' to. Table_Updation9 first copies session values from Class_sharedData and opens the shared
' connection. It then runs a fixed sequence of routines, and each one reuses the single command
' obj_new by replacing its CommandText. Two strategies appear: product_master_proc is created only
' when no routine of that name exists, while sp_TrialBalance is dropped and recreated so its
' definition is always replaced. ExecuteNonQuery errors are swallowed, so a failed script does not
' stop the later routines.
Imports System.Data.SqlClient
Partial Public Class UpdateClass9StoreProceedures

    Dim obj As New Class1
    ''' <summary>
    ''' Built from obj's connection string when the instance is constructed, so InitializeConnection
    ''' normally finds it non-Nothing and only needs to open it.
    ''' </summary>
    Dim objCon As SqlConnection = New SqlConnection(obj.con.ConnectionString)
    ''' <summary>
    ''' obj_new is Nothing until InitializeConnection runs, so any routine that sets CommandText
    ''' before that call throws a NullReferenceException.
    ''' </summary>
    Public obj_new As SqlCommand
    Dim strSQL As String
    Dim Updation7 As New UpdateClass7_insertData
    Dim shop_type, UserId, username, language As String
    Dim MainFormShared As Form
    Dim CompanyId, BranchId As String


    ''' <summary>
    ''' Safe to call repeatedly: it recreates obj and objCon only if they are Nothing, opens the
    ''' connection only when it is not Open, and reuses an existing command by rebinding it to
    ''' objCon.
    ''' </summary>
    Public Sub InitializeConnection()

        ' Create a new connection if objCon is Nothing
        If objCon Is Nothing Then
            If obj Is Nothing Then

                obj = New Class1()

            End If

            objCon = New SqlConnection(obj.con.ConnectionString)

        End If


        ' Open the connection if it's not already open
        If objCon.State <> ConnectionState.Open Then

            objCon.Open()

        End If



        ' Initialize obj_new if it's Nothing
        If obj_new Is Nothing Then

            ' CreateCommand ties the new command to objCon, so every later ExecuteNonQuery runs on
            ' this one connection.
            obj_new = objCon.CreateCommand()

        Else
            ' Update the connection for obj_new if necessary
            obj_new.Connection = objCon

        End If
    End Sub
    Public Sub Table_Updation9()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        ' Call initializeConnection to set up the database connection
        InitializeConnection()
        ' product_master_proc does not open the connection itself, so it depends on the
        ' InitializeConnection call just above.
        product_master_proc()
        sp_TrialBalance()
        SqlDBBackup()
        sp_Client_account_ledger()
        sp_GetClientBalancesList()
        sp_client_due_list()
        sp_Trading_and_Profit_and_Loss()
        sp_Balance_Sheet()
    End Sub

    Public Sub product_master_proc()
        ''=================================================
        obj.gettable("select * from INFORMATION_SCHEMA.ROUTINES where ROUTINE_NAME  = 'product_master_proc'")
        If obj.dt.Rows.Count > 0 Then Exit Sub
        ' The ORDER BY left-pads numeric barcodes with zeros to 100 characters so they sort by
        ' value. For example, '25' becomes 98 zeros plus '25' and sorts before '100', which gets
        ' 97 zeros. Non-numeric barcodes are compared as they stand.
        strSQL = "
CREATE PROCEDURE [dbo].[product_master_proc]
	
AS
SELECT  [Barcode] ,[product_name_EN] as [Product name] ,[product_name_AR] as [Product name],b.category_nameEN as Category  ,[sale_price] as [Sale Price] 
FROM [product_master_view]
 A inner join Category_master B on A.Category_code=b.code 
order by case IsNumeric(barcode) when 1 then Replicate('0', 100 - Len(barcode)) + barcode else barcode  end
                         "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub sp_TrialBalance()
        InitializeConnection()
        ' CREATE PROCEDURE fails if the name exists, so the old definition is dropped first;
        ' OBJECT_ID with 'P' limits the drop to stored procedures.
        strSQL = "
IF OBJECT_ID('dbo.sp_TrialBalance', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_TrialBalance];
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ''=================================================
        strSQL = "
CREATE PROCEDURE [dbo].[sp_TrialBalance]
    @fromDate       DATE,
    @toDate         DATE,
    @financialYear  INT = NULL
AS
BEGIN
    SET NOCOUNT ON;

    IF @financialYear = 0 SET @financialYear = NULL;

    DECLARE @fyStartDate DATE = NULL;
    DECLARE @fyEndDate   DATE = NULL;
    DECLARE @fyIsClosed  BIT  = 0;

    IF OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL
    BEGIN
        IF @financialYear IS NOT NULL
        BEGIN
            SELECT TOP 1
                @fyStartDate = [start_date],
                @fyEndDate   = [end_date],
                @fyIsClosed  = ISNULL([is_closed], 0)
            FROM [dbo].[FinancialYear]
            WHERE [id] = @financialYear;
        END
        ELSE
        BEGIN
            SELECT TOP 1
                @financialYear = [id],
                @fyStartDate   = [start_date],
                @fyEndDate     = [end_date],
                @fyIsClosed    = ISNULL([is_closed], 0)
            FROM [dbo].[FinancialYear]
            WHERE @fromDate >= [start_date] AND @toDate <= [end_date]
            ORDER BY ISNULL([current_year], 0) DESC, [id] DESC;
        END
    END

    ;WITH Opening AS (
        SELECT
            je.branch,
            je.company,
            je.ledger_name,
            SUM(CASE WHEN je.accountsMode='Dr' THEN ISNULL(je.opening_balance,0)
                     WHEN je.accountsMode='Cr' THEN -ISNULL(je.opening_balance,0)
                     ELSE 0 END) +
            SUM(ISNULL(je.debit_amount,0)) -
            SUM(ISNULL(je.credit_amount,0)) AS opening_net
        FROM journal_entry je
        WHERE je.date < @fromDate
          AND (@financialYear IS NULL OR ISNULL(je.financial_year, 0) = 0 OR je.financial_year <= @financialYear)
          AND NOT (@financialYear IS NOT NULL AND ISNULL(je.ledgerType, '') = 'FYClosing' AND je.financial_year = @financialYear)
        GROUP BY je.branch, je.company, je.ledger_name
    ),

    Period AS (
        SELECT
            je.branch,
            je.company,
            je.ledger_name,
            SUM(ISNULL(je.debit_amount,0))  AS period_debit,
            SUM(ISNULL(je.credit_amount,0)) AS period_credit
        FROM journal_entry je
        WHERE je.date BETWEEN @fromDate AND @toDate
          AND ISNULL(je.ledgerType, '') <> 'FYClosing'
          AND (
              @financialYear IS NULL
              OR je.financial_year = @financialYear
              OR (@fyIsClosed = 0 AND ISNULL(je.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND je.date BETWEEN @fyStartDate AND @fyEndDate)
          )
        GROUP BY je.branch, je.company, je.ledger_name
    )

    SELECT 
        al.branch AS branch_id,
        al.company AS company_id,
        al.Id      AS ledger_id,
        al.ledger_name,
        al.ledger_name_ar,
        pg_child.account_group_name,
        pg_child.account_group_name_ar,
        COALESCE(pg_parent.account_group_name, pg_child.account_group_name)     AS parent_group_name,
        COALESCE(pg_parent.account_group_name_ar, pg_child.account_group_name_ar) AS parent_group_name_ar,

        -- Opening balance split into Dr / Cr
        CASE WHEN ISNULL(op.opening_net,0) > 0 THEN op.opening_net ELSE 0 END AS opening_debit,
        CASE WHEN ISNULL(op.opening_net,0) < 0 THEN ABS(op.opening_net) ELSE 0 END AS opening_credit,

        -- Current Period Debits & Credits
        ISNULL(pe.period_debit,0)  AS total_debit,
        ISNULL(pe.period_credit,0) AS total_credit,

        -- Closing balance calculation
        CASE 
            WHEN (ISNULL(op.opening_net,0) + ISNULL(pe.period_debit,0) - ISNULL(pe.period_credit,0)) > 0
            THEN (ISNULL(op.opening_net,0) + ISNULL(pe.period_debit,0) - ISNULL(pe.period_credit,0))
            ELSE 0
        END AS debit_closing,

        CASE 
            WHEN (ISNULL(op.opening_net,0) + ISNULL(pe.period_debit,0) - ISNULL(pe.period_credit,0)) < 0
            THEN ABS(ISNULL(op.opening_net,0) + ISNULL(pe.period_debit,0) - ISNULL(pe.period_credit,0))
            ELSE 0
        END AS credit_closing

    FROM account_ledger al
    LEFT JOIN Opening op ON op.ledger_name = al.Id AND op.company = al.company AND op.branch = al.branch
    LEFT JOIN Period  pe ON pe.ledger_name = al.Id AND pe.company = al.company AND pe.branch = al.branch
    LEFT JOIN account_group pg_child ON pg_child.Id = al.parent_group
    LEFT JOIN account_group pg_parent ON pg_parent.Id = pg_child.parent_group

    ORDER BY parent_group_name, account_group_name, ledger_name;

END
                         "
        ' Both CTEs join journal_entry.ledger_name to account_ledger.Id, so that column must hold
        ' ledger ids. Ledgers with no entries still appear, with zeros, because of the LEFT JOINs.
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

End Class
