Partial Public Class UpdateClass9StoreProceedures
    ''' <summary>
    ''' Installs the income-and-expenditure procedure by dropping any existing copy and creating it
    ''' again. Running it repeatedly leaves one current definition.
    ''' </summary>
    Public Sub sp_Income_and_Expenditure_Report()
        ' Both statements below run through obj_new as separate commands. CREATE PROCEDURE must be
        ' the first statement in its batch, so it cannot share a batch with the drop.
        InitializeConnection()

        ' Drops the procedure only when an object of that name with type 'P' exists, so the first
        ' install on a fresh database does not fail here.
        strSQL = "
" & vbCrLf & _
"IF OBJECT_ID('dbo.sp_Income_and_Expenditure_Report', 'P') IS NOT NULL" & vbCrLf & _
"    DROP PROCEDURE [dbo].[sp_Income_and_Expenditure_Report];" & vbCrLf & _
"
"
        ' The drop must run before the create, because CREATE PROCEDURE fails when a procedure of
        ' that name already exists.
        obj_new.CommandText = strSQL
        ' Any exception from the drop is discarded, so the create below is still attempted.
        Try
            ' The row count that ExecuteNonQuery returns is not read. If this drop throws while
            ' the procedure exists, the CREATE below also fails on the existing name, and that
            ' exception is discarded too, so the earlier definition stays in place. The same
            ' obj_new command runs both statements, and only its CommandText changes between the
            ' two calls.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The procedure returns one result set of two-sided rows: expenditure on the left, income
        ' on the right, and three payment columns (cash, card/bank, credit) plus a total on each
        ' side. A caller that reads it should order by sort_order and then id, as the final SELECT
        ' does.
        strSQL = vbCrLf & _
