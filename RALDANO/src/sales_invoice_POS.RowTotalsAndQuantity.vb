' Recomputes a point-of-sale grid row's amount, tax amounts and item total, either forward from
' quantity, price and discount or backward from an edited item total, then refreshes the invoice
' totals through netamount. For sales invoices with the minimum-price setting on, the row is
' checked against the item's minimum sale price and raised to it with a warning. The plus and
' minus buttons change the quantity of the selected or current row and rerun the same
' recalculation; plus first checks stock for stock-affecting vouchers. The OK button loads an
' invoice by the number typed in Edittxt.
Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recalculates one row in place. Passing isItemTotalEdited=True derives Price and Amount from
    ''' the typed Item_total; otherwise Amount is derived from Qty, Price and Discount, and
    ''' Item_total is rebuilt.
    ''' </summary>
    Private Sub recalculate_row_totals(row As DataGridViewRow, Optional isItemTotalEdited As Boolean = False)
        Try
            Dim lineAmount As Decimal
            Dim lineDiscount As Decimal
            Dim vatamt As Decimal = 0
            Dim sgstamount As Decimal = 0
            Dim igstamount As Decimal = 0
            Dim cessamount As Decimal = 0
            Dim itemTotal As Decimal = 0

            Dim vatrate As Decimal = Val(row.Cells("vat_cgst_rate").Value)
            Dim sgstrate As Decimal = Val(row.Cells("sgst_rate").Value)
            Dim igstrate As Decimal = Val(row.Cells("igstrate").Value)
            Dim cessPercent As Decimal = Val(row.Cells("cessRate").Value)
            ' The summed rate is the divisor base used to split tax out of a tax-inclusive amount,
            ' so each component tax gets its share of one combined rate.
            Dim totalTaxRate As Decimal = vatrate + sgstrate + igstrate + cessPercent

            If isItemTotalEdited Then
                itemTotal = Val((If(row.Cells("Item_total").Value, "")).ToString())

                If inclusiveTaxPrice_checkbox.Checked Then
                    lineAmount = itemTotal
                Else
                    ' Exclusive pricing strips the tax from the typed total, e.g. total 118 with
                    ' rates summing to 18 gives 118*100/118 = 100.
                    lineAmount = (itemTotal * 100) / (100 + totalTaxRate)
                End If
                Dim q As Decimal = Val((If(row.Cells("Qty").Value, "0")).ToString())
                Dim unitPrice As Decimal = 0
                Dim grossAmount As Decimal

                If row.Cells("disctype").Value IsNot Nothing AndAlso Not IsDBNull(row.Cells("disctype").Value) AndAlso row.Cells("disctype").Value.ToString() = "%" Then
                    Dim discp As Decimal = Val((If(row.Cells("Discount").Value, "")).ToString())
                    If discp < 100 Then
                        ' Reverses a percentage discount, e.g. amount 90 with 10% gives 90/0.9 =
                        ' 100; at 100% or more the division is skipped and the gross equals the
                        ' amount.
                        grossAmount = lineAmount / (1 - (discp / 100))
                    Else
                        grossAmount = lineAmount
                    End If
                Else
                    ' A flat discount is added back onto the amount to recover the gross before
                    ' discount.
                    grossAmount = lineAmount + Val((If(row.Cells("Discount").Value, "")).ToString())
                End If

                ' With zero quantity the whole gross becomes the unit price, avoiding division by
                ' zero.
                If q <> 0 Then
                    unitPrice = grossAmount / q
                Else
                    unitPrice = grossAmount
                End If
                row.Cells("Price").Value = Format(Val(unitPrice), DecimalPoint)
                row.Cells("salesPrice").Value = Format(Val(unitPrice), DecimalPoint)
                row.Cells("Amount").Value = Format(Val(lineAmount), DecimalPoint)
            Else
                lineAmount = Val((If(row.Cells("Qty").Value, "")).ToString()) * Val((If(row.Cells("Price").Value, "")).ToString())

                If row.Cells("disctype").Value IsNot Nothing AndAlso Not IsDBNull(row.Cells("disctype").Value) AndAlso row.Cells("disctype").Value.ToString() = "%" Then
                    ' e.g. Qty 2 at Price 50 gives 100; a 10% discount removes 10, leaving Amount
                    ' 90.
                    lineDiscount = lineAmount * Val((If(row.Cells("Discount").Value, "")).ToString()) / 100
                Else
                    lineDiscount = Val((If(row.Cells("Discount").Value, "")).ToString())
                End If

                lineAmount = (lineAmount) - (lineDiscount)

                row.Cells("Amount").Value = Format(Val(lineAmount), DecimalPoint)

            End If
            ' The check runs only for the "Sales Invoice" voucher when min_sell_price_alert is
            ' "1"; a minimum of zero or less disables it for the item.
            If Parent_Voucher = "Sales Invoice" AndAlso min_sell_price_alert = "1" Then
                Dim curBarcode As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString(), "")
                Dim curItemId As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString(), "")
                Dim minSalePrice As Decimal = GetMinSalePriceForItem(curItemId, curBarcode)

                If minSalePrice > 0 Then
                    Dim threshold As Decimal = minSalePrice
                    If inclusiveTaxPrice_checkbox.Checked Then
                        ' With tax-inclusive prices the stored minimum is grossed up, e.g. minimum
                        ' 100 at total rate 15 gives 115.
                        threshold = minSalePrice * (1 + (totalTaxRate / 100))
                    End If
                    threshold = Math.Round(threshold, 2)

                    Dim unitPrice As Decimal = Val((If(row.Cells("Price").Value, "0")).ToString())
                    Dim discountType As String = If(row.Cells("disctype").Value IsNot Nothing, row.Cells("disctype").Value.ToString(), "")
                    Dim discVal As Decimal = Val((If(row.Cells("Discount").Value, "0")).ToString())
                    Dim q As Decimal = Val((If(row.Cells("Qty").Value, "1")).ToString())
                    ' A non-positive quantity is treated as 1 so a flat discount can be spread per
                    ' unit without dividing by zero.
                    If q <= 0 Then q = 1

                    Dim effectiveUnitPrice As Decimal = unitPrice
                    If discountType = "%" Then
                        effectiveUnitPrice = unitPrice * (1 - (discVal / 100))
                    Else
                        ' A flat discount is spread over the units, e.g. price 20, discount 10,
                        ' quantity 5 gives 18 per unit.
                        effectiveUnitPrice = unitPrice - (discVal / q)
                    End If
                    effectiveUnitPrice = Math.Round(effectiveUnitPrice, 2)

                    ' The 0.009 tolerance lets a price that rounds to the threshold at two
                    ' decimals pass instead of being flagged.
                    If unitPrice < (threshold - 0.009) OrElse effectiveUnitPrice < (threshold - 0.009) Then
                        If language = "AR" Then
                            MessageBox.Show("لا يمكن البيع بأقل من سعر البيع المحدد (" & Format(threshold, "0.00") & ")..!!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            MessageBox.Show("Cannot sell below the minimum sale price (" & Format(threshold, "0.00") & ")..!!", "Validation Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If

                        row.Cells("Price").Value = Format(threshold, DecimalPoint)
                        row.Cells("salesPrice").Value = Format(threshold, DecimalPoint)

                        ' Any percentage discount is cleared; a flat discount is cleared only when
                        ' the discounted unit price was below the threshold.
                        If discountType = "%" Then
                            If discVal > 0 Then
                                row.Cells("Discount").Value = 0
                            End If
                        Else
                            If effectiveUnitPrice < threshold Then
                                row.Cells("Discount").Value = 0
                            End If
                        End If

                        ' Amount is rebuilt from the enforced price and whatever discount remains
                        ' after the reset above.
                        Dim newGross As Decimal = q * threshold
                        Dim newLineDisc As Decimal = 0
                        If row.Cells("disctype").Value IsNot Nothing AndAlso row.Cells("disctype").Value.ToString() = "%" Then
                            newLineDisc = newGross * Val((If(row.Cells("Discount").Value, "0")).ToString()) / 100
                        Else
                            newLineDisc = Val((If(row.Cells("Discount").Value, "0")).ToString())
                        End If
                        lineAmount = newGross - newLineDisc
                        row.Cells("Amount").Value = Format(Val(lineAmount), DecimalPoint)
                        ' Clearing the flag makes Item_total be rebuilt below from the enforced
                        ' amount instead of keeping the typed value.
                        isItemTotalEdited = False
                    End If
                End If
            End If

            If inclusiveTaxPrice_checkbox.Checked Then
                If totalTaxRate > 0 Then
                    ' Each tax's share of an inclusive amount, e.g. amount 118 with rates 9 and 9
                    ' (total 18) gives 118*9/118 = 9 each.
                    vatamt = (lineAmount * vatrate) / (100 + totalTaxRate)
                    sgstamount = (lineAmount * sgstrate) / (100 + totalTaxRate)
                    igstamount = (lineAmount * igstrate) / (100 + totalTaxRate)
                    cessamount = (lineAmount * cessPercent) / (100 + totalTaxRate)
                End If
                ' In backward mode the typed Item_total stays as entered unless the minimum price was enforced.
                If Not isItemTotalEdited Then
                    itemTotal = lineAmount
                End If
            Else
                ' Exclusive pricing adds each tax on top of the amount, e.g. 100 at rate 9 gives
                ' 9.
                vatamt = (lineAmount * vatrate) / 100
                sgstamount = (lineAmount * sgstrate) / 100
                igstamount = (lineAmount * igstrate) / 100
                cessamount = (lineAmount * cessPercent) / 100

                If Not isItemTotalEdited Then
                    itemTotal = lineAmount + vatamt + sgstamount + igstamount + cessamount
                End If
            End If

            row.Cells("vat_cgst_amount").Value = Format(Val(vatamt), DecimalPoint)
            row.Cells("sgstAmt").Value = Format(Val(sgstamount), DecimalPoint)
            row.Cells("IgstAmt").Value = Format(Val(igstamount), DecimalPoint)
            row.Cells("cessAmt").Value = Format(Val(cessamount), DecimalPoint)
            row.Cells("Item_total").Value = Format(itemTotal, DecimalPoint)
            ' Runs after all row cells are written so the invoice totals include this row's new
            ' values.
            netamount()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The first selected row is preferred; the current cell's row is used only when no row is
    ''' selected.
    ''' </summary>
    Private Sub add_btn_Click(sender As Object, e As EventArgs) Handles add_btn.Click
        Dim focusedRow As DataGridViewRow = Nothing
        If DataGridView1.SelectedRows.Count > 0 Then
            focusedRow = DataGridView1.SelectedRows(0)
        ElseIf DataGridView1.CurrentRow IsNot Nothing Then
            focusedRow = DataGridView1.CurrentRow
        End If

        If focusedRow IsNot Nothing Then
            Dim newQty As Decimal = Val(focusedRow.Cells("Qty").Value) + 1
            ' For stock-keeping setups on these three vouchers, the increased quantity is checked
            ' first; when Balancestock_func returns False the handler exits and Qty is left
            ' unchanged.
            If stock_keeping = "Yes" AndAlso (Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note" OrElse Parent_Voucher = "Damage") Then
                Dim itemBarcode As String = If(focusedRow.Cells("Barcode").Value IsNot Nothing, focusedRow.Cells("Barcode").Value.ToString(), "")
                Dim itemId As String = If(focusedRow.Cells("itemId").Value IsNot Nothing, focusedRow.Cells("itemId").Value.ToString(), "")

                If Not Balancestock_func(itemBarcode, newQty, itemId) Then
                    Return
                End If
            End If
            ' Qty is written only after the stock check passes, then the row's amounts and totals
            ' are recomputed.
            focusedRow.Cells("Qty").Value = newQty
            recalculate_row_totals(focusedRow)


        End If
    End Sub

    Private Sub minus_btn_Click(sender As Object, e As EventArgs) Handles minus_btn.Click
        Dim focusedRow As DataGridViewRow = Nothing

        If DataGridView1.SelectedRows.Count > 0 Then
            focusedRow = DataGridView1.SelectedRows(0)
        ElseIf DataGridView1.CurrentRow IsNot Nothing Then
            focusedRow = DataGridView1.CurrentRow
        End If

        If focusedRow IsNot Nothing Then
            ' Decrements only when the quantity is above zero, then recomputes the row like the
            ' plus button.
            If Val(focusedRow.Cells("Qty").Value) > 0 Then
                focusedRow.Cells("Qty").Value = Val(focusedRow.Cells("Qty").Value) - 1

                recalculate_row_totals(focusedRow)
            End If
        End If
    End Sub
    Private Sub editing_lock()
    End Sub

    ''' <summary>
    ''' Re-enables saving; it has no other effect.
    ''' </summary>
    Private Sub editing_unlock()

        savebtn.Enabled = True


    End Sub

    Private Sub search_inv()

        If Len(Edittxt.Text) > 0 Then
            If Edittxt.Text = "" Then
                MsgBox("Pls enter valid number", MsgBoxStyle.Information, "Error")

            Else
                ' Loads the invoice with the entered number in "Edit" mode and hides the
                ' invalid-number label.
                DATA_FETCH("Edit", Edittxt.Text)
                invalid_number_labl.Visible = False
            End If
        End If
    End Sub

    Private Sub Okbtnpanel_Click(sender As Object, e As EventArgs) Handles Okbtnpanel.Click
        ' The OK button delegates to search_inv, which acts only when Edittxt has text.
        search_inv()
    End Sub
End Class
