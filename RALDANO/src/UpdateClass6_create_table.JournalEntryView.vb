Partial Public Class UpdateClass6_create_table

    ''' <summary>
    ''' Creates the dbo.journal_entry view on the first run and redefines it on every later run, so
    ''' the step can be repeated on an upgraded database. Errors are not reported.
    ''' </summary>
    Sub journal_entry()
        ' Called before the sys.views lookup. Both obj, used for that lookup, and obj_new, which
        ' runs the definition, are used after it.
        InitializeConnection()
        ' CREATE is used when the database has no view of this name yet.
        Dim createOrAlter As String = "CREATE"
        ' The check matches on the view name alone, in any schema.
        obj.gettable("select * from sys.views where name = 'journal_entry'")
        ' At least one row means a view with this name already exists, so it is redefined in
        ' place. ALTER keeps the permissions already granted on the view, which a drop followed by
        ' a create would lose.
        If obj.dt.Rows.Count > 0 Then createOrAlter = "ALTER"


        ' The tax amount is the stored amount minus the already-rounded net amount. It is not the
        ' net times the rate, so for a two-decimal amount the net row and the tax row always add
        ' back to the amount exactly. Example: amount 100.00 at 18 percent gives 100 / 1.18 =
        ' 84.745..., so the net is 84.75 and the tax is 100.00 - 84.75 = 15.25, which totals
        ' 100.00.
        strSQL = "
" & createOrAlter & " VIEW [dbo].[journal_entry]
AS
SELECT 
    q.[company],
    q.[branch],
    q.[voucher_no],
    q.[date],
    q.[time],
    q.[ledger_name],
    q.[opposit_ledger_name],
    q.[accountsMode],
    q.[accountBatchNo],
    q.[opening_balance],
    q.[debit_amount],
    q.[credit_amount],
    q.[voucher_type],
    q.[invoice_type],
    q.[entry_from],
    q.[entry_from_no],
    q.[ledgerType],
    q.[financial_year],
    q.[narration],
    q.[notes],
    q.[referance_no],
    q.[username]
