Imports System.Data.SqlClient
Imports Npgsql
Imports Guna.UI2.WinForms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Partial Public Class UpdateClass9StoreProceedures
    ''' <summary>
    ''' Replaces dbo.sp_Cash_Flow_Report with the definition below. It can be run repeatedly,
    ''' because any existing procedure is dropped first.
    ''' </summary>
    Sub sp_Cash_Flow_Report()

        ' obj_new runs both batches after this call, so it must be ready to execute by then.
        InitializeConnection()


        ' This runs as its own batch because CREATE PROCEDURE must be the first statement in a
        ' batch. It drops both dbo.sp_Cash_Flow_Report and dbo.sp_Flow_Report, and the IF guards
        ' make it a no-op when neither exists.
        strSQL = "
IF OBJECT_ID('dbo.sp_Flow_Report', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Flow_Report];
IF OBJECT_ID('dbo.sp_Cash_Flow_Report', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Cash_Flow_Report];
"
        ' CommandText is set here and overwritten before the CREATE, so the same command runs the
        ' drop and then the create, in that order.
        obj_new.CommandText = strSQL
        ' The procedure created below treats NULL or 0 for company, branch and financial year as
        ' no filter, and widens missing dates to 1900-01-01 through 9999-12-31. When a financial
        ' year is given, a document matches if its financial_year equals it. While that year is
        ' open, a document also matches if it carries no year (NULL or 0) and its date falls
        ' between the year's start and end dates read from dbo.FinancialYear. If that table or row
        ' is missing, only the exact year match remains.
        Try
            ' Any error from the drop is discarded and the create below is still attempted. If the
            ' old procedure is still present, that CREATE fails as well.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        ' Expense rows take their channel from the opposite ledger. In payments_voucher, a leg
        ' whose opposite ledger is not in @PaymentChannels counts as CASH. In journal_voucher, the
        ' same case counts as CREDIT. Any OTHER channel lands in the credit column.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_Cash_Flow_Report]
    @fromDate       DATE = NULL,
    @toDate         DATE = NULL,
    @company        INT  = NULL,
    @branch         INT  = NULL,
    @financialYear  INT  = NULL
