' Creates or updates five SQL Server reporting views: client details, company and branch details,
' a day book of payments, a double-entry journal listing, and a per-voucher journal summary. Three
' of the methods check INFORMATION_SCHEMA.COLUMNS and issue CREATE only when no columns are found,
' so once those views exist a change to their SQL here never reaches that database. The other two
' look the view up in sys.views and switch between CREATE and ALTER, so their definition is
' re-applied on every call. All five share the strSQL field and the obj_new command: each one sets
' CommandText immediately before executing it, and every failure from ExecuteNonQuery is caught
' and discarded, so callers get no signal that a view was not built.
Imports System.Data.SqlClient
Partial Public Class UpdateClass6_create_table




    ''' <summary>
    ''' Builds client_details_view, one row per account ledger with its country, state and city
    ''' names and its account group names, but only when no object of that name has any columns yet.
    ''' </summary>
    Public Sub client_details_view()
        ' INFORMATION_SCHEMA.COLUMNS returns one row per column of any table or view with this
        ' name, so a single returned row counts as "already exists" and the CREATE below is
        ' skipped.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'client_details_view'")

        ' The empty branch is the existing-view case: nothing is altered, so edits to the SELECT
        ' below only apply to databases where the view is absent.
        If obj.dt.Rows.Count > 0 Then

        Else
            ' The three LEFT OUTER JOINs keep ledgers that have no matching country, state or
            ' city, leaving those name columns NULL. The final INNER JOIN to account_group drops
            ' every ledger whose parent_group has no matching group row. The unqualified
            ' account_group_name columns resolve to that group table F.
            strSQL = "
CREATE VIEW [dbo].[client_details_view]
                    AS
SELECT        A.Id, A.company, A.branch, A.ledger_name, A.ledger_name_ar, A.alias, A.parent_group,[account_group_name]   ,[account_group_name_ar], A.tax_no, A.cr_no, A.license_no, A.Lan_no, A.Mob_no, C.country, C.country_ar, D.stateName, D.stateName_ar, E.cityName, E.cityName_ar, 
                         A.district, A.district_ar, A.StreetName, A.StreetName_ar, A.Additional_StreetName, A.Additional_StreetName_ar, A.building_no, A.PlotIdentification, A.pincode, A.email, A.back_ac_number, A.bank_ac_holder_name, A.bank_name, 
                         A.ibanNumber, A.bank_branch, A.recordType, A.username, A.editeddate, A.date, A.status
