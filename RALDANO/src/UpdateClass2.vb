' Brings an existing SQL Server database's tables, columns, views and seed rows up to date.
' Table_Updation2 opens one connection, points the shared obj_new command at it and runs a fixed
' sequence of steps. It then records the run and closes the connection. Most steps first query
' INFORMATION_SCHEMA or the target table and change things only when a column, view or row is
' missing, so a rerun does little. Some steps act on every run. Statements go either through
' obj_new, where any exception is caught and dropped so later steps still run, or through
' obj.gettable/obj.execon, whose query results are read back from obj.dt.
Imports System.Data.SqlClient

Partial Public Class UpdateClass2

    ''' <summary>
    ''' Shared helper whose connection string seeds objCon. Every step reads query results from its
    ''' dt after calling gettable, so each check must be read before the next gettable call replaces
    ''' it.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' The single connection used by obj_new. It is opened at the start of Table_Updation2 and
    ''' released at the end.
    ''' </summary>
    Dim objCon As New SqlConnection(obj.con.ConnectionString)
    ''' <summary>
    ''' One command object reused by every step. Each step overwrites CommandText before executing,
    ''' so steps must run one after another, never interleaved.
    ''' </summary>
    Dim obj_new As SqlCommand
    ''' <summary>
    ''' Scratch buffer for SQL text. Each step overwrites it before use, so nothing carries over
    ''' between steps.
    ''' </summary>
    Dim strSQL As String
    Dim Updation6 As New UpdateClass6_create_table
    Dim Updation7 As New UpdateClass7_insertData
    ''' <summary>
    ''' Filled from Class_sharedData.Shoptype only inside paymentType_column_alter. It stays Nothing
    ''' otherwise.
    ''' </summary>
    Dim shop_type As String
    ''' <summary>
    ''' Runs the whole upgrade in the order listed. The connection is opened first because every
    ''' obj_new step needs it. Updation6 and Updation7 are initialised before any step, since
    ''' journal_entry_invoice_type_column later calls into Updation6. Because objCon is set to
    ''' Nothing at the end, a second call on the same instance throws at objCon.Open, so create a
    ''' new instance for each run.
    ''' </summary>
    Public Sub Table_Updation2()
        objCon.Open()
        obj_new = objCon.CreateCommand
        Updation6.InitializeConnection()
        Updation7.InitializeConnection()
        printing_table()
        themeUpdate()
        createCountrytableandState()
        drop_obsolete_columns()
        company_info_address_columns()
        createZatcaintegrationTable()

        taxExemptionTable()
        alterUsermaster()
        accounts_table()
        createFinancialYear()

        remove_bank_holder_codecolumns()
        vouchers_column_rename()
        NewColumnAdd()
        vouchertable_rename()
        createNew_tableForsales()
        createNew_tableForOrders()
        createNew_tableForPurchase()
        createNew_tableForDamage()
        createNew_tableForholdInvoice()
        OldcustomerAndSupplierDatatoNewLedger()
        voucherNumberUpdate()
        product_master_view_all_view_alter()
        item_stock_exipre_view_search_view_alter()
        voucherSettings()
        addledgerinpaytype()
        addpaytype()
        journal_table()
        change_stocksub_view_alter()
        updateproductmaster_itemunit()
        pageFooter()
        ibannumber()

        alterProductMasterNotesColumn()
        branch_profile()
        invoicetypeAdd()

        change_tax_reports_view_alter()
        add_pihtable_status()
        branchLicense()
        add_producttype_zatca_settings()
        change_profit_view_alter()
        table_restaurant()
        table_vehicleMaster()
        updateWarehouse()
        change_item_id_column()

        productExpireTable()
        createLedgerAccountView()
        travelSales_billNumber_column_alter()
        clientledgerAlter()
        blankclientnameupdate()
        pihtablewalkincustomercolumn()
        voucherinvoiceview()
        footer_record_delete()
        transactionvoucherTable()
        column_visible_master()
        Computer_settings_column_alter()
        vat_master_category_E_to_O()
        taxexemtioncodecolumnalter()
        settings_decimal_column_alter()
        paymentType_column_alter()
        journal_entry_invoice_type_column()

        drop_trading_and_profit_loss_views()
        create_sp_TrialBalance()

        buttonSize_itemGrid_row()
        trans_status_column_alter()

        ' Runs last so a row is written only after all earlier steps have been attempted. Failed
        ' steps do not stop it, because their errors are swallowed.
        insert_updation_detail()
        objCon.Close()
        objCon = Nothing
    End Sub
    ''' <summary>
    ''' Adds one row per call whenever update_details has any columns. There is no duplicate check,
    ''' so every run appends another row with company 1, branch 1, user 1, the fixed version text
    ''' and the server's current time. If the table does not exist, nothing is written.
    ''' </summary>
    Private Sub insert_updation_detail()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_details'")
        If obj.dt.Rows.Count > 0 Then
            strSQL = " 
                INSERT INTO [update_details] ([company]   ,[branch]  ,[update_version]  ,[date]  ,[username]) values (1 ,1 ,'ver-03-2026'  ,getdate()  ,1)          
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Converts the text statuses 'Close' and 'Open' to '0' and '1' in seven transaction tables. A
    ''' rerun changes nothing, because converted rows no longer match either WHERE clause. Rows
    ''' holding any other text are left as they are.
    ''' </summary>
    Private Sub trans_status_column_alter()
        obj.execon("update [purchase_transaction] set  [status] = '0' where status='Close' ")
        obj.execon("update [purchase_transaction] set  [status] = '1' where status='Open' ")

        obj.execon("update [purchase_transaction_return] set  [status] = '0' where status='Close' ")
        obj.execon("update [purchase_transaction_return] set  [status] = '1' where status='Open' ")

        obj.execon("update [Sales_transaction] set  [status] = '0' where status='Close' ")
        obj.execon("update [Sales_transaction] set  [status] = '1' where status='Open' ")

        obj.execon("update [Sales_transaction_return] set  [status] = '0' where status='Close' ")
        obj.execon("update [Sales_transaction_return] set  [status] = '1' where status='Open' ")

        obj.execon("update [opening_stock_transaction] set  [status] = '0' where status='Close' ")
        obj.execon("update [opening_stock_transaction] set  [status] = '1' where status='Open' ")

        obj.execon("update [damage_transaction] set  [status] = '0' where status='Close' ")
        obj.execon("update [damage_transaction] set  [status] = '1' where status='Open' ")

        obj.execon("update [Stock_Maintanance] set  [status] = '0' where status='Close' ")
        obj.execon("update [Stock_Maintanance] set  [status] = '1' where status='Open' ")

    End Sub

    ''' <summary>
    ''' Seeds the item grid button width once. If any buttonSize row with buttonType 'itemGrid'
    ''' already exists, the method returns without touching it, so a width changed later survives
    ''' reruns.
    ''' </summary>
    Private Sub buttonSize_itemGrid_row()


        obj.gettable("SELECT *  FROM [buttonSize] where buttonType='itemGrid'")
        If obj.dt.Rows.Count > 0 Then
            Exit Sub
        Else

            obj.execon("INSERT INTO [buttonSize] ([buttonType]  ,[width])   VALUES  ('itemGrid' ,'600')")
        End If

    End Sub

    Private Sub create_sp_TrialBalance()

        ' Uses CREATE rather than ALTER, so on a database where sp_TrialBalance already exists the
        ' statement fails and is silently ignored. The existing procedure then keeps its old body.
        ' Per ledger, the opening net is Dr opening minus Cr opening plus debits minus credits
        ' dated before @fromDate. For example, 500 Dr opening plus 200 debits minus 300 credits
        ' gives 400, shown as opening_debit 400. If the period then has 100 debits and 700
        ' credits, 400 + 100 - 700 = -200, giving credit_closing 200 and debit_closing 0. Ledgers
        ' with no entries still appear with zeros because of the LEFT JOINs.
        strSQL = "

