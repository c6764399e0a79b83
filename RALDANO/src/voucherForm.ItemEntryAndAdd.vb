' Handles keyboard entry for one voucher item line: quantity, price and discount, keeping the net,
' tax and line-total boxes current and adding the line when it passes checks. Key filters limit
' each box to numeric input, and Enter moves focus from quantity to price, then to sales price or
' discount, and from discount straight into adding the line. Recalculation funnels through
' item_total_amt, guarded by the shared isCalculatingTxt flag so that text changes it causes do
' not start a second pass. Adding, by button or Enter, runs columnValidate, looks the product up
' by barcode, checks stock for outgoing vouchers when stock keeping is on, and then calls
' insertTogrid.
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region


    '############### Quantity

    Private Sub qtytxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles qtytxt.KeyPress

        ' Control keys such as Backspace and Enter pass through, so the Enter check further down
        ' still sees them.
        Try
            '----only numbers
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) _
                        AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
                e.Handled = True
            End If

            '----Only One decimal
            If e.KeyChar = "." AndAlso DirectCast(sender, TextBox).Text.IndexOf(".") > -1 Then
                e.Handled = True
            End If
            '-----Only One Negative value
            If e.KeyChar = "-" AndAlso DirectCast(sender, TextBox).Text.IndexOf("-") > -1 Then
                ' Only one minus sign is allowed per box, but the filter does not check where in
                ' the text it is typed.
                e.Handled = True
            End If

            ' Character 13 is the carriage return sent by Enter.
            If Asc(e.KeyChar) = 13 Then
                ' Val reads only the leading numeric part, so "12a" counts as 12; a value over
                ' 999999 empties the box instead of being capped.
                If Val(qtytxt.Text) > 999999 Then qtytxt.Text = ""
                pricetxt.Focus()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub



    ''' <summary>
    ''' Computes the line from quantity, price, discount type and VAT rate, writing the formatted
    ''' results to the boxes and the numeric net to item_net_amt_value.
    ''' </summary>
    Private Sub item_total_amt()
        ' Re-entry guard: assigning to the output boxes can raise their change events, and this
        ' stops those events from starting a nested recalculation.
        If isCalculatingTxt Then Return
        isCalculatingTxt = True
        Try
            '----item total amount
            itmamt = Val(qtytxt.Text) * Val(pricetxt.Text)

            ' An empty discount box skips the discount entirely; "0" instead takes the flat branch
            ' and subtracts nothing.
            If item_disc_amt.Text = "" Then
                item_net_amt.Text = Format(itmamt, DecimalPoint)
                item_net_amt_value = Val(itmamt)
            ElseIf discTypeCombo.Text = "%" Then
                ' Percentage discount, e.g. qty 2 × price 50 = 100, with 10 in the discount box
                ' the net is 100 − 10 = 90.
                item_net_amt.Text = Format((itmamt - (Val(itmamt) * Val(item_disc_amt.Text) / 100)), DecimalPoint)
                item_net_amt_value = Val(itmamt - (Val(itmamt) * Val(item_disc_amt.Text) / 100))
            Else
                ' Flat discount subtracts the box value directly, e.g. 100 − 15 = 85; the code
                ' does not stop the net from going negative.
                item_net_amt.Text = Format((itmamt - (Val(item_disc_amt.Text))), DecimalPoint)
                item_net_amt_value = Val((itmamt - (Val(item_disc_amt.Text))))
            End If

            ' With tax-inclusive prices the VAT is taken out of the net: net 115 at 15% gives
            ' 115×15/115 = 15, and the total stays 115.
            If inclusiveTaxPrice_checkbox.Checked Then
                vat = Math.Round(Val(item_net_amt_value) * Val(vattxt.Text) / (100 + (Val(vattxt.Text))), 2)

                tax_amt_txt.Text = Format(Val(vat), DecimalPoint)
                itmtottxt.Text = Format(Val(item_net_amt_value), DecimalPoint)
            Else
                ' Exclusive VAT is added on top: net 100 at 15% gives VAT 15 and a total of 115,
                ' rounded to two places before formatting.
                vat = Math.Round((Val(item_net_amt_value) * Val(vattxt.Text) / 100), 2)

                tax_amt_txt.Text = Format(Val(vat), DecimalPoint)
                itmtottxt.Text = Format((Val(item_net_amt_value) + Val(vat)), DecimalPoint)
            End If
        Finally
            ' Resetting in Finally keeps an exception from leaving the flag set and blocking every
            ' later recalculation.
            isCalculatingTxt = False
        End Try
    End Sub
    Private Sub pricetxt_TextChanged(sender As Object, e As EventArgs) Handles pricetxt.TextChanged
        ' Changes made while a record is being loaded do not recalculate.
        If isLoadingData Then Return

        If isCalculatingTxt Then Return
        isCalculatingTxt = True
        Try
            Try
                ' An empty quantity or price zeroes all three output boxes instead of computing.
                If qtytxt.Text = "" Then
                    itmtottxt.Text = "0"
                    item_net_amt.Text = 0
                    tax_amt_txt.Text = 0
                ElseIf pricetxt.Text = "" Then
                    itmtottxt.Text = "0"
                    item_net_amt.Text = 0
                    tax_amt_txt.Text = 0
                Else
                    ' The flag is cleared just for this call, because item_total_amt would
                    ' otherwise see its own guard set and return at once.
                    isCalculatingTxt = False
                    item_total_amt()
                    isCalculatingTxt = True
                End If
            Catch ex As Exception
                MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
            End Try
        Finally
            ' Clears the flag on every exit path, including the zeroing branches.
            isCalculatingTxt = False
        End Try
    End Sub

    Private Sub pricetxt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles pricetxt.KeyPress
        Try
            '----only numbers
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) _
                                    AndAlso e.KeyChar <> "." Then
                e.Handled = True
            End If

            '----Only One decimal
            If e.KeyChar = "." AndAlso DirectCast(sender, TextBox).Text.IndexOf(".") > -1 Then
                e.Handled = True
            End If

            If Asc(e.KeyChar) = 13 Then
                If Val(pricetxt.Text) > 999999 Then pricetxt.Text = ""
                DataGridView3.Visible = False
                ' Purchase Invoice and Opening Stock move focus to the sales price box; other
                ' voucher types move to the discount box.
                If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Then
                    salesPriceTxt.Focus()
                Else
                    item_disc_amt.Focus()
                End If

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub pricetxt_LostFocus(sender As Object, e As EventArgs) Handles pricetxt.LostFocus
        ' A blank price becomes "0" on leaving the box, so later Val reads and emptiness checks
        ' see a value.
        If pricetxt.Text = "" Then
            pricetxt.Text = "0"
        End If
        itemdetailGrid.Visible = False
    End Sub

