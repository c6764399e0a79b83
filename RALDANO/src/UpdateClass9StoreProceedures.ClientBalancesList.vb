Imports System.Data.SqlClient

Partial Public Class UpdateClass9StoreProceedures

    ''' <summary>
    ''' Rebuilds the procedure that lists a branch's debtor or creditor ledgers with their balances,
    ''' so repeated runs leave one current definition.
    ''' </summary>
    Public Sub sp_GetClientBalancesList()
        ' obj_new is used below without being assigned in this method, so this call has to come
        ' first.
        InitializeConnection()
        ' The drop is sent alone because CREATE PROCEDURE must be the first statement in its
        ' batch.
        strSQL = "
IF OBJECT_ID('dbo.sp_GetClientBalancesList', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_GetClientBalancesList];
"
        ' The drop is guarded by OBJECT_ID with type 'P', so on a database where the procedure
        ' does not exist yet, the batch does nothing instead of raising an error. A first run and
        ' a later run therefore both reach the create with no procedure of that name. The drop
        ' must execute before CommandText is replaced with the CREATE text. If the two batches
        ' were swapped, the create would meet an existing procedure and fail, and the old
        ' definition would be left in place.
        obj_new.CommandText = strSQL
        ' Any error is caught and discarded, so this method never throws and the create below runs
        ' whatever happened here.
        Try : obj_new.ExecuteNonQuery() : Catch ex As Exception : End Try

        ' A @financialYear of 0 is treated like NULL, and NULL means every year is included.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_GetClientBalancesList]
    @company       INT,
    @branch        INT,
    @ledger_mode   NVARCHAR(50),
    @onlyPending   BIT = 0,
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

    DECLARE @isDebtor BIT = CASE WHEN @ledger_mode = 'Sundry Creditors' THEN 0 ELSE 1 END;

    IF @isDebtor = 1
    BEGIN
        ;WITH DebtorTrans AS (
            SELECT si.client AS ledger_id,
                   SUM(ISNULL(si.Paid_amt, 0) + ISNULL(si.Bal_amt, 0)) AS debit,
                   CAST(0 AS DECIMAL(18,2)) AS credit
            FROM Sales_invoice si
            WHERE si.company = @company AND si.branch = @branch
              AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY si.client

            UNION ALL

            SELECT sr.client AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS debit,
                   SUM(ISNULL(sr.Paid_amt, 0) + ISNULL(sr.Bal_amt, 0)) AS credit
            FROM Sales_Return sr
            WHERE sr.company = @company AND sr.branch = @branch
              AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY sr.client

            UNION ALL

            SELECT rv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS debit,
                   SUM(rv.debit_amount + rv.credit_amount) AS credit
            FROM receipt_voucher rv
            WHERE rv.company = @company AND rv.branch = @branch
              AND (@financialYear IS NULL OR rv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(rv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND rv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY rv.ledger_name

            UNION ALL

            SELECT pv.ledger_name AS ledger_id,
                   SUM(pv.debit_amount + pv.credit_amount) AS debit,
                   CAST(0 AS DECIMAL(18,2)) AS credit
            FROM payments_voucher pv
            WHERE pv.company = @company AND pv.branch = @branch
              AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY pv.ledger_name

            UNION ALL

            SELECT ob.ledger_name AS ledger_id,
                   SUM(ob.opening_balance) AS debit,
                   CAST(0 AS DECIMAL(18,2)) AS credit
            FROM openingBalance_entry ob
            WHERE ob.company = @company AND ob.branch = @branch
              AND (@financialYear IS NULL OR ob.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(ob.financial_year, 0) = 0))
            GROUP BY ob.ledger_name

            UNION ALL

            SELECT jv.ledger_name AS ledger_id,
                   SUM(CASE WHEN accountsMode = 'Dr' THEN debit_amount ELSE 0 END) AS debit,
                   SUM(CASE WHEN accountsMode = 'Cr' THEN credit_amount ELSE 0 END) AS credit
            FROM journal_voucher jv
            WHERE jv.company = @company AND jv.branch = @branch
              AND (@financialYear IS NULL OR jv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(jv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND jv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY jv.ledger_name

            UNION ALL

            SELECT cv.ledger_name AS ledger_id,
                   SUM(cv.debit_amount) AS debit,
                   SUM(cv.credit_amount) AS credit
            FROM contra_voucher cv
            WHERE cv.company = @company AND cv.branch = @branch
              AND (@financialYear IS NULL OR cv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(cv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND cv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY cv.ledger_name
        ),
        ClientTotals AS (
            SELECT ledger_id, SUM(debit) AS total_dr, SUM(credit) AS total_cr
            FROM DebtorTrans
            GROUP BY ledger_id
        )
        SELECT 
            AL.id,
            ISNULL(AL.ledger_name, '') AS ledger_name,
            ISNULL(AL.ledger_name_ar, AL.ledger_name) AS ledger_name_ar,
            CAST(ISNULL(CT.total_dr, 0) - ISNULL(CT.total_cr, 0) AS DECIMAL(18,2)) AS balance
        FROM account_ledger AL
        INNER JOIN account_group AG ON AL.parent_group = AG.Id
        LEFT JOIN ClientTotals CT ON AL.id = CT.ledger_id
        WHERE AL.company = @company AND AL.branch = @branch AND AG.account_group_name = 'Sundry Debtors'
          AND AL.status = '1'
          AND (@onlyPending = 0 OR (ISNULL(CT.total_dr, 0) - ISNULL(CT.total_cr, 0)) <> 0)
        ORDER BY AL.ledger_name ASC;
    END
    ELSE
    BEGIN
        ;WITH CreditorTrans AS (
            SELECT pi.client AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS debit,
                   SUM(ISNULL(pi.Paid_amt, 0) + ISNULL(pi.Bal_amt, 0)) AS credit
            FROM purchase_invoice pi
            WHERE pi.company = @company AND pi.branch = @branch
              AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY pi.client

            UNION ALL

            SELECT pr.client AS ledger_id,
                   SUM(ISNULL(pr.Paid_amt, 0) + ISNULL(pr.Bal_amt, 0)) AS debit,
                   CAST(0 AS DECIMAL(18,2)) AS credit
            FROM purchase_return pr
            WHERE pr.company = @company AND pr.branch = @branch
              AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY pr.client

            UNION ALL

            SELECT pv.ledger_name AS ledger_id,
                   SUM(pv.debit_amount + pv.credit_amount) AS debit,
                   CAST(0 AS DECIMAL(18,2)) AS credit
            FROM payments_voucher pv
            WHERE pv.company = @company AND pv.branch = @branch
              AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY pv.ledger_name

            UNION ALL

            SELECT rv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS debit,
                   SUM(rv.debit_amount + rv.credit_amount) AS credit
            FROM receipt_voucher rv
            WHERE rv.company = @company AND rv.branch = @branch
              AND (@financialYear IS NULL OR rv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(rv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND rv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY rv.ledger_name

            UNION ALL

            SELECT ob.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS debit,
                   SUM(ob.opening_balance) AS credit
            FROM openingBalance_entry ob
            WHERE ob.company = @company AND ob.branch = @branch
              AND (@financialYear IS NULL OR ob.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(ob.financial_year, 0) = 0))
            GROUP BY ob.ledger_name

            UNION ALL

            SELECT jv.ledger_name AS ledger_id,
                   SUM(CASE WHEN accountsMode = 'Dr' THEN debit_amount ELSE 0 END) AS debit,
                   SUM(CASE WHEN accountsMode = 'Cr' THEN credit_amount ELSE 0 END) AS credit
            FROM journal_voucher jv
            WHERE jv.company = @company AND jv.branch = @branch
              AND (@financialYear IS NULL OR jv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(jv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND jv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY jv.ledger_name

            UNION ALL

            SELECT cv.ledger_name AS ledger_id,
                   SUM(cv.debit_amount) AS debit,
                   SUM(cv.credit_amount) AS credit
            FROM contra_voucher cv
            WHERE cv.company = @company AND cv.branch = @branch
              AND (@financialYear IS NULL OR cv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(cv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND cv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY cv.ledger_name
        ),
        ClientTotals AS (
            SELECT ledger_id, SUM(debit) AS total_dr, SUM(credit) AS total_cr
            FROM CreditorTrans
            GROUP BY ledger_id
        )
        SELECT 
            AL.id,
            ISNULL(AL.ledger_name, '') AS ledger_name,
            ISNULL(AL.ledger_name_ar, AL.ledger_name) AS ledger_name_ar,
            CAST(ISNULL(CT.total_cr, 0) - ISNULL(CT.total_dr, 0) AS DECIMAL(18,2)) AS balance
        FROM account_ledger AL
        INNER JOIN account_group AG ON AL.parent_group = AG.Id
        LEFT JOIN ClientTotals CT ON AL.id = CT.ledger_id
        WHERE AL.company = @company AND AL.branch = @branch AND AG.account_group_name = 'Sundry Creditors'
          AND AL.status = '1'
          AND (@onlyPending = 0 OR (ISNULL(CT.total_cr, 0) - ISNULL(CT.total_dr, 0)) <> 0)
        ORDER BY AL.ledger_name ASC;
    END;
END;
"
        ' The create reuses the same command object. Only CommandText changes between the two
        ' batches.
        obj_new.CommandText = strSQL
        ' A failed create is discarded in the same way, and the procedure is then absent until
        ' this method runs again.
        Try : obj_new.ExecuteNonQuery() : Catch ex As Exception : End Try
    End Sub

End Class
