' Keeps a voucher's line amounts, tax totals, overall discount, round-off and balance in step as
' the user edits fields or switches between tax-inclusive and tax-exclusive prices. The
' inclusive-tax checkbox rewrites each grid row's price, flat discount, amount, tax cells and row
' total, and does the same for the item entry fields. The two overall-discount boxes form a chain:
' a discount typed against the net total is turned into its pre-tax equivalent and written into
' the gross-discount box, whose handler then recomputes the taxable amount, per-tax totals and net
' amount. The shared isCalculatingTxt flag stops these handlers from re-entering each other, and
' isLoadingData makes the text handlers do nothing while it is set. KeyPress handlers limit what
' can be typed into the numeric boxes.
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    Private Sub Round_off_txt_TextChanged(sender As Object, e As EventArgs) Handles Round_off_txt.TextChanged
        ' Returns without recalculating while isLoadingData is set, so text assigned during
        ' loading does not rewrite the net amount or the balance.
        If isLoadingData Then Exit Sub

        Try

            ' Round-off is limited to plus or minus this amount: typing 15 is replaced by 10, and
            ' typing -12 by -10.
            Dim rdLimit As Decimal = 10
            Dim roundOffValue As Decimal = Val(Round_off_txt.Text)

            If Math.Abs(roundOffValue) > rdLimit Then
                If roundOffValue > 0 Then
                    roundOffValue = rdLimit
                Else
                    roundOffValue = rdLimit * (-1)
                End If

                ' Writing the clamped value back changes the text, which raises TextChanged again.
                ' That second pass falls into the else branch and uses the clamped value to
                ' compute the totals.
                Round_off_txt.Text = Format(roundOffValue, DecimalPoint)
                ' Moves the caret to the end, so further typing continues after the replaced value
                ' rather than at the start.
                Round_off_txt.SelectionStart = Round_off_txt.Text.Length
            Else

                'calculate net total from subtotal,next total which include tax amount and deduct with discount amount.
                Dim SubTotal As Decimal = Val(Netamttxt.Text) + Val(freight_amt_txt.Text) - Val(return_amt.Text)

                ' Example: net 100, freight 5, return 2 and round-off -0.5 give a subtotal of 103
                ' and a net label of 102.5.
                net_amt_label.Text = Format(SubTotal + roundOffValue, DecimalPoint)

                ' The balance is refreshed only when a paid amount has been entered; otherwise it
                ' keeps its current text.
                If Not Paidtxt.Text = "" Then
                    'calculate balance amount when paid amount textbox are changed
                    balancetxt.Text = Format(Val(net_amt_label.Text) - Val(Paidtxt.Text), DecimalPoint)
                End If
                amount_words_arabic()
            End If
        Catch ex As Exception

        End Try

    End Sub


    Private Sub Round_off_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Round_off_txt.KeyPress
        Dim ascii_value As Integer
        ' Enter (13) moves focus to the paid box. Otherwise only control keys, digits, '.' and '-'
        ' get through, so a negative round-off can be typed.
        ascii_value = Asc(e.KeyChar)
        If ascii_value = 13 Then
            Paidtxt.Focus()
        ElseIf Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "."c AndAlso Not e.KeyChar = "-"c Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Converts every existing grid row between tax-exclusive and tax-inclusive pricing using the
    ''' row's combined tax rate, then rebuilds its amount, tax cells and row total. After that it
    ''' converts the item entry fields using the single rate in vattxt. Turning the box on and off
    ''' again restores the original prices, apart from rounding.
    ''' </summary>
    Private Sub inclusiveTaxPrice_checkbox_CheckedChanged(sender As Object, e As EventArgs) Handles inclusiveTaxPrice_checkbox.CheckedChanged
        Try
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.IsNewRow Then Continue For

                Dim UPrice As Decimal = 0
                Dim UDscntAmt As Decimal = 0
                Dim QtyAmnt As Decimal = 0
                Dim discType As String = ""

                ' When a cell cannot be parsed, TryParse leaves the value at 0, so a blank
                ' quantity, price or discount counts as zero.
                Decimal.TryParse(Convert.ToString(row.Cells("Qty").Value), QtyAmnt)

                Decimal.TryParse(Convert.ToString(row.Cells("Price").Value), UPrice)

                Decimal.TryParse(Convert.ToString(row.Cells("Discount").Value), UDscntAmt)

                If row.Cells("disctype").Value IsNot Nothing Then
                    discType = row.Cells("disctype").Value.ToString
                End If

                Dim vatPercent As Decimal = Val(row.Cells("vat_cgst_rate").Value)
                Dim sgstPercent As Decimal = Val(row.Cells("sgst_rate").Value)
                Dim igstPercent As Decimal = Val(row.Cells("igstrate").Value)
                Dim cessPercent As Decimal = Val(row.Cells("cessRate").Value)

                ' The four rates are added into one combined rate, for example 2.5 + 2.5 + 0 + 0 =
                ' 5 percent.
                Dim totalTaxPercent As Decimal = vatPercent + sgstPercent + igstPercent + cessPercent

                If inclusiveTaxPrice_checkbox.Checked Then

                    ' Going inclusive adds the tax to the price and rounds it with DecimalPoint:
                    ' 100 at a 10% combined rate becomes 110.
                    UPrice = Format(UPrice * (1 + (totalTaxPercent / 100)), DecimalPoint)

                    ' A percentage discount is a ratio of the price, so it keeps the same value;
                    ' only a flat discount is scaled by the tax factor.
                    If Not discType = "%" Then
                        UDscntAmt = Format(UDscntAmt * (1 + (totalTaxPercent / 100)), DecimalPoint)
                    End If

                Else
                    ' Going exclusive removes the tax with a division, for example 110 / 1.1 =
                    ' 100. This result is not rounded before it is written back.
                    UPrice = UPrice / (1 + (totalTaxPercent / 100))
                    If Not discType = "%" Then
                        UDscntAmt = UDscntAmt / (1 + (totalTaxPercent / 100))
                    End If

                End If

                row.Cells("Price").Value = UPrice

                If Not discType = "%" Then
                    row.Cells("Discount").Value = UDscntAmt
                End If


                ' Calculate item subtotal (Amount before overall discount)
                Dim itemSubtotal As Decimal = QtyAmnt * UPrice

                ' Calculate Discount amount in row amount currency
                Dim rowDiscountAmount As Decimal = 0

                ' The row discount is taken as a share of qty × price when the type is "%", and as
                ' a fixed amount for any other type.
                If discType = "%" Then
                    rowDiscountAmount = (itemSubtotal * UDscntAmt) / 100
                Else
                    rowDiscountAmount = UDscntAmt
                End If

                ' Calculate the item amount
                Dim itemAmount As Decimal = itemSubtotal - rowDiscountAmount

                ' Output the data
                row.Cells("Amount").Value = Format(itemAmount, DecimalPoint)

                Dim vatAmount As Decimal = 0
                Dim sgstAmount As Decimal = 0
                Dim igstAmount As Decimal = 0
                Dim cessAmount As Decimal = 0
                Dim rowTotal As Decimal = 0

                If inclusiveTaxPrice_checkbox.Checked Then
                    ' Inclusive tax: Back-calculate tax from the total price
                    If totalTaxPercent > 0 Then

                        ' In inclusive mode the amount already contains the tax, so each tax is
                        ' taken out as its share of 100 + total rate. For example, 110 at 5% VAT
                        ' plus 5% SGST gives VAT = 110×5/110 = 5, and the row total stays 110.
                        ' When the combined rate is zero, all four taxes stay 0.
                        vatAmount = (itemAmount * vatPercent) / (100 + totalTaxPercent)
                        sgstAmount = (itemAmount * sgstPercent) / (100 + totalTaxPercent)
                        igstAmount = (itemAmount * igstPercent) / (100 + totalTaxPercent)
                        cessAmount = (itemAmount * cessPercent) / (100 + totalTaxPercent)
                    End If
                    rowTotal = itemAmount
                Else
                    ' Exclusive tax: Calculate tax percentage based on price
                    vatAmount = (itemAmount * vatPercent) / 100
                    sgstAmount = (itemAmount * sgstPercent) / 100
                    igstAmount = (itemAmount * igstPercent) / 100
                    cessAmount = (itemAmount * cessPercent) / 100

                    ' Example in exclusive mode: qty 2, price 100 and a flat discount of 10 give
                    ' an amount of 190. VAT and SGST at 5% are 9.5 each, for a row total of 209.
                    rowTotal = itemAmount + vatAmount + sgstAmount + igstAmount + cessAmount
                End If

                ' Output the data
                row.Cells("vat_cgst_amount").Value = Format(vatAmount, DecimalPoint)
                row.Cells("sgstAmt").Value = Format(sgstAmount, DecimalPoint)
                row.Cells("IgstAmt").Value = Format(igstAmount, DecimalPoint)
                row.Cells("cessAmt").Value = Format(cessAmount, DecimalPoint)
                row.Cells("Item_total").Value = Format(rowTotal, DecimalPoint)

            Next

            ' The entry fields are converted only when a purchase price or a sale price has been
            ' entered. This keeps an item that is still being typed consistent with the grid.
            If Not String.IsNullOrEmpty(pricetxt.Text) OrElse Not String.IsNullOrEmpty(salesPriceTxt.Text) Then

                Dim entryPrice As Decimal = 0
                Dim discnt_Amount As Decimal = 0
                Dim salePrice As Decimal = 0
                Dim disc_type As String = discTypeCombo.Text
                ' The entry fields use only the rate in vattxt, not the four separate grid rates.
                Dim vat As Decimal = Val(vattxt.Text)

                Decimal.TryParse(pricetxt.Text, entryPrice)
                Decimal.TryParse(item_disc_amt.Text, discnt_Amount)
                Decimal.TryParse(salesPriceTxt.Text, salePrice)

                If inclusiveTaxPrice_checkbox.Checked Then

                    entryPrice = Format(entryPrice * (1 + (vat / 100)), DecimalPoint)

                    ' Discount amount should also be adjusted for tax
                    If Not disc_type = "%" Then
                        discnt_Amount = Format(discnt_Amount * (1 + (vat / 100)), DecimalPoint)
                    End If
                    ' A zero sale price is left as it is in both directions, and its box is not
                    ' overwritten.
                    If salePrice > 0 Then
                        salePrice = Format(salePrice * (1 + (vat / 100)), DecimalPoint)
                    End If
                Else
                    ' Exclusive tax: Divide by (1 + tax rate) and adjust discounts too
                    entryPrice = entryPrice / (1 + (vat / 100))
                    If Not disc_type = "%" Then
                        discnt_Amount = discnt_Amount / (1 + (vat / 100))
                    End If
                    If salePrice > 0 Then
                        salePrice = salePrice / (1 + (vat / 100))
                    End If
                End If

                ' Update pricetxt
                If Not String.IsNullOrEmpty(pricetxt.Text) Then
                    ' The converted price is written back only if the price box had text.
                    ' Otherwise the box stays empty, even though 0 was computed.
                    pricetxt.Text = entryPrice
                End If

                ' Update item_disc_amt
                If Not disc_type = "%" Then
                    ' The discount box is written back whenever the type is not "%", so an empty
                    ' discount box becomes 0.
                    item_disc_amt.Text = discnt_Amount
                End If

                ' Update salesPriceTxt
                If salePrice > 0 Then
                    salesPriceTxt.Text = salePrice
                End If

            End If
        Catch ex As Exception
            MsgBox("Error in inclusiveTaxPrice_checkbox_CheckedChanged: " & ex.Message, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub itmtottxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles itmtottxt.KeyPress
        Try
            ' Allows digits, control keys and a single decimal point. A second '.' is rejected
            ' when the box already contains one.
            If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "."c Then
                e.Handled = True
            End If
            If e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
                e.Handled = True
            End If

            Dim ascii_value As Integer
            ascii_value = Asc(e.KeyChar)
            ' Pressing Enter in the item total box adds the current entry to the grid.
            If ascii_value = 13 Then
                add_to_grid()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Turns an overall discount typed against the tax-inclusive total into the matching pre-tax
    ''' discount and writes it to the gross-discount box. The discount is scaled by the ratio of the
    ''' grid's pre-tax amount to its tax-inclusive amount.
    ''' </summary>
    Private Sub disc_from_net_txt_TextChanged(sender As Object, e As EventArgs) Handles disc_from_net_txt.TextChanged
        If isLoadingData Then Exit Sub
        ' Ignores changes made while the other discount handler is running, so the two boxes do
        ' not update each other in an endless loop.
        If isCalculatingTxt Then Exit Sub

        isCalculatingTxt = True

        Try

            Dim base_amt As Decimal = 0
            Dim total_gross_amt As Decimal = 0
            Dim disc_from_net As Decimal = 0

            For i = 0 To DataGridView1.RowCount - 1 Step 1
                ' Counts a row if it has a barcode or a positive quantity, so the blank new row at
                ' the end is skipped.
                If Not Convert.ToString(DataGridView1.Item("Barcode", i).Value) = "" OrElse Val(DataGridView1.Item("Qty", i).Value) > 0 Then

                    Dim QtyAmnt As Decimal
                    Dim Upric As Decimal
                    Dim UDscntType As String
                    Dim UDscntAmt As Decimal

                    'Get quantity
                    QtyAmnt = Val(DataGridView1.Item("Qty", i).Value)

                    'Get price amount
                    Upric = Val(DataGridView1.Item("Price", i).Value)

                    'Get discount type
                    UDscntType = Convert.ToString(DataGridView1.Item("disctype", i).Value)

                    'Get discount amount
                    UDscntAmt = Val(DataGridView1.Item("Discount", i).Value)

                    ' Calculate item subtotal (Amount before overall discount)
                    Dim itemSubtotal As Decimal = QtyAmnt * Upric

                    ' Calculate Discount amount in row amount currency
                    Dim rowDiscountAmount As Decimal = 0
                    If UDscntType = "%" Then
                        rowDiscountAmount = (itemSubtotal * UDscntAmt) / 100
                    Else
                        rowDiscountAmount = UDscntAmt
                    End If

                    ' Calculate the item amount
                    Dim itemAmount As Decimal = Val(QtyAmnt * Upric) - rowDiscountAmount

                    '______________
                    'row tax calculation
                    Dim vatPercent As Decimal = Val(DataGridView1.Item("vat_cgst_rate", i).Value)
                    Dim sgstPercent As Decimal = Val(DataGridView1.Item("sgst_rate", i).Value)
                    Dim igstrate As Decimal = Val(DataGridView1.Item("igstrate", i).Value)
                    Dim cessRate As Decimal = Val(DataGridView1.Item("cessRate", i).Value)


                    ' sum of all tax rates
                    If inclusiveTaxPrice_checkbox.Checked = True Then

                        Dim totalTaxRate As Decimal = vatPercent + sgstPercent + igstrate + cessRate
                        ' In inclusive mode the pre-tax base is found by division: an amount of
                        ' 110 at a combined 10% gives a base of 100, while 110 is added to the
                        ' gross total.
                        Dim baseAmount As Decimal = itemAmount / (1 + (totalTaxRate / 100))

                        base_amt = base_amt + baseAmount
                        total_gross_amt = total_gross_amt + itemAmount

                    Else

                        Dim vatAmount As Decimal = (itemAmount * vatPercent) / 100
                        Dim sgstAmount As Decimal = (itemAmount * sgstPercent) / 100
                        Dim igstAmount As Decimal = (itemAmount * igstrate) / 100
                        Dim cessAmount As Decimal = (itemAmount * cessRate) / 100

                        base_amt = base_amt + itemAmount
                        total_gross_amt = total_gross_amt + itemAmount + vatAmount + sgstAmount + igstAmount + cessAmount
                    End If

                End If

            Next

            ' Example: base 200, gross 220 and a net discount of 22 give a gross discount of 22 ×
            ' 200/220 = 20. With no gross amount the discount stays 0, which avoids dividing by
            ' zero.
            If total_gross_amt > 0 Then disc_from_net = Val(disc_from_net_txt.Text) * (base_amt / total_gross_amt)

            '_______________________________________________
            'Calculate gross discount from net total

            isCalculatingTxt = False

            ' The flag is cleared before this assignment so that the gross-discount handler runs
            ' and recomputes the totals. Inside that handler, the net box still has focus, which
            ' makes it take its net-based branch.
            disc_from_gross_txt.Text = disc_from_net

        Catch ex As Exception
            MsgBox("Error in disc_from_net_txt_TextChanged: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Clears the flag even after an error, so later edits are still handled.
            isCalculatingTxt = False
        End Try
    End Sub


    Private Sub disc_from_net_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles disc_from_net_txt.KeyPress
        If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If
        If e.KeyChar = "."c AndAlso disc_from_net_txt.Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the pre-tax amount (gross_amt_2), the four tax totals and the net amount from the
    ''' grid after subtracting the overall pre-tax discount. Both discount boxes feed into this
    ''' handler. It then refreshes the summary panel.
    ''' </summary>
    Private Sub disc_from_gross_txt_TextChanged(sender As Object, e As EventArgs) Handles disc_from_gross_txt.TextChanged
        If isLoadingData Then Exit Sub
        If isCalculatingTxt Then Exit Sub

        isCalculatingTxt = True

        Try
            Dim base_amt As Decimal = 0
            Dim total_gross_amt As Decimal = 0
            Dim total_sgst_amt As Decimal = 0
            Dim total_igst_amt As Decimal = 0
            Dim total_cess_amt As Decimal = 0
            Dim total_vat_amt As Decimal = 0

            ' Val of an empty box is 0, so clearing the discount still recalculates. A negative
            ' discount skips the totals but still refreshes the summary panel.
            If Val(disc_from_gross_txt.Text) >= 0 Then

                For i = 0 To DataGridView1.RowCount - 1 Step 1
                    If Not Convert.ToString(DataGridView1.Item("Barcode", i).Value) = "" OrElse Val(DataGridView1.Item("Qty", i).Value) > 0 Then

                        Dim QtyAmnt As Decimal = Val(DataGridView1.Item("Qty", i).Value)
                        Dim UPric As Decimal = Val(DataGridView1.Item("Price", i).Value)
                        Dim UDsType As String = Convert.ToString(DataGridView1.Item("disctype", i).Value)
                        Dim UDsAmt As Decimal = Val(DataGridView1.Item("Discount", i).Value)

                        Dim discountAmount As Decimal = If(UDsType = "%",
                            (QtyAmnt * UPric * UDsAmt) / 100,
                            UDsAmt)

                        ' Calculate the item amount
                        Dim itemAmount As Decimal = Val(QtyAmnt * UPric) - discountAmount

                        Dim vatPercent As Decimal = Val(DataGridView1.Item("vat_cgst_rate", i).Value)
                        Dim sgstPercent As Decimal = Val(DataGridView1.Item("sgst_rate", i).Value)
                        Dim igstrate As Decimal = Val(DataGridView1.Item("igstrate", i).Value)
                        Dim cessRate As Decimal = Val(DataGridView1.Item("cessRate", i).Value)

                        Dim VAT_Amount As Decimal = 0
                        Dim sgst_Amount As Decimal = 0
                        Dim Igst_Amount As Decimal = 0
                        Dim cess_Amount As Decimal = 0

                        If inclusiveTaxPrice_checkbox.Checked = True Then
                            Dim totalTaxRate As Decimal = vatPercent + sgstPercent + igstrate + cessRate
                            ' In inclusive mode the taxes are computed on the extracted base. For
                            ' example, an amount of 105 at 5% VAT gives a base of 100 and VAT of
                            ' 5, while 105 is added to the gross total.
                            Dim baseAmount As Decimal = itemAmount / (1 + (totalTaxRate / 100))
                            VAT_Amount = ((baseAmount * vatPercent) / 100)
                            sgst_Amount = ((baseAmount * sgstPercent) / 100)
                            Igst_Amount = ((baseAmount * igstrate) / 100)
                            cess_Amount = ((baseAmount * cessRate) / 100)

                            base_amt = base_amt + baseAmount
                            total_vat_amt = total_vat_amt + VAT_Amount
                            total_sgst_amt = total_sgst_amt + sgst_Amount
                            total_igst_amt = total_igst_amt + Igst_Amount
                            total_cess_amt = total_cess_amt + cess_Amount

                            total_gross_amt = total_gross_amt + itemAmount

                        Else
                            VAT_Amount = ((itemAmount * vatPercent) / 100)
                            sgst_Amount = ((itemAmount * sgstPercent) / 100)
                            Igst_Amount = ((itemAmount * igstrate) / 100)
                            cess_Amount = ((itemAmount * cessRate) / 100)
                            base_amt = base_amt + itemAmount
                            total_vat_amt = total_vat_amt + VAT_Amount
                            total_sgst_amt = total_sgst_amt + sgst_Amount
                            total_igst_amt = total_igst_amt + Igst_Amount
                            total_cess_amt = total_cess_amt + cess_Amount
                            total_gross_amt = total_gross_amt + itemAmount + VAT_Amount + sgst_Amount + Igst_Amount + cess_Amount
                        End If

                    End If
                Next

                ' With no positive subtotal, every amount box is reset to 0.00 instead of being
                ' computed.
                If Val(SubTotal_txt.Text) > 0 Then

                    ' When the user is typing a net discount, here or in the summary panel's box,
                    ' the net amount is taken directly as gross minus that typed discount. This
                    ' makes it match the entry exactly instead of being rebuilt from rounded tax
                    ' parts.
                    If disc_from_net_txt.Focused OrElse (voucherSummaryPanelForm.addional_disc_from_net_txt IsNot Nothing AndAlso voucherSummaryPanelForm.addional_disc_from_net_txt.Focused) Then
                        Dim enteredOverallDiscAmntFNT As Decimal = Val(disc_from_net_txt.Text)
                        Dim enteredOverallDiscAmntFGT As Decimal = Val(disc_from_gross_txt.Text)
                        gross_amt_2.Text = Format(base_amt - enteredOverallDiscAmntFGT, DecimalPoint)
                        Netamttxt.Text = Format(total_gross_amt - enteredOverallDiscAmntFNT, DecimalPoint)

                        ' The tax left after discount is the gap between the net and the pre-tax
                        ' totals. It is split across the tax kinds by their pre-discount shares:
                        ' if VAT and SGST were 10 each and 18 remains, each gets 9.
                        Dim remainingTax As Decimal = Val(Netamttxt.Text) - Val(gross_amt_2.Text)
                        Dim preDiscountTax As Decimal = total_vat_amt + total_sgst_amt + total_igst_amt + total_cess_amt

                        Dim vat_Amt As Decimal = 0
                        Dim sgst_Amt As Decimal = 0
                        Dim igst_Amt As Decimal = 0
                        Dim cess_Amt As Decimal = 0

                        If preDiscountTax > 0 Then
                            vat_Amt = remainingTax * (total_vat_amt / preDiscountTax)
                            sgst_Amt = remainingTax * (total_sgst_amt / preDiscountTax)
                            igst_Amt = remainingTax * (total_igst_amt / preDiscountTax)
                            cess_Amt = remainingTax * (total_cess_amt / preDiscountTax)

                        End If

                        vattext.Text = Format(vat_Amt, DecimalPoint)
                        SgstTotalAmountTxt.Text = Format(sgst_Amt, DecimalPoint)
                        IgstTotalAmountTxt.Text = Format(igst_Amt, DecimalPoint)
                        CessTotalAmountTxt.Text = Format(cess_Amt, DecimalPoint)

                    Else

                        ' Each tax is scaled by the share of the base left after the discount. For
                        ' example, a base of 200 with a discount of 20 gives a ratio of 0.9, so
                        ' VAT of 10 becomes 9.
                        Dim enteredOverallDiscAmntFGT As Decimal = Val(disc_from_gross_txt.Text)
                        Dim base_amt_ratio As Decimal = 1
                        If base_amt > 0 Then
                            base_amt_ratio = 1 - (enteredOverallDiscAmntFGT / base_amt)
                            gross_amt_2.Text = Format(base_amt - enteredOverallDiscAmntFGT, DecimalPoint)
                        Else
                            ' With no positive base in the grid, the ratio stays 1 and the pre-tax
                            ' amount comes from the subtotal box instead.
                            gross_amt_2.Text = Format(Val(SubTotal_txt.Text) - enteredOverallDiscAmntFGT, DecimalPoint)
                        End If
                        Dim total_vat_Afterdisc As Decimal = total_vat_amt * base_amt_ratio
                        Dim total_sgst_Afterdisc As Decimal = total_sgst_amt * base_amt_ratio
                        Dim total_igst_Afterdisc As Decimal = total_igst_amt * base_amt_ratio
                        Dim total_cess_Afterdisc As Decimal = total_cess_amt * base_amt_ratio

                        vattext.Text = Format(total_vat_Afterdisc, DecimalPoint)
                        SgstTotalAmountTxt.Text = Format(total_sgst_Afterdisc, DecimalPoint)
                        IgstTotalAmountTxt.Text = Format(total_igst_Afterdisc, DecimalPoint)
                        CessTotalAmountTxt.Text = Format(total_cess_Afterdisc, DecimalPoint)

                        ' In this branch the net amount is built back up from the discounted base
                        ' plus the scaled taxes.
                        Netamttxt.Text = Format(Val(gross_amt_2.Text) + total_vat_Afterdisc + total_sgst_Afterdisc + total_igst_Afterdisc + total_cess_Afterdisc, DecimalPoint)
                    End If
                Else
                    gross_amt_2.Text = "0.00"
                    Netamttxt.Text = "0.00"

                    vattext.Text = "0.00"
                    SgstTotalAmountTxt.Text = "0.00"
                    IgstTotalAmountTxt.Text = "0.00"
                    CessTotalAmountTxt.Text = "0.00"
                End If
            End If
            ' Runs after every recalculation that passes the guards, including the zeroing and
            ' negative-discount paths, so the summary panel reflects the latest values.
            addionalSummaryPanelValues()
        Catch ex As Exception
            MsgBox("Error in disc_from_gross_txt_TextChanged: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            isCalculatingTxt = False
        End Try


    End Sub

    Private Sub disc_from_gross_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles disc_from_gross_txt.KeyPress
        ' Accepts only digits, control keys and one decimal point, so a negative gross discount
        ' cannot be typed here.
        If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If
        If e.KeyChar = "."c AndAlso disc_from_gross_txt.Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    Private Sub SubTotal_txt_TextChanged(sender As Object, e As EventArgs) Handles SubTotal_txt.TextChanged
    End Sub

    Private Sub descrtxt_TextChanged(sender As Object, e As EventArgs) Handles descrtxt.TextChanged

    End Sub

    Private Sub incl_price_ok_btn_Click(sender As Object, e As EventArgs) Handles incl_price_ok_btn.Click
        incl_price()
    End Sub

End Class
