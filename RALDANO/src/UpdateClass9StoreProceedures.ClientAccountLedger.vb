Partial Public Class UpdateClass9StoreProceedures
    ''' <summary>
    ''' Rebuilds dbo.sp_Client_account_ledger by dropping it and then creating it again. Running it
    ''' more than once gives the same result. The Sub returns normally whether or not either
    ''' statement succeeds.
    ''' </summary>
    Public Sub sp_Client_account_ledger()
        ' strSQL and obj_new are not declared in this Sub, so they are state held by the class.
        ' This Sub overwrites strSQL twice and reuses the one command object for both statements.
        ' The call has to come first because both ExecuteNonQuery calls below go through obj_new,
        ' and nothing else in this Sub prepares it.
        Call InitializeConnection()
        ' The OBJECT_ID(..., 'P') guard lets a first install skip the drop. Dropping first is
        ' needed because CREATE PROCEDURE fails when the name already exists.
        strSQL = "
IF OBJECT_ID('dbo.sp_Client_account_ledger', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Client_account_ledger];
"
        ' Only the command text changes between the two steps. The same obj_new object carries the
        ' DROP here and the CREATE later, so any other setting it holds applies to both. OBJECT_ID
        ' with type 'P' matches procedures only. If the name belongs to some other kind of object,
        ' the DROP is skipped and the CREATE then fails on the taken name.
        obj_new.CommandText = strSQL
        ' Both failures are swallowed. So if the DROP fails while the procedure still exists, the
        ' CREATE then fails on the existing name, and the old definition stays in place with no
        ' sign to the caller. From this Sub alone a caller cannot tell whether the procedure now
        ' has the new body.
        Try
            ' An exception from the DROP is caught and discarded, so the CREATE step below still
            ' runs.
            obj_new.ExecuteNonQuery() 'Execute Non Query to update database
        Catch ex As Exception
        End Try

        ' CREATE PROCEDURE must be the only statement in its batch. That is why it goes in a
        ' separate command from the DROP above and cannot be joined to it in one string.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_Client_account_ledger]
    @company       INT,
    @branch        INT,
    @ledger_id     INT,
    @ledger_mode   NVARCHAR(50),
    @fromDate      DATE,
    @toDate        DATE,
    @financialYear INT = NULL
AS
BEGIN
    SET NOCOUNT ON;

    IF @financialYear = 0 SET @financialYear = NULL;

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

    DECLARE @isDebtor BIT = CASE WHEN @ledger_mode LIKE '%Creditors%' THEN 0 ELSE 1 END;
    DECLARE @isSummary BIT = CASE WHEN @ledger_mode LIKE '%Summary%' THEN 1 ELSE 0 END;
    DECLARE @hasFrom  BIT = CASE WHEN @fromDate IS NOT NULL AND @fromDate > '19000101' THEN 1 ELSE 0 END;
    DECLARE @hasTo    BIT = CASE WHEN @toDate IS NOT NULL AND @toDate < '99991231' THEN 1 ELSE 0 END;
    SET @fromDate = ISNULL(@fromDate, '19000101');
    SET @toDate   = ISNULL(@toDate, '99991231');

    DECLARE @RawTrx TABLE (
        voucher_name     NVARCHAR(150),
        voucher_name_ar  NVARCHAR(150),
        voucher_no       NVARCHAR(50),
        trx_date         DATE,
        trx_time         NVARCHAR(50),
        debit_amount     DECIMAL(18,2),
        credit_amount    DECIMAL(18,2),
        voucher_type     VARCHAR(50),
        entry_from       VARCHAR(50),
        invoice_type     VARCHAR(50),
        entry_from_no    VARCHAR(50),
        paid_amt         DECIMAL(18,2),
        bal_amt          DECIMAL(18,2)
    );

    DECLARE @opening_amt DECIMAL(18,2) = 0;

    SELECT @opening_amt = ISNULL(SUM(ISNULL(opening_balance, 0)), 0)
    FROM openingBalance_entry ob
    WHERE ob.ledger_name = @ledger_id AND ob.company = @company AND ob.branch = @branch
      AND (@financialYear IS NULL OR ob.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(ob.financial_year, 0) = 0));

    IF @isDebtor = 1
    BEGIN
        INSERT INTO @RawTrx
        SELECT 
            N'Sales Invoice',
            N'فاتورة المبيعات',
            CAST(si.voucher_no AS NVARCHAR(50)),
            CAST(si.[date] AS DATE),
            CAST(si.[time] AS NVARCHAR(50)),
            ISNULL(si.Paid_amt, 0) + ISNULL(si.Bal_amt, 0),
            0,
            ISNULL(CAST(si.voucher_type_id AS VARCHAR(50)), 'Sales Invoice'),
            ISNULL(CAST(si.voucher_type_id AS VARCHAR(50)), 'Sales Invoice'),
            CAST(ISNULL(si.invoice_type, '') AS VARCHAR(50)),
            CAST(si.voucher_no AS VARCHAR(50)),
            ISNULL(si.Paid_amt, 0),
            ISNULL(si.Bal_amt, 0)
        FROM Sales_invoice si
        WHERE si.client = @ledger_id AND si.company = @company AND si.branch = @branch
          AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Credit Note',
            N'مرتجع مبيعات',
            CAST(sr.voucher_no AS NVARCHAR(50)),
            CAST(sr.[date] AS DATE),
            CAST(sr.[time] AS NVARCHAR(50)),
            0,
            ISNULL(sr.Paid_amt, 0) + ISNULL(sr.Bal_amt, 0),
            ISNULL(CAST(sr.voucher_type_id AS VARCHAR(50)), 'Credit Note'),
            ISNULL(CAST(sr.voucher_type_id AS VARCHAR(50)), 'Credit Note'),
            CAST(ISNULL(sr.invoice_type, '') AS VARCHAR(50)),
            CAST(sr.voucher_no AS VARCHAR(50)),
            ISNULL(sr.Paid_amt, 0),
            ISNULL(sr.Bal_amt, 0)
        FROM Sales_Return sr
        WHERE sr.client = @ledger_id AND sr.company = @company AND sr.branch = @branch
          AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Receipt',
            N'سند قبض',
            CAST(rv.voucher_no AS NVARCHAR(50)),
            CAST(rv.[date] AS DATE),
            CAST(rv.[time] AS NVARCHAR(50)),
            0,
            ISNULL(rv.debit_amount + rv.credit_amount, 0),
            ISNULL(CAST(rv.voucher_type AS VARCHAR(50)), 'Receipt'),
            ISNULL(CAST(rv.entry_from AS VARCHAR(50)), 'Receipt'),
            '',
            CAST(ISNULL(rv.entry_from_no, '') AS VARCHAR(50)),
            0,
            0
        FROM receipt_voucher rv
        WHERE rv.ledger_name = @ledger_id AND rv.company = @company AND rv.branch = @branch
          AND (@financialYear IS NULL OR rv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(rv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND rv.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Payment',
            N'سند صرف',
            CAST(pv.voucher_no AS NVARCHAR(50)),
            CAST(pv.[date] AS DATE),
            CAST(pv.[time] AS NVARCHAR(50)),
            ISNULL(pv.debit_amount + pv.credit_amount, 0),
            0,
            ISNULL(CAST(pv.voucher_type AS VARCHAR(50)), 'Payment'),
            ISNULL(CAST(pv.entry_from AS VARCHAR(50)), 'Payment'),
            '',
            CAST(ISNULL(pv.entry_from_no, '') AS VARCHAR(50)),
            0,
            0
        FROM payments_voucher pv
        WHERE pv.ledger_name = @ledger_id AND pv.company = @company AND pv.branch = @branch
          AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Journal',
            N'قيد يومية',
            CAST(jv.voucher_no AS NVARCHAR(50)),
            CAST(jv.[date] AS DATE),
            CAST(jv.[time] AS NVARCHAR(50)),
            CASE WHEN jv.accountsMode = 'Dr' THEN jv.debit_amount ELSE 0 END,
            CASE WHEN jv.accountsMode = 'Cr' THEN jv.credit_amount ELSE 0 END,
            ISNULL(CAST(jv.voucher_type AS VARCHAR(50)), 'Journal'),
            ISNULL(CAST(jv.entry_from AS VARCHAR(50)), 'Journal'),
            '',
            CAST(ISNULL(jv.entry_from_no, '') AS VARCHAR(50)),
            0,
            0
        FROM journal_voucher jv
        WHERE jv.ledger_name = @ledger_id AND jv.company = @company AND jv.branch = @branch
          AND (@financialYear IS NULL OR jv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(jv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND jv.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Contra',
            N'قيد تحويل',
            CAST(cv.voucher_no AS NVARCHAR(50)),
            CAST(cv.[date] AS DATE),
            CAST(cv.[time] AS NVARCHAR(50)),
            ISNULL(cv.debit_amount, 0),
            ISNULL(cv.credit_amount, 0),
            ISNULL(CAST(cv.voucher_type AS VARCHAR(50)), 'Contra'),
            ISNULL(CAST(cv.entry_from AS VARCHAR(50)), 'Contra'),
            '',
            CAST(ISNULL(cv.entry_from_no, '') AS VARCHAR(50)),
            0,
            0
        FROM contra_voucher cv
        WHERE cv.ledger_name = @ledger_id AND cv.company = @company AND cv.branch = @branch
          AND (@financialYear IS NULL OR cv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(cv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND cv.[date] BETWEEN @fyStartDate AND @fyEndDate));
    END
    ELSE
    BEGIN
        INSERT INTO @RawTrx
        SELECT 
            N'Purchase Invoice',
            N'فاتورة المشتريات',
            CAST(pi.voucher_no AS NVARCHAR(50)),
            CAST(pi.[date] AS DATE),
            CAST(pi.[time] AS NVARCHAR(50)),
            0,
            ISNULL(pi.Paid_amt, 0) + ISNULL(pi.Bal_amt, 0),
            ISNULL(CAST(pi.voucher_type_id AS VARCHAR(50)), 'Purchase Invoice'),
            ISNULL(CAST(pi.voucher_type_id AS VARCHAR(50)), 'Purchase Invoice'),
            CAST(ISNULL(pi.invoice_type, '') AS VARCHAR(50)),
            CAST(pi.voucher_no AS VARCHAR(50)),
            ISNULL(pi.Paid_amt, 0),
            ISNULL(pi.Bal_amt, 0)
        FROM purchase_invoice pi
        WHERE pi.client = @ledger_id AND pi.company = @company AND pi.branch = @branch
          AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Debit Note',
            N'مرتجع مشتريات',
            CAST(pr.voucher_no AS NVARCHAR(50)),
            CAST(pr.[date] AS DATE),
            CAST(pr.[time] AS NVARCHAR(50)),
            ISNULL(pr.Paid_amt, 0) + ISNULL(pr.Bal_amt, 0),
            0,
            ISNULL(CAST(pr.voucher_type_id AS VARCHAR(50)), 'Debit Note'),
            ISNULL(CAST(pr.voucher_type_id AS VARCHAR(50)), 'Debit Note'),
            CAST(ISNULL(pr.invoice_type, '') AS VARCHAR(50)),
            CAST(pr.voucher_no AS VARCHAR(50)),
            ISNULL(pr.Paid_amt, 0),
            ISNULL(pr.Bal_amt, 0)
        FROM purchase_return pr
        WHERE pr.client = @ledger_id AND pr.company = @company AND pr.branch = @branch
          AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Payment',
            N'سند صرف',
            CAST(pv.voucher_no AS NVARCHAR(50)),
            CAST(pv.[date] AS DATE),
            CAST(pv.[time] AS NVARCHAR(50)),
            ISNULL(pv.debit_amount + pv.credit_amount, 0),
            0,
            ISNULL(CAST(pv.voucher_type AS VARCHAR(50)), 'Payment'),
            ISNULL(CAST(pv.entry_from AS VARCHAR(50)), 'Payment'),
            '',
            CAST(ISNULL(pv.entry_from_no, '') AS VARCHAR(50)),
            0,
            0
        FROM payments_voucher pv
        WHERE pv.ledger_name = @ledger_id AND pv.company = @company AND pv.branch = @branch
          AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Receipt',
            N'سند قبض',
            CAST(rv.voucher_no AS NVARCHAR(50)),
            CAST(rv.[date] AS DATE),
            CAST(rv.[time] AS NVARCHAR(50)),
            0,
            ISNULL(rv.debit_amount + rv.credit_amount, 0),
            ISNULL(CAST(rv.voucher_type AS VARCHAR(50)), 'Receipt'),
            ISNULL(CAST(rv.entry_from AS VARCHAR(50)), 'Receipt'),
            '',
            CAST(ISNULL(rv.entry_from_no, '') AS VARCHAR(50)),
            0,
            0
        FROM receipt_voucher rv
        WHERE rv.ledger_name = @ledger_id AND rv.company = @company AND rv.branch = @branch
          AND (@financialYear IS NULL OR rv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(rv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND rv.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Journal',
            N'قيد يومية',
            CAST(jv.voucher_no AS NVARCHAR(50)),
            CAST(jv.[date] AS DATE),
            CAST(jv.[time] AS NVARCHAR(50)),
            CASE WHEN jv.accountsMode = 'Dr' THEN jv.debit_amount ELSE 0 END,
            CASE WHEN jv.accountsMode = 'Cr' THEN jv.credit_amount ELSE 0 END,
            ISNULL(CAST(jv.voucher_type AS VARCHAR(50)), 'Journal'),
            ISNULL(CAST(jv.entry_from AS VARCHAR(50)), 'Journal'),
            '',
            CAST(ISNULL(jv.entry_from_no, '') AS VARCHAR(50)),
            0,
            0
        FROM journal_voucher jv
        WHERE jv.ledger_name = @ledger_id AND jv.company = @company AND jv.branch = @branch
          AND (@financialYear IS NULL OR jv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(jv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND jv.[date] BETWEEN @fyStartDate AND @fyEndDate));

        INSERT INTO @RawTrx
        SELECT 
            N'Contra',
            N'قيد تحويل',
            CAST(cv.voucher_no AS NVARCHAR(50)),
            CAST(cv.[date] AS DATE),
            CAST(cv.[time] AS NVARCHAR(50)),
            ISNULL(cv.debit_amount, 0),
            ISNULL(cv.credit_amount, 0),
            ISNULL(CAST(cv.voucher_type AS VARCHAR(50)), 'Contra'),
            ISNULL(CAST(cv.entry_from AS VARCHAR(50)), 'Contra'),
            '',
            CAST(ISNULL(cv.entry_from_no, '') AS VARCHAR(50)),
            0,
            0
        FROM contra_voucher cv
        WHERE cv.ledger_name = @ledger_id AND cv.company = @company AND cv.branch = @branch
          AND (@financialYear IS NULL OR cv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(cv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND cv.[date] BETWEEN @fyStartDate AND @fyEndDate));
    END;

    DECLARE @old_debit DECIMAL(18,2) = 0;
    DECLARE @old_credit DECIMAL(18,2) = 0;

    IF @hasFrom = 1
    BEGIN
        SELECT 
            @old_debit = ISNULL(SUM(debit_amount), 0),
            @old_credit = ISNULL(SUM(credit_amount), 0)
        FROM @RawTrx
        WHERE trx_date < @fromDate;
    END

    ;WITH G AS (
        SELECT 
            voucher_no,
            MAX(voucher_name) AS voucher_name,
            MAX(voucher_name_ar) AS voucher_name_ar,
            MAX(trx_date) AS trx_date,
            MAX(trx_time) AS trx_time,
            SUM(debit_amount) AS debit_amount,
            SUM(credit_amount) AS credit_amount,
            MAX(voucher_type) AS voucher_type,
            MAX(entry_from) AS entry_from,
            MAX(invoice_type) AS invoice_type,
            MAX(entry_from_no) AS entry_from_no,
            SUM(paid_amt) AS paid_amt,
            SUM(bal_amt) AS bal_amt
        FROM @RawTrx
        WHERE trx_date >= @fromDate AND trx_date <= @toDate
        GROUP BY voucher_type, entry_from, voucher_no
        HAVING SUM(debit_amount) <> 0 OR SUM(credit_amount) <> 0
    ),
    S AS (
        SELECT G.*,
            CASE 
                WHEN voucher_name IN (N'Sales Invoice', N'Sales', N'فاتورة المبيعات', N'مبيعات') THEN 'Sales Invoice'
                WHEN voucher_name IN (N'Credit Note', N'Sales Return', N'اشعار دائن', N'مرتجع مبيعات', N'مرتجع المبيعات') THEN 'Credit Note'
                WHEN voucher_name IN (N'Purchase Invoice', N'Purchase', N'فاتورة المشتريات', N'مشتريات') THEN 'Purchase Invoice'
                WHEN voucher_name IN (N'Debit Note', N'Purchase Return', N'اشعار مدين', N'مرتجع مشتريات', N'مرتجع المشتريات') THEN 'Debit Note'
                WHEN voucher_name IN (N'Receipt', N'سند قبض', N'قبض', N'Cash Collection') THEN 'Receipt'
                WHEN voucher_name IN (N'Payment', N'Payments', N'سند صرف', N'صرف') THEN 'Payment'
                WHEN voucher_name IN (N'Expenses', N'Expense', N'مصاريف') THEN 'Expenses'
                WHEN voucher_name IN (N'Contra', N'تحويل', N'قيد تحويل') THEN 'Contra'
                WHEN voucher_name IN (N'Journal', N'قيد يومية', N'تسوية') THEN 'Journal'
                ELSE voucher_name
            END AS std_voucher_name
        FROM G
    ),
    FilteredS AS (
        SELECT S.*,
            CASE 
                WHEN @isSummary = 1 AND std_voucher_name = 'Receipt' AND (
                    ((entry_from = '2' OR entry_from = 'Sales Invoice') AND entry_from_no IN (SELECT voucher_no FROM S WHERE std_voucher_name = 'Sales Invoice'))
                    OR
                    ((entry_from = '4' OR entry_from = 'Debit Note') AND entry_from_no IN (SELECT voucher_no FROM S WHERE std_voucher_name = 'Debit Note'))
                ) THEN 1
                WHEN @isSummary = 1 AND std_voucher_name = 'Payment' AND (
                    ((entry_from = '1' OR entry_from = 'Purchase Invoice') AND entry_from_no IN (SELECT voucher_no FROM S WHERE std_voucher_name = 'Purchase Invoice'))
                    OR
                    ((entry_from = '3' OR entry_from = 'Credit Note') AND entry_from_no IN (SELECT voucher_no FROM S WHERE std_voucher_name = 'Credit Note'))
                ) THEN 1
                ELSE 0
            END AS is_skipped_summary,
            CASE
                WHEN @isSummary = 1 AND std_voucher_name = 'Sales Invoice' THEN debit_amount
                WHEN @isSummary = 1 AND std_voucher_name = 'Purchase Invoice' THEN paid_amt
                WHEN @isSummary = 1 AND std_voucher_name = 'Credit Note' THEN paid_amt
                WHEN @isSummary = 1 AND std_voucher_name = 'Debit Note' THEN debit_amount
                ELSE debit_amount
            END AS final_debit,
            CASE
                WHEN @isSummary = 1 AND std_voucher_name = 'Sales Invoice' THEN paid_amt
                WHEN @isSummary = 1 AND std_voucher_name = 'Purchase Invoice' THEN credit_amount
                WHEN @isSummary = 1 AND std_voucher_name = 'Credit Note' THEN credit_amount
                WHEN @isSummary = 1 AND std_voucher_name = 'Debit Note' THEN paid_amt
                ELSE credit_amount
            END AS final_credit
        FROM S
    ),
    RowsAll AS (
        SELECT 
            1 AS sort_order,
            CAST('Opening' AS VARCHAR(20)) AS row_type,
            CAST(N'Opening Balance' AS NVARCHAR(200)) AS voucher_name,
            CAST(N'رصيد اول الحساب' AS NVARCHAR(200)) AS voucher_name_ar,
            CAST('Opening Balance' AS NVARCHAR(200)) AS std_voucher_name,
            CAST('' AS NVARCHAR(50)) AS voucher_no,
            CAST(NULL AS DATE) AS trx_date,
            CAST(@opening_amt AS DECIMAL(18,2)) AS opening,
            CAST(0 AS DECIMAL(18,2)) AS debit,
            CAST(0 AS DECIMAL(18,2)) AS credit,
            CAST(@opening_amt AS DECIMAL(18,2)) AS net,
            CAST('' AS VARCHAR(50)) AS voucher_type,
            CAST('' AS VARCHAR(50)) AS entry_from,
            CAST('' AS VARCHAR(50)) AS invoice_type,
            CAST('' AS VARCHAR(50)) AS entry_from_no,
            CAST(0 AS DECIMAL(18,2)) AS paid_amt,
            CAST(0 AS DECIMAL(18,2)) AS bal_amt

        UNION ALL

        SELECT 
            2 AS sort_order,
            CAST('Old' AS VARCHAR(20)) AS row_type,
            CAST(N'Old Balance' AS NVARCHAR(200)) AS voucher_name,
            CAST(N'الرصيد القديم' AS NVARCHAR(200)) AS voucher_name_ar,
            CAST('Old Balance' AS NVARCHAR(200)) AS std_voucher_name,
            CAST('' AS NVARCHAR(50)) AS voucher_no,
            CAST(NULL AS DATE) AS trx_date,
            CAST(0 AS DECIMAL(18,2)) AS opening,
            CAST(@old_debit AS DECIMAL(18,2)) AS debit,
            CAST(@old_credit AS DECIMAL(18,2)) AS credit,
            CAST(CASE WHEN @isDebtor = 1 THEN @old_debit - @old_credit ELSE @old_credit - @old_debit END AS DECIMAL(18,2)) AS net,
            CAST('' AS VARCHAR(50)) AS voucher_type,
            CAST('' AS VARCHAR(50)) AS entry_from,
            CAST('' AS VARCHAR(50)) AS invoice_type,
            CAST('' AS VARCHAR(50)) AS entry_from_no,
            CAST(0 AS DECIMAL(18,2)) AS paid_amt,
            CAST(0 AS DECIMAL(18,2)) AS bal_amt
        WHERE @hasFrom = 1 AND (@old_debit <> 0 OR @old_credit <> 0)

        UNION ALL

        SELECT 
            10 + ROW_NUMBER() OVER (ORDER BY trx_date, trx_time, voucher_no) AS sort_order,
            CAST('Transaction' AS VARCHAR(20)) AS row_type,
            voucher_name,
            voucher_name_ar,
            std_voucher_name,
            voucher_no,
            trx_date,
            CAST(0 AS DECIMAL(18,2)) AS opening,
            CAST(final_debit AS DECIMAL(18,2)) AS debit,
            CAST(final_credit AS DECIMAL(18,2)) AS credit,
            CAST(CASE WHEN @isDebtor = 1 THEN final_debit - final_credit ELSE final_credit - final_debit END AS DECIMAL(18,2)) AS net,
            voucher_type,
            entry_from,
            invoice_type,
            entry_from_no,
            paid_amt,
            bal_amt
        FROM FilteredS
        WHERE is_skipped_summary = 0
    ),
    Totals AS (
        SELECT
            ISNULL(SUM(opening), 0) AS total_opening,
            ISNULL(SUM(
                CASE 
                    WHEN @isDebtor = 1 THEN
                        CASE 
                            WHEN @isSummary = 1 THEN
                                CASE WHEN std_voucher_name = 'Credit Note' THEN -credit ELSE debit END
                            ELSE
                                CASE 
                                    WHEN std_voucher_name = 'Credit Note' THEN -CASE WHEN credit <> 0 THEN credit ELSE debit END
                                    WHEN std_voucher_name = 'Payment' THEN 0
                                    ELSE debit
                                END
                        END
                    ELSE -- Supplier (@isDebtor = 0)
                        CASE 
                            WHEN @isSummary = 1 THEN
                                CASE WHEN std_voucher_name = 'Debit Note' THEN -credit ELSE debit END
                            ELSE
                                CASE 
                                    WHEN std_voucher_name = 'Debit Note' THEN 0
                                    WHEN std_voucher_name = 'Receipt' THEN -CASE WHEN credit <> 0 THEN credit ELSE debit END
                                    ELSE debit
                                END
                        END
                END
            ), 0) AS total_debit,
            ISNULL(SUM(
                CASE 
                    WHEN @isDebtor = 1 THEN
                        CASE 
                            WHEN @isSummary = 1 THEN
                                CASE WHEN std_voucher_name = 'Credit Note' THEN -debit ELSE credit END
                            ELSE
                                CASE 
                                    WHEN std_voucher_name = 'Credit Note' THEN 0
                                    WHEN std_voucher_name = 'Payment' THEN -CASE WHEN debit <> 0 THEN debit ELSE credit END
                                    ELSE credit
                                END
                        END
                    ELSE -- Supplier (@isDebtor = 0)
                        CASE 
                            WHEN @isSummary = 1 THEN
                                CASE WHEN std_voucher_name = 'Debit Note' THEN -debit ELSE credit END
                            ELSE
                                CASE 
                                    WHEN std_voucher_name = 'Debit Note' THEN -CASE WHEN debit <> 0 THEN debit ELSE credit END
                                    WHEN std_voucher_name = 'Receipt' THEN 0
                                    ELSE credit
                                END
                        END
                END
            ), 0) AS total_credit
        FROM RowsAll
    )
    SELECT
        @company   AS [company],
        @branch    AS [branch],
        @ledger_id AS [ledger_id],
        ROW_NUMBER() OVER (ORDER BY X.sort_order) AS sl_no,
        X.row_type,
        X.voucher_name,
        X.voucher_name_ar,
        X.std_voucher_name,
        X.voucher_no,
        X.trx_date AS [date],
        X.opening,
        X.debit,
        X.credit,
        CAST(SUM(X.net) OVER (ORDER BY X.sort_order ROWS UNBOUNDED PRECEDING) AS DECIMAL(18,2)) AS balance,
        CAST(ISNULL(T.total_opening, 0) AS DECIMAL(18,2)) AS total_opening,
        CAST(ISNULL(T.total_debit, 0)   AS DECIMAL(18,2)) AS total_debit,
        CAST(ISNULL(T.total_credit, 0)  AS DECIMAL(18,2)) AS total_credit,
        CAST(CASE WHEN @isDebtor = 1 
                  THEN ISNULL(T.total_opening, 0) + ISNULL(T.total_debit, 0) - ISNULL(T.total_credit, 0)
                  ELSE ISNULL(T.total_opening, 0) + ISNULL(T.total_credit, 0) - ISNULL(T.total_debit, 0)
             END AS DECIMAL(18,2)) AS closing_balance,
        @ledger_mode AS ledger_mode,
        @fromDate    AS from_date,
        @toDate      AS to_date,
        @hasFrom     AS has_from_date,
        @hasTo       AS has_to_date,
        X.voucher_type,
        X.entry_from,
        X.invoice_type,
        X.entry_from_no,
        X.paid_amt,
        X.bal_amt
    FROM RowsAll X
    CROSS JOIN Totals T
    ORDER BY X.sort_order;
END;
"
        ' The procedure pulls a client's vouchers, or a supplier's when the ledger mode contains
        ' 'Creditors', from six tables into @RawTrx. It then sums rows that share voucher_type,
        ' entry_from and voucher_no, and drops groups whose debit and credit both sum to zero. It
        ' lists an opening row, an optional old-balance row, and one row per group ordered by
        ' date, time and number, with a running balance. A financialYear of 0 counts as none. With
        ' a year given, untagged vouchers count only while that year is open and their date lies
        ' in its range, while untagged opening balances need only the open year.
        obj_new.CommandText = strSQL
        ' A failure of the CREATE is caught here and not passed on to the caller.
        Try
            ' Running this only stores the procedure; its body runs when the procedure is called.
            ' Worked example for a client, not in summary mode: opening 100, a sales invoice of
            ' 500 and a receipt of 200 give balances 100, 600 and 400 in sort order, and
            ' closing_balance is 100 + 500 - 200 = 400. When the mode contains 'Summary', an
            ' invoice paid 300 of 500 shows debit 500 and credit 300. A receipt is then left out
            ' when its entry_from is '2' or 'Sales Invoice' and its entry_from_no matches a listed
            ' invoice, so the payment is not counted twice.
            obj_new.ExecuteNonQuery() 'Execute Non Query to update database
        Catch ex As Exception
        End Try
    End Sub
End Class
