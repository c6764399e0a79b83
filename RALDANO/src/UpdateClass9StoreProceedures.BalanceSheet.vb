Imports System
Imports Npgsql
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms
Imports System.Data.SqlClient

Partial Public Class UpdateClass9StoreProceedures

    ''' <summary>
    ''' Drops and recreates dbo.sp_Balance_Sheet, then calls sp_Balance_Sheet_Summary. It can be run
    ''' repeatedly, and no SQL error from either batch reaches the caller.
    ''' </summary>
    Public Sub sp_Balance_Sheet()
        ' Runs before obj_new is given any command text in this method.
        InitializeConnection()

        ' The existence check lets the drop run on a database that never had the procedure. The
        ' drop and the create are sent as separate commands because CREATE PROCEDURE must be the
        ' first statement in its batch, and ADO.NET does not split text on GO.
        strSQL = "
IF OBJECT_ID('dbo.sp_Balance_Sheet', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Balance_Sheet];
"
        ' obj_new receives the drop text first and the create text later, so both batches run on
        ' one command over whatever connection InitializeConnection prepared. strSQL is
        ' overwritten in between and ends the method holding the create text. The procedure
        ' created next takes six optional parameters. A zero company, branch or financial year
        ' becomes NULL, which removes that filter, and missing dates become 1900-01-01 and today.
        ' So a call with @company = 0 and no dates reports every company's ledgers up to the
        ' current date.
        obj_new.CommandText = strSQL
        ' Neither Try logs or rethrows, so the only way to see whether the procedure was replaced
        ' is to inspect the database. Inside the procedure, opening stock comes from three sources
        ' in turn. The first is the Opening Stock or Stock In Hand opening-balance rows for the
        ' year. If that is still zero or below, the next is the closing stock of the latest closed
        ' earlier year, and after that opening_stock_transaction price times qty. A negative
        ' result is clamped to 0. Closing stock takes a positive @closingStock first, then a
        ' closed year's stored value, then positive STOCK quantities times AvgCost, or times cost
        ' when AvgCost is 0.
        Try
            ' A drop failure is discarded and the create below still runs. If the old procedure is
            ' still present, that create fails and is discarded too, so the previous definition
            ' stays in use.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Sign rule for the whole procedure: a ledger's net is debit-positive, so Cr opening
        ' balances are negated and closing_net = opening + debits - credits. For example, a 500 Cr
        ' opening with 200 debit and 100 credit gives -500 + 200 - 100 = -400, which the
        ' liabilities side prints as 400 and an assets side would print as -400.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_Balance_Sheet]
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
    IF @company = 0       SET @company = NULL;
    IF @branch = 0        SET @branch = NULL;
    IF @financialYear = 0 SET @financialYear = NULL;

    -- Resolve FinancialYear boundaries and closing metadata when @financialYear is specified
    DECLARE @fyStartDate    DATE = NULL;
    DECLARE @fyEndDate      DATE = NULL;
    DECLARE @fyIsClosed     BIT  = 0;
    DECLARE @fyClosingStock DECIMAL(18,2) = 0;

    IF @financialYear IS NOT NULL AND OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL
    BEGIN
        SELECT TOP 1
            @fyStartDate    = [start_date],
            @fyEndDate      = [end_date],
            @fyIsClosed     = ISNULL([is_closed], 0),
            @fyClosingStock = ISNULL([closing_stock_value], 0)
        FROM [dbo].[FinancialYear]
        WHERE [id] = @financialYear;
    END

    ----------------------------------------------------------------------------
    -- 1. Resolve Ledger Hierarchy & Classification
    ----------------------------------------------------------------------------
    DECLARE @LedgerHierarchy TABLE (
        ledger_id             INT PRIMARY KEY,
        ledger_name           NVARCHAR(200),
        ledger_name_ar        NVARCHAR(200),
        group_id              INT,
        account_group_name    NVARCHAR(200),
        account_group_name_ar NVARCHAR(200),
        root_group_name       NVARCHAR(200),
        root_group_name_ar    NVARCHAR(200),
        natureOfGroup_name    NVARCHAR(100)
    );

    INSERT INTO @LedgerHierarchy
    SELECT 
        al.Id AS ledger_id,
        al.ledger_name,
        al.ledger_name_ar,
        ag_child.Id AS group_id,
        ag_child.account_group_name,
        ag_child.account_group_name_ar,
        COALESCE(ag_parent.account_group_name, ag_child.account_group_name) AS root_group_name,
        COALESCE(ag_parent.account_group_name_ar, ag_child.account_group_name_ar) AS root_group_name_ar,
        nog.natureOfGroup_name
    FROM account_ledger al
    INNER JOIN account_group ag_child ON ag_child.Id = al.parent_group
    LEFT JOIN account_group ag_parent ON ag_parent.Id = ag_child.parent_group
    LEFT JOIN nature_of_group nog ON nog.Id = COALESCE(ag_child.nature_of_group, ag_parent.nature_of_group)
    WHERE (@company IS NULL OR al.company = @company)
      AND (@branch IS NULL OR al.branch = @branch);

    ----------------------------------------------------------------------------
    -- 2. Calculate Opening, Period and Closing Balances per Ledger
    ----------------------------------------------------------------------------
    DECLARE @LedgerBalances TABLE (
        ledger_id             INT PRIMARY KEY,
        opening_net           DECIMAL(18,2),
        period_debit          DECIMAL(18,2),
        period_credit         DECIMAL(18,2),
        closing_net           DECIMAL(18,2)
    );

    ;WITH OpBal AS (
        SELECT 
            ob.ledger_name,
            SUM(CASE WHEN ob.accountsMode = 'Cr' THEN -ISNULL(ob.opening_balance, 0)
                     ELSE ISNULL(ob.opening_balance, 0) END) AS ob_net
        FROM openingBalance_entry ob
        WHERE (@company IS NULL OR ob.company = @company)
          AND (@branch IS NULL OR ob.branch = @branch)
          AND (@financialYear IS NULL OR ob.financial_year IS NULL OR ob.financial_year <= @financialYear)
        GROUP BY ob.ledger_name
    ),
    TrxBal AS (
        SELECT 
            je.ledger_name,
            SUM(ISNULL(je.debit_amount, 0))  AS total_dr,
            SUM(ISNULL(je.credit_amount, 0)) AS total_cr
        FROM journal_entry je
        WHERE je.date <= @toDate
          AND (@company IS NULL OR je.company = @company)
          AND (@branch IS NULL OR je.branch = @branch)
          AND (@financialYear IS NULL OR ISNULL(je.financial_year, 0) = 0 OR je.financial_year <= @financialYear)
          AND NOT (@financialYear IS NOT NULL AND ISNULL(je.ledgerType, '') = 'FYClosing' AND je.financial_year = @financialYear)
        GROUP BY je.ledger_name
    )
    INSERT INTO @LedgerBalances
    SELECT 
        lh.ledger_id,
        ISNULL(ob.ob_net, 0) AS opening_net,
        ISNULL(tb.total_dr, 0) AS period_debit,
        ISNULL(tb.total_cr, 0) AS period_credit,
        (ISNULL(ob.ob_net, 0) + ISNULL(tb.total_dr, 0) - ISNULL(tb.total_cr, 0)) AS closing_net
    FROM @LedgerHierarchy lh
    LEFT JOIN OpBal ob ON ob.ledger_name = lh.ledger_id
    LEFT JOIN TrxBal tb ON tb.ledger_name = lh.ledger_id;

    ----------------------------------------------------------------------------
    -- 3. Calculate Opening & Closing Stock
    ----------------------------------------------------------------------------
    DECLARE @opening_stock_val DECIMAL(18,2) = 0;
    SELECT @opening_stock_val = ISNULL(SUM(
        CASE WHEN ob.accountsMode = 'Cr' THEN -ISNULL(ob.opening_balance, 0)
             ELSE ISNULL(ob.opening_balance, 0)
        END
    ), 0)
    FROM openingBalance_entry ob
    INNER JOIN account_ledger al ON al.Id = ob.ledger_name
    LEFT JOIN account_group ag ON ag.Id = al.parent_group
    WHERE (al.ledger_name LIKE '%Opening Stock%' OR ag.account_group_name = 'Stock In Hand')
      AND (@company IS NULL OR ob.company = @company)
      AND (@branch IS NULL OR ob.branch = @branch)
      AND (@financialYear IS NULL OR ob.financial_year = @financialYear);

    -- If still zero and viewing a financial year after a prior closed year, carry forward previous closed year's closing stock
    IF @opening_stock_val <= 0 AND @financialYear IS NOT NULL AND @fyStartDate IS NOT NULL AND OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL
    BEGIN
        SELECT TOP 1 @opening_stock_val = ISNULL([closing_stock_value], 0)
        FROM [dbo].[FinancialYear]
        WHERE [id] <> @financialYear
          AND ISNULL([is_closed], 0) = 1
          AND [end_date] < @fyStartDate
          AND (@company IS NULL OR [company] = @company)
          AND (@branch IS NULL OR [branch] = @branch)
        ORDER BY [end_date] DESC, [id] DESC;
    END

    IF @opening_stock_val <= 0 AND OBJECT_ID('dbo.opening_stock_transaction', 'U') IS NOT NULL
    BEGIN
        SELECT @opening_stock_val = ISNULL(SUM(ISNULL(ost.price, 0) * ISNULL(ost.qty, 0)), 0)
        FROM dbo.opening_stock_transaction ost
        INNER JOIN dbo.opening_stock os ON os.voucher_no = ost.voucher_no
        WHERE (@company IS NULL OR os.company = @company)
          AND (@branch IS NULL OR os.branch = @branch)
          AND os.date <= @fromDate
          AND (@fyStartDate IS NULL OR os.date >= @fyStartDate);
    END
    IF @opening_stock_val < 0 SET @opening_stock_val = 0;

    DECLARE @closing_stock_val DECIMAL(18,2) = 0;
    IF @closingStock IS NOT NULL AND @closingStock > 0
    BEGIN
        SET @closing_stock_val = @closingStock;
    END
    ELSE IF @financialYear IS NOT NULL AND @fyIsClosed = 1
    BEGIN
        -- For a closed financial year, use its recorded closing stock value
        SET @closing_stock_val = @fyClosingStock;
    END
    ELSE
    BEGIN
        IF OBJECT_ID('dbo.STOCK', 'V') IS NOT NULL OR OBJECT_ID('dbo.STOCK', 'U') IS NOT NULL
        BEGIN
            SELECT @closing_stock_val = ISNULL(SUM(
                CASE 
                    WHEN ISNULL(s.CurrentStock, 0) > 0 
                    THEN ISNULL(s.CurrentStock, 0) * ISNULL(COALESCE(NULLIF(s.AvgCost, 0), NULLIF(s.cost, 0), 0), 0)
                    ELSE 0 
                END
            ), 0)
            FROM dbo.STOCK s
            WHERE (@company IS NULL OR s.company = @company)
              AND (@branch IS NULL OR s.branch = @branch);
        END
    END
    IF @closing_stock_val < 0 SET @closing_stock_val = 0;

    ----------------------------------------------------------------------------
    -- 4. Calculate Net Profit / Loss for the Period
    ----------------------------------------------------------------------------
    DECLARE @total_incomes DECIMAL(18,2) = 0;
    DECLARE @total_expenses DECIMAL(18,2) = 0;

    SELECT @total_incomes = ISNULL(SUM(lb.period_credit - lb.period_debit - lb.opening_net), 0)
    FROM @LedgerBalances lb
    INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
    WHERE lh.natureOfGroup_name = 'Incomes'
       OR lh.root_group_name IN ('Sales Accounts', 'Direct Incomes', 'Indirect Incomes')
       OR lh.account_group_name IN ('Sales Accounts', 'Direct Incomes', 'Indirect Incomes');

    SELECT @total_expenses = ISNULL(SUM(lb.period_debit - lb.period_credit + lb.opening_net), 0)
    FROM @LedgerBalances lb
    INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
    WHERE lh.natureOfGroup_name = 'Expenses'
       OR lh.root_group_name IN ('Purchase Accounts', 'Direct Expenses', 'Indirect Expenses')
       OR lh.account_group_name IN ('Purchase Accounts', 'Direct Expenses', 'Indirect Expenses');

    DECLARE @net_profit_loss DECIMAL(18,2) = 0;
    SET @net_profit_loss = (@total_incomes + @closing_stock_val) - (@total_expenses + @opening_stock_val);

    ----------------------------------------------------------------------------
    -- 5. Build Hierarchical Structure Table
    ----------------------------------------------------------------------------
    DECLARE @HierarchyRows TABLE (
        id               INT IDENTITY(1,1),
        account_side     VARCHAR(15),     -- 'Liabilities' or 'Assets'
        side_name        NVARCHAR(50),
        side_name_ar     NVARCHAR(50),
        category_order   INT,             -- 10=Capital, 15=P&L, 20=Loans, 30=Current Liab, 50=Fixed Assets, 60=Investments, 70=Current Assets
        group_order      INT,
        particulars      NVARCHAR(250),
        particulars_ar   NVARCHAR(250),
        group_name       NVARCHAR(200) DEFAULT '',
        group_name_ar    NVARCHAR(200) DEFAULT '',
        ledger_name      NVARCHAR(200) DEFAULT '',
        ledger_name_ar   NVARCHAR(200) DEFAULT '',
        inner_amount     DECIMAL(18,2) NULL,
        amount           DECIMAL(18,2) NULL,
        sort_key         INT
    );

    ----------------------------------------------------------------------------
    -- A. LIABILITIES SIDE
    ----------------------------------------------------------------------------

    -- 1. Capital Account Category
    DECLARE @capital_total DECIMAL(18,2) = 0;
    SELECT @capital_total = ISNULL(SUM(
        CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END
    ), 0)
    FROM @LedgerBalances lb
    INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
    WHERE (lh.root_group_name = 'Capital A/c' OR lh.account_group_name = 'Capital A/c')
      AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

    IF @capital_total <> 0
    BEGIN
        -- Category Header
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES ('Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال', 10, 0, N'Capital Account', N'حساب رأس المال', N'', N'', N'', N'', NULL, @capital_total, 100);

        -- Ledgers
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        SELECT 
            'Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال',
            10, 1,
            N'    ' + lh.ledger_name,
            N'    ' + lh.ledger_name_ar,
            N'', N'',
            lh.ledger_name,
            lh.ledger_name_ar,
            CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END,
            NULL,
            110
        FROM @LedgerBalances lb
        INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
        WHERE (lh.root_group_name = 'Capital A/c' OR lh.account_group_name = 'Capital A/c')
          AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);
    END

    -- 2. Loans (Liability) / Non-Current Liabilities
    DECLARE @loans_total DECIMAL(18,2) = 0;
    SELECT @loans_total = ISNULL(SUM(
        CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END
    ), 0)
    FROM @LedgerBalances lb
    INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
    WHERE (lh.natureOfGroup_name = 'Liabilities' OR lh.root_group_name LIKE '%Loan%' OR lh.account_group_name LIKE '%Loan%')
      AND lh.root_group_name NOT IN ('Capital A/c', 'Current Liabilities', 'Duties & Taxes', 'Sundry Creditors', 'Provisions', 'Current Assets')
      AND lh.account_group_name NOT IN ('Capital A/c', 'Current Liabilities', 'Duties & Taxes', 'Sundry Creditors', 'Provisions')
      AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

    IF @loans_total <> 0
    BEGIN
        -- Category Header
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES ('Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال', 20, 0, N'Loans (Liability)', N'القروض والالتزامات', N'', N'', N'', N'', NULL, @loans_total, 200);

        -- Groups and Ledgers under Loans
        DECLARE loan_groups_cursor CURSOR LOCAL FAST_FORWARD FOR
        SELECT DISTINCT lh.group_id, lh.account_group_name, lh.account_group_name_ar
        FROM @LedgerHierarchy lh
        INNER JOIN @LedgerBalances lb ON lb.ledger_id = lh.ledger_id
        WHERE (lh.natureOfGroup_name = 'Liabilities' OR lh.root_group_name LIKE '%Loan%' OR lh.account_group_name LIKE '%Loan%')
          AND lh.root_group_name NOT IN ('Capital A/c', 'Current Liabilities', 'Duties & Taxes', 'Sundry Creditors', 'Provisions', 'Current Assets')
          AND lh.account_group_name NOT IN ('Capital A/c', 'Current Liabilities', 'Duties & Taxes', 'Sundry Creditors', 'Provisions')
          AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

        DECLARE @lg_id INT, @lg_name NVARCHAR(150), @lg_name_ar NVARCHAR(150);
        OPEN loan_groups_cursor;
        FETCH NEXT FROM loan_groups_cursor INTO @lg_id, @lg_name, @lg_name_ar;

        WHILE @@FETCH_STATUS = 0
        BEGIN
            DECLARE @lg_subtotal DECIMAL(18,2) = 0;
            SELECT @lg_subtotal = ISNULL(SUM(CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END), 0)
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE lh.group_id = @lg_id;

            -- Sub-group Header
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال', 20, 1, @lg_name, @lg_name_ar, @lg_name, @lg_name_ar, N'', N'', @lg_subtotal, NULL, 210);

            -- Sub-group Ledgers
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            SELECT 
                'Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال',
                20, 2,
                N'    ' + lh.ledger_name,
                N'    ' + lh.ledger_name_ar,
                N'', N'',
                lh.ledger_name,
                lh.ledger_name_ar,
                CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END,
                NULL,
                220
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE lh.group_id = @lg_id
              AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

            FETCH NEXT FROM loan_groups_cursor INTO @lg_id, @lg_name, @lg_name_ar;
        END
        CLOSE loan_groups_cursor;
        DEALLOCATE loan_groups_cursor;
    END

    -- 4. Current Liabilities Category
    DECLARE @curr_liab_total DECIMAL(18,2) = 0;
    SELECT @curr_liab_total = ISNULL(SUM(
        CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END
    ), 0)
    FROM @LedgerBalances lb
    INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
    WHERE (lh.root_group_name = 'Current Liabilities' OR lh.account_group_name = 'Current Liabilities'
           OR lh.root_group_name IN ('Sundry Creditors', 'Duties & Taxes', 'Provisions')
           OR lh.account_group_name IN ('Sundry Creditors', 'Duties & Taxes', 'Provisions'))
      AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

    IF @curr_liab_total <> 0
    BEGIN
        -- Category Header (Outer column total, e.g. 120.42)
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES ('Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال', 30, 0, N'Current Liabilities', N'الخصوم المتداولة', N'', N'', N'', N'', NULL, @curr_liab_total, 300);

        -- A. Duties & Taxes Sub-group
        DECLARE @duties_total DECIMAL(18,2) = 0;
        SELECT @duties_total = ISNULL(SUM(
            CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END
        ), 0)
        FROM @LedgerBalances lb
        INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
        WHERE (lh.root_group_name = 'Duties & Taxes' OR lh.account_group_name = 'Duties & Taxes')
              AND lb.closing_net <> 0;

        IF @duties_total <> 0
        BEGIN
            -- Sub-group Header (Inner column subtotal, e.g. 90.42)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال', 30, 10, N'Duties & Taxes', N'الضرائب والرسوم', N'Duties & Taxes', N'الضرائب والرسوم', N'', N'', @duties_total, NULL, 310);

            -- Sub-group Ledgers (e.g. Input Tax: -147.78, Output Tax: 238.21)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            SELECT 
                'Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال',
                30, 11,
                N'    ' + lh.ledger_name,
                N'    ' + lh.ledger_name_ar,
                N'', N'',
                lh.ledger_name,
                lh.ledger_name_ar,
                CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END,
                NULL,
                CASE WHEN lh.ledger_name LIKE '%Input%' THEN 311 ELSE 312 END
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE (lh.root_group_name = 'Duties & Taxes' OR lh.account_group_name = 'Duties & Taxes')
              AND lb.closing_net <> 0
            ORDER BY CASE WHEN lh.ledger_name LIKE '%Input%' THEN 1 ELSE 2 END;
        END

        -- B. Sundry Creditors Sub-group
        DECLARE @creditors_total DECIMAL(18,2) = 0;
        SELECT @creditors_total = ISNULL(SUM(
            CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END
        ), 0)
        FROM @LedgerBalances lb
        INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
        WHERE (lh.root_group_name = 'Sundry Creditors' OR lh.account_group_name = 'Sundry Creditors')
              AND lb.closing_net <> 0;

        IF @creditors_total <> 0
        BEGIN
            -- Sub-group Header (Inner column subtotal, e.g. 30.00)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال', 30, 20, N'Sundry Creditors', N'الدائنون (الموردون)', N'Sundry Creditors', N'الدائنون (الموردون)', N'', N'', @creditors_total, NULL, 320);

            -- Sub-group Ledgers (e.g. sup 6: 0.00, supp1: 10.00, supplier123: 20.00)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            SELECT 
                'Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال',
                30, 21,
                N'    ' + lh.ledger_name,
                N'    ' + lh.ledger_name_ar,
                N'', N'',
                lh.ledger_name,
                lh.ledger_name_ar,
                CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END,
                NULL,
                321
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE (lh.root_group_name = 'Sundry Creditors' OR lh.account_group_name = 'Sundry Creditors')
              AND lb.closing_net <> 0
            ORDER BY lh.ledger_name;
        END

        -- C. Other Current Liabilities Sub-groups (Provisions, etc.)
        DECLARE other_cl_cursor CURSOR LOCAL FAST_FORWARD FOR
        SELECT DISTINCT lh.group_id, lh.account_group_name, lh.account_group_name_ar
        FROM @LedgerHierarchy lh
        INNER JOIN @LedgerBalances lb ON lb.ledger_id = lh.ledger_id
        WHERE (lh.root_group_name = 'Current Liabilities' OR lh.account_group_name = 'Current Liabilities'
               OR lh.root_group_name IN ('Provisions') OR lh.account_group_name IN ('Provisions'))
          AND lh.root_group_name NOT IN ('Duties & Taxes', 'Sundry Creditors')
          AND lh.account_group_name NOT IN ('Duties & Taxes', 'Sundry Creditors')
          AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

        DECLARE @ocl_id INT, @ocl_name NVARCHAR(150), @ocl_name_ar NVARCHAR(150);
        OPEN other_cl_cursor;
        FETCH NEXT FROM other_cl_cursor INTO @ocl_id, @ocl_name, @ocl_name_ar;

        WHILE @@FETCH_STATUS = 0
        BEGIN
            DECLARE @ocl_subtotal DECIMAL(18,2) = 0;
            SELECT @ocl_subtotal = ISNULL(SUM(CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END), 0)
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE lh.group_id = @ocl_id;

            -- Sub-group Header
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال', 30, 30, @ocl_name, @ocl_name_ar, @ocl_name, @ocl_name_ar, N'', N'', @ocl_subtotal, NULL, 330);

            -- Sub-group Ledgers
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            SELECT 
                'Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال',
                30, 31,
                N'    ' + lh.ledger_name,
                N'    ' + lh.ledger_name_ar,
                N'', N'',
                lh.ledger_name,
                lh.ledger_name_ar,
                CASE WHEN lb.closing_net <= 0 THEN ABS(lb.closing_net) ELSE -lb.closing_net END,
                NULL,
                331
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE lh.group_id = @ocl_id
              AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

            FETCH NEXT FROM other_cl_cursor INTO @ocl_id, @ocl_name, @ocl_name_ar;
        END
        CLOSE other_cl_cursor;
        DEALLOCATE other_cl_cursor;
    END

    -- 4. Profit and Loss Account
    IF @net_profit_loss >= 0
    BEGIN
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES (
            'Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال',
            80, 0,
            N'Profit and Loss Account',
            N'حساب الأرباح والخسائر',
            N'', N'', N'', N'',
            NULL,
            @net_profit_loss,
            800
        );
    END
    ELSE
    BEGIN
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES (
            'Assets', N'Assets', N'الأصول والموجودات',
            80, 0,
            N'Profit and Loss Account (Loss)',
            N'حساب الأرباح والخسائر (خسارة)',
            N'', N'', N'', N'',
            NULL,
            ABS(@net_profit_loss),
            800
        );
    END

    ----------------------------------------------------------------------------
    -- B. ASSETS SIDE
    ----------------------------------------------------------------------------

    -- 5. Fixed Assets Category
    DECLARE @fixed_assets_total DECIMAL(18,2) = 0;
    SELECT @fixed_assets_total = ISNULL(SUM(
        CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END
    ), 0)
    FROM @LedgerBalances lb
    INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
    WHERE (lh.root_group_name = 'Fixed Assets' OR lh.account_group_name = 'Fixed Assets')
      AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

    IF @fixed_assets_total <> 0
    BEGIN
        -- Category Header
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES ('Assets', N'Assets', N'الأصول والموجودات', 50, 0, N'Fixed Assets', N'الأصول الثابتة', N'', N'', N'', N'', NULL, @fixed_assets_total, 500);

        -- Ledgers
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        SELECT 
            'Assets', N'Assets', N'الأصول والموجودات',
            50, 1,
            N'    ' + lh.ledger_name,
            N'    ' + lh.ledger_name_ar,
            N'', N'',
            lh.ledger_name,
            lh.ledger_name_ar,
            CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END,
            NULL,
            510
        FROM @LedgerBalances lb
        INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
        WHERE (lh.root_group_name = 'Fixed Assets' OR lh.account_group_name = 'Fixed Assets')
          AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);
    END

    -- 6. Investments Category
    DECLARE @investments_total DECIMAL(18,2) = 0;
    SELECT @investments_total = ISNULL(SUM(
        CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END
    ), 0)
    FROM @LedgerBalances lb
    INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
    WHERE (lh.root_group_name LIKE '%Investment%' OR lh.account_group_name LIKE '%Investment%')
      AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

    IF @investments_total <> 0
    BEGIN
        -- Category Header
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES ('Assets', N'Assets', N'الأصول والموجودات', 60, 0, N'Investments', N'الاستثمارات', N'', N'', N'', N'', NULL, @investments_total, 600);

        -- Ledgers
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        SELECT 
            'Assets', N'Assets', N'الأصول والموجودات',
            60, 1,
            N'    ' + lh.ledger_name,
            N'    ' + lh.ledger_name_ar,
            N'', N'',
            lh.ledger_name,
            lh.ledger_name_ar,
            CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END,
            NULL,
            610
        FROM @LedgerBalances lb
        INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
        WHERE (lh.root_group_name LIKE '%Investment%' OR lh.account_group_name LIKE '%Investment%')
          AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);
    END

    -- 7. Current Assets Category
    DECLARE @curr_assets_ledgers_total DECIMAL(18,2) = 0;
    SELECT @curr_assets_ledgers_total = ISNULL(SUM(
        CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END
    ), 0)
    FROM @LedgerBalances lb
    INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
    WHERE (lh.root_group_name = 'Current Assets' OR lh.account_group_name = 'Current Assets'
           OR lh.root_group_name IN ('Cash In Hand', 'Bank Accounts', 'Sundry Debtors', 'Deposit & Advance')
           OR lh.account_group_name IN ('Cash In Hand', 'Bank Accounts', 'Sundry Debtors', 'Deposit & Advance'))
      AND lh.ledger_name NOT LIKE '%Closing Stock%' AND lh.ledger_name_ar NOT LIKE N'%بضاعة آخر المدة%'
      AND lh.ledger_name NOT LIKE '%Opening Stock%' AND lh.ledger_name_ar NOT LIKE N'%أول المدة%'
      AND lh.account_group_name NOT IN ('Stock In Hand') AND lh.root_group_name NOT IN ('Stock In Hand')
      AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

    DECLARE @total_current_assets DECIMAL(18,2) = @closing_stock_val + @curr_assets_ledgers_total;

    IF @total_current_assets <> 0
    BEGIN
        -- Category Header (Outer column total, e.g. 45950.00)
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES ('Assets', N'Assets', N'الأصول والموجودات', 70, 0, N'Current Assets', N'الأصول المتداولة', N'', N'', N'', N'', NULL, @total_current_assets, 700);

        -- A. Bank Accounts Sub-group
        DECLARE @bank_total DECIMAL(18,2) = 0;
        SELECT @bank_total = ISNULL(SUM(
            CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END
        ), 0)
        FROM @LedgerBalances lb
        INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
        WHERE (lh.root_group_name = 'Bank Accounts' OR lh.account_group_name = 'Bank Accounts')
              AND lb.closing_net <> 0;

        IF @bank_total <> 0
        BEGIN
            -- Sub-group Header (Inner column subtotal, e.g. 69.00)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Assets', N'Assets', N'الأصول والموجودات', 70, 10, N'Bank Accounts', N'حسابات البنوك', N'Bank Accounts', N'حسابات البنوك', N'', N'', @bank_total, NULL, 710);

            -- Sub-group Ledgers (e.g. Bank سب سيب: 69.00)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            SELECT 
                'Assets', N'Assets', N'الأصول والموجودات',
                70, 11,
                N'    ' + lh.ledger_name,
                N'    ' + lh.ledger_name_ar,
                N'', N'',
                lh.ledger_name,
                lh.ledger_name_ar,
                CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END,
                NULL,
                711
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE (lh.root_group_name = 'Bank Accounts' OR lh.account_group_name = 'Bank Accounts')
              AND lb.closing_net <> 0
            ORDER BY lh.ledger_name;
        END

        -- B. Cash In Hand Sub-group
        DECLARE @cash_total DECIMAL(18,2) = 0;
        SELECT @cash_total = ISNULL(SUM(
            CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END
        ), 0)
        FROM @LedgerBalances lb
        INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
        WHERE (lh.root_group_name = 'Cash In Hand' OR lh.account_group_name = 'Cash In Hand')
              AND lb.closing_net <> 0;

        IF @cash_total <> 0
        BEGIN
            -- Sub-group Header (Inner column subtotal, e.g. 431.74)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Assets', N'Assets', N'الأصول والموجودات', 70, 20, N'Cash In Hand', N'النقد بالصندوق', N'Cash In Hand', N'النقد بالصندوق', N'', N'', @cash_total, NULL, 720);

            -- Sub-group Ledgers (e.g. Cash A/c: 431.74)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            SELECT 
                'Assets', N'Assets', N'الأصول والموجودات',
                70, 21,
                N'    ' + lh.ledger_name,
                N'    ' + lh.ledger_name_ar,
                N'', N'',
                lh.ledger_name,
                lh.ledger_name_ar,
                CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END,
                NULL,
                721
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE (lh.root_group_name = 'Cash In Hand' OR lh.account_group_name = 'Cash In Hand')
              AND lb.closing_net <> 0
            ORDER BY lh.ledger_name;
        END

        -- C. Sundry Debtors Sub-group
        DECLARE @debtors_total DECIMAL(18,2) = 0;
        SELECT @debtors_total = ISNULL(SUM(
            CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END
        ), 0)
        FROM @LedgerBalances lb
        INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
        WHERE (lh.root_group_name = 'Sundry Debtors' OR lh.account_group_name = 'Sundry Debtors')
              AND lb.closing_net <> 0;

        IF @debtors_total <> 0
        BEGIN
            -- Sub-group Header (Inner column subtotal, e.g. 247.50)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Assets', N'Assets', N'الأصول والموجودات', 70, 30, N'Sundry Debtors', N'المدينون (العملاء)', N'Sundry Debtors', N'المدينون (العملاء)', N'', N'', @debtors_total, NULL, 730);

            -- Sub-group Ledgers (e.g. customer1: 75.00, customer2: 20.00, etc.)
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            SELECT 
                'Assets', N'Assets', N'الأصول والموجودات',
                70, 31,
                N'    ' + lh.ledger_name,
                N'    ' + lh.ledger_name_ar,
                N'', N'',
                lh.ledger_name,
                lh.ledger_name_ar,
                CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END,
                NULL,
                731
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE (lh.root_group_name = 'Sundry Debtors' OR lh.account_group_name = 'Sundry Debtors')
              AND lb.closing_net <> 0
            ORDER BY lh.ledger_name;
        END

        -- D. Closing Stock / Stock-in-Hand
        IF @closing_stock_val > 0
        BEGIN
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Assets', N'Assets', N'الأصول والموجودات', 70, 40, N'Stock-in-Hand', N'المخزون باليد', N'Stock-in-Hand', N'المخزون باليد', N'', N'', @closing_stock_val, NULL, 740);

            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Assets', N'Assets', N'الأصول والموجودات', 70, 41, N'    Closing Stock', N'    بضاعة آخر المدة', N'', N'', N'Closing Stock', N'بضاعة آخر المدة', @closing_stock_val, NULL, 741);
        END

        -- E. Other Current Asset Sub-groups (Deposit & Advance, etc.)
        DECLARE other_ca_cursor CURSOR LOCAL FAST_FORWARD FOR
        SELECT DISTINCT lh.group_id, lh.account_group_name, lh.account_group_name_ar
        FROM @LedgerHierarchy lh
        INNER JOIN @LedgerBalances lb ON lb.ledger_id = lh.ledger_id
        WHERE (lh.root_group_name = 'Current Assets' OR lh.account_group_name = 'Current Assets'
               OR lh.root_group_name IN ('Deposit & Advance') OR lh.account_group_name IN ('Deposit & Advance'))
          AND lh.root_group_name NOT IN ('Bank Accounts', 'Cash In Hand', 'Sundry Debtors', 'Stock In Hand')
          AND lh.account_group_name NOT IN ('Bank Accounts', 'Cash In Hand', 'Sundry Debtors', 'Stock In Hand')
          AND lh.ledger_name NOT LIKE '%Closing Stock%' AND lh.ledger_name_ar NOT LIKE N'%بضاعة آخر المدة%'
          AND lh.ledger_name NOT LIKE '%Opening Stock%' AND lh.ledger_name_ar NOT LIKE N'%أول المدة%'
          AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

        DECLARE @oca_id INT, @oca_name NVARCHAR(150), @oca_name_ar NVARCHAR(150);
        OPEN other_ca_cursor;
        FETCH NEXT FROM other_ca_cursor INTO @oca_id, @oca_name, @oca_name_ar;

        WHILE @@FETCH_STATUS = 0
        BEGIN
            DECLARE @oca_subtotal DECIMAL(18,2) = 0;
            SELECT @oca_subtotal = ISNULL(SUM(CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END), 0)
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE lh.group_id = @oca_id;

            -- Sub-group Header
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            VALUES ('Assets', N'Assets', N'الأصول والموجودات', 70, 50, @oca_name, @oca_name_ar, @oca_name, @oca_name_ar, N'', N'', @oca_subtotal, NULL, 750);

            -- Sub-group Ledgers
            INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
            SELECT 
                'Assets', N'Assets', N'الأصول والموجودات',
                70, 51,
                N'    ' + lh.ledger_name,
                N'    ' + lh.ledger_name_ar,
                N'', N'',
                lh.ledger_name,
                lh.ledger_name_ar,
                CASE WHEN lb.closing_net >= 0 THEN lb.closing_net ELSE -ABS(lb.closing_net) END,
                NULL,
                751
            FROM @LedgerBalances lb
            INNER JOIN @LedgerHierarchy lh ON lh.ledger_id = lb.ledger_id
            WHERE lh.group_id = @oca_id
              AND (lb.closing_net <> 0 OR lb.period_debit <> 0 OR lb.period_credit <> 0 OR lb.opening_net <> 0);

            FETCH NEXT FROM other_ca_cursor INTO @oca_id, @oca_name, @oca_name_ar;
        END
        CLOSE other_ca_cursor;
        DEALLOCATE other_ca_cursor;
    END

    ----------------------------------------------------------------------------
    -- C. DIFFERENCE IN OPENING BALANCES (Balancing Figure)
    ----------------------------------------------------------------------------
    DECLARE @tot_liab_outer DECIMAL(18,2) = 0;
    DECLARE @tot_asset_outer DECIMAL(18,2) = 0;

    SELECT @tot_liab_outer = ISNULL(SUM(amount), 0) FROM @HierarchyRows WHERE account_side = 'Liabilities';
    SELECT @tot_asset_outer = ISNULL(SUM(amount), 0) FROM @HierarchyRows WHERE account_side = 'Assets';

    IF @tot_asset_outer > @tot_liab_outer
    BEGIN
        DECLARE @diff_liab DECIMAL(18,2) = @tot_asset_outer - @tot_liab_outer;
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES ('Liabilities', N'Capital & Liabilities', N'الخصوم ورأس المال', 99, 0, N'Difference Opening Balance', N'فرق الأرصدة الافتتاحية', N'', N'', N'', N'', NULL, @diff_liab, 999);
    END
    ELSE IF @tot_liab_outer > @tot_asset_outer
    BEGIN
        DECLARE @diff_asset DECIMAL(18,2) = @tot_liab_outer - @tot_asset_outer;
        INSERT INTO @HierarchyRows (account_side, side_name, side_name_ar, category_order, group_order, particulars, particulars_ar, group_name, group_name_ar, ledger_name, ledger_name_ar, inner_amount, amount, sort_key)
        VALUES ('Assets', N'Assets', N'الأصول والموجودات', 99, 0, N'Difference Opening Balance', N'فرق الأرصدة الافتتاحية', N'', N'', N'', N'', NULL, @diff_asset, 999);
    END

    ----------------------------------------------------------------------------
    -- D. PAIRED TWO-COLUMN OUTPUT FOR CRYSTAL REPORTS
    ----------------------------------------------------------------------------
    DECLARE @final_grand_total DECIMAL(18,2) = 0;
    SELECT @final_grand_total = CASE WHEN @tot_asset_outer >= @tot_liab_outer THEN @tot_asset_outer ELSE @tot_liab_outer END;

    ;WITH LiabList AS (
        SELECT 
            particulars    AS liability_particulars,
            particulars_ar AS liability_particulars_ar,
            group_name     AS liability_group_name,
            group_name_ar  AS liability_group_name_ar,
            ledger_name    AS liability_ledger_name,
            ledger_name_ar AS liability_ledger_name_ar,
            inner_amount   AS liability_inner_amount,
            amount         AS liability_amount,
            ROW_NUMBER() OVER (ORDER BY category_order, group_order, sort_key, id) AS rn
        FROM @HierarchyRows
        WHERE account_side = 'Liabilities'
    ),
    AssetList AS (
        SELECT 
            particulars    AS asset_particulars,
            particulars_ar AS asset_particulars_ar,
            group_name     AS asset_group_name,
            group_name_ar  AS asset_group_name_ar,
            ledger_name    AS asset_ledger_name,
            ledger_name_ar AS asset_ledger_name_ar,
            inner_amount   AS asset_inner_amount,
            amount         AS asset_amount,
            ROW_NUMBER() OVER (ORDER BY category_order, group_order, sort_key, id) AS rn
        FROM @HierarchyRows
        WHERE account_side = 'Assets'
    )
    SELECT 
        COALESCE(l.rn, a.rn) AS line_no,

        -- Left Side: Liabilities & Capital
        ISNULL(l.liability_particulars, '')    AS liability_particulars,
        ISNULL(l.liability_particulars_ar, '') AS liability_particulars_ar,
        ISNULL(l.liability_group_name, '')     AS liability_group_name,
        ISNULL(l.liability_group_name_ar, '')  AS liability_group_name_ar,
        ISNULL(l.liability_ledger_name, '')    AS liability_ledger_name,
        ISNULL(l.liability_ledger_name_ar, '') AS liability_ledger_name_ar,
        l.liability_inner_amount,
        l.liability_amount,

        -- Right Side: Assets
        ISNULL(a.asset_particulars, '')        AS asset_particulars,
        ISNULL(a.asset_particulars_ar, '')     AS asset_particulars_ar,
        ISNULL(a.asset_group_name, '')         AS asset_group_name,
        ISNULL(a.asset_group_name_ar, '')      AS asset_group_name_ar,
        ISNULL(a.asset_ledger_name, '')        AS asset_ledger_name,
        ISNULL(a.asset_ledger_name_ar, '')     AS asset_ledger_name_ar,
        a.asset_inner_amount,
        a.asset_amount,

        -- Grand Totals
        @final_grand_total AS total_liabilities,
        @final_grand_total AS total_assets,
        ISNULL(l.liability_amount, 0) AS credit_amount,
        ISNULL(a.asset_amount, 0)     AS debit_amount,

        -- Aliases for universal Crystal Report bindings
        ISNULL(l.liability_particulars, '')    AS dr_particulars,
        ISNULL(l.liability_particulars_ar, '') AS dr_particulars_ar,
        ISNULL(l.liability_particulars, '')    AS dr_ledger_name,
        l.liability_amount                     AS dr_amount,

        ISNULL(a.asset_particulars, '')        AS cr_particulars,
        ISNULL(a.asset_particulars_ar, '')     AS cr_particulars_ar,
        ISNULL(a.asset_particulars, '')        AS cr_ledger_name,
        a.asset_amount                         AS cr_amount
    FROM LiabList l
    FULL OUTER JOIN AssetList a ON l.rn = a.rn
    ORDER BY COALESCE(l.rn, a.rn);

END
"
        ' The same command object is reused for the create batch, replacing the drop text.
        obj_new.CommandText = strSQL
        ' The procedure returns one result set of paired rows. The liabilities rows and the assets
        ' rows are each numbered by category_order, group_order, sort_key and id, then matched on
        ' that number with a full outer join. The longer side therefore sets the line count, and
        ' the shorter side's text columns become empty strings. Net profit is (incomes + closing
        ' stock) - (expenses + opening stock): for example, (1000 + 300) - (700 + 200) = 400 goes
        ' on the liabilities side, while a negative result goes on the assets side. Any gap
        ' between the two sides' amount totals is added as a Difference Opening Balance row, and
        ' both grand-total columns carry the larger side's total.
        Try
            ' A failure here is discarded as well. Because the drop above has already run, the
            ' database is then left without sp_Balance_Sheet until this method next succeeds.
            obj_new.ExecuteNonQuery()
        Catch e As Exception
        End Try

        ' Runs whether or not the two batches above succeeded.
        sp_Balance_Sheet_Summary()
    End Sub

End Class
