' Upgrades an existing SQL Server database in one pass. Table_Updation3 opens a connection and
' runs a fixed sequence of private steps: drop old views and tables, move legacy tables aside
' under a versioned name, create new tables through Updation6, copy legacy rows into them, and
' rebuild views. Most steps first probe INFORMATION_SCHEMA or check that a target is empty, and
' act only when their work is not yet done, so a later run skips completed work. Schema changes
' and some copies go through the shared command obj_new on objCon. Probes and many inserts go
' through obj, whose obj.dt is replaced by each gettable call. The order of steps in
' Table_Updation3 matters, because later copies read the archives, views and columns that earlier
' steps produce.
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class UpdateClass3
    ''' <summary>
    ''' Supplies the gettable and execon helpers and the connection string. The rows of the latest
    ''' gettable call are read back from obj.dt, so each probe result must be tested before the next
    ''' gettable call replaces it.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' A second connection built from obj's connection string. It is opened and closed only inside
    ''' Table_Updation3, so obj_new can execute only while that method is running.
    ''' </summary>
    Dim objCon As New SqlConnection(obj.con.ConnectionString) ' ADO.NET connection object
    ''' <summary>
    ''' One command object reused by every ExecuteNonQuery in this class. Each step sets CommandText
    ''' itself before executing, so no step depends on text left behind by another.
    ''' </summary>
    Dim obj_new As SqlCommand
    ''' <summary>
    ''' Helper objects called by the steps below. Updation6 and Updation7 get InitializeConnection
    ''' at the start of Table_Updation3 before any step uses them; Updation8 is called without that.
    ''' </summary>
    Dim Updation6 As New UpdateClass6_create_table
    Dim Updation7 As New UpdateClass7_insertData
    Dim Updation8 As New UpdateClass8
    ''' <summary>
    ''' Scratch buffer for SQL text, shared by all steps and overwritten before each use.
    ''' </summary>
    Dim strSQL As String
    ''' <summary>
    ''' Filled in new_alter from Class_sharedData.Shoptype and used there to choose which payment
    ''' types to copy.
    ''' </summary>
    Dim shop_type As String
    ''' <summary>
    ''' These session values are copied from Class_sharedData at the start of Table_Updation3.
    ''' </summary>
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Windows.Forms.Form
    Dim CompanyId As String
    Dim BranchId As String

    ''' <summary>
    ''' Runs the whole upgrade. The instance is single-use: objCon is set to Nothing at the end, so
    ''' a second call on the same object would fail at objCon.Open. Create a fresh UpdateClass3 for
    ''' each run.
    ''' </summary>
    Public Sub Table_Updation3()
        ' The connection must be open before CreateCommand binds obj_new to it, because every
        ' later ExecuteNonQuery in this class runs on that command.
        objCon.Open()
        obj_new = objCon.CreateCommand
        Updation6.InitializeConnection()
        Updation7.InitializeConnection()

        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ' drop_views must come first. It removes views, including product_master_quick_search,
        ' that productMaster_alter rebuilds at its end and that insert_data_into_voucher_table
        ' then joins. So productMaster_alter must stay ahead of the voucher copy.
        drop_views()
        ' The renames must precede the two Create calls. sp_rename frees the original table names,
        ' and the copy steps further down read from the renamed archives.
        RenameVoucherTable()
        CreateVoucher_Tables()
        CreateVoucherTransaction_Tables()
        ' Runs before the voucher copy because the transaction copies join product_items and
        ' product_master_quick_search, which this step fills and rebuilds.
        productMaster_alter()
        new_alter()
        ' Adds company, branch, date, edit_date and username columns that later steps rely on.
        ' InsertSecurity writes them into security_master, and the non-restaurant path of
        ' printer_settings selects them from Computer_settings, so this call must stay ahead of
        ' both.
        addCompany_into_setting_table()

        invoiceFormatSettings()
        security_master()
        altercompanyId()
        insert_data_into_voucher_table()
        ' These two run after the copies because they rewrite copied values. For example,
        ' product_items rows inserted by productMaster_alter carry disc_type 'SR', which
        ' update_discount_type then turns into 'Fixed'.
        update_discount_type()
        update_store_number()
        alter_ledgerTable()
        barcodeNumberSettings()
        Delete_unnecessary_rows()
        printer_settings()
        createSubCategoryAndBrand()

        ' Both of the last two steps act only when an update_details table exists; without it,
        ' neither the version row nor the view calls happen.
        insert_updation_detail()
        alter_view()

        ' Closing here ends the only window in which obj_new can run. Clearing the reference is
        ' what makes the instance single-use.
        objCon.Close()
        objCon = Nothing

    End Sub
    ''' <summary>
    ''' Probes Sub_Category_master by listing its columns. Zero rows means the table is absent, and
    ''' only then are both Updation6 calls made. Brand_master is not probed itself, so its call
    ''' follows the Sub_Category_master result alone.
    ''' </summary>
    Private Sub createSubCategoryAndBrand()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sub_Category_master'")
        If obj.dt.Rows.Count > 0 Then
        Else
            Updation6.Sub_Category_master()
            Updation6.Brand_master()
        End If

    End Sub
    ''' <summary>
    ''' Seeds printer_settings from legacy printer data once, then removes the legacy printer
    ''' columns from Computer_settings. Everything after the Updation6 call sits in one Try that
    ''' swallows any error, so a failing copy or drop leaves the tables as they were after the last
    ''' statement that succeeded.
    ''' </summary>
    Private Sub printer_settings()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printer_settings'")
        If obj.dt.Rows.Count > 0 Then
            Updation6.printer_settings()
        Else
            Updation6.printer_settings()
        End If

        Try
            ' Check if printer_settings table is empty
            Dim checkTable = obj.gettable("SELECT COUNT(*) FROM [printer_settings]")

            ' COUNT(*) yields a single row; its first cell is the row count. Copying starts only
            ' when the count is 0, so existing printer rows prevent a second copy on a later run.
            If checkTable.Rows.Count > 0 AndAlso Convert.ToInt32(checkTable.Rows(0)(0)) = 0 Then

                ' Determine shop type FIRST
                Dim shopTypeValue As String = ""
                ' Shop type comes from the first settings row. If settings has no rows,
                ' shopTypeValue stays empty and the non-restaurant path below is taken.
                obj.gettable("SELECT TOP 1 [shop_type] FROM [settings]")
                If obj.dt.Rows.Count > 0 Then
                    shopTypeValue = obj.dt.Rows(0)("shop_type").ToString()
                End If

                ' Choose which insert script to use
                Dim printerSQL As String = ""

                ' Only the exact values Restaurant or Coffee Shop take this path, which copies the
                ' printer_settings_pos archive. Company and branch are fixed at 1, five receipt
                ' printers map to receipt_printer1 to 5, invoice_model goes to invoice_format1,
                ' and most other printer fields are NULL. Any other value, such as Retail, takes
                ' the Computer_settings path.
                If shopTypeValue = "Restaurant" OrElse shopTypeValue = "Coffee Shop" Then
                    ' RESTAURANT - with reciept_printer2
                    printerSQL = "INSERT INTO [printer_settings] ([company], [branch], [system_name], [receipt_printer1], " &
                        "[invoice_format1], [receipt_printer2], [invoice_format2], [receipt_printer3], [invoice_format3], " &
                        "[receipt_printer4], [invoice_format4], [receipt_printer5], [invoice_format5], [barcode_printer], " &
                        "[barcode_format], [aditional_Printer], [aditional_Printer_invoice_format], [Printer_type], " &
                        "[printing_copy], [Printing_mode], [date], [edit_date], [username]) " &
                        "SELECT 1, 1, [system_name], [reciept_printer1], [invoice_model], [reciept_printer2], NULL, " &
                        "[reciept_printer3], NULL, " &
                        "[reciept_printer4], NULL, " &
                        "[reciept_printer5], NULL, " &
                        "NULL, NULL, NULL, NULL, NULL, NULL, " &
                        "[Printing_mode], GETDATE(), GETDATE(), 1 " &
                        "FROM [printer_settings_pos_ver-06-2026]"

                Else
                    ' NOT RESTAURANT - printer2 = NULL
                    printerSQL = "INSERT INTO [printer_settings] ([company], [branch], [system_name], [receipt_printer1], " &
                        "[invoice_format1], [receipt_printer2], [invoice_format2], [receipt_printer3], [invoice_format3], " &
                        "[receipt_printer4], [invoice_format4], [receipt_printer5], [invoice_format5], [barcode_printer], " &
                        "[barcode_format], [aditional_Printer], [aditional_Printer_invoice_format], [Printer_type], " &
                        "[printing_copy], [Printing_mode], [date], [edit_date], [username]) " &
                        "SELECT [company], [branch], [system_name], [reciept_printer], [invoice_model], NULL, NULL, " &
                        "NULL, NULL, NULL, NULL, NULL, NULL, " &
                        "[barcode_printer], NULL, [aditional_Printer], NULL, [Printer_type], " &
                        "[printing_copy], NULL, [date], [edit_date], [username] " &
                        "FROM [Computer_settings]"

                End If

                ' Execute insert query if printerSQL is not empty
                If Not String.IsNullOrEmpty(printerSQL) Then
                    ' The non-restaurant script copies each Computer_settings row, putting
                    ' reciept_printer in receipt_printer1 and invoice_model in invoice_format1,
                    ' and leaves printers 2 to 5 NULL. The restaurant script copies from the
                    ' archive instead.
                    obj_new.CommandText = printerSQL
                    obj_new.ExecuteNonQuery()
                End If


                ' The drop must follow the copy, because the dropped columns are the ones the
                ' non-restaurant script reads. Checking for reciept_printer first limits the drop
                ' to runs where those columns are still present. The drop is attempted after
                ' either copy path.
                obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings' and COLUMN_NAME ='reciept_printer'")
                If obj.dt.Rows.Count > 0 Then
                    strSQL = "ALTER TABLE Computer_settings DROP COLUMN [reciept_printer]  ,[barcode_printer]  ,[Printer_type] ,[printing_copy] ,[aditional_Printer_type]  ,[aditional_Printer] ,[invoice_model];"
                    obj_new.CommandText = strSQL
                    ' A failed drop is swallowed, so the copied printer rows stay even if the
                    ' legacy columns remain.
                    Try
                        obj_new.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try

                End If


            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Removes duplicate voucherSettings rows and retires four entries from coulmn_visible_master.
    ''' Each part is gated on its table existing, so a database without either table passes through
    ''' untouched.
    ''' </summary>
    Private Sub Delete_unnecessary_rows()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'voucherSettings'")
        If obj.dt.Rows.Count > 0 Then
            ' Rows are numbered within each company, branch and voucherType group in id order, and
            ' every row after the first is deleted. Deleting through the CTE removes rows from
            ' voucherSettings itself. For example, ids 4, 7 and 9 in one group keep 4 and delete 7
            ' and 9.
            strSQL = " 
                  ;WITH CTE AS
                    (
                        SELECT *,
                               ROW_NUMBER() OVER
                               (
                                   PARTITION BY company, branch, voucherType
                                   ORDER BY id
                               ) AS RN
                        FROM voucherSettings
                    )
                    DELETE FROM CTE
                    WHERE RN > 1;   
                     "
            obj_new.CommandText = strSQL
            ' A failure here is swallowed silently, unlike the delete further down.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

        ' This probe uses INFORMATION_SCHEMA.TABLES and selects 1, so it yields one row when the
        ' table exists and none otherwise.
        obj.gettable("     SELECT 1     FROM INFORMATION_SCHEMA.TABLES    WHERE TABLE_NAME = 'coulmn_visible_master'   ")
        If obj.dt.Rows.Count > 0 Then
            ' Deletes rows by exact column_name match; names not present are simply not matched,
            ' so running it again deletes nothing new.
            strSQL = "
            DELETE FROM coulmn_visible_master
            WHERE column_name IN
            (
                'Barcode',
                'Sale Panel',
                'Additional Barcode',
                'Rate Inclusive Tax In POS'
            );
        "

            obj_new.CommandText = strSQL

            ' Errors here are shown to the user in a message box, and the run then continues with
            ' the next step.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Creates barcodeNumberSettings only when the table is absent, then seeds it from the archived
    ''' invoice_no_master. An existing table is left alone, so the seed happens once.
    ''' </summary>
    Private Sub barcodeNumberSettings()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'barcodeNumberSettings'")
        If obj.dt.Rows.Count > 0 Then
        Else
            Updation6.barcodeNumberSettings()
            ' Positional insert without a column list: one row per archived invoice_no_master row,
            ' with fixed company and branch 1, empty strings, barcode_no, and a trailing 1. It
            ' depends on the new table's column order matching this SELECT.
            obj.execon("
                 INSERT INTO [barcodeNumberSettings]              SELECT 1,1,'',   [barcode_no] ,''  ,''  ,1  FROM [invoice_no_master_ver-06-2026]  
            ")
            ' Every row gets the barcode_no of the first Branch_Abbreviation archive row. If that
            ' archive is empty, the sub-query yields no row and barcodeAbbreviation becomes NULL.
            obj.execon("UPDATE barcodeNumberSettings SET barcodeAbbreviation = (SELECT TOP 1 barcode_no  FROM [Branch_Abbreviation_ver-06-2026])")
        End If
    End Sub
    ''' <summary>
    ''' Adds Arabic address columns and SWIFTBIC to account_ledger once, gated on StreetName_ar,
    ''' then fills the Arabic columns from the existing ones.
    ''' </summary>
    Private Sub alter_ledgerTable()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'account_ledger' and COLUMN_NAME ='StreetName_ar'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' A failed ALTER is swallowed, and the updates below still run.
            strSQL = "ALTER TABLE account_ledger ADD 	[district_ar] [nvarchar](100) NULL, [StreetName_ar] [nvarchar](100) NULL,[Additional_StreetName_ar] [nvarchar](100) NULL,[SWIFTBIC] [nvarchar](50) NULL  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' The updates run as separate commands after the ALTER, so the new columns exist when
            ' each update is compiled. district is filled only where it is an empty string; NULL
            ' districts do not match = '' and stay NULL.
            obj.execon("UPDATE [account_ledger] SET [district]=CitySubdivisionName where  [district]=''  ")
            ' These three copy the English address fields into the new Arabic columns for every
            ' row, overwriting nothing because the columns were just added.
            obj.execon("UPDATE [account_ledger] SET [district_ar]=CitySubdivisionName   ")
            obj.execon("UPDATE [account_ledger] SET [StreetName_ar]=StreetName   ")
            obj.execon("UPDATE [account_ledger] SET [Additional_StreetName_ar]=Additional_StreetName  ")
        End If
    End Sub
    ''' <summary>
    ''' Runs on every upgrade without a gate. Every Product_master row gets store 1, and each listed
    ''' transaction table has its warehouse set to '1'.
    ''' </summary>
    Private Sub update_store_number()
        obj.execon("UPDATE [Product_master] SET [store]=1  ")

        Dim tables() As String = {
    "Sales_transaction", "Edited_Sales_transaction", "holded_transaction", "Sales_transaction_return",
    "purchase_transaction", "purchase_transaction_return", "quotation_transaction",
    "Sales_order_transaction", "purchase_order_transaction", "Contract_transaction",
    "Delivery_Challan_transaction", "opening_stock_transaction", "damage_transaction",
    "deleted_transaction"
}

        ' Table names come from the fixed array and are placed inside brackets in the interpolated
        ' SQL. A table in the list that does not exist makes that execon call fail.
        For Each tbl In tables
            ' The WHERE skips rows already at '1'. Rows whose warehouse is NULL also fail the <>
            ' test, so they stay NULL.
            obj.execon($"UPDATE [{tbl}] SET [warehouse]='1' WHERE [warehouse]<>'1'")
        Next
    End Sub
    ''' <summary>
    ''' Converts the legacy discount code 'SR' to 'Fixed' in product_items and every transaction
    ''' table. Rows already converted no longer match, so repeated runs change nothing further.
    ''' </summary>
    Private Sub update_discount_type()
        Dim tables() As String = {
    "product_items", "Sales_transaction", "Edited_Sales_transaction", "holded_transaction", "Sales_transaction_return",
    "purchase_transaction", "purchase_transaction_return", "quotation_transaction",
    "Sales_order_transaction", "purchase_order_transaction", "Contract_transaction",
    "Delivery_Challan_transaction", "opening_stock_transaction", "damage_transaction",
    "deleted_transaction"
}

        For Each tbl In tables
            obj.execon($"UPDATE [{tbl}] SET [disc_type]='Fixed' WHERE [disc_type]='SR'")
        Next
    End Sub


    ''' <summary>
    ''' Copies legacy voucher data into the new voucher tables in three independent blocks. The
    ''' first is gated on holded_invoice being empty, the second on Sales_invoice being empty, and
    ''' the third on Sales_transaction being empty. Each block reads from the archives made by
    ''' RenameVoucherTable.
    ''' </summary>
    Private Sub insert_data_into_voucher_table()

        ' The inserts in this block run only while holded_invoice is empty, and the edited and
        ' stock inserts also skip a target that already has rows, so a later run does not repeat them.
        obj.gettable("select  * FROM [holded_invoice]  ")
        If obj.dt.Rows.Count = 0 Then
            ' This Updation6 call is made before any insert in the block, so the copies below run
            ' against whatever it has set up.
            Updation6.alter_VoucherTransaction_table()
            ' Positional insert into Edited_Sales_invoice from its archive. tax_amt fills the
            ' first tax amount, the other three are 0, and amount_received is ISNULL(Paid_amt, 0),
            ' so a NULL Paid_amt gives 0. change_return is 0 and the invoice text is 'Sales
            ' Invoice'.
            obj.execon(" IF NOT EXISTS (SELECT 1 FROM [Edited_Sales_invoice])
                 INSERT INTO [Edited_Sales_invoice]              SELECT [company]       ,[branch]       ,[voucher_no]       ,[invoice_type]       ,[client]      
                ,[walk_in_client]       ,[date]       ,[time]       ,[taxable_amt]       ,[nontaxable_amt]       ,[sub_total]       ,[discount]       ,[taxable_disc_amt]     
                ,[gross_amt]       ,[tax_amt] 	  ,0,0,0       ,[net_amt]       ,[Return_amt]       ,[freight_amt]       ,[discountFromNet]       ,[rounding_off]      
                ,[Net_payable]       ,[Paid_amt]       ,[Bal_amt]       ,[advance_amt]       ,[client_balanace]       ,[originalInvoice_no]       ,[return_trx_no]     
                ,[quotation_no]       ,[contract_no]       ,[order_no]       ,[refer_no]       ,[dueOrderdate]       ,[amount_in_words]       ,[service_ticket_no]     
                ,[service_item_no]       ,[aditional_terms]       ,[Hijri_date]       ,[financial_year]       ,[username]       ,[entryDate]       ,[editDate], ISNULL([Paid_amt], 0), 0, 'Sales Invoice', [edited_no], [edited_user]
                FROM [Edited_Sales_invoice_ver-06-2026]   
            ")
            ' Only archive lines whose barcode matches a product_items row are copied; unmatched
            ' lines are dropped by the inner join. tax_percentage and tax_amount become the
            ' vat_cgst pair, the other tax fields are 0, warehouse, status and sl_no are fixed at
            ' 1, and size and color are empty.
            obj.execon(" IF NOT EXISTS (SELECT 1 FROM [Edited_Sales_transaction])
                  INSERT INTO [Edited_Sales_transaction]
                  (
                      [voucher_no], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount],
                      [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount],
                      [Item_total], [warehouse], [status], [sl_no], [financial_year], [size], [color], [edited_no]
                  )
             	  SELECT [voucher_no]   ,[itemId]   ,[exp_date]  ,[batch_no] ,[um] ,[qty] ,[price] ,a.[disc_type] ,[item_discount]  ,[amount]
                         ,[tax_percentage]  ,[tax_amount],0,0,0,0,0,0  ,[Item_total]  ,1   ,1  ,1  ,[financial_year],'','',edited_no
                  FROM [Edited_Sales_transaction_ver-06-2026] A inner join [product_items]B on a.barcode=b.barcode
            ")
            ' Copies held invoices with invoice_type 1, zero paid, balance, advance and client
            ' balance, empty date-like texts, and financial_year 1. Unlike the edited copies it
            ' has no IF NOT EXISTS; the enclosing holded_invoice-empty check is what prevents a
            ' repeat.
            obj.execon("
                 INSERT INTO [holded_invoice]                   SELECT [company]       ,[branch]       ,[voucher_no]       ,1      ,[client]      
                ,[walk_in_client]       ,[date]       ,[time]       ,[taxable_amt]       ,[nontaxable_amt]       ,[sub_total]       ,[discount]       ,[taxable_disc_amt]     
                ,[gross_amt]       ,[tax_amt] 	  ,0,0,0       ,[net_amt]       ,[Return_amt]       ,[freight_amt]       ,[discountFromNet]       ,[rounding_off]      
                ,[Net_payable]       ,0       ,0       ,0     ,0      ,[originalInvoice_no]       ,[return_trx_no]     
                ,[quotation_no]       ,[contract_no]       ,[order_no]       ,[refer_no]       ,[dueOrderdate]       ,''      ,[service_ticket_no]     
                ,[service_item_no]       ,[aditional_terms]       ,''       ,1      ,[username]       ,''       ,''    ,0, 0, 2  
                FROM [holded_Sales_invoice_ver-06-2026]  
            ")
            ' itemid comes from product_master_quick_search through the barcode join, so this
            ' needs the view that productMaster_alter rebuilds. The archived warehouse and sl_no
            ' are kept, and financial_year is fixed at 1.
            obj.execon("
                            INSERT INTO [holded_transaction]
                            (
                                [voucher_no], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount],
                                [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount],
                                [Item_total], [warehouse], [status], [sl_no], [financial_year], [size], [color]
                            )
          	                SELECT [voucher_no]   ,b.[itemId]   ,a.[exp_date]  ,a.[batch_no] ,[um] ,[qty] ,[price] ,a.[disc_type] ,[item_discount]  ,[amount]
                                   ,a.[tax_percentage]  ,a.[tax_amount],0,0,0,0,0,0  ,[Item_total]  ,a.[warehouse]   ,1  ,[sl_no]  ,1,'',''
                            FROM [holded_Sales_transaction_ver-06-2026] A inner join [product_master_quick_search]B on a.barcode=b.barcode
            ")

            ' Stock_Maintanance is created only when the table is absent; the copy below runs
            ' either way.
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Stock_Maintanance'")
            If obj.dt.Rows.Count > 0 Then
            Else
                Updation6.Stock_Maintanance()
            End If
            ' Copies stock rows once, only while Stock_Maintanance is empty. Company and branch
            ' are fixed at 1, and itemid is looked up by barcode in the quick search view, so
            ' archived rows with an unknown barcode are not copied.
            obj.execon(" IF NOT EXISTS (SELECT 1 FROM [Stock_Maintanance])
                           INSERT INTO [Stock_Maintanance]
          	        SELECT 
      1      ,1      ,[Transaction_no]      ,[year]
      ,[time]      ,b.[itemid]      ,''
      ,a.[batch_no]      ,[um]      ,[qty]
      ,a.[warehouse]      ,a.[status]
      ,1      ,''      ,''      ,[username]
      ,1      ,''      ,''	  
  FROM [Stock_Maintanance_ver-06-2026]A inner join [product_master_quick_search]B on a.barcode=b.barcode

                                ")

        End If

        ' Only Sales_invoice is checked for rows. When it is empty, every table in the list is
        ' filled from its archive, with no check on the other targets.
        obj.gettable("select  * FROM [Sales_invoice]  ")
        If obj.dt.Rows.Count = 0 Then
            Dim tables As String() = {
    "Sales_invoice", "Sales_Return", "purchase_invoice", "purchase_return",
    "Quotation_invoice", "Sales_order_invoice", "purchase_order_invoice",
    "Contract_invoice", "Delivery_Challan_invoice", "opening_stock", "damage_invoice"
}

            For Each tbl In tables
                ' Determine voucher_type_id
                Dim voucherTypeId As Integer = 0

                ' Each invoice table gets a fixed voucher_type_id. For example, purchase_return
                ' gives 4 and opening_stock gives 10. A table name missing from this chain would
                ' keep 0.
                If tbl = "Sales_invoice" Then
                    voucherTypeId = 2
                ElseIf tbl = "Sales_Return" Then
                    voucherTypeId = 3
                ElseIf tbl = "purchase_invoice" Then
                    voucherTypeId = 1
                ElseIf tbl = "purchase_return" Then
                    voucherTypeId = 4
                ElseIf tbl = "Quotation_invoice" Then
                    voucherTypeId = 5
                ElseIf tbl = "Sales_order_invoice" Then
                    voucherTypeId = 6
                ElseIf tbl = "purchase_order_invoice" Then
                    voucherTypeId = 7
                ElseIf tbl = "Contract_invoice" Then
                    voucherTypeId = 8
                ElseIf tbl = "Delivery_Challan_invoice" Then
                    voucherTypeId = 9
                ElseIf tbl = "opening_stock" Then
                    voucherTypeId = 10
                ElseIf tbl = "damage_invoice" Then
                    voucherTypeId = 11
                End If

                ' Both the target and the archive name are built from tbl: the archive is the same
                ' name with the version suffix. tax_amt goes into vat_cgst_amount and the three
                ' other taxes are 0. amount_received is ISNULL(Paid_amt, 0), change_return is 0,
                ' and the type id is embedded as a literal.
                obj.execon($"
                        INSERT INTO [{tbl}]
                        (
                            [company], [branch], [voucher_no], [invoice_type], [client],
                            [walk_in_client], [date], [time], [taxable_amt], [nontaxable_amt],
                            [sub_total], [discount], [taxable_disc_amt], [gross_amt],
                            [vat_cgst_amount], [sgst_amount], [igst_amount], [cess_amount],
                            [net_amt], [Return_amt], [freight_amt], [discountFromNet], [rounding_off],
                            [Net_payable], [Paid_amt], [Bal_amt], [advance_amt], [client_balanace],
                            [originalInvoice_no], [return_trx_no], [quotation_no], [contract_no],
                            [order_no], [refer_no], [dueOrderdate], [amount_in_words],
                            [service_ticket_no], [service_item_no], [aditional_terms], [Hijri_date],
                            [financial_year], [username], [entryDate], [editDate], [amount_received], [change_return], [voucher_type_id]
                        )
                         SELECT [company]       ,[branch]       ,[voucher_no]       ,[invoice_type]       ,[client]      
                                ,[walk_in_client]       ,[date]       ,[time]       ,[taxable_amt]       ,[nontaxable_amt]       ,[sub_total]       ,[discount]       ,[taxable_disc_amt]     
                                ,[gross_amt]       ,[tax_amt] 	  ,0,0,0       ,[net_amt]       ,[Return_amt]       ,[freight_amt]       ,[discountFromNet]       ,[rounding_off]      
                                ,[Net_payable]       ,[Paid_amt]       ,[Bal_amt]       ,[advance_amt]       ,[client_balanace]       ,[originalInvoice_no]       ,[return_trx_no]     
                                ,[quotation_no]       ,[contract_no]       ,[order_no]       ,[refer_no]       ,[dueOrderdate]       ,[amount_in_words]       ,[service_ticket_no]     
                                ,[service_item_no]       ,[aditional_terms]       ,[Hijri_date]       ,[financial_year]       ,[username]       ,[entryDate]       ,[editDate], ISNULL([Paid_amt], 0), 0, {voucherTypeId}
                        FROM [{tbl}_ver-06-2026]
                    ")
            Next
        End If


        ' The transaction copy is gated on Sales_transaction alone, in the same way the invoice
        ' copy is gated on Sales_invoice.
        obj.gettable("select  * FROM [Sales_transaction]  ")

        If obj.dt.Rows.Count = 0 Then
            Dim tables As String() = {
    "Sales_transaction", "Sales_transaction_return", "purchase_transaction", "purchase_transaction_return",
    "quotation_transaction", "Sales_order_transaction", "purchase_order_transaction",
    "Contract_transaction", "Delivery_Challan_transaction", "opening_stock_transaction",
    "damage_transaction"
}

            For Each tbl In tables
                ' The inner join on barcode keeps only archive lines whose barcode exists in
                ' product_items. The archived warehouse, status and sl_no are kept. tax_percentage
                ' and tax_amount fill the vat_cgst pair, the other four tax fields are 0, and size
                ' and color are empty.
                obj.execon($"
        INSERT INTO [{tbl}]
        (
            [voucher_no], [itemid], [exp_date], [batch_no], [um],
            [qty], [price], [disc_type], [item_discount], [amount],
            [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount],
            [igst_rate], [igst_amount], [cess_rate], [cess_amount],
            [Item_total], [warehouse], [status], [sl_no], [financial_year],
            [size], [color]
        )
         SELECT [voucher_no]   ,[itemId]   ,[exp_date]  ,[batch_no] ,[um] ,[qty] ,[price] ,a.[disc_type] ,[item_discount]  ,[amount]
      ,[tax_percentage]  ,[tax_amount],0,0,0,0,0,0  ,[Item_total]  ,[warehouse]   ,[status]  ,[sl_no]  ,[financial_year],'',''
        FROM [{tbl}_ver-06-2026] A
        INNER JOIN [product_items] B
            ON A.[barcode] = B.[barcode]
    ")
            Next
        End If



    End Sub
    Private Sub CreateVoucherTransaction_Tables()
        Updation6.CreateVoucherTransactionTables()
    End Sub
    Private Sub CreateVoucher_Tables()
        Updation6.CreateVoucherTables()
    End Sub
    ''' <summary>
    ''' Moves each listed legacy table aside by renaming it to its name plus the suffix. Only the
    ''' Sales_invoice archive is probed: if it already exists, the whole list is skipped, so the
    ''' renames happen once.
    ''' </summary>
    Private Sub RenameVoucherTable()
        ' The suffix is also spelled inline in the probes and copies throughout this class, so
        ' changing it here alone would break them.
        Dim ver As String = "_ver-06-2026"

        obj.gettable("
        SELECT TABLE_NAME
        FROM INFORMATION_SCHEMA.TABLES
        WHERE TABLE_NAME = 'Sales_invoice_ver-06-2026'")
        If obj.dt.Rows.Count > 0 Then
            Exit Sub
        End If


        ' The list covers the voucher tables and also other tables, such as company_info,
        ' invoice_no_master, Branch_Abbreviation and printer_settings_pos, whose archives later
        ' steps read.
        Dim tables As String() = {
    "Sales_invoice", "Sales_transaction",
    "Edited_Sales_invoice", "Edited_Sales_transaction",
    "holded_Sales_invoice", "holded_Sales_transaction",
    "Sales_Return", "Sales_transaction_return",
    "purchase_invoice", "purchase_transaction",
    "purchase_return", "purchase_transaction_return",
    "Quotation_invoice", "quotation_transaction",
    "Sales_order_invoice", "Sales_order_transaction",
    "purchase_order_invoice", "purchase_order_transaction",
    "Contract_invoice", "Contract_transaction",
    "Delivery_Challan_invoice", "Delivery_Challan_transaction",
    "opening_stock", "opening_stock_transaction",
    "damage_invoice", "damage_transaction",
    "deleted_Sales_invoice", "deleted_Sales_transaction",
    "deleted_purchase_invoice", "deleted_purchase_transaction",
    "Stock_Maintanance",
    "company_info", "branch_profile", "invoice_no_master",
    "Branch_Abbreviation", "Cash_collection", "Payment_master",
    "expense_entry", "Item_group_master", "item_master", "printer_settings_pos",
    "Sales_invoice_pos", "Sales_return_pos",
    "Sales_transaction_pos", "Sales_transaction_return_pos",
      "Inv_QR_code_pos", "Inv_return_QR_code_pos",
    "order_Sales_invoice_pos", "order_Sales_transaction_pos", "table_master", "bank_account_master"
}

        For Each t In tables
            ' Each rename is attempted separately, so a table that does not exist fails on its own
            ' without stopping the others.
            RenameTable(t, t & ver)
        Next
    End Sub
    ''' <summary>
    ''' Runs sp_rename and swallows any error, so absent tables and names already taken pass
    ''' silently. Callers cannot tell whether the rename happened.
    ''' </summary>
    Private Sub RenameTable(oldName As String, newName As String)
        Try
            ' The names are placed directly inside quotes. The callers pass fixed names without
            ' quote characters.
            strSQL = $"EXEC sp_rename '{oldName}', '{newName}';"
            obj_new.CommandText = strSQL
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Renames company_id and branch_id columns to company and branch in the ZATCA-related tables,
    ''' gated on zatca_settings still having company_id. Each rename has its own Try, so one absent
    ''' table or column does not stop the rest. stateMaster and cityMaster get only the company
    ''' rename.
    ''' </summary>
    Private Sub altercompanyId()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'zatca_settings' and COLUMN_NAME ='company_id'")
        If obj.dt.Rows.Count > 0 Then

            ' The 'COLUMN' argument tells sp_rename that the first name is table.column rather
            ' than an object name. Once this succeeds, the gate column is gone and later runs skip
            ' the block.
            strSQL = "EXEC sp_rename 'zatca_settings.company_id', 'company', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "EXEC sp_rename 'zatca_settings.branch_id', 'branch', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            strSQL = "EXEC sp_rename 'zatcaIntegration.company_id', 'company', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "EXEC sp_rename 'zatcaIntegration.branch_id', 'branch', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            strSQL = "EXEC sp_rename 'reportingClearanceTable.company_id', 'company', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "EXEC sp_rename 'reportingClearanceTable.branch_id', 'branch', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            strSQL = "EXEC sp_rename 'pihTable.company_id', 'company', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "EXEC sp_rename 'pihTable.branch_id', 'branch', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "EXEC sp_rename 'stateMaster.company_id', 'company', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "EXEC sp_rename 'cityMaster.company_id', 'company', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


        End If
    End Sub
    ''' <summary>
    ''' Adds the listed screens to security_master and then removes two retired ones. It relies on
    ''' addCompany_into_setting_table having added the company, branch, date, edit_date and username
    ''' columns that InsertSecurity writes.
    ''' </summary>
    Private Sub security_master()


        InsertSecurity("Sales Report")
        InsertSecurity("Purchase Report")
        InsertSecurity("Master")
        InsertSecurity("Utilities")
        InsertSecurity("Tools")
        InsertSecurity("Stock Status")
        InsertSecurity("Tax")
        InsertSecurity("Reports")
        InsertSecurity("Windows")
        InsertSecurity("Purchase Invoice")
        InsertSecurity("Debit Note")
        InsertSecurity("Sales Invoice")
        InsertSecurity("Sales Invoice POS")
        InsertSecurity("Credit Note POS")
        InsertSecurity("Credit Note")
        InsertSecurity("Opening Stock")
        InsertSecurity("Damage")
        InsertSecurity("Purchase Order")
        InsertSecurity("Sales Order")
        InsertSecurity("Quotation")
        InsertSecurity("Delivery Challan")
        InsertSecurity("Contract")
        InsertSecurity("Payment")
        InsertSecurity("Receipt")
        InsertSecurity("Contra")
        InsertSecurity("Journal")
        InsertSecurity("Expenses")
        InsertSecurity("Goods Transfer")
        InsertSecurity("Transaction History")
        InsertSecurity("Stock Adjustment")
        InsertSecurity("Date Closing")
        InsertSecurity("Barcode Merge")
        InsertSecurity("Base Unit Change")
        InsertSecurity("Accounts Lock")
        InsertSecurity("Product Location Finder")
        InsertSecurity("Product Master")
        InsertSecurity("Category Master")
        InsertSecurity("Unit Master")
        InsertSecurity("Customer Master")
        InsertSecurity("Supplier Master")
        InsertSecurity("Warehouse Master")
        InsertSecurity("Branch Master")
        InsertSecurity("Discount Master")
        InsertSecurity("User Master")
        InsertSecurity("Security Master")
        InsertSecurity("Location Master")
        InsertSecurity("Route Master")
        InsertSecurity("Settings")
        InsertSecurity("Daybook")
        InsertSecurity("Vat Status")
        InsertSecurity("Cash And Bank")
        InsertSecurity("Payroll")
        InsertSecurity("Nature of Account")
        InsertSecurity("Account Group")
        InsertSecurity("State Master")
        InsertSecurity("City Master")
        InsertSecurity("Ledger Account")
        InsertSecurity("Company Profile")
        InsertSecurity("Zatca Invoice Upload")
        InsertSecurity("Financial Report")
        InsertSecurity("Payment Type")
        InsertSecurity("Duty Schedule")
        InsertSecurity("Price Check")

        ' The retired screens are deleted after the inserts. A failure is shown in a message box
        ' and the run continues.
        strSQL = "
            DELETE FROM security_master
            WHERE screen_name IN
            (
                'Sku To UPC Convertor',
                'Expense Voucher'
                 );
        "

            obj_new.CommandText = strSQL

            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

    End Sub
    ''' <summary>
    ''' Adds three permission rows for a screen: Full Permission for Administrator, Read for
    ''' Standard and Deny for Local, all with company and branch 1. The check is on screen_name
    ''' alone, so if any row for the screen exists, in any group, none of the three is added.
    ''' </summary>
    Private Sub InsertSecurity(screenName As String)

        ' Single quotes in the screen name are doubled before it is placed inside the SQL literal,
        ' so a name such as O'Brien stays one string value.
        obj.execon("
            IF NOT EXISTS
            (
                SELECT 1
                FROM security_master
                WHERE screen_name = '" & screenName.Replace("'", "''") & "'
            )
            BEGIN

                INSERT INTO security_master
                (
                    screen_name,
                    permision,
                    group_name,
                    company,
                    branch,
                    [date],
                    edit_date,
                    username
                )
                VALUES
                ('" & screenName.Replace("'", "''") & "','Full Permission','Administrator','1','1',GETDATE(),GETDATE(),'1'),
                ('" & screenName.Replace("'", "''") & "','Read','Standard','1','1',GETDATE(),GETDATE(),'1'),
                ('" & screenName.Replace("'", "''") & "','Deny','Local','1','1',GETDATE(),GETDATE(),'1')

            END")

    End Sub
    ''' <summary>
    ''' Declared without an access modifier, so it is Public. If invoicePrintFields exists,
    ''' Updation8's delete is called; otherwise Updation6 supplies the table. In both cases
    ''' Updation7's insert follows.
    ''' </summary>
    Sub invoiceFormatSettings()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoicePrintFields'")
        If obj.dt.Rows.Count > 0 Then
            Updation8.Delete_invoiceFormatSettings()
        Else
            Updation6.invoicePrintFields()
        End If


        Updation7.invoicePrintFields_Data_insert()


    End Sub

    ''' <summary>
    ''' Stamps settings-like tables with company, branch and audit columns. First, when
    ''' company_profile lacks StreetName_ar, it creates the company and branch profiles and copies
    ''' them from the archived company_info. Each later block probes one column, adds nullable
    ''' columns with ALTER, and then stamps every row with 1 and GETDATE().
    ''' </summary>
    Private Sub addCompany_into_setting_table()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'company_profile' and COLUMN_NAME ='StreetName_ar'")
        If obj.dt.Rows.Count > 0 Then
        Else
            Updation6.company_profile()
            Updation6.branch_profile()
            ' Positional insert: each StreetName, Additional_StreetName and CitySubdivisionName
            ' value is selected twice, filling two adjacent target columns with the same text. It
            ' depends on company_profile's column order matching this SELECT.
            obj.execon("
                 INSERT INTO [company_profile]                   SELECT [comp_code],[company_name_EN]   ,[company_name_AR]      ,[General_EN]   ,[General_AR]      ,[country]    ,[state]      ,[cityName]    ,
 [Place_EN]      ,[Place_AR]  ,[StreetName]      ,[StreetName]    ,[Additional_StreetName]      ,[Additional_StreetName]   ,[CitySubdivisionName]      ,[CitySubdivisionName]    ,[building_no]      ,[PlotIdentification]    ,[pincode]
      ,[tax_no]   ,[CR_no]    ,[license_no]      ,[Mob_no]   ,[Lan_no]      ,[email]   ,[logo]   
  FROM [company_info_ver-06-2026] 
            ")
            ' The branch profile gets the name 'Branch 1' in both name columns and otherwise
            ' reuses the company_info fields, one row per archived company row.
            obj.execon("
                  INSERT INTO [branch_profile]                   SELECT 'Branch 1'   ,'Branch 1'  ,  [comp_code]  ,[General_EN]   ,[General_AR]      ,[country]    ,[state]      ,[cityName]    ,
 [Place_EN]      ,[Place_AR]  ,[StreetName]    ,[StreetName]    ,[Additional_StreetName]      ,[Additional_StreetName]    ,[CitySubdivisionName]      ,[CitySubdivisionName]    ,[building_no]      ,[PlotIdentification]    ,[pincode]
    ,[tax_no]   ,[CR_no]    ,[license_no]      ,[Mob_no]   ,[Lan_no]      ,[email]   ,[logo]  
FROM [company_info_ver-06-2026]
            ")
        End If

        ' The UPDATE runs as its own command after the ALTER, so the new columns exist when it is
        ' compiled. A swallowed ALTER failure still lets the UPDATE run, and that UPDATE then
        ' fails on the absent columns.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE settings ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [settings]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'barcode_settings' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE barcode_settings ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [barcode_settings]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'buttonSize' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE buttonSize ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [buttonSize]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        ' Computer_settings gains company, branch, date, edit_date and username here, which the
        ' non-restaurant printer copy in printer_settings reads later.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE Computer_settings ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [Computer_settings]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoice_no_master' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE invoice_no_master ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [invoice_no_master]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'location_master' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE location_master ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [location_master]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printer_settings_pos' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE printer_settings_pos ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [printer_settings_pos]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printing_preferances' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE printing_preferances ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [printing_preferances]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printing_preferances_pos' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE printing_preferances_pos ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [printing_preferances_pos]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'return_password' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE return_password ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [return_password]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'route_master' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE route_master ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [route_master]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If
        ' security_master gets its company and audit columns here, before security_master()
        ' inserts rows that fill them.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'security_master' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE security_master ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [security_master]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If
        ' token_master gets no date column, only edit_date, so its UPDATE stamps edit_date alone.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'token_master' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE token_master ADD 	[company] [int] NULL,[branch] [int] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [token_master]   SET      [company] = 1  ,[branch] =1  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'work_schedule' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE work_schedule ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [work_schedule]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'coulmn_visible_master' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE coulmn_visible_master ADD 	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [coulmn_visible_master]   SET      [company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        ' The footer and user tables are probed on date rather than company and receive only date
        ' columns; invoice_footer, footer_quotation and footer_contract also get username.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'pagefooter' and COLUMN_NAME ='date'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE pagefooter ADD 	[date] [date] NULL,	[edit_date] [date] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [pagefooter]   SET   [date] = GETDATE()  ,[edit_date] = GETDATE()  
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoice_footer' and COLUMN_NAME ='date'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE invoice_footer ADD 	[date] [date] NULL,	[edit_date] [date] NULL, [username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [invoice_footer]   SET   [date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'footer_quotation' and COLUMN_NAME ='date'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE footer_quotation ADD 	[date] [date] NULL,	[edit_date] [date] NULL, [username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [footer_quotation]   SET   [date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'footer_contract' and COLUMN_NAME ='date'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE footer_contract ADD 	[date] [date] NULL,	[edit_date] [date] NULL, [username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [footer_contract]   SET   [date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'user_master' and COLUMN_NAME ='date'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE user_master ADD 	[date] [date] NULL,	[edit_date] [date] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [user_master]   SET   [date] = GETDATE()  ,[edit_date] = GETDATE() 
                ")
        End If
    End Sub
    ''' <summary>
    ''' Adds company and status columns to warehouse_master, rebuilds payment_type from an archive,
    ''' and back-fills the four payment detail tables from archived invoices. The payment detail
    ''' copy joins payment_type, so the payment_type rebuild must come first.
    ''' </summary>
    Private Sub new_alter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'warehouse_master' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE warehouse_master ADD [status] [int] NULL,	[company] [int] NULL,[branch] [int] NULL,[date] [date] NULL,	[edit_date] [date] NULL,	[username] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            obj.execon("
                        UPDATE [warehouse_master]   SET       [status] = 1 ,[company] = 1  ,[branch] =1  ,[date] = GETDATE()  ,[edit_date] = GETDATE()  ,[username] = 1
                ")
        End If

        ' The live payment_type is renamed to the archive only when no archive exists yet, so it
        ' is never renamed a second time.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payment_type_ver-06-2026'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "EXEC sp_rename 'payment_type', 'payment_type_ver-06-2026';"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If

        ' Reached with no payment_type once the rename above has taken it away; the new table is
        ' then created and seeded from the archive.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payment_type'")
        If obj.dt.Rows.Count > 0 Then
        Else
            Updation6.payment_type()

            shop_type = Class_sharedData.Shoptype

            ' Restaurant and Coffee Shop drop four payment names. Any other shop type drops those
            ' four plus four more. For example, with shop type Retail an archived row named Jahez
            ' is not copied, while a restaurant keeps it.
            If shop_type = "Restaurant" Or shop_type = "Coffee Shop" Then

                strSQL = " 
                INSERT INTO [payment_type]
                          SELECT 
                1,
                1
                      ,[payment_type_name]
                      ,[ledger_name]
                      ,[payment_type_name_ar]
                        ,'initial'
                      ,[status]
	                ,  GETDATE()  
	                 , GETDATE()  
	                , 1
                  FROM [payment_type_ver-06-2026]    WHERE [payment_type_name] NOT IN ('Cheque','Net Bank','Tamara','Tabby')        
                "
            Else

                strSQL = " 
                INSERT INTO [payment_type]
                          SELECT 
                1,
                1
                      ,[payment_type_name]
                      ,[ledger_name]
                      ,[payment_type_name_ar]
                        ,'initial'
                      ,[status]
	                ,  GETDATE()  
	                 , GETDATE()  
	                , 1
                  FROM [payment_type_ver-06-2026]    WHERE [payment_type_name] NOT IN ('Cheque','Net Bank','Tamara','Tabby','HungerStation','Mrsool','Jahez','ToYou')        
                "
            End If

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' Guarantees a Credit payment type after the copy, even if the archive had none. It is
            ' added with its Arabic label and fixed company, branch and username values.
            obj.gettable("SELECT  [id]      ,[payment_type_name]  FROM [payment_type] where [payment_type_name]='Credit'")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [payment_type]    VALUES  ('1' ,'1'  ,'Credit'  ,null ,N'دائن'  ,'initial' ,'1', GETDATE()   , GETDATE()  ,'1')")
            End If

        End If

        ' The payment detail tables are created and filled only when Sales_payment_detail is
        ' absent.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_payment_detail'")
        If obj.dt.Rows.Count = 0 Then
            Updation6.Sales_payment_detail()
            Updation6.Sales_Return_payment_detail()
            Updation6.Purchase_payment_detail()
            Updation6.Purchase_Return_payment_detail()

            ' Each archived sales invoice yields up to three rows: Paid_amt1 under the type
            ' matched by Payment_type name, Paid_amt2 under Payment_type2, and Bal_amt under the
            ' fixed id 3. For example, Paid_amt1 60 as Cash, Paid_amt2 0 and Bal_amt 40 give two
            ' rows, 60 and 40. Names with no payment_type match are dropped.
            strSQL = " 
        INSERT INTO [Sales_payment_detail]
        (
            [company], [branch], [voucher_no], [payment_type_id], [amount],
            [vat_cgst_percentage], [sgst_percentage], [igst_percentage], [cess_percentage], [voucher_type_id]
        )
        SELECT 
            a.[company], a.[branch], a.[voucher_no], b.id, a.[Paid_amt1],
            0, 0, 0, 0, 2
        FROM [Sales_invoice_ver-06-2026] A 
        INNER JOIN [payment_type] B ON a.Payment_type = b.[payment_type_name] 
        WHERE a.[Paid_amt1] > 0

        UNION ALL

        SELECT 
            a.[company], a.[branch], a.[voucher_no], b.id, a.[Paid_amt2],
            0, 0, 0, 0, 2
        FROM [Sales_invoice_ver-06-2026] A 
        INNER JOIN [payment_type] B ON a.[Payment_type2] = b.[payment_type_name] 
        WHERE a.[Paid_amt2] > 0

        UNION ALL

        SELECT 
            [company], [branch], [voucher_no], 3, [Bal_amt],
            0, 0, 0, 0, 2
        FROM [Sales_invoice_ver-06-2026]  
        WHERE [Bal_amt] > 0
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Same three-part split for sales returns, tagged with voucher type 3.
            strSQL = " 
        INSERT INTO [Sales_Return_payment_detail]
        (
            [company], [branch], [voucher_no], [payment_type_id], [amount],
            [vat_cgst_percentage], [sgst_percentage], [igst_percentage], [cess_percentage], [voucher_type_id]
        )
        SELECT 
            a.[company], a.[branch], a.[voucher_no], b.id, a.[Paid_amt1],
            0, 0, 0, 0, 3
        FROM [Sales_Return_ver-06-2026] A 
        INNER JOIN [payment_type] B ON a.Payment_type = b.[payment_type_name] 
        WHERE a.[Paid_amt1] > 0

        UNION ALL

        SELECT 
            a.[company], a.[branch], a.[voucher_no], b.id, a.[Paid_amt2],
            0, 0, 0, 0, 3
        FROM [Sales_Return_ver-06-2026] A 
        INNER JOIN [payment_type] B ON a.[Payment_type2] = b.[payment_type_name]  
        WHERE a.[Paid_amt2] > 0  

        UNION ALL

        SELECT 
            [company], [branch], [voucher_no], 3, [Bal_amt],
            0, 0, 0, 0, 3
        FROM [Sales_Return_ver-06-2026]  
        WHERE [Bal_amt] > 0
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Same split for purchases, tagged with voucher type 1.
            strSQL = " 
        INSERT INTO [Purchase_payment_detail]
        (
            [company], [branch], [voucher_no], [payment_type_id], [amount],
            [vat_cgst_percentage], [sgst_percentage], [igst_percentage], [cess_percentage], [voucher_type_id]
        )
        SELECT 
            a.[company], a.[branch], a.[voucher_no], b.id, a.[Paid_amt1],
            0, 0, 0, 0, 1
        FROM [purchase_invoice_ver-06-2026] A 
        INNER JOIN [payment_type] B ON a.Payment_type = b.[payment_type_name] 
        WHERE a.[Paid_amt1] > 0

        UNION ALL

        SELECT 
            a.[company], a.[branch], a.[voucher_no], b.id, a.[Paid_amt2],
            0, 0, 0, 0, 1
        FROM [purchase_invoice_ver-06-2026] A 
        INNER JOIN [payment_type] B ON a.[Payment_type2] = b.[payment_type_name]  
        WHERE a.[Paid_amt2] > 0   

        UNION ALL

        SELECT 
            [company], [branch], [voucher_no], 3, [Bal_amt],
            0, 0, 0, 0, 1
        FROM [purchase_invoice_ver-06-2026]  
        WHERE [Bal_amt] > 0
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' In this block the first amount column is Paid_amt, Payment_type and Payment_type2
            ' are matched against payment_type.[id] instead of the name, and rows are tagged with
            ' voucher type 4.
            strSQL = " 
        INSERT INTO [Purchase_Return_payment_detail]
        (
            [company], [branch], [voucher_no], [payment_type_id], [amount],
            [vat_cgst_percentage], [sgst_percentage], [igst_percentage], [cess_percentage], [voucher_type_id]
        )
        SELECT 
            a.[company], a.[branch], a.[voucher_no], b.id, a.[Paid_amt],
            0, 0, 0, 0, 4
        FROM [purchase_return_ver-06-2026] A 
        INNER JOIN [payment_type] B ON a.Payment_type = b.[id] 
        WHERE a.[Paid_amt] > 0

        UNION ALL

        SELECT 
            a.[company], a.[branch], a.[voucher_no], b.id, a.[Paid_amt2],
            0, 0, 0, 0, 4
        FROM [purchase_return_ver-06-2026] A 
        INNER JOIN [payment_type] B ON a.[Payment_type2] = b.[id]     
        WHERE a.[Paid_amt2] > 0  

        UNION ALL

        SELECT 
            [company], [branch], [voucher_no], 3, [Bal_amt],
            0, 0, 0, 0, 4
        FROM [purchase_return_ver-06-2026]  
        WHERE [Bal_amt] > 0
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


        End If

    End Sub
    ''' <summary>
    ''' Archives and rebuilds the unit, tax, category and product tables, copying legacy rows into
    ''' the new layouts. It ends by calling Updation6 for the quick search view every time, because
    ''' drop_views removes that view on every run.
    ''' </summary>
    Private Sub productMaster_alter()
        ' unit_master is archived only when no archive exists yet, and rebuilt and copied only
        ' when the live table is absent.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'unit_master_ver-06-2026'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "EXEC sp_rename 'unit_master', 'unit_master_ver-06-2026';"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'unit_master'")
        If obj.dt.Rows.Count > 0 Then
        Else
            Updation6.unit_master()
            ' Positional copy: Unit_code, company and branch 1, Unit_name_EN placed in both name
            ' columns, status 1, two timestamps and username 1.
            strSQL = " 
                INSERT INTO [unit_master]
                                SELECT  Unit_code,1,1   ,[Unit_name_EN]  ,[Unit_name_EN],1,  GETDATE()  , GETDATE()  , 1 FROM [unit_master_ver-06-2026]          
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

        ' Everything from here to the quick search rebuild runs only while the archived vat_master is
        ' missing, so the category, product, image and history migration happens once. vat_apply
        ' is archived along with it but is not read again in this method.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'vat_master_ver-06-2026'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "EXEC sp_rename 'vat_apply', 'vat_apply_ver-06-2026';"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' vat_master is renamed after vat_apply, and its archive is the gate for this whole
            ' block, so both renames run together once.
            strSQL = "EXEC sp_rename 'vat_master', 'vat_master_ver-06-2026';"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            Updation6.tax_master()
            ' Copies each archived VAT row into tax_master with fixed company and branch 1,
            ' keeping code, name, percentage, category code and status.
            strSQL = " 
               INSERT INTO [tax_master]   SELECT  [vat_code]  ,1 ,1 ,[vat_name] ,[vat_percentage] ,[taxCategoryCode]  ,[status]   ,1  ,GETDATE()  ,GETDATE() FROM [vat_master_ver-06-2026]
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Category_master_ver-06-2026'")
            If obj.dt.Rows.Count > 0 Then
            Else
                strSQL = "EXEC sp_rename 'Category_master', 'Category_master_ver-06-2026';"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                ' Renaming a table keeps its constraint names, and SQL Server requires constraint
                ' names to be unique within a schema. Dropping the archive's primary key frees
                ' that name for the new Category_master.
                strSQL = "ALTER TABLE [Category_master_ver-06-2026] DROP CONSTRAINT [PK_Category_master];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If

            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Category_master'")
            If obj.dt.Rows.Count > 0 Then
            Else
                Updation6.Category_master()
                ' Positional copy of categories: code, fixed company and branch, both names, the
                ' tax percentage, then several 1 flags and two timestamps.
                strSQL = " 
                INSERT INTO [Category_master]  SELECT  [code]   ,1   ,1   ,[category_nameEN]  ,[category_nameAR]  ,[Tax_percentage]    ,1    ,1   ,1  ,1  ,1  ,GETDATE()   ,GETDATE()  FROM [Category_master_ver-06-2026]
                "
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If


            ' These product renames are not probed individually; they rely on the vat_master gate
            ' above to run once.
            strSQL = "EXEC sp_rename 'Product_master', 'Product_master_ver-06-2026';"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' As with Category_master, the archive's primary key is dropped so the new table can
            ' reuse the constraint name. Product_images gets the same treatment below.
            strSQL = "ALTER TABLE [Product_master_ver-06-2026] DROP CONSTRAINT [PK_Product_master];"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "EXEC sp_rename 'product_price', 'product_price_ver-06-2026';"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "EXEC sp_rename 'Product_images', 'Product_images_ver-06-2026';"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            strSQL = "ALTER TABLE [Product_images_ver-06-2026] DROP CONSTRAINT [PK_Product_images];"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "EXEC sp_rename 'Product_master_history', 'Product_master_history_ver-06-2026';"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Each new product table is requested from Updation6 only when it is absent, so the
            ' renames above must run first to free the names.
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_master'")
            If obj.dt.Rows.Count > 0 Then
            Else
                Updation6.Product_master()
            End If
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'product_items'")
            If obj.dt.Rows.Count > 0 Then
            Else
                Updation6.product_items()
            End If
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_images'")
            If obj.dt.Rows.Count > 0 Then
            Else
                Updation6.Product_images()
            End If

            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_master_history'")
            If obj.dt.Rows.Count > 0 Then
            Else
                Updation6.Product_master_history()
            End If
            ' History is copied only when the archive exists and the new history table is still
            ' empty, so a rerun adds nothing.
            obj.gettable("select 1 from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'Product_master_history_ver-06-2026'")
            If obj.dt.Rows.Count > 0 Then
                obj.gettable("SELECT TOP 1 1 FROM [Product_master_history]")
                If obj.dt.Rows.Count = 0 Then
                    ' Each archived history row yields up to two rows: one for a non-blank
                    ' sub_barcode, with conversion 1 and mode Base Unit, and one for a non-blank
                    ' main barcode. For example, code 10 with barcode A, sub_barcode B and
                    ' conversion 12 gives B at 1 as Base Unit and A at 12 with mode ''. A code
                    ' with only a barcode gives one row at 1 as Base Unit.
                    strSQL = "
                    INSERT INTO [Product_master_history] (
                        [ProductId], [company], [branch], [code], [barcode], [product_name_EN], [product_name_AR],
                        [min_stock], [max_stock], [batch_no], [Accounts_type], [taxExemption], [notes], [description],
                        [hsn_code], [category], [sub_category], [brand], [store], [location], [item_type],
                        [tax_status], [status], [unit], [conversion], [cost], [sale_price], [wholesale_price],
                        [min_sale_price], [max_sale_price], [discount], [disc_type], [size], [color], [mode],
                        [date], [edit_date], [username]
                    )
                    SELECT
                        [code],
                        1,
                        ISNULL([branch], 1),
                        CAST([code] AS nvarchar(50)),
                        [sub_barcode],
                        [product_name_EN],
                        [product_name_AR],
                        [min_stock],
                        [max_stock],
                        [batch_no],
                        [Accounts_type],
                        CAST([taxExemption] AS nvarchar(10)),
                        [notes],
                        [description],
                        '',
                        [Category_code],
                        NULL,
                        NULL,
                        [warehouse],
                        [location_id],
                        'Product',
                        [vat_status],
                        [status],
                        [sku],
                        1,
                        ISNULL([upc_cost], 0),
                        ISNULL([upc_selling_price], 0),
                        ISNULL([sub_wholesale_price], 0),
                        0, 0,
                        ISNULL([sub_discount], 0),
                        [sub_disc_type],
                        '', '',
                        'Base Unit',
                        ISNULL([editeddate], GETDATE()),
                        ISNULL([editeddate], GETDATE()),
                        1
                    FROM [Product_master_history_ver-06-2026]
                    WHERE ISNULL([sub_barcode], '') <> ''

                    UNION ALL

                    SELECT
                        PM.[code],
                        1,
                        ISNULL(PM.[branch], 1),
                        CAST(PM.[code] AS nvarchar(50)),
                        PM.[barcode],
                        PM.[product_name_EN],
                        PM.[product_name_AR],
                        PM.[min_stock],
                        PM.[max_stock],
                        PM.[batch_no],
                        PM.[Accounts_type],
                        CAST(PM.[taxExemption] AS nvarchar(10)),
                        PM.[notes],
                        PM.[description],
                        '',
                        PM.[Category_code],
                        NULL,
                        NULL,
                        PM.[warehouse],
                        PM.[location_id],
                        'Product',
                        PM.[vat_status],
                        PM.[status],
                        PM.[sku],
                        CASE 
                            WHEN NOT EXISTS (
                                SELECT 1 
                                FROM [Product_master_history_ver-06-2026] PM2
                                WHERE PM2.[code] = PM.[code] 
                                AND ISNULL(PM2.[sub_barcode], '') <> ''
                            )
                            THEN 1
                            ELSE ISNULL(PM.[conversion], 1)
                        END,
                        ISNULL(PM.[sku_cost], 0),
                        ISNULL(PM.[sku_selling_price], 0),
                        ISNULL(PM.[main_wholesale_price], 0),
                        0, 0,
                        ISNULL(PM.[main_discount], 0),
                        PM.[main_disc_type],
                        '', '',
                        CASE 
                            WHEN NOT EXISTS (
                                SELECT 1 
                                FROM [Product_master_history_ver-06-2026] PM2
                                WHERE PM2.[code] = PM.[code] 
                                AND ISNULL(PM2.[sub_barcode], '') <> ''
                            )
                            THEN 'Base Unit'
                            ELSE ''
                        END,
                        ISNULL(PM.[editeddate], GETDATE()),
                        ISNULL(PM.[editeddate], GETDATE()),
                        1
                    FROM [Product_master_history_ver-06-2026] PM
                    WHERE ISNULL(PM.[barcode], '') <> '';
                    "

                    obj_new.CommandText = strSQL
                    Try
                        obj_new.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try

                End If
            End If
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'color_master'")
            If obj.dt.Rows.Count > 0 Then
            Else
                Updation6.color_master()
            End If
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'size_master'")
            If obj.dt.Rows.Count > 0 Then
            Else
                Updation6.size_master()
            End If
            ' Removes duplicate codes from the archived Product_master before copying, so each
            ' code produces one product row. Because the ordering is on code itself, the duplicate
            ' that survives is not set by any column.
            strSQL = " 
               WITH cte AS (    SELECT         code,     ROW_NUMBER() OVER (  PARTITION BY  code  ORDER BY    code   ) row_num  FROM    [Product_master_ver-06-2026])DELETE FROM cte WHERE row_num > 1;
                "

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' The product, item and image copies run only while the new Product_master is empty.
            obj.gettable("SELECT *  FROM [Product_master]")
            If obj.dt.Rows.Count = 0 Then
                ' Positional copy: ProductId and code both come from the archived code, company
                ' and branch are 1, and sub category and brand are empty. The record type is
                ' 'Product', followed by two timestamps, username 1, vat_status and status.
                strSQL = " 
                INSERT INTO [Product_master]          SELECT  [code]       ,1       ,1       ,[code]       ,[product_name_EN]       ,[product_name_AR]       ,[min_stock]       ,[max_stock]       ,[batch_no]       ,[Accounts_type]       ,[taxExemption]       ,[notes]       ,[description]       ,''       ,[Category_code]       ,''       ,''       ,[warehouse]       ,[location_id],       'Product' AS recordType,       GETDATE() AS createdDate,       GETDATE() AS editedDate       ,1       ,[vat_status]       ,[status] 	   FROM [Product_master_ver-06-2026] 
                "
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try


                ' Same split as the history copy, for product_items. A sub_barcode row gets
                ' leading 1 and conversion 1. A main barcode row gets leading 1, conversion 1 and
                ' Base Unit when the code has no sub_barcode, otherwise leading 2 and its
                ' conversion. Every row gets disc_type 'SR', which update_discount_type later
                ' turns into 'Fixed'. NULL sub_barcode rows fail <> '' and get no sub row.
                strSQL = " 
                INSERT INTO [product_items]
                SELECT
                    1,
                    1,
                    1,
                    code,
                    [sub_barcode],
                    [sku],
                    1,
                    [upc_cost],
                    [upc_selling_price],
                    [sub_wholesale_price],
                    0, 0, 0,
                    'SR', '', '',
                    'Base Unit',
                    GETDATE(), GETDATE(), 1
                FROM [Product_master_ver-06-2026]
                WHERE [sub_barcode] <> ''

                UNION ALL

                SELECT
                    CASE 
                        WHEN NOT EXISTS (
                            SELECT 1 
                            FROM [Product_master_ver-06-2026] PM2
                            WHERE PM2.code = PM.code 
                            AND PM2.sub_barcode <> ''
                        )
                        THEN 1
                        ELSE 2
                    END,
                    1,
                    1,
                    PM.code,
                    [barcode],
                    [sku],
                    CASE 
                        WHEN NOT EXISTS (
                            SELECT 1 
                            FROM [Product_master_ver-06-2026] PM2
                            WHERE PM2.code = PM.code 
                            AND PM2.sub_barcode <> ''
                        )
                        THEN 1
                        ELSE [conversion]
                    END,
                    [sku_cost],
                    [sku_selling_price],
                    [main_wholesale_price],
                    0, 0, 0,
                    'SR', '', '',
                    CASE 
                        WHEN NOT EXISTS (
                            SELECT 1 
                            FROM [Product_master_ver-06-2026] PM2
                            WHERE PM2.code = PM.code 
                            AND PM2.sub_barcode <> ''
                        )
                        THEN 'Base Unit'
                        ELSE ''
                    END,
                    GETDATE(), GETDATE(), 1
                FROM [Product_master_ver-06-2026] PM;  
                "
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                ' One image row per new product with a NULL image; it runs after the product
                ' insert because it reads the new Product_master.
                strSQL = " 
               INSERT INTO [Product_images]     SELECT [ProductId]  ,null FROM [Product_master]
                "
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If
        End If
        ' Outside every gate, because drop_views removes product_master_quick_search on each run
        ' and the voucher copy joins it.
        Updation6.product_master_quick_search()
    End Sub

    ''' <summary>
    ''' Drops the listed views, then the listed legacy tables. Any error from either batch is shown
    ''' in a message box, and the run continues.
    ''' </summary>
    Private Sub drop_views()

        ' The names are joined into one dynamic DROP script from sys.views and sys.tables, so only
        ' objects that exist contribute a statement. If none exist, @sql stays empty and executing
        ' it does nothing, which makes repeated runs harmless.
        Dim dropSQL As String = "

    -- DROP VIEWS
    DECLARE @sql NVARCHAR(MAX) = ''

    SELECT @sql = @sql + 'DROP VIEW [' + SCHEMA_NAME(schema_id) + '].[' + name + '];' + CHAR(13)
    FROM sys.views
    WHERE name IN (
'product_master_view_all',
'product_master_quick_search',
        'warehouse_stock_view',
        'warehouse_stock_view_return',
        'warehouse_stock_status',
        'warehouse_stock_calc',
        'total_warehouse_return',
        'total_warehouse_qty1',
        'total_warehouse_qty_return',
        'total_warehouse_qty_open',
        'total_warehouse_qty',
        'total_warehouse',
        'total_stock_maintanance_qty_open',
        'total_stock_maintanance_qty',
        'total_sales_return_view_open',
        'total_sales_return_view',
        'total_sales_qty_open',
        'total_sales_qty',
        'total_purchase_return_qty_open',
        'total_purchase_return_qty',
        'total_purchase_qty_open',
        'total_purchase_qty',
        'total_opening_stock_qty_open',
        'total_opening_stock_qty',
        'total_damage_items_qty',
        'Supplier_invoice',
        'supplier_balance_view',
        'STOCK_STATUS4',
        'STOCK_STATUS3',
        'STOCK_STATUS2',
        'STOCK_STATUS1',
        'stock_maintanance_view',
        'stock_maintanance_qty_view',
        'sales_transaction_view',
        'sales_transaction_return_view',
        'Sales_return_view',
        'sales_qty',
        'purchase_transaction_view',
        'purchase_transaction_return_view',
        'purchase_return_qty',
        'purchase_rate',
        'purchase_qty',
        'profit1',
        'opening_stock_view',
        'opening_stock_qty_view',
        'damage_items_qty_view',
        'product_master_purchase',
        'product_master_view',
        'product_master_view_all1',
        'product_master_view_orig',
        'product_master_view_orig_new',
        'product_master_view1',
        'ITEM_STOCK_STATUS',
        'ITEM_STOCK_STATUS_OPEN',
        'ITEM_STOCK_STATUS1',
        'ITEM_STOCK_STATUS2',
        'ITEM_STOCK_STATUS3',
        'item_exipre_view_search2',
        'item_stock_exipre_view_search2',
        'STOCK_STATUS',
        'STOCK_STATUS_OPEN',
'account_process_purchase_invoice',
'account_process_purchase_transaction',
'account_process_sales_invoice',
'account_process_sales_transaction',
'accountant_balance',
'Balance_Sheet_view',
'bank_statement_view',
'cash_in_hand_view',
'check_purchase_invoice_amt_variation',
'check_sales_invoice_amt_variation',
'Client_balance_ledger_account',
'comp_info_view',
'customer_cash_collection',
'customer_invoice',
'debtors_statement',
'goods_transfer',
'Item_history_view',
'item_vat_rpt',
'profit_inv_incl_tax',
'statement',
'stock_account_view',
'profit_calc',
'profit_inv_wise',
'profit_inv_wise_view',
'profit_return_inv_wise',
'item_stock_expire_view',
'item_stock_exipre_view_search',
'item_expire_view',
'item_exipre_view_search',
'tech_proft',
'user_master_view',
'salary_slip_view',
'payment_view',
'inv_vat_rpt',
'customer_service_status',
'customer_advance_view',
'STOCK',
'day_book',
'client_details_view',
'voucher_invoice_view',
'voucher_transaction_view',
'tax_reports',
'journal_entry_master_view',
'profit',
'Company_details_view',
'bankDetail_view'
    )

    EXEC sp_executesql @sql


    -- DROP TABLES
    SET @sql = ''

    SELECT @sql = @sql + 'DROP TABLE [' + SCHEMA_NAME(schema_id) + '].[' + name + '];' + CHAR(13)
    FROM sys.tables
    WHERE name IN (
        'bank_transactions',
        'branch_master',
        'capital_ledger',
        'capital_ledger_log',
        'Client_contract_invoice',
        'client_contract_invoice_transaction'
    )

    EXEC sp_executesql @sql
    "

        obj_new.CommandText = dropSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the Updation6 view calls only when update_details exists. The views dropped by
    ''' drop_views that are among these are restored by them.
    ''' </summary>
    Private Sub alter_view()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_details'")
        If obj.dt.Rows.Count > 0 Then

            Updation6.STOCK()
            Updation6.stock_rpt()
            Updation6.day_book()
            Updation6.Company_details_view()
            Updation6.client_details_view()
            Updation6.voucher_invoice_view()
            Updation6.voucher_transaction_view()
            Updation6.voucher_payment_details()
            Updation6.tax_reports()
            Updation6.journal_entry_master_view()
            Updation6.profit()
            Updation6.bankDetail_view()

        End If
    End Sub

    ''' <summary>
    ''' Appends a version row to update_details on every run where the table exists; nothing checks
    ''' for an earlier row, so each run adds another.
    ''' </summary>
    Private Sub insert_updation_detail()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_details'")
        If obj.dt.Rows.Count > 0 Then
            strSQL = " 
                INSERT INTO [update_details] ([company]   ,[branch]  ,[update_version]  ,[date]  ,[username]) values (1 ,1 ,'ver-06-2026'  ,getdate()  ,1)          
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


        End If
    End Sub


End Class
