Imports System.Data.SqlClient

Partial Public Class UpdateClass9StoreProceedures

    ''' <summary>
    ''' Installs dbo.sp_client_due_list, a per-ledger due list for customers or suppliers with
    ''' optional branch, year and pending filters.
    ''' </summary>
    Public Sub sp_client_due_list()

        ' Called before obj_new is used in this method.
        Call InitializeConnection()
        ' The drop text checks OBJECT_ID with type 'P', so it drops only when a stored procedure
        ' of that name already exists. On a database that never had it, the IF is false and the
        ' batch does nothing, so the same method serves a first install and every later reinstall.
        ' strSQL is not declared in this method, so its value lives outside the call. Each batch
        ' assignment overwrites the earlier text, and CommandText must be set from it again before
        ' every ExecuteNonQuery, or the previous batch would run a second time.
        strSQL = "
IF OBJECT_ID('dbo.sp_client_due_list', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_client_due_list];
"
        ' The drop runs as its own command because CREATE PROCEDURE must be the first statement in
        ' a batch. The create must come after it so that reinstalling replaces the old definition.
        obj_new.CommandText = strSQL
        ' If the drop throws, for example because the login may not alter the schema, the old
        ' procedure stays in place. SQL Server then rejects the following CREATE PROCEDURE because
        ' the name is taken, and that error is caught as well. The caller sees the method finish
        ' normally while the previous definition stays in force. Both batches run on the same
        ' obj_new command object, which is why its CommandText is reassigned in between instead of
        ' a second command being built.
        Try
            ' An exception here is discarded and the CREATE step below still runs.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The 0-to-NULL lines make 0 mean "all branches" or "no year filter". A ledger_mode
        ' containing 'Creditors' selects the supplier path; any other text, including NULL,
        ' selects the customer path.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_client_due_list]
    @company       INT,
    @branch        INT = NULL,
    @ledger_mode   NVARCHAR(50),
    @onlyPending   BIT = 0,
    @financialYear INT = NULL
