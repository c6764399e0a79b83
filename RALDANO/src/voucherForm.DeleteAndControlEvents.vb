' Event handlers for the voucher entry form. They filter keystrokes in numeric boxes, delete the
' current voucher, and look up the client ledger and its balance. They load categories, pick
' products from the search grid, and work back from an entered line total to the net value, unit
' price and tax. They also drive the serial-number and warranty pop-up panels and the print
' options. Deletion and client lookup build different SQL for the default server and for the other
' server, which uses the lowercase public schema.
Imports System.Globalization

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control keys such as Backspace pass through untouched. Digits and "." are accepted and every
    ''' other printable key is swallowed.
    ''' </summary>
    Private Sub freight_amt_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles freight_amt_txt.KeyPress
        If Not Char.IsControl(e.KeyChar) Then
            If Not Char.IsDigit(e.KeyChar) Then
                If e.KeyChar <> "." Then
                    e.Handled = True
                End If
            End If
        End If

        ' only allow one decimal point
        If e.KeyChar = "." Then
            ' The check scans the whole current text, so with "12.5" in the box a second "." is
            ' rejected even if the existing dot is selected for overwrite.
            If DirectCast(sender, TextBox).Text.IndexOf(e.KeyChar) > -1 Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub deletebtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles deletebtn.Click

        Try
            ' Sales invoices and credit notes leave here silently, before the confirmation prompt
            ' is shown.
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then Exit Sub
            Dim MessageString As String = Class_MessageHelper.DeleteMessage
            Dim Answer As MsgBoxResult = MsgBox(MessageString, MsgBoxStyle.OkCancel)

            If Answer = MsgBoxResult.Ok Then
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then

                    ' The variable stays "0" when no voucher type row matches. The linked payment
                    ' or receipt delete below then filters on entry_from = '0'.
                    Dim entry_From As String = 0
                    obj.gettable("SELECT [id] FROM [voucher_type_master] where [voucher_name] =N'" & Parent_Voucher & "' and  " & GetCompanyBranchFilter("") & " ")
                    If obj.dt.Rows.Count > 0 Then entry_From = obj.dt(0)(0).ToString
                    obj.gettable(String.Format("SELECT voucher_no FROM [{0}] WHERE voucher_no='", InvoiceTableName) & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                    ' The four table deletes run only when the invoice row exists. Transactions
                    ' are deleted before the invoice header, then payments, then QR data when a QR
                    ' table name is set.
                    If obj.dt.Rows.Count > 0 Then

                        obj.execon(String.Format("delete [{0}] WHERE voucher_no='", TransactionTableName) & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                        obj.execon(String.Format("delete [{0}] WHERE voucher_no='", InvoiceTableName) & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                        obj.execon(String.Format("delete [{0}] WHERE voucher_no='", paymentTableName) & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                        If InvoiceQRTableName <> "" Then obj.execon(String.Format("delete [{0}]  WHERE voucher_no='", InvoiceQRTableName) & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                    End If
                    ' This block runs even when no invoice row was found. It removes the payment
                    ' voucher (for purchase invoices) or receipt voucher (for debit notes) created
                    ' from this voucher number and type.
                    If (Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Debit Note") Then
                        If Parent_Voucher = "Purchase Invoice" Then
                            obj.execon("delete [payments_voucher] WHERE entry_from_no='" & invoicenotxt.Text.Replace("'", "''") & "' and entry_from ='" & entry_From & "' and  " & GetCompanyBranchFilter("") & " ")
                        ElseIf Parent_Voucher = "Debit Note" Then
                            obj.execon("delete [receipt_voucher] WHERE entry_from_no='" & invoicenotxt.Text.Replace("'", "''") & "' and entry_from ='" & entry_From & "' and  " & GetCompanyBranchFilter("") & " ")
                        End If
                    End If

                Else
                    ' On the other server the rows are linked by numeric id, not voucher number.
                    ' The master id is read first, then child transaction rows are removed before
                    ' the master row.
                    Dim dt As DataTable = obj.gettable(String.Format("SELECT id FROM public.{0} WHERE voucher_no = '", InvoiceTableName.ToLower) & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        Dim InvoiceMasterId As Long = Convert.ToInt64(dt.Rows(0)(0))
                        obj.execon(String.Format("DELETE FROM public.{0} WHERE voucher_no_id = ", TransactionTableName.ToLower) & InvoiceMasterId)
                        obj.execon(String.Format("DELETE FROM public.{0} WHERE id = ", InvoiceTableName.ToLower) & InvoiceMasterId)
                    End If
                End If

                ' After a delete, the form is cleared, a fresh voucher number is drawn and focus
                ' returns to the grid, in that order.
                clear()
                newnumber()
                grid_focus()

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub clientIdTxt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clientIdTxt.TextChanged

    End Sub
    Private Sub clientIdTxt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles clientIdTxt.KeyPress
        ' Enter (character code 13) triggers the lookup. The ledger must be active and belong to
        ' Sundry Creditors when the parent voucher is in the creditor list, otherwise to Sundry
        ' Debtors.
        If Asc(e.KeyChar) = Keys.Enter Then
            Dim ledgerGroupName As String
            If (Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher)) Then ledgerGroupName = "Sundry Creditors" Else ledgerGroupName = "Sundry Debtors"
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT   [ledger_name]  ,[ledger_name_ar] FROM [account_ledger] A inner join [account_group] B on A.[parent_group]=b.id   where a.status=1 and a.id = '" & clientIdTxt.Text.Replace("'", "''") & "' and [account_group_name] = '" & ledgerGroupName & "' and  " & GetCompanyBranchFilter("a") & " ")
            Else
                ' Here the id passes through Val, so text that does not start with a number is
                ' sent as "0".
                obj.gettable("SELECT ledger_name, ledger_name_ar FROM public.account_ledger A inner join public.account_group B on A.parent_group_id=b.id where a.status=1 and a.id = '" & Val(clientIdTxt.Text).ToString & "' and account_group_name = '" & ledgerGroupName & "' and " & GetCompanyBranchFilter("a") & " ")
            End If
            If obj.dt.Rows.Count > 0 Then
                ' In Arabic mode the second selected column, ledger_name_ar, is shown. Otherwise
                ' the English ledger name is used, and an unknown id blanks the combo.
                If language = "AR" Then client_combobox.Text = obj.dt.Rows(0).Item(1).ToString() Else client_combobox.Text = obj.dt.Rows(0).Item(0).ToString()


            Else
                client_combobox.Text = ""


            End If
        End If

        ' This filter runs after the Enter handling. Enter is a control character, so it is never
        ' swallowed, and only digits are otherwise accepted.
        If Not Char.IsControl(e.KeyChar) Then
            If Not Char.IsDigit(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub client_combobox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles client_combobox.SelectedIndexChanged

    End Sub
    Private Sub client_combobox_SelectedValueChanged(sender As Object, e As EventArgs) Handles client_combobox.SelectedValueChanged
        ' client_search runs first with the combo text. The balance check below then reads
        ' clientIdTxt, and checkoldPurchaseNumber runs whether or not balances are enabled.
        client_search(client_combobox.Text)
        If Class_column_visibility.CheckClientBalance = "Yes" Then
            ' The balance is fetched only for a non-blank id whose numeric value is above zero.
            ' Otherwise the box shows "0.00" in black.
            If Not String.IsNullOrWhiteSpace(clientIdTxt.Text) AndAlso Val(clientIdTxt.Text) > 0 Then
                Dim ledgerBalanceClass As ClassLedgerBalance = New ClassLedgerBalance()
                ledgerBalanceClass.getLedgerBalance(clientIdTxt.Text)
                client_balance_txt.Text = ledgerBalanceClass.ledgerBalance
                Dim positive_bal_color As Color
                Dim negative_bal_color As Color

                ' For parent groups in ledger_for_debit, a negative balance shows red and zero or
                ' positive shows green. For all other groups the colours are swapped.
                If Class_sharedData.ledger_for_debit.Contains(ParentGroup) Then
                    positive_bal_color = Color.Red
                    negative_bal_color = Color.Green
                Else
                    positive_bal_color = Color.Green
                    negative_bal_color = Color.Red
                End If

                If Val(client_balance_txt.Text) < 0 Then
                    client_balance_txt.ForeColor = positive_bal_color
                Else
                    client_balance_txt.ForeColor = negative_bal_color
                End If

            Else
                client_balance_txt.Text = "0.00"
                client_balance_txt.ForeColor = Color.Black
            End If

            End If
        checkoldPurchaseNumber()

    End Sub
    Private Sub client_combobox_GotFocus(sender As Object, e As EventArgs) Handles client_combobox.GotFocus
        clientData()
    End Sub

    Private Sub categcombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles categcombo.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' The category list is rebound every time the combo gains focus, so it always reflects the
    ''' table for the current company and branch filter.
    ''' </summary>
    Private Sub categcombo_GotFocus(sender As Object, e As EventArgs) Handles categcombo.GotFocus
        Try
            If language = "AR" Then
                ' Ordering by length and then by name puts shorter names first, so "A2" sorts
                ' before "A10".
                obj.gettable("select category_nameAR FROM [Category_master] where " & GetCompanyBranchFilter("") & " ORDER BY LEN([category_nameAR]),[category_nameAR]")
                categcombo.DataSource = obj.dt
                categcombo.DisplayMember = "category_nameAR"
                categcombo.ValueMember = "category_nameAR"
                ' Setting SelectedIndex to -1 right after binding leaves the combo with no
                ' category chosen, so the user must pick one.
                categcombo.SelectedIndex = -1

            Else

                obj.gettable("select category_nameEN FROM [Category_master]  where " & GetCompanyBranchFilter("") & " ORDER BY LEN([category_nameEN]),[category_nameEN]")
                categcombo.DataSource = obj.dt
                categcombo.DisplayMember = "category_nameEN"
                categcombo.ValueMember = "category_nameEN"
                categcombo.SelectedIndex = -1
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub categcombo_KeyDown(sender As Object, e As KeyEventArgs) Handles categcombo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = qtytxt

        End If
    End Sub
    ''' <summary>
    ''' VAT is recalculated whenever focus leaves the category combo, whether or not the selection
    ''' changed.
    ''' </summary>
    Private Sub categcombo_LostFocus(sender As Object, e As EventArgs) Handles categcombo.LostFocus
        vat_percentage_calculation()
    End Sub

    Private Sub salesPriceTxt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles salesPriceTxt.TextChanged

    End Sub
    ''' <summary>
    ''' The key filter here is the same as freight_amt_txt: digits, one ".", and control keys.
    ''' </summary>
    Private Sub salesPriceTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles salesPriceTxt.KeyPress
        If Not Char.IsControl(e.KeyChar) Then
            If Not Char.IsDigit(e.KeyChar) Then
                If e.KeyChar <> "." Then
                    e.Handled = True
                End If
            End If
        End If

        ' only allow one decimal point
        If e.KeyChar = "." Then
            If DirectCast(sender, TextBox).Text.IndexOf(e.KeyChar) > -1 Then
                e.Handled = True
            End If
        End If
        If Asc(e.KeyChar) = Keys.Enter Then

            ' Val reads the leading number, so "1234567" or "1234567.5" exceeds 999999 and clears
            ' the box before focus moves on to the item discount.
            If Val(salesPriceTxt.Text) > 999999 Then

                salesPriceTxt.Text = ""
            End If

            item_disc_amt.Focus()
        End If

    End Sub
    Private Sub salesPriceTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles salesPriceTxt.KeyUp

    End Sub
    Private Sub autoBarcodeCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles autoBarcodeCheck.CheckedChanged
        If autoBarcodeCheck.Checked = True Then
            ' Sub-fields are cleared before newbarcode runs, so the generated barcode is not
            ' wiped. Unchecking re-enables manual barcode entry on an emptied form.
            sub_textboxes_clear()
            newbarcode()
        Else
            barcode_txt.Enabled = True
            sub_textboxes_clear()
        End If
    End Sub
    Private Sub voucherForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The flag is reset before grid_focus so the grid is focused only on the first activation
        ' after the flag was set.
        If focusGridOnNextActivate Then
            focusGridOnNextActivate = False
            grid_focus()
        End If


    End Sub
    Private Sub voucherForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        grid_focus()
    End Sub
    Private Sub voucherForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The shared summary panel is detached from whatever container holds it before this form
        ' closes, and nothing happens when it or its parent is absent.
        If voucherSummaryPanelForm.additional_summaryPanel IsNot Nothing AndAlso voucherSummaryPanelForm.additional_summaryPanel.Parent IsNot Nothing Then
            voucherSummaryPanelForm.additional_summaryPanel.Parent.Controls.Remove(voucherSummaryPanelForm.additional_summaryPanel)
        End If
    End Sub
    Private Sub product_grid_KeyUp(sender As Object, e As KeyEventArgs) Handles product_grid.KeyUp
        ' Backspace in the result grid hides the grid and returns focus to the description box so
        ' the search text can be edited.
        If e.KeyCode = Keys.Back Then
            descrtxt.Focus()
            product_grid.Visible = False
        End If
    End Sub
    Private Sub product_grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles product_grid.CellDoubleClick
        Try

            If product_grid.CurrentRow Is Nothing Then Exit Sub

            ' Empty cells become "" rather than Nothing, and getProductDetails uses these three
            ' values to load the chosen product.
            barcode_number = If(product_grid.CurrentRow.Cells("barcode").Value IsNot Nothing, product_grid.CurrentRow.Cells("barcode").Value.ToString, "")
            product_itemId = If(product_grid.CurrentRow.Cells("itemId").Value IsNot Nothing, product_grid.CurrentRow.Cells("itemId").Value.ToString, "")
            If product_grid.CurrentRow.Cells("ProductId").Value IsNot Nothing Then
                product_ProductId = product_grid.CurrentRow.Cells("ProductId").Value.ToString
            Else
                product_ProductId = ""
            End If

            ' In FullTextBox search mode the typed description is kept and focus moves on to
            ' quantity. In other modes the description is cleared before details load, and focus
            ' returns to it.
            If productSearchBy = "FullTextBox" Then

                getProductDetails()
                qtytxt.Focus()

            Else
                descrtxt.Text = ""
                getProductDetails()
                descrtxt.Focus()


            End If
            product_grid.Visible = False


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub


    Private Sub itmtottxt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles itmtottxt.TextChanged
        ' Recalculation is skipped while data is being loaded into the form.
        If isLoadingData Then Exit Sub


        ' This guard stops re-entry while this handler writes the price, net and tax boxes. The
        ' Finally block clears it even on the early Exit Sub below.
        If isCalculatingTxt Then Exit Sub
        isCalculatingTxt = True

        Try

            ' An empty or zero line total resets unit price, net amount and tax to "0" without
            ' touching the stored net and VAT fields.
            If itmtottxt.Text = "" Or Val(itmtottxt.Text) = 0 Then

                pricetxt.Text = "0"
                item_net_amt.Text = "0"
                tax_amt_txt.Text = "0"
                Exit Sub
            End If

            Dim vatamt As New Decimal(Val(vattxt.Text))
            Dim itemGrossValue As New Decimal(Val(itmtottxt.Text))
            Dim itemNetValue As Decimal = 0

            'Calculating Item Net Value
            itemNetValue = Nothing
            ' With tax-exclusive pricing the gross total is stripped of VAT: a total of 115 at 15%
            ' gives 11500 / 115 = 100. With inclusive pricing the entered total is taken as the
            ' net value unchanged.
            If inclusiveTaxPrice_checkbox.Checked Then
                itemNetValue = itemGrossValue
            Else
                itemNetValue = (itemGrossValue * 100) / (100 + vatamt)
            End If
            ' The unformatted net value is kept in item_net_amt_value, so later code does not
            ' re-parse the rounded text.
            item_net_amt_value = itemNetValue


            'setting the Text field to Item net value
            item_net_amt.Text = Format(itemNetValue, DecimalPoint)

            Dim qty As New Decimal(Val(qtytxt.Text))
            Dim itemDiscountAmount As Decimal = 0


            'Calculating item discount amount 
            If discTypeCombo.Text = "%" Then
                ' A percentage discount grosses the net value back up to the pre-discount amount:
                ' net 100 at 10% gives 100 / 0.9 ≈ 111.11. At 100% or more the division would fail
                ' or go negative, so the net value is used as is.
                Dim disPercentage As New Decimal(Val(item_disc_amt.Text))
                If disPercentage < 100 Then
                    itemDiscountAmount = itemNetValue / (1 - (disPercentage / 100))
                Else
                    itemDiscountAmount = itemNetValue
                End If
            Else

                ' A flat discount is simply added back: net 100 with a discount of 5 gives 105.
                itemDiscountAmount = itemNetValue + Val(item_disc_amt.Text)
            End If

            Dim unitPrice As Decimal = 0
            'Calculating Unit Price
            If qty <> 0 Then
                ' The pre-discount amount is spread over the quantity. For example 105 over a
                ' quantity of 2 gives a unit price of 52.5. A zero quantity leaves the whole
                ' amount as the price and avoids dividing by zero.
                unitPrice = itemDiscountAmount / qty
            Else
                unitPrice = itemDiscountAmount
            End If
            pricetxt.Text = Format(unitPrice, DecimalPoint)

            Dim itemTaxAmount As Decimal = 0
            'Calculating Item Tax Amount
            If inclusiveTaxPrice_checkbox.Checked Then
                ' In inclusive mode the VAT share is taken out of the net value: 115 at 15% gives
                ' 115 × 15 / 115 = 15. In exclusive mode it is added on top: 100 at 15% gives 15.
                ' Both are rounded to 2 places.
                itemTaxAmount = CDec(Math.Round((itemNetValue * vatamt) / (100 + vatamt), 2))

            Else
                itemTaxAmount = CDec(Math.Round((itemNetValue * vatamt) / 100, 2))

            End If

            ' The rounded tax is also kept in the vat field for use beyond this handler.
            vat = itemTaxAmount
            'setting the Text field to Item tax amount
            tax_amt_txt.Text = Format(itemTaxAmount, DecimalPoint)
        Catch ex As Exception
            MsgBox("Error in itmtottxt_TextChanged: " & ex.Message, vbOKOnly, "Error")
        Finally
            isCalculatingTxt = False
        End Try

    End Sub
    Private Sub Serial_no_btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Serial_no_btn.Click
        ' The panel opens only when a grid row is current and its first cell holds a value.
        If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Cells(0).Value IsNot Nothing Then
            SerialPanel.Visible = True
            displayPanel = SerialPanel
            Dim container = displayPanel.Parent
            ' Integer division centres the panel in its parent's client area: a parent 800 wide
            ' with a 300-wide panel gives Left = 250.
            displayPanel.Left = (container.ClientSize.Width - displayPanel.Width) \ 2
            displayPanel.Top = (container.ClientSize.Height - displayPanel.Height) \ 2

            serialNumbersRichtext.Text = DataGridView1.CurrentRow.Cells(3).Value
            serialNumbersRichtext.Focus()

        End If
    End Sub

    Private Sub warrantyBtn_Click(sender As Object, e As EventArgs) Handles warrantyBtn.Click
        If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Cells(0).Value IsNot Nothing Then
            warrantyPanel.Visible = True


            displayPanel = warrantyPanel

            Dim container = displayPanel.Parent
            displayPanel.Left = (container.ClientSize.Width - displayPanel.Width) \ 2
            displayPanel.Top = (container.ClientSize.Height - displayPanel.Height) \ 2

            ' A null Expiry_Date cell is treated as an empty string before trimming.
            Dim expiryDateStr As String = (If(DataGridView1.CurrentRow.Cells("Expiry_Date").Value, "")).ToString().Trim()

            If expiryDateStr <> "" Then
                Dim parsedDate As DateTime
                Dim formats As String() = {"dd/MM/yyyy", "dd/MM/yyyy", "yyyy-MM-dd", "dd-MM-yyyy", "yyyy/MM/dd", "d/M/yyyy"}

                ' Parsing falls back in three steps: the fixed patterns under the invariant
                ' culture, then the application's default culture, then the current culture. A
                ' value none of them accept, or an empty value, preselects one year from now.
                If DateTime.TryParseExact(expiryDateStr, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, parsedDate) OrElse
                   DateTime.TryParse(expiryDateStr, ClassFormControls.DefaultCulture, DateTimeStyles.None, parsedDate) OrElse
                   DateTime.TryParse(expiryDateStr, parsedDate) Then

                    warrantyDatePicker.Value = parsedDate
                Else
                    warrantyDatePicker.Value = DateTime.Now.AddYears(1)
                End If
            Else
                warrantyDatePicker.Value = DateTime.Now.AddYears(1)
            End If
        End If
    End Sub

    Private Sub warrantyOkBtn_Click(sender As Object, e As EventArgs) Handles warrantyOkBtn.Click

        DataGridView1.CurrentRow.Cells("Expiry_Date").Value = ""
        ' The picked date is written back to the grid row as text, in the format produced by
        ' FormatDate.
        DataGridView1.CurrentRow.Cells("Expiry_Date").Value = ClassFormControls.FormatDate(warrantyDatePicker.Value)

        warrantyPanel.Visible = False

    End Sub

    Private Sub warrantyCanelBtn_Click(sender As Object, e As EventArgs) Handles warrantyCanelBtn.Click

        warrantyPanel.Visible = False
    End Sub
    Private Sub serialNumberOkbtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles serialNumberOkbtn.Click

        DataGridView1.CurrentRow.Cells("Batch_No").Value = ""
        ' The rich text box contents go into the row's Batch_No cell, and the box is then emptied.
        DataGridView1.CurrentRow.Cells("Batch_No").Value = serialNumbersRichtext.Text

        serialNumbersRichtext.Text = ""

        SerialPanel.Visible = False

    End Sub

    Private Sub serialNumbercancelbtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles serialNumbercancelbtn.Click
        SerialPanel.Visible = False
    End Sub
    Private Sub Printcheck_CheckedChanged(sender As Object, e As EventArgs) Handles Printcheck.CheckedChanged
        ' The three output options are mutually exclusive. Unchecking the others fires their
        ' handlers, but those act only on a check, so the changes do not cascade.
        If Printcheck.Checked = True Then
            save_pdf_check.Checked = False
            printDisplaycheck.Checked = False
        End If
    End Sub
    Private Sub printDisplaycheck_CheckedChanged(sender As Object, e As EventArgs) Handles printDisplaycheck.CheckedChanged
        If printDisplaycheck.Checked = True Then
            Printcheck.Checked = False
            save_pdf_check.Checked = False
        End If
    End Sub

    Private Sub save_pdf_check_CheckedChanged(sender As Object, e As EventArgs) Handles save_pdf_check.CheckedChanged
        If save_pdf_check.Checked = True Then
            Printcheck.Checked = False
            printDisplaycheck.Checked = False

        End If
    End Sub

    Private Sub expiry_datetPicker_ValueChanged(sender As Object, e As EventArgs) Handles expiry_datetPicker.ValueChanged
        ' A date changed while the picker has the focus is the user's own pick and counts as checked, as Windows counts it.
        If expiry_datetPicker.Focused Then expiry_datetPicker.Checked = True
        ' A checked picker with automatic batch numbers on sets Batchno to the date's eight digits
        ' in yyyyMMdd order. If automatic numbering is off, Batchno is left unchanged, and
        ' unchecking the picker always clears it.
        If expiry_datetPicker.Checked Then
            If Auto_batch_no = "Yes" Then
                Batchno = expiry_datetPicker.Value.ToString("yyyyMMdd")
            End If
        Else
            Batchno = ""
        End If

    End Sub
    Private Sub itemdetailGrid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles itemdetailGrid.CellContentClick

    End Sub

End Class