FROM
(
    -- ==============================================================================
    -- 1. SALES INVOICE - MAIN LEG (Dr Customer/Payment, Cr Sales A/c)
    -- ==============================================================================
    SELECT 
        spd.company,
        spd.branch,
        spd.voucher_no,
        a.[date],
        a.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_sales.id AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '1' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(
            spd.[amount] /
            (
                1 +
                (
                    ISNULL(spd.[vat_cgst_percentage], 0) +
                    ISNULL(spd.[sgst_percentage], 0) +
                    ISNULL(spd.[igst_percentage], 0) +
                    ISNULL(spd.[cess_percentage], 0)
                ) / 100.0
            ),
            2
        ) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(spd.voucher_type_id, a.voucher_type_id) AS [voucher_type],
        a.[invoice_type] AS [invoice_type],
        ISNULL(spd.voucher_type_id, a.voucher_type_id) AS [entry_from],
        spd.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        a.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        a.username
    FROM [dbo].[Sales_payment_detail] spd
    INNER JOIN [dbo].[Sales_invoice] a 
        ON a.voucher_no = spd.voucher_no AND a.company = spd.company AND a.branch = spd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = spd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = a.client
    LEFT JOIN [dbo].[account_ledger] al_sales 
        ON al_sales.ledger_name = 'Sales' AND al_sales.company = spd.company AND al_sales.branch = spd.branch

    UNION ALL

    SELECT 
        spd.company,
        spd.branch,
        spd.voucher_no,
        a.[date],
        a.[time],
        al_sales.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '1' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(
            spd.[amount] /
            (
                1 +
                (
                    ISNULL(spd.[vat_cgst_percentage], 0) +
                    ISNULL(spd.[sgst_percentage], 0) +
                    ISNULL(spd.[igst_percentage], 0) +
                    ISNULL(spd.[cess_percentage], 0)
                ) / 100.0
            ),
            2
        ) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(spd.voucher_type_id, a.voucher_type_id) AS [voucher_type],
        a.[invoice_type] AS [invoice_type],
        ISNULL(spd.voucher_type_id, a.voucher_type_id) AS [entry_from],
        spd.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        a.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        a.username
    FROM [dbo].[Sales_payment_detail] spd
    INNER JOIN [dbo].[Sales_invoice] a 
        ON a.voucher_no = spd.voucher_no AND a.company = spd.company AND a.branch = spd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = spd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = a.client
    LEFT JOIN [dbo].[account_ledger] al_sales 
        ON al_sales.ledger_name = 'Sales' AND al_sales.company = spd.company AND al_sales.branch = spd.branch

    UNION ALL

    -- ==============================================================================
    -- 2. SALES INVOICE - TAX (Dr Customer/Payment, Cr Output Tax)
    -- ==============================================================================
    SELECT 
        spd.company,
        spd.branch,
        spd.voucher_no,
        a.[date],
        a.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_tax.id AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(
            spd.[amount] -
            ROUND(
                spd.[amount] /
                (
                    1 +
                    (
                        ISNULL(spd.[vat_cgst_percentage], 0) +
                        ISNULL(spd.[sgst_percentage], 0) +
                        ISNULL(spd.[igst_percentage], 0) +
                        ISNULL(spd.[cess_percentage], 0)
                    ) / 100.0
                ),
                2
            ),
            2
        ) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(spd.voucher_type_id, a.voucher_type_id) AS [voucher_type],
        a.[invoice_type] AS [invoice_type],
        ISNULL(spd.voucher_type_id, a.voucher_type_id) AS [entry_from],
        spd.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        a.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        a.username
    FROM [dbo].[Sales_payment_detail] spd
    INNER JOIN [dbo].[Sales_invoice] a 
        ON a.voucher_no = spd.voucher_no AND a.company = spd.company AND a.branch = spd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = spd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = a.client
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON al_tax.ledger_name = 'Output Tax' AND al_tax.company = spd.company AND al_tax.branch = spd.branch
    WHERE (ISNULL(spd.[vat_cgst_percentage], 0) + ISNULL(spd.[sgst_percentage], 0) + ISNULL(spd.[igst_percentage], 0) + ISNULL(spd.[cess_percentage], 0)) > 0

    UNION ALL

    SELECT 
        spd.company,
        spd.branch,
        spd.voucher_no,
        a.[date],
        a.[time],
        al_tax.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(
            spd.[amount] -
            ROUND(
                spd.[amount] /
                (
                    1 +
                    (
                        ISNULL(spd.[vat_cgst_percentage], 0) +
                        ISNULL(spd.[sgst_percentage], 0) +
                        ISNULL(spd.[igst_percentage], 0) +
                        ISNULL(spd.[cess_percentage], 0)
                    ) / 100.0
                ),
                2
            ),
            2
        ) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(spd.voucher_type_id, a.voucher_type_id) AS [voucher_type],
        a.[invoice_type] AS [invoice_type],
        ISNULL(spd.voucher_type_id, a.voucher_type_id) AS [entry_from],
        spd.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        a.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        a.username
    FROM [dbo].[Sales_payment_detail] spd
    INNER JOIN [dbo].[Sales_invoice] a 
        ON a.voucher_no = spd.voucher_no AND a.company = spd.company AND a.branch = spd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = spd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = a.client
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON al_tax.ledger_name = 'Output Tax' AND al_tax.company = spd.company AND al_tax.branch = spd.branch
    WHERE (ISNULL(spd.[vat_cgst_percentage], 0) + ISNULL(spd.[sgst_percentage], 0) + ISNULL(spd.[igst_percentage], 0) + ISNULL(spd.[cess_percentage], 0)) > 0

    UNION ALL

    -- ==============================================================================
    -- 1B. SALES INVOICE - FREIGHT (Dr Customer/Payment, Cr Freight)
    -- ==============================================================================
    SELECT 
        a.company,
        a.branch,
        a.voucher_no,
        a.[date],
        a.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_freight.id AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '4' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(a.[freight_amt], 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(spd_first.voucher_type_id, a.voucher_type_id) AS [voucher_type],
        a.[invoice_type] AS [invoice_type],
        ISNULL(spd_first.voucher_type_id, a.voucher_type_id) AS [entry_from],
        a.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        a.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        a.username
    FROM [dbo].[Sales_invoice] a
    OUTER APPLY (
        SELECT TOP 1 spd.payment_type_id, spd.voucher_type_id
        FROM [dbo].[Sales_payment_detail] spd
        WHERE spd.voucher_no = a.voucher_no AND spd.company = a.company AND spd.branch = a.branch
        ORDER BY spd.id ASC
    ) spd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = spd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = a.client
    LEFT JOIN [dbo].[account_ledger] al_freight 
        ON al_freight.ledger_name = 'Freight' AND al_freight.company = a.company AND al_freight.branch = a.branch
    WHERE ISNULL(a.[freight_amt], 0) > 0

    UNION ALL

    SELECT 
        a.company,
        a.branch,
        a.voucher_no,
        a.[date],
        a.[time],
        al_freight.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '4' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(a.[freight_amt], 2) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(spd_first.voucher_type_id, a.voucher_type_id) AS [voucher_type],
        a.[invoice_type] AS [invoice_type],
        ISNULL(spd_first.voucher_type_id, a.voucher_type_id) AS [entry_from],
        a.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        a.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        a.username
    FROM [dbo].[Sales_invoice] a
    OUTER APPLY (
        SELECT TOP 1 spd.payment_type_id, spd.voucher_type_id
        FROM [dbo].[Sales_payment_detail] spd
        WHERE spd.voucher_no = a.voucher_no AND spd.company = a.company AND spd.branch = a.branch
        ORDER BY spd.id ASC
    ) spd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = spd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = a.client
    LEFT JOIN [dbo].[account_ledger] al_freight 
        ON al_freight.ledger_name = 'Freight' AND al_freight.company = a.company AND al_freight.branch = a.branch
    WHERE ISNULL(a.[freight_amt], 0) > 0

    UNION ALL

    -- ==============================================================================
    -- 1C. SALES INVOICE - ROUND OFF (Dr Customer/Round Off, Cr Round Off/Customer)
    -- ==============================================================================
    SELECT 
        a.company,
        a.branch,
        a.voucher_no,
        a.[date],
        a.[time],
        CASE 
            WHEN a.[rounding_off] > 0 THEN 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
            ELSE al_round.id
        END AS [ledger_name],
        CASE 
            WHEN a.[rounding_off] > 0 THEN al_round.id
            ELSE 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '5' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ABS(a.[rounding_off]), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(spd_first.voucher_type_id, a.voucher_type_id) AS [voucher_type],
        a.[invoice_type] AS [invoice_type],
        ISNULL(spd_first.voucher_type_id, a.voucher_type_id) AS [entry_from],
        a.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        a.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        a.username
    FROM [dbo].[Sales_invoice] a
    OUTER APPLY (
        SELECT TOP 1 spd.payment_type_id, spd.voucher_type_id
        FROM [dbo].[Sales_payment_detail] spd
        WHERE spd.voucher_no = a.voucher_no AND spd.company = a.company AND spd.branch = a.branch
        ORDER BY spd.id ASC
    ) spd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = spd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = a.client
    LEFT JOIN [dbo].[account_ledger] al_round 
        ON al_round.ledger_name = 'Round Off' AND al_round.company = a.company AND al_round.branch = a.branch
    WHERE ISNULL(a.[rounding_off], 0) <> 0

    UNION ALL

    SELECT 
        a.company,
        a.branch,
        a.voucher_no,
        a.[date],
        a.[time],
        CASE 
            WHEN a.[rounding_off] > 0 THEN al_round.id
            ELSE 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
        END AS [ledger_name],
        CASE 
            WHEN a.[rounding_off] > 0 THEN 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
            ELSE al_round.id
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '5' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ABS(a.[rounding_off]), 2) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(spd_first.voucher_type_id, a.voucher_type_id) AS [voucher_type],
        a.[invoice_type] AS [invoice_type],
        ISNULL(spd_first.voucher_type_id, a.voucher_type_id) AS [entry_from],
        a.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        a.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        a.username
    FROM [dbo].[Sales_invoice] a
    OUTER APPLY (
        SELECT TOP 1 spd.payment_type_id, spd.voucher_type_id
        FROM [dbo].[Sales_payment_detail] spd
        WHERE spd.voucher_no = a.voucher_no AND spd.company = a.company AND spd.branch = a.branch
        ORDER BY spd.id ASC
    ) spd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = spd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = a.client
    LEFT JOIN [dbo].[account_ledger] al_round 
        ON al_round.ledger_name = 'Round Off' AND al_round.company = a.company AND al_round.branch = a.branch
    WHERE ISNULL(a.[rounding_off], 0) <> 0

    UNION ALL

    -- ==============================================================================
    -- 3. SALES RETURN (CREDIT NOTE) - MAIN LEG (Dr Sales Return, Cr Customer/Payment)
    -- ==============================================================================
    SELECT 
        srpd.company,
        srpd.branch,
        srpd.voucher_no,
        sr.[date],
        sr.[time],
        al_sr.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '1' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(
            srpd.[amount] /
            (
                1 +
                (
                    ISNULL(srpd.[vat_cgst_percentage], 0) +
                    ISNULL(srpd.[sgst_percentage], 0) +
                    ISNULL(srpd.[igst_percentage], 0) +
                    ISNULL(srpd.[cess_percentage], 0)
                ) / 100.0
            ),
            2
        ) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(srpd.voucher_type_id, sr.voucher_type_id) AS [voucher_type],
        sr.[invoice_type] AS [invoice_type],
        ISNULL(srpd.voucher_type_id, sr.voucher_type_id) AS [entry_from],
        srpd.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        sr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        sr.username
    FROM [dbo].[Sales_Return_payment_detail] srpd
    INNER JOIN [dbo].[Sales_Return] sr 
        ON sr.voucher_no = srpd.voucher_no AND sr.company = srpd.company AND sr.branch = srpd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = srpd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = sr.client
    LEFT JOIN [dbo].[account_ledger] al_sr 
        ON al_sr.ledger_name = 'Sales Return' AND al_sr.company = srpd.company AND al_sr.branch = srpd.branch

    UNION ALL

    SELECT 
        srpd.company,
        srpd.branch,
        srpd.voucher_no,
        sr.[date],
        sr.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_sr.id AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '1' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(
            srpd.[amount] /
            (
                1 +
                (
                    ISNULL(srpd.[vat_cgst_percentage], 0) +
                    ISNULL(srpd.[sgst_percentage], 0) +
                    ISNULL(srpd.[igst_percentage], 0) +
                    ISNULL(srpd.[cess_percentage], 0)
                ) / 100.0
            ),
            2
        ) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(srpd.voucher_type_id, sr.voucher_type_id) AS [voucher_type],
        sr.[invoice_type] AS [invoice_type],
        ISNULL(srpd.voucher_type_id, sr.voucher_type_id) AS [entry_from],
        srpd.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        sr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        sr.username
    FROM [dbo].[Sales_Return_payment_detail] srpd
    INNER JOIN [dbo].[Sales_Return] sr 
        ON sr.voucher_no = srpd.voucher_no AND sr.company = srpd.company AND sr.branch = srpd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = srpd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = sr.client
    LEFT JOIN [dbo].[account_ledger] al_sr 
        ON al_sr.ledger_name = 'Sales Return' AND al_sr.company = srpd.company AND al_sr.branch = srpd.branch

    UNION ALL

    -- ==============================================================================
    -- 4. SALES RETURN (CREDIT NOTE) - TAX (Dr Output Tax, Cr Customer/Payment)
    -- ==============================================================================
    SELECT 
        srpd.company,
        srpd.branch,
        srpd.voucher_no,
        sr.[date],
        sr.[time],
        al_tax.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(
            srpd.[amount] -
            ROUND(
                srpd.[amount] /
                (
                    1 +
                    (
                        ISNULL(srpd.[vat_cgst_percentage], 0) +
                        ISNULL(srpd.[sgst_percentage], 0) +
                        ISNULL(srpd.[igst_percentage], 0) +
                        ISNULL(srpd.[cess_percentage], 0)
                    ) / 100.0
                ),
                2
            ),
            2
        ) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(srpd.voucher_type_id, sr.voucher_type_id) AS [voucher_type],
        sr.[invoice_type] AS [invoice_type],
        ISNULL(srpd.voucher_type_id, sr.voucher_type_id) AS [entry_from],
        srpd.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        sr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        sr.username
    FROM [dbo].[Sales_Return_payment_detail] srpd
    INNER JOIN [dbo].[Sales_Return] sr 
        ON sr.voucher_no = srpd.voucher_no AND sr.company = srpd.company AND sr.branch = srpd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = srpd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = sr.client
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON al_tax.ledger_name = 'Output Tax' AND al_tax.company = srpd.company AND al_tax.branch = srpd.branch
    WHERE (ISNULL(srpd.[vat_cgst_percentage], 0) + ISNULL(srpd.[sgst_percentage], 0) + ISNULL(srpd.[igst_percentage], 0) + ISNULL(srpd.[cess_percentage], 0)) > 0

    UNION ALL

    SELECT 
        srpd.company,
        srpd.branch,
        srpd.voucher_no,
        sr.[date],
        sr.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_tax.id AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(
            srpd.[amount] -
            ROUND(
                srpd.[amount] /
                (
                    1 +
                    (
                        ISNULL(srpd.[vat_cgst_percentage], 0) +
                        ISNULL(srpd.[sgst_percentage], 0) +
                        ISNULL(srpd.[igst_percentage], 0) +
                        ISNULL(srpd.[cess_percentage], 0)
                    ) / 100.0
                ),
                2
            ),
            2
        ) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(srpd.voucher_type_id, sr.voucher_type_id) AS [voucher_type],
        sr.[invoice_type] AS [invoice_type],
        ISNULL(srpd.voucher_type_id, sr.voucher_type_id) AS [entry_from],
        srpd.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        sr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        sr.username
    FROM [dbo].[Sales_Return_payment_detail] srpd
    INNER JOIN [dbo].[Sales_Return] sr 
        ON sr.voucher_no = srpd.voucher_no AND sr.company = srpd.company AND sr.branch = srpd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = srpd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = sr.client
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON al_tax.ledger_name = 'Output Tax' AND al_tax.company = srpd.company AND al_tax.branch = srpd.branch
    WHERE (ISNULL(srpd.[vat_cgst_percentage], 0) + ISNULL(srpd.[sgst_percentage], 0) + ISNULL(srpd.[igst_percentage], 0) + ISNULL(srpd.[cess_percentage], 0)) > 0

    UNION ALL

    -- ==============================================================================
    -- 3B. SALES RETURN - FREIGHT (Dr Freight, Cr Customer/Payment)
    -- ==============================================================================
    SELECT 
        sr.company,
        sr.branch,
        sr.voucher_no,
        sr.[date],
        sr.[time],
        al_freight.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '4' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(sr.[freight_amt], 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(srpd_first.voucher_type_id, sr.voucher_type_id) AS [voucher_type],
        sr.[invoice_type] AS [invoice_type],
        ISNULL(srpd_first.voucher_type_id, sr.voucher_type_id) AS [entry_from],
        sr.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        sr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        sr.username
    FROM [dbo].[Sales_Return] sr
    OUTER APPLY (
        SELECT TOP 1 srpd.payment_type_id, srpd.voucher_type_id
        FROM [dbo].[Sales_Return_payment_detail] srpd
        WHERE srpd.voucher_no = sr.voucher_no AND srpd.company = sr.company AND srpd.branch = sr.branch
        ORDER BY srpd.id ASC
    ) srpd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = srpd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = sr.client
    LEFT JOIN [dbo].[account_ledger] al_freight 
        ON al_freight.ledger_name = 'Freight' AND al_freight.company = sr.company AND al_freight.branch = sr.branch
    WHERE ISNULL(sr.[freight_amt], 0) > 0

    UNION ALL

    SELECT 
        sr.company,
        sr.branch,
        sr.voucher_no,
        sr.[date],
        sr.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_freight.id AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '4' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(sr.[freight_amt], 2) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(srpd_first.voucher_type_id, sr.voucher_type_id) AS [voucher_type],
        sr.[invoice_type] AS [invoice_type],
        ISNULL(srpd_first.voucher_type_id, sr.voucher_type_id) AS [entry_from],
        sr.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        sr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        sr.username
    FROM [dbo].[Sales_Return] sr
    OUTER APPLY (
        SELECT TOP 1 srpd.payment_type_id, srpd.voucher_type_id
        FROM [dbo].[Sales_Return_payment_detail] srpd
        WHERE srpd.voucher_no = sr.voucher_no AND srpd.company = sr.company AND srpd.branch = sr.branch
        ORDER BY srpd.id ASC
    ) srpd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = srpd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = sr.client
    LEFT JOIN [dbo].[account_ledger] al_freight 
        ON al_freight.ledger_name = 'Freight' AND al_freight.company = sr.company AND al_freight.branch = sr.branch
    WHERE ISNULL(sr.[freight_amt], 0) > 0

    UNION ALL

    -- ==============================================================================
    -- 3C. SALES RETURN - ROUND OFF
    -- ==============================================================================
    SELECT 
        sr.company,
        sr.branch,
        sr.voucher_no,
        sr.[date],
        sr.[time],
        CASE 
            WHEN sr.[rounding_off] > 0 THEN al_round.id
            ELSE 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
        END AS [ledger_name],
        CASE 
            WHEN sr.[rounding_off] > 0 THEN 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
            ELSE al_round.id
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '5' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ABS(sr.[rounding_off]), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(srpd_first.voucher_type_id, sr.voucher_type_id) AS [voucher_type],
        sr.[invoice_type] AS [invoice_type],
        ISNULL(srpd_first.voucher_type_id, sr.voucher_type_id) AS [entry_from],
        sr.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        sr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        sr.username
    FROM [dbo].[Sales_Return] sr
    OUTER APPLY (
        SELECT TOP 1 srpd.payment_type_id, srpd.voucher_type_id
        FROM [dbo].[Sales_Return_payment_detail] srpd
        WHERE srpd.voucher_no = sr.voucher_no AND srpd.company = sr.company AND srpd.branch = sr.branch
        ORDER BY srpd.id ASC
    ) srpd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = srpd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = sr.client
    LEFT JOIN [dbo].[account_ledger] al_round 
        ON al_round.ledger_name = 'Round Off' AND al_round.company = sr.company AND al_round.branch = sr.branch
    WHERE ISNULL(sr.[rounding_off], 0) <> 0

    UNION ALL

    SELECT 
        sr.company,
        sr.branch,
        sr.voucher_no,
        sr.[date],
        sr.[time],
        CASE 
            WHEN sr.[rounding_off] > 0 THEN 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
            ELSE al_round.id
        END AS [ledger_name],
        CASE 
            WHEN sr.[rounding_off] > 0 THEN al_round.id
            ELSE 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '5' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ABS(sr.[rounding_off]), 2) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(srpd_first.voucher_type_id, sr.voucher_type_id) AS [voucher_type],
        sr.[invoice_type] AS [invoice_type],
        ISNULL(srpd_first.voucher_type_id, sr.voucher_type_id) AS [entry_from],
        sr.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        sr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        sr.username
    FROM [dbo].[Sales_Return] sr
    OUTER APPLY (
        SELECT TOP 1 srpd.payment_type_id, srpd.voucher_type_id
        FROM [dbo].[Sales_Return_payment_detail] srpd
        WHERE srpd.voucher_no = sr.voucher_no AND srpd.company = sr.company AND srpd.branch = sr.branch
        ORDER BY srpd.id ASC
    ) srpd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = srpd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = sr.client
    LEFT JOIN [dbo].[account_ledger] al_round 
        ON al_round.ledger_name = 'Round Off' AND al_round.company = sr.company AND al_round.branch = sr.branch
    WHERE ISNULL(sr.[rounding_off], 0) <> 0

    UNION ALL

    -- ==============================================================================
    -- 5. PURCHASE INVOICE - MAIN LEG (Dr Purchase, Cr Supplier/Payment)
    -- ==============================================================================
    SELECT 
        ppd.company,
        ppd.branch,
        ppd.voucher_no,
        p.[date],
        p.[time],
        al_pur.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '1' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(
            ppd.[amount] /
            (
                1 +
                (
                    ISNULL(ppd.[vat_cgst_percentage], 0) +
                    ISNULL(ppd.[sgst_percentage], 0) +
                    ISNULL(ppd.[igst_percentage], 0) +
                    ISNULL(ppd.[cess_percentage], 0)
                ) / 100.0
            ),
            2
        ) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(ppd.voucher_type_id, p.voucher_type_id) AS [voucher_type],
        p.[invoice_type] AS [invoice_type],
        ISNULL(ppd.voucher_type_id, p.voucher_type_id) AS [entry_from],
        ppd.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        p.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        p.username
    FROM [dbo].[Purchase_payment_detail] ppd
    INNER JOIN [dbo].[purchase_invoice] p 
        ON p.voucher_no = ppd.voucher_no AND p.company = ppd.company AND p.branch = ppd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = ppd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = p.client
    LEFT JOIN [dbo].[account_ledger] al_pur 
        ON al_pur.ledger_name = 'Purchase' AND al_pur.company = ppd.company AND al_pur.branch = ppd.branch

    UNION ALL

    SELECT 
        ppd.company,
        ppd.branch,
        ppd.voucher_no,
        p.[date],
        p.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_pur.id AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '1' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(
            ppd.[amount] /
            (
                1 +
                (
                    ISNULL(ppd.[vat_cgst_percentage], 0) +
                    ISNULL(ppd.[sgst_percentage], 0) +
                    ISNULL(ppd.[igst_percentage], 0) +
                    ISNULL(ppd.[cess_percentage], 0)
                ) / 100.0
            ),
            2
        ) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(ppd.voucher_type_id, p.voucher_type_id) AS [voucher_type],
        p.[invoice_type] AS [invoice_type],
        ISNULL(ppd.voucher_type_id, p.voucher_type_id) AS [entry_from],
        ppd.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        p.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        p.username
    FROM [dbo].[Purchase_payment_detail] ppd
    INNER JOIN [dbo].[purchase_invoice] p 
        ON p.voucher_no = ppd.voucher_no AND p.company = ppd.company AND p.branch = ppd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = ppd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = p.client
    LEFT JOIN [dbo].[account_ledger] al_pur 
        ON al_pur.ledger_name = 'Purchase' AND al_pur.company = ppd.company AND al_pur.branch = ppd.branch

    UNION ALL

    -- ==============================================================================
    -- 6. PURCHASE INVOICE - TAX (Dr Input Tax, Cr Supplier/Payment)
    -- ==============================================================================
    SELECT 
        ppd.company,
        ppd.branch,
        ppd.voucher_no,
        p.[date],
        p.[time],
        al_tax.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(
            ppd.[amount] -
            ROUND(
                ppd.[amount] /
                (
                    1 +
                    (
                        ISNULL(ppd.[vat_cgst_percentage], 0) +
                        ISNULL(ppd.[sgst_percentage], 0) +
                        ISNULL(ppd.[igst_percentage], 0) +
                        ISNULL(ppd.[cess_percentage], 0)
                    ) / 100.0
                ),
                2
            ),
            2
        ) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(ppd.voucher_type_id, p.voucher_type_id) AS [voucher_type],
        p.[invoice_type] AS [invoice_type],
        ISNULL(ppd.voucher_type_id, p.voucher_type_id) AS [entry_from],
        ppd.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        p.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        p.username
    FROM [dbo].[Purchase_payment_detail] ppd
    INNER JOIN [dbo].[purchase_invoice] p 
        ON p.voucher_no = ppd.voucher_no AND p.company = ppd.company AND p.branch = ppd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = ppd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = p.client
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON al_tax.ledger_name = 'Input Tax' AND al_tax.company = ppd.company AND al_tax.branch = ppd.branch
    WHERE (ISNULL(ppd.[vat_cgst_percentage], 0) + ISNULL(ppd.[sgst_percentage], 0) + ISNULL(ppd.[igst_percentage], 0) + ISNULL(ppd.[cess_percentage], 0)) > 0

    UNION ALL

    SELECT 
        ppd.company,
        ppd.branch,
        ppd.voucher_no,
        p.[date],
        p.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_tax.id AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(
            ppd.[amount] -
            ROUND(
                ppd.[amount] /
                (
                    1 +
                    (
                        ISNULL(ppd.[vat_cgst_percentage], 0) +
                        ISNULL(ppd.[sgst_percentage], 0) +
                        ISNULL(ppd.[igst_percentage], 0) +
                        ISNULL(ppd.[cess_percentage], 0)
                    ) / 100.0
                ),
                2
            ),
            2
        ) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(ppd.voucher_type_id, p.voucher_type_id) AS [voucher_type],
        p.[invoice_type] AS [invoice_type],
        ISNULL(ppd.voucher_type_id, p.voucher_type_id) AS [entry_from],
        ppd.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        p.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        p.username
    FROM [dbo].[Purchase_payment_detail] ppd
    INNER JOIN [dbo].[purchase_invoice] p 
        ON p.voucher_no = ppd.voucher_no AND p.company = ppd.company AND p.branch = ppd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = ppd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = p.client
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON al_tax.ledger_name = 'Input Tax' AND al_tax.company = ppd.company AND al_tax.branch = ppd.branch
    WHERE (ISNULL(ppd.[vat_cgst_percentage], 0) + ISNULL(ppd.[sgst_percentage], 0) + ISNULL(ppd.[igst_percentage], 0) + ISNULL(ppd.[cess_percentage], 0)) > 0

    UNION ALL

    -- ==============================================================================
    -- 5B. PURCHASE INVOICE - FREIGHT (Dr Freight, Cr Supplier/Payment)
    -- ==============================================================================
    SELECT 
        p.company,
        p.branch,
        p.voucher_no,
        p.[date],
        p.[time],
        al_freight.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '4' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(p.[freight_amt], 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(ppd_first.voucher_type_id, p.voucher_type_id) AS [voucher_type],
        p.[invoice_type] AS [invoice_type],
        ISNULL(ppd_first.voucher_type_id, p.voucher_type_id) AS [entry_from],
        p.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        p.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        p.username
    FROM [dbo].[purchase_invoice] p
    OUTER APPLY (
        SELECT TOP 1 ppd.payment_type_id, ppd.voucher_type_id
        FROM [dbo].[Purchase_payment_detail] ppd
        WHERE ppd.voucher_no = p.voucher_no AND ppd.company = p.company AND ppd.branch = p.branch
        ORDER BY ppd.id ASC
    ) ppd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = ppd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = p.client
    LEFT JOIN [dbo].[account_ledger] al_freight 
        ON al_freight.ledger_name = 'Freight' AND al_freight.company = p.company AND al_freight.branch = p.branch
    WHERE ISNULL(p.[freight_amt], 0) > 0

    UNION ALL

    SELECT 
        p.company,
        p.branch,
        p.voucher_no,
        p.[date],
        p.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_freight.id AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '4' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(p.[freight_amt], 2) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(ppd_first.voucher_type_id, p.voucher_type_id) AS [voucher_type],
        p.[invoice_type] AS [invoice_type],
        ISNULL(ppd_first.voucher_type_id, p.voucher_type_id) AS [entry_from],
        p.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        p.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        p.username
    FROM [dbo].[purchase_invoice] p
    OUTER APPLY (
        SELECT TOP 1 ppd.payment_type_id, ppd.voucher_type_id
        FROM [dbo].[Purchase_payment_detail] ppd
        WHERE ppd.voucher_no = p.voucher_no AND ppd.company = p.company AND ppd.branch = p.branch
        ORDER BY ppd.id ASC
    ) ppd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = ppd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = p.client
    LEFT JOIN [dbo].[account_ledger] al_freight 
        ON al_freight.ledger_name = 'Freight' AND al_freight.company = p.company AND al_freight.branch = p.branch
    WHERE ISNULL(p.[freight_amt], 0) > 0

    UNION ALL

    -- ==============================================================================
    -- 5C. PURCHASE INVOICE - ROUND OFF
    -- ==============================================================================
    SELECT 
        p.company,
        p.branch,
        p.voucher_no,
        p.[date],
        p.[time],
        CASE 
            WHEN p.[rounding_off] > 0 THEN al_round.id
            ELSE 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
        END AS [ledger_name],
        CASE 
            WHEN p.[rounding_off] > 0 THEN 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
            ELSE al_round.id
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '5' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ABS(p.[rounding_off]), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(ppd_first.voucher_type_id, p.voucher_type_id) AS [voucher_type],
        p.[invoice_type] AS [invoice_type],
        ISNULL(ppd_first.voucher_type_id, p.voucher_type_id) AS [entry_from],
        p.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        p.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        p.username
    FROM [dbo].[purchase_invoice] p
    OUTER APPLY (
        SELECT TOP 1 ppd.payment_type_id, ppd.voucher_type_id
        FROM [dbo].[Purchase_payment_detail] ppd
        WHERE ppd.voucher_no = p.voucher_no AND ppd.company = p.company AND ppd.branch = p.branch
        ORDER BY ppd.id ASC
    ) ppd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = ppd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = p.client
    LEFT JOIN [dbo].[account_ledger] al_round 
        ON al_round.ledger_name = 'Round Off' AND al_round.company = p.company AND al_round.branch = p.branch
    WHERE ISNULL(p.[rounding_off], 0) <> 0

    UNION ALL

    SELECT 
        p.company,
        p.branch,
        p.voucher_no,
        p.[date],
        p.[time],
        CASE 
            WHEN p.[rounding_off] > 0 THEN 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
            ELSE al_round.id
        END AS [ledger_name],
        CASE 
            WHEN p.[rounding_off] > 0 THEN al_round.id
            ELSE 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '5' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ABS(p.[rounding_off]), 2) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(ppd_first.voucher_type_id, p.voucher_type_id) AS [voucher_type],
        p.[invoice_type] AS [invoice_type],
        ISNULL(ppd_first.voucher_type_id, p.voucher_type_id) AS [entry_from],
        p.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        p.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        p.username
    FROM [dbo].[purchase_invoice] p
    OUTER APPLY (
        SELECT TOP 1 ppd.payment_type_id, ppd.voucher_type_id
        FROM [dbo].[Purchase_payment_detail] ppd
        WHERE ppd.voucher_no = p.voucher_no AND ppd.company = p.company AND ppd.branch = p.branch
        ORDER BY ppd.id ASC
    ) ppd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = ppd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = p.client
    LEFT JOIN [dbo].[account_ledger] al_round 
        ON al_round.ledger_name = 'Round Off' AND al_round.company = p.company AND al_round.branch = p.branch
    WHERE ISNULL(p.[rounding_off], 0) <> 0

    UNION ALL

    -- ==============================================================================
    -- 7. PURCHASE RETURN (DEBIT NOTE) - MAIN LEG (Dr Supplier/Payment, Cr Purchase Return)
    -- ==============================================================================
    SELECT 
        prpd.company,
        prpd.branch,
        prpd.voucher_no,
        pr.[date],
        pr.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_pr.id AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '1' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(
            prpd.[amount] /
            (
                1 +
                (
                    ISNULL(prpd.[vat_cgst_percentage], 0) +
                    ISNULL(prpd.[sgst_percentage], 0) +
                    ISNULL(prpd.[igst_percentage], 0) +
                    ISNULL(prpd.[cess_percentage], 0)
                ) / 100.0
            ),
            2
        ) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(prpd.voucher_type_id, pr.voucher_type_id) AS [voucher_type],
        pr.[invoice_type] AS [invoice_type],
        ISNULL(prpd.voucher_type_id, pr.voucher_type_id) AS [entry_from],
        prpd.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        pr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        pr.username
    FROM [dbo].[Purchase_Return_payment_detail] prpd
    INNER JOIN [dbo].[purchase_return] pr 
        ON pr.voucher_no = prpd.voucher_no AND pr.company = prpd.company AND pr.branch = prpd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = prpd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = pr.client
    LEFT JOIN [dbo].[account_ledger] al_pr 
        ON al_pr.ledger_name = 'Purchase Return' AND al_pr.company = prpd.company AND al_pr.branch = prpd.branch

    UNION ALL

    SELECT 
        prpd.company,
        prpd.branch,
        prpd.voucher_no,
        pr.[date],
        pr.[time],
        al_pr.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '1' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(
            prpd.[amount] /
            (
                1 +
                (
                    ISNULL(prpd.[vat_cgst_percentage], 0) +
                    ISNULL(prpd.[sgst_percentage], 0) +
                    ISNULL(prpd.[igst_percentage], 0) +
                    ISNULL(prpd.[cess_percentage], 0)
                ) / 100.0
            ),
            2
        ) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(prpd.voucher_type_id, pr.voucher_type_id) AS [voucher_type],
        pr.[invoice_type] AS [invoice_type],
        ISNULL(prpd.voucher_type_id, pr.voucher_type_id) AS [entry_from],
        prpd.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        pr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        pr.username
    FROM [dbo].[Purchase_Return_payment_detail] prpd
    INNER JOIN [dbo].[purchase_return] pr 
        ON pr.voucher_no = prpd.voucher_no AND pr.company = prpd.company AND pr.branch = prpd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = prpd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = pr.client
    LEFT JOIN [dbo].[account_ledger] al_pr 
        ON al_pr.ledger_name = 'Purchase Return' AND al_pr.company = prpd.company AND al_pr.branch = prpd.branch

    UNION ALL

    -- ==============================================================================
    -- 8. PURCHASE RETURN (DEBIT NOTE) - TAX (Dr Supplier/Payment, Cr Output Tax)
    -- ==============================================================================
    SELECT 
        prpd.company,
        prpd.branch,
        prpd.voucher_no,
        pr.[date],
        pr.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_tax.id AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(
            prpd.[amount] -
            ROUND(
                prpd.[amount] /
                (
                    1 +
                    (
                        ISNULL(prpd.[vat_cgst_percentage], 0) +
                        ISNULL(prpd.[sgst_percentage], 0) +
                        ISNULL(prpd.[igst_percentage], 0) +
                        ISNULL(prpd.[cess_percentage], 0)
                    ) / 100.0
                ),
                2
            ),
            2
        ) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(prpd.voucher_type_id, pr.voucher_type_id) AS [voucher_type],
        pr.[invoice_type] AS [invoice_type],
        ISNULL(prpd.voucher_type_id, pr.voucher_type_id) AS [entry_from],
        prpd.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        pr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        pr.username
    FROM [dbo].[Purchase_Return_payment_detail] prpd
    INNER JOIN [dbo].[purchase_return] pr 
        ON pr.voucher_no = prpd.voucher_no AND pr.company = prpd.company AND pr.branch = prpd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = prpd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = pr.client
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON al_tax.ledger_name = 'Output Tax' AND al_tax.company = prpd.company AND al_tax.branch = prpd.branch
    WHERE (ISNULL(prpd.[vat_cgst_percentage], 0) + ISNULL(prpd.[sgst_percentage], 0) + ISNULL(prpd.[igst_percentage], 0) + ISNULL(prpd.[cess_percentage], 0)) > 0

    UNION ALL

    SELECT 
        prpd.company,
        prpd.branch,
        prpd.voucher_no,
        pr.[date],
        pr.[time],
        al_tax.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(
            prpd.[amount] -
            ROUND(
                prpd.[amount] /
                (
                    1 +
                    (
                        ISNULL(prpd.[vat_cgst_percentage], 0) +
                        ISNULL(prpd.[sgst_percentage], 0) +
                        ISNULL(prpd.[igst_percentage], 0) +
                        ISNULL(prpd.[cess_percentage], 0)
                    ) / 100.0
                ),
                2
            ),
            2
        ) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(prpd.voucher_type_id, pr.voucher_type_id) AS [voucher_type],
        pr.[invoice_type] AS [invoice_type],
        ISNULL(prpd.voucher_type_id, pr.voucher_type_id) AS [entry_from],
        prpd.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        pr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        pr.username
    FROM [dbo].[Purchase_Return_payment_detail] prpd
    INNER JOIN [dbo].[purchase_return] pr 
        ON pr.voucher_no = prpd.voucher_no AND pr.company = prpd.company AND pr.branch = prpd.branch
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = prpd.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = pr.client
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON al_tax.ledger_name = 'Output Tax' AND al_tax.company = prpd.company AND al_tax.branch = prpd.branch
    WHERE (ISNULL(prpd.[vat_cgst_percentage], 0) + ISNULL(prpd.[sgst_percentage], 0) + ISNULL(prpd.[igst_percentage], 0) + ISNULL(prpd.[cess_percentage], 0)) > 0

    UNION ALL

    -- ==============================================================================
    -- 7B. PURCHASE RETURN - FREIGHT (Dr Supplier/Payment, Cr Freight)
    -- ==============================================================================
    SELECT 
        pr.company,
        pr.branch,
        pr.voucher_no,
        pr.[date],
        pr.[time],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [ledger_name],
        al_freight.id AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '4' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(pr.[freight_amt], 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(prpd_first.voucher_type_id, pr.voucher_type_id) AS [voucher_type],
        pr.[invoice_type] AS [invoice_type],
        ISNULL(prpd_first.voucher_type_id, pr.voucher_type_id) AS [entry_from],
        pr.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        pr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        pr.username
    FROM [dbo].[purchase_return] pr
    OUTER APPLY (
        SELECT TOP 1 prpd.payment_type_id, prpd.voucher_type_id
        FROM [dbo].[Purchase_Return_payment_detail] prpd
        WHERE prpd.voucher_no = pr.voucher_no AND prpd.company = pr.company AND prpd.branch = pr.branch
        ORDER BY prpd.id ASC
    ) prpd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = prpd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = pr.client
    LEFT JOIN [dbo].[account_ledger] al_freight 
        ON al_freight.ledger_name = 'Freight' AND al_freight.company = pr.company AND al_freight.branch = pr.branch
    WHERE ISNULL(pr.[freight_amt], 0) > 0

    UNION ALL

    SELECT 
        pr.company,
        pr.branch,
        pr.voucher_no,
        pr.[date],
        pr.[time],
        al_freight.id AS [ledger_name],
        CASE 
            WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
            WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
            ELSE al_pt.id 
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '4' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(pr.[freight_amt], 2) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(prpd_first.voucher_type_id, pr.voucher_type_id) AS [voucher_type],
        pr.[invoice_type] AS [invoice_type],
        ISNULL(prpd_first.voucher_type_id, pr.voucher_type_id) AS [entry_from],
        pr.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        pr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        pr.username
    FROM [dbo].[purchase_return] pr
    OUTER APPLY (
        SELECT TOP 1 prpd.payment_type_id, prpd.voucher_type_id
        FROM [dbo].[Purchase_Return_payment_detail] prpd
        WHERE prpd.voucher_no = pr.voucher_no AND prpd.company = pr.company AND prpd.branch = pr.branch
        ORDER BY prpd.id ASC
    ) prpd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = prpd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = pr.client
    LEFT JOIN [dbo].[account_ledger] al_freight 
        ON al_freight.ledger_name = 'Freight' AND al_freight.company = pr.company AND al_freight.branch = pr.branch
    WHERE ISNULL(pr.[freight_amt], 0) > 0

    UNION ALL

    -- ==============================================================================
    -- 7C. PURCHASE RETURN - ROUND OFF
    -- ==============================================================================
    SELECT 
        pr.company,
        pr.branch,
        pr.voucher_no,
        pr.[date],
        pr.[time],
        CASE 
            WHEN pr.[rounding_off] < 0 THEN al_round.id
            ELSE 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
        END AS [ledger_name],
        CASE 
            WHEN pr.[rounding_off] < 0 THEN 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
            ELSE al_round.id
        END AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '5' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ABS(pr.[rounding_off]), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(prpd_first.voucher_type_id, pr.voucher_type_id) AS [voucher_type],
        pr.[invoice_type] AS [invoice_type],
        ISNULL(prpd_first.voucher_type_id, pr.voucher_type_id) AS [entry_from],
        pr.voucher_no AS [entry_from_no],
        'main' AS [ledgerType],
        pr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        pr.username
    FROM [dbo].[purchase_return] pr
    OUTER APPLY (
        SELECT TOP 1 prpd.payment_type_id, prpd.voucher_type_id
        FROM [dbo].[Purchase_Return_payment_detail] prpd
        WHERE prpd.voucher_no = pr.voucher_no AND prpd.company = pr.company AND prpd.branch = pr.branch
        ORDER BY prpd.id ASC
    ) prpd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = prpd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = pr.client
    LEFT JOIN [dbo].[account_ledger] al_round 
        ON al_round.ledger_name = 'Round Off' AND al_round.company = pr.company AND al_round.branch = pr.branch
    WHERE ISNULL(pr.[rounding_off], 0) <> 0

    UNION ALL

    SELECT 
        pr.company,
        pr.branch,
        pr.voucher_no,
        pr.[date],
        pr.[time],
        CASE 
            WHEN pr.[rounding_off] < 0 THEN 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
            ELSE al_round.id
        END AS [ledger_name],
        CASE 
            WHEN pr.[rounding_off] < 0 THEN al_round.id
            ELSE 
                CASE 
                    WHEN al_c.id IS NOT NULL AND al_c.ledger_name <> '' AND al_c.ledger_name <> 'Cash A/c' THEN al_c.id
                    WHEN pt.payment_type_name = 'Credit' THEN al_c.id 
                    ELSE al_pt.id 
                END
        END AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '5' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ABS(pr.[rounding_off]), 2) AS DECIMAL(18,2)) AS [credit_amount],
        ISNULL(prpd_first.voucher_type_id, pr.voucher_type_id) AS [voucher_type],
        pr.[invoice_type] AS [invoice_type],
        ISNULL(prpd_first.voucher_type_id, pr.voucher_type_id) AS [entry_from],
        pr.voucher_no AS [entry_from_no],
        'sub' AS [ledgerType],
        pr.financial_year,
        CAST('' AS NVARCHAR(200)) AS [narration],
        CAST('' AS NVARCHAR(200)) AS [notes],
        CAST('' AS NVARCHAR(250)) AS [referance_no],
        pr.username
    FROM [dbo].[purchase_return] pr
    OUTER APPLY (
        SELECT TOP 1 prpd.payment_type_id, prpd.voucher_type_id
        FROM [dbo].[Purchase_Return_payment_detail] prpd
        WHERE prpd.voucher_no = pr.voucher_no AND prpd.company = pr.company AND prpd.branch = pr.branch
        ORDER BY prpd.id ASC
    ) prpd_first
    LEFT JOIN [dbo].[payment_type] pt 
        ON pt.id = prpd_first.payment_type_id
    LEFT JOIN [dbo].[account_ledger] al_pt 
        ON al_pt.id = pt.ledger_name
    LEFT JOIN [dbo].[account_ledger] al_c 
        ON al_c.id = pr.client
    LEFT JOIN [dbo].[account_ledger] al_round 
        ON al_round.ledger_name = 'Round Off' AND al_round.company = pr.company AND al_round.branch = pr.branch
    WHERE ISNULL(pr.[rounding_off], 0) <> 0

    UNION ALL

    -- ==============================================================================
    -- 9. ACCOUNT VOUCHERS: RECEIPT VOUCHER
    -- ==============================================================================
    SELECT 
        r.company,
        r.branch,
        r.voucher_no,
        r.[date],
        r.[time],
        r.ledger_name,
        r.opposit_ledger_name,
        r.accountsMode,
        r.accountBatchNo,
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ISNULL(r.debit_amount, 0), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ISNULL(r.credit_amount, 0), 2) AS DECIMAL(18,2)) AS [credit_amount],
        r.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        r.entry_from,
        r.entry_from_no,
        r.ledgerType,
        r.financial_year,
        r.narration,
        r.notes,
        r.referance_no,
        r.username
    FROM [dbo].[receipt_voucher] r

    UNION ALL

    -- ==============================================================================
    -- 9A. RECEIPT VOUCHER - TAX (Dr Cash/Bank, Cr Output Tax)
    -- ==============================================================================
    SELECT 
        r.company,
        r.branch,
        r.voucher_no,
        r.[date],
        r.[time],
        r.opposit_ledger_name AS [ledger_name],
        al_tax.id AS [opposit_ledger_name],
        'Dr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ISNULL(r.vat_cgst_amount, 0), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        r.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        r.entry_from,
        r.entry_from_no,
        'main' AS [ledgerType],
        r.financial_year,
        r.narration,
        r.notes,
        r.referance_no,
        r.username
    FROM [dbo].[receipt_voucher] r
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON (al_tax.ledger_name = 'Output Tax' OR al_tax.ledger_name_ar = N'ضريبة المخرجات') 
        AND al_tax.company = r.company AND al_tax.branch = r.branch
    WHERE r.accountsMode = 'Cr' AND ISNULL(r.vat_cgst_amount, 0) > 0

    UNION ALL

    SELECT 
        r.company,
        r.branch,
        r.voucher_no,
        r.[date],
        r.[time],
        al_tax.id AS [ledger_name],
        r.opposit_ledger_name AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ISNULL(r.vat_cgst_amount, 0), 2) AS DECIMAL(18,2)) AS [credit_amount],
        r.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        r.entry_from,
        r.entry_from_no,
        'sub' AS [ledgerType],
        r.financial_year,
        r.narration,
        r.notes,
        r.referance_no,
        r.username
    FROM [dbo].[receipt_voucher] r
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON (al_tax.ledger_name = 'Output Tax' OR al_tax.ledger_name_ar = N'ضريبة المخرجات') 
        AND al_tax.company = r.company AND al_tax.branch = r.branch
    WHERE r.accountsMode = 'Cr' AND ISNULL(r.vat_cgst_amount, 0) > 0

    UNION ALL

    -- ==============================================================================
    -- 10. ACCOUNT VOUCHERS: PAYMENTS VOUCHER
    -- ==============================================================================
    SELECT 
        pv.company,
        pv.branch,
        pv.voucher_no,
        pv.[date],
        pv.[time],
        pv.ledger_name,
        pv.opposit_ledger_name,
        pv.accountsMode,
        pv.accountBatchNo,
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ISNULL(pv.debit_amount, 0), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ISNULL(pv.credit_amount, 0), 2) AS DECIMAL(18,2)) AS [credit_amount],
        pv.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        pv.entry_from,
        pv.entry_from_no,
        pv.ledgerType,
        pv.financial_year,
        pv.narration,
        pv.notes,
        pv.referance_no,
        pv.username
    FROM [dbo].[payments_voucher] pv

    UNION ALL

    -- ==============================================================================
    -- 10A. PAYMENTS / EXPENSES VOUCHER - TAX (Dr Input Tax, Cr Cash/Bank)
    -- ==============================================================================
    SELECT 
        pv.company,
        pv.branch,
        pv.voucher_no,
        pv.[date],
        pv.[time],
        al_tax.id AS [ledger_name],
        pv.opposit_ledger_name,
        'Dr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ISNULL(pv.vat_cgst_amount, 0), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(0 AS DECIMAL(18,2)) AS [credit_amount],
        pv.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        pv.entry_from,
        pv.entry_from_no,
        'main' AS [ledgerType],
        pv.financial_year,
        pv.narration,
        pv.notes,
        pv.referance_no,
        pv.username
    FROM [dbo].[payments_voucher] pv
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON (al_tax.ledger_name = 'Input Tax' OR al_tax.ledger_name_ar = N'ضريبة المدخلات') 
        AND al_tax.company = pv.company AND al_tax.branch = pv.branch
    WHERE pv.accountsMode = 'Dr' AND ISNULL(pv.vat_cgst_amount, 0) > 0

    UNION ALL

    SELECT 
        pv.company,
        pv.branch,
        pv.voucher_no,
        pv.[date],
        pv.[time],
        pv.opposit_ledger_name AS [ledger_name],
        al_tax.id AS [opposit_ledger_name],
        'Cr' AS [accountsMode],
        '2' AS [accountBatchNo],
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(0 AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ISNULL(pv.vat_cgst_amount, 0), 2) AS DECIMAL(18,2)) AS [credit_amount],
        pv.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        pv.entry_from,
        pv.entry_from_no,
        'sub' AS [ledgerType],
        pv.financial_year,
        pv.narration,
        pv.notes,
        pv.referance_no,
        pv.username
    FROM [dbo].[payments_voucher] pv
    LEFT JOIN [dbo].[account_ledger] al_tax 
        ON (al_tax.ledger_name = 'Input Tax' OR al_tax.ledger_name_ar = N'ضريبة المدخلات') 
        AND al_tax.company = pv.company AND al_tax.branch = pv.branch
    WHERE pv.accountsMode = 'Dr' AND ISNULL(pv.vat_cgst_amount, 0) > 0

    UNION ALL

    -- ==============================================================================
    -- 11. ACCOUNT VOUCHERS: CONTRA VOUCHER
    -- ==============================================================================
    SELECT 
        cv.company,
        cv.branch,
        cv.voucher_no,
        cv.[date],
        cv.[time],
        cv.ledger_name,
        cv.opposit_ledger_name,
        cv.accountsMode,
        cv.accountBatchNo,
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ISNULL(cv.debit_amount, 0), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ISNULL(cv.credit_amount, 0), 2) AS DECIMAL(18,2)) AS [credit_amount],
        cv.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        cv.entry_from,
        cv.entry_from_no,
        cv.ledgerType,
        cv.financial_year,
        cv.narration,
        cv.notes,
        cv.referance_no,
        cv.username
    FROM [dbo].[contra_voucher] cv

    UNION ALL

    -- ==============================================================================
    -- 12. ACCOUNT VOUCHERS: JOURNAL VOUCHER
    -- ==============================================================================
    SELECT 
        jv.company,
        jv.branch,
        jv.voucher_no,
        jv.[date],
        jv.[time],
        jv.ledger_name,
        jv.opposit_ledger_name,
        jv.accountsMode,
        jv.accountBatchNo,
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ISNULL(jv.debit_amount, 0), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ISNULL(jv.credit_amount, 0), 2) AS DECIMAL(18,2)) AS [credit_amount],
        jv.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        jv.entry_from,
        jv.entry_from_no,
        jv.ledgerType,
        jv.financial_year,
        jv.narration,
        jv.notes,
        jv.referance_no,
        jv.username
    FROM [dbo].[journal_voucher] jv

    UNION ALL

    -- ==============================================================================
    -- 13. OPENING BALANCES (from openingBalance_entry)
    -- ==============================================================================
    SELECT 
        je.company,
        je.branch,
        ISNULL(je.entry_from_no, '') AS [voucher_no],
        je.[date],
        je.[time],
        je.ledger_name,
        je.opposit_ledger_name,
        je.accountsMode,
        '1' AS [accountBatchNo],
        CAST(ROUND(ISNULL(je.opening_balance, 0), 2) AS DECIMAL(18, 2)) AS [opening_balance],
        0 AS [debit_amount],
        0 AS [credit_amount],
        je.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        je.entry_from,
        je.entry_from_no,
        je.ledgerType,
        je.financial_year,
        je.narration,
        je.notes,
        je.referance_no,
        je.username
    FROM [dbo].[openingBalance_entry] je
    WHERE je.ledgerType = 'openingBalance'

    UNION ALL

    -- ==============================================================================
    -- 14. FINANCIAL YEAR CLOSING VOUCHER
    -- ==============================================================================
    SELECT 
        fyc.company,
        fyc.branch,
        fyc.voucher_no,
        fyc.[date],
        fyc.[time],
        fyc.ledger_name,
        fyc.opposit_ledger_name,
        fyc.accountsMode,
        fyc.accountBatchNo,
        CAST(0 AS DECIMAL(18,2)) AS [opening_balance],
        CAST(ROUND(ISNULL(fyc.debit_amount, 0), 2) AS DECIMAL(18,2)) AS [debit_amount],
        CAST(ROUND(ISNULL(fyc.credit_amount, 0), 2) AS DECIMAL(18,2)) AS [credit_amount],
        fyc.voucher_type,
        CAST(NULL AS INT) AS [invoice_type],
        fyc.entry_from,
        fyc.entry_from_no,
        fyc.ledgerType,
        fyc.financial_year,
        fyc.narration,
        fyc.notes,
        fyc.referance_no,
        fyc.username
    FROM [dbo].[financial_year_closing_voucher] fyc
) q;
"
        ' The whole definition goes out as a single command, because a view definition cannot
        ' share a batch with other statements.
        obj_new.CommandText = strSQL
        ' Each posting the view builds itself comes as a pair: a Dr row marked main and a Cr row
        ' marked sub, with equal amounts and the ledger and opposite ledger swapped. Batch 1
        ' carries the net amount, 2 tax, 4 freight and 5 round off. Tax rows appear only when the
        ' rates sum above zero, freight rows only when freight is positive, and round-off rows
        ' only when it is nonzero, using its absolute value, with its sign deciding which side
        ' gets Round Off. The party is the client ledger unless that is missing, empty or Cash
        ' A/c, then the client on a Credit type, else that type's ledger.
        Try
            ' Any exception is discarded here: a syntax error, a table or column the definition
            ' names that does not exist, or a lost connection. The method returns normally either
            ' way. The view keeps its previous definition, or stays absent if it was never
            ' created, and callers cannot tell from this method which happened.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

End Class