#Region "DISCOUNT"
    Private Sub item_disc_amt_TextChanged(sender As Object, e As EventArgs) Handles item_disc_amt.TextChanged

    End Sub
    Private Sub item_disc_amt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles item_disc_amt.KeyPress
        Try
            '----only numbers
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) _
                                    AndAlso e.KeyChar <> "." Then
                e.Handled = True
            End If

            '----Only One decimal
            If e.KeyChar = "." AndAlso DirectCast(sender, TextBox).Text.IndexOf(".") > -1 Then
                e.Handled = True
            End If

            ' Enter in the discount box adds the line directly, running the same path as the Add
            ' button.
            If Asc(e.KeyChar) = 13 Then
                add_to_grid()

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Recalculates on every key release in the discount box, with the same empty-box zeroing as
    ''' the price handler; item_total_amt sets its own guard, so no flag handling is needed here.
    ''' </summary>
    Private Sub item_disc_amt_KeyUp(sender As Object, e As KeyEventArgs) Handles item_disc_amt.KeyUp
        Try
            If (qtytxt.Text = "") Then
                itmtottxt.Text = "0"
                item_net_amt.Text = 0
                tax_amt_txt.Text = 0

            ElseIf pricetxt.Text = "" Then
                itmtottxt.Text = "0"
                item_net_amt.Text = 0
                tax_amt_txt.Text = 0


            Else
                item_total_amt()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub item_disc_amt_LostFocus(sender As Object, e As EventArgs) Handles item_disc_amt.LostFocus
        If (item_disc_amt.Text = "") Then
            ' Filling a blank discount with 0 sends the next recalculation through the
            ' flat-discount branch, which subtracts nothing.
            item_disc_amt.Text = 0
        End If
    End Sub
