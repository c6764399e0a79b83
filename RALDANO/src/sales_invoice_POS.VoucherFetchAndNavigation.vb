' Loads a saved sales voucher into the POS form and lets the user step between vouchers or search
' for one. DATA_FETCH chooses the invoice and transaction tables and the voucher type id. It then
' reads the header row into totals, payment fields and client controls, and reads the line rows
' into DataGridView1 with tax-inclusive adjustments and unit lists. After that, savebuttonVisible
' decides whether the entry is locked for printing or reset for editing. The back and forward
' buttons derive a neighbouring voucher number and call DATA_FETCH in "Edit" mode, and the edit
' button shows a search panel whose Enter key runs search_inv. The shared obj is queried several
' times in sequence, so each result must be read before the next gettable call replaces obj.dt.
Imports System.Management
Imports BarcodeLib.Barcode
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MessagingToolkit.Barcode

Partial Public Class sales_invoice_POS
    Inherits Form

    ''' <summary>
    ''' In "Edit" mode the fetched voucher itself is shown, with its own number, date and time. In
    ''' any other mode newnumber() supplies a fresh number and the fetched voucher only serves as a
    ''' source for totals, lines and the origin number. Every failure ends in the message box in
    ''' Catch, and isLoadingData is lowered in Finally either way.
    ''' </summary>
    Public Sub DATA_FETCH(ByVal DataFetchMode As String, ByVal voucherNumber As String)
        Try
            ' Clear runs before the loading flag is raised. isLoadingData stays True for the whole
            ' load, so code that checks it sees the form as loading even when an exception escapes
            ' partway.
            Clear()
            isLoadingData = True

            ' Only non-Edit fetches switch tables. A return is built from
            ' sales_invoice/sales_transaction rows and a hold is recalled from the holded tables.
            ' Any other Order_Parent_voucher value keeps whatever table names were already set.
            If DataFetchMode = "Edit" Then
                Timer1.Stop()
            Else
                newnumber()
                If Order_Parent_voucher = "Sales Return" Then
                    InvoiceTableName = "sales_invoice"
                    TransactionTableName = "sales_transaction"
                ElseIf Order_Parent_voucher = "Hold Invoice" Then
                    InvoiceTableName = "holded_invoice"
                    TransactionTableName = "holded_transaction"
                End If
            End If

            Dim v_Type As String

            ' A Sales Return order is the only case here that sets the voucher type to something
            ' other than Parent_Voucher. For example, with Parent_Voucher "Sales Return", v_Type
            ' becomes "Sales Invoice", so the lines are matched against the invoice's type id
            ' rather than the return's.
            v_Type = Parent_Voucher
            If Order_Parent_voucher = "Sales Return" Then
                v_Type = "Sales Invoice"
            ElseIf Order_Parent_voucher = "Hold Invoice" Then
                v_Type = Parent_Voucher
            ElseIf DataFetchMode = "Edit" Then
                v_Type = Parent_Voucher
            End If

            ' The form's own voucherId is the default. It is replaced only when the type differs
            ' and the lookup finds a row, so a missing voucher_type_master entry falls back
            ' silently to voucherId.
            Dim invVoucherId As String = voucherId
            If v_Type <> Parent_Voucher Then
                Dim voucherTypeClass As New Class1
                ' The type name is embedded with its single quotes doubled, and the company/branch
                ' filter is applied without an alias because only one table is queried.
                voucherTypeClass.gettable($"SELECT id FROM [voucher_type_master] WHERE voucher_name = N'{v_Type.Replace("'", "''")}' AND {GetCompanyBranchFilter("")}")
                If voucherTypeClass.dt IsNot Nothing AndAlso voucherTypeClass.dt.Rows.Count > 0 Then
                    invVoucherId = voucherTypeClass.dt.Rows(0)("id").ToString()
                End If
            End If

            ' The grid is emptied before the header query, so a voucher that is not found leaves
            ' no stale lines behind.
            Me.DataGridView1.Rows.Clear()
            ' Rows with a NULL voucher_type_id also match, as well as rows with the resolved type
            ' id. The inner joins to user_master and invoice_type drop any header whose user or
            ' invoice type has no match, despite the outer join to account_ledger.
            obj.gettable($"
                   SELECT A.[voucher_no], A.[client],
                     e.invoice_type_EN  , e.invoice_type_ar  ,  B.[ledger_name] , B.[ledger_name_ar] ,A.[walk_in_client],A.[date], A.[time],A.[taxable_amt]
                          ,A.[nontaxable_amt] ,A.[sub_total] ,A.[discount],A.[taxable_disc_amt] ,A.[gross_amt]
                          ,A.[vat_cgst_amount],A.[sgst_amount] ,A.[igst_amount],A.[cess_amount]  ,A.[net_amt] ,A.[Return_amt] ,A.[freight_amt],A.[discountFromNet] ,A.[rounding_off]
                          ,A.[Net_payable] ,A.[Paid_amt],A.[Bal_amt], A.[amount_received], A.[change_return]
                          ,A.[advance_amt],A.[client_balanace] ,A.[originalInvoice_no],A.[return_trx_no],A.[quotation_no]
                          ,A.[contract_no],A.[order_no],A.[refer_no], D.[username],[dueOrderdate],account_group_name, A.[narration] 
                     FROM [{InvoiceTableName}] A   full outer JOIN [account_ledger] B  ON A.[client]=B.[id]  
                       inner join  [user_master] D on a.username =D.userID  
                       INNER JOIN [invoice_type] e  ON a.invoice_type = e.ID 
                     	left outer join [account_group] F on b.parent_group=f.Id 
                    WHERE voucher_no is not null and voucher_no ='" & Replace(voucherNumber, "'", "''") & "' and (A.[voucher_type_id] = '" & invVoucherId & $"' or A.[voucher_type_id] IS NULL) and {GetCompanyBranchFilter("a")} ")

            ' With no header row the form is cleared again, and only tableName_fetch runs after
            ' the If.
            If obj.dt.Rows.Count > 0 Then

                Dim voucherRow As DataRow = obj.dt.Rows(0)

                If DataFetchMode = "Edit" Then
                    invoicenotxt.Text = voucherRow("voucher_no").ToString()
                    entrydate.Value = voucherRow("date")
                    ' The time column is converted through its string form. A value DateTime.Parse
                    ' cannot read throws and lands in Catch before any totals are filled.
                    entryTime.Value = DateTime.Parse(voucherRow("time").ToString())
                End If

                If obj.dt.Columns.Contains("narration") AndAlso Not IsDBNull(voucherRow("narration")) Then
                    notes_richtext.Text = voucherRow("narration").ToString()
                Else
                    notes_richtext.Text = ""
                End If
                UpdateNotesButtonColor()
                ' Val of a DBNull converted to text gives 0, so missing amounts load as zero
                ' rather than failing.
                taxable_total_str = Val(voucherRow("taxable_amt").ToString())
                nontaxable_total_str = Val(voucherRow("nontaxable_amt").ToString())
                SubTotal_txt.Text = Format(Val(voucherRow("sub_total").ToString()), DecimalPoint)
                tot_disc = Format(Val(voucherRow("discount").ToString), DecimalPoint)
                Dim discFromNet As Decimal = Val(voucherRow("discountFromNet").ToString)
                ' Only a positive discount-from-net is displayed. Zero or negative leaves the box
                ' blank.
                If discFromNet > 0 Then
                    disc_from_net_txt.Text = Format(discFromNet, DecimalPoint)
                Else
                    disc_from_net_txt.Text = ""
                End If
                gross_amt_2.Text = Format(Val(voucherRow("gross_amt").ToString()), DecimalPoint)
                vattext.Text = Format(Val(voucherRow("vat_cgst_amount").ToString()), DecimalPoint)
                Netamttxt.Text = Format(Val(voucherRow("net_amt").ToString), DecimalPoint)

                ' Both checks allow the checkout columns to be absent or NULL, and either case
                ' yields 0.
                If voucherRow.Table.Columns.Contains("amount_received") AndAlso Not IsDBNull(voucherRow("amount_received")) Then
                    checkout_amount_received = Val(voucherRow("amount_received").ToString())
                Else
                    checkout_amount_received = 0D
                End If

                If voucherRow.Table.Columns.Contains("change_return") AndAlso Not IsDBNull(voucherRow("change_return")) Then
                    checkout_change_return = Val(voucherRow("change_return").ToString())
                Else
                    checkout_change_return = 0D
                End If
                ' The header's payment figures are copied into the shared ClassVoucherSharedData
                ' fields together with the checkout values read just above.
                ClassVoucherSharedData.shared_paidAmount = Val(voucherRow("Paid_amt").ToString())
                ClassVoucherSharedData.shared_BalanceAmount = Val(voucherRow("Bal_amt").ToString())
                ClassVoucherSharedData.shared_amount_received = checkout_amount_received
                ClassVoucherSharedData.shared_change_return = checkout_change_return
                ' In Edit mode invoices and credit notes show their originalInvoice_no, while
                ' every other voucher shows return_trx_no. Outside Edit mode a sales invoice order
                ' records the fetched voucher's number. A sales return order records the requested
                ' number, but only if the box is still empty.
                If DataFetchMode = "Edit" Then
                    If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                        origin_invoice_no.Text = voucherRow("originalInvoice_no").ToString()
                    Else
                        origin_invoice_no.Text = voucherRow("return_trx_no").ToString()
                    End If
                Else
                    If Order_Parent_voucher = "Sales Invoice" Then
                        origin_invoice_no.Text = voucherRow("voucher_no").ToString()
                    End If
                    If Order_Parent_voucher = "Sales Return" Then
                        If String.IsNullOrEmpty(origin_invoice_no.Text) Then
                            origin_invoice_no.Text = voucherNumber
                        End If
                    End If
                End If

                Dim ledger_1 As String
                ' The Arabic ledger name is used only in Arabic mode and only when it is
                ' non-empty. Otherwise the English name is shown.
                If language = "AR" AndAlso Not IsDBNull(voucherRow("ledger_name_ar")) AndAlso Not String.IsNullOrEmpty(voucherRow("ledger_name_ar").ToString()) Then
                    ledger_1 = voucherRow("ledger_name_ar").ToString()
                Else
                    ledger_1 = voucherRow("ledger_name").ToString()
                End If
                ' These header values are kept in locals because the next obj.gettable replaces
                ' obj.dt with the line rows, and the client setup further down still needs them.
                Dim walk_in_client As String = voucherRow("walk_in_client").ToString()
                Dim balance_above As String = voucherRow("client_balanace").ToString()
                Dim account_group_1 As String = voucherRow("account_group_name").ToString()
                If obj.dt.Columns.Contains("client") AndAlso Not IsDBNull(voucherRow("client")) Then
                    ledgerId = voucherRow("client").ToString()
                End If

                client_balance_txt.Text = balance_above
                ' Lines come back in sl_no order. salePrice_with_tax is computed in SQL as
                ' sale_price plus its VAT percent, formatted with two decimals. For example, a
                ' price of 100 at a rate of 15 gives "115.00". Both the line table and the product
                ' view are filtered by company and branch.
                obj.gettable($"
                        SELECT A. [voucher_no] ,b.[barcode],B.product_name_EN,  A.exp_date, A.[batch_no],A.[um],A.[qty],A.[price],A.[disc_type], 
                        A.[item_discount],A.[amount],
                        a.[vat_cgst_rate]  ,[vat_cgst_amount]  ,a.[sgst_rate] ,[sgst_amount]  ,a.[igst_rate]  ,[igst_amount]  ,a.[cess_rate] ,[cess_amount],
                        [Item_total],B.product_name_AR,format(([sale_price]+([sale_price]*a.[vat_cgst_rate] /100)),'F2','en-US')as salePrice_with_tax ,a.[size] ,a.[color] ,a.[itemid],a.[warehouse]   ,a.[status]   ,[sl_no], B.ProductId 
                        FROM [{TransactionTableName}] A INNER JOIN product_master_quick_search B ON  A.[itemid] =B.[itemid] 
                        WHERE voucher_no='" & Replace(voucherNumber, "'", "''") & "' and (A.[voucher_type_id] = '" & invVoucherId & $"' or A.[voucher_type_id] IS NULL) and {GetCompanyBranchFilter("a")} and {GetCompanyBranchFilter("b")} ORDER BY sl_no ASC")
                If obj.dt.Rows.Count > 0 Then

                    ' A separate instance holds the unit lookups, so querying units inside the
                    ' loop does not overwrite obj.dt while its line rows are still being iterated.
                    Dim classdtls As New Class1

                    For I As Integer = 0 To obj.dt.Rows.Count - 1

                        Dim row As DataRow = obj.dt.Rows(I)

                        ' load the grid
                        Dim barcode_load As String = row("barcode").ToString()
                        Dim product_name_ar As String
                        Dim product_name_en As String

                        ' The first variable always holds the name shown in the grid's visible
                        ' description column and the second holds the alternate name. The swap
                        ' means Arabic mode shows the Arabic name and every other language shows
                        ' the English one.
                        If language = "AR" Then
                            product_name_ar = row("product_name_AR").ToString()
                            product_name_en = row("product_name_EN").ToString()
                        Else
                            product_name_ar = row("product_name_EN").ToString()
                            product_name_en = row("product_name_AR").ToString()
                        End If

                        Dim expdate As String = row("exp_date").ToString()
                        Dim batch_no As String = row("batch_no").ToString()
                        Dim um As String = row("um").ToString()
                        Dim qty As Decimal = Val(row("qty").ToString())
                        Dim price As Decimal = Val(row("price").ToString())
                        Dim disc_type As String = row("disc_type").ToString()
                        Dim item_discount As Decimal = Val(row("item_discount").ToString())
                        Dim amount As Decimal = Val(row("amount").ToString())
                        Dim vat_cgst_rate As Decimal = Val(row("vat_cgst_rate").ToString())
                        Dim vat_cgst_amount As Decimal = Val(row("vat_cgst_amount").ToString())
                        Dim sgst_rate As Decimal = Val(row("sgst_rate").ToString())
                        Dim sgst_amount As Decimal = Val(row("sgst_amount").ToString())
                        Dim igst_rate As Decimal = Val(row("igst_rate").ToString())
                        Dim igst_amount As Decimal = Val(row("igst_amount").ToString())
                        Dim cess_rate As Decimal = Val(row("cess_rate").ToString())
                        Dim cess_amount As Decimal = Val(row("cess_amount").ToString())
                        Dim item_total As Decimal = Val(row("Item_total").ToString())
                        Dim salePrice_with_tax As Decimal = Val(row("salePrice_with_tax").ToString())
                        Dim size As String = row("size").ToString()
                        Dim color As String = row("color").ToString()
                        Dim itemid As String = row("itemid").ToString()
                        Dim warehouse As String = row("warehouse").ToString()
                        Dim ProductId As String = row("ProductId").ToString()
                        Dim sl_no_loop As Integer = Val(row("sl_no").ToString())

                        ' Initialize adjusted values for inclusiveTaxPrice
                        Dim Adjusted_price As Decimal = price
                        Dim Adjusted_item_discount As Decimal = item_discount
                        Dim Adjusted_amount As Decimal = amount

                        ' A percentage discount is stored as an amount and converted back to a
                        ' percent of qty × price. For example, qty 2 × price 50 with a discount of
                        ' 10 gives 10 / 100 × 100 = 10%. A zero or negative base gives 0 instead
                        ' of dividing.
                        If disc_type = "%" Then
                            Dim base_price_for_calc As Decimal = qty * price
                            If base_price_for_calc > 0 Then
                                Dim calculated_discount_percent = (item_discount / base_price_for_calc) * 100
                                Adjusted_item_discount = Format(calculated_discount_percent, DecimalPoint)
                            Else
                                Adjusted_item_discount = 0
                            End If
                        Else
                            ' A fixed discount is grossed up by the summed tax rates when prices
                            ' are shown tax-inclusive. For example, 10 at 15% becomes 11.5. A
                            ' percentage discount is left alone because a percent does not change
                            ' with tax.
                            If inclusiveTaxPrice_checkbox.Checked Then
                                Dim total_tax_rate As Decimal = vat_cgst_rate + sgst_rate + igst_rate + cess_rate
                                If total_tax_rate > 0 Then
                                    Adjusted_item_discount = Format(item_discount * (1 + (total_tax_rate / 100)), DecimalPoint)
                                End If
                            End If
                        End If
                        ' In inclusive mode, price and amount are raised by the sum of all four
                        ' rates. For example, a price of 100 with VAT 15 and no other tax becomes
                        ' 115. Tax amounts and item_total are displayed as stored.
                        If inclusiveTaxPrice_checkbox.Checked Then
                            Dim total_tax_rate As Decimal = vat_cgst_rate + sgst_rate + igst_rate + cess_rate
                            If total_tax_rate > 0 Then
                                Adjusted_price = Format(price * (1 + (total_tax_rate / 100)), DecimalPoint)
                                Adjusted_amount = Format(amount * (1 + (total_tax_rate / 100)), DecimalPoint)
                            End If
                        End If

                        ' The argument order must match the grid's column order exactly. "X" fills
                        ' the delete-button column, and sl_no and ProductId travel in trailing
                        ' columns.
                        Dim rowIndex As Integer = DataGridView1.Rows.Add(barcode_load, product_name_ar, expdate, batch_no, size, color, um, qty, Adjusted_price, disc_type, Adjusted_item_discount, Format(Adjusted_amount, DecimalPoint), vat_cgst_rate, Format(vat_cgst_amount, DecimalPoint), sgst_rate, Format(sgst_amount, DecimalPoint), igst_rate, Format(igst_amount, DecimalPoint), cess_rate, Format(cess_amount, DecimalPoint), Format(Val(item_total), DecimalPoint), itemid, warehouse, product_name_en, sl_no_loop, "X", salePrice_with_tax, ProductId)
                        ' Access the Unit cell in the newly added row
                        Dim cUnit As DataGridViewComboBoxCell = CType(DataGridView1.Rows(rowIndex).Cells("Unit"), DataGridViewComboBoxCell)

                        ' The unit list is rebuilt per row from the distinct, non-empty units of
                        ' the same ProductId. The saved unit is appended if it is missing, because
                        ' a combo cell whose Value is not among its Items raises the grid's
                        ' DataError.
                        If cUnit IsNot Nothing Then
                            cUnit.Items.Clear() ' Clear previous items

                            classdtls.gettable("SELECT [unit] FROM [product_master_quick_search] where ProductId= '" & ProductId & "' and " & GetCompanyBranchFilter(""))
                            For Each unitRow As DataRow In classdtls.dt.Rows
                                Dim unitValue As String = unitRow("unit").ToString()
                                If Not String.IsNullOrEmpty(unitValue) AndAlso Not cUnit.Items.Contains(unitValue) Then
                                    cUnit.Items.Add(unitValue)
                                End If
                            Next

                            If Not String.IsNullOrEmpty(um) AndAlso Not cUnit.Items.Contains(um) Then
                                cUnit.Items.Add(um)
                            End If
                            cUnit.Value = um ' Set the value after adding the item
                        End If
                    Next
                Else
                End If

                If DataFetchMode = "Edit" Then Editing_Label.Visible = True

                Dim total_qty As Decimal = 0
                Dim total_qty_int As Decimal = 0
                Dim Firstitem_count As Decimal = 0
                ' Qty cells are summed into item_count, and rows with a non-empty barcode are
                ' counted into total_item. For example, rows with quantities 2 and 3, one of them
                ' without a barcode, give 5 and 1. Without "Full Permission" the editable cells of
                ' every row are made read-only and the date and origin fields are locked.
                For index As Integer = 0 To DataGridView1.RowCount - 1
                    total_qty += DataGridView1.Rows(index).Cells("Qty").Value
                    total_qty_int = total_qty
                    Dim barcode As String = Convert.ToString(DataGridView1.Rows(index).Cells("Barcode").Value)
                    If barcode = "" Then
                    Else
                        Firstitem_count = Firstitem_count + 1
                    End If
                    If permission <> "Full Permission" Then
                        DataGridView1.Rows(index).Cells("Barcode").ReadOnly = True
                        DataGridView1.Rows(index).Cells("Description").ReadOnly = True
                        DataGridView1.Rows(index).Cells("Qty").ReadOnly = True
                        DataGridView1.Rows(index).Cells("Price").ReadOnly = True
                        DataGridView1.Rows(index).Cells("Discount").ReadOnly = True
                        DataGridView1.Rows(index).Cells("del_btn").ReadOnly = True
                        entrydate.Enabled = False
                        origin_invoice_no.ReadOnly = True
                    End If

                Next

                item_count.Text = total_qty_int
                total_item.Text = Firstitem_count
                ' tot_disc already holds the header discount formatted with DecimalPoint.
                disc_from_gross_txt.Text = tot_disc
                ' The search panel is hidden once a voucher has loaded and focus moves to the
                ' grid.
                VoucherSerachPanel.Visible = False
                DataGridView1.Select()

                ' The vehicle number is looked up only for Workshop or Spare Parts shops on
                ' invoices and credit notes. The first column of the first match is used, and no
                ' match blanks the box.
                If Class_sharedData.Shoptype = "Workshop" Or Class_sharedData.Shoptype = "Spare Parts" Then
                    If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                        obj.gettable($"SELECT   [vehicleNumber] FROM [{vehicleTransTableName}] A inner join [vehicle_master] B on A.[vehicleId]=b.id where  voucher_no='" & Replace(voucherNumber, "'", "''") & $"' and {GetCompanyBranchFilter("b")}")
                        If obj.dt.Rows.Count > 0 Then VehicleNumber_txt.Text = obj.dt.Rows(0)(0).ToString() Else VehicleNumber_txt.Text = ""
                    End If
                End If

                ' The lock decision must follow the loading above because savebuttonVisible reads
                ' invoicenotxt and Netamttxt. It also has to come before the client-button block,
                ' since a lock disables client_ledger_radio_button and that block then disables
                ' all three client controls.
                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then savebuttonVisible()
                ' A client in the "Cash In Hand" group is treated as walk-in, with editable
                ' free-text details. Any other group selects the ledger client, shows its name and
                ' makes the details read-only.
                If account_group_1 = "Cash In Hand" Then

                    walk_in_client_radio_button.Checked = True
                    ClientDetails.ReadOnly = False
                    ClientDetails.Text = walk_in_client
                Else
                    client_ledger_radio_button.Checked = True
                    ClientDetails.ReadOnly = True
                    client_combobox.Text = ledger_1
                End If
                ' The client buttons are enabled only when the ledger radio is still enabled and
                ' the client is not a cash client. In every other case all three are disabled.
                If client_ledger_radio_button.Enabled = True Then
                    If account_group_1 = "Cash In Hand" Then
                        new_customer_btn.Enabled = False
                        clientSearchbtn.Enabled = False
                        client_combobox.Enabled = False
                    Else
                        new_customer_btn.Enabled = True
                        clientSearchbtn.Enabled = True
                        client_combobox.Enabled = True
                    End If
                Else
                    new_customer_btn.Enabled = False
                    clientSearchbtn.Enabled = False
                    client_combobox.Enabled = False
                End If

                denyForCreditNote()
            Else
                Clear()
            End If
            ' This runs whether or not a header row was found.
            tableName_fetch()

        Catch ex As Exception
            ' Any exception from the queries, the parsing or the grid is shown with its source and
            ' message under a connection-error title.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        Finally
            ' Use a Finally block to ensure the flag is reset even if an error occurs
            isLoadingData = False
        End Try
    End Sub
    ''' <summary>
    ''' For sales invoices, returns whose originalInvoice_no equals the current number are summed to
    ''' tell a full return from a partial one. The notification shows the first return's number and
    ''' net. On the default server an entry is locked when it has a clearance record, a closed
    ''' transaction voucher or a full return. On any other server only the full-return test applies,
    ''' and resetFields runs whenever no lock condition holds.
    ''' </summary>
    Private Sub savebuttonVisible()
        Dim checkreturn As String = ""
        If Parent_Voucher = "Sales Invoice" Then
            ' The default server uses bracketed identifiers, while the other server uses
            ' double-quoted identifiers in the public schema. Both queries return the same three
            ' columns, so the indexes used below hold for either.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable($"SELECT originalInvoice_no, [voucher_no], [net_amt] FROM [Sales_Return] WHERE originalInvoice_no ='" + invoicenotxt.Text.Replace("'", "''") + $"' and {GetCompanyBranchFilter("")}")
            Else
                obj.gettable($"SELECT ""originalInvoice_no"", voucher_no, net_amt FROM public.sales_return WHERE ""originalInvoice_no"" = '" + invoicenotxt.Text.Replace("'", "''") + $"' and {GetCompanyBranchFilter("")}")
            End If

            ' Label2 and Label3 show only the first return row even when several exist.
            If obj.dt.Rows.Count > 0 Then
                notification.Show()
                notification.Label2.Text = obj.dt.Rows(0)(1).ToString()
                notification.Label3.Text = obj.dt.Rows(0)(2).ToString()
                ' The net amounts of all return rows are added. When the total equals this
                ' invoice's net the invoice is fully returned, as with 115 against 115. With 50
                ' against 115 it is partial and does not lock.
                Dim returnedTotal As Decimal = 0D
                For Each returnRow As DataRow In obj.dt.Rows
                    returnedTotal += CDec(Val(returnRow(2).ToString()))
                Next
                ' The comparison is exact. With returns of 60 and 55 against a net of 115.00 the
                ' invoice counts as "Returned", but 114.99 would be reported as partial.
                If returnedTotal = CDec(Val(Netamttxt.Text)) Then
                    checkreturn = "Returned"
                    If language = "AR" Then
                        notification.Label1.Text = "تم إرجاع الفاتورة"
                    Else
                        notification.Label1.Text = "Invoice Returned"
                    End If
                Else
                    If language = "AR" Then
                        notification.Label1.Text = "تم إرجاع الفاتورة جزئياً"
                    Else
                        notification.Label1.Text = "Invoice Partially Returned"
                    End If
                End If

            Else
                ' With no returns the notification is closed and checkreturn stays empty.
                notification.Close()
            End If
        End If
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' A clearance match needs both the voucher number and the current invzatcacode. It is
            ' checked first, so the later queries run only when it finds nothing.
            obj.gettable($"SELECT [voucher_no], [clearanceStatus] FROM [reportingClearanceTable] WHERE voucher_no ='" + invoicenotxt.Text.Replace("'", "''") + "' and invoicezatcacode ='" + invzatcacode + $"' and {GetCompanyBranchFilter("")}")
            If obj.dt.Rows.Count > 0 Then
                lockEntryForPrint()
            Else
                ' Only a transaction voucher whose accountStatus is 'close' locks the entry. It is
                ' matched on voucherId rather than the invVoucherId used during loading.
                obj.gettable($"SELECT [accountStatus] FROM [transactionVoucher] WHERE voucher_no ='" + invoicenotxt.Text.Replace("'", "''") + "' and voucher_type='" + voucherId + $"' and [accountStatus]='close' and {GetCompanyBranchFilter("")}")
                If obj.dt.Rows.Count > 0 Then
                    lockEntryForPrint()
                Else
                    If checkreturn = "Returned" Then
                        lockEntryForPrint()
                    Else
                        resetFields()
                    End If
                End If
            End If
        Else
            If checkreturn = "Returned" Then
                lockEntryForPrint()
            Else
                resetFields()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Editing inputs are disabled and the save button is relabelled as a print button with the
    ''' printer image. Only controls are changed here, and no grid cell read-only flags are set.
    ''' </summary>
    Private Sub lockEntryForPrint()
        Me.DataGridView1.Enabled = False
        Barcode_txt.Enabled = False
        disc_from_net_txt.Enabled = False
        disc_from_gross_txt.Enabled = False
        client_combobox.Enabled = False
        clientSearchbtn.Enabled = False
        client_ledger_radio_button.Enabled = False
        walk_in_client_radio_button.Enabled = False
        savebtn.Image = My.Resources.printer
        If language = "AR" Then
            savebtn.Text = "مطبعة"
        Else

            savebtn.Text = "Print"

        End If
    End Sub
    ''' <summary>
    ''' With a prefix, every occurrence of INV_ABR is stripped, the remaining number is decremented
    ''' and the prefix is reattached. For example, "INV12" becomes 12, then 11, then "INV11". A
    ''' number of 0 or below stops without fetching. Without a prefix the text itself is decremented
    ''' unless it is 0.
    ''' </summary>
    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click
        If INV_ABR <> "" Then

            stringToCleanUp = invoicenotxt.Text
            characterToRemove = INV_ABR
            cleanNumber = Replace(stringToCleanUp, characterToRemove, "")
            inv_number_part = cleanNumber
            If inv_number_part <= 0 Then
            Else
                inv_number_part = inv_number_part - 1
                invoicenotxt.Text = INV_ABR + inv_number_part
                DATA_FETCH("Edit", invoicenotxt.Text)
            End If
        Else
            If invoicenotxt.Text = 0 Then
            Else
                invoicenotxt.Text = Val(invoicenotxt.Text) - 1
                DATA_FETCH("Edit", invoicenotxt.Text)
            End If
        End If

    End Sub


    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click

        Try
            ' voucher_no_start for the current voucher type is the upper bound for stepping
            ' forward. With no matching row, Rows(0) throws and the Catch shows the message.
            obj.gettable($"SELECT voucher_no_start FROM [voucher_type_master] where [voucher_name]= N'" & Parent_Voucher & $"' and {GetCompanyBranchFilter("")}")
            If INV_ABR <> "" Then
                stringToCleanUp = invoicenotxt.Text
                characterToRemove = INV_ABR
                cleanNumber = Replace(stringToCleanUp, characterToRemove, "")
                inv_number_part = cleanNumber
                ' The step is taken whenever the current number is not greater than the bound. For
                ' example, 50 against 50 moves to 51 and fetches it, and 51 against 50 does
                ' nothing.
                If inv_number_part > obj.dt.Rows(0)(0) Then
                Else
                    inv_number_part = cleanNumber + 1
                    invoicenotxt.Text = INV_ABR + inv_number_part
                    DATA_FETCH("Edit", invoicenotxt.Text)
                End If
            Else
                If invoicenotxt.Text > obj.dt.Rows(0)(0) Then
                Else
                    invoicenotxt.Text = Val(invoicenotxt.Text) + 1
                    DATA_FETCH("Edit", invoicenotxt.Text)
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub edit_Click(sender As Object, e As EventArgs) Handles edit.Click
        ' The search panel is moved onto this form if it currently belongs to any other container,
        ' and it is brought to the front so it is not hidden behind other controls.
        If VoucherSerachPanel.Parent Is Nothing OrElse VoucherSerachPanel.Parent IsNot Me Then
            If VoucherSerachPanel.Parent IsNot Nothing Then VoucherSerachPanel.Parent.Controls.Remove(VoucherSerachPanel)
            Me.Controls.Add(VoucherSerachPanel)
        End If
        VoucherSerachPanel.BringToFront()
        VoucherSerachPanel.Visible = True

        ' Set centering context for later reposition calls
        displayPanel = VoucherSerachPanel

        ' The panel is centred within its parent's client area using integer division. For
        ' example, a width of 800 with a panel of 300 gives a Left of 250.
        Dim parentControl As Control = If(displayPanel.Parent, Me)
        If parentControl IsNot Nothing Then
            displayPanel.Left = (parentControl.ClientSize.Width - displayPanel.Width) \ 2
            displayPanel.Top = (parentControl.ClientSize.Height - displayPanel.Height) \ 2
        End If

        ' The search box starts empty with focus, ready for a voucher number.
        Edittxt.Text = ""
        Edittxt.Focus()
    End Sub

    Private Sub Edittxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Edittxt.KeyPress
        ' Only Enter (character 13) runs the search, and other keys are typed normally.
        If Asc(e.KeyChar) = 13 Then
            search_inv()
        End If
    End Sub
    Private Sub Edittxt_TextChanged(sender As Object, e As EventArgs) Handles Edittxt.TextChanged

    End Sub

End Class