FROM            account_ledger AS A LEFT OUTER JOIN
                         CountryMaster AS C ON A.country = C.ID LEFT OUTER JOIN
                         stateMaster AS D ON A.state = D.ID LEFT OUTER JOIN
                         cityMaster AS E ON A.cityName = E.ID
						 inner JOIN
                         [account_group] AS F ON f.id = A.parent_group
                         "
            ' obj_new is shared by every method in this class, so CommandText must be reassigned
            ' from strSQL right before each execution, or the previous method's statement would
            ' run again.
            obj_new.CommandText = strSQL
            ' Any exception, such as a missing column or a name collision with another object, is
            ' swallowed. The method still returns normally and the view stays absent.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds Company_details_view with one row per branch, joined to its company. Id is the
    ''' company id and BranchId is the branch id, so a company with branches 5 and 6 yields two rows
    ''' that both carry that company's Id.
    ''' </summary>
    Public Sub Company_details_view()
        ' Uses the same column-count existence test as client_details_view, so an existing view is
        ' never redefined here.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Company_details_view'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' The INNER JOIN to company_profile drops branches whose company_name matches no
            ' company id, while the location joins are outer and may yield NULL names. tax_no and
            ' logo come from the company row, and every other identifier comes from the branch
            ' row.
            strSQL = "
CREATE VIEW [dbo].[Company_details_view]
                    AS
SELECT        b.id as Id, B.company_name_EN, B.company_name_AR, A.Id as BranchId, A.branch_name_EN, A.branch_name_AR, A.General_EN, A.General_AR, 
          C.country, C.country_ar, D.stateName, D.stateName_ar, E.cityName, E.cityName_ar, 
a.[district]  ,a.[district_ar], A.StreetName,A.StreetName_ar, A.Additional_StreetName ,a.[Additional_StreetName_ar],

 B.tax_no, A.CR_no, A.license_no, A.Lan_no, A.Mob_no, 
               A.building_no, A.PlotIdentification, A.pincode, A.email, b.logo
                        
FROM            branch_profile AS A INNER JOIN
                         company_profile AS B ON A.company_name = b.id LEFT OUTER JOIN
                         CountryMaster AS C ON A.country = C.ID LEFT OUTER JOIN
                         stateMaster AS D ON A.state = D.ID LEFT OUTER JOIN
                         cityMaster AS E ON A.cityName = E.ID
                         "
            ' CommandText is overwritten on the shared command before execution, in the same way
            ' as the other methods.
            obj_new.CommandText = strSQL
            ' Failures are discarded here just as in the other methods.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Defines day_book, a single list of money movements that unions payment detail rows of sales
    ''' invoices, credit notes, purchase invoices and debit notes with receipt, payment and expense
    ''' vouchers. Each source carries a fixed ordernumber of 1, 2, 5, 6, 7, 8 or 9 that a caller can
    ''' sort or group by.
    ''' </summary>
    Public Sub day_book()
        ' This is called before the existence query and the DDL. Only the two methods that choose
        ' between CREATE and ALTER call it.
        InitializeConnection()
        ' The default is CREATE, which is used whenever the lookup below finds no view.
        Dim actionSQL As String = "CREATE"
        ' sys.views lists only views, so a table that happens to be named day_book would not count
        ' as existing. The CREATE would then fail and be silently ignored.
        obj.gettable("SELECT * FROM sys.views WHERE name = 'day_book'")
        ' The null guard on obj.dt means an empty or missing result also falls back to CREATE. Any
        ' returned row switches the statement to ALTER so the definition is replaced in place.
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
            actionSQL = "ALTER"
        End If

        ' A UNION ALL takes its column names from the first SELECT, so the later aliases Expr1,
        ' Expr2 and Expr3 are ignored. All seven branches must keep the same 16 columns in the
        ' same order. In the receipt, payment and expense branches, the payment_type_id and
        ' payment_type_name slots are filled with the ledger's id and names. Payments and expenses
        ' both read payments_voucher and are told apart only by voucher_type_master.voucher_name.
        ' Each INNER JOIN to user_master drops rows whose username matches no userID.
        ' account_group_name may be NULL because the ledger and group joins are outer. A sales
        ' invoice paid with two payment types gives two rows with ordernumber 1 and the same
        ' voucher_no.
        strSQL = "
" & actionSQL & " VIEW [dbo].[day_book]
                    AS

SELECT     a.company, a.branch, a.voucher_no, c.[date] ,[time] , d.[userID],d.[username],'Sales Invoice' AS vouchertypeEn, N'فاتورة المبيعات' AS vouchertypeAr, [payment_type_id], [payment_type_name] ,[payment_type_name_ar]    ,[amount] ,1 as ordernumber,[account_group_name], c.[financial_year]  
FROM [Sales_payment_detail]A inner join [payment_type]B on a.[payment_type_id]=b.id inner join sales_invoice C on a.voucher_no=c.voucher_no inner join user_master D on c.username=d.userID
left outer join
  account_ledger AS K ON k.id = b.[ledger_name]
left outer  join account_group L on l.id=k.[parent_group]
    UNION ALL
SELECT       a.company, a.branch, a.voucher_no, c.[date] ,[time] ,d.[userID],d.[username],'Credit Note' AS Expr1, N'مرتجع مبيعات' AS Expr2, [payment_type_id], [payment_type_name] ,[payment_type_name_ar]      ,[amount],2  as ordernumber ,[account_group_name], c.[financial_year] FROM [Sales_Return_payment_detail]A inner join [payment_type]B on a.[payment_type_id]=b.id inner join sales_return C on a.voucher_no=c.voucher_no inner join user_master D on c.username=d.userID
left outer join
  account_ledger AS K ON k.id = b.[ledger_name]
left outer  join account_group L on l.id=k.[parent_group]
    UNION ALL
SELECT       a.company, a.branch, a.voucher_no, c.[date] ,[time] ,d.[userID],d.[username], 'Purchase Invoice' AS Expr1, N'فاتورة المشتريات' AS Expr2, [payment_type_id],  [payment_type_name] ,[payment_type_name_ar]      ,[amount],5  as ordernumber ,[account_group_name], c.[financial_year] FROM [Purchase_payment_detail]A inner join [payment_type]B on a.[payment_type_id]=b.id inner join purchase_invoice C on a.voucher_no=c.voucher_no inner join user_master D on c.username=d.userID
  left outer join
  account_ledger AS K ON k.id = b.[ledger_name]
left outer  join account_group L on l.id=k.[parent_group]
  UNION ALL
SELECT      a.company, a.branch, a.voucher_no, c.[date] ,[time] ,d.[userID],d.[username],'Debit Note' AS Expr1, N'مرتجع المشتريات' AS Expr2,  [payment_type_id],[payment_type_name] ,[payment_type_name_ar]      ,[amount],6  as ordernumber ,[account_group_name], c.[financial_year] FROM [Purchase_Return_payment_detail]A inner join [payment_type]B on a.[payment_type_id]=b.id inner join purchase_return C on a.voucher_no=c.voucher_no inner join user_master D on c.username=d.userID
 left outer join
  account_ledger AS K ON k.id = b.[ledger_name]
left outer  join account_group L on l.id=k.[parent_group]
 UNION ALL

                      SELECT        a.company, a.branch, a.voucher_no, a.date, a.time ,d.[userID],D.[username],'Receipt' AS Expr2, N'سند قبض' AS Expr3,
					     c.id,  c.[ledger_name] ,c.[ledger_name_ar],
					  a.debit_amount AS amount,7  as ordernumber,[account_group_name], a.[financial_year]
                                                
                          FROM            receipt_voucher AS a INNER JOIN
                                                   account_ledger AS c ON a.ledger_name = c.Id 
                                                    inner join user_master D on a.username=d.userID 
                                                 INNER JOIN  voucher_type_master AS e ON a.entry_from = e.Id
                                                          left outer  join account_group L on l.id=c.[parent_group]
												 
                          WHERE        (a.debit_amount > 0) AND (e.voucher_name = 'Receipt')
						      UNION ALL
						                    SELECT        a.company, a.branch, a.voucher_no, a.date, a.time ,d.[userID],d.[username], 'Payment' AS Expr2, N'سند صرف' AS Expr3,
					       c.id, c.[ledger_name] ,c.[ledger_name_ar],
					  a.credit_amount AS amount,8  as ordernumber,[account_group_name], a.[financial_year]
                                                
                          FROM            payments_voucher AS a INNER JOIN
                                                   account_ledger AS c ON a.ledger_name = c.Id 
												       inner join user_master D on a.username=d.userID 
												   INNER JOIN
                                                  
                                                   voucher_type_master AS e ON a.entry_from = e.Id
                                                            left outer  join account_group L on l.id=c.[parent_group]
                           WHERE        (a.credit_amount > 0) AND (e.voucher_name = 'Payment')
						       UNION ALL
						                    SELECT        a.company, a.branch, a.voucher_no, a.date, a.time ,d.[userID],d.[username], 'Expenses' AS Expr2, N'نفقات' AS Expr3,
					     c.id,   c.[ledger_name] ,c.[ledger_name_ar],
					  a.credit_amount AS amount,9  as ordernumber,[account_group_name], a.[financial_year]
                                                
                          FROM            payments_voucher AS a INNER JOIN
                                                   account_ledger AS c ON a.ledger_name = c.Id 
												       inner join user_master D on a.username=d.userID 
												   INNER JOIN
                                                  
                                                   voucher_type_master AS e ON a.entry_from = e.Id
                                                            left outer  join account_group L on l.id=c.[parent_group]
                          WHERE        (a.credit_amount > 0) AND (e.voucher_name = 'Expenses')
                         "
        ' The full CREATE or ALTER text replaces whatever CommandText the shared command held
        ' before.
        obj_new.CommandText = strSQL
        ' If ALTER fails, the previous definition stays in place. If CREATE fails, no view exists.
        ' Neither outcome is reported.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Defines journal_entry_master_view, which expands each sales invoice, purchase invoice, sales
    ''' return and purchase return into paired Dr/Cr legs. It adds cash settlement legs for fully
    ''' paid documents, passes through journal_entry rows of the other voucher types, and adds
    ''' opening balance rows against the cash ledger.
    ''' </summary>
    Public Sub journal_entry_master_view()
        InitializeConnection()
        Dim actionSQL As String = "CREATE"
        ' Looks up sys.views in the same way as day_book: a row found means ALTER, otherwise
        ' CREATE.
        obj.gettable("SELECT * FROM sys.views WHERE name = 'journal_entry_master_view'")
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
            actionSQL = "ALTER"
        End If

        strSQL = "
" & actionSQL & " VIEW [dbo].[journal_entry_master_view]
AS
SELECT 
    q.[company], 
    q.[branch], 
    q.[voucher_no], 
    q.[date], 
    q.[time], 
    q.[ledger_id], 
    q.[opposit_ledger_id], 
    q.[mode], 
    q.[accountBatchNo], 
    q.[opening_balance], 
    q.[debit_amount], 
    q.[credit_amount], 
    q.[voucher_type], 
    q.[entry_from], 
    q.[entry_from_no], 
    q.[ledgerType], 
    q.[financial_year], 
    q.[invoice_type], 
    q.[username], 
    q.[narration], 
    q.[notes], 
    q.[referance_no]
FROM
(
-- ==============================================================================
-- 1. SALES INVOICE (Main Leg: Dr Customer, Cr Sales)
-- ==============================================================================
SELECT 
    si.[company] AS company, 
    si.[branch] AS branch, 
    si.[voucher_no] AS voucher_no, 
    si.[date] AS date, 
    si.[time] AS time, 
    si.client AS ledger_id, 
    al.Id AS opposit_ledger_id, 
    'Dr' AS mode, 
    '1' AS [accountBatchNo], 
    '0' AS [opening_balance], 
    si.net_amt AS [debit_amount], 
    0 AS [credit_amount], 
    '2' AS [voucher_type], 
    2 AS [entry_from], 
    si.voucher_no AS [entry_from_no], 
    'main' AS [ledgerType], 
    si.[financial_year] AS [financial_year], 
    si.[invoice_type] AS [invoice_type], 
    si.[username] AS [username], 
    '' AS [narration], 
    '' AS [notes], 
    '' AS [referance_no]
FROM [Sales_invoice] AS si
INNER JOIN [account_ledger] AS al 
    ON al.[company] = si.[company] 
    AND (al.[ledger_name] IN ('Sales', 'Sales A/c') OR al.[ledger_name_ar] = N'المبيعات')

UNION ALL

-- 1B. SALES INVOICE (Sub Leg: Dr Customer, Cr Sales)
SELECT 
    si.[company], si.[branch], si.[voucher_no], si.[date], si.[time], 
    al.Id, 
    si.client, 
    'Cr', '1', '0', 
    0, si.net_amt, 
    '2', 2, si.voucher_no, 'sub', si.[financial_year], si.[invoice_type] AS [invoice_type], si.[username] AS [username], '', '', ''
FROM [Sales_invoice] AS si
INNER JOIN [account_ledger] AS al 
    ON al.[company] = si.[company] 
    AND (al.[ledger_name] IN ('Sales', 'Sales A/c') OR al.[ledger_name_ar] = N'المبيعات')

UNION ALL

-- ==============================================================================
-- 2. SALES INVOICE - CASH RECEIPT (Dr Cash, Cr Customer)
-- ==============================================================================
SELECT 
    si.[company], si.[branch], '', si.[date], si.[time], 
    al.Id, 
    si.client, 
    'Dr', '1', '0', 
    si.[net_amt], 0, 
    '8', 2, si.voucher_no, 'main', si.[financial_year], si.[invoice_type] AS [invoice_type], si.[username] AS [username], '', '', ''
FROM [Sales_invoice] AS si
INNER JOIN [account_ledger] AS al 
    ON al.[company] = si.[company] 
    AND (al.[ledger_name] IN ('Cash A/c', 'Cash') OR al.[ledger_name_ar] IN (N'حساب نقدي', N'النقدية'))
WHERE si.[Bal_amt] <= 0 AND si.client <> al.Id

UNION ALL

SELECT 
    si.[company], si.[branch], '', si.[date], si.[time], 
    si.client, 
    al.Id, 
    'Cr', '1', '0', 
    0, si.[net_amt], 
    '8', 2, si.voucher_no, 'sub', si.[financial_year], si.[invoice_type] AS [invoice_type], si.[username] AS [username], '', '', ''
FROM [Sales_invoice] AS si
INNER JOIN [account_ledger] AS al 
    ON al.[company] = si.[company] 
    AND (al.[ledger_name] IN ('Cash A/c', 'Cash') OR al.[ledger_name_ar] IN (N'حساب نقدي', N'النقدية'))
WHERE si.[Bal_amt] <= 0 AND si.client <> al.Id

UNION ALL

-- ==============================================================================
-- 3. PURCHASE INVOICE (Main Leg: Dr Purchase, Cr Supplier)
-- ==============================================================================
SELECT 
    pi.[company], pi.[branch], pi.[voucher_no], pi.[date], pi.[time], 
    al.Id, 
    pi.client, 
    'Dr', '1', '0', 
    pi.[net_amt], 0, 
    '1', 1, pi.voucher_no, 'main', pi.[financial_year], pi.[invoice_type] AS [invoice_type], pi.[username] AS [username], '', '', ''
FROM [purchase_invoice] AS pi
INNER JOIN [account_ledger] AS al 
    ON al.[company] = pi.[company] 
    AND (al.[ledger_name] IN ('Purchase', 'Purchase A/c') OR al.[ledger_name_ar] = N'المشتريات')

UNION ALL

-- 3B. PURCHASE INVOICE (Sub Leg: Dr Purchase, Cr Supplier)
SELECT 
    pi.[company], pi.[branch], pi.[voucher_no], pi.[date], pi.[time], 
    pi.client, 
    al.Id, 
    'Cr', '1', '0', 
    0, pi.[net_amt], 
    '1', 1, pi.voucher_no, 'sub', pi.[financial_year], pi.[invoice_type] AS [invoice_type], pi.[username] AS [username], '', '', ''
FROM [purchase_invoice] AS pi
INNER JOIN [account_ledger] AS al 
    ON al.[company] = pi.[company] 
    AND (al.[ledger_name] IN ('Purchase', 'Purchase A/c') OR al.[ledger_name_ar] = N'المشتريات')

UNION ALL

-- ==============================================================================
-- 4. PURCHASE INVOICE - CASH PAYMENT (Dr Supplier, Cr Cash)
-- ==============================================================================
SELECT 
    pi.[company], pi.[branch], '', pi.[date], pi.[time], 
    pi.client, 
    al.Id, 
    'Dr', '1', '0', 
    pi.[net_amt], 0, 
    '7', 1, pi.voucher_no, 'main', pi.[financial_year], pi.[invoice_type] AS [invoice_type], pi.[username] AS [username], '', '', ''
FROM [purchase_invoice] AS pi
INNER JOIN [account_ledger] AS al 
    ON al.[company] = pi.[company] 
    AND (al.[ledger_name] IN ('Cash A/c', 'Cash') OR al.[ledger_name_ar] IN (N'حساب نقدي', N'النقدية'))
WHERE pi.[Bal_amt] <= 0 AND pi.client <> al.Id

UNION ALL

SELECT 
    pi.[company], pi.[branch], '', pi.[date], pi.[time], 
    al.Id, 
    pi.client, 
    'Cr', '1', '0', 
    0, pi.[net_amt], 
    '7', 1, pi.voucher_no, 'sub', pi.[financial_year], pi.[invoice_type] AS [invoice_type], pi.[username] AS [username], '', '', ''
FROM [purchase_invoice] AS pi
INNER JOIN [account_ledger] AS al 
    ON al.[company] = pi.[company] 
    AND (al.[ledger_name] IN ('Cash A/c', 'Cash') OR al.[ledger_name_ar] IN (N'حساب نقدي', N'النقدية'))
WHERE pi.[Bal_amt] <= 0 AND pi.client <> al.Id

UNION ALL

-- ==============================================================================
-- 5. SALES RETURN (Main Leg: Dr Sales Return, Cr Customer)
-- ==============================================================================
SELECT 
    sr.[company], sr.[branch], sr.[voucher_no], sr.[date], sr.[time], 
    al.Id, 
    sr.client, 
    'Dr', '1', '0', 
    sr.[net_amt], 0, 
    '3', 3, sr.voucher_no, 'main', sr.[financial_year], sr.[invoice_type] AS [invoice_type], sr.[username] AS [username], '', '', ''
FROM [Sales_Return] AS sr
INNER JOIN [account_ledger] AS al 
    ON al.[company] = sr.[company] 
    AND (al.[ledger_name] IN ('Sales Return', 'Sales Return A/c') OR al.[ledger_name_ar] IN (N'مرتجع مبيعات', N'مرتجع المبيعات'))

UNION ALL

-- 5B. SALES RETURN (Sub Leg: Dr Sales Return, Cr Customer)
SELECT 
    sr.[company], sr.[branch], sr.[voucher_no], sr.[date], sr.[time], 
    sr.client, 
    al.Id, 
    'Cr', '1', '0', 
    0, sr.[net_amt], 
    '3', 3, sr.voucher_no, 'sub', sr.[financial_year], sr.[invoice_type] AS [invoice_type], sr.[username] AS [username], '', '', ''
FROM [Sales_Return] AS sr
INNER JOIN [account_ledger] AS al 
    ON al.[company] = sr.[company] 
    AND (al.[ledger_name] IN ('Sales Return', 'Sales Return A/c') OR al.[ledger_name_ar] IN (N'مرتجع مبيعات', N'مرتجع المبيعات'))

UNION ALL

-- ==============================================================================
-- 6. SALES RETURN - CASH REFUND (Dr Customer, Cr Cash)
-- ==============================================================================
SELECT 
    sr.[company], sr.[branch], '', sr.[date], sr.[time], 
    sr.client, 
    al.Id, 
    'Dr', '1', '0', 
    sr.[net_amt], 0, 
    '7', 3, sr.voucher_no, 'main', sr.[financial_year], sr.[invoice_type] AS [invoice_type], sr.[username] AS [username], '', '', ''
FROM [Sales_Return] AS sr
INNER JOIN [account_ledger] AS al 
    ON al.[company] = sr.[company] 
    AND (al.[ledger_name] IN ('Cash A/c', 'Cash') OR al.[ledger_name_ar] IN (N'حساب نقدي', N'النقدية'))
WHERE sr.[Bal_amt] <= 0 AND sr.client <> al.Id

UNION ALL

SELECT 
    sr.[company], sr.[branch], '', sr.[date], sr.[time], 
    al.Id, 
    sr.client, 
    'Cr', '1', '0', 
    0, sr.[net_amt], 
    '7', 3, sr.voucher_no, 'sub', sr.[financial_year], sr.[invoice_type] AS [invoice_type], sr.[username] AS [username], '', '', ''
FROM [Sales_Return] AS sr
INNER JOIN [account_ledger] AS al 
    ON al.[company] = sr.[company] 
    AND (al.[ledger_name] IN ('Cash A/c', 'Cash') OR al.[ledger_name_ar] IN (N'حساب نقدي', N'النقدية'))
WHERE sr.[Bal_amt] <= 0 AND sr.client <> al.Id

UNION ALL

-- ==============================================================================
-- 7. PURCHASE RETURN (Main Leg: Dr Supplier, Cr Purchase Return)
-- ==============================================================================
SELECT 
    pr.[company], pr.[branch], pr.[voucher_no], pr.[date], pr.[time], 
    pr.client, 
    al.Id, 
    'Dr', '1', '0', 
    ISNULL(pr.[net_amt], pr.[sub_total]), 0, 
    '4', 4, pr.voucher_no, 'main', pr.[financial_year], pr.[invoice_type] AS [invoice_type], pr.[username] AS [username], '', '', ''
FROM [purchase_return] AS pr
INNER JOIN [account_ledger] AS al 
    ON al.[company] = pr.[company] 
    AND (al.[ledger_name] IN ('Purchase Return', 'Purchase Return A/c') OR al.[ledger_name_ar] IN (N'مرتجع المشتريات', N'مرتجع مشتريات'))

UNION ALL

-- 7B. PURCHASE RETURN (Sub Leg: Dr Supplier, Cr Purchase Return)
SELECT 
    pr.[company], pr.[branch], pr.[voucher_no], pr.[date], pr.[time], 
    al.Id, 
    pr.client, 
    'Cr', '1', '0', 
    0, ISNULL(pr.[net_amt], pr.[sub_total]), 
    '4', 4, pr.voucher_no, 'sub', pr.[financial_year], pr.[invoice_type] AS [invoice_type], pr.[username] AS [username], '', '', ''
FROM [purchase_return] AS pr
INNER JOIN [account_ledger] AS al 
    ON al.[company] = pr.[company] 
    AND (al.[ledger_name] IN ('Purchase Return', 'Purchase Return A/c') OR al.[ledger_name_ar] IN (N'مرتجع المشتريات', N'مرتجع مشتريات'))

UNION ALL

-- ==============================================================================
-- 8. PURCHASE RETURN - CASH RECEIPT (Dr Cash, Cr Supplier)
-- ==============================================================================
SELECT 
    pr.[company], pr.[branch], '', pr.[date], pr.[time], 
    al.Id, 
    pr.client, 
    'Dr', '1', '0', 
    pr.[net_amt], 0, 
    '8', 4, pr.voucher_no, 'main', pr.[financial_year], pr.[invoice_type] AS [invoice_type], pr.[username] AS [username], '', '', ''
FROM [purchase_return] AS pr
INNER JOIN [account_ledger] AS al 
    ON al.[company] = pr.[company] 
    AND (al.[ledger_name] IN ('Cash A/c', 'Cash') OR al.[ledger_name_ar] IN (N'حساب نقدي', N'النقدية'))
WHERE pr.[Bal_amt] <= 0 AND pr.client <> al.Id

UNION ALL

SELECT 
    pr.[company], pr.[branch], '', pr.[date], pr.[time], 
    pr.client, 
    al.Id, 
    'Cr', '1', '0', 
    0, pr.[net_amt], 
    '8', 4, pr.voucher_no, 'sub', pr.[financial_year], pr.[invoice_type] AS [invoice_type], pr.[username] AS [username], '', '', ''
FROM [purchase_return] AS pr
INNER JOIN [account_ledger] AS al 
    ON al.[company] = pr.[company] 
    AND (al.[ledger_name] IN ('Cash A/c', 'Cash') OR al.[ledger_name_ar] IN (N'حساب نقدي', N'النقدية'))
WHERE pr.[Bal_amt] <= 0 AND pr.client <> al.Id

UNION ALL

-- ==============================================================================
-- 9. JOURNAL ENTRY - DEBIT ENTRIES (Other vouchers)
-- ==============================================================================
SELECT 
    ISNULL(je.company, 1) AS company, 
    ISNULL(je.branch, 1) AS branch, 
    je.voucher_no, je.[date], je.[time], 
    je.ledger_name, 
    je.opposit_ledger_name AS opposit_ledger_id, 
    [accountsMode] AS mode, 
    '1' AS [accountBatchNo], 
    '0' AS [opening_balance], 
    je.debit_amount, 
    0 AS credit_amount, 
    je.voucher_type, 
    je.voucher_type AS entry_from, 
    je.voucher_no AS entry_from_no, 
    'sub' AS [ledgerType], 
    je.[financial_year] AS [financial_year], 
    1 AS [invoice_type], 
    je.[username], 
    '' AS [narration], 
    '' AS [notes], 
    '' AS [referance_no]
FROM [journal_entry] AS je
WHERE je.debit_amount > 0 AND je.voucher_type = je.entry_from AND je.voucher_type NOT IN (1, 2, 3, 4, 21)

UNION ALL

-- ==============================================================================
-- 10. JOURNAL ENTRY - CREDIT ENTRIES (Other vouchers)
-- ==============================================================================
SELECT 
    ISNULL(je.company, 1) AS company, 
    ISNULL(je.branch, 1) AS branch, 
    je.voucher_no, je.[date], je.[time], 
    je.ledger_name, 
    je.opposit_ledger_name, 
    [accountsMode] AS mode, 
    '1' AS [accountBatchNo], 
    '0' AS [opening_balance], 
    0 AS debit_amount, 
    je.credit_amount AS credit_amount, 
    je.voucher_type, 
    je.voucher_type AS entry_from, 
    je.voucher_no AS entry_from_no, 
    'main' AS [ledgerType], 
    je.[financial_year] AS [financial_year], 
    1 AS [invoice_type], 
    je.[username], 
    '' AS [narration], 
    '' AS [notes], 
    '' AS [referance_no]
FROM [journal_entry] AS je
WHERE je.credit_amount > 0 AND je.voucher_type = je.entry_from AND je.voucher_type NOT IN (1, 2, 3, 4, 21)

UNION ALL

-- ==============================================================================
-- 11. OPENING BALANCE
-- ==============================================================================
SELECT 
    ISNULL(je.company, 1), 
    ISNULL(je.branch, 1), 
    je.voucher_no, je.[date], je.[time], 
    je.ledger_name, 
    al.Id, 
    je.[accountsMode], 
    '1', 
    je.[opening_balance], 
    je.debit_amount, je.credit_amount, 
    je.voucher_type, je.voucher_type, je.voucher_no, 
    'main', 
    je.[financial_year], 1 AS [invoice_type], 
    je.[username], 
    '' AS [narration], 
    '' AS [notes], 
    '' AS [referance_no]
FROM [journal_entry] AS je
INNER JOIN [account_ledger] AS al 
    ON al.[company] = ISNULL(je.[company], 1) 
    AND (al.[ledger_name] IN ('Cash A/c', 'Cash') OR al.[ledger_name_ar] IN (N'حساب نقدي', N'النقدية'))
WHERE je.[ledgerType] = 'openingBalance'
) q
ORDER BY 
    q.[date] ASC,
    q.[time] ASC,
    q.[voucher_no] ASC,
    q.[accountBatchNo] ASC,
    CASE WHEN q.[ledgerType] = 'main' THEN 1 ELSE 2 END
OFFSET 0 ROWS;
"
        ' The long statement is executed through the shared command once CommandText is set.
        obj_new.CommandText = strSQL
        ' A syntax or column error in the SQL above is swallowed, so an existing view keeps its
        ' older definition without notice.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds journal_entry_view with one row per company, branch, voucher_no and voucher_type,
    ''' only when the view does not exist yet. Only journal rows whose voucher_type equals
    ''' entry_from are summarised.
    ''' </summary>
    Public Sub journal_entry_view()
        ' Uses the same column-count existence test as the first two methods, so later edits to
        ' this definition do not replace an existing view.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'journal_entry_view'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' MAX is applied to each non-grouped column separately, so ledger_id,
            ' opposit_ledger_name and accountsMode can come from different journal rows of the
            ' same voucher. debit_amount sums only Sales Invoice, Debit Note and Receipt rows,
            ' plus Journal Dr rows on ledger_name 10. credit_amount sums only Purchase Invoice,
            ' Credit Note, Payment and Expenses rows, plus Journal Cr rows on ledger_name 10. A
            ' Sales Invoice voucher with journal rows of debit 500 and credit 500 therefore shows
            ' debit_amount 500 and credit_amount 0. The INNER JOIN to account_ledger drops rows
            ' whose ledger_name has no ledger, while invoice_type is outer-joined and its text may
            ' be NULL.
            strSQL = "