create PROCEDURE [sp_TrialBalance]
    @fromDate DATE,
    @toDate DATE
AS
BEGIN

    ;WITH Opening AS (
        SELECT
            je.branch,
            je.company,
            je.ledger_name,
            SUM(CASE WHEN je.accountsMode='Dr' THEN ISNULL(je.opening_balance,0) ELSE 0 END) -
            SUM(CASE WHEN je.accountsMode='Cr' THEN ISNULL(je.opening_balance,0) ELSE 0 END) +
            SUM(ISNULL(je.debit_amount,0)) -
            SUM(ISNULL(je.credit_amount,0)) AS opening_net
        FROM journal_entry je
        WHERE je.date < @fromDate
        GROUP BY je.branch, je.company, je.ledger_name
    ),

    Period AS (
        SELECT
            je.branch,
            je.company,
            je.ledger_name,
            SUM(ISNULL(je.debit_amount,0))  AS period_debit,
            SUM(ISNULL(je.credit_amount,0)) AS period_credit
        FROM journal_entry je
        WHERE je.date BETWEEN @fromDate AND @toDate
        GROUP BY je.branch, je.company, je.ledger_name
    )

    SELECT 
        al.branch AS branch_id,
        al.company AS company_id,
        al.Id      AS ledger_id,
        al.ledger_name,
        al.ledger_name_ar,
        pg_child.account_group_name,
        pg_child.account_group_name_ar,
        COALESCE(pg_parent.account_group_name, pg_child.account_group_name)     AS parent_group_name,
        COALESCE(pg_parent.account_group_name_ar, pg_child.account_group_name_ar) AS parent_group_name_ar,

        -- Opening balance split into Dr / Cr
        CASE WHEN ISNULL(op.opening_net,0) > 0 THEN op.opening_net ELSE 0 END AS opening_debit,
        CASE WHEN ISNULL(op.opening_net,0) < 0 THEN ABS(op.opening_net) ELSE 0 END AS opening_credit,

        -- Current Period Debits & Credits
        ISNULL(pe.period_debit,0)  AS total_debit,
        ISNULL(pe.period_credit,0) AS total_credit,

        -- Closing balance calculation
        CASE 
            WHEN (ISNULL(op.opening_net,0) + ISNULL(pe.period_debit,0) - ISNULL(pe.period_credit,0)) > 0
            THEN (ISNULL(op.opening_net,0) + ISNULL(pe.period_debit,0) - ISNULL(pe.period_credit,0))
            ELSE 0
        END AS debit_closing,

        CASE 
            WHEN (ISNULL(op.opening_net,0) + ISNULL(pe.period_debit,0) - ISNULL(pe.period_credit,0)) < 0
            THEN ABS(ISNULL(op.opening_net,0) + ISNULL(pe.period_debit,0) - ISNULL(pe.period_credit,0))
            ELSE 0
        END AS credit_closing

    FROM account_ledger al
    LEFT JOIN Opening op ON op.ledger_name = al.Id
    LEFT JOIN Period  pe ON pe.ledger_name = al.Id
    LEFT JOIN account_group pg_child ON pg_child.Id = al.parent_group
    LEFT JOIN account_group pg_parent ON pg_parent.Id = pg_child.parent_group

    ORDER BY parent_group_name, account_group_name, ledger_name;

