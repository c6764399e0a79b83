' Migrates a POS database to a newer schema. It opens its own connection, runs table set-up calls
' on Updation6, copies item and sales data from the older version-suffixed tables into the current
' ones, splits the old invoice and return payment columns into payment detail rows, and finally
' logs a version marker. Table_Updation4 is the only public entry, and the private methods rely on
' it having opened objCon and created obj_new for their commands. The copies go through
' obj.execon, while the payment and marker inserts go through obj_new with their exceptions caught
' and discarded. Each copy is guarded by its target table being empty, so a rerun does not insert
' those rows twice.
Imports System.Data.SqlClient
Public Class UpdateClass4
    Dim obj As New Class1
    ''' <summary>
    ''' The connection string is read from obj when the class is constructed, so later changes to
    ''' obj.con do not affect this instance.
    ''' </summary>
    Dim objCon As New SqlConnection(obj.con.ConnectionString)
    Dim obj_new As SqlCommand
    Dim strSQL As String
    Dim Updation6 As New UpdateClass6_create_table
    Dim Updation7 As New UpdateClass7_insertData
    Dim shop_type, UserId, username, language As String
    Dim MainFormShared As Form
    Dim CompanyId, BranchId As String
    ''' <summary>
    ''' Order matters here. Session values are read, Updation6 is initialised before any of its
    ''' table methods run, the data migration runs, and the version marker is written before the
    ''' connection is closed and released. Because objCon is set to Nothing at the end, the instance
    ''' holds no connection after one run.
    ''' </summary>
    Public Sub Table_Updation4()
        objCon.Open()
        obj_new = objCon.CreateCommand()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ' Called before createfoodCourtTable, which invokes several other Updation6 methods.
        Updation6.InitializeConnection()
        createfoodCourtTable()
        insert_updation_detail()
        objCon.Close()
        objCon = Nothing
    End Sub
    Private Sub createfoodCourtTable()
        ' An empty result means no columns are listed under that table name, and only then are the
        ' item tables set up and filled from the old ones.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice_FoodCourt_ExtraFields'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' These Updation6 calls run before the copies below, which insert into
            ' Item_group_master, item_master and item_menu.
            Updation6.Item_group_master()
            Updation6.item_master()
            Updation6.item_menu()
            Updation6.Item_modifier_group_master()
            Updation6.Item_modifier_master()

            ' Copies groups with their old Ids kept through IDENTITY_INSERT, mapping the old
            ' Tax_id to vat_cgst_tax_id and setting the SGST, IGST and cess tax ids to 1. The
            ' reseed then moves the identity to the highest Id: a copied maximum of 42 makes the
            ' next new group get 43, so new rows cannot collide with copied Ids.
            obj.execon("
            IF OBJECT_ID('Item_group_master_ver-06-2026', 'U') IS NOT NULL 
               AND NOT EXISTS (SELECT 1 FROM Item_group_master)
            BEGIN
                SET IDENTITY_INSERT Item_group_master ON;

                INSERT INTO Item_group_master
                (
                    Id, company, branch, Group_name_en, Group_name_ar, 
                    vat_cgst_tax_id, sgst_tax_id, igst_tax_id, cess_tax_id, 
                    button_position, printer, username, editeddate, [date], [status]
                )
                SELECT
                    Id, company, branch, Group_name_en, Group_name_ar, 
                    Tax_id, 1, 1, 1, 
                    button_position, printer, username, editeddate, [date], [status]
                FROM [Item_group_master_ver-06-2026];

                SET IDENTITY_INSERT Item_group_master OFF;
            END

            DECLARE @MaxId INT;
            SELECT @MaxId = MAX(Id) FROM Item_group_master;
            IF @MaxId IS NULL SET @MaxId = 0;
            DBCC CHECKIDENT ('Item_group_master', RESEED, @MaxId);
            ")

            ' Same pattern for items: description and hsn_code are blank, modifier is NULL and
            ' display_status feeds image_display_status. The copy is skipped when the old table is
            ' missing or item_master already holds rows.
            obj.execon("
            IF OBJECT_ID('item_master_ver-06-2026', 'U') IS NOT NULL 
               AND NOT EXISTS (SELECT 1 FROM item_master)
            BEGIN
                SET IDENTITY_INSERT item_master ON;

                INSERT INTO item_master
                (
                    Id, company, branch, item_name_EN, item_name_AR, [description], hsn_code,
                    group_id, modifier, button_position, [image], image_display_status,
                    username, editeddate, [date], [status]
                )
                SELECT
                    Id, company, branch, item_name_EN, item_name_AR, '', '',
                    group_id, NULL, button_position, [image], display_status,
                    username, editeddate, [date], [status]
                FROM [item_master_ver-06-2026];

                SET IDENTITY_INSERT item_master OFF;
            END

            DECLARE @MaxId INT;
            SELECT @MaxId = MAX(Id) FROM item_master;
            IF @MaxId IS NULL SET @MaxId = 0;
            DBCC CHECKIDENT ('item_master', RESEED, @MaxId);
            ")

            ' Builds one menu row per old item that has a non-null price, using the old item Id as
            ' both itemId and parrent_item and the old price as sale_price, with zero cost and
            ' discount of type Fixed. An old item with a NULL price gets no menu row. The reseed
            ' here is based on MAX(itemId).
            obj.execon("
            IF OBJECT_ID('item_master_ver-06-2026', 'U') IS NOT NULL 
               AND NOT EXISTS (SELECT 1 FROM item_menu)
            BEGIN
                SET IDENTITY_INSERT item_menu ON;

                -- First insert the primary price/unit for each item
                INSERT INTO item_menu
                (
                    itemId, company, branch, parrent_item, unit, variation, cost, sale_price,
                    discount, disc_type, combo, username, editeddate, [date], stock_status, [status]
                )
                SELECT
                    Id, company, branch, Id, unit, '', 0, price,
                    0, 'Fixed', 0, username, editeddate, [date], stock_status, [status]
                FROM [item_master_ver-06-2026]
                WHERE price IS NOT NULL;

                SET IDENTITY_INSERT item_menu OFF;
            END

            DECLARE @MaxMenuId INT;
            SELECT @MaxMenuId = MAX(itemId) FROM item_menu;
            IF @MaxMenuId IS NULL SET @MaxMenuId = 0;
            DBCC CHECKIDENT ('item_menu', RESEED, @MaxMenuId);
            ")

        End If

        ' These run on every call, whether or not the item branch above was taken.
        Updation6.Sales_transaction_modifier()
        Updation6.Sales_return_transaction_modifier()
        Updation6.hold_transaction_modifier()
        Updation6.KOT_transaction_modifier()
        Updation6.Sales_invoice_FoodCourt_ExtraFields()
        Updation6.KOT_ExtraFields()
        Updation6.table_master()

        ' One batch with four guarded copies. Invoices and returns keep their Ids and are reseeded
        ' only inside their own block, while transaction rows are inserted without an Id column.
        ' The single old tax amount goes into vat_cgst_amount and its rate into vat_cgst_rate,
        ' with SGST, IGST and cess set to zero. voucher_type is fixed to Sales Invoice for
        ' invoices and Credit Note for returns, and every line goes to warehouse 1 with blank
        ' expiry, batch, size and color.
        obj.execon("
        IF OBJECT_ID('[Sales_invoice_pos_ver-06-2026]', 'U') IS NOT NULL 
           AND NOT EXISTS (SELECT 1 FROM Sales_invoice)
        BEGIN
            SET IDENTITY_INSERT Sales_invoice ON;

            INSERT INTO Sales_invoice
            (
                Id, company, branch, voucher_no, invoice_type, client, walk_in_client, [date], [time],
                taxable_amt, nontaxable_amt, sub_total, discount, taxable_disc_amt, gross_amt,
                vat_cgst_amount, sgst_amount, igst_amount, cess_amount, net_amt, Return_amt,
                freight_amt, discountFromNet, rounding_off, Net_payable, Paid_amt, Bal_amt,
                advance_amt, client_balanace, originalInvoice_no, return_trx_no, quotation_no,
                order_no, refer_no, dueOrderdate, amount_in_words, aditional_terms, Hijri_date,
                financial_year, username, entryDate, editDate, voucher_type
            )
            SELECT
                Id, company, branch, voucher_no, invoice_type, client, walk_in_client, [date], [time],
                taxable_amt, nontaxable_amt, sub_total, discount, taxable_disc_amt, gross_amt,
                tax_amt, 0, 0, 0, net_amt, Return_amt,
                freight_amt, discountFromNet, rounding_off, Net_payable, Paid_amt, Bal_amt,
                advance_amt, client_balanace, originalInvoice_no, return_trx_no, quotation_no,
                order_no, refer_no, dueOrderdate, amount_in_words, aditional_terms, Hijri_date,
                financial_year, username, entryDate, editDate, 'Sales Invoice'
            FROM [Sales_invoice_pos_ver-06-2026];

            SET IDENTITY_INSERT Sales_invoice OFF;

            DECLARE @MaxInvId INT;
            SELECT @MaxInvId = MAX(Id) FROM Sales_invoice;
            IF @MaxInvId IS NULL SET @MaxInvId = 0;
            DBCC CHECKIDENT ('Sales_invoice', RESEED, @MaxInvId);
        END

        IF OBJECT_ID('[Sales_transaction_pos_ver-06-2026]', 'U') IS NOT NULL 
           AND NOT EXISTS (SELECT 1 FROM Sales_transaction)
        BEGIN
            INSERT INTO Sales_transaction
            (
                voucher_no, itemid, exp_date, batch_no, um, qty, price,
                disc_type, item_discount, amount, vat_cgst_rate, vat_cgst_amount,
                sgst_rate, sgst_amount, igst_rate, igst_amount, cess_rate, cess_amount,
                Item_total, warehouse, status, sl_no, financial_year, size, color
            )
            SELECT
                voucher_no, item_id, '', '', unit, qty, price,
                disc_type, item_discount, amount, tax_percentage, tax_amount,
                0, 0, 0, 0, 0, 0,
                Item_total, 1, status, sl_no, financial_year, '', ''
            FROM [Sales_transaction_pos_ver-06-2026];
        END

        IF OBJECT_ID('[Sales_return_pos_ver-06-2026]', 'U') IS NOT NULL 
           AND NOT EXISTS (SELECT 1 FROM Sales_Return)
        BEGIN
            SET IDENTITY_INSERT Sales_Return ON;

            INSERT INTO Sales_Return
            (
                Id, company, branch, voucher_no, invoice_type, client, walk_in_client, [date], [time],
                taxable_amt, nontaxable_amt, sub_total, discount, taxable_disc_amt, gross_amt,
                vat_cgst_amount, sgst_amount, igst_amount, cess_amount, net_amt, Return_amt,
                freight_amt, discountFromNet, rounding_off, Net_payable, Paid_amt, Bal_amt,
                advance_amt, client_balanace, originalInvoice_no, return_trx_no, quotation_no,
                order_no, refer_no, dueOrderdate, amount_in_words, aditional_terms, Hijri_date,
                financial_year, username, entryDate, editDate, voucher_type
            )
            SELECT
                Id, company, branch, voucher_no, invoice_type, client, walk_in_client, [date], [time],
                taxable_amt, nontaxable_amt, sub_total, discount, taxable_disc_amt, gross_amt,
                tax_amt, 0, 0, 0, net_amt, Return_amt,
                freight_amt, discountFromNet, rounding_off, Net_payable, Paid_amt, Bal_amt,
                advance_amt, client_balanace, originalInvoice_no, return_trx_no, quotation_no,
                order_no, refer_no, dueOrderdate, amount_in_words, aditional_terms, Hijri_date,
                financial_year, username, entryDate, editDate, 'Credit Note'
            FROM [Sales_return_pos_ver-06-2026];

            SET IDENTITY_INSERT Sales_Return OFF;

            DECLARE @MaxRetId INT;
            SELECT @MaxRetId = MAX(Id) FROM Sales_Return;
            IF @MaxRetId IS NULL SET @MaxRetId = 0;
            DBCC CHECKIDENT ('Sales_Return', RESEED, @MaxRetId);
        END

        IF OBJECT_ID('[Sales_transaction_return_pos_ver-06-2026]', 'U') IS NOT NULL 
           AND NOT EXISTS (SELECT 1 FROM Sales_transaction_return)
        BEGIN
            INSERT INTO Sales_transaction_return
            (
                voucher_no, itemid, exp_date, batch_no, um, qty, price,
                disc_type, item_discount, amount, vat_cgst_rate, vat_cgst_amount,
                sgst_rate, sgst_amount, igst_rate, igst_amount, cess_rate, cess_amount,
                Item_total, warehouse, status, sl_no, financial_year, size, color
            )
            SELECT
                voucher_no, item_id, '', '', unit, qty, price,
                disc_type, item_discount, amount, tax_percentage, tax_amount,
                0, 0, 0, 0, 0, 0,
                Item_total, 1, status, sl_no, financial_year, '', ''
            FROM [Sales_transaction_return_pos_ver-06-2026];
        END
        ")


        ' This produces up to three rows per invoice: Paid_amt1, Paid_amt2 and the unpaid Bal_amt,
        ' which is stored under payment type id 3. Payment types are matched by name, so an amount
        ' whose type name has no match in payment_type yields no row. The five values fill the
        ' listed columns; the percentage and voucher type columns stay NULL.
        strSQL = " 
       IF NOT EXISTS (SELECT 1 FROM [Sales_payment_detail])
       INSERT INTO [Sales_payment_detail] ([company], [branch], [voucher_no], [payment_type_id], [amount])
          SELECT 
      a.[company]
      ,a.[branch]
      ,a.[voucher_no]
      ,b.id
      ,a.[Paid_amt1]
  FROM [Sales_invoice_pos_ver-06-2026] A inner join [payment_type] B on a.Payment_type=b.[payment_type_name] where a.[Paid_amt1] > 0

  union all
  SELECT 
      a.[company]
      ,a.[branch]
      ,a.[voucher_no]
      ,b.id
      ,a.[Paid_amt2]
  FROM [Sales_invoice_pos_ver-06-2026] A inner join [payment_type] B on a.[Payment_type2]=b.[payment_type_name] where a.[Paid_amt2] > 0
union all
SELECT 
    [company]
    ,[branch]
    ,[voucher_no]
    ,3
    ,[Bal_amt]
FROM [Sales_invoice_pos_ver-06-2026]  where [Bal_amt] > 0
         
                "
        ' For example, an invoice with a Paid_amt1 of 80 under a matched type, a Paid_amt2 of 0
        ' and a Bal_amt of 20 yields two rows: 80 under the matched type id and 20 under id 3. The
        ' whole insert is skipped once Sales_payment_detail has any row.
        obj_new.CommandText = strSQL
        Try
            ' If the old invoice table is missing or the insert fails, the error is caught and
            ' ignored, and the return migration below still runs.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        ' Mirrors the invoice split for returns, reading the old return table and writing
        ' Sales_Return_payment_detail, again with Bal_amt under payment type id 3. It is skipped
        ' once that detail table has any row.
        strSQL = " 
   IF NOT EXISTS (SELECT 1 FROM [Sales_Return_payment_detail])
   INSERT INTO [Sales_Return_payment_detail] ([company], [branch], [voucher_no], [payment_type_id], [amount])
          SELECT 
      a.[company]
      ,a.[branch]
      ,a.[voucher_no]
      ,b.id
      ,a.[Paid_amt1]
  FROM [Sales_Return_pos_ver-06-2026] A inner join [payment_type] B on a.Payment_type=b.[payment_type_name] where a.[Paid_amt1] > 0

  union all
  SELECT 
      a.[company]
      ,a.[branch]
      ,a.[voucher_no]
      ,b.id
      ,a.[Paid_amt2]
  FROM [Sales_Return_pos_ver-06-2026] A inner join [payment_type] B on a.[Payment_type2]=b.[payment_type_name]  where a.[Paid_amt2] > 0  
union all
SELECT 
    [company]
    ,[branch]
    ,[voucher_no]
    ,3
    ,[Bal_amt]
FROM [Sales_Return_pos_ver-06-2026]  where [Bal_amt] > 0
                "
        obj_new.CommandText = strSQL
        Try
            ' Failures are ignored here as well, so Table_Updation4 goes on to write the version
            ' marker.
            obj_new.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds a row with the version marker, company, branch and username 1 and the server's current
    ''' date, only when the INFORMATION_SCHEMA query finds columns for update_details. Nothing
    ''' checks for an existing marker, so each run adds another row, and insert errors are
    ''' swallowed.
    ''' </summary>
    Private Sub insert_updation_detail()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_details'")
        If obj.dt.Rows.Count > 0 Then
            strSQL = " 
                INSERT INTO [update_details] ([company]   ,[branch]  ,[update_version]  ,[date]  ,[username]) values (1 ,1 ,'ver-07-2026'  ,getdate()  ,1)          
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