CREATE VIEW [dbo].[journal_entry_view]
            AS
           SELECT        a.company, a.branch, a.voucher_no, MAX(d.invoice_type_EN) AS invoice_type_EN, MAX(d.invoice_type_AR) AS invoice_type_AR, a.voucher_type, b.voucher_name, b.voucher_name_ar, MAX(a.date) AS date, MAX(a.time) 
                         AS time, MAX(a.ledger_name) AS ledger_id, MAX(a.opposit_ledger_name) AS opposit_ledger_name, MAX(a.accountsMode) AS accountsMode, MAX(a.entry_from) AS entry_from, MAX(a.entry_from_no) AS entry_from_no, 
                         MAX(a.financial_year) AS financial_year, MAX(a.narration) AS narration, MAX(a.notes) AS notes, MAX(a.referance_no) AS referance_no, MAX(a.username) AS username, SUM(a.opening_balance) AS opening_balance, 
                         SUM(CASE WHEN b.voucher_name IN ('Sales Invoice', 'Debit Note', 'Receipt') OR
                         (b.voucher_name = 'Journal' AND a.accountsMode = 'Dr' AND a.[ledger_name] = 10) THEN a.debit_amount ELSE 0 END) AS debit_amount, SUM(CASE WHEN b.voucher_name IN ('Purchase Invoice', 'Credit Note', 'Payment', 
                         'Expenses') OR
                         (b.voucher_name = 'Journal' AND a.accountsMode = 'Cr' AND a.[ledger_name] = 10) THEN a.credit_amount ELSE 0 END) AS credit_amount
FROM            journal_entry AS a INNER JOIN
                         voucher_type_master AS b ON a.voucher_type = b.Id INNER JOIN
                         account_ledger AS c ON a.ledger_name = c.Id LEFT OUTER JOIN
                         invoice_type AS d ON a.invoice_type = d.id
WHERE        (a.voucher_type = a.entry_from)
GROUP BY a.company, a.branch, a.voucher_no, a.voucher_type, b.voucher_name, b.voucher_name_ar
                         "
            ' CommandText is set on the shared command immediately before execution.
            obj_new.CommandText = strSQL
            ' As elsewhere, any failure is discarded and the method returns normally.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub


End Class
