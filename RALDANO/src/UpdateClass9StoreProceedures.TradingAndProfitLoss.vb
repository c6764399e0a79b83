Partial Public Class UpdateClass9StoreProceedures

    ''' <summary>
    ''' Drops and recreates sp_Trading_and_Profit_and_Loss and its summary wrapper, and drops
    ''' sp_Trading_and_PandL, which this method does not recreate. Each DROP is guarded by
    ''' OBJECT_ID, so the method can run repeatedly.
    ''' </summary>
    Public Sub sp_Trading_and_Profit_and_Loss()
        ' Runs before obj_new is given any command text. All five batches below go through obj_new
        ' one after another: drop the detail procedure, create it, drop sp_Trading_and_PandL, drop
        ' the summary, create the summary. Each step overwrites strSQL and then CommandText, so
        ' only one batch is sent per execution. The summary calls the detail procedure by name
        ' only when it executes, so it returns rows only once the detail CREATE has succeeded.
        Call InitializeConnection()

        ' Each DROP and CREATE runs as its own command because CREATE PROCEDURE must be the first
        ' statement in its batch. Dropping first lets the CREATE succeed on a database that
        ' already has the procedure.
        strSQL = "
IF OBJECT_ID('dbo.sp_Trading_and_Profit_and_Loss', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Trading_and_Profit_and_Loss];
"

        ' OBJECT_ID with type 'P' matches only a stored procedure of this name. When none exists,
        ' the IF is false and the batch completes without doing anything, so the same code works
        ' on a database that has never had the procedure and on one that already has it.
        obj_new.CommandText = strSQL
        ' Each ExecuteNonQuery in this method has its own Try. A failure in one batch therefore
        ' never stops the later batches from being sent.
        Try
            ' Any exception is caught and discarded. The method returns normally and gives its
            ' caller no sign of which step failed, if any, and execution continues with the CREATE
            ' below.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        ' Creates the detail procedure. A company, branch or financial year of 0 means "all", the
        ' same as NULL. NULL dates widen to 1900-01-01 through 9999-12-31. Journal rows whose
        ' ledgerType is 'FYClosing' are left out of every sum. A journal row with no financial
        ' year (NULL or 0) counts toward the requested year only while that year is open and has
        ' both dates, and the row falls between them. An id not found in FinancialYear leaves
        ' those dates NULL, so only rows tagged with that id count.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_Trading_and_Profit_and_Loss]
    @fromDate       DATE,
    @toDate         DATE,
    @company        INT = NULL,
    @branch         INT = NULL,
    @closingStock   DECIMAL(18,2) = NULL,
    @financialYear  INT = NULL
AS
BEGIN
    SET NOCOUNT ON;

    SET @fromDate = ISNULL(@fromDate, '1900-01-01');
    SET @toDate   = ISNULL(@toDate, '9999-12-31');
    IF @company = 0       SET @company = NULL;
    IF @branch = 0        SET @branch = NULL;
    IF @financialYear = 0 SET @financialYear = NULL;

    -- Resolve FinancialYear boundaries and closing metadata when @financialYear is specified
    DECLARE @fyStartDate    DATE = NULL;
    DECLARE @fyEndDate      DATE = NULL;
    DECLARE @fyIsClosed     BIT = 0;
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

    DECLARE @ResultTable TABLE (
        id                   INT IDENTITY(1,1),
        section_id           INT,            -- 1 = Trading Account, 2 = Profit & Loss Account
        section_name         NVARCHAR(50),   -- 'Trading Account', 'Profit & Loss Account'
        section_name_ar      NVARCHAR(50),   -- N'حساب المتاجرة', N'حساب الأرباح والخسائر'
        account_side         VARCHAR(10),    -- 'Dr', 'Cr'
        account_side_name    NVARCHAR(50),   -- 'Debit / Expenses', 'Credit / Income'
        account_side_name_ar NVARCHAR(50),   -- N'مدين / المصروفات', N'دائن / الإيرادات'
        group_id             INT,
        group_name           NVARCHAR(150),
        group_name_ar        NVARCHAR(150),
        ledger_id            INT,
        ledger_name          NVARCHAR(200),
        ledger_name_ar       NVARCHAR(200),
        debit_amount         DECIMAL(18,2),
        credit_amount        DECIMAL(18,2),
        inner_amount         DECIMAL(18,2) NULL, -- Inner / Details column (Gross or Deduction)
        net_amount           DECIMAL(18,2) NULL, -- Outer / Main column (Net or Single amount)
        sort_order           INT
    );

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

    DECLARE @PeriodTrans TABLE (
        ledger_id             INT PRIMARY KEY,
        total_debit           DECIMAL(18,2),
        total_credit          DECIMAL(18,2)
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

    INSERT INTO @PeriodTrans
    SELECT 
        je.ledger_name AS ledger_id,
        SUM(ISNULL(je.debit_amount, 0))  AS total_debit,
        SUM(ISNULL(je.credit_amount, 0)) AS total_credit
    FROM journal_entry je
    WHERE je.date BETWEEN @fromDate AND @toDate
      AND ISNULL(je.ledgerType, '') <> 'FYClosing'
      AND (@company IS NULL OR je.company = @company)
      AND (@branch IS NULL OR je.branch = @branch)
      AND (
          @financialYear IS NULL
          OR je.financial_year = @financialYear
          OR (@fyIsClosed = 0 AND ISNULL(je.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND je.date BETWEEN @fyStartDate AND @fyEndDate)
      )
    GROUP BY je.ledger_name;

    ----------------------------------------------------------------------------
    -- 2. OPENING STOCK (Trading Dr - Line 1)
    ----------------------------------------------------------------------------
    DECLARE @opening_stock_val DECIMAL(18,2) = 0;
    DECLARE @stock_group_id INT = 0;
    DECLARE @opening_stock_ledger_id INT = 0;

    SELECT TOP 1 @stock_group_id = Id 
    FROM account_group 
    WHERE account_group_name = 'Stock In Hand';

    SELECT TOP 1 @opening_stock_ledger_id = Id 
    FROM account_ledger 
    WHERE ledger_name = 'Opening Stock' 
      AND (@company IS NULL OR company = @company);

    -- A. Check opening balance from openingBalance_entry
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

    -- B. Plus journal entries prior to @fromDate within the same financial year for Opening Stock / Stock In Hand
    DECLARE @prior_stock_movement DECIMAL(18,2) = 0;
    SELECT @prior_stock_movement = ISNULL(SUM(ISNULL(je.debit_amount, 0) - ISNULL(je.credit_amount, 0)), 0)
    FROM journal_entry je
    INNER JOIN account_ledger al ON al.Id = je.ledger_name
    LEFT JOIN account_group ag ON ag.Id = al.parent_group
    WHERE (al.ledger_name LIKE '%Opening Stock%' OR ag.account_group_name = 'Stock In Hand')
      AND ISNULL(je.ledgerType, '') <> 'FYClosing'
      AND je.date < @fromDate
      AND (@company IS NULL OR je.company = @company)
      AND (@branch IS NULL OR je.branch = @branch)
      AND (@financialYear IS NULL OR je.financial_year = @financialYear);

    SET @opening_stock_val = @opening_stock_val + @prior_stock_movement;

    -- B2. If still zero and viewing a financial year after a prior closed year, carry forward previous closed year's closing stock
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

    -- C. If still zero, check opening_stock table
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

    IF @opening_stock_val > 0
    BEGIN
        INSERT INTO @ResultTable
        VALUES (
            1, N'Trading Account', N'حساب المتاجرة',
            'Dr', N'Debit / Expenses', N'مدين / المصروفات',
            ISNULL(@stock_group_id, 0), N'To Opening Stock', N'بضاعة أول المدة',
            ISNULL(@opening_stock_ledger_id, 0), N'Opening Stock', N'بضاعة أول المدة',
            @opening_stock_val, 0,
            NULL, @opening_stock_val,
            10
        );
    END

    ----------------------------------------------------------------------------
    -- 3. PURCHASES & PURCHASE RETURNS (Trading Dr - Inner & Outer Columns)
    ----------------------------------------------------------------------------
    DECLARE @gross_purchase  DECIMAL(18,2) = 0;
    DECLARE @purchase_return DECIMAL(18,2) = 0;
    DECLARE @net_purchase    DECIMAL(18,2) = 0;
    DECLARE @purch_group_id  INT = 0;
    DECLARE @purch_ledger_id INT = 0;

    SELECT TOP 1 
        @purch_group_id = lh.group_id,
        @purch_ledger_id = lh.ledger_id
    FROM @LedgerHierarchy lh
    WHERE (lh.root_group_name = 'Purchase Accounts' OR lh.account_group_name = 'Purchase Accounts')
      AND lh.ledger_name NOT LIKE '%Return%' AND lh.ledger_name_ar NOT LIKE N'%مردود%';

    SELECT 
        @gross_purchase = ISNULL(SUM(
            CASE 
                WHEN lh.ledger_name LIKE '%Return%' OR lh.ledger_name_ar LIKE N'%مردود%' THEN 0 
                ELSE (pt.total_debit - pt.total_credit) 
            END
        ), 0),
        @purchase_return = ISNULL(SUM(
            CASE 
                WHEN lh.ledger_name LIKE '%Return%' OR lh.ledger_name_ar LIKE N'%مردود%' THEN (pt.total_credit - pt.total_debit)
                ELSE 0 
            END
        ), 0)
    FROM @LedgerHierarchy lh
    INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id
    WHERE (lh.root_group_name = 'Purchase Accounts' OR lh.account_group_name = 'Purchase Accounts');

    -- Fallback: if no ledger named Return, but credits exist on purchase accounts
    IF @purchase_return <= 0 AND EXISTS (
        SELECT 1 FROM @LedgerHierarchy lh 
        INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id 
        WHERE (lh.root_group_name = 'Purchase Accounts' OR lh.account_group_name = 'Purchase Accounts')
          AND pt.total_credit > 0
    )
    BEGIN
        SELECT 
            @gross_purchase = ISNULL(SUM(pt.total_debit), 0),
            @purchase_return = ISNULL(SUM(pt.total_credit), 0)
        FROM @LedgerHierarchy lh
        INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id
        WHERE (lh.root_group_name = 'Purchase Accounts' OR lh.account_group_name = 'Purchase Accounts');
    END

    SET @net_purchase = @gross_purchase - @purchase_return;

    IF @gross_purchase <> 0 OR @purchase_return <> 0
    BEGIN
        IF @purchase_return > 0
        BEGIN
            -- Line 1: Gross Purchases in inner column
            INSERT INTO @ResultTable
            VALUES (
                1, N'Trading Account', N'حساب المتاجرة',
                'Dr', N'Debit / Expenses', N'مدين / المصروفات',
                ISNULL(@purch_group_id, 0), N'To Purchase', N'المشتريات',
                ISNULL(@purch_ledger_id, 0), N'Purchase', N'المشتريات',
                @gross_purchase, 0,
                @gross_purchase, NULL,
                20
            );

            -- Line 2: (-) Return Outwards in inner column, Net Purchase in outer column
            INSERT INTO @ResultTable
            VALUES (
                1, N'Trading Account', N'حساب المتاجرة',
                'Dr', N'Debit / Expenses', N'مدين / المصروفات',
                ISNULL(@purch_group_id, 0), N'(-) Return Outwards', N'(-) مردودات المشتريات',
                0, N'Purchase Return', N'مردودات المشتريات',
                0, @purchase_return,
                @purchase_return, @net_purchase,
                21
            );
        END
        ELSE
        BEGIN
            -- No returns: Purchase directly in outer column
            INSERT INTO @ResultTable
            VALUES (
                1, N'Trading Account', N'حساب المتاجرة',
                'Dr', N'Debit / Expenses', N'مدين / المصروفات',
                ISNULL(@purch_group_id, 0), N'To Purchase', N'المشتريات',
                ISNULL(@purch_ledger_id, 0), N'Purchase', N'المشتريات',
                @gross_purchase, 0,
                NULL, @net_purchase,
                20
            );
        END
    END

    ----------------------------------------------------------------------------
    -- 4. DIRECT EXPENSES (Trading Dr)
    ----------------------------------------------------------------------------
    INSERT INTO @ResultTable
    SELECT 
        1, N'Trading Account', N'حساب المتاجرة',
        'Dr', N'Debit / Expenses', N'مدين / المصروفات',
        lh.group_id, 
        N'To ' + lh.ledger_name,
        lh.ledger_name_ar,
        lh.ledger_id, lh.ledger_name, lh.ledger_name_ar,
        pt.total_debit, pt.total_credit,
        NULL,
        (pt.total_debit - pt.total_credit) AS net_amount,
        30
    FROM @LedgerHierarchy lh
    INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id
    WHERE (lh.root_group_name = 'Direct Expenses' OR lh.account_group_name = 'Direct Expenses')
      AND (pt.total_debit <> 0 OR pt.total_credit <> 0);

    ----------------------------------------------------------------------------
    -- 5. SALES & SALES RETURNS (Trading Cr - Inner & Outer Columns)
    ----------------------------------------------------------------------------
    DECLARE @gross_sales   DECIMAL(18,2) = 0;
    DECLARE @sales_return  DECIMAL(18,2) = 0;
    DECLARE @net_sales     DECIMAL(18,2) = 0;
    DECLARE @sales_group_id  INT = 0;
    DECLARE @sales_ledger_id INT = 0;

    SELECT TOP 1 
        @sales_group_id = lh.group_id,
        @sales_ledger_id = lh.ledger_id
    FROM @LedgerHierarchy lh
    WHERE (lh.root_group_name = 'Sales Accounts' OR lh.account_group_name = 'Sales Accounts')
      AND lh.ledger_name NOT LIKE '%Return%' AND lh.ledger_name_ar NOT LIKE N'%مردود%';

    SELECT 
        @gross_sales = ISNULL(SUM(
            CASE 
                WHEN lh.ledger_name LIKE '%Return%' OR lh.ledger_name_ar LIKE N'%مردود%' THEN 0 
                ELSE (pt.total_credit - pt.total_debit) 
            END
        ), 0),
        @sales_return = ISNULL(SUM(
            CASE 
                WHEN lh.ledger_name LIKE '%Return%' OR lh.ledger_name_ar LIKE N'%مردود%' THEN (pt.total_debit - pt.total_credit)
                ELSE 0 
            END
        ), 0)
    FROM @LedgerHierarchy lh
    INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id
    WHERE (lh.root_group_name = 'Sales Accounts' OR lh.account_group_name = 'Sales Accounts');

    -- Fallback: if no ledger named Return, but debits exist on sales accounts
    IF @sales_return <= 0 AND EXISTS (
        SELECT 1 FROM @LedgerHierarchy lh 
        INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id 
        WHERE (lh.root_group_name = 'Sales Accounts' OR lh.account_group_name = 'Sales Accounts')
          AND pt.total_debit > 0
    )
    BEGIN
        SELECT 
            @gross_sales = ISNULL(SUM(pt.total_credit), 0),
            @sales_return = ISNULL(SUM(pt.total_debit), 0)
        FROM @LedgerHierarchy lh
        INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id
        WHERE (lh.root_group_name = 'Sales Accounts' OR lh.account_group_name = 'Sales Accounts');
    END

    SET @net_sales = @gross_sales - @sales_return;

    IF @gross_sales <> 0 OR @sales_return <> 0
    BEGIN
        IF @sales_return > 0
        BEGIN
            -- Line 1: Gross Sales in inner column
            INSERT INTO @ResultTable
            VALUES (
                1, N'Trading Account', N'حساب المتاجرة',
                'Cr', N'Credit / Income', N'دائن / الإيرادات',
                ISNULL(@sales_group_id, 0), N'By Sales', N'المبيعات',
                ISNULL(@sales_ledger_id, 0), N'Sales', N'المبيعات',
                0, @gross_sales,
                @gross_sales, NULL,
                10
            );

            -- Line 2: (-) Return Inwards in inner column, Net Sales in outer column
            INSERT INTO @ResultTable
            VALUES (
                1, N'Trading Account', N'حساب المتاجرة',
                'Cr', N'Credit / Income', N'دائن / الإيرادات',
                ISNULL(@sales_group_id, 0), N'(-) Return Inwards', N'(-) مردودات المبيعات',
                0, N'Sales Return', N'مردودات المبيعات',
                @sales_return, 0,
                @sales_return, @net_sales,
                11
            );
        END
        ELSE
        BEGIN
            -- No returns: Sales directly in outer column
            INSERT INTO @ResultTable
            VALUES (
                1, N'Trading Account', N'حساب المتاجرة',
                'Cr', N'Credit / Income', N'دائن / الإيرادات',
                ISNULL(@sales_group_id, 0), N'By Sales', N'المبيعات',
                ISNULL(@sales_ledger_id, 0), N'Sales', N'المبيعات',
                0, @gross_sales,
                NULL, @net_sales,
                10
            );
        END
    END

    ----------------------------------------------------------------------------
    -- 6. DIRECT INCOMES (Trading Cr)
    ----------------------------------------------------------------------------
    INSERT INTO @ResultTable
    SELECT 
        1, N'Trading Account', N'حساب المتاجرة',
        'Cr', N'Credit / Income', N'دائن / الإيرادات',
        lh.group_id, 
        N'By ' + lh.ledger_name,
        lh.ledger_name_ar,
        lh.ledger_id, lh.ledger_name, lh.ledger_name_ar,
        pt.total_debit, pt.total_credit,
        NULL,
        (pt.total_credit - pt.total_debit) AS net_amount,
        50
    FROM @LedgerHierarchy lh
    INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id
    WHERE (lh.root_group_name = 'Direct Incomes' OR lh.account_group_name = 'Direct Incomes')
      AND (pt.total_debit <> 0 OR pt.total_credit <> 0);

    ----------------------------------------------------------------------------
    -- 7. CLOSING STOCK (Trading Cr)
    ----------------------------------------------------------------------------
    DECLARE @closing_stock_val DECIMAL(18,2) = 0;
    DECLARE @closing_stock_ledger_id INT = 0;

    SELECT TOP 1 @closing_stock_ledger_id = Id 
    FROM account_ledger 
    WHERE ledger_name = 'Closing Stock'
      AND (@company IS NULL OR company = @company);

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
        -- Auto-calculate closing stock from current inventory valuation if STOCK view exists
        IF OBJECT_ID('dbo.STOCK', 'V') IS NOT NULL OR OBJECT_ID('dbo.STOCK', 'U') IS NOT NULL
        BEGIN
            SELECT @closing_stock_val = ISNULL(SUM(
                CASE 
                    WHEN ISNULL(CurrentStock, 0) > 0 THEN ISNULL(CurrentStock, 0) * ISNULL(COALESCE(NULLIF(AvgCost, 0), NULLIF(cost, 0), 0), 0)
                    ELSE 0 
                END
            ), 0)
            FROM dbo.STOCK
            WHERE (@company IS NULL OR company = @company)
              AND (@branch IS NULL OR branch = @branch);
        END

        -- Fallback: check closing stock ledger in openingBalance_entry or journal_entry
        IF @closing_stock_val <= 0
        BEGIN
            SELECT @closing_stock_val = ISNULL(SUM(ISNULL(ob.opening_balance, 0)), 0)
            FROM openingBalance_entry ob
            INNER JOIN account_ledger al ON al.Id = ob.ledger_name
            WHERE (al.ledger_name LIKE '%Closing Stock%' OR al.ledger_name_ar LIKE N'%آخر المدة%')
              AND (@company IS NULL OR ob.company = @company)
              AND (@branch IS NULL OR ob.branch = @branch)
              AND (@financialYear IS NULL OR ob.financial_year = @financialYear);
        END
    END

    IF @closing_stock_val < 0 SET @closing_stock_val = 0;

    IF @closing_stock_val > 0
    BEGIN
        INSERT INTO @ResultTable
        VALUES (
            1, N'Trading Account', N'حساب المتاجرة',
            'Cr', N'Credit / Income', N'دائن / الإيرادات',
            ISNULL(@stock_group_id, 0), N'By Closing Stock', N'بضاعة آخر المدة',
            ISNULL(@closing_stock_ledger_id, 0), N'Closing Stock', N'بضاعة آخر المدة',
            0, @closing_stock_val,
            NULL, @closing_stock_val,
            60
        );
    END

    ----------------------------------------------------------------------------
    -- 8. GROSS PROFIT / LOSS (Balancing Trading Account & Carried to P&L)
    ----------------------------------------------------------------------------
    DECLARE @total_trading_dr DECIMAL(18,2) = 0;
    DECLARE @total_trading_cr DECIMAL(18,2) = 0;
    DECLARE @gross_profit    DECIMAL(18,2) = 0;
    DECLARE @gross_loss      DECIMAL(18,2) = 0;

    SELECT @total_trading_dr = ISNULL(SUM(net_amount), 0) FROM @ResultTable WHERE section_id = 1 AND account_side = 'Dr';
    SELECT @total_trading_cr = ISNULL(SUM(net_amount), 0) FROM @ResultTable WHERE section_id = 1 AND account_side = 'Cr';

    IF @total_trading_cr >= @total_trading_dr
    BEGIN
        SET @gross_profit = @total_trading_cr - @total_trading_dr;

        -- Gross Profit c/d on Dr of Trading Account
        INSERT INTO @ResultTable
        VALUES (
            1, N'Trading Account', N'حساب المتاجرة',
            'Dr', N'Debit / Expenses', N'مدين / المصروفات',
            0, N'To Gross Profit c/d', N'مجمل الربح المرحل',
            0, N'Gross Profit c/d', N'مجمل الربح المرحل',
            @gross_profit, 0,
            NULL, @gross_profit,
            70
        );

        -- Gross Profit b/d on Cr of Profit & Loss Account
        INSERT INTO @ResultTable
        VALUES (
            2, N'Profit & Loss Account', N'حساب الأرباح والخسائر',
            'Cr', N'Credit / Income', N'دائن / الإيرادات',
            0, N'By Gross Profit b/d', N'مجمل الربح المنقول',
            0, N'Gross Profit b/d', N'مجمل الربح المنقول',
            0, @gross_profit,
            NULL, @gross_profit,
            100
        );
    END
    ELSE
    BEGIN
        SET @gross_loss = @total_trading_dr - @total_trading_cr;

        -- Gross Loss c/d on Cr of Trading Account
        INSERT INTO @ResultTable
        VALUES (
            1, N'Trading Account', N'حساب المتاجرة',
            'Cr', N'Credit / Income', N'دائن / الإيرادات',
            0, N'By Gross Loss c/d', N'مجمل الخسارة المرحل',
            0, N'Gross Loss c/d', N'مجمل الخسارة المرحل',
            0, @gross_loss,
            NULL, @gross_loss,
            70
        );

        -- Gross Loss b/d on Dr of Profit & Loss Account
        INSERT INTO @ResultTable
        VALUES (
            2, N'Profit & Loss Account', N'حساب الأرباح والخسائر',
            'Dr', N'Debit / Expenses', N'مدين / المصروفات',
            0, N'To Gross Loss b/d', N'مجمل الخسارة المنقول',
            0, N'Gross Loss b/d', N'مجمل الخسارة المنقول',
            @gross_loss, 0,
            NULL, @gross_loss,
            100
        );
    END

    ----------------------------------------------------------------------------
    -- 9. PROFIT & LOSS ACCOUNT - INDIRECT EXPENSES (Dr)
    ----------------------------------------------------------------------------
    INSERT INTO @ResultTable
    SELECT 
        2, N'Profit & Loss Account', N'حساب الأرباح والخسائر',
        'Dr', N'Debit / Expenses', N'مدين / المصروفات',
        lh.group_id, 
        N'To ' + lh.ledger_name,
        lh.ledger_name_ar,
        lh.ledger_id, lh.ledger_name, lh.ledger_name_ar,
        pt.total_debit, pt.total_credit,
        NULL,
        (pt.total_debit - pt.total_credit) AS net_amount,
        120
    FROM @LedgerHierarchy lh
    INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id
    WHERE (
        lh.root_group_name = 'Indirect Expenses' 
        OR lh.account_group_name = 'Indirect Expenses'
        OR (
            lh.natureOfGroup_name = 'Expenses'
            AND lh.root_group_name NOT IN ('Purchase Accounts', 'Direct Expenses')
            AND lh.account_group_name NOT IN ('Purchase Accounts', 'Direct Expenses')
        )
    )
    AND (pt.total_debit <> 0 OR pt.total_credit <> 0);

    ----------------------------------------------------------------------------
    -- 10. PROFIT & LOSS ACCOUNT - INDIRECT INCOMES (Cr)
    ----------------------------------------------------------------------------
    INSERT INTO @ResultTable
    SELECT 
        2, N'Profit & Loss Account', N'حساب الأرباح والخسائر',
        'Cr', N'Credit / Income', N'دائن / الإيرادات',
        lh.group_id, 
        N'By ' + lh.ledger_name,
        lh.ledger_name_ar,
        lh.ledger_id, lh.ledger_name, lh.ledger_name_ar,
        pt.total_debit, pt.total_credit,
        NULL,
        (pt.total_credit - pt.total_debit) AS net_amount,
        120
    FROM @LedgerHierarchy lh
    INNER JOIN @PeriodTrans pt ON pt.ledger_id = lh.ledger_id
    WHERE (
        lh.root_group_name = 'Indirect Incomes' 
        OR lh.account_group_name = 'Indirect Incomes'
        OR (
            lh.natureOfGroup_name = 'Incomes'
            AND lh.root_group_name NOT IN ('Sales Accounts', 'Direct Incomes')
            AND lh.account_group_name NOT IN ('Sales Accounts', 'Direct Incomes')
        )
    )
    AND (pt.total_debit <> 0 OR pt.total_credit <> 0);

    ----------------------------------------------------------------------------
    -- 11. NET PROFIT / LOSS (Balancing P&L Account)
    ----------------------------------------------------------------------------
    DECLARE @total_pl_dr  DECIMAL(18,2) = 0;
    DECLARE @total_pl_cr  DECIMAL(18,2) = 0;
    DECLARE @net_profit   DECIMAL(18,2) = 0;
    DECLARE @net_loss     DECIMAL(18,2) = 0;

    SELECT @total_pl_dr = ISNULL(SUM(net_amount), 0) FROM @ResultTable WHERE section_id = 2 AND account_side = 'Dr';
    SELECT @total_pl_cr = ISNULL(SUM(net_amount), 0) FROM @ResultTable WHERE section_id = 2 AND account_side = 'Cr';

    IF @total_pl_cr >= @total_pl_dr
    BEGIN
        SET @net_profit = @total_pl_cr - @total_pl_dr;

        -- Net Profit on Dr side of P&L to balance
        INSERT INTO @ResultTable
        VALUES (
            2, N'Profit & Loss Account', N'حساب الأرباح والخسائر',
            'Dr', N'Debit / Expenses', N'مدين / المصروفات',
            0, N'To Net Profit (Transferred to Capital)', N'صافي الربح المرحل لرأس المال',
            0, N'Net Profit (Transferred to Capital)', N'صافي الربح المرحل لرأس المال',
            @net_profit, 0,
            NULL, @net_profit,
            150
        );
    END
    ELSE
    BEGIN
        SET @net_loss = @total_pl_dr - @total_pl_cr;

        -- Net Loss on Cr side of P&L to balance
        INSERT INTO @ResultTable
        VALUES (
            2, N'Profit & Loss Account', N'حساب الأرباح والخسائر',
            'Cr', N'Credit / Income', N'دائن / الإيرادات',
            0, N'By Net Loss (Transferred to Capital)', N'صافي الخسارة المرحلة لرأس المال',
            0, N'Net Loss (Transferred to Capital)', N'صافي الخسارة المرحلة لرأس المال',
            0, @net_loss,
            NULL, @net_loss,
            150
        );
    END

    ----------------------------------------------------------------------------
    -- 12. FINAL RESULT SET (Paired Dr on Left, Cr on Right for Crystal Reports)
    ----------------------------------------------------------------------------
    ;WITH DrList AS (
        SELECT 
            section_id,
            section_name,
            section_name_ar,
            group_name     AS dr_particulars,
            group_name_ar  AS dr_particulars_ar,
            ledger_name    AS dr_ledger_name,
            ledger_name_ar AS dr_ledger_name_ar,
            inner_amount   AS dr_inner_amount,
            net_amount     AS dr_amount,
            ROW_NUMBER() OVER (PARTITION BY section_id ORDER BY sort_order, id) AS rn
        FROM @ResultTable
        WHERE account_side = 'Dr'
    ),
    CrList AS (
        SELECT 
            section_id,
            section_name,
            section_name_ar,
            group_name     AS cr_particulars,
            group_name_ar  AS cr_particulars_ar,
            ledger_name    AS cr_ledger_name,
            ledger_name_ar AS cr_ledger_name_ar,
            inner_amount   AS cr_inner_amount,
            net_amount     AS cr_amount,
            ROW_NUMBER() OVER (PARTITION BY section_id ORDER BY sort_order, id) AS rn
        FROM @ResultTable
        WHERE account_side = 'Cr'
    )
    SELECT 
        COALESCE(d.section_id, c.section_id)           AS section_id,
        COALESCE(d.section_name, c.section_name)       AS section_name,
        COALESCE(d.section_name_ar, c.section_name_ar) AS section_name_ar,

        -- Left / Debit side (Expenses)
        ISNULL(d.dr_particulars, '')                   AS dr_particulars,
        ISNULL(d.dr_particulars_ar, '')                AS dr_particulars_ar,
        ISNULL(d.dr_ledger_name, '')                   AS dr_ledger_name,
        ISNULL(d.dr_ledger_name_ar, '')                AS dr_ledger_name_ar,
        d.dr_inner_amount                              AS dr_inner_amount,
        d.dr_amount                                    AS dr_amount,

        -- Right / Credit side (Income)
        ISNULL(c.cr_particulars, '')                   AS cr_particulars,
        ISNULL(c.cr_particulars_ar, '')                AS cr_particulars_ar,
        ISNULL(c.cr_ledger_name, '')                   AS cr_ledger_name,
        ISNULL(c.cr_ledger_name_ar, '')                AS cr_ledger_name_ar,
        c.cr_inner_amount                              AS cr_inner_amount,
        c.cr_amount                                    AS cr_amount,

        -- Aliases matching previous column names for backward compatibility
        ISNULL(NULLIF(d.dr_particulars, ''), c.cr_particulars) AS group_name,
        d.dr_amount                                            AS debit_amount,
        c.cr_amount                                            AS credit_amount,
        COALESCE(d.dr_amount, c.cr_amount, 0)                  AS net_amount
    FROM DrList d
    FULL OUTER JOIN CrList c 
        ON d.section_id = c.section_id AND d.rn = c.rn
    ORDER BY COALESCE(d.section_id, c.section_id), COALESCE(d.rn, c.rn);
END
"
        ' Inside the procedure, two table variables feed every later section. @LedgerHierarchy
        ' holds the ledgers of the chosen company and branch, each with its own group and that
        ' group's parent. root_group_name is the parent's name when a parent exists, and otherwise
        ' the group's own name, so a ledger directly in 'Purchase Accounts' or one level below it
        ' passes the same test. Only one parent level is followed. A ledger whose parent_group
        ' matches no account_group row is dropped by the inner join. @PeriodTrans holds each
        ' ledger's debit and credit totals for the period.
        obj_new.CommandText = strSQL
        ' Executing this batch only stores the procedure; its body runs when called. Opening stock
        ' comes from the first source that gives a positive amount. The first source is
        ' openingBalance_entry on stock ledgers, with Cr rows negated, plus the net debit of their
        ' journal rows before @fromDate; those rows must carry the year id exactly. Next is the
        ' closing_stock_value of the latest closed earlier year. Last is opening_stock_transaction
        ' price × qty. Example: balances of 5,000 Dr and 1,000 Cr plus a prior movement of 300
        ' give 4,300, so no fallback runs. A negative total becomes 0, and then no line is
        ' written.
        Try
            ' Purchases and sales are netted as mirror images. Ledgers whose English name contains
            ' 'Return', or whose Arabic name matches the returns pattern, make up the return
            ' total; the rest make up the gross. Example: Purchase at 10,000 Dr and Purchase
            ' Return at 1,500 Cr give a net of 8,500, written as two rows. The first has 10,000
            ' inner and a NULL net; the second has 1,500 inner and 8,500 net. If the return total
            ' is not positive but some purchase ledger has credits, gross and return become plain
            ' debit and credit sums. For example, 10,000 Dr and 800 Cr give 9,200.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Removes sp_Trading_and_PandL; nothing in this method creates it again.
        strSQL = "
IF OBJECT_ID('dbo.sp_Trading_and_PandL', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Trading_and_PandL];
"
        ' Only this procedure is removed. The summary created below calls
        ' sp_Trading_and_Profit_and_Loss, not this name, so dropping it has no effect on the
        ' summary's output.
        obj_new.CommandText = strSQL
        ' Once the procedure is gone, the OBJECT_ID guard makes this batch do nothing. Later runs
        ' of the method therefore pass through this step without raising an error.
        Try
            ' An exception here is discarded like the others, and the summary's drop and create
            ' still run.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The summary is recreated after the detail procedure. If the detail result columns
        ' change, the @tbl declared below must change with them in the same order.
        strSQL = "
IF OBJECT_ID('dbo.sp_Trading_and_PandL_Summary', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Trading_and_PandL_Summary];
"
        ' The detail result places lines side by side. Within each section, Dr rows and Cr rows
        ' are numbered separately by sort_order and then by insertion id, and the n-th Dr row is
        ' joined to the n-th Cr row. If the Trading Dr side has four lines and the Cr side three,
        ' the fourth output row has empty Cr text and NULL Cr amounts. Indirect expenses and
        ' incomes all use sort_order 120, so they keep their insertion order. The summary depends
        ' on this shape, because it reads dr_ and cr_ columns from the same rows.
        obj_new.CommandText = strSQL
        ' The balancing rows the summary reads are always inserted. The Trading section sums
        ' net_amount on each side. Inner-only rows carry a NULL net_amount, which SUM skips, so a
        ' gross purchase is not counted twice. If Cr is greater than or equal to Dr, Gross Profit
        ' c/d goes on Dr and b/d on the P&L Cr side; otherwise the loss pair goes the other way.
        ' Example: Dr 4,300 + 8,500 + 1,200 = 14,000 against Cr 18,000 + 3,000 = 21,000 gives a
        ' gross profit of 7,000. Net profit follows the same way: 7,000 + 500 indirect income −
        ' 2,000 indirect expenses = 5,500.
        Try
            ' The closing_stock column of the summary comes from the detail's closing stock row,
            ' chosen in this order. A positive @closingStock argument is used first. Otherwise,
            ' for a closed financial year, its stored closing_stock_value is used, even when that
            ' is 0. Otherwise the value is positive CurrentStock × AvgCost from dbo.STOCK, using
            ' cost when AvgCost is 0 or NULL. The last fallback is the opening balances of ledgers
            ' named like Closing Stock. A negative value becomes 0, and a value of 0 writes no
            ' row.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Creates the summary procedure. It runs the detail procedure through INSERT ... EXEC and
        ' folds its rows into a single row. SQL Server does not allow INSERT ... EXEC to be
        ' nested, so a caller cannot capture this procedure's output that way.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_Trading_and_PandL_Summary]
    @fromDate       DATE,
    @toDate         DATE,
    @company        INT = NULL,
    @branch         INT = NULL,
    @closingStock   DECIMAL(18,2) = NULL,
    @financialYear  INT = NULL
AS
BEGIN
    SET NOCOUNT ON;

    DECLARE @tbl TABLE (
        section_id           INT,
        section_name         NVARCHAR(50),
        section_name_ar      NVARCHAR(50),
        dr_particulars       NVARCHAR(150),
        dr_particulars_ar    NVARCHAR(150),
        dr_ledger_name       NVARCHAR(200),
        dr_ledger_name_ar    NVARCHAR(200),
        dr_inner_amount      DECIMAL(18,2),
        dr_amount            DECIMAL(18,2),
        cr_particulars       NVARCHAR(150),
        cr_particulars_ar    NVARCHAR(150),
        cr_ledger_name       NVARCHAR(200),
        cr_ledger_name_ar    NVARCHAR(200),
        cr_inner_amount      DECIMAL(18,2),
        cr_amount            DECIMAL(18,2),
        group_name           NVARCHAR(150),
        debit_amount         DECIMAL(18,2),
        credit_amount        DECIMAL(18,2),
        net_amount           DECIMAL(18,2)
    );

    INSERT INTO @tbl
    EXEC [dbo].[sp_Trading_and_Profit_and_Loss]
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

        -- Trading Items
        ISNULL(SUM(CASE WHEN section_id = 1 AND (dr_particulars LIKE '%Opening Stock%' OR dr_particulars LIKE '%Stock In Hand%') THEN dr_amount ELSE 0 END), 0) AS opening_stock,
        ISNULL(SUM(CASE WHEN section_id = 1 AND dr_particulars LIKE '%Purchase%' THEN COALESCE(dr_inner_amount, dr_amount, 0) ELSE 0 END), 0) AS gross_purchases,
        ISNULL(SUM(CASE WHEN section_id = 1 AND (dr_particulars LIKE '%Return%' OR dr_particulars LIKE '%Outward%') THEN dr_inner_amount ELSE 0 END), 0) AS purchase_returns,
        ISNULL(SUM(CASE WHEN section_id = 1 AND (dr_particulars LIKE '%Purchase%' OR dr_particulars LIKE '%Return%') THEN dr_amount ELSE 0 END), 0) AS net_purchases,
        ISNULL(SUM(CASE WHEN section_id = 1 AND dr_particulars NOT LIKE '%Stock%' AND dr_particulars NOT LIKE '%Purchase%' AND dr_particulars NOT LIKE '%Return%' AND dr_particulars NOT LIKE '%Gross Profit%' AND dr_particulars <> '' THEN dr_amount ELSE 0 END), 0) AS direct_expenses,
        ISNULL(SUM(CASE WHEN section_id = 1 AND cr_particulars LIKE '%Sales%' THEN COALESCE(cr_inner_amount, cr_amount, 0) ELSE 0 END), 0) AS gross_sales,
        ISNULL(SUM(CASE WHEN section_id = 1 AND (cr_particulars LIKE '%Return%' OR cr_particulars LIKE '%Inward%') THEN cr_inner_amount ELSE 0 END), 0) AS sales_returns,
        ISNULL(SUM(CASE WHEN section_id = 1 AND (cr_particulars LIKE '%Sales%' OR cr_particulars LIKE '%Return%') THEN cr_amount ELSE 0 END), 0) AS net_sales,
        ISNULL(SUM(CASE WHEN section_id = 1 AND cr_particulars NOT LIKE '%Sales%' AND cr_particulars NOT LIKE '%Return%' AND cr_particulars NOT LIKE '%Stock%' AND cr_particulars NOT LIKE '%Gross Loss%' AND cr_particulars <> '' THEN cr_amount ELSE 0 END), 0) AS direct_incomes,
        ISNULL(SUM(CASE WHEN section_id = 1 AND (cr_particulars LIKE '%Stock%' OR cr_particulars LIKE '%Closing%') THEN cr_amount ELSE 0 END), 0) AS closing_stock,

        -- Cost of Goods Sold: Opening Stock + Net Purchases + Direct Expenses - Closing Stock
        (ISNULL(SUM(CASE WHEN section_id = 1 AND (dr_particulars LIKE '%Opening Stock%' OR dr_particulars LIKE '%Stock In Hand%') THEN dr_amount ELSE 0 END), 0) +
         ISNULL(SUM(CASE WHEN section_id = 1 AND (dr_particulars LIKE '%Purchase%' OR dr_particulars LIKE '%Return%') THEN dr_amount ELSE 0 END), 0) +
         ISNULL(SUM(CASE WHEN section_id = 1 AND dr_particulars NOT LIKE '%Stock%' AND dr_particulars NOT LIKE '%Purchase%' AND dr_particulars NOT LIKE '%Return%' AND dr_particulars NOT LIKE '%Gross Profit%' AND dr_particulars <> '' THEN dr_amount ELSE 0 END), 0) -
         ISNULL(SUM(CASE WHEN section_id = 1 AND (cr_particulars LIKE '%Stock%' OR cr_particulars LIKE '%Closing%') THEN cr_amount ELSE 0 END), 0)) AS cost_of_goods_sold,

        -- Gross Profit / Loss
        ISNULL(MAX(CASE WHEN section_id = 1 AND dr_particulars LIKE '%Gross Profit%' THEN dr_amount ELSE 0 END), 0) AS gross_profit,
        ISNULL(MAX(CASE WHEN section_id = 1 AND cr_particulars LIKE '%Gross Loss%' THEN cr_amount ELSE 0 END), 0) AS gross_loss,
        CASE 
            WHEN ISNULL(SUM(CASE WHEN section_id = 1 AND (cr_particulars LIKE '%Sales%' OR cr_particulars LIKE '%Return%') THEN cr_amount ELSE 0 END), 0) > 0 
            THEN CAST((ISNULL(MAX(CASE WHEN section_id = 1 AND dr_particulars LIKE '%Gross Profit%' THEN dr_amount ELSE 0 END), 0) / 
                       SUM(CASE WHEN section_id = 1 AND (cr_particulars LIKE '%Sales%' OR cr_particulars LIKE '%Return%') THEN cr_amount ELSE 0 END)) * 100 AS DECIMAL(5,2))
            ELSE 0 
        END AS gross_profit_margin_pct,

        -- Profit & Loss Items
        ISNULL(SUM(CASE WHEN section_id = 2 AND dr_particulars NOT LIKE '%Gross Loss%' AND dr_particulars NOT LIKE '%Net Profit%' AND dr_particulars <> '' THEN dr_amount ELSE 0 END), 0) AS indirect_expenses,
        ISNULL(SUM(CASE WHEN section_id = 2 AND cr_particulars NOT LIKE '%Gross Profit%' AND cr_particulars NOT LIKE '%Net Loss%' AND cr_particulars <> '' THEN cr_amount ELSE 0 END), 0) AS indirect_incomes,

        -- Net Profit / Loss
        ISNULL(MAX(CASE WHEN section_id = 2 AND dr_particulars LIKE '%Net Profit%' THEN dr_amount ELSE 0 END), 0) AS net_profit,
        ISNULL(MAX(CASE WHEN section_id = 2 AND cr_particulars LIKE '%Net Loss%' THEN cr_amount ELSE 0 END), 0) AS net_loss,
        CASE 
            WHEN ISNULL(SUM(CASE WHEN section_id = 1 AND (cr_particulars LIKE '%Sales%' OR cr_particulars LIKE '%Return%') THEN cr_amount ELSE 0 END), 0) > 0 
            THEN CAST((ISNULL(MAX(CASE WHEN section_id = 2 AND dr_particulars LIKE '%Net Profit%' THEN dr_amount ELSE 0 END), 0) / 
                       SUM(CASE WHEN section_id = 1 AND (cr_particulars LIKE '%Sales%' OR cr_particulars LIKE '%Return%') THEN cr_amount ELSE 0 END)) * 100 AS DECIMAL(5,2))
            ELSE 0 
        END AS net_profit_margin_pct
    FROM @tbl;
END
"
        ' Each summary figure is a SUM or MAX over @tbl, filtered by section_id and by LIKE
        ' patterns on the particulars text, so the figures depend on the detail's label wording.
        ' Example with returns: 'To Purchase' has an inner amount of 10,000 and a NULL dr_amount,
        ' and '(-) Return Outwards' has an inner amount of 1,500 and a dr_amount of 8,500. So
        ' gross_purchases is 10,000, purchase_returns is 1,500 and net_purchases is 8,500. Without
        ' returns, 'To Purchase' has a NULL inner amount, so COALESCE falls back to dr_amount.
        ' ISNULL turns the sums of unmatched patterns into 0.
        obj_new.CommandText = strSQL
        ' cost_of_goods_sold repeats the expressions for opening stock, net purchases, direct
        ' expenses and closing stock, because a SELECT list cannot refer to its own aliases. With
        ' 4,300 + 8,500 + 1,200 − 3,000 it gives 11,000, which equals 18,000 net sales minus 7,000
        ' gross profit. Both margins divide by net sales, taken as the Cr amounts whose text
        ' matches 'Sales' or 'Return'. For example, 7,000 / 18,000 × 100 gives 38.89 after the
        ' cast to DECIMAL(5,2). When net sales are 0 or less, the CASE returns 0, so there is no
        ' division.
        Try
            ' The CREATE can succeed even if the detail procedure is missing, since SQL Server
            ' resolves the called procedure's name when the summary runs. Any exception here is
            ' discarded, and the method then returns without reporting it.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
End Class