END
             "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes two report views if they exist. The first is found through
    ''' INFORMATION_SCHEMA.TABLES, which also lists views. The second is guarded by OBJECT_ID with
    ''' type 'V', so either way a missing view causes no error.
    ''' </summary>
    Private Sub drop_trading_and_profit_loss_views()

        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Profit_and_Loss_A/c_view'")
        If obj.dt.Rows.Count > 0 Then
            strSQL = "DROP VIEW [Profit_and_Loss_A/c_view]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

        strSQL = "IF OBJECT_ID('dbo.Trading_and_PandL', 'V') IS NOT NULL DROP VIEW [dbo].[Trading_and_PandL];"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Adds journal_entry.invoice_type and backfills it only on the run that adds the column. Rows
    ''' are copied by voucher_no: voucher_type 1 from purchase_invoice, 2 from sales_invoice, 3 from
    ''' Sales_Return and 4 from purchase_return. Rows of any other voucher_type stay NULL. On later
    ''' runs the column exists, so no backfill happens again.
    ''' </summary>
    Private Sub journal_entry_invoice_type_column()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'journal_entry' and COLUMN_NAME ='invoice_type'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE journal_entry ADD [invoice_type]  [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            obj.execon("UPDATE A
                SET A.invoice_type = B.invoice_type
                FROM [journal_entry] AS A
                INNER JOIN [purchase_invoice] AS B
                    ON A.voucher_no = B.voucher_no
                WHERE A.voucher_type = 1;
                ") 'purchase invoice update

            obj.execon("UPDATE A
                SET A.invoice_type = B.invoice_type
                FROM [journal_entry] AS A
                INNER JOIN [sales_invoice] AS B
                    ON A.voucher_no = B.voucher_no
                WHERE A.voucher_type = 2;
                ") 'sales invoice update

            obj.execon("UPDATE A
                SET A.invoice_type = B.invoice_type
                FROM [journal_entry] AS A
                INNER JOIN [Sales_Return] AS B
                    ON A.voucher_no = B.voucher_no
                WHERE A.voucher_type = 3;
                ") 'salesreturn

            obj.execon("UPDATE A
                SET A.invoice_type = B.invoice_type
                FROM [journal_entry] AS A
                INNER JOIN [purchase_return] AS B
                    ON A.voucher_no = B.voucher_no
                WHERE A.voucher_type = 4;
                ") 'purchase return
        End If

        ' journal_entry_view is dropped and recreated on every run. This keeps its definition
        ' current even when the column already existed.
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'journal_entry_view'")
        If obj.dt.Rows.Count > 0 Then
            strSQL = "DROP VIEW journal_entry_view"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

        ' Keeps only rows where voucher_type equals entry_from and collapses them to one row per
        ' company, branch, voucher_no and voucher type. Amounts are summed only for the listed
        ' voucher names. For Journal vouchers, only Dr rows (for debits) or Cr rows (for credits)
        ' whose ledger_name is 10 are counted. Other rows add 0. invoice_type uses a LEFT JOIN, so
        ' vouchers without a matching invoice_type still appear, with NULL names.
        strSQL = "CREATE VIEW [journal_entry_view]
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
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Unlike journal_entry_view, this view is never dropped first. If it already exists, the
        ' CREATE fails silently and the old definition stays. It yields one row per branch,
        ' company, ledger and date, with sums of opening balance, debit and credit.
        strSQL = "CREATE VIEW [TrialBalance_view]
            AS
                       SELECT        je.branch AS branch_id, je.company AS company_id, je.date, je.ledger_name AS ledger_id, al.ledger_name, al.ledger_name_ar, pg_child.account_group_name, pg_child.account_group_name_ar, 
                                     COALESCE (pg_parent.account_group_name, pg_child.account_group_name) AS parent_group_name, COALESCE (pg_parent.account_group_name_ar, pg_child.account_group_name_ar) AS parent_group_name_ar, 
                                     SUM(je.opening_balance) AS opening_balance, SUM(je.debit_amount) AS total_debit, SUM(je.credit_amount) AS total_credit, MAX(je.accountsMode) AS accountsMode, MAX(je.financial_year) AS financial_year
            FROM            journal_entry AS je LEFT OUTER JOIN
                                     account_ledger AS al ON al.Id = je.ledger_name LEFT OUTER JOIN
                                     account_group AS pg_child ON pg_child.Id = al.parent_group LEFT OUTER JOIN
                                     account_group AS pg_parent ON pg_parent.Id = pg_child.parent_group
            GROUP BY je.branch, je.company, je.ledger_name, al.ledger_name, al.ledger_name_ar, COALESCE (pg_parent.account_group_name, pg_child.account_group_name), COALESCE (pg_parent.account_group_name_ar, 
                                     pg_child.account_group_name_ar), pg_child.account_group_name, pg_child.account_group_name_ar, je.date
                        "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Called only after journal_entry_view has been rebuilt above.
        Updation6.journal_entry_master_view()

    End Sub

    ''' <summary>
    ''' Sets up payment_type.status only on the run that adds the column. After that, staff-edited
    ''' statuses are never reset. All types start at 0, Cash and Debit Card are enabled, and the
    ''' remaining names depend on the shop type. For example, "Mobile Shop" enables the first
    ''' three-name group and disables the four delivery names. "Restaurant" does the reverse.
    ''' </summary>
    Private Sub paymentType_column_alter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payment_type' and COLUMN_NAME ='status'")
        If obj.dt.Rows.Count > 0 Then
        Else

            strSQL = "ALTER TABLE payment_type ADD [status]  [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            obj.execon("update [payment_type] set  [status] = '0' ")
            obj.execon("update [payment_type] set  [status] = '1' where [payment_type_name] = 'Cash' ")
            obj.execon("update [payment_type] set  [status] = '1' where [payment_type_name] = 'Debit Card' ")
            ' Read once here. List.Contains and the "=" checks below are exact, case-sensitive
            ' matches, so an unlisted or differently cased shop type falls into both Else branches
            ' and leaves those seven types disabled.
            shop_type = RALDANO.Class_sharedData.Shoptype

            Dim SelectedList As New List(Of String) From {
   "Electrical", "Electronics", "Mobile Shop", "Spare Parts", "ERP"
}

            If SelectedList.Contains(shop_type) Then
                ' Shop type is in the SelectedList, update payment types to '1'
                obj.execon("update [payment_type] set  [status] = '1' where [payment_type_name] = 'Cheque' ")
                obj.execon("update [payment_type] set  [status] = '1' where [payment_type_name] = 'Tamara' ")
                obj.execon("update [payment_type] set  [status] = '1' where [payment_type_name] = 'Tabby' ")
            Else
                ' Shop type is not in the SelectedList, update payment types to '0'
                obj.execon("update [payment_type] set  [status] = '0' where [payment_type_name] = 'Cheque' ")
                obj.execon("update [payment_type] set  [status] = '0' where [payment_type_name] = 'Tamara' ")
                obj.execon("update [payment_type] set  [status] = '0' where [payment_type_name] = 'Tabby' ")
            End If
            If shop_type = "Restaurant" Or shop_type = "Coffee Shop" Then
                obj.execon("update [payment_type] set  [status] = '1' where [payment_type_name] = 'HungerStation' ")
                obj.execon("update [payment_type] set  [status] = '1' where [payment_type_name] = 'Mrsool' ")
                obj.execon("update [payment_type] set  [status] = '1' where [payment_type_name] = 'Jahez' ")
                obj.execon("update [payment_type] set  [status] = '1' where [payment_type_name] = 'ToYou' ")
            Else
                obj.execon("update [payment_type] set  [status] = '0' where [payment_type_name] = 'HungerStation' ")
                obj.execon("update [payment_type] set  [status] = '0' where [payment_type_name] = 'Mrsool' ")
                obj.execon("update [payment_type] set  [status] = '0' where [payment_type_name] = 'Jahez' ")
                obj.execon("update [payment_type] set  [status] = '0' where [payment_type_name] = 'ToYou' ")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Writes 2 into default_decimal_point for every settings row on every run, whether the column
    ''' was just added or already existed. Any other value stored there earlier is therefore
    ''' replaced.
    ''' </summary>
    Private Sub settings_decimal_column_alter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings' and COLUMN_NAME ='default_decimal_point'")
        If obj.dt.Rows.Count > 0 Then
            obj.execon("update [settings] set  [default_decimal_point] = '2' ")
        Else
            strSQL = "ALTER TABLE settings ADD [default_decimal_point] int "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            obj.execon("update [settings] set  [default_decimal_point] = '2' ")
        End If

    End Sub

    ''' <summary>
    ''' Changes taxExemption to nvarchar(10) only when the column exists and INFORMATION_SCHEMA
    ''' reports a different type. If the column is absent, this method adds nothing. The comparison
    ''' is with the lowercase type name, as INFORMATION_SCHEMA returns it.
    ''' </summary>
    Private Sub taxexemtioncodecolumnalter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_master' and COLUMN_NAME ='taxExemption'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "nvarchar" Then
            Else
                strSQL = "ALTER TABLE Product_master ALTER COLUMN taxExemption nvarchar(10) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If

        End If


    End Sub

    Private Sub vat_master_category_E_to_O()
        ' Remaps every 'E' tax category to 'O'. Running it again has no effect, because no 'E'
        ' rows remain.
        obj.execon("update [vat_master] set  [taxCategoryCode] = 'O' where  [taxCategoryCode] = 'E' ")
    End Sub

    ''' <summary>
    ''' Adds ColorTheme and sets every Computer_settings row to 'ColorTheme1' only on the run that
    ''' creates the column. Themes chosen later are kept on reruns.
    ''' </summary>
    Private Sub Computer_settings_column_alter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings' and COLUMN_NAME ='ColorTheme'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE Computer_settings ADD [ColorTheme] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            obj.execon("update [Computer_settings] set  [ColorTheme] = 'ColorTheme1' ")
        End If

    End Sub

End Class