AS
BEGIN
    SET NOCOUNT ON;

    SET @fromDate = ISNULL(@fromDate, '1900-01-01');
    SET @toDate   = ISNULL(@toDate, '9999-12-31');
    IF @company = 0       SET @company = NULL;
    IF @branch = 0        SET @branch = NULL;
    IF @financialYear = 0 SET @financialYear = NULL;

    -- Resolve FinancialYear boundaries and closed state when @financialYear is specified
    DECLARE @fyStartDate DATE = NULL;
    DECLARE @fyEndDate   DATE = NULL;
    DECLARE @fyIsClosed  BIT  = 0;

    IF @financialYear IS NOT NULL AND OBJECT_ID('dbo.FinancialYear', 'U') IS NOT NULL
    BEGIN
        SELECT TOP 1
            @fyStartDate = [start_date],
            @fyEndDate   = [end_date],
            @fyIsClosed  = ISNULL([is_closed], 0)
        FROM [dbo].[FinancialYear]
        WHERE [id] = @financialYear;
    END

    ----------------------------------------------------------------------------
    -- 1. Table for Final Results
    ----------------------------------------------------------------------------
    DECLARE @ResultTable TABLE (
        id                   INT IDENTITY(1,1),
        section_id           INT,            -- 1 = Inflows, 2 = Outflows, 3 = Net Position
        section_name         NVARCHAR(100),  -- Section title (EN)
        section_name_ar      NVARCHAR(100),  -- Section title (AR)
        row_type             VARCHAR(20),    -- 'DATA', 'TOTAL', 'NET'
        particulars          NVARCHAR(250),  -- Transaction Category / Particulars (EN)
        particulars_ar       NVARCHAR(250),  -- Transaction Category / Particulars (AR)
        cash_in_hand         DECIMAL(18,2) DEFAULT 0,
        card_bank            DECIMAL(18,2) DEFAULT 0,
        credit               DECIMAL(18,2) DEFAULT 0,
        total_amount         DECIMAL(18,2) DEFAULT 0,
        actual_cash_flow     DECIMAL(18,2) DEFAULT 0,
        display_cash         NVARCHAR(50),
        display_card         NVARCHAR(50),
        display_credit       NVARCHAR(50),
        display_total        NVARCHAR(50),
        display_actual       NVARCHAR(50),
        sort_order           INT
    );

    ----------------------------------------------------------------------------
    -- 2. Classify Payment Ledgers into Cash, Bank/Card, or Credit
    ----------------------------------------------------------------------------
    DECLARE @PaymentChannels TABLE (
        ledger_id    INT PRIMARY KEY,
        channel_type VARCHAR(20) -- 'CASH', 'BANK', 'CREDIT', 'OTHER'
    );

    INSERT INTO @PaymentChannels (ledger_id, channel_type)
    SELECT 
        al.Id,
        CASE 
            WHEN LOWER(ag.account_group_name) LIKE '%cash in hand%' 
                 OR LOWER(al.ledger_name) LIKE '%cash%' 
                 OR LOWER(al.ledger_name_ar) LIKE N'%نقد%' 
                 THEN 'CASH'
            WHEN LOWER(ag.account_group_name) LIKE '%bank accounts%' 
                 OR LOWER(al.ledger_name) LIKE '%bank%' 
                 OR LOWER(al.ledger_name) LIKE '%card%' 
                 OR LOWER(al.ledger_name_ar) LIKE N'%بنك%' 
                 OR LOWER(al.ledger_name_ar) LIKE N'%بطاق%' 
                 OR LOWER(al.ledger_name_ar) LIKE N'%مدى%' 
                 THEN 'BANK'
            WHEN LOWER(ag.account_group_name) IN ('sundry debtors', 'sundry creditors') 
                 THEN 'CREDIT'
            ELSE 'OTHER'
        END
    FROM account_ledger al
    LEFT JOIN account_group ag ON ag.Id = al.parent_group
    WHERE (@company IS NULL OR al.company = @company)
      AND (@branch IS NULL OR al.branch = @branch);

    ----------------------------------------------------------------------------
    -- 3. Classify Payment Types (payment_type table)
    ----------------------------------------------------------------------------
    DECLARE @PTChannels TABLE (
        payment_type_id INT PRIMARY KEY,
        channel_type    VARCHAR(20)
    );

    INSERT INTO @PTChannels (payment_type_id, channel_type)
    SELECT 
        pt.id,
        CASE 
            WHEN pc.channel_type IN ('CASH', 'BANK', 'CREDIT') THEN pc.channel_type
            WHEN LOWER(pt.payment_type_name) LIKE '%cash%' OR LOWER(pt.payment_type_name_ar) LIKE N'%نقد%' THEN 'CASH'
            WHEN LOWER(pt.payment_type_name) LIKE '%card%' OR LOWER(pt.payment_type_name) LIKE '%bank%' 
                 OR LOWER(pt.payment_type_name) LIKE '%mada%' OR LOWER(pt.payment_type_name) LIKE '%online%' 
                 OR LOWER(pt.payment_type_name) LIKE '%transfer%' OR LOWER(pt.payment_type_name) LIKE '%cheque%' 
                 OR LOWER(pt.payment_type_name) LIKE '%check%' OR LOWER(pt.payment_type_name_ar) LIKE N'%بطاق%' 
                 OR LOWER(pt.payment_type_name_ar) LIKE N'%شبك%' OR LOWER(pt.payment_type_name_ar) LIKE N'%مدى%' 
                 OR LOWER(pt.payment_type_name_ar) LIKE N'%بنك%' THEN 'BANK'
            WHEN LOWER(pt.payment_type_name) LIKE '%credit%' OR LOWER(pt.payment_type_name_ar) LIKE N'%آجل%' 
                 OR LOWER(pt.payment_type_name_ar) LIKE N'%ذمم%' THEN 'CREDIT'
            ELSE 'CASH'
        END
    FROM payment_type pt
    LEFT JOIN @PaymentChannels pc ON pc.ledger_id = pt.ledger_name;

    ----------------------------------------------------------------------------
    -- 4. Calculate Total Sales
    ----------------------------------------------------------------------------
    DECLARE @sales_cash   DECIMAL(18,2) = 0;
    DECLARE @sales_card   DECIMAL(18,2) = 0;
    DECLARE @sales_credit DECIMAL(18,2) = 0;

    -- Payments detail tracked by method
    SELECT 
        @sales_cash = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CASH' THEN ISNULL(spd.amount, 0) ELSE 0 END), 0),
        @sales_card = ISNULL(SUM(CASE WHEN ptc.channel_type = 'BANK' THEN ISNULL(spd.amount, 0) ELSE 0 END), 0),
        @sales_credit = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CREDIT' THEN ISNULL(spd.amount, 0) ELSE 0 END), 0)
    FROM Sales_payment_detail spd
    INNER JOIN Sales_invoice si 
        ON si.voucher_no = spd.voucher_no AND si.company = spd.company AND si.branch = spd.branch
    LEFT JOIN @PTChannels ptc 
        ON ptc.payment_type_id = spd.payment_type_id
    WHERE si.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR si.company = @company)
      AND (@branch IS NULL OR si.branch = @branch)
      AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.date BETWEEN @fyStartDate AND @fyEndDate));

    -- Unpaid credit balance where no explicit CREDIT row was recorded in Sales_payment_detail
    DECLARE @sales_unpaid DECIMAL(18,2) = 0;
    SELECT @sales_unpaid = ISNULL(SUM(si.Bal_amt), 0)
    FROM Sales_invoice si
    WHERE si.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR si.company = @company)
      AND (@branch IS NULL OR si.branch = @branch)
      AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.date BETWEEN @fyStartDate AND @fyEndDate))
      AND ISNULL(si.Bal_amt, 0) > 0
      AND NOT EXISTS (
          SELECT 1 FROM Sales_payment_detail spd2 
          INNER JOIN @PTChannels ptc2 ON ptc2.payment_type_id = spd2.payment_type_id
          WHERE spd2.voucher_no = si.voucher_no AND spd2.company = si.company AND spd2.branch = si.branch
            AND ptc2.channel_type = 'CREDIT'
      );

    SET @sales_credit = @sales_credit + @sales_unpaid;

    -- Invoices without any Sales_payment_detail records at all
    SELECT 
        @sales_cash = @sales_cash + ISNULL(SUM(CASE WHEN ISNULL(si.Paid_amt, 0) > 0 THEN si.Paid_amt ELSE 0 END), 0),
        @sales_credit = @sales_credit + ISNULL(SUM(CASE WHEN ISNULL(si.Bal_amt, 0) > 0 THEN 0 WHEN ISNULL(si.Paid_amt, 0) = 0 AND ISNULL(si.Net_payable, 0) > 0 THEN si.Net_payable ELSE 0 END), 0)
    FROM Sales_invoice si
    WHERE si.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR si.company = @company)
      AND (@branch IS NULL OR si.branch = @branch)
      AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.date BETWEEN @fyStartDate AND @fyEndDate))
      AND NOT EXISTS (
          SELECT 1 FROM Sales_payment_detail spd3 
          WHERE spd3.voucher_no = si.voucher_no AND spd3.company = si.company AND spd3.branch = si.branch
      );

    ----------------------------------------------------------------------------
    -- 5. Calculate Total Purchase Return (Debit Note)
    ----------------------------------------------------------------------------
    DECLARE @pr_cash   DECIMAL(18,2) = 0;
    DECLARE @pr_card   DECIMAL(18,2) = 0;
    DECLARE @pr_credit DECIMAL(18,2) = 0;

    SELECT 
        @pr_cash = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CASH' THEN ISNULL(prpd.amount, 0) ELSE 0 END), 0),
        @pr_card = ISNULL(SUM(CASE WHEN ptc.channel_type = 'BANK' THEN ISNULL(prpd.amount, 0) ELSE 0 END), 0),
        @pr_credit = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CREDIT' THEN ISNULL(prpd.amount, 0) ELSE 0 END), 0)
    FROM Purchase_Return_payment_detail prpd
    INNER JOIN purchase_return pr 
        ON pr.voucher_no = prpd.voucher_no AND pr.company = prpd.company AND pr.branch = prpd.branch
    LEFT JOIN @PTChannels ptc 
        ON ptc.payment_type_id = prpd.payment_type_id
    WHERE pr.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR pr.company = @company)
      AND (@branch IS NULL OR pr.branch = @branch)
      AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.date BETWEEN @fyStartDate AND @fyEndDate));

    DECLARE @pr_unpaid DECIMAL(18,2) = 0;
    SELECT @pr_unpaid = ISNULL(SUM(pr.Bal_amt), 0)
    FROM purchase_return pr
    WHERE pr.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR pr.company = @company)
      AND (@branch IS NULL OR pr.branch = @branch)
      AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.date BETWEEN @fyStartDate AND @fyEndDate))
      AND ISNULL(pr.Bal_amt, 0) > 0
      AND NOT EXISTS (
          SELECT 1 FROM Purchase_Return_payment_detail prpd2 
          INNER JOIN @PTChannels ptc2 ON ptc2.payment_type_id = prpd2.payment_type_id
          WHERE prpd2.voucher_no = pr.voucher_no AND prpd2.company = pr.company AND prpd2.branch = pr.branch
            AND ptc2.channel_type = 'CREDIT'
      );

    SET @pr_credit = @pr_credit + @pr_unpaid;

    SELECT 
        @pr_cash = @pr_cash + ISNULL(SUM(CASE WHEN ISNULL(pr.Paid_amt, 0) > 0 THEN pr.Paid_amt ELSE 0 END), 0),
        @pr_credit = @pr_credit + ISNULL(SUM(CASE WHEN ISNULL(pr.Bal_amt, 0) > 0 THEN 0 WHEN ISNULL(pr.Paid_amt, 0) = 0 AND ISNULL(pr.Net_payable, 0) > 0 THEN pr.Net_payable ELSE 0 END), 0)
    FROM purchase_return pr
    WHERE pr.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR pr.company = @company)
      AND (@branch IS NULL OR pr.branch = @branch)
      AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.date BETWEEN @fyStartDate AND @fyEndDate))
      AND NOT EXISTS (
          SELECT 1 FROM Purchase_Return_payment_detail prpd3 
          WHERE prpd3.voucher_no = pr.voucher_no AND prpd3.company = pr.company AND prpd3.branch = pr.branch
      );

    ----------------------------------------------------------------------------
    -- 6. Calculate Cash Receipt (from receipt_voucher)
    ----------------------------------------------------------------------------
    DECLARE @rcpt_cash   DECIMAL(18,2) = 0;
    DECLARE @rcpt_card   DECIMAL(18,2) = 0;
    DECLARE @rcpt_credit DECIMAL(18,2) = 0;

    -- Receipts where Cash/Bank is debited (main leg)
    SELECT 
        @rcpt_cash = ISNULL(SUM(CASE WHEN pc.channel_type = 'CASH' THEN ISNULL(rv.debit_amount, 0) ELSE 0 END), 0),
        @rcpt_card = ISNULL(SUM(CASE WHEN pc.channel_type = 'BANK' THEN ISNULL(rv.debit_amount, 0) ELSE 0 END), 0)
    FROM receipt_voucher rv
    INNER JOIN @PaymentChannels pc ON pc.ledger_id = rv.ledger_name
    WHERE rv.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR rv.company = @company)
      AND (@branch IS NULL OR rv.branch = @branch)
      AND (@financialYear IS NULL OR rv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(rv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND rv.date BETWEEN @fyStartDate AND @fyEndDate))
      AND rv.voucher_type = rv.entry_from
      AND (rv.accountsMode = 'Dr' OR (rv.accountsMode IS NULL AND ISNULL(rv.debit_amount, 0) > 0));

    -- Fallback: if only sub leg (accountsMode = 'Cr') was stored, cash/bank is in opposit_ledger_name
    IF @rcpt_cash = 0 AND @rcpt_card = 0
    BEGIN
        SELECT 
            @rcpt_cash = ISNULL(SUM(CASE WHEN pc.channel_type = 'CASH' THEN ISNULL(rv.credit_amount, 0) ELSE 0 END), 0),
            @rcpt_card = ISNULL(SUM(CASE WHEN pc.channel_type = 'BANK' THEN ISNULL(rv.credit_amount, 0) ELSE 0 END), 0)
        FROM receipt_voucher rv
        INNER JOIN @PaymentChannels pc ON pc.ledger_id = rv.opposit_ledger_name
        WHERE rv.date BETWEEN @fromDate AND @toDate
          AND (@company IS NULL OR rv.company = @company)
          AND (@branch IS NULL OR rv.branch = @branch)
          AND (@financialYear IS NULL OR rv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(rv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND rv.date BETWEEN @fyStartDate AND @fyEndDate))
          AND rv.voucher_type = rv.entry_from
          AND rv.accountsMode = 'Cr';
    END

    ----------------------------------------------------------------------------
    -- 7. Calculate Total Purchase
    ----------------------------------------------------------------------------
    DECLARE @pur_cash   DECIMAL(18,2) = 0;
    DECLARE @pur_card   DECIMAL(18,2) = 0;
    DECLARE @pur_credit DECIMAL(18,2) = 0;

    SELECT 
        @pur_cash = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CASH' THEN ISNULL(ppd.amount, 0) ELSE 0 END), 0),
        @pur_card = ISNULL(SUM(CASE WHEN ptc.channel_type = 'BANK' THEN ISNULL(ppd.amount, 0) ELSE 0 END), 0),
        @pur_credit = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CREDIT' THEN ISNULL(ppd.amount, 0) ELSE 0 END), 0)
    FROM Purchase_payment_detail ppd
    INNER JOIN purchase_invoice pi 
        ON pi.voucher_no = ppd.voucher_no AND pi.company = ppd.company AND pi.branch = ppd.branch
    LEFT JOIN @PTChannels ptc 
        ON ptc.payment_type_id = ppd.payment_type_id
    WHERE pi.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR pi.company = @company)
      AND (@branch IS NULL OR pi.branch = @branch)
      AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.date BETWEEN @fyStartDate AND @fyEndDate));

    DECLARE @pur_unpaid DECIMAL(18,2) = 0;
    SELECT @pur_unpaid = ISNULL(SUM(pi.Bal_amt), 0)
    FROM purchase_invoice pi
    WHERE pi.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR pi.company = @company)
      AND (@branch IS NULL OR pi.branch = @branch)
      AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.date BETWEEN @fyStartDate AND @fyEndDate))
      AND ISNULL(pi.Bal_amt, 0) > 0
      AND NOT EXISTS (
          SELECT 1 FROM Purchase_payment_detail ppd2 
          INNER JOIN @PTChannels ptc2 ON ptc2.payment_type_id = ppd2.payment_type_id
          WHERE ppd2.voucher_no = pi.voucher_no AND ppd2.company = pi.company AND ppd2.branch = pi.branch
            AND ptc2.channel_type = 'CREDIT'
      );

    SET @pur_credit = @pur_credit + @pur_unpaid;

    SELECT 
        @pur_cash = @pur_cash + ISNULL(SUM(CASE WHEN ISNULL(pi.Paid_amt, 0) > 0 THEN pi.Paid_amt ELSE 0 END), 0),
        @pur_credit = @pur_credit + ISNULL(SUM(CASE WHEN ISNULL(pi.Bal_amt, 0) > 0 THEN 0 WHEN ISNULL(pi.Paid_amt, 0) = 0 AND ISNULL(pi.Net_payable, 0) > 0 THEN pi.Net_payable ELSE 0 END), 0)
    FROM purchase_invoice pi
    WHERE pi.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR pi.company = @company)
      AND (@branch IS NULL OR pi.branch = @branch)
      AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.date BETWEEN @fyStartDate AND @fyEndDate))
      AND NOT EXISTS (
          SELECT 1 FROM Purchase_payment_detail ppd3 
          WHERE ppd3.voucher_no = pi.voucher_no AND ppd3.company = pi.company AND ppd3.branch = pi.branch
      );

    ----------------------------------------------------------------------------
    -- 8. Calculate Total Sales Return (Credit Note)
    ----------------------------------------------------------------------------
    DECLARE @sr_cash   DECIMAL(18,2) = 0;
    DECLARE @sr_card   DECIMAL(18,2) = 0;
    DECLARE @sr_credit DECIMAL(18,2) = 0;

    SELECT 
        @sr_cash = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CASH' THEN ISNULL(srpd.amount, 0) ELSE 0 END), 0),
        @sr_card = ISNULL(SUM(CASE WHEN ptc.channel_type = 'BANK' THEN ISNULL(srpd.amount, 0) ELSE 0 END), 0),
        @sr_credit = ISNULL(SUM(CASE WHEN ptc.channel_type = 'CREDIT' THEN ISNULL(srpd.amount, 0) ELSE 0 END), 0)
    FROM Sales_Return_payment_detail srpd
    INNER JOIN Sales_Return sr 
        ON sr.voucher_no = srpd.voucher_no AND sr.company = srpd.company AND sr.branch = srpd.branch
    LEFT JOIN @PTChannels ptc 
        ON ptc.payment_type_id = srpd.payment_type_id
    WHERE sr.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR sr.company = @company)
      AND (@branch IS NULL OR sr.branch = @branch)
      AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.date BETWEEN @fyStartDate AND @fyEndDate));

    DECLARE @sr_unpaid DECIMAL(18,2) = 0;
    SELECT @sr_unpaid = ISNULL(SUM(sr.Bal_amt), 0)
    FROM Sales_Return sr
    WHERE sr.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR sr.company = @company)
      AND (@branch IS NULL OR sr.branch = @branch)
      AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.date BETWEEN @fyStartDate AND @fyEndDate))
      AND ISNULL(sr.Bal_amt, 0) > 0
      AND NOT EXISTS (
          SELECT 1 FROM Sales_Return_payment_detail srpd2 
          INNER JOIN @PTChannels ptc2 ON ptc2.payment_type_id = srpd2.payment_type_id
          WHERE srpd2.voucher_no = sr.voucher_no AND srpd2.company = sr.company AND srpd2.branch = sr.branch
            AND ptc2.channel_type = 'CREDIT'
      );

    SET @sr_credit = @sr_credit + @sr_unpaid;

    SELECT 
        @sr_cash = @sr_cash + ISNULL(SUM(CASE WHEN ISNULL(sr.Paid_amt, 0) > 0 THEN sr.Paid_amt ELSE 0 END), 0),
        @sr_credit = @sr_credit + ISNULL(SUM(CASE WHEN ISNULL(sr.Bal_amt, 0) > 0 THEN 0 WHEN ISNULL(sr.Paid_amt, 0) = 0 AND ISNULL(sr.Net_payable, 0) > 0 THEN sr.Net_payable ELSE 0 END), 0)
    FROM Sales_Return sr
    WHERE sr.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR sr.company = @company)
      AND (@branch IS NULL OR sr.branch = @branch)
      AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.date BETWEEN @fyStartDate AND @fyEndDate))
      AND NOT EXISTS (
          SELECT 1 FROM Sales_Return_payment_detail srpd3 
          WHERE srpd3.voucher_no = sr.voucher_no AND srpd3.company = sr.company AND srpd3.branch = sr.branch
      );

    ----------------------------------------------------------------------------
    -- 9. Calculate Cash Payment (Payments Voucher to suppliers/creditors, non-expenses)
    ----------------------------------------------------------------------------
    DECLARE @pmt_cash   DECIMAL(18,2) = 0;
    DECLARE @pmt_card   DECIMAL(18,2) = 0;
    DECLARE @pmt_credit DECIMAL(18,2) = 0;

    -- Cash/Bank is credited (main leg), and opposite ledger is NOT an expense
    SELECT 
        @pmt_cash = ISNULL(SUM(CASE WHEN pc.channel_type = 'CASH' THEN ISNULL(pv.credit_amount, 0) ELSE 0 END), 0),
        @pmt_card = ISNULL(SUM(CASE WHEN pc.channel_type = 'BANK' THEN ISNULL(pv.credit_amount, 0) ELSE 0 END), 0)
    FROM payments_voucher pv
    INNER JOIN @PaymentChannels pc ON pc.ledger_id = pv.ledger_name
    INNER JOIN account_ledger al_opp ON al_opp.Id = pv.opposit_ledger_name
    LEFT JOIN account_group ag_opp ON ag_opp.Id = al_opp.parent_group
    LEFT JOIN nature_of_group nog ON nog.Id = ag_opp.nature_of_group
    WHERE pv.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR pv.company = @company)
      AND (@branch IS NULL OR pv.branch = @branch)
      AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.date BETWEEN @fyStartDate AND @fyEndDate))
      AND pv.voucher_type = pv.entry_from
      AND (pv.accountsMode = 'Cr' OR (pv.accountsMode IS NULL AND ISNULL(pv.credit_amount, 0) > 0))
      AND NOT (
          ag_opp.account_group_name IN ('Indirect Expenses', 'Direct Expenses', 'Purchase Accounts')
          OR nog.natureOfGroup_name = 'Expenses'
      );

    -- Fallback for payments stored with opposite leg
    IF @pmt_cash = 0 AND @pmt_card = 0
    BEGIN
        SELECT 
            @pmt_cash = ISNULL(SUM(CASE WHEN pc.channel_type = 'CASH' THEN ISNULL(pv.debit_amount, 0) ELSE 0 END), 0),
            @pmt_card = ISNULL(SUM(CASE WHEN pc.channel_type = 'BANK' THEN ISNULL(pv.debit_amount, 0) ELSE 0 END), 0)
        FROM payments_voucher pv
        INNER JOIN @PaymentChannels pc ON pc.ledger_id = pv.opposit_ledger_name
        INNER JOIN account_ledger al_main ON al_main.Id = pv.ledger_name
        LEFT JOIN account_group ag_main ON ag_main.Id = al_main.parent_group
        LEFT JOIN nature_of_group nog ON nog.Id = ag_main.nature_of_group
        WHERE pv.date BETWEEN @fromDate AND @toDate
          AND (@company IS NULL OR pv.company = @company)
          AND (@branch IS NULL OR pv.branch = @branch)
          AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.date BETWEEN @fyStartDate AND @fyEndDate))
          AND pv.voucher_type = pv.entry_from
          AND pv.accountsMode = 'Dr'
          AND NOT (
              ag_main.account_group_name IN ('Indirect Expenses', 'Direct Expenses', 'Purchase Accounts')
              OR nog.natureOfGroup_name = 'Expenses'
          );
    END

    ----------------------------------------------------------------------------
    -- 10. Calculate Expenses (Office Rent, Stationery, Electricity, etc.)
    ----------------------------------------------------------------------------
    DECLARE @ExpensesTable TABLE (
        ledger_id       INT,
        particulars     NVARCHAR(250),
        particulars_ar  NVARCHAR(250),
        cash_in_hand    DECIMAL(18,2) DEFAULT 0,
        card_bank       DECIMAL(18,2) DEFAULT 0,
        credit          DECIMAL(18,2) DEFAULT 0
    );

    DECLARE @RawCashExpenses TABLE (
        ledger_id       INT,
        exp_amount      DECIMAL(18,2) DEFAULT 0,
        channel_type    VARCHAR(20)
    );

    -- Expenses from payments_voucher
    INSERT INTO @RawCashExpenses (ledger_id, exp_amount, channel_type)
    SELECT 
        al_exp.Id,
        ISNULL(pv.debit_amount, 0),
        ISNULL(pc.channel_type, 'CASH')
    FROM payments_voucher pv
    INNER JOIN account_ledger al_exp ON al_exp.Id = pv.ledger_name
    INNER JOIN account_group ag_exp ON ag_exp.Id = al_exp.parent_group
    LEFT JOIN nature_of_group nog ON nog.Id = ag_exp.nature_of_group
    LEFT JOIN @PaymentChannels pc ON pc.ledger_id = pv.opposit_ledger_name
    WHERE pv.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR pv.company = @company)
      AND (@branch IS NULL OR pv.branch = @branch)
      AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.date BETWEEN @fyStartDate AND @fyEndDate))
      AND (
          ag_exp.account_group_name IN ('Indirect Expenses', 'Direct Expenses')
          OR nog.natureOfGroup_name = 'Expenses'
      )
      AND (pv.accountsMode = 'Dr' OR (pv.accountsMode IS NULL AND ISNULL(pv.debit_amount, 0) > 0));

    -- Also check Journal Vouchers for Expenses (accrued/credit and cash/bank legs)
    INSERT INTO @RawCashExpenses (ledger_id, exp_amount, channel_type)
    SELECT 
        al_exp.Id,
        ISNULL(jv.debit_amount, 0),
        ISNULL(pc.channel_type, 'CREDIT')
    FROM journal_voucher jv
    INNER JOIN account_ledger al_exp ON al_exp.Id = jv.ledger_name
    INNER JOIN account_group ag_exp ON ag_exp.Id = al_exp.parent_group
    LEFT JOIN nature_of_group nog ON nog.Id = ag_exp.nature_of_group
    LEFT JOIN @PaymentChannels pc ON pc.ledger_id = jv.opposit_ledger_name
    WHERE jv.date BETWEEN @fromDate AND @toDate
      AND (@company IS NULL OR jv.company = @company)
      AND (@branch IS NULL OR jv.branch = @branch)
      AND (@financialYear IS NULL OR jv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(jv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND jv.date BETWEEN @fyStartDate AND @fyEndDate))
      AND (
          ag_exp.account_group_name IN ('Indirect Expenses', 'Direct Expenses')
          OR nog.natureOfGroup_name = 'Expenses'
      )
      AND (jv.accountsMode = 'Dr' OR (jv.accountsMode IS NULL AND ISNULL(jv.debit_amount, 0) > 0));

    INSERT INTO @ExpensesTable (ledger_id, particulars, particulars_ar, cash_in_hand, card_bank, credit)
    SELECT 
        al_exp.Id,
        al_exp.ledger_name,
        al_exp.ledger_name_ar,
        ISNULL(SUM(CASE WHEN rce.channel_type = 'CASH' THEN rce.exp_amount ELSE 0 END), 0),
        ISNULL(SUM(CASE WHEN rce.channel_type = 'BANK' THEN rce.exp_amount ELSE 0 END), 0),
        ISNULL(SUM(CASE WHEN rce.channel_type NOT IN ('CASH', 'BANK') THEN rce.exp_amount ELSE 0 END), 0)
    FROM @RawCashExpenses rce
    INNER JOIN account_ledger al_exp ON al_exp.Id = rce.ledger_id
    GROUP BY al_exp.Id, al_exp.ledger_name, al_exp.ledger_name_ar;

    -- If no expense row at all, ensure at least 'Office Rent' row with 0.00 to match user template
    IF NOT EXISTS (SELECT 1 FROM @ExpensesTable)
    BEGIN
        INSERT INTO @ExpensesTable (ledger_id, particulars, particulars_ar, cash_in_hand, card_bank, credit)
        VALUES (0, 'Office Rent', N'إيجار المكتب', 0, 0, 0);
    END

    ----------------------------------------------------------------------------
    -- 11. Populate Section A: INFLOWS (RECEIPTS & RECEIVABLES)
    ----------------------------------------------------------------------------
    -- Total Sales
    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    VALUES (
        1,
        'A. INFLOWS (RECEIPTS & RECEIVABLES)',
        N'أ. التدفقات الداخلة (المقبوضات والمستحقات)',
        'DATA',
        'Total Sales',
        N'إجمالي المبيعات',
        @sales_cash,
        @sales_card,
        @sales_credit,
        (@sales_cash + @sales_card + @sales_credit),
        (@sales_cash + @sales_card),
        10
    );

    -- Total Purchase Return
    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    VALUES (
        1,
        'A. INFLOWS (RECEIPTS & RECEIVABLES)',
        N'أ. التدفقات الداخلة (المقبوضات والمستحقات)',
        'DATA',
        'Total Purchase Return',
        N'إجمالي مرتجع المشتريات',
        @pr_cash,
        @pr_card,
        @pr_credit,
        (@pr_cash + @pr_card + @pr_credit),
        (@pr_cash + @pr_card),
        20
    );

    -- Receipt
    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    VALUES (
        1,
        'A. INFLOWS (RECEIPTS & RECEIVABLES)',
        N'أ. التدفقات الداخلة (المقبوضات والمستحقات)',
        'DATA',
        'Receipt',
        N'المقبوضات',
        @rcpt_cash,
        @rcpt_card,
        @rcpt_credit,
        (@rcpt_cash + @rcpt_card + @rcpt_credit),
        (@rcpt_cash + @rcpt_card),
        30
    );

    -- Subtotal: TOTAL INFLOWS (A)
    DECLARE @tot_inflow_cash   DECIMAL(18,2) = @sales_cash + @pr_cash + @rcpt_cash;
    DECLARE @tot_inflow_card   DECIMAL(18,2) = @sales_card + @pr_card + @rcpt_card;
    DECLARE @tot_inflow_credit DECIMAL(18,2) = @sales_credit + @pr_credit + @rcpt_credit;
    DECLARE @tot_inflow_total  DECIMAL(18,2) = @tot_inflow_cash + @tot_inflow_card + @tot_inflow_credit;
    DECLARE @tot_inflow_actual DECIMAL(18,2) = @tot_inflow_cash + @tot_inflow_card;

    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    VALUES (
        1,
        'A. INFLOWS (RECEIPTS & RECEIVABLES)',
        N'أ. التدفقات الداخلة (المقبوضات والمستحقات)',
        'TOTAL',
        'TOTAL INFLOWS',
        N'إجمالي التدفقات الداخلة',
        @tot_inflow_cash,
        @tot_inflow_card,
        @tot_inflow_credit,
        @tot_inflow_total,
        @tot_inflow_actual,
        90
    );

    ----------------------------------------------------------------------------
    -- 12. Populate Section B: OUTFLOWS (PAYMENTS & PAYABLES)
    ----------------------------------------------------------------------------
    -- Total Purchase
    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    VALUES (
        2,
        'B. OUTFLOWS (PAYMENTS & PAYABLES)',
        N'ب. التدفقات الخارجة (المدفوعات والمستحقات)',
        'DATA',
        'Total Purchase',
        N'إجمالي المشتريات',
        @pur_cash,
        @pur_card,
        @pur_credit,
        (@pur_cash + @pur_card + @pur_credit),
        (@pur_cash + @pur_card),
        110
    );

    -- Total Sales Return
    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    VALUES (
        2,
        'B. OUTFLOWS (PAYMENTS & PAYABLES)',
        N'ب. التدفقات الخارجة (المدفوعات والمستحقات)',
        'DATA',
        'Total Sales Return',
        N'إجمالي مرتجع المبيعات',
        @sr_cash,
        @sr_card,
        @sr_credit,
        (@sr_cash + @sr_card + @sr_credit),
        (@sr_cash + @sr_card),
        120
    );

    -- Payment
    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    VALUES (
        2,
        'B. OUTFLOWS (PAYMENTS & PAYABLES)',
        N'ب. التدفقات الخارجة (المدفوعات والمستحقات)',
        'DATA',
        'Payment',
        N'المدفوعات',
        @pmt_cash,
        @pmt_card,
        @pmt_credit,
        (@pmt_cash + @pmt_card + @pmt_credit),
        (@pmt_cash + @pmt_card),
        130
    );

    -- Expenses Rows (Office Rent, etc.)
    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    SELECT 
        2,
        'B. OUTFLOWS (PAYMENTS & PAYABLES)',
        N'ب. التدفقات الخارجة (المدفوعات والمستحقات)',
        'DATA',
        particulars,
        particulars_ar,
        cash_in_hand,
        card_bank,
        credit,
        (cash_in_hand + card_bank + credit),
        (cash_in_hand + card_bank),
        140 + ROW_NUMBER() OVER (ORDER BY particulars)
    FROM @ExpensesTable;

    -- Subtotal: TOTAL OUTFLOWS
    DECLARE @tot_exp_cash   DECIMAL(18,2) = (SELECT ISNULL(SUM(cash_in_hand), 0) FROM @ExpensesTable);
    DECLARE @tot_exp_card   DECIMAL(18,2) = (SELECT ISNULL(SUM(card_bank), 0) FROM @ExpensesTable);
    DECLARE @tot_exp_credit DECIMAL(18,2) = (SELECT ISNULL(SUM(credit), 0) FROM @ExpensesTable);

    DECLARE @tot_outflow_cash   DECIMAL(18,2) = @pur_cash + @sr_cash + @pmt_cash + @tot_exp_cash;
    DECLARE @tot_outflow_card   DECIMAL(18,2) = @pur_card + @sr_card + @pmt_card + @tot_exp_card;
    DECLARE @tot_outflow_credit DECIMAL(18,2) = @pur_credit + @sr_credit + @pmt_credit + @tot_exp_credit;
    DECLARE @tot_outflow_total  DECIMAL(18,2) = @tot_outflow_cash + @tot_outflow_card + @tot_outflow_credit;
    DECLARE @tot_outflow_actual DECIMAL(18,2) = @tot_outflow_cash + @tot_outflow_card;

    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    VALUES (
        2,
        'B. OUTFLOWS (PAYMENTS & PAYABLES)',
        N'ب. التدفقات الخارجة (المدفوعات والمستحقات)',
        'TOTAL',
        'TOTAL OUTFLOWS',
        N'إجمالي التدفقات الخارجة',
        @tot_outflow_cash,
        @tot_outflow_card,
        @tot_outflow_credit,
        @tot_outflow_total,
        @tot_outflow_actual,
        190
    );

    ----------------------------------------------------------------------------
    -- 13. Populate NET POSITION
    ----------------------------------------------------------------------------
    DECLARE @net_cash   DECIMAL(18,2) = @tot_inflow_cash - @tot_outflow_cash;
    DECLARE @net_card   DECIMAL(18,2) = @tot_inflow_card - @tot_outflow_card;
    DECLARE @net_credit DECIMAL(18,2) = @tot_inflow_credit - @tot_outflow_credit;
    DECLARE @net_total  DECIMAL(18,2) = @tot_inflow_total - @tot_outflow_total;
    DECLARE @net_actual DECIMAL(18,2) = @tot_inflow_actual - @tot_outflow_actual;

    INSERT INTO @ResultTable (section_id, section_name, section_name_ar, row_type, particulars, particulars_ar, cash_in_hand, card_bank, credit, total_amount, actual_cash_flow, sort_order)
    VALUES (
        3,
        'NET POSITION',
        N'صافي المركز',
        'NET',
        'NET POSITION',
        N'صافي المركز',
        @net_cash,
        @net_card,
        @net_credit,
        @net_total,
        @net_actual,
        210
    );

    ----------------------------------------------------------------------------
    -- 14. Format Display Columns to Match the User's Image
    ----------------------------------------------------------------------------
    UPDATE @ResultTable
    SET 
        display_cash = CASE 
            WHEN section_id = 2 THEN
                CASE 
                    WHEN cash_in_hand > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(cash_in_hand AS MONEY), 1) + ')'
                    WHEN cash_in_hand < 0 THEN '+' + CONVERT(VARCHAR(50), CAST(ABS(cash_in_hand) AS MONEY), 1)
                    ELSE '0.00'
                END
            ELSE 
                CASE 
                    WHEN cash_in_hand > 0 THEN '+' + CONVERT(VARCHAR(50), CAST(cash_in_hand AS MONEY), 1)
                    WHEN cash_in_hand < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(cash_in_hand) AS MONEY), 1) + ')'
                    ELSE '0.00'
                END
        END,
        display_card = CASE 
            WHEN section_id = 2 THEN
                CASE 
                    WHEN card_bank > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(card_bank AS MONEY), 1) + ')'
                    WHEN card_bank < 0 THEN '+' + CONVERT(VARCHAR(50), CAST(ABS(card_bank) AS MONEY), 1)
                    ELSE '0.00'
                END
            ELSE 
                CASE 
                    WHEN card_bank > 0 THEN '+' + CONVERT(VARCHAR(50), CAST(card_bank AS MONEY), 1)
                    WHEN card_bank < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(card_bank) AS MONEY), 1) + ')'
                    ELSE '0.00'
                END
        END,
        display_credit = CASE 
            WHEN section_id = 2 THEN
                CASE 
                    WHEN credit > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(credit AS MONEY), 1) + ')'
                    WHEN credit < 0 THEN '+' + CONVERT(VARCHAR(50), CAST(ABS(credit) AS MONEY), 1)
                    ELSE '0.00'
                END
            ELSE 
                CASE 
                    WHEN credit > 0 THEN '+' + CONVERT(VARCHAR(50), CAST(credit AS MONEY), 1)
                    WHEN credit < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(credit) AS MONEY), 1) + ')'
                    ELSE '0.00'
                END
        END,
        display_total = CASE 
            WHEN section_id = 2 THEN
                CASE 
                    WHEN total_amount > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(total_amount AS MONEY), 1) + ')'
                    WHEN total_amount < 0 THEN '+' + CONVERT(VARCHAR(50), CAST(ABS(total_amount) AS MONEY), 1)
                    ELSE '0.00'
                END
            ELSE 
                CASE 
                    WHEN total_amount > 0 THEN '+' + CONVERT(VARCHAR(50), CAST(total_amount AS MONEY), 1)
                    WHEN total_amount < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(total_amount) AS MONEY), 1) + ')'
                    ELSE '0.00'
                END
        END,
        display_actual = CASE 
            WHEN section_id = 2 THEN
                CASE 
                    WHEN actual_cash_flow > 0 THEN '(' + CONVERT(VARCHAR(50), CAST(actual_cash_flow AS MONEY), 1) + ')'
                    WHEN actual_cash_flow < 0 THEN '+' + CONVERT(VARCHAR(50), CAST(ABS(actual_cash_flow) AS MONEY), 1)
                    ELSE '0.00'
                END
            ELSE 
                CASE 
                    WHEN actual_cash_flow > 0 THEN '+' + CONVERT(VARCHAR(50), CAST(actual_cash_flow AS MONEY), 1)
                    WHEN actual_cash_flow < 0 THEN '(' + CONVERT(VARCHAR(50), CAST(ABS(actual_cash_flow) AS MONEY), 1) + ')'
                    ELSE '0.00'
                END
        END;

    ----------------------------------------------------------------------------
    -- 15. Final Output
    ----------------------------------------------------------------------------
    SELECT 
        id,
        section_id,
        section_name,
        section_name_ar,
        row_type,
        particulars,
        particulars_ar,
        cash_in_hand,
        card_bank,
        credit,
        total_amount,
        actual_cash_flow,
        display_cash,
        display_card,
        display_credit,
        display_total,
        display_actual
    FROM @ResultTable
    ORDER BY sort_order, id;
END;
"
        ' The procedure text is sent whole as one batch. It must contain no GO separators, because
        ' GO is a client-tool convention and not T-SQL.
        obj_new.CommandText = strSQL
        ' For each document type, the procedure first sums payment-detail rows per channel. It
        ' then adds Bal_amt to credit for documents that have a balance but no CREDIT detail row.
        ' Documents with no detail rows at all send Paid_amt to cash, and send Net_payable to
        ' credit only when nothing was paid and no balance is open. Example: 1000 with 600 on a
        ' card detail row and Bal_amt 400 gives card 600 and credit 400. actual_cash_flow leaves
        ' credit out. Outflow rows show positive amounts in parentheses and negative amounts with
        ' a plus sign.
        Try
            ' Errors here are discarded too, so this Sub returns normally whether or not the
            ' procedure now exists, and its caller cannot tell which.
            obj_new.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

End Class
