' Handles the voucher form's keyboard shortcuts and the save-then-print flow. ProcessCmdKey first
' checks whether a Sales Invoice or Credit Note already has a row in reportingClearanceTable, and
' that flag blocks saving, searching, recalling held invoices, changing quantities and editing
' prices. The plus and minus keys set targetQty from the selected grid row, then call add_btn_func
' and netamount. save2 re-saves an edited voucher by deleting its old rows inside a transaction
' opened on obj.cmd before calling save, or allocates a number for a new voucher. After a
' successful save, it prints, clears and moves to the next number.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Web
Imports System.IO.Compression
Imports Newtonsoft.Json
Imports BarcodeStandard
Imports System.Resources
Imports System.Drawing.Imaging
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True when a shortcut is consumed. Keys that call MyBase.ProcessCmdKey return its
    ''' result directly, and a caught exception leaves handled False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Dim handled As Boolean
        Try
            ' isCleared stays False for other voucher types and when the selected database server
            ' is not the default one, so those cases are never locked.
            Dim isCleared As Boolean = False
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    ' Single quotes in the voucher number and code are doubled so they stay inside
                    ' the SQL string literals.
                    obj.gettable("SELECT  [voucher_no] ,[clearanceStatus] FROM [reportingClearanceTable]  WHERE  voucher_no ='" & invoicenotxt.Text.Replace("'", "''") & "' and invoicezatcacode ='" & invzatcacode.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                    If obj.dt.Rows.Count > 0 Then isCleared = True
                End If
            End If

            Select Case keyData
                Case Keys.F8
                    ' A cleared voucher ignores F8, so it cannot be saved again.
                    If Not isCleared Then saveButtonFunction()
                Case Keys.F5
                    clear()
                    newnumber()
                    grid_focus()
                    My.Forms.voucherSummaryPanelForm.total_label.Text = "0.00"
                Case Keys.F6
                    hold1()
                    newnumber()
                    grid_focus()
                Case Keys.F3
                    ' For a Credit Note with a positive sales_return_duration, F3 does nothing.
                    If Parent_Voucher = "Credit Note" And sales_return_duration > 0 Then
                    Else
                        If Not isCleared Then
                            Class_sharedData.serach_id_str = ""
                            My.Forms.search.MdiParent = MainFormShared
                            My.Forms.search.Show()
                        End If
                    End If
                Case Keys.F7
                    If Parent_Voucher = "Credit Note" And sales_return_duration > 0 Then
                    Else
                        If Not isCleared Then
                            My.Forms.holded_sales_invoice.formName = "NormalInvoice"
                            My.Forms.holded_sales_invoice.MdiParent = MainFormShared
                            My.Forms.holded_sales_invoice.Show()
                        End If
                    End If
                ' Plus and minus adjust quantity only while the barcode box or grid has focus.
                ' Elsewhere they go to the base handler, so typing them into other inputs still
                ' works.
                Case Keys.Add
                    If barcode_txt.Focused OrElse barcode_txt.ContainsFocus OrElse DataGridView1.Focused OrElse DataGridView1.ContainsFocus OrElse Me.ActiveControl Is barcode_txt OrElse Me.ActiveControl Is DataGridView1 Then
                        If (productSearchBy = "TextBox" OrElse productSearchBy = "FullTextBox") AndAlso Not isCleared Then
                            ' total_item above zero is taken to mean the grid has rows, because
                            ' the code reads SelectedRows(0) without checking it.
                            If CDbl(total_item.Text) > 0 Then
                                ' targetQty is set before add_btn_func runs, e.g. qty 3 becomes 4.
                                targetQty = CInt(DataGridView1.SelectedRows(0).Cells("qty").Value)
                                targetQty = targetQty + 1
                                ' Stock is checked only for outgoing vouchers with stock keeping
                                ' on. Balancestock_func receives the raised quantity, for example
                                ' 4 when the row holds 3, and the row is left unchanged when it
                                ' returns False.
                                If stock_keeping = "Yes" AndAlso (Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note" OrElse Parent_Voucher = "Damage") Then
                                    Dim hasStock As Boolean = False
                                    Dim rowBarcode As String = If(DataGridView1.SelectedRows(0).Cells("barcode").Value IsNot Nothing, DataGridView1.SelectedRows(0).Cells("barcode").Value.ToString(), "")
                                    Dim rowItemId As String = If(DataGridView1.SelectedRows(0).Cells("itemId").Value IsNot Nothing, DataGridView1.SelectedRows(0).Cells("itemId").Value.ToString(), "")
                                    stockBarcode = rowBarcode
                                    hasStock = Balancestock_func(stockBarcode, CDec(Val(targetQty)), rowItemId)
                                    If hasStock Then
                                        add_btn_func()
                                        netamount()
                                    End If
                                Else
                                    add_btn_func()
                                    netamount()
                                End If
                            Else
                            End If
                        End If
                    Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                    End If
                Case Keys.Subtract
                    If barcode_txt.Focused OrElse barcode_txt.ContainsFocus OrElse DataGridView1.Focused OrElse DataGridView1.ContainsFocus OrElse Me.ActiveControl Is barcode_txt OrElse Me.ActiveControl Is DataGridView1 Then
                        If (productSearchBy = "TextBox" OrElse productSearchBy = "FullTextBox") AndAlso Not isCleared Then
                            If CDbl(total_item.Text) > 0 Then
                                ' A row at quantity 1 can drop to 0, but a row already at 0 is not
                                ' decremented further.
                                If DataGridView1.SelectedRows(0).Cells("qty").Value > 0 Then
                                    targetQty = CInt(DataGridView1.SelectedRows(0).Cells("qty").Value)
                                    targetQty = targetQty - 1
                                    add_btn_func()
                                    netamount()
                                End If
                            End If
                        End If
                    Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                    End If
                Case Keys.F9
                    If Not isCleared Then
                        ' The price panel opens only when the current row's first cell is not
                        ' empty.
                        If DataGridView1.CurrentRow.Cells(0).Value <> "" Then
                            pricechange_panel.BringToFront()
                            pricechange_panel.Visible = True
                            displayPanel = pricechange_panel
                            Dim parentControl As Object = displayPanel.Parent
                            ' The panel is centred with integer division. For example, a parent
                            ' 800 wide and a panel 300 wide give Left = 250.
                            displayPanel.Left = (parentControl.ClientSize.Width - displayPanel.Width) \ 2
                            displayPanel.Top = (parentControl.ClientSize.Height - displayPanel.Height) \ 2
                            ' In TextBox search modes the selected row supplies the price,
                            ' otherwise the current row does.
                            If productSearchBy = "TextBox" Or productSearchBy = "FullTextBox" Then
                                inclusive_price_txt.Text = DataGridView1.SelectedRows(0).Cells("Item_total").Value
                            Else
                                inclusive_price_txt.Text = DataGridView1.CurrentRow.Cells("Item_total").Value
                            End If
                            inclusive_price_txt.Focus()
                        End If
                    End If
                Case Keys.F11
                    ' print_status is set to 1 before the sample print runs.
                    print_status = 1
                    ksa_Print_sample_1()
                Case Keys.F12
                    indivitual_pricecheck()
                ' Escape is swallowed: it reaches handled = True without any action.
                Case Keys.Escape
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
            handled = True
        Catch ex As Exception
            ' After the message the function returns False, and the base handler is not called for
            ' this key.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
        Return handled
    End Function

    Public Sub save2()
        ' The summary total is captured here so it can be restored at the end when
        ' NetPayableRefresh is not "Yes".
        Dim previousTotal As String = My.Forms.voucherSummaryPanelForm.total_label.Text
        ' A visible editing label means an existing voucher is re-saved: its old records are
        ' deleted first, then it is saved anew. The deletes and save's writes share one
        ' transaction, which save commits or rolls back when it fails.
        If Editing_Label.Visible Then
            obj.cmd.Transaction = obj.getconn().BeginTransaction()
            ' On the default server the voucher's rows are deleted by voucher_no within the
            ' company and branch filter. The other server uses lowercase tables in the public
            ' schema, keyed by the invoice id.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable(String.Format("SELECT voucher_no FROM [{0}] WHERE voucher_no='", InvoiceTableName) & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                If obj.dt.Rows.Count > 0 Then
                    obj.execon(String.Format("delete [{0}] WHERE voucher_no='", TransactionTableName) & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                    obj.execon(String.Format("delete [{0}] WHERE voucher_no='", InvoiceTableName) & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                    ' The QR table is cleared only when a QR table name is set.
                    If InvoiceQRTableName <> "" Then obj.execon(String.Format("delete [{0}]  WHERE voucher_no='", InvoiceQRTableName) & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                    If Class_sharedData.Shoptype = "Workshop" Or Class_sharedData.Shoptype = "Spare Parts" Then
                        ' Vehicle transaction rows are limited to vehicles whose vehicle_master
                        ' row matches the company and branch filter.
                        If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then obj.execon(String.Format("delete [{0}] WHERE voucher_no='", vehicleTransTableName) & invoicenotxt.Text.Replace("'", "''") & "' and vehicleId in (select id from [vehicle_master] where " & GetCompanyBranchFilter("") & ")")
                    End If
                End If
            Else
                Dim invoiceRows As DataTable = obj.gettable(String.Format("SELECT id FROM public.{0} WHERE voucher_no = '", InvoiceTableName.ToLower()) & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
                If invoiceRows IsNot Nothing AndAlso invoiceRows.Rows.Count > 0 Then
                    Dim invoiceId As Long = Convert.ToInt64(invoiceRows.Rows(0)(0))
                    ' Transaction rows that point to the invoice id are deleted before the invoice
                    ' row itself.
                    obj.execon(String.Format("DELETE FROM public.{0} WHERE voucher_no_id = ", TransactionTableName.ToLower()) & invoiceId)
                    obj.execon(String.Format("DELETE FROM public.{0} WHERE id = ", InvoiceTableName.ToLower()) & invoiceId)
                End If
            End If
            ' Both branches run the same steps, so the outcome does not depend on whether old rows
            ' were found.
            If obj.dt.Rows.Count > 0 Then
                save()
                ' Print, clear and a new number follow only a successful save. A failed save keeps
                ' the entries on the form.
                If isLastSaveSuccessful Then
                    print()
                    clear()
                    newnumber()
                    grid_focus()
                End If
            Else
                save()
                If isLastSaveSuccessful Then
                    print()
                    clear()
                    newnumber()
                    grid_focus()
                End If
            End If
        ElseIf Not Editing_Label.Visible Then
            ' A new voucher gets a number only if one has not already been allocated.
            If Not isVoucherNumberAllocated Then AllocateNextVoucherNumber()
            save()
            If isLastSaveSuccessful Then
                print()
                clear()
                newnumber()
                grid_focus()
            End If
        End If
        ' With NetPayableRefresh set to "Yes" the total resets to 0.00 after saving, otherwise the
        ' value captured at the start is put back.
        If Class_column_visibility.NetPayableRefresh = "Yes" Then
            My.Forms.voucherSummaryPanelForm.total_label.Text = "0.00"
        Else
            My.Forms.voucherSummaryPanelForm.total_label.Text = previousTotal
        End If
    End Sub

End Class