#End Region


    '############### ADD BUTTON CLICK
    Private Sub addbtn_Click(sender As Object, e As EventArgs) Handles addbtn.Click
        Try
            add_to_grid()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Returns quietly when validation fails or the barcode query finds no row, so nothing is added
    ''' in those cases.
    ''' </summary>
    Private Sub add_to_grid()

        If Not columnValidate() Then Return

        ' Single quotes are doubled before the values are put into the SQL text; the branch filter
        ' limits rows to the current company and branch.
        Dim query = "select    [product_name_EN] ,[product_name_AR],itemid,ProductId from product_master_quick_search " _
         & " where barcode = '" & Replace(barcode_txt.Text, "'", "''") & "' and  " & GetCompanyBranchFilter("") & " "

        ' A product_itemId that is already known narrows the lookup to that item; otherwise the
        ' selected unit is used, when one is chosen.
        If product_itemId IsNot Nothing AndAlso product_itemId <> "" Then
            query = query & " and itemId = '" & Replace(product_itemId, "'", "''") & "' "
        Else
            If umcombo.Text <> "" Then
                query = query & " and unit = N'" & Replace(umcombo.Text, "'", "''") & "' "
            End If
        End If

        obj.gettable(query)
        ' Only the first row is used, and its itemId and ProductId are kept in shared fields for
        ' the insert that follows.
        If obj.dt.Rows.Count > 0 Then
            product_itemId = obj.dt.Rows(0).Item("itemId").ToString
            product_ProductId = obj.dt.Rows(0).Item("ProductId").ToString
            ' The stock check applies only when stock keeping is "Yes" and the voucher is Sales
            ' Invoice, Debit Note or Damage; all other cases insert without it.
            If (stock_keeping = "Yes") AndAlso ((Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note") _
            OrElse Parent_Voucher = "Damage") Then
                Dim hasStock As Boolean = False
                ' Uses the typed barcode, or barcode_number when the box is empty.
                stockBarcode = If(barcode_txt.Text <> "", barcode_txt.Text, barcode_number)
                hasStock = Balancestock_func(stockBarcode, 0, product_itemId)
                If hasStock = True Then
                    insertTogrid()
                End If
            Else
                insertTogrid()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the checks in a fixed order; the first failure shows a message in Arabic or English,
    ''' moves focus to the field at fault where the code sets one, and returns False.
    ''' </summary>
    Private Function columnValidate() As Boolean
        If Parent_Voucher = "Purchase Invoice" Then
            ' For a Purchase Invoice, checkoldPurchaseNumber is called before any field check, and
            ' the method stops if it returns False.
            If checkoldPurchaseNumber() = False Then
                Return False
            End If
        End If

        ' The line-total limit is checked before the empty-field checks, so an oversized total is
        ' reported first.
        If Val(itmtottxt.Text) > 999999 Then
            If language = "AR" Then
                MessageBox.Show("التحقق من المبلغ الإجمالي للعنصر", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Check Item Total Amount", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        ElseIf String.IsNullOrWhiteSpace(barcode_txt.Text) Then
            If language = "AR" Then
                MessageBox.Show(" الباركود مفقود", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Barcode Number cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            barcode_txt.Focus()
            Return False
        ElseIf String.IsNullOrWhiteSpace(descrtxt.Text) Then
            If language = "AR" Then
                MessageBox.Show("الرجاء إدخال اسم المنتج.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Product Name cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            descrtxt.Focus()
            Return False

        ElseIf umcombo.Text = "" Then
            If language = "AR" Then
                MessageBox.Show("حدد الوحدة الصالحة..!!")
            Else
                MessageBox.Show("Select Valid Unit ..!!")
            End If

            umcombo.Focus()
            Return False

        ElseIf String.IsNullOrWhiteSpace(qtytxt.Text) Then
            If language = "AR" Then
                MessageBox.Show("الكمية غير متوفرة", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Qty cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            qtytxt.Focus()
            Return False
        ElseIf String.IsNullOrWhiteSpace(pricetxt.Text) Then
            If language = "AR" Then
                MessageBox.Show("السعر غير متوفر", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Item Price cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            pricetxt.Focus()

            Return False
        Else

            '---------SET Values ---- 000000

            If Val(pricetxt.Text) > 999999 Or pricetxt.Text = "" Then
                ' Price cannot be blank here, since an earlier branch returns on it; an over-limit
                ' price is reset to 0 instead of being rejected, and sales price and discount get
                ' the same reset.
                pricetxt.Text = 0
            End If
            If Val(salesPriceTxt.Text) > 999999 Or salesPriceTxt.Text = "" Then
                salesPriceTxt.Text = 0
            End If

            If Val(item_disc_amt.Text) > 999999 Or item_disc_amt.Text = "" Then
                item_disc_amt.Text = 0
            End If
            '---------SET Values ---- 000000

            If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Or Parent_Voucher = "Quotation" Then
                If language = "AR" Then
                    ' The category id is looked up by its Arabic or English name, to match the UI
                    ' language.
                    obj.gettable("SELECT [id] FROM [Category_master] WHERE [category_nameAR]=   N'" + Replace(categcombo.Text, "'", "''") + "' and  " & GetCompanyBranchFilter("") & " ")
                Else
                    obj.gettable("SELECT [id] FROM [Category_master] WHERE [category_nameEN]=  N'" + Replace(categcombo.Text, "'", "''") + "' and  " & GetCompanyBranchFilter("") & " ")

                End If

                If obj.dt.Rows.Count > 0 Then

                    Dim barcodeTxt As String = ""
                    Dim descriptionTxt As String = ""
                    Dim unitTxt As String = ""
                    Dim categoryTxt As String = ""
                    Dim originalprice As Decimal = 0
                    Dim salesprice As Decimal = 0
                    Dim vatCalc As Decimal = 0
                    barcodeTxt = barcode_txt.Text
                    descriptionTxt = descrtxt.Text
                    unitTxt = umcombo.Text
                    categoryTxt = categcombo.Text
                    ' A Quotation passes zero prices and VAT to ProductMaster_parameters, whatever
                    ' the boxes hold.
                    If Parent_Voucher = "Quotation" Then
                        originalprice = 0
                        salesprice = 0
                        vatCalc = 0
                    Else
                        originalprice = Val(pricetxt.Text)
                        salesprice = Val(salesPriceTxt.Text)
                        vatCalc = Val(vattxt.Text)
                    End If

                    ' Called during validation, before add_to_grid runs its own product lookup.
                    ProductMaster_parameters("AddBtn", barcodeTxt, descriptionTxt, categoryTxt, unitTxt, originalprice, salesprice, vatCalc)
                Else
                    If language = "AR" Then
                        MessageBox.Show("نوع العنصر غير متوفر..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Pls select Category..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If


                    categcombo.Focus()

                    Return False
                End If
            End If

            ' Reached only after every check passes and, for the three product-saving voucher
            ' types, after the category was found.
            Return True
        End If

    End Function
End Class