AS
BEGIN
    SET NOCOUNT ON;

    IF @branch = 0 SET @branch = NULL;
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

    IF @isDebtor = 1
    BEGIN
        ;WITH DebtorTrans AS (
            SELECT ob.ledger_name AS ledger_id,
                   SUM(ISNULL(ob.opening_balance, 0)) AS opening_balance,
                   CAST(0 AS DECIMAL(18,2)) AS debit_amount,
                   CAST(0 AS DECIMAL(18,2)) AS credit_amount
            FROM openingBalance_entry ob
            WHERE ob.company = @company AND (@branch IS NULL OR ob.branch = @branch)
              AND (@financialYear IS NULL OR ob.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(ob.financial_year, 0) = 0))
            GROUP BY ob.ledger_name

            UNION ALL

            SELECT si.client AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   SUM(ISNULL(si.Paid_amt, 0) + ISNULL(si.Bal_amt, 0)) AS debit_amount,
                   CAST(0 AS DECIMAL(18,2)) AS credit_amount
            FROM Sales_invoice si
            WHERE si.company = @company AND (@branch IS NULL OR si.branch = @branch)
              AND (@financialYear IS NULL OR si.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(si.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND si.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY si.client

            UNION ALL

            -- Credit Note / Sales Return reduces total_debit (matching sp_Client_account_ledger)
            SELECT sr.client AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   -SUM(ISNULL(sr.Paid_amt, 0) + ISNULL(sr.Bal_amt, 0)) AS debit_amount,
                   CAST(0 AS DECIMAL(18,2)) AS credit_amount
            FROM Sales_Return sr
            WHERE sr.company = @company AND (@branch IS NULL OR sr.branch = @branch)
              AND (@financialYear IS NULL OR sr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(sr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND sr.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY sr.client

            UNION ALL

            SELECT rv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   CAST(0 AS DECIMAL(18,2)) AS debit_amount,
                   SUM(ISNULL(rv.debit_amount, 0) + ISNULL(rv.credit_amount, 0)) AS credit_amount
            FROM receipt_voucher rv
            WHERE rv.company = @company AND (@branch IS NULL OR rv.branch = @branch)
              AND (@financialYear IS NULL OR rv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(rv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND rv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY rv.ledger_name

            UNION ALL

            -- Payment to customer reduces total_credit (matching sp_Client_account_ledger)
            SELECT pv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   CAST(0 AS DECIMAL(18,2)) AS debit_amount,
                   -SUM(ISNULL(pv.debit_amount, 0) + ISNULL(pv.credit_amount, 0)) AS credit_amount
            FROM payments_voucher pv
            WHERE pv.company = @company AND (@branch IS NULL OR pv.branch = @branch)
              AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY pv.ledger_name

            UNION ALL

            SELECT jv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   SUM(CASE WHEN jv.accountsMode = 'Dr' THEN ISNULL(jv.debit_amount, 0) ELSE 0 END) AS debit_amount,
                   SUM(CASE WHEN jv.accountsMode = 'Cr' THEN ISNULL(jv.credit_amount, 0) ELSE 0 END) AS credit_amount
            FROM journal_voucher jv
            WHERE jv.company = @company AND (@branch IS NULL OR jv.branch = @branch)
              AND (@financialYear IS NULL OR jv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(jv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND jv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY jv.ledger_name

            UNION ALL

            SELECT cv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   SUM(ISNULL(cv.debit_amount, 0)) AS debit_amount,
                   SUM(ISNULL(cv.credit_amount, 0)) AS credit_amount
            FROM contra_voucher cv
            WHERE cv.company = @company AND (@branch IS NULL OR cv.branch = @branch)
              AND (@financialYear IS NULL OR cv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(cv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND cv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY cv.ledger_name
        ),
        ClientTotals AS (
            SELECT ledger_id,
                   SUM(opening_balance) AS opening_balance,
                   SUM(debit_amount) AS debit_amount,
                   SUM(credit_amount) AS credit_amount
            FROM DebtorTrans
            GROUP BY ledger_id
        )
        SELECT
            AL.company,
            AL.branch,
            AL.Id AS id,
            ISNULL(AL.ledger_name, '') AS ledger_name,
            ISNULL(AL.ledger_name_ar, AL.ledger_name) AS ledger_name_ar,
            AG.account_group_name AS groupNameEn,
            AG.account_group_name_ar AS groupNamear,
            CAST(ISNULL(CT.opening_balance, 0) AS DECIMAL(18,2)) AS opening_balance,
            CAST(ISNULL(CT.debit_amount, 0) AS DECIMAL(18,2)) AS debit_amount,
            CAST(ISNULL(CT.credit_amount, 0) AS DECIMAL(18,2)) AS credit_amount,
            CAST(ISNULL(CT.opening_balance, 0) + ISNULL(CT.debit_amount, 0) - ISNULL(CT.credit_amount, 0) AS DECIMAL(18,2)) AS balance
        FROM account_ledger AL
        INNER JOIN account_group AG ON AL.parent_group = AG.Id
        LEFT JOIN ClientTotals CT ON AL.Id = CT.ledger_id
        WHERE AL.company = @company
          AND (@branch IS NULL OR AL.branch = @branch)
          AND AG.account_group_name = 'Sundry Debtors'
          AND AL.status = '1'
          AND (@onlyPending = 0 OR ABS(ISNULL(CT.opening_balance, 0) + ISNULL(CT.debit_amount, 0) - ISNULL(CT.credit_amount, 0)) > 0)
        ORDER BY AL.ledger_name ASC;
    END
    ELSE
    BEGIN
        ;WITH CreditorTrans AS (
            SELECT ob.ledger_name AS ledger_id,
                   SUM(ISNULL(ob.opening_balance, 0)) AS opening_balance,
                   CAST(0 AS DECIMAL(18,2)) AS debit_amount,
                   CAST(0 AS DECIMAL(18,2)) AS credit_amount
            FROM openingBalance_entry ob
            WHERE ob.company = @company AND (@branch IS NULL OR ob.branch = @branch)
              AND (@financialYear IS NULL OR ob.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(ob.financial_year, 0) = 0))
            GROUP BY ob.ledger_name

            UNION ALL

            SELECT pi.client AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   CAST(0 AS DECIMAL(18,2)) AS debit_amount,
                   SUM(ISNULL(pi.Paid_amt, 0) + ISNULL(pi.Bal_amt, 0)) AS credit_amount
            FROM purchase_invoice pi
            WHERE pi.company = @company AND (@branch IS NULL OR pi.branch = @branch)
              AND (@financialYear IS NULL OR pi.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pi.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pi.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY pi.client

            UNION ALL

            -- Debit Note / Purchase Return reduces total_credit (matching sp_Client_account_ledger)
            SELECT pr.client AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   CAST(0 AS DECIMAL(18,2)) AS debit_amount,
                   -SUM(ISNULL(pr.Paid_amt, 0) + ISNULL(pr.Bal_amt, 0)) AS credit_amount
            FROM purchase_return pr
            WHERE pr.company = @company AND (@branch IS NULL OR pr.branch = @branch)
              AND (@financialYear IS NULL OR pr.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pr.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pr.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY pr.client

            UNION ALL

            SELECT pv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   SUM(ISNULL(pv.debit_amount, 0) + ISNULL(pv.credit_amount, 0)) AS debit_amount,
                   CAST(0 AS DECIMAL(18,2)) AS credit_amount
            FROM payments_voucher pv
            WHERE pv.company = @company AND (@branch IS NULL OR pv.branch = @branch)
              AND (@financialYear IS NULL OR pv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(pv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND pv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY pv.ledger_name

            UNION ALL

            -- Receipt from supplier reduces total_debit (matching sp_Client_account_ledger)
            SELECT rv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   -SUM(ISNULL(rv.debit_amount, 0) + ISNULL(rv.credit_amount, 0)) AS debit_amount,
                   CAST(0 AS DECIMAL(18,2)) AS credit_amount
            FROM receipt_voucher rv
            WHERE rv.company = @company AND (@branch IS NULL OR rv.branch = @branch)
              AND (@financialYear IS NULL OR rv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(rv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND rv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY rv.ledger_name

            UNION ALL

            SELECT jv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   SUM(CASE WHEN jv.accountsMode = 'Dr' THEN ISNULL(jv.debit_amount, 0) ELSE 0 END) AS debit_amount,
                   SUM(CASE WHEN jv.accountsMode = 'Cr' THEN ISNULL(jv.credit_amount, 0) ELSE 0 END) AS credit_amount
            FROM journal_voucher jv
            WHERE jv.company = @company AND (@branch IS NULL OR jv.branch = @branch)
              AND (@financialYear IS NULL OR jv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(jv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND jv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY jv.ledger_name

            UNION ALL

            SELECT cv.ledger_name AS ledger_id,
                   CAST(0 AS DECIMAL(18,2)) AS opening_balance,
                   SUM(ISNULL(cv.debit_amount, 0)) AS debit_amount,
                   SUM(ISNULL(cv.credit_amount, 0)) AS credit_amount
            FROM contra_voucher cv
            WHERE cv.company = @company AND (@branch IS NULL OR cv.branch = @branch)
              AND (@financialYear IS NULL OR cv.financial_year = @financialYear OR (@fyIsClosed = 0 AND ISNULL(cv.financial_year, 0) = 0 AND @fyStartDate IS NOT NULL AND @fyEndDate IS NOT NULL AND cv.[date] BETWEEN @fyStartDate AND @fyEndDate))
            GROUP BY cv.ledger_name
        ),
        ClientTotals AS (
            SELECT ledger_id,
                   SUM(opening_balance) AS opening_balance,
                   SUM(debit_amount) AS debit_amount,
                   SUM(credit_amount) AS credit_amount
            FROM CreditorTrans
            GROUP BY ledger_id
        )
        SELECT
            AL.company,
            AL.branch,
            AL.Id AS id,
            ISNULL(AL.ledger_name, '') AS ledger_name,
            ISNULL(AL.ledger_name_ar, AL.ledger_name) AS ledger_name_ar,
            AG.account_group_name AS groupNameEn,
            AG.account_group_name_ar AS groupNamear,
            CAST(ISNULL(CT.opening_balance, 0) AS DECIMAL(18,2)) AS opening_balance,
            CAST(ISNULL(CT.debit_amount, 0) AS DECIMAL(18,2)) AS debit_amount,
            CAST(ISNULL(CT.credit_amount, 0) AS DECIMAL(18,2)) AS credit_amount,
            CAST(ISNULL(CT.opening_balance, 0) + ISNULL(CT.credit_amount, 0) - ISNULL(CT.debit_amount, 0) AS DECIMAL(18,2)) AS balance
        FROM account_ledger AL
        INNER JOIN account_group AG ON AL.parent_group = AG.Id
        LEFT JOIN ClientTotals CT ON AL.Id = CT.ledger_id
        WHERE AL.company = @company
          AND (@branch IS NULL OR AL.branch = @branch)
          AND AG.account_group_name = 'Sundry Creditors'
          AND AL.status = '1'
          AND (@onlyPending = 0 OR ABS(ISNULL(CT.opening_balance, 0) + ISNULL(CT.credit_amount, 0) - ISNULL(CT.debit_amount, 0)) > 0)
        ORDER BY AL.ledger_name ASC;
    END;
END;
"
        ' In the procedure, each branch of the transaction CTE reduces one source table to one row
        ' per ledger and fills the columns it does not use with zero. That lets UNION ALL stack
        ' the branches and lets ClientTotals add them back into one row per ledger. The customer
        ' balance is opening + debit − credit, and the supplier balance is opening + credit −
        ' debit. Example on the customer path: opening 100, invoices of 500, a sales return of 50
        ' and receipts of 300 give debit 450, credit 300 and balance 100 + 450 − 300 = 250.
        obj_new.CommandText = strSQL
        ' Besides rows tagged with the chosen year, a row with financial_year NULL or 0 counts
        ' only while that year is not closed. Except for opening balances, it must also be dated
        ' within the year's start and end dates, inclusive. If the FinancialYear table is absent
        ' or has no row for the id, both dates stay NULL. Untagged transactions then drop out, but
        ' untagged opening balances still count. Journal rows add debit_amount only in 'Dr' mode
        ' and credit_amount only in 'Cr' mode, while contra rows add both columns. @onlyPending =
        ' 1 removes only ledgers whose balance is exactly zero.
        Try
            ' Any error from CREATE PROCEDURE is discarded, so this method returns normally
            ' whether or not the procedure was installed.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Installs dbo.sp_GetLedgerBalance, which returns the opening, debit and credit totals for one
    ''' ledger, chosen by the ledger's group.
    ''' </summary>
    Public Sub sp_GetLedgerBalance()

        ' Called before obj_new is used in this method.
        Call InitializeConnection()
        ' The second installer follows the same pattern. InitializeConnection runs again at its
        ' top, and the drop text goes into the same strSQL and obj_new that sp_client_due_list
        ' uses. When the two installers run one after the other, they share that command. Whatever
        ' text one call leaves in strSQL and CommandText is replaced before anything executes in
        ' the next call, so no batch from one procedure can leak into the other.
        strSQL = "
IF OBJECT_ID('dbo.sp_GetLedgerBalance', 'P') IS NOT NULL 
    DROP PROCEDURE [dbo].[sp_GetLedgerBalance];
"
        ' Same drop-then-create order as sp_client_due_list; the drop must be a separate batch
        ' from the CREATE.
        obj_new.CommandText = strSQL
        ' If the drop throws, the existing definition survives, and the CREATE that follows fails
        ' on the taken name, with that error swallowed too. This Sub returns no value and passes
        ' on no exception, so its caller cannot tell a fresh install, a successful replacement and
        ' a failed attempt apart. Checking for the procedure afterwards in the database is the
        ' only way to confirm which one happened.
        Try
            ' ExecuteNonQuery fits this batch because the batch produces no result set. The count
            ' of affected rows that the call returns is not read.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' A missing or non-positive @ledgerid still returns one all-zero row with an empty group
        ' name, so callers always receive exactly one row.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_GetLedgerBalance]
    @ledgerid INT,
    @company  INT,
    @branch   INT
AS
BEGIN
    SET NOCOUNT ON;

    DECLARE @group_name NVARCHAR(250) = '';
    DECLARE @opening_bal DECIMAL(18,2) = 0;
    DECLARE @debit_amt DECIMAL(18,2) = 0;
    DECLARE @credit_amt DECIMAL(18,2) = 0;

    IF @ledgerid IS NULL OR @ledgerid <= 0
    BEGIN
        SELECT 'Dr' AS [accountsMode], CAST(0 AS DECIMAL(18,2)) AS [opening_balance], CAST(0 AS DECIMAL(18,2)) AS [debit_amount], CAST(0 AS DECIMAL(18,2)) AS [credit_amount], '' AS [account_group_name];
        RETURN;
    END

    -- 1. Ledger Group
    SELECT @group_name = ISNULL(AG.account_group_name, '')
    FROM account_ledger AL
    INNER JOIN account_group AG ON AL.parent_group = AG.id
    WHERE AL.id = @ledgerid;

    -- 2. Opening Balance
    SELECT @opening_bal = ISNULL(SUM(ISNULL(opening_balance, 0)), 0)
    FROM openingBalance_entry
    WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch;

    -- 3. Calculate Debits and Credits
    IF @group_name = 'Sundry Debtors'
    BEGIN
        -- Sales Invoices
        SELECT @debit_amt = ISNULL(SUM(ISNULL(Paid_amt, 0) + ISNULL(Bal_amt, 0)), 0)
        FROM Sales_invoice
        WHERE client = @ledgerid AND company = @company AND branch = @branch;

        -- Plus Payments Voucher / Refunds to Customer
        SELECT @debit_amt = @debit_amt + ISNULL(SUM(debit_amount + credit_amount), 0)
        FROM payments_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch;

        -- Plus Journal Voucher Dr
        SELECT @debit_amt = @debit_amt + ISNULL(SUM(CASE WHEN accountsMode = 'Dr' THEN debit_amount ELSE credit_amount END), 0)
        FROM journal_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch AND (accountsMode = 'Dr' OR debit_amount > 0);

        -- Receipts Voucher from Customer
        SELECT @credit_amt = ISNULL(SUM(debit_amount + credit_amount), 0)
        FROM receipt_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch;

        -- Plus Sales Return
        SELECT @credit_amt = @credit_amt + ISNULL(SUM(ISNULL(Paid_amt, 0) + ISNULL(Bal_amt, 0)), 0)
        FROM Sales_Return
        WHERE client = @ledgerid AND company = @company AND branch = @branch;

        -- Plus Journal Voucher Cr
        SELECT @credit_amt = @credit_amt + ISNULL(SUM(CASE WHEN accountsMode = 'Cr' THEN credit_amount ELSE debit_amount END), 0)
        FROM journal_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch AND (accountsMode = 'Cr' OR credit_amount > 0);
    END
    ELSE IF @group_name = 'Sundry Creditors'
    BEGIN
        -- Purchase Invoices
        SELECT @credit_amt = ISNULL(SUM(ISNULL(Paid_amt, 0) + ISNULL(Bal_amt, 0)), 0)
        FROM purchase_invoice
        WHERE client = @ledgerid AND company = @company AND branch = @branch;

        -- Plus Receipt Voucher from Supplier
        SELECT @credit_amt = @credit_amt + ISNULL(SUM(debit_amount + credit_amount), 0)
        FROM receipt_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch;

        -- Plus Journal Voucher Cr
        SELECT @credit_amt = @credit_amt + ISNULL(SUM(CASE WHEN accountsMode = 'Cr' THEN credit_amount ELSE debit_amount END), 0)
        FROM journal_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch AND (accountsMode = 'Cr' OR credit_amount > 0);

        -- Payments Voucher to Supplier
        SELECT @debit_amt = ISNULL(SUM(debit_amount + credit_amount), 0)
        FROM payments_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch;

        -- Plus Purchase Return
        SELECT @debit_amt = @debit_amt + ISNULL(SUM(ISNULL(Paid_amt, 0) + ISNULL(Bal_amt, 0)), 0)
        FROM purchase_return
        WHERE client = @ledgerid AND company = @company AND branch = @branch;

        -- Plus Journal Voucher Dr
        SELECT @debit_amt = @debit_amt + ISNULL(SUM(CASE WHEN accountsMode = 'Dr' THEN debit_amount ELSE credit_amount END), 0)
        FROM journal_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch AND (accountsMode = 'Dr' OR debit_amount > 0);
    END
    ELSE IF @group_name IN ('Bank Accounts', 'Cash In Hand', 'Cash-in-Hand')
    BEGIN
        -- Debits from Sales (cash/bank payment received)
        SELECT @debit_amt = ISNULL(SUM(spd.amount), 0)
        FROM Sales_payment_detail spd
        INNER JOIN payment_type pt ON pt.id = spd.payment_type_id
        WHERE pt.ledger_name = @ledgerid AND spd.company = @company AND spd.branch = @branch;

        -- Debits from Receipts (money deposited to bank/cash)
        SELECT @debit_amt = @debit_amt + ISNULL(SUM(debit_amount + credit_amount), 0)
        FROM receipt_voucher
        WHERE opposit_ledger_name = @ledgerid AND company = @company AND branch = @branch;

        -- Debits from Contra (transfers in)
        SELECT @debit_amt = @debit_amt + ISNULL(SUM(debit_amount + credit_amount), 0)
        FROM contra_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch;

        -- Debits from Purchase Returns (cash refunded)
        SELECT @debit_amt = @debit_amt + ISNULL(SUM(prpd.amount), 0)
        FROM Purchase_Return_payment_detail prpd
        INNER JOIN payment_type pt ON pt.id = prpd.payment_type_id
        WHERE pt.ledger_name = @ledgerid AND prpd.company = @company AND prpd.branch = @branch;

        -- Credits from Purchases (paid out via cash/bank)
        SELECT @credit_amt = ISNULL(SUM(ppd.amount), 0)
        FROM Purchase_payment_detail ppd
        INNER JOIN payment_type pt ON pt.id = ppd.payment_type_id
        WHERE pt.ledger_name = @ledgerid AND ppd.company = @company AND ppd.branch = @branch;

        -- Credits from Payments (money paid out from bank/cash)
        SELECT @credit_amt = @credit_amt + ISNULL(SUM(debit_amount + credit_amount), 0)
        FROM payments_voucher
        WHERE opposit_ledger_name = @ledgerid AND company = @company AND branch = @branch;

        -- Credits from Contra (transfers out)
        SELECT @credit_amt = @credit_amt + ISNULL(SUM(debit_amount + credit_amount), 0)
        FROM contra_voucher
        WHERE opposit_ledger_name = @ledgerid AND company = @company AND branch = @branch;

        -- Credits from Sales Returns (cash refunded)
        SELECT @credit_amt = @credit_amt + ISNULL(SUM(srpd.amount), 0)
        FROM Sales_Return_payment_detail srpd
        INNER JOIN payment_type pt ON pt.id = srpd.payment_type_id
        WHERE pt.ledger_name = @ledgerid AND srpd.company = @company AND srpd.branch = @branch;

        -- Plus Journal Voucher Dr / Cr
        SELECT @debit_amt = @debit_amt + ISNULL(SUM(CASE WHEN accountsMode = 'Dr' THEN debit_amount ELSE credit_amount END), 0)
        FROM journal_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch AND (accountsMode = 'Dr' OR debit_amount > 0);

        SELECT @credit_amt = @credit_amt + ISNULL(SUM(CASE WHEN accountsMode = 'Cr' THEN credit_amount ELSE debit_amount END), 0)
        FROM journal_voucher
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch AND (accountsMode = 'Cr' OR credit_amount > 0);
    END
    ELSE
    BEGIN
        SELECT @debit_amt = ISNULL(SUM(debit_amount), 0),
               @credit_amt = ISNULL(SUM(credit_amount), 0)
        FROM journal_entry
        WHERE ledger_name = @ledgerid AND company = @company AND branch = @branch;
    END

    SELECT 'Dr' AS [accountsMode], @opening_bal AS [opening_balance], @debit_amt AS [debit_amount], @credit_amt AS [credit_amount], @group_name AS [account_group_name];
END;
"
        ' In the procedure, the group name is looked up first because it decides which tables feed
        ' the totals. A ledger id with no account_ledger row, or with no matching parent group,
        ' leaves it as the empty string, so that ledger falls to the final journal_entry branch.
        ' Every filter compares company and branch by plain equality. A NULL @branch therefore
        ' matches no rows and gives zero amounts, and no financial-year limit applies. Example for
        ' a Sundry Debtors ledger: an invoice with 300 paid and 200 owing plus a 50 payment
        ' voucher give debit 550; receipts of 400 and a 30 return give credit 430.
        obj_new.CommandText = strSQL
        ' Journal rows in 'Dr' mode add their debit_amount to the debit total, and rows in 'Cr'
        ' mode add their credit_amount to the credit total. Bank and cash ledgers are matched in
        ' three ways. Payment-detail rows match through payment_type.ledger_name. Receipts and
        ' payments match by opposit_ledger_name. Contra rows match by ledger_name for money in and
        ' by opposit_ledger_name for money out. Only the three exact cash and bank spellings reach
        ' that path. The result row always reports 'Dr' as accountsMode and has no computed
        ' balance. Opening, debit and credit come back as separate columns.
        Try
            ' An error from the CREATE is discarded here as well.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Installs nothing itself; it only calls sp_Cash_Flow_Report.
    ''' </summary>
    Public Sub sp_Flow_Report()
        ' sp_Flow_Report takes its connection setup and error handling entirely from
        ' sp_Cash_Flow_Report. It adds no InitializeConnection call, no strSQL assignment and no
        ' Try block of its own. Anything that method lets escape therefore reaches this method's
        ' caller unchanged. Calling both methods in one run repeats the same work.
        Call sp_Cash_Flow_Report()
    End Sub
End Class
