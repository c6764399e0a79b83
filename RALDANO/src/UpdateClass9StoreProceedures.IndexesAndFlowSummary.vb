' Builds database objects for ledger and cash-flow reporting: it adds nonclustered indexes to the
' sales, purchase, return, payment-detail and voucher tables, and it recreates a stored procedure
' that condenses the output of sp_Cash_Flow_Report into one summary row. Each method calls
' InitializeConnection before it puts SQL into the shared obj_new command, and
' sp_Cash_Flow_Report_Summary also passes its SQL through the shared strSQL field. Every statement
' runs in its own Try block with an empty Catch, so failures are dropped silently and the
' remaining work goes on. The summary procedure can be created before sp_Cash_Flow_Report exists,
' but executing it needs that procedure to be present.
Partial Public Class UpdateClass9StoreProceedures

    ''' <summary>
    ''' Can be rerun safely: each statement checks sys.indexes for the index name on its own table
    ''' before creating it. If a table is missing, OBJECT_ID returns NULL and the object_id = NULL
    ''' test never matches, so NOT EXISTS is true and the CREATE itself fails.
    ''' </summary>
    Public Sub create_ledger_performance_indexes()
        Call InitializeConnection()

        ' Most keys begin with company and branch, the columns the report filters narrow on. Each
        ' _client and _client_amt pair shares the key (company, branch, client) and differs only
        ' in INCLUDE columns; the _amt variant also carries date, Paid_amt and Bal_amt. The
        ' voucher_no-led indexes serve lookups by voucher number on the invoice, return and
        ' payment-detail tables.
        Dim indexDefs As String() = {
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_Sales_invoice_client' AND object_id = OBJECT_ID('Sales_invoice')) CREATE NONCLUSTERED INDEX IX_Sales_invoice_client ON Sales_invoice(company, branch, client) INCLUDE (voucher_no);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_Sales_invoice_client_amt' AND object_id = OBJECT_ID('Sales_invoice')) CREATE NONCLUSTERED INDEX IX_Sales_invoice_client_amt ON Sales_invoice(company, branch, client) INCLUDE (voucher_no, date, Paid_amt, Bal_amt);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_Sales_invoice_vno' AND object_id = OBJECT_ID('Sales_invoice')) CREATE NONCLUSTERED INDEX IX_Sales_invoice_vno ON Sales_invoice(voucher_no, company, branch);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_Sales_payment_detail_vno' AND object_id = OBJECT_ID('Sales_payment_detail')) CREATE NONCLUSTERED INDEX IX_Sales_payment_detail_vno ON Sales_payment_detail(voucher_no, company, branch);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_receipt_voucher_ledger' AND object_id = OBJECT_ID('receipt_voucher')) CREATE NONCLUSTERED INDEX IX_receipt_voucher_ledger ON receipt_voucher(company, branch, ledger_name);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_receipt_voucher_opp_ledger' AND object_id = OBJECT_ID('receipt_voucher')) CREATE NONCLUSTERED INDEX IX_receipt_voucher_opp_ledger ON receipt_voucher(company, branch, opposit_ledger_name);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_payments_voucher_ledger' AND object_id = OBJECT_ID('payments_voucher')) CREATE NONCLUSTERED INDEX IX_payments_voucher_ledger ON payments_voucher(company, branch, ledger_name);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_payments_voucher_opp_ledger' AND object_id = OBJECT_ID('payments_voucher')) CREATE NONCLUSTERED INDEX IX_payments_voucher_opp_ledger ON payments_voucher(company, branch, opposit_ledger_name);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_purchase_invoice_client' AND object_id = OBJECT_ID('purchase_invoice')) CREATE NONCLUSTERED INDEX IX_purchase_invoice_client ON purchase_invoice(company, branch, client) INCLUDE (voucher_no);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_purchase_invoice_client_amt' AND object_id = OBJECT_ID('purchase_invoice')) CREATE NONCLUSTERED INDEX IX_purchase_invoice_client_amt ON purchase_invoice(company, branch, client) INCLUDE (voucher_no, date, Paid_amt, Bal_amt);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_purchase_invoice_vno' AND object_id = OBJECT_ID('purchase_invoice')) CREATE NONCLUSTERED INDEX IX_purchase_invoice_vno ON purchase_invoice(voucher_no, company, branch);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_Purchase_payment_detail_vno' AND object_id = OBJECT_ID('Purchase_payment_detail')) CREATE NONCLUSTERED INDEX IX_Purchase_payment_detail_vno ON Purchase_payment_detail(voucher_no, company, branch);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_Sales_Return_client' AND object_id = OBJECT_ID('Sales_Return')) CREATE NONCLUSTERED INDEX IX_Sales_Return_client ON Sales_Return(company, branch, client) INCLUDE (voucher_no);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_Sales_Return_client_amt' AND object_id = OBJECT_ID('Sales_Return')) CREATE NONCLUSTERED INDEX IX_Sales_Return_client_amt ON Sales_Return(company, branch, client) INCLUDE (voucher_no, date, Paid_amt, Bal_amt);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_Sales_Return_payment_detail_vno' AND object_id = OBJECT_ID('Sales_Return_payment_detail')) CREATE NONCLUSTERED INDEX IX_Sales_Return_payment_detail_vno ON Sales_Return_payment_detail(voucher_no, company, branch);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_purchase_return_client' AND object_id = OBJECT_ID('purchase_return')) CREATE NONCLUSTERED INDEX IX_purchase_return_client ON purchase_return(company, branch, client) INCLUDE (voucher_no);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_purchase_return_client_amt' AND object_id = OBJECT_ID('purchase_return')) CREATE NONCLUSTERED INDEX IX_purchase_return_client_amt ON purchase_return(company, branch, client) INCLUDE (voucher_no, date, Paid_amt, Bal_amt);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_Purchase_Return_payment_detail_vno' AND object_id = OBJECT_ID('Purchase_Return_payment_detail')) CREATE NONCLUSTERED INDEX IX_Purchase_Return_payment_detail_vno ON Purchase_Return_payment_detail(voucher_no, company, branch);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_openingBalance_entry_ledger' AND object_id = OBJECT_ID('openingBalance_entry')) CREATE NONCLUSTERED INDEX IX_openingBalance_entry_ledger ON openingBalance_entry(company, branch, ledger_name);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_journal_voucher_ledger' AND object_id = OBJECT_ID('journal_voucher')) CREATE NONCLUSTERED INDEX IX_journal_voucher_ledger ON journal_voucher(company, branch, ledger_name);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_contra_voucher_ledger' AND object_id = OBJECT_ID('contra_voucher')) CREATE NONCLUSTERED INDEX IX_contra_voucher_ledger ON contra_voucher(company, branch, ledger_name);",
            "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_contra_voucher_opp_ledger' AND object_id = OBJECT_ID('contra_voucher')) CREATE NONCLUSTERED INDEX IX_contra_voucher_opp_ledger ON contra_voucher(company, branch, opposit_ledger_name);"
        }
        ' Each definition is sent as a separate command, so a missing table or column stops only
        ' its own index and the loop moves on to the next one.
        For Each indexSql As String In indexDefs
            obj_new.CommandText = indexSql
            ' Exceptions are discarded, so nothing records which indexes were not created.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Drops and then recreates the summary procedure in two separate commands, because SQL Server
    ''' requires CREATE PROCEDURE to be the first statement in its batch.
    ''' </summary>
    Public Sub sp_Cash_Flow_Report_Summary()
        Call InitializeConnection()
        ' Both names are dropped, and type 'P' limits OBJECT_ID to procedures. Only
        ' sp_Cash_Flow_Report_Summary is recreated below, so after this runs no procedure named
        ' sp_Flow_Report_Summary remains.
        strSQL = "
IF OBJECT_ID('dbo.sp_Flow_Report_Summary', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Flow_Report_Summary];
IF OBJECT_ID('dbo.sp_Cash_Flow_Report_Summary', 'P') IS NOT NULL
    DROP PROCEDURE [dbo].[sp_Cash_Flow_Report_Summary];
"
        obj_new.CommandText = strSQL
        ' If this drop fails while the procedure still exists, the CREATE below fails as well, and
        ' that error is also swallowed.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' The procedure passes its five parameters, each defaulting to NULL, straight to
        ' sp_Cash_Flow_Report and captures the result through INSERT…EXEC. That result must match
        ' @tbl's seventeen columns in count and order. The MAX(CASE…) aggregate has no GROUP BY,
        ' so it always returns exactly one row, even when @tbl is empty. For example, if the
        ' section_id 1 TOTAL row has cash_in_hand 500, total_inflow_cash is 500; if no such row
        ' exists, MAX sees only NULLs and ISNULL returns 0. A NULL @company or @branch is reported
        ' as 0.
        strSQL = "
CREATE PROCEDURE [dbo].[sp_Cash_Flow_Report_Summary]
    @fromDate       DATE = NULL,
    @toDate         DATE = NULL,
    @company        INT  = NULL,
    @branch         INT  = NULL,
    @financialYear  INT  = NULL
AS
BEGIN
    SET NOCOUNT ON;

    DECLARE @tbl TABLE (
        id                   INT,
        section_id           INT,
        section_name         NVARCHAR(100),
        section_name_ar      NVARCHAR(100),
        row_type             VARCHAR(20),
        particulars          NVARCHAR(250),
        particulars_ar       NVARCHAR(250),
        cash_in_hand         DECIMAL(18,2),
        card_bank            DECIMAL(18,2),
        credit               DECIMAL(18,2),
        total_amount         DECIMAL(18,2),
        actual_cash_flow     DECIMAL(18,2),
        display_cash         NVARCHAR(50),
        display_card         NVARCHAR(50),
        display_credit       NVARCHAR(50),
        display_total        NVARCHAR(50),
        display_actual       NVARCHAR(50)
    );

    INSERT INTO @tbl
    EXEC [dbo].[sp_Cash_Flow_Report]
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

        -- Inflows
        ISNULL(MAX(CASE WHEN section_id = 1 AND row_type = 'TOTAL' THEN cash_in_hand END), 0) AS total_inflow_cash,
        ISNULL(MAX(CASE WHEN section_id = 1 AND row_type = 'TOTAL' THEN card_bank END), 0) AS total_inflow_card,
        ISNULL(MAX(CASE WHEN section_id = 1 AND row_type = 'TOTAL' THEN credit END), 0) AS total_inflow_credit,
        ISNULL(MAX(CASE WHEN section_id = 1 AND row_type = 'TOTAL' THEN total_amount END), 0) AS total_inflows,
        ISNULL(MAX(CASE WHEN section_id = 1 AND row_type = 'TOTAL' THEN actual_cash_flow END), 0) AS actual_cash_inflow,

        -- Outflows
        ISNULL(MAX(CASE WHEN section_id = 2 AND row_type = 'TOTAL' THEN cash_in_hand END), 0) AS total_outflow_cash,
        ISNULL(MAX(CASE WHEN section_id = 2 AND row_type = 'TOTAL' THEN card_bank END), 0) AS total_outflow_card,
        ISNULL(MAX(CASE WHEN section_id = 2 AND row_type = 'TOTAL' THEN credit END), 0) AS total_outflow_credit,
        ISNULL(MAX(CASE WHEN section_id = 2 AND row_type = 'TOTAL' THEN total_amount END), 0) AS total_outflows,
        ISNULL(MAX(CASE WHEN section_id = 2 AND row_type = 'TOTAL' THEN actual_cash_flow END), 0) AS actual_cash_outflow,

        -- Net Position
        ISNULL(MAX(CASE WHEN section_id = 3 AND row_type = 'NET' THEN cash_in_hand END), 0) AS net_cash_in_hand,
        ISNULL(MAX(CASE WHEN section_id = 3 AND row_type = 'NET' THEN card_bank END), 0) AS net_card_bank,
        ISNULL(MAX(CASE WHEN section_id = 3 AND row_type = 'NET' THEN credit END), 0) AS net_credit,
        ISNULL(MAX(CASE WHEN section_id = 3 AND row_type = 'NET' THEN total_amount END), 0) AS net_total_position,
        ISNULL(MAX(CASE WHEN section_id = 3 AND row_type = 'NET' THEN actual_cash_flow END), 0) AS net_actual_cash_flow
    FROM @tbl;
END;
"
        ' This reuses the same obj_new command that ran the drops; any failure of the CREATE is
        ' discarded without notice.
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same drop-and-create sequence under another method name; it creates
    ''' sp_Cash_Flow_Report_Summary, not a procedure called sp_Flow_Report_Summary.
    ''' </summary>
    Public Sub sp_Flow_Report_Summary()
        sp_Cash_Flow_Report_Summary()
    End Sub
End Class
