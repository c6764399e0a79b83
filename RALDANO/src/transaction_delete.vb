''' <summary>
''' A screen that wipes chosen groups of business data from the database, such as sales, purchases,
''' stock, products and ledgers, each picked by its own checkbox. The chained checkboxes (sales,
''' purchase, opening stock, product master, category, customer, supplier) start disabled except
''' sales, and each CheckedChanged handler enables the next box or clears and disables it. The
''' delete button asks for confirmation, then runs the statements for every checked group in a fixed
''' order through the shared obj.execon. Each statement is guarded by OBJECT_ID so a table missing
''' from this database is skipped rather than raising. Several groups also reset voucher_no_start
''' counters in voucher_type_master so numbering restarts.
''' </summary>
Public Class transaction_delete
    ''' <summary>
    ''' Shared helper whose execon runs each SQL text built in this form and whose cmd holds
    ''' parameters; every delete and update here goes through this one instance.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Closes the form without touching the database.
    ''' </summary>
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub



    ' Helper method to safely delete from a table if it exists
    Private Sub SafeDeleteTable(ByVal tableName As String)
        ' The name is placed inline twice, as a quoted literal for OBJECT_ID and as a bracketed
        ' identifier, so it must not contain a quote or a closing bracket; every caller here
        ' passes a fixed literal. Example: "price" becomes IF OBJECT_ID('price', 'U') IS NOT NULL
        ' DELETE FROM [price], and the 'U' type limits the check to user tables.
        obj.execon("IF OBJECT_ID('" & tableName & "', 'U') IS NOT NULL DELETE FROM [" & tableName & "]")
    End Sub

    ' Helper method to truncate or delete from a table if it exists
    Private Sub SafeTruncateOrDelete(ByVal tableName As String)
        ' Try to truncate first, if that fails, try deleting
        obj.execon("IF OBJECT_ID('" & tableName & "', 'U') IS NOT NULL BEGIN TRY TRUNCATE TABLE [" & tableName & "] END TRY BEGIN CATCH DELETE FROM [" & tableName & "] END CATCH")
    End Sub

    ''' <summary>
    ''' Runs nothing until the user confirms; then each checked group runs top to bottom. If execon
    ''' raises on any statement, control jumps to the Catch, so later statements and groups are not
    ''' run. Statements already issued are not undone by this method.
    ''' </summary>
    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try
            ' None of the statements below use parameters, so leftovers from earlier use of the
            ' shared command are cleared first.
            obj.cmd.Parameters.Clear()
            ' Cancel skips every group and shows no message.
            If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                ' Sales transaction tables
                If sales_check.Checked = True Then
                    ' Rows are removed with DELETE, table by table, each in its own statement.
                    ' Header tables and their transaction tables are cleared one after the other
                    ' in each pair.
                    SafeDeleteTable("Sales_invoice")
                    SafeDeleteTable("Sales_transaction")
                    SafeDeleteTable("Edited_Sales_invoice")
                    SafeDeleteTable("Edited_Sales_transaction")
                    SafeDeleteTable("Sales_Return")
                    SafeDeleteTable("Sales_transaction_return")
                    SafeDeleteTable("Edited_Sales_Return")
                    SafeDeleteTable("Edited_Sales_transaction_return")
                    SafeDeleteTable("holded_invoice")
                    SafeDeleteTable("holded_transaction")
                    SafeDeleteTable("Quotation_invoice")
                    SafeDeleteTable("quotation_transaction")
                    SafeDeleteTable("quotation_images")
                    SafeDeleteTable("Sales_order_invoice")
                    SafeDeleteTable("Sales_order_transaction")
                    SafeDeleteTable("Contract_invoice")
                    SafeDeleteTable("Contract_transaction")
                    SafeDeleteTable("Delivery_Challan_invoice")
                    SafeDeleteTable("Delivery_Challan_transaction")
                    SafeDeleteTable("deleted_invoice")
                    SafeDeleteTable("deleted_transaction")

                    SafeDeleteTable("KOT_invoice")
                    SafeDeleteTable("KOT_transaction")
                    SafeDeleteTable("KOT_ExtraFields")
                    SafeDeleteTable("KOT_transaction_modifier")
                    SafeDeleteTable("hold_transaction_modifier")
                    SafeDeleteTable("Sales_payment_detail")
                    SafeDeleteTable("Sales_Return_payment_detail")
                    SafeDeleteTable("Sales_transaction_modifier")
                    SafeDeleteTable("Sales_return_transaction_modifier")
                    SafeDeleteTable("Sales_invoice_FoodCourt_ExtraFields")
                    SafeDeleteTable("Sales_late_billing")
                    SafeDeleteTable("Sales_late_billing_transaction")
                    SafeDeleteTable("sales_travel_agency")
                    SafeDeleteTable("vehicle_sales_transaction")
                    SafeDeleteTable("vehicle_sales_Return_transaction")
                    SafeDeleteTable("cashier_register")
                    ' Only this table goes through the truncate path: the batch tries TRUNCATE
                    ' inside TRY, and if SQL Server refuses it, for example because a foreign key
                    ' references the table, the CATCH falls back to a plain DELETE. TRUNCATE also
                    ' resets an identity seed, which DELETE does not.
                    SafeTruncateOrDelete("Inv_QR_code")
                    SafeDeleteTable("Inv_QR_code_pos")
                    SafeDeleteTable("Inv_QR_code_temp")
                    SafeDeleteTable("Inv_return_QR_code")
                    SafeDeleteTable("Inv_return_QR_code_pos")
                    SafeDeleteTable("sales_invoice_temp")
                    SafeDeleteTable("sales_transaction_temp")
                    SafeDeleteTable("sales_return_temp")
                    SafeDeleteTable("sales_transaction_return_temp")
                    SafeDeleteTable("deleted_sales_invoice")
                    SafeDeleteTable("deleted_sales_transaction")
                    SafeDeleteTable("deleted_sales_invoice_temp")
                    SafeDeleteTable("deleted_sales_transaction_temp")
                    SafeDeleteTable("holded_Sales_invoice")
                    SafeDeleteTable("holded_sales_transaction")

                    ' Safely handle voucher tables only if they exist

                    obj.execon("
                        IF OBJECT_ID('receipt_voucher', 'U') IS NOT NULL AND OBJECT_ID('voucher_type_master', 'U') IS NOT NULL
                        DELETE FROM [receipt_voucher] 
                        WHERE [entry_from] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Sales Invoice', 'Credit Note', 'Quotation', 'Sales Order', 'Contract', 'Delivery Challan', 'Debit Note Sales'))
                           OR [voucher_type] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Sales Invoice', 'Credit Note', 'Quotation', 'Sales Order', 'Contract', 'Delivery Challan', 'Debit Note Sales'))
                    ")

                    ' Only payments whose entry_from or voucher_type id belongs to a sales-side
                    ' type are removed, and the list here is narrower than the receipt list above:
                    ' three names instead of seven. If voucher_type_master holds none of these
                    ' names, the subqueries are empty and nothing is deleted.
                    obj.execon("
                        IF OBJECT_ID('payments_voucher', 'U') IS NOT NULL AND OBJECT_ID('voucher_type_master', 'U') IS NOT NULL
                        DELETE FROM [payments_voucher] 
                        WHERE [entry_from] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Sales Invoice', 'Credit Note', 'Debit Note Sales'))
                           OR [voucher_type] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Sales Invoice', 'Credit Note', 'Debit Note Sales'))
                    ")

                    ' transactionVoucher is matched on voucher_type alone, with no entry_from
                    ' test. After these deletes, the unnumbered update below sets voucher_no_start
                    ' to 0 for the same seven sales names.
                    obj.execon("
                        IF OBJECT_ID('transactionVoucher', 'U') IS NOT NULL AND OBJECT_ID('voucher_type_master', 'U') IS NOT NULL
                        DELETE FROM [transactionVoucher] 
                        WHERE [voucher_type] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Sales Invoice', 'Credit Note', 'Quotation', 'Sales Order', 'Contract', 'Delivery Challan', 'Debit Note Sales'))
                    ")

                    ' Safely update voucher_type_master
                    obj.execon("IF OBJECT_ID('voucher_type_master', 'U') IS NOT NULL UPDATE [voucher_type_master] SET [voucher_no_start] = 0 WHERE voucher_name IN ('Sales Invoice', 'Credit Note', 'Quotation', 'Sales Order', 'Contract', 'Delivery Challan', 'Debit Note Sales')")
                End If

                ' Purchase transaction tables
                If purchase_check.Checked = True Then
                    ' Reachable only when sales is also checked, because purchase_check is enabled
                    ' only while sales_check is checked. A purchase wipe therefore always runs
                    ' after the sales wipe in the same click.
                    SafeDeleteTable("purchase_invoice")
                    SafeDeleteTable("purchase_transaction")
                    SafeDeleteTable("Edited_purchase_invoice")
                    SafeDeleteTable("Edited_purchase_transaction")
                    SafeDeleteTable("purchase_return")
                    SafeDeleteTable("purchase_transaction_return")
                    SafeDeleteTable("Edited_purchase_return")
                    SafeDeleteTable("Edited_purchase_transaction_return")
                    SafeDeleteTable("purchase_order_invoice")
                    SafeDeleteTable("purchase_order_transaction")
                    SafeDeleteTable("Purchase_payment_detail")
                    SafeDeleteTable("Purchase_Return_payment_detail")
                    SafeDeleteTable("purchase_return_QR_code")
                    SafeDeleteTable("bill_entry")
                    SafeDeleteTable("purchase_invoice_temp")
                    SafeDeleteTable("purchase_transaction_temp")
                    SafeDeleteTable("purchase_return_temp")
                    SafeDeleteTable("purchase_transaction_return_temp")
                    SafeDeleteTable("deleted_purchase_invoice")
                    SafeDeleteTable("deleted_purchase_transaction")
                    SafeDeleteTable("Damage_Items")

                    ' Safely handle voucher tables only if they exist
                    obj.execon("
                        IF OBJECT_ID('payments_voucher', 'U') IS NOT NULL AND OBJECT_ID('voucher_type_master', 'U') IS NOT NULL
                        DELETE FROM [payments_voucher] 
                        WHERE [entry_from] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Purchase Invoice', 'Debit Note', 'Purchase Order', 'Goods Receive'))
                           OR [voucher_type] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Purchase Invoice', 'Debit Note', 'Purchase Order', 'Goods Receive'))
                    ")

                    ' Same filter as the payment statement above but against receipts, covering
                    ' the four purchase-side voucher names.
                    obj.execon("
                        IF OBJECT_ID('receipt_voucher', 'U') IS NOT NULL AND OBJECT_ID('voucher_type_master', 'U') IS NOT NULL
                        DELETE FROM [receipt_voucher] 
                        WHERE [entry_from] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Purchase Invoice', 'Debit Note', 'Purchase Order', 'Goods Receive'))
                           OR [voucher_type] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Purchase Invoice', 'Debit Note', 'Purchase Order', 'Goods Receive'))
                    ")

                    ' Purchase-side entries in transactionVoucher are matched on voucher_type
                    ' only. The update that follows restarts numbering for the same four names.
                    obj.execon("
                        IF OBJECT_ID('transactionVoucher', 'U') IS NOT NULL AND OBJECT_ID('voucher_type_master', 'U') IS NOT NULL
                        DELETE FROM [transactionVoucher] 
                        WHERE [voucher_type] IN (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] IN ('Purchase Invoice', 'Debit Note', 'Purchase Order', 'Goods Receive'))
                    ")

                    ' Safely update voucher_type_master
                    obj.execon("IF OBJECT_ID('voucher_type_master', 'U') IS NOT NULL UPDATE [voucher_type_master] SET [voucher_no_start] = 0 WHERE voucher_name IN ('Purchase Invoice', 'Debit Note', 'Purchase Order', 'Goods Receive')")
                End If

                ' Opening stock and related tables
                If opening_stock_check.Checked = True Then
                    ' By the checkbox chain this group is checked only with sales and purchase.
                    ' Its counter reset below covers five stock voucher names.
                    SafeDeleteTable("opening_stock")
                    SafeDeleteTable("opening_stock_transaction")
                    SafeDeleteTable("damage_invoice")
                    SafeDeleteTable("damage_transaction")
                    SafeDeleteTable("Stock_Maintanance")
                    SafeDeleteTable("stock_tranfer_invoice")
                    SafeDeleteTable("stock_tranfer_transaction")
                    SafeDeleteTable("Warehouse_stock")
                    SafeDeleteTable("Warehouse_stock_return")
                    SafeDeleteTable("stock_account")
                    SafeDeleteTable("Profit_taking")

                    ' Safely update voucher_type_master
                    obj.execon("IF OBJECT_ID('voucher_type_master', 'U') IS NOT NULL UPDATE [voucher_type_master] SET [voucher_no_start] = 0 WHERE voucher_name IN ('Opening Stock', 'Stock Adjustment', 'Damage', 'Goods Transfer', 'Store Transfer')")
                End If

                ' Product master and variations
                If product_master_check.Checked = True Then
                    ' Clears product, item, modifier, variation and barcode tables. The chain
                    ' means sales, purchase and opening stock are checked too.
                    SafeDeleteTable("Product_master")
                    SafeDeleteTable("product_items")
                    SafeDeleteTable("Product_master_history")
                    SafeDeleteTable("Product_images")
                    SafeDeleteTable("Product_expire_records")
                    SafeDeleteTable("price")
                    SafeDeleteTable("project_items")
                    SafeDeleteTable("promotions")
                    SafeDeleteTable("item_master")
                    SafeDeleteTable("item_menu")
                    SafeDeleteTable("Item_group_master")
                    SafeDeleteTable("Item_modifier_master")
                    SafeDeleteTable("Item_modifier_group_master")
                    SafeDeleteTable("Item_variation_master")
                    SafeDeleteTable("Item_temp_data")
                    SafeDeleteTable("barcode_converter")
                    SafeDeleteTable("barcode_merge")
                    SafeDeleteTable("product_price")

                    ' Safely update barcode settings
                    obj.execon("IF OBJECT_ID('invoice_no_master', 'U') IS NOT NULL UPDATE invoice_no_master SET [barcode_no] = '10001'")
                    ' Both barcode counters are set to the same start, 10001:
                    ' invoice_no_master.barcode_no gets a quoted literal and
                    ' barcodeNumberSettings.barcodeNumberStart gets a number. Each statement
                    ' updates every row of its table, with no WHERE.
                    obj.execon("IF OBJECT_ID('barcodeNumberSettings', 'U') IS NOT NULL UPDATE barcodeNumberSettings SET [barcodeNumberStart] = 10001")
                End If

                ' Category and brand
                If category_check.Checked = True Then
                    ' Reachable only when every earlier box in the chain, up to product master, is
                    ' checked.
                    SafeDeleteTable("Category_master")
                    SafeDeleteTable("Sub_Category_master")
                    SafeDeleteTable("Brand_master")
                    SafeDeleteTable("color_master")
                    SafeDeleteTable("size_master")
                    SafeDeleteTable("vat_apply")
                End If

                ' Customer master
                If customer_check.Checked = True Then
                    ' Safely handle customer ledger deletion
                    obj.execon("
                        IF OBJECT_ID('account_ledger', 'U') IS NOT NULL AND OBJECT_ID('account_group', 'U') IS NOT NULL
                        DELETE A FROM [account_ledger] A 
                        INNER JOIN [account_group] B ON A.parent_group = B.id 
                        WHERE B.account_group_name IN ('Sundry Debtors', 'Deposit & Advance') 
                           OR B.account_group_name_ar IN (N'المدينون المتنوعون', N'الإيداع والدفعة المقدمة')
                    ")
                    ' The ledger delete above removes only account_ledger rows whose parent group
                    ' has one of the named English or Arabic names; the account_group rows
                    ' themselves stay. Reward points and passengers are then cleared in full.
                    SafeDeleteTable("reward_point_master")
                    SafeDeleteTable("passenger_master")
                End If

                ' Supplier master
                If supplier_master.Checked = True Then
                    ' Safely handle supplier ledger deletion
                    obj.execon("
                        IF OBJECT_ID('account_ledger', 'U') IS NOT NULL AND OBJECT_ID('account_group', 'U') IS NOT NULL
                        DELETE A FROM [account_ledger] A 
                        INNER JOIN [account_group] B ON A.parent_group = B.id 
                        WHERE B.account_group_name IN ('Sundry Creditors', 'Provisions') 
                           OR B.account_group_name_ar IN (N'دائنين متنوعين', N'الأحكام')
                    ")
                End If

                ' Receipts
                If receipts_check.Checked = True Then
                    ' Unlike the sales and purchase groups, which delete only matching receipts,
                    ' this clears every receipt row and resets the 'Receipt' counter. This box is
                    ' outside the checkbox chain, so it can be checked on its own.
                    SafeDeleteTable("receipt_voucher")
                    obj.execon("IF OBJECT_ID('voucher_type_master', 'U') IS NOT NULL UPDATE [voucher_type_master] SET [voucher_no_start] = 0 WHERE voucher_name = 'Receipt'")
                End If

                ' Payments
                If Payment_check.Checked = True Then
                    ' Clears every payment row, whatever its type, then restarts numbering for
                    ' both 'Payment' and 'Expenses'.
                    SafeDeleteTable("payments_voucher")
                    obj.execon("IF OBJECT_ID('voucher_type_master', 'U') IS NOT NULL UPDATE [voucher_type_master] SET [voucher_no_start] = 0 WHERE voucher_name IN ('Payment', 'Expenses')")
                End If

                ' Journal entries
                If journal_Entry_check.Checked = True Then
                    ' transactionVoucher is emptied in full here, including rows from other
                    ' voucher types, not only journal and contra entries.
                    SafeDeleteTable("journal_voucher")
                    SafeDeleteTable("contra_voucher")
                    SafeDeleteTable("transactionVoucher")
                    obj.execon("IF OBJECT_ID('voucher_type_master', 'U') IS NOT NULL UPDATE [voucher_type_master] SET [voucher_no_start] = 0 WHERE voucher_name IN ('Journal', 'Contra')")
                End If

                ' Customer services
                If Customer_Services_check.Checked = True Then
                    ' Independent of the chain; clears the service and complaint tables in full.
                    SafeDeleteTable("complaint_master")
                    SafeDeleteTable("received_item_master")
                    SafeDeleteTable("service_center")
                    SafeDeleteTable("services_front_desk")
                    SafeDeleteTable("vehicle_master")
                End If

                ' Payroll
                If Payroll_check.Checked = True Then
                    ' Independent of the chain; removes staff records together with their salary,
                    ' pay slip and deduction settings.
                    SafeDeleteTable("staff_master")
                    SafeDeleteTable("staff_account_master")
                    SafeDeleteTable("staff_salary_details")
                    SafeDeleteTable("staff_pay_slip")
                    SafeDeleteTable("staff_pay_roll_deduct_settings")
                End If

                ' Banking
                If Bank_check.Checked = True Then
                    ' Independent of the chain; clears both bank masters and bank transactions.
                    SafeDeleteTable("bank_account_master")
                    SafeDeleteTable("bank_transactions")
                End If

                ' Capital
                If Capital_check.Checked = True Then
                    ' Partner capital tables are cleared first, then the account_ledger rows under
                    ' groups named 'Capital A/c', 'Capital Account' or the Arabic name.
                    SafeDeleteTable("Partners_capital_agreement")
                    SafeDeleteTable("Partners_capital_ledger")
                    SafeDeleteTable("Partners_capital_ledger_log")
                    SafeDeleteTable("Partners_profit_ledger")
                    ' Safely handle capital ledger deletion
                    obj.execon("
                        IF OBJECT_ID('account_ledger', 'U') IS NOT NULL AND OBJECT_ID('account_group', 'U') IS NOT NULL
                        DELETE A FROM [account_ledger] A 
                        INNER JOIN [account_group] B ON A.parent_group = B.id 
                        WHERE B.account_group_name IN ('Capital A/c', 'Capital Account') 
                           OR B.account_group_name_ar IN (N'رأس المال')
                    ")
                    ' The separate capital ledger and its log follow the account ledger delete.
                    SafeDeleteTable("capital_ledger")
                    SafeDeleteTable("capital_ledger_log")
                End If

                ' Shown after any confirmed run that reaches this point, even when no box was
                ' checked and nothing ran. The text is Arabic when Class_sharedData.Language is
                ' "AR".
                MsgBox(If(Class_sharedData.Language = "AR", "تم الحذف بنجاح", "Deleted Successfully"), MsgBoxStyle.Information, "Success")
            End If
        Catch ex As Exception
            ' Every exception lands here with the same title, whether it came from the connection
            ' or from a failed statement. The message joins ex.Source and ex.Message.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Start of the chain. Unchecking sales sets purchase_check.Checked to False, which fires that
    ''' box's handler and cascades down to supplier_master. WinForms raises CheckedChanged only when
    ''' the value actually changes, so the cascade stops at the first box that is already unchecked.
    ''' </summary>
    Private Sub sales_check_CheckedChanged(sender As Object, e As EventArgs) Handles sales_check.CheckedChanged
        If sales_check.Checked = True Then
            purchase_check.Enabled = True
        Else
            purchase_check.Checked = False
            purchase_check.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Purchase gates opening stock in the same way; unchecking it clears and disables everything
    ''' below.
    ''' </summary>
    Private Sub purchase_check_CheckedChanged(sender As Object, e As EventArgs) Handles purchase_check.CheckedChanged
        If purchase_check.Checked = True Then
            opening_stock_check.Enabled = True
        Else
            opening_stock_check.Checked = False
            opening_stock_check.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opening stock gates product master.
    ''' </summary>
    Private Sub opening_stock_check_CheckedChanged(sender As Object, e As EventArgs) Handles opening_stock_check.CheckedChanged
        If opening_stock_check.Checked = True Then
            product_master_check.Enabled = True
        Else
            product_master_check.Checked = False
            product_master_check.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Product master gates category.
    ''' </summary>
    Private Sub product_master_check_CheckedChanged(sender As Object, e As EventArgs) Handles product_master_check.CheckedChanged
        If product_master_check.Checked = True Then
            category_check.Enabled = True
        Else
            category_check.Checked = False
            category_check.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Category gates customer.
    ''' </summary>
    Private Sub category_check_CheckedChanged(sender As Object, e As EventArgs) Handles category_check.CheckedChanged
        If category_check.Checked = True Then
            customer_check.Enabled = True
        Else
            customer_check.Checked = False
            customer_check.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Customer gates supplier_master, the last link. It is named without the _check suffix the
    ''' other boxes use.
    ''' </summary>
    Private Sub customer_check_CheckedChanged(sender As Object, e As EventArgs) Handles customer_check.CheckedChanged
        If customer_check.Checked = True Then
            supplier_master.Enabled = True
        Else
            supplier_master.Checked = False
            supplier_master.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Disables every chained box except sales, which matches a start where nothing is checked. The
    ''' receipts, payments, journal, customer services, payroll, bank and capital boxes are not
    ''' touched here and stay usable on their own.
    ''' </summary>
    Private Sub transaction_delete_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        purchase_check.Enabled = False
        opening_stock_check.Enabled = False
        product_master_check.Enabled = False
        category_check.Enabled = False
        customer_check.Enabled = False
        supplier_master.Enabled = False
    End Sub
End Class
