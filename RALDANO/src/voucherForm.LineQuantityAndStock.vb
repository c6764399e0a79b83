Imports System.Text

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    Private Sub add_btn_func()
        Dim r As DataGridViewRow

        ' The search mode decides which row gets the quantity. Text searches use the first
        ' selected row when there is one; otherwise CurrentRow is used.
        If (productSearchBy = "TextBox" Or productSearchBy = "FullTextBox") AndAlso DataGridView1.SelectedRows.Count > 0 Then
            r = DataGridView1.SelectedRows(0)
        Else
            r = DataGridView1.CurrentRow
        End If

        If r IsNot Nothing Then
            ' targetQty replaces whatever quantity the row held before Amount is worked out.
            r.Cells("Qty").Value = targetQty
            Dim Amt As Decimal = Val(r.Cells("Qty").Value) * Val(r.Cells("Price").Value)
            r.Cells("Amount").Value = Format(Val(Amt), DecimalPoint)

            ' Get row-specific tax rates
            Dim vat_cgst_rate As Decimal = Val(r.Cells("vat_cgst_rate").Value)
            Dim sgstRate As Decimal = Val(r.Cells("sgst_rate").Value)
            Dim igstRateValue As Decimal = Val(r.Cells("igstrate").Value)
            Dim cessRate As Decimal = Val(r.Cells("cessRate").Value)

            ' Initialize tax amounts
            Dim cgstAmount As Decimal = 0
            Dim sgstAmount As Decimal = 0
            Dim igstAmount As Decimal = 0
            Dim cessAmount As Decimal = 0
            Dim lineTotal As Decimal = 0

            ' In inclusive mode, each tax is taken out of Amt by its share of 100 plus the total
            ' rate. For example, Amt 118 with CGST 9 and SGST 9 gives 118 * 9 / 118 = 9 each, and
            ' the line total stays 118.
            If inclusiveTaxPrice_checkbox.Checked Then
                ' Inclusive tax: Calculate tax from the total amount
                Dim totalTaxRate As Decimal = vat_cgst_rate + sgstRate + igstRateValue + cessRate
                If totalTaxRate > 0 Then
                    ' Extract the base price by removing tax
                    cgstAmount = (Amt * vat_cgst_rate) / (100 + totalTaxRate)
                    sgstAmount = (Amt * sgstRate) / (100 + totalTaxRate)
                    igstAmount = (Amt * igstRateValue) / (100 + totalTaxRate)
                    cessAmount = (Amt * cessRate) / (100 + totalTaxRate)
                End If
                lineTotal = Amt ' Inclusive tax means the price already includes tax
            Else
                ' Exclusive tax: Add tax to the total amount
                cgstAmount = (Amt * vat_cgst_rate) / 100
                sgstAmount = (Amt * sgstRate) / 100
                igstAmount = (Amt * igstRateValue) / 100
                cessAmount = (Amt * cessRate) / 100
                lineTotal = Amt + cgstAmount + sgstAmount + igstAmount + cessAmount
            End If

            ' Assign calculated values to the row
            r.Cells("vat_cgst_amount").Value = Format(Val(cgstAmount), DecimalPoint)
            r.Cells("sgstAmt").Value = Format(Val(sgstAmount), DecimalPoint)
            r.Cells("IgstAmt").Value = Format(Val(igstAmount), DecimalPoint)
            r.Cells("cessAmt").Value = Format(Val(cessAmount), DecimalPoint)
            r.Cells("Item_total").Value = Format(lineTotal, DecimalPoint)

            additionalItemdetail(r.Cells("Barcode").Value)
        End If



    End Sub

    Private Sub qty_non_borcode_txt_TextChanged(sender As Object, e As EventArgs) Handles _
         qty_non_borcode_txt.TextChanged

    End Sub

    Private Sub qty_non_borcode_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
        qty_non_borcode_txt.KeyPress

        ' Enter in the quantity box moves to the price box and selects its text, so the price can
        ' be typed over at once.
        If Asc(e.KeyChar) = 13 Then
            price_non_barcode_txt.Focus()
            price_non_barcode_txt.SelectAll()
        End If
    End Sub
    Private Sub price_non_barcode_txt_TextChanged(sender As Object, e As EventArgs) Handles _
        price_non_barcode_txt.TextChanged

    End Sub

    Private Sub price_non_barcode_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
        price_non_barcode_txt.KeyPress

        ' Enter in the price box applies both the quantity and the price to the grid row and
        ' closes the panel.
        If Asc(e.KeyChar) = 13 Then
            targetQty = CInt(Val(qty_non_borcode_txt.Text))
            ' A blank, non-numeric or zero quantity becomes 1, so the line never has a quantity of
            ' zero.
            If Val(targetQty) = 0 Then
                targetQty = "1"
            End If

            ' Determine the current row based on search type
            Dim currentRow As DataGridViewRow = Nothing
            ' This picks the row the same way add_btn_func does, but falls back to CurrentRow when
            ' nothing is selected.
            If productSearchBy = "TextBox" Or productSearchBy = "FullTextBox" Then
                If DataGridView1.SelectedRows.Count > 0 Then
                    currentRow = DataGridView1.SelectedRows(0)
                Else
                    currentRow = DataGridView1.CurrentRow
                End If
            Else
                currentRow = DataGridView1.CurrentRow
            End If

            If currentRow IsNot Nothing Then
                ' Get non-barcode price
                Dim nonBarcodePrice As Decimal = Val(price_non_barcode_txt.Text)

                ' Get tax rates from current row
                Dim vat_cgst_rate As Decimal = Val(currentRow.Cells("vat_cgst_rate").Value)
                Dim sgstRate As Decimal = Val(currentRow.Cells("sgst_rate").Value)
                Dim igstRateValue As Decimal = Val(currentRow.Cells("igstrate").Value)
                Dim cessRate As Decimal = Val(currentRow.Cells("cessRate").Value)

                Dim totalTaxRate As Decimal = vat_cgst_rate + sgstRate + igstRateValue + cessRate

                ' If tax rate is 0, use the ItemTax from the form
                If totalTaxRate = 0 Then
                    totalTaxRate = Val(ItemTax)
                End If

                Dim finalPrice As Decimal

                ' The Price cell must match the grid's tax mode. For example, at 18%, an exclusive
                ' 100 becomes 118 in inclusive mode, and an inclusive 118 becomes 100 in exclusive
                ' mode.
                If inclusiveTaxPrice_checkbox.Checked Then
                    ' Inclusive tax mode
                    If non_barcode_incl_price_check.Checked Then
                        ' Price already includes tax - use as is
                        finalPrice = nonBarcodePrice
                    Else
                        ' Price doesn't include tax - add tax to make it inclusive
                        finalPrice = nonBarcodePrice * (1 + (totalTaxRate / 100))
                    End If
                Else
                    ' Exclusive tax mode
                    If non_barcode_incl_price_check.Checked Then
                        ' Price includes tax - subtract tax to make it exclusive
                        If totalTaxRate > 0 Then
                            finalPrice = nonBarcodePrice / (1 + (totalTaxRate / 100))
                        Else
                            finalPrice = nonBarcodePrice
                        End If
                    Else
                        ' Price is already exclusive - use as is
                        finalPrice = nonBarcodePrice
                    End If
                End If

                ' Update the grid
                currentRow.Cells("Price").Value = Format(finalPrice, "")
                currentRow.Cells("Qty").Value = targetQty

                add_btn_func() 'grid update 
                netamount() 'net amount update

            End If

            ' The panel closes and the grid takes focus even when no row was found.
            additional_barcode_panel.Visible = False
            grid_focus()

        End If

    End Sub


    Private Sub additionalBarcodePanelExit_Click(sender As Object, e As EventArgs) Handles _
        additionalBarcodePanelExit.Click

        additional_barcode_panel.Visible = False
        grid_focus()
    End Sub
    Private Sub avg_cost_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub stock_btn_Click(sender As Object, e As EventArgs) Handles stock_btn.Click

        ' Nothing is looked up when the first cell of the current row is empty.
        If DataGridView1.CurrentRow.Cells(0).Value = "" Then
        Else
            Dim current_stock As Integer = 0
            Dim current_count As Decimal = 0
            Dim conversion As Decimal = 0

            ' Main Query
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT     [ProductId],[conversion]  FROM [product_master_quick_search] WHERE " &
                            "itemid='" + Convert.ToString(DataGridView1.CurrentRow.Cells("itemid").Value).Replace("'", "''") + "' and  " & GetCompanyBranchFilter("") & " ")
            Else
                obj.gettable("SELECT ProductId, conversion " &
                             "FROM product_master_quick_search " &
                             "WHERE itemId = '" + DataGridView1.CurrentRow.Cells("itemid").Value.ToString().Replace("'", "''") + "' and " + GetCompanyBranchFilter(""))
            End If

            If obj.dt.Rows.Count() > 0 Then
                current_stock = obj.dt.Rows(0)(0).ToString()

                conversion = Val(obj.dt.Rows(0)(1).ToString()) ' Ensure conversion is fetched as a numeric value

                ' Stock Query
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    ' Stock is summed as pieces, with each row multiplied by its conversion. A
                    ' null conversion counts as 1, a null stock counts as 0, and the sum is
                    ' rounded to a whole number.
                    obj.gettable("SELECT CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) AS CurrentStock " &
                                 "FROM [STOCK] " &
                                 "WHERE  ProductId = " & current_stock & "  and  " + GetCompanyBranchFilter("") & " ")
                Else
                    obj.gettable("SELECT CAST(ROUND(COALESCE(SUM(CurrentStock * COALESCE(conversion,1)),0),0) AS INTEGER) AS CurrentStock " &
                                 "FROM stock " &
                                 "WHERE ProductId = " & current_stock & " AND " & GetCompanyBranchFilter(""))
                End If

                If obj.dt.Rows.Count() > 0 Then
                    current_count = Val(obj.dt.Rows(0)(0).ToString())
                End If

                ' With conversion 1 (or no conversion) the count is shown as is. Otherwise it is shown as whole units
                ' and loose pieces. For example, 25 pieces at 12 per unit shows "2/1".
                If conversion = 1 OrElse conversion = 0 Then

                    stock_counttxt.Text = current_count
                Else
                    ' The sign is split off so that truncation and Mod work on the absolute value.
                    ' For example, -25 at 12 shows "-2/1", not "-2/-1".
                    Dim sign As String = If(current_count < 0, "-", "")
                    Dim absValue As Decimal = Math.Abs(current_count)
                    Dim wholeUnit As Integer = Convert.ToInt32(Math.Truncate(absValue / conversion))   ' Ensure whole units are integers
                    Dim remainingPieces As Integer = Convert.ToInt32(absValue Mod conversion) ' Ensure remaining pieces are integers
                    stock_counttxt.Text = sign & wholeUnit & "/" & remainingPieces
                End If
            Else
                stock_counttxt.Text = "0"
            End If


        End If
    End Sub

    Function TranslateNumerals(sIn As String) As String
        'Separating characters to speed up concatenaton of output string
        Dim UTF8 As New UTF8Encoding()
        Dim UTF8Dec As Decoder = UTF8.GetDecoder()
        Dim sBuilder As New StringBuilder
        Dim cDigits(1) As Char
        ' D9 A0 through D9 A9 are the UTF-8 bytes for U+0660 to U+0669, the Arabic-Indic digits.
        ' For example, '5' becomes D9 A5, which is U+0665.
        Dim bUtfArab() As Byte = {&HD9, &HA0}
        'Converts Western digits to Eastern Arabic digits.
        For Each c As Char In sIn.ToCharArray
            If Char.IsDigit(c) Then
                bUtfArab(1) = &HA0 + Char.GetNumericValue(c)
                ' Every byte pair is a complete character, so the reused decoder carries no
                ' partial state between digits.
                UTF8Dec.GetChars(bUtfArab, 0, 2, cDigits, 0)
                sBuilder.Append(cDigits(0))
            Else
                sBuilder.Append(c)
            End If
        Next
        Return sBuilder.ToString()
    End Function

    Private Sub Okbtnpanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Okbtnpanel.Click

        'panel click search
        search_inv()
    End Sub
    Private Sub search_inv()
        ' An empty box does nothing. Otherwise the invoice number is loaded for editing and the
        ' invalid-number label is hidden.
        If Len(Edittxt.Text) > 0 Then
            'invocie check null

            If Edittxt.Text = "" Then
                MsgBox("Pls enter valid number", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Error")

            Else
                DATA_FETCH("Edit", Edittxt.Text)

                invalid_number_labl.Visible = False
            End If
        End If
    End Sub
End Class