"CREATE PROCEDURE [dbo].[sp_Income_and_Expenditure_Report]" & vbCrLf & _
"    @fromDate       DATE = NULL," & vbCrLf & _
"    @toDate         DATE = NULL," & vbCrLf & _
"    @company        INT  = NULL," & vbCrLf & _
"    @branch         INT  = NULL," & vbCrLf & _
"    @financialYear  INT  = NULL" & vbCrLf & _
"AS" & vbCrLf & _
"BEGIN" & vbCrLf & _
"    SET NOCOUNT ON;" & vbCrLf & _
"" & vbCrLf & _
"    SET @fromDate = ISNULL(@fromDate, '1900-01-01');" & vbCrLf & _
"    SET @toDate   = ISNULL(@toDate, '9999-12-31');" & vbCrLf & _
"    IF @company = 0       SET @company = NULL;" & vbCrLf & _
"    IF @branch = 0        SET @branch = NULL;" & vbCrLf & _
"    IF @financialYear = 0 SET @financialYear = NULL;" & vbCrLf & _
"" & vbCrLf & _
"    -- Resolve FinancialYear boundaries and closed state when @financialYear is specified" & vbCrLf & _
"    DECLARE @fyStartDate DATE = NULL;" & vbCrLf & _
"    DECLARE @fyEndDate   DATE = NULL;" & vbCrLf & _
"    DECLARE @fyIsClosed  BIT  = 0;" & vbCrLf & _
"" & vbCrLf & _
"    IF @financialYear IS NOT NULL AND OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL" & vbCrLf & _
"    BEGIN" & vbCrLf & _
"        SELECT TOP 1" & vbCrLf & _
"            @fyStartDate = [start_date]," & vbCrLf & _
"            @fyEndDate   = [end_date]," & vbCrLf & _
"            @fyIsClosed  = ISNULL([is_closed], 0)" & vbCrLf & _
"        FROM [dbo].[FinancialYear]" & vbCrLf & _
"        WHERE [id] = @financialYear;" & vbCrLf & _
"    END" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 1. Table for Final Two-Sided Results" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @ResultTable TABLE (" & vbCrLf & _
"        id                      INT IDENTITY(1,1)," & vbCrLf & _
"        row_type                VARCHAR(30),   -- 'PURCHASE_SALES', 'RETURNS', 'NET', 'EXPENSE', 'TOTAL_EXP', 'SURPLUS', 'TAX', 'NET_PROFIT', 'TOTAL'" & vbCrLf & _
"        sort_order              INT," & vbCrLf & _
"" & vbCrLf & _
"        -- Left Side: Dr. — EXPENDITURE" & vbCrLf & _
"        exp_particulars         NVARCHAR(250)," & vbCrLf & _
"        exp_particulars_ar      NVARCHAR(250)," & vbCrLf & _
"        exp_cash                DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        exp_card                DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        exp_credit              DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        exp_total               DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        exp_display_cash        NVARCHAR(50)," & vbCrLf & _
"        exp_display_card        NVARCHAR(50)," & vbCrLf & _
"        exp_display_credit      NVARCHAR(50)," & vbCrLf & _
"        exp_display_total       NVARCHAR(50)," & vbCrLf & _
"" & vbCrLf & _
"        -- Right Side: Cr. — INCOME" & vbCrLf & _
"        inc_particulars         NVARCHAR(250)," & vbCrLf & _
"        inc_particulars_ar      NVARCHAR(250)," & vbCrLf & _
"        inc_cash                DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        inc_card                DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        inc_credit              DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        inc_total               DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        inc_display_cash        NVARCHAR(50)," & vbCrLf & _
"        inc_display_card        NVARCHAR(50)," & vbCrLf & _
"        inc_display_credit      NVARCHAR(50)," & vbCrLf & _
"        inc_display_total       NVARCHAR(50)" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 2. Classify Payment Ledgers into Cash, Bank/Card, or Credit" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @PaymentChannels TABLE (" & vbCrLf & _
"        ledger_id    INT PRIMARY KEY," & vbCrLf & _
"        channel_type VARCHAR(20) -- 'CASH', 'BANK', 'CREDIT', 'OTHER'" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    INSERT INTO @PaymentChannels (ledger_id, channel_type)" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        al.Id," & vbCrLf & _
"        CASE " & vbCrLf & _
"            WHEN LOWER(ag.account_group_name) LIKE '%cash in hand%' " & vbCrLf & _
"                 OR LOWER(al.ledger_name) LIKE '%cash%' " & vbCrLf & _
"                 OR LOWER(al.ledger_name_ar) LIKE N'%نقد%' " & vbCrLf & _
"                 THEN 'CASH'" & vbCrLf & _
"            WHEN LOWER(ag.account_group_name) LIKE '%bank accounts%' " & vbCrLf & _
"                 OR LOWER(al.ledger_name) LIKE '%bank%' " & vbCrLf & _
"                 OR LOWER(al.ledger_name) LIKE '%card%' " & vbCrLf & _
"                 OR LOWER(al.ledger_name_ar) LIKE N'%بنك%' " & vbCrLf & _
"                 OR LOWER(al.ledger_name_ar) LIKE N'%بطاق%' " & vbCrLf & _
"                 OR LOWER(al.ledger_name_ar) LIKE N'%مدى%' " & vbCrLf & _
"                 THEN 'BANK'" & vbCrLf & _
"            WHEN LOWER(ag.account_group_name) IN ('sundry debtors', 'sundry creditors') " & vbCrLf & _
"                 THEN 'CREDIT'" & vbCrLf & _
"            ELSE 'OTHER'" & vbCrLf & _
"        END" & vbCrLf & _
"    FROM account_ledger al" & vbCrLf & _
"    LEFT JOIN account_group ag ON ag.Id = al.parent_group" & vbCrLf & _
"    WHERE (@company IS NULL OR al.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR al.branch = @branch);" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 3. Classify Payment Types (payment_type table)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @PTChannels TABLE (" & vbCrLf & _
"        payment_type_id INT PRIMARY KEY," & vbCrLf & _
"        channel_type    VARCHAR(20)" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    INSERT INTO @PTChannels (payment_type_id, channel_type)" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        pt.id," & vbCrLf & _
"        CASE " & vbCrLf & _
"            WHEN pc.channel_type IN ('CASH', 'BANK', 'CREDIT') THEN pc.channel_type" & vbCrLf & _
"            WHEN LOWER(pt.payment_type_name) LIKE '%cash%' OR LOWER(pt.payment_type_name_ar) LIKE N'%نقد%' THEN 'CASH'" & vbCrLf & _
"            WHEN LOWER(pt.payment_type_name) LIKE '%card%' OR LOWER(pt.payment_type_name) LIKE '%bank%' " & vbCrLf & _
"                 OR LOWER(pt.payment_type_name) LIKE '%mada%' OR LOWER(pt.payment_type_name) LIKE '%online%' " & vbCrLf & _
"                 OR LOWER(pt.payment_type_name) LIKE '%transfer%' OR LOWER(pt.payment_type_name) LIKE '%cheque%' " & vbCrLf & _
"                 OR LOWER(pt.payment_type_name) LIKE '%check%' OR LOWER(pt.payment_type_name_ar) LIKE N'%بطاق%' " & vbCrLf & _
"                 OR LOWER(pt.payment_type_name_ar) LIKE N'%شبك%' OR LOWER(pt.payment_type_name_ar) LIKE N'%مدى%' " & vbCrLf & _
"                 OR LOWER(pt.payment_type_name_ar) LIKE N'%بنك%' THEN 'BANK'" & vbCrLf & _
"            WHEN LOWER(pt.payment_type_name) LIKE '%credit%' OR LOWER(pt.payment_type_name_ar) LIKE N'%آجل%' " & vbCrLf & _
"                 OR LOWER(pt.payment_type_name_ar) LIKE N'%ذمم%' THEN 'CREDIT'" & vbCrLf & _
"            ELSE 'CASH'" & vbCrLf & _
"        END" & vbCrLf & _
"    FROM payment_type pt" & vbCrLf & _
"    LEFT JOIN @PaymentChannels pc ON pc.ledger_id = pt.ledger_name;" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 4. Calculate Total Sales & Sales Tax" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @sales_cash   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @sales_card   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @sales_credit DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @sales_tax    DECIMAL(18,2) = 0;" & vbCrLf & _
"" & vbCrLf & _
"    -- Tracked from Sales_payment_detail" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        @sales_cash = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CASH' THEN ISNULL(spd.amount, 0) ELSE 0 END), 0)," & vbCrLf & _
"        @sales_card = ISNULL(SUM(CASE WHEN ptc.channel_type = 'BANK' THEN ISNULL(spd.amount, 0) ELSE 0 END), 0)," & vbCrLf & _
"        @sales_credit = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CREDIT' THEN ISNULL(spd.amount, 0) ELSE 0 END), 0)" & vbCrLf & _
"    FROM Sales_payment_detail spd" & vbCrLf & _
"    INNER JOIN Sales_invoice si " & vbCrLf & _
"        ON si.voucher_no = spd.voucher_no AND si.company = spd.company AND si.branch = spd.branch" & vbCrLf & _
"    LEFT JOIN @PTChannels ptc " & vbCrLf & _
"        ON ptc.payment_type_id = spd.payment_type_id" & vbCrLf & _
"    WHERE si.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR si.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR si.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.date BETWEEN @fyStartDate AND @fyEndDate));" & vbCrLf & _
"" & vbCrLf & _
"    -- Unpaid credit balance where no explicit CREDIT row was recorded in Sales_payment_detail" & vbCrLf & _
"    DECLARE @sales_unpaid DECIMAL(18,2) = 0;" & vbCrLf & _
"    SELECT @sales_unpaid = ISNULL(SUM(si.Bal_amt), 0)" & vbCrLf & _
"    FROM Sales_invoice si" & vbCrLf & _
"    WHERE si.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR si.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR si.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND ISNULL(si.Bal_amt, 0) > 0" & vbCrLf & _
"      AND NOT EXISTS (" & vbCrLf & _
"          SELECT 1 FROM Sales_payment_detail spd2 " & vbCrLf & _
"          INNER JOIN @PTChannels ptc2 ON ptc2.payment_type_id = spd2.payment_type_id" & vbCrLf & _
"          WHERE spd2.voucher_no = si.voucher_no AND spd2.company = si.company AND spd2.branch = si.branch" & vbCrLf & _
"            AND ptc2.channel_type = 'CREDIT'" & vbCrLf & _
"      );" & vbCrLf & _
"" & vbCrLf & _
"    SET @sales_credit = @sales_credit + @sales_unpaid;" & vbCrLf & _
"" & vbCrLf & _
"    -- Invoices without any Sales_payment_detail records" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        @sales_cash = @sales_cash + ISNULL(SUM(CASE WHEN ISNULL(si.Paid_amt, 0) > 0 THEN si.Paid_amt ELSE 0 END), 0)," & vbCrLf & _
"        @sales_credit = @sales_credit + ISNULL(SUM(CASE WHEN ISNULL(si.Bal_amt, 0) > 0 THEN 0 WHEN ISNULL(si.Paid_amt, 0) = 0 AND ISNULL(si.Net_payable, 0) > 0 THEN si.Net_payable ELSE 0 END), 0)" & vbCrLf & _
"    FROM Sales_invoice si" & vbCrLf & _
"    WHERE si.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR si.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR si.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND NOT EXISTS (" & vbCrLf & _
"          SELECT 1 FROM Sales_payment_detail spd3 " & vbCrLf & _
"          WHERE spd3.voucher_no = si.voucher_no AND spd3.company = si.company AND spd3.branch = si.branch" & vbCrLf & _
"      );" & vbCrLf & _
"" & vbCrLf & _
"    -- Sales VAT" & vbCrLf & _
"    SELECT @sales_tax = ISNULL(SUM(si.vat_cgst_amount), 0)" & vbCrLf & _
"    FROM Sales_invoice si" & vbCrLf & _
"    WHERE si.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR si.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR si.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.date BETWEEN @fyStartDate AND @fyEndDate));" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 5. Calculate Sales Return (Credit Note) & Sales Return Tax" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @sr_cash   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @sr_card   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @sr_credit DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @sr_tax    DECIMAL(18,2) = 0;" & vbCrLf & _
"" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        @sr_cash = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CASH' THEN ISNULL(srpd.amount, 0) ELSE 0 END), 0)," & vbCrLf & _
"        @sr_card = ISNULL(SUM(CASE WHEN ptc.channel_type = 'BANK' THEN ISNULL(srpd.amount, 0) ELSE 0 END), 0)," & vbCrLf & _
"        @sr_credit = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CREDIT' THEN ISNULL(srpd.amount, 0) ELSE 0 END), 0)" & vbCrLf & _
"    FROM Sales_Return_payment_detail srpd" & vbCrLf & _
"    INNER JOIN Sales_Return sr " & vbCrLf & _
"        ON sr.voucher_no = srpd.voucher_no AND sr.company = srpd.company AND sr.branch = srpd.branch" & vbCrLf & _
"    LEFT JOIN @PTChannels ptc " & vbCrLf & _
"        ON ptc.payment_type_id = srpd.payment_type_id" & vbCrLf & _
"    WHERE sr.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR sr.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR sr.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.date BETWEEN @fyStartDate AND @fyEndDate));" & vbCrLf & _
"" & vbCrLf & _
"    DECLARE @sr_unpaid DECIMAL(18,2) = 0;" & vbCrLf & _
"    SELECT @sr_unpaid = ISNULL(SUM(sr.Bal_amt), 0)" & vbCrLf & _
"    FROM Sales_Return sr" & vbCrLf & _
"    WHERE sr.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR sr.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR sr.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND ISNULL(sr.Bal_amt, 0) > 0" & vbCrLf & _
"      AND NOT EXISTS (" & vbCrLf & _
"          SELECT 1 FROM Sales_Return_payment_detail srpd2 " & vbCrLf & _
"          INNER JOIN @PTChannels ptc2 ON ptc2.payment_type_id = srpd2.payment_type_id" & vbCrLf & _
"          WHERE srpd2.voucher_no = sr.voucher_no AND srpd2.company = sr.company AND srpd2.branch = sr.branch" & vbCrLf & _
"            AND ptc2.channel_type = 'CREDIT'" & vbCrLf & _
"      );" & vbCrLf & _
"" & vbCrLf & _
"    SET @sr_credit = @sr_credit + @sr_unpaid;" & vbCrLf & _
"" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        @sr_cash = @sr_cash + ISNULL(SUM(CASE WHEN ISNULL(sr.Paid_amt, 0) > 0 THEN sr.Paid_amt ELSE 0 END), 0)," & vbCrLf & _
"        @sr_credit = @sr_credit + ISNULL(SUM(CASE WHEN ISNULL(sr.Bal_amt, 0) > 0 THEN 0 WHEN ISNULL(sr.Paid_amt, 0) = 0 AND ISNULL(sr.Net_payable, 0) > 0 THEN sr.Net_payable ELSE 0 END), 0)" & vbCrLf & _
"    FROM Sales_Return sr" & vbCrLf & _
"    WHERE sr.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR sr.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR sr.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND NOT EXISTS (" & vbCrLf & _
"          SELECT 1 FROM Sales_Return_payment_detail srpd3 " & vbCrLf & _
"          WHERE srpd3.voucher_no = sr.voucher_no AND srpd3.company = sr.company AND srpd3.branch = sr.branch" & vbCrLf & _
"      );" & vbCrLf & _
"" & vbCrLf & _
"    SELECT @sr_tax = ISNULL(SUM(sr.vat_cgst_amount), 0)" & vbCrLf & _
"    FROM Sales_Return sr" & vbCrLf & _
"    WHERE sr.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR sr.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR sr.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.date BETWEEN @fyStartDate AND @fyEndDate));" & vbCrLf & _
"" & vbCrLf & _
"    -- Net Sales" & vbCrLf & _
"    DECLARE @net_sales_cash   DECIMAL(18,2) = @sales_cash - @sr_cash;" & vbCrLf & _
"    DECLARE @net_sales_card   DECIMAL(18,2) = @sales_card - @sr_card;" & vbCrLf & _
"    DECLARE @net_sales_credit DECIMAL(18,2) = @sales_credit - @sr_credit;" & vbCrLf & _
"    DECLARE @net_sales_total  DECIMAL(18,2) = @net_sales_cash + @net_sales_card + @net_sales_credit;" & vbCrLf & _
"    DECLARE @net_sales_tax    DECIMAL(18,2) = @sales_tax - @sr_tax;" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 6. Calculate Total Purchase & Purchase Tax" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @pur_cash   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @pur_card   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @pur_credit DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @pur_tax    DECIMAL(18,2) = 0;" & vbCrLf & _
"" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        @pur_cash = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CASH' THEN ISNULL(ppd.amount, 0) ELSE 0 END), 0)," & vbCrLf & _
"        @pur_card = ISNULL(SUM(CASE WHEN ptc.channel_type = 'BANK' THEN ISNULL(ppd.amount, 0) ELSE 0 END), 0)," & vbCrLf & _
"        @pur_credit = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CREDIT' THEN ISNULL(ppd.amount, 0) ELSE 0 END), 0)" & vbCrLf & _
"    FROM Purchase_payment_detail ppd" & vbCrLf & _
"    INNER JOIN purchase_invoice pi " & vbCrLf & _
"        ON pi.voucher_no = ppd.voucher_no AND pi.company = ppd.company AND pi.branch = ppd.branch" & vbCrLf & _
"    LEFT JOIN @PTChannels ptc " & vbCrLf & _
"        ON ptc.payment_type_id = ppd.payment_type_id" & vbCrLf & _
"    WHERE pi.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR pi.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR pi.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.date BETWEEN @fyStartDate AND @fyEndDate));" & vbCrLf & _
"" & vbCrLf & _
"    DECLARE @pur_unpaid DECIMAL(18,2) = 0;" & vbCrLf & _
"    SELECT @pur_unpaid = ISNULL(SUM(pi.Bal_amt), 0)" & vbCrLf & _
"    FROM purchase_invoice pi" & vbCrLf & _
"    WHERE pi.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR pi.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR pi.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND ISNULL(pi.Bal_amt, 0) > 0" & vbCrLf & _
"      AND NOT EXISTS (" & vbCrLf & _
"          SELECT 1 FROM Purchase_payment_detail ppd2 " & vbCrLf & _
"          INNER JOIN @PTChannels ptc2 ON ptc2.payment_type_id = ppd2.payment_type_id" & vbCrLf & _
"          WHERE ppd2.voucher_no = pi.voucher_no AND ppd2.company = pi.company AND ppd2.branch = pi.branch" & vbCrLf & _
"            AND ptc2.channel_type = 'CREDIT'" & vbCrLf & _
"      );" & vbCrLf & _
"" & vbCrLf & _
"    SET @pur_credit = @pur_credit + @pur_unpaid;" & vbCrLf & _
"" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        @pur_cash = @pur_cash + ISNULL(SUM(CASE WHEN ISNULL(pi.Paid_amt, 0) > 0 THEN pi.Paid_amt ELSE 0 END), 0)," & vbCrLf & _
"        @pur_credit = @pur_credit + ISNULL(SUM(CASE WHEN ISNULL(pi.Bal_amt, 0) > 0 THEN 0 WHEN ISNULL(pi.Paid_amt, 0) = 0 AND ISNULL(pi.Net_payable, 0) > 0 THEN pi.Net_payable ELSE 0 END), 0)" & vbCrLf & _
"    FROM purchase_invoice pi" & vbCrLf & _
"    WHERE pi.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR pi.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR pi.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND NOT EXISTS (" & vbCrLf & _
"          SELECT 1 FROM Purchase_payment_detail ppd3 " & vbCrLf & _
"          WHERE ppd3.voucher_no = pi.voucher_no AND ppd3.company = pi.company AND ppd3.branch = pi.branch" & vbCrLf & _
"      );" & vbCrLf & _
"" & vbCrLf & _
"    SELECT @pur_tax = ISNULL(SUM(pi.vat_cgst_amount), 0)" & vbCrLf & _
"    FROM purchase_invoice pi" & vbCrLf & _
"    WHERE pi.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR pi.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR pi.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.date BETWEEN @fyStartDate AND @fyEndDate));" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 7. Calculate Purchase Return (Debit Note) & Purchase Return Tax" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @pr_cash   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @pr_card   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @pr_credit DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @pr_tax    DECIMAL(18,2) = 0;" & vbCrLf & _
"" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        @pr_cash = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CASH' THEN ISNULL(prpd.amount, 0) ELSE 0 END), 0)," & vbCrLf & _
"        @pr_card = ISNULL(SUM(CASE WHEN ptc.channel_type = 'BANK' THEN ISNULL(prpd.amount, 0) ELSE 0 END), 0)," & vbCrLf & _
"        @pr_credit = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CREDIT' THEN ISNULL(prpd.amount, 0) ELSE 0 END), 0)" & vbCrLf & _
"    FROM Purchase_Return_payment_detail prpd" & vbCrLf & _
"    INNER JOIN purchase_return pr " & vbCrLf & _
"        ON pr.voucher_no = prpd.voucher_no AND pr.company = prpd.company AND pr.branch = prpd.branch" & vbCrLf & _
"    LEFT JOIN @PTChannels ptc " & vbCrLf & _
"        ON ptc.payment_type_id = prpd.payment_type_id" & vbCrLf & _
"    WHERE pr.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR pr.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR pr.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.date BETWEEN @fyStartDate AND @fyEndDate));" & vbCrLf & _
"" & vbCrLf & _
"    DECLARE @pr_unpaid DECIMAL(18,2) = 0;" & vbCrLf & _
"    SELECT @pr_unpaid = ISNULL(SUM(pr.Bal_amt), 0)" & vbCrLf & _
"    FROM purchase_return pr" & vbCrLf & _
"    WHERE pr.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR pr.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR pr.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND ISNULL(pr.Bal_amt, 0) > 0" & vbCrLf & _
"      AND NOT EXISTS (" & vbCrLf & _
"          SELECT 1 FROM Purchase_Return_payment_detail prpd2 " & vbCrLf & _
"          INNER JOIN @PTChannels ptc2 ON ptc2.payment_type_id = prpd2.payment_type_id" & vbCrLf & _
"          WHERE prpd2.voucher_no = pr.voucher_no AND prpd2.company = pr.company AND prpd2.branch = pr.branch" & vbCrLf & _
"            AND ptc2.channel_type = 'CREDIT'" & vbCrLf & _
"      );" & vbCrLf & _
"" & vbCrLf & _
"    SET @pr_credit = @pr_credit + @pr_unpaid;" & vbCrLf & _
"" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        @pr_cash = @pr_cash + ISNULL(SUM(CASE WHEN ISNULL(pr.Paid_amt, 0) > 0 THEN pr.Paid_amt ELSE 0 END), 0)," & vbCrLf & _
"        @pr_credit = @pr_credit + ISNULL(SUM(CASE WHEN ISNULL(pr.Bal_amt, 0) > 0 THEN 0 WHEN ISNULL(pr.Paid_amt, 0) = 0 AND ISNULL(pr.Net_payable, 0) > 0 THEN pr.Net_payable ELSE 0 END), 0)" & vbCrLf & _
"    FROM purchase_return pr" & vbCrLf & _
"    WHERE pr.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR pr.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR pr.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND NOT EXISTS (" & vbCrLf & _
"          SELECT 1 FROM Purchase_Return_payment_detail prpd3 " & vbCrLf & _
"          WHERE prpd3.voucher_no = pr.voucher_no AND prpd3.company = pr.company AND prpd3.branch = pr.branch" & vbCrLf & _
"      );" & vbCrLf & _
"" & vbCrLf & _
"    SELECT @pr_tax = ISNULL(SUM(pr.vat_cgst_amount), 0)" & vbCrLf & _
"    FROM purchase_return pr" & vbCrLf & _
"    WHERE pr.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR pr.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR pr.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.date BETWEEN @fyStartDate AND @fyEndDate));" & vbCrLf & _
"" & vbCrLf & _
"    -- Net Purchases" & vbCrLf & _
"    DECLARE @net_pur_cash   DECIMAL(18,2) = @pur_cash - @pr_cash;" & vbCrLf & _
"    DECLARE @net_pur_card   DECIMAL(18,2) = @pur_card - @pr_card;" & vbCrLf & _
"    DECLARE @net_pur_credit DECIMAL(18,2) = @pur_credit - @pr_credit;" & vbCrLf & _
"    DECLARE @net_pur_total  DECIMAL(18,2) = @net_pur_cash + @net_pur_card + @net_pur_credit;" & vbCrLf & _
"    DECLARE @net_pur_tax    DECIMAL(18,2) = @pur_tax - @pr_tax;" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 8. Calculate Expenses (Office Rent, Stationery, Electricity, etc.) & Expense Tax" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @ExpensesTable TABLE (" & vbCrLf & _
"        ledger_id       INT," & vbCrLf & _
"        particulars     NVARCHAR(250)," & vbCrLf & _
"        particulars_ar  NVARCHAR(250)," & vbCrLf & _
"        cash_in_hand    DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        card_bank       DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        credit          DECIMAL(18,2) DEFAULT 0" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    DECLARE @RawExpenses TABLE (" & vbCrLf & _
"        ledger_id       INT," & vbCrLf & _
"        exp_amount      DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        exp_tax         DECIMAL(18,2) DEFAULT 0," & vbCrLf & _
"        channel_type    VARCHAR(20)" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    -- Payments voucher debits to expense accounts (Gross including Tax)" & vbCrLf & _
"    INSERT INTO @RawExpenses (ledger_id, exp_amount, exp_tax, channel_type)" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        pv.ledger_name," & vbCrLf & _
"        CASE WHEN ISNULL(pv.total, 0) > 0 THEN pv.total ELSE ISNULL(pv.debit_amount, 0) + ISNULL(pv.vat_cgst_amount, 0) END," & vbCrLf & _
"        ISNULL(pv.vat_cgst_amount, 0)," & vbCrLf & _
"        ISNULL(pc.channel_type, 'CASH')" & vbCrLf & _
"    FROM payments_voucher pv" & vbCrLf & _
"    INNER JOIN account_ledger al_exp ON al_exp.Id = pv.ledger_name" & vbCrLf & _
"    INNER JOIN account_group ag_exp ON ag_exp.Id = al_exp.parent_group" & vbCrLf & _
"    LEFT JOIN nature_of_group nog ON nog.Id = ag_exp.nature_of_group" & vbCrLf & _
"    LEFT JOIN @PaymentChannels pc ON pc.ledger_id = pv.opposit_ledger_name" & vbCrLf & _
"    WHERE pv.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR pv.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR pv.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND (" & vbCrLf & _
"          ag_exp.account_group_name IN ('Indirect Expenses', 'Direct Expenses')" & vbCrLf & _
"          OR nog.natureOfGroup_name = 'Expenses'" & vbCrLf & _
"      )" & vbCrLf & _
"      AND (pv.accountsMode = 'Dr' OR (pv.accountsMode IS NULL AND ISNULL(pv.debit_amount, 0) > 0));" & vbCrLf & _
"" & vbCrLf & _
"    -- Journal voucher debits to expense accounts (Gross including Tax)" & vbCrLf & _
"    INSERT INTO @RawExpenses (ledger_id, exp_amount, exp_tax, channel_type)" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        jv.ledger_name," & vbCrLf & _
"        CASE WHEN ISNULL(jv.total, 0) > 0 THEN jv.total ELSE ISNULL(jv.debit_amount, 0) + ISNULL(jv.vat_cgst_amount, 0) END," & vbCrLf & _
"        ISNULL(jv.vat_cgst_amount, 0)," & vbCrLf & _
"        ISNULL(pc.channel_type, 'CREDIT')" & vbCrLf & _
"    FROM journal_voucher jv" & vbCrLf & _
"    INNER JOIN account_ledger al_exp ON al_exp.Id = jv.ledger_name" & vbCrLf & _
"    INNER JOIN account_group ag_exp ON ag_exp.Id = al_exp.parent_group" & vbCrLf & _
"    LEFT JOIN nature_of_group nog ON nog.Id = ag_exp.nature_of_group" & vbCrLf & _
"    LEFT JOIN @PaymentChannels pc ON pc.ledger_id = jv.opposit_ledger_name" & vbCrLf & _
"    WHERE jv.date BETWEEN @fromDate AND @toDate" & vbCrLf & _
"      AND (@company IS NULL OR jv.company = @company)" & vbCrLf & _
"      AND (@branch IS NULL OR jv.branch = @branch)" & vbCrLf & _
"      AND (@financialYear IS NULL OR jv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(jv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND jv.date BETWEEN @fyStartDate AND @fyEndDate))" & vbCrLf & _
"      AND (" & vbCrLf & _
"          ag_exp.account_group_name IN ('Indirect Expenses', 'Direct Expenses')" & vbCrLf & _
"          OR nog.natureOfGroup_name = 'Expenses'" & vbCrLf & _
"      )" & vbCrLf & _
"      AND (jv.accountsMode = 'Dr' OR (jv.accountsMode IS NULL AND ISNULL(jv.debit_amount, 0) > 0));" & vbCrLf & _
"" & vbCrLf & _
"    -- Total Expense VAT Input Tax" & vbCrLf & _
"    DECLARE @exp_tax DECIMAL(18,2) = 0;" & vbCrLf & _
"    SELECT @exp_tax = ISNULL(SUM(exp_tax), 0) FROM @RawExpenses;" & vbCrLf & _
"" & vbCrLf & _
"    -- Aggregate into @ExpensesTable by ledger" & vbCrLf & _
"    INSERT INTO @ExpensesTable (ledger_id, particulars, particulars_ar, cash_in_hand, card_bank, credit)" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        al_exp.Id," & vbCrLf & _
"        al_exp.ledger_name," & vbCrLf & _
"        al_exp.ledger_name_ar," & vbCrLf & _
"        ISNULL(SUM(CASE WHEN re.channel_type = 'CASH' THEN re.exp_amount ELSE 0 END), 0)," & vbCrLf & _
"        ISNULL(SUM(CASE WHEN re.channel_type = 'BANK' THEN re.exp_amount ELSE 0 END), 0)," & vbCrLf & _
"        ISNULL(SUM(CASE WHEN re.channel_type NOT IN ('CASH', 'BANK') THEN re.exp_amount ELSE 0 END), 0)" & vbCrLf & _
"    FROM @RawExpenses re" & vbCrLf & _
"    INNER JOIN account_ledger al_exp ON al_exp.Id = re.ledger_id" & vbCrLf & _
"    GROUP BY al_exp.Id, al_exp.ledger_name, al_exp.ledger_name_ar;" & vbCrLf & _
"" & vbCrLf & _
"    -- Ensure 'Office Rent' is shown if no expenses exist (to match user specification table)" & vbCrLf & _
"    IF NOT EXISTS (SELECT 1 FROM @ExpensesTable)" & vbCrLf & _
"    BEGIN" & vbCrLf & _
"        INSERT INTO @ExpensesTable (ledger_id, particulars, particulars_ar, cash_in_hand, card_bank, credit)" & vbCrLf & _
"        VALUES (0, 'Office Rent', N'إيجار المكتب', 0.00, 0.00, 0.00);" & vbCrLf & _
"    END" & vbCrLf & _
"" & vbCrLf & _
"    -- Total Expenses sums" & vbCrLf & _
"    DECLARE @tot_exp_cash   DECIMAL(18,2) = (SELECT ISNULL(SUM(cash_in_hand), 0) FROM @ExpensesTable);" & vbCrLf & _
"    DECLARE @tot_exp_card   DECIMAL(18,2) = (SELECT ISNULL(SUM(card_bank), 0) FROM @ExpensesTable);" & vbCrLf & _
"    DECLARE @tot_exp_credit DECIMAL(18,2) = (SELECT ISNULL(SUM(credit), 0) FROM @ExpensesTable);" & vbCrLf & _
"" & vbCrLf & _
"    -- Total Expenditure = Net Purchases + Expenses" & vbCrLf & _
"    DECLARE @tot_expenditure_cash   DECIMAL(18,2) = @net_pur_cash + @tot_exp_cash;" & vbCrLf & _
"    DECLARE @tot_expenditure_card   DECIMAL(18,2) = @net_pur_card + @tot_exp_card;" & vbCrLf & _
"    DECLARE @tot_expenditure_credit DECIMAL(18,2) = @net_pur_credit + @tot_exp_credit;" & vbCrLf & _
"    DECLARE @tot_expenditure_total  DECIMAL(18,2) = @tot_expenditure_cash + @tot_expenditure_card + @tot_expenditure_credit;" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 9. Calculate Gross Surplus (Incl. Tax) = Net Sales - Total Expenditure" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @surplus_cash   DECIMAL(18,2) = @net_sales_cash - @tot_expenditure_cash;" & vbCrLf & _
"    DECLARE @surplus_card   DECIMAL(18,2) = @net_sales_card - @tot_expenditure_card;" & vbCrLf & _
"    DECLARE @surplus_credit DECIMAL(18,2) = @net_sales_credit - @tot_expenditure_credit;" & vbCrLf & _
"    DECLARE @surplus_total  DECIMAL(18,2) = @net_sales_total - @tot_expenditure_total;" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 10. Calculate Net 15% Tax Payable" & vbCrLf & _
"    --     Net Sales Tax - Net Purchase Tax - Expense Tax (or standard 15% rate on taxable margin)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @tax_total  DECIMAL(18,2) = @net_sales_tax - @net_pur_tax - @exp_tax;" & vbCrLf & _
"" & vbCrLf & _
"    -- If no tax records in invoices, fallback to standard 15% VAT on Net margin (Amount * 15 / 115)" & vbCrLf & _
"    IF @tax_total = 0 AND @net_sales_total > 0" & vbCrLf & _
"    BEGIN" & vbCrLf & _
"        SET @tax_total = ROUND((@net_sales_total - @tot_expenditure_total) * 15.0 / 115.0, 2);" & vbCrLf & _
"    END" & vbCrLf & _
"" & vbCrLf & _
"    -- Allocate Tax across Payment Channels proportionally to Surplus or Net Sales" & vbCrLf & _
"    DECLARE @tax_cash   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @tax_card   DECIMAL(18,2) = 0;" & vbCrLf & _
"    DECLARE @tax_credit DECIMAL(18,2) = 0;" & vbCrLf & _
"" & vbCrLf & _
"    IF @net_sales_total <> 0" & vbCrLf & _
"    BEGIN" & vbCrLf & _
"        SET @tax_cash   = ROUND(@tax_total * (@net_sales_cash / @net_sales_total), 2);" & vbCrLf & _
"        SET @tax_card   = ROUND(@tax_total * (@net_sales_card / @net_sales_total), 2);" & vbCrLf & _
"        SET @tax_credit = @tax_total - (@tax_cash + @tax_card);" & vbCrLf & _
"    END" & vbCrLf & _
"    ELSE" & vbCrLf & _
"    BEGIN" & vbCrLf & _
"        SET @tax_cash   = ROUND(@tax_total / 3.0, 2);" & vbCrLf & _
"        SET @tax_card   = ROUND(@tax_total / 3.0, 2);" & vbCrLf & _
"        SET @tax_credit = @tax_total - (@tax_cash + @tax_card);" & vbCrLf & _
"    END" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 11. Calculate Net Profit (Excl. Tax) = Gross Surplus - Net Tax Payable" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @net_profit_cash   DECIMAL(18,2) = @surplus_cash - @tax_cash;" & vbCrLf & _
"    DECLARE @net_profit_card   DECIMAL(18,2) = @surplus_card - @tax_card;" & vbCrLf & _
"    DECLARE @net_profit_credit DECIMAL(18,2) = @surplus_credit - @tax_credit;" & vbCrLf & _
"    DECLARE @net_profit_total  DECIMAL(18,2) = @surplus_total - @tax_total;" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 12. Calculate Balancing Totals for Bottom Row" & vbCrLf & _
"    --     Left side (Total Expenditure + Gross Surplus = Net Sales)" & vbCrLf & _
"    --     Right side (Net Sales)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    DECLARE @bal_exp_cash   DECIMAL(18,2) = @tot_expenditure_cash + @surplus_cash;" & vbCrLf & _
"    DECLARE @bal_exp_card   DECIMAL(18,2) = @tot_expenditure_card + @surplus_card;" & vbCrLf & _
"    DECLARE @bal_exp_credit DECIMAL(18,2) = @tot_expenditure_credit + @surplus_credit;" & vbCrLf & _
"    DECLARE @bal_exp_total  DECIMAL(18,2) = @tot_expenditure_total + @surplus_total;" & vbCrLf & _
"" & vbCrLf & _
"    DECLARE @bal_inc_cash   DECIMAL(18,2) = @net_sales_cash;" & vbCrLf & _
"    DECLARE @bal_inc_card   DECIMAL(18,2) = @net_sales_card;" & vbCrLf & _
"    DECLARE @bal_inc_credit DECIMAL(18,2) = @net_sales_credit;" & vbCrLf & _
"    DECLARE @bal_inc_total  DECIMAL(18,2) = @net_sales_total;" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 13. Populate Row 1: Total Purchase (Left) | Total Sales (Right)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    INSERT INTO @ResultTable (" & vbCrLf & _
"        row_type, sort_order," & vbCrLf & _
"        exp_particulars, exp_particulars_ar, exp_cash, exp_card, exp_credit, exp_total," & vbCrLf & _
"        inc_particulars, inc_particulars_ar, inc_cash, inc_card, inc_credit, inc_total" & vbCrLf & _
"    )" & vbCrLf & _
"    VALUES (" & vbCrLf & _
"        'DATA', 10," & vbCrLf & _
"        'Total Purchase', N'إجمالي المشتريات', @pur_cash, @pur_card, @pur_credit, (@pur_cash + @pur_card + @pur_credit)," & vbCrLf & _
"        'Total Sales', N'إجمالي المبيعات', @sales_cash, @sales_card, @sales_credit, (@sales_cash + @sales_card + @sales_credit)" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 14. Populate Row 2: Less: Purchase Return (Left) | Less: Sales Return (Right)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    INSERT INTO @ResultTable (" & vbCrLf & _
"        row_type, sort_order," & vbCrLf & _
"        exp_particulars, exp_particulars_ar, exp_cash, exp_card, exp_credit, exp_total," & vbCrLf & _
"        inc_particulars, inc_particulars_ar, inc_cash, inc_card, inc_credit, inc_total" & vbCrLf & _
"    )" & vbCrLf & _
"    VALUES (" & vbCrLf & _
"        'RETURNS', 20," & vbCrLf & _
"        'Less: Purchase Return', N'يخصم: مرتجع المشتريات', @pr_cash, @pr_card, @pr_credit, (@pr_cash + @pr_card + @pr_credit)," & vbCrLf & _
"        'Less: Sales Return', N'يخصم: مرتجع المبيعات', @sr_cash, @sr_card, @sr_credit, (@sr_cash + @sr_card + @sr_credit)" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 15. Populate Row 3: Net Purchases (Left) | Net Sales (Right)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    INSERT INTO @ResultTable (" & vbCrLf & _
"        row_type, sort_order," & vbCrLf & _
"        exp_particulars, exp_particulars_ar, exp_cash, exp_card, exp_credit, exp_total," & vbCrLf & _
"        inc_particulars, inc_particulars_ar, inc_cash, inc_card, inc_credit, inc_total" & vbCrLf & _
"    )" & vbCrLf & _
"    VALUES (" & vbCrLf & _
"        'NET', 30," & vbCrLf & _
"        'Net Purchases', N'صافي المشتريات', @net_pur_cash, @net_pur_card, @net_pur_credit, @net_pur_total," & vbCrLf & _
"        'Net Sales', N'صافي المبيعات', @net_sales_cash, @net_sales_card, @net_sales_credit, @net_sales_total" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 16. Populate Row 4+: Dynamic Expenses (Left) | (Right Empty)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    INSERT INTO @ResultTable (" & vbCrLf & _
"        row_type, sort_order," & vbCrLf & _
"        exp_particulars, exp_particulars_ar, exp_cash, exp_card, exp_credit, exp_total," & vbCrLf & _
"        inc_particulars, inc_particulars_ar, inc_cash, inc_card, inc_credit, inc_total" & vbCrLf & _
"    )" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        'EXPENSE'," & vbCrLf & _
"        40 + ROW_NUMBER() OVER (ORDER BY particulars)," & vbCrLf & _
"        particulars," & vbCrLf & _
"        particulars_ar," & vbCrLf & _
"        cash_in_hand," & vbCrLf & _
"        card_bank," & vbCrLf & _
"        credit," & vbCrLf & _
"        (cash_in_hand + card_bank + credit)," & vbCrLf & _
"        NULL," & vbCrLf & _
"        NULL," & vbCrLf & _
"        0, 0, 0, 0" & vbCrLf & _
"    FROM @ExpensesTable;" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 17. Populate Row: Total Expenditure (Left) | (Right Empty)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    INSERT INTO @ResultTable (" & vbCrLf & _
"        row_type, sort_order," & vbCrLf & _
"        exp_particulars, exp_particulars_ar, exp_cash, exp_card, exp_credit, exp_total," & vbCrLf & _
"        inc_particulars, inc_particulars_ar, inc_cash, inc_card, inc_credit, inc_total" & vbCrLf & _
"    )" & vbCrLf & _
"    VALUES (" & vbCrLf & _
"        'TOTAL_EXP', 90," & vbCrLf & _
"        'Total Expenditure', N'إجمالي المصروفات', @tot_expenditure_cash, @tot_expenditure_card, @tot_expenditure_credit, @tot_expenditure_total," & vbCrLf & _
"        NULL, NULL, 0, 0, 0, 0" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 18. Populate Row: Gross Surplus (Incl. Tax) (Left) | (Right Empty)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    INSERT INTO @ResultTable (" & vbCrLf & _
"        row_type, sort_order," & vbCrLf & _
"        exp_particulars, exp_particulars_ar, exp_cash, exp_card, exp_credit, exp_total," & vbCrLf & _
"        inc_particulars, inc_particulars_ar, inc_cash, inc_card, inc_credit, inc_total" & vbCrLf & _
"    )" & vbCrLf & _
"    VALUES (" & vbCrLf & _
"        'SURPLUS', 100," & vbCrLf & _
"        'Gross Surplus (Incl. Tax)', N'الفائض الإجمالي (شامل الضريبة)', @surplus_cash, @surplus_card, @surplus_credit, @surplus_total," & vbCrLf & _
"        NULL, NULL, 0, 0, 0, 0" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 19. Populate Row: (Less: Net 15% Tax Payable) (Left) | (Right Empty)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    INSERT INTO @ResultTable (" & vbCrLf & _
"        row_type, sort_order," & vbCrLf & _
"        exp_particulars, exp_particulars_ar, exp_cash, exp_card, exp_credit, exp_total," & vbCrLf & _
"        inc_particulars, inc_particulars_ar, inc_cash, inc_card, inc_credit, inc_total" & vbCrLf & _
"    )" & vbCrLf & _
"    VALUES (" & vbCrLf & _
"        'TAX', 110," & vbCrLf & _
"        '(Less: Net 15% Tax Payable)', N'(يخصم: صافي ضريبة 15% المستحقة)', @tax_cash, @tax_card, @tax_credit, @tax_total," & vbCrLf & _
"        NULL, NULL, 0, 0, 0, 0" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 20. Populate Row: Net Profit (Excl. Tax) (Left) | (Right Empty)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    INSERT INTO @ResultTable (" & vbCrLf & _
"        row_type, sort_order," & vbCrLf & _
"        exp_particulars, exp_particulars_ar, exp_cash, exp_card, exp_credit, exp_total," & vbCrLf & _
"        inc_particulars, inc_particulars_ar, inc_cash, inc_card, inc_credit, inc_total" & vbCrLf & _
"    )" & vbCrLf & _
"    VALUES (" & vbCrLf & _
"        'NET_PROFIT', 120," & vbCrLf & _
"        'Net Profit (Excl. Tax)', N'صافي الربح (غير شامل الضريبة)', @net_profit_cash, @net_profit_card, @net_profit_credit, @net_profit_total," & vbCrLf & _
"        NULL, NULL, 0, 0, 0, 0" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 21. Populate Row: TOTAL (Balancing row for both Dr. and Cr.)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    INSERT INTO @ResultTable (" & vbCrLf & _
"        row_type, sort_order," & vbCrLf & _
"        exp_particulars, exp_particulars_ar, exp_cash, exp_card, exp_credit, exp_total," & vbCrLf & _
"        inc_particulars, inc_particulars_ar, inc_cash, inc_card, inc_credit, inc_total" & vbCrLf & _
"    )" & vbCrLf & _
"    VALUES (" & vbCrLf & _
"        'TOTAL', 200," & vbCrLf & _
"        'TOTAL', N'الإجمالي', @bal_exp_cash, @bal_exp_card, @bal_exp_credit, @bal_exp_total," & vbCrLf & _
"        'TOTAL', N'الإجمالي', @bal_inc_cash, @bal_inc_card, @bal_inc_credit, @bal_inc_total" & vbCrLf & _
"    );" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 22. Format Display Columns (parentheses for Less/Returns/Tax, empty for NULL)" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    UPDATE @ResultTable" & vbCrLf & _
"    SET " & vbCrLf & _
"        -- Expenditure Display Formatting" & vbCrLf & _
"        exp_display_cash = CASE " & vbCrLf & _
"            WHEN exp_particulars IS NULL THEN ''" & vbCrLf & _
"            WHEN row_type IN ('RETURNS', 'TAX') AND exp_cash > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(exp_cash AS MONEY), 1) + ')'" & vbCrLf & _
"            WHEN exp_cash < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(exp_cash) AS MONEY), 1) + ')'" & vbCrLf & _
"            ELSE CONVERT(VARCHAR(50), CAST(exp_cash AS MONEY), 1)" & vbCrLf & _
"        END," & vbCrLf & _
"        exp_display_card = CASE " & vbCrLf & _
"            WHEN exp_particulars IS NULL THEN ''" & vbCrLf & _
"            WHEN row_type IN ('RETURNS', 'TAX') AND exp_card > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(exp_card AS MONEY), 1) + ')'" & vbCrLf & _
"            WHEN exp_card < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(exp_card) AS MONEY), 1) + ')'" & vbCrLf & _
"            ELSE CONVERT(VARCHAR(50), CAST(exp_card AS MONEY), 1)" & vbCrLf & _
"        END," & vbCrLf & _
"        exp_display_credit = CASE " & vbCrLf & _
"            WHEN exp_particulars IS NULL THEN ''" & vbCrLf & _
"            WHEN row_type IN ('RETURNS', 'TAX') AND exp_credit > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(exp_credit AS MONEY), 1) + ')'" & vbCrLf & _
"            WHEN exp_credit < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(exp_credit) AS MONEY), 1) + ')'" & vbCrLf & _
"            ELSE CONVERT(VARCHAR(50), CAST(exp_credit AS MONEY), 1)" & vbCrLf & _
"        END," & vbCrLf & _
"        exp_display_total = CASE " & vbCrLf & _
"            WHEN exp_particulars IS NULL THEN ''" & vbCrLf & _
"            WHEN row_type IN ('RETURNS', 'TAX') AND exp_total > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(exp_total AS MONEY), 1) + ')'" & vbCrLf & _
"            WHEN exp_total < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(exp_total) AS MONEY), 1) + ')'" & vbCrLf & _
"            ELSE CONVERT(VARCHAR(50), CAST(exp_total AS MONEY), 1)" & vbCrLf & _
"        END," & vbCrLf & _
"" & vbCrLf & _
"        -- Income Display Formatting" & vbCrLf & _
"        inc_display_cash = CASE " & vbCrLf & _
"            WHEN inc_particulars IS NULL THEN ''" & vbCrLf & _
"            WHEN row_type IN ('RETURNS', 'TAX') AND inc_cash > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(inc_cash AS MONEY), 1) + ')'" & vbCrLf & _
"            WHEN inc_cash < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(inc_cash) AS MONEY), 1) + ')'" & vbCrLf & _
"            ELSE CONVERT(VARCHAR(50), CAST(inc_cash AS MONEY), 1)" & vbCrLf & _
"        END," & vbCrLf & _
"        inc_display_card = CASE " & vbCrLf & _
"            WHEN inc_particulars IS NULL THEN ''" & vbCrLf & _
"            WHEN row_type IN ('RETURNS', 'TAX') AND inc_card > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(inc_card AS MONEY), 1) + ')'" & vbCrLf & _
"            WHEN inc_card < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(inc_card) AS MONEY), 1) + ')'" & vbCrLf & _
"            ELSE CONVERT(VARCHAR(50), CAST(inc_card AS MONEY), 1)" & vbCrLf & _
"        END," & vbCrLf & _
"        inc_display_credit = CASE " & vbCrLf & _
"            WHEN inc_particulars IS NULL THEN ''" & vbCrLf & _
"            WHEN row_type IN ('RETURNS', 'TAX') AND inc_credit > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(inc_credit AS MONEY), 1) + ')'" & vbCrLf & _
"            WHEN inc_credit < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(inc_credit) AS MONEY), 1) + ')'" & vbCrLf & _
"            ELSE CONVERT(VARCHAR(50), CAST(inc_credit AS MONEY), 1)" & vbCrLf & _
"        END," & vbCrLf & _
"        inc_display_total = CASE " & vbCrLf & _
"            WHEN inc_particulars IS NULL THEN ''" & vbCrLf & _
"            WHEN row_type IN ('RETURNS', 'TAX') AND inc_total > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(inc_total AS MONEY), 1) + ')'" & vbCrLf & _
"            WHEN inc_total < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(inc_total) AS MONEY), 1) + ')'" & vbCrLf & _
"            ELSE CONVERT(VARCHAR(50), CAST(inc_total AS MONEY), 1)" & vbCrLf & _
"        END;" & vbCrLf & _
"" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    -- 23. Return Final Ordered Two-Side Dataset" & vbCrLf & _
"    ----------------------------------------------------------------------------" & vbCrLf & _
"    SELECT " & vbCrLf & _
"        id," & vbCrLf & _
"        row_type," & vbCrLf & _
"        sort_order," & vbCrLf & _
"" & vbCrLf & _
"        -- Left Side: Dr. — EXPENDITURE" & vbCrLf & _
"        exp_particulars," & vbCrLf & _
"        exp_particulars_ar," & vbCrLf & _
"        exp_cash," & vbCrLf & _
"        exp_card," & vbCrLf & _
"        exp_credit," & vbCrLf & _
"        exp_total," & vbCrLf & _
"        exp_display_cash," & vbCrLf & _
"        exp_display_card," & vbCrLf & _
"        exp_display_credit," & vbCrLf & _
"        exp_display_total," & vbCrLf & _
"" & vbCrLf & _
"        -- Right Side: Cr. — INCOME" & vbCrLf & _
"        inc_particulars," & vbCrLf & _
"        inc_particulars_ar," & vbCrLf & _
"        inc_cash," & vbCrLf & _
"        inc_card," & vbCrLf & _
"        inc_credit," & vbCrLf & _
"        inc_total," & vbCrLf & _
"        inc_display_cash," & vbCrLf & _
"        inc_display_card," & vbCrLf & _
"        inc_display_credit," & vbCrLf & _
"        inc_display_total" & vbCrLf & _
"    FROM @ResultTable" & vbCrLf & _
"    ORDER BY sort_order, id;" & vbCrLf & _
"" & vbCrLf & _
"END;" & vbCrLf

        ' The whole procedure body is one string; it has no parameters from this method and takes
        ' no values from the client.
        obj_new.CommandText = strSQL
        ' Once installed, the procedure treats a zero company, branch or financial year as no
        ' filter, and a null date as the widest range. When sales, purchase and expense VAT net to
        ' exactly zero and net sales are positive, tax falls back to margin × 15 / 115. Tax is
        ' split across channels by each channel's share of net sales, and credit takes the
        ' rounding remainder. For example, net sales of 600 cash, 400 card and 150 credit with tax
        ' 150 give 78.26, 52.17 and 19.57. The TOTAL row's left side is expenditure plus surplus,
        ' so it equals net sales on the right.
        Try
            ' An exception from the create is discarded as well. This method returns normally
            ' whether or not the procedure was installed.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
End Class
