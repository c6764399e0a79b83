' Ends an edit in DataGridView1 by branching on the edited column: a Unit change re-prices the row
' for that unit, a barcode entry looks up the product and fills the row, and other columns get
' defaults or checks. Lookups run through obj with SQL Server or PostgreSQL query text, chosen by
' comparing Class_db_selection's default and selected servers. Rows sharing a barcode are folded
' into the upper row and the lower one is removed. Most paths end by recomputing discount, the
' four tax shares and Item_total, then calling netamount and grid_focus; form fields such as calc,
' quantity and vat carry values between steps.
Partial Public Class voucherForm
    Inherits Form

    ''' <summary>
    ''' The whole body runs inside one Try, so any exception, from a query or from a cell value
    ''' conversion, ends the handler with a message box. Several branches leave early with Exit Sub
    ''' and so skip the shared recalculation and stock check at the end. The branches that fold
    ''' duplicate rows or handle a returned-item code call netamount themselves before leaving, but
    ''' the blank-barcode, duplicate-unit and not-available exits do not.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Try

            Dim barcode_scale1 As String = ""
            Dim return_qty As Integer
            ' First character of a scanned code of two or more characters; a dot sends the code to
            ' the returned-item branch.
            Dim itemtype As Char
            ' Set to 1 when the batch-tracking path finds no batch and falls back to a plain
            ' product lookup; the row-filling code then leaves Expiry_Date and Batch_No blank.
            Dim Multi_barcode1 As String = ""
            Dim exist_row As Boolean = False
            Dim is_row_exist As Boolean = False
            Dim column_index As Integer
            ' True only when the edited column is Item_total; it turns the shared recalculation
            ' into the backward path that derives Price from the typed total.
            Dim IsFocusChange As Boolean
            ' Holds a row's total including tax; each block resets it to zero before computing it,
            ' and the shared recalculation writes it into the Item_total cell.
            Dim inclusiveQtyTotal As Decimal
            ' Used as a flag rather than a quantity: the barcode-entry fold loop sets it to 1
            ' after folding a row, which breaks both loops and ends the handler.
            Dim focusQtyTotal As Decimal
            ' Net amount of the edited row after discount and before any added tax; both the
            ' shared recalculation and the minimum-price check build on it.
            Dim lineAmount As Decimal
            ' The branches below compare column_index with column positions 0, 3, 5, 6 and 8,
            ' where column 0 holds the barcode.
            column_index = e.ColumnIndex


            ' Acts only when the grid has at least two rows; with a single row the handler does
            ' nothing. editedRow is the row named by e.RowIndex and is the row every branch below
            ' works on.
            If DataGridView1.Rows.Count > 1 Then
                Dim editedRow = DataGridView1.Rows(CInt(e.RowIndex))
                ' The duplicate fold that follows needs a barcode in the edited row's first cell;
                ' the column branches further down run whether or not it has one.
                If editedRow.Cells(0).Value IsNot Nothing AndAlso editedRow.Cells(0).Value.ToString() <> "" Then

                    ' When stock isn't kept and total_item shows a positive number, any edit first
                    ' folds duplicate barcodes together; if a fold happens, the handler returns
                    ' before the column branches run.
                    If stock_keeping = "No" Then

                        If Val(total_item.Text) > 0 Then
                            ' Scans pairs from the bottom up and stops at the first match. With
                            ' four rows where rows 1 and 3 share a barcode, a = 3 has no rows
                            ' below it, a = 2 compares only with row 3, and a = 1 then matches row
                            ' 3, so row 1 absorbs it.
                            For a As Integer = DataGridView1.Rows.Count() - 1 To 0 Step -1
                                For b As Integer = DataGridView1.Rows.Count() - 1 To a + 1 Step -1
                                    Dim barcodeA = If(DataGridView1.Rows(a).Cells("Barcode").Value IsNot Nothing, DataGridView1.Rows(a).Cells("Barcode").Value.ToString(), "")
                                    Dim barcodeB = If(DataGridView1.Rows(b).Cells("Barcode").Value IsNot Nothing, DataGridView1.Rows(b).Cells("Barcode").Value.ToString(), "")
                                    If barcodeA = barcodeB Then
                                        is_row_exist = True
                                        ' Row a gains exactly one unit, not the edited row's
                                        ' quantity, and Qty is stored as two-decimal text, so 2.00
                                        ' becomes 3.00.
                                        DataGridView1.Rows(a).Cells("Qty").Value = Format(Val(DataGridView1.Rows(a).Cells("Qty").Value) + Val(1), "0.00")

                                        ' calc is a form field; here it holds row a's gross
                                        ' amount, quantity times price, before any discount.
                                        calc = Val(DataGridView1.Rows(a).Cells("Qty").Value) * Val(DataGridView1.Rows(a).Cells("Price").Value)

                                        ' Row a's own type decides, so its stored percentage is never taken as an amount.
                                        If DataGridView1.Rows(a).Cells("disctype").Value IsNot Nothing AndAlso DataGridView1.Rows(a).Cells("disctype").Value.ToString() = "%" Then
                                            ' A percentage discount applies to the new gross: 3
                                            ' units at 20 with 10 % give calc 60 and a discount of
                                            ' 6.
                                            item_disc = (calc * Val(DataGridView1.Rows(a).Cells("Discount").Value) / 100)
                                        Else
                                            ' Any other type takes the stored discount as one
                                            ' amount for the whole line, unchanged by the extra
                                            ' unit: a discount of 5 on a gross of 60 leaves 55.
                                            DataGridView1.Rows(a).Cells("Discount").Value = DataGridView1.Rows(a).Cells("Discount").Value
                                            item_disc = DataGridView1.Rows(a).Cells("Discount").Value
                                        End If

                                        ' Net line amount; it becomes Amount and is the base for
                                        ' every tax share computed next.
                                        calc = calc - item_disc

                                        DataGridView1.Rows(a).Cells("Amount").Value = Format(Val(calc), DecimalPoint)
                                        Dim vat_pct As Decimal
                                        Dim sgst_pct As Decimal
                                        Dim igst_pct As Decimal
                                        Dim cess_pct As Decimal
                                        Dim vat_perunit As Decimal
                                        Dim sgst_perunit As Decimal
                                        Dim igst_perunit As Decimal
                                        Dim cess_perunit As Decimal
                                        vat_pct = Val(DataGridView1.Rows(a).Cells("vat_cgst_rate").Value)
                                        sgst_pct = Val(DataGridView1.Rows(a).Cells("sgst_rate").Value)
                                        igst_pct = Val(DataGridView1.Rows(a).Cells("igstrate").Value)
                                        cess_pct = Val(DataGridView1.Rows(a).Cells("cessRate").Value)
                                        ' The four rates are summed because an inclusive amount is
                                        ' split against 100 plus all of them together.
                                        Dim totalTaxRate As Decimal = vat_pct + sgst_pct + igst_pct + cess_pct
                                        vat_perunit = 0
                                        sgst_perunit = 0
                                        igst_perunit = 0
                                        cess_perunit = 0
                                        inclusiveQtyTotal = 0

                                        ' Inclusive prices already contain tax, so each share is
                                        ' carved out of calc: calc 210 with only the vat rate at 5
                                        ' gives 210 * 5 / 105 = 10, and the total stays 210.
                                        ' Exclusive prices add tax on top: calc 200 at 5 gives 10
                                        ' and a total of 210.
                                        If inclusiveTaxPrice_checkbox.Checked Then
                                            ' With every rate at zero the shares stay zero and the
                                            ' total is calc itself.
                                            If totalTaxRate > 0 Then
                                                vat_perunit = (Val(calc) * vat_pct) / (100 + totalTaxRate)
                                                sgst_perunit = (Val(calc) * sgst_pct) / (100 + totalTaxRate)
                                                igst_perunit = (Val(calc) * igst_pct) / (100 + totalTaxRate)
                                                cess_perunit = (Val(calc) * cess_pct) / (100 + totalTaxRate)
                                            End If
                                            inclusiveQtyTotal = Val(calc)
                                        Else
                                            vat_perunit = (Val(calc) * vat_pct) / 100
                                            sgst_perunit = (Val(calc) * sgst_pct) / 100
                                            igst_perunit = (Val(calc) * igst_pct) / 100
                                            cess_perunit = (Val(calc) * cess_pct) / 100
                                            inclusiveQtyTotal = Val(calc) + vat_perunit + sgst_perunit + igst_perunit + cess_perunit
                                        End If

                                        ' vat is a form field and ends up holding the last
                                        ' computed vat_cgst share; every later block overwrites
                                        ' it.
                                        vat = vat_perunit

                                        ' Amounts are stored as text formatted with the form's
                                        ' DecimalPoint pattern, the same pattern the other blocks
                                        ' use.
                                        DataGridView1.Rows(a).Cells("vat_cgst_amount").Value = Format(vat_perunit, DecimalPoint)
                                        DataGridView1.Rows(a).Cells("sgstAmt").Value = Format(sgst_perunit, DecimalPoint)
                                        DataGridView1.Rows(a).Cells("IgstAmt").Value = Format(igst_perunit, DecimalPoint)
                                        DataGridView1.Rows(a).Cells("cessAmt").Value = Format(cess_perunit, DecimalPoint)
                                        DataGridView1.Rows(a).Cells("Item_total").Value = Format(inclusiveQtyTotal, DecimalPoint)

                                        ' The edited row's quantity is zeroed because that unit
                                        ' now lives in row a.
                                        editedRow.Cells("Qty").Value = "0"

                                        ' Unless searching happens in the grid itself, a Down
                                        ' keystroke is sent to the focused control to move to the
                                        ' next row.
                                        If productSearchBy <> "Grid" Then
                                            SendKeys.Send("{down}")
                                        End If

                                        ' The lower duplicate is removed only when the edited row
                                        ' still has a barcode.
                                        Dim barcodeRet = If(editedRow.Cells("Barcode").Value IsNot Nothing, editedRow.Cells("Barcode").Value.ToString(), "")

                                        If barcodeRet <> "" Then
                                            ' Row b is always below row a, so removing it leaves
                                            ' row a's index valid; both loops end right after, so
                                            ' no shifted index is used.
                                            DataGridView1.Rows.RemoveAt(b)
                                        End If

                                        ' CheckMinQtyAlert receives the folded barcode before both
                                        ' loops are left.
                                        CheckMinQtyAlert(barcodeA, "")
                                        Exit For
                                    End If
                                Next
                                If is_row_exist = True Then
                                    Exit For
                                End If
                            Next

                            If is_row_exist = True Then

                                ' netamount runs before grid_focus, and the early exit skips the
                                ' column branches and the shared recalculation.
                                netamount()
                                grid_focus()
                                Exit Sub

                            End If

                        End If
                    End If
                End If

                ' Matched by column name, unlike the later branches, which test the index; being
                ' the first test, it takes precedence over them.
                If DataGridView1.Columns(e.ColumnIndex).Name = "Unit" Then
                    Dim productIdValue = If(editedRow.Cells("productId").Value IsNot Nothing, editedRow.Cells("productId").Value.ToString(), "")
                    Dim unitValue = If(editedRow.Cells("Unit").Value IsNot Nothing, editedRow.Cells("Unit").Value.ToString(), "")

                    ' Needs both a product and a unit; otherwise the row keeps its values and only
                    ' the shared recalculation runs.
                    If productIdValue <> "" AndAlso unitValue <> "" Then
                        ' When the selected server differs from the default, obj is a
                        ' Class_postgresqlConnection and gets PostgreSQL text; otherwise it is a
                        ' Class1 and gets bracketed SQL Server text with an N-prefixed unit
                        ' literal.
                        Dim obj = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection(), CType(New Class1(), Object))
                        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                            ' Single quotes inside the values are doubled so they stay within the
                            ' string literals; GetCompanyBranchFilter supplies the trailing
                            ' condition of the WHERE clause.
                            obj.gettable("SELECT [barcode] ,[unit] ,[cost] ,[sale_price] ,[wholesale_price] ,[discount] ,[disc_type],[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[itemId] FROM [product_master_quick_search] WHERE ProductId = '" & productIdValue.Replace("'", "''") & "' AND unit = N'" & unitValue.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

                        Else
                            obj.gettable("SELECT barcode, unit, cost, sale_price, wholesale_price, discount, disc_type, vat_cgst_rate, sgst_rate, igst_rate, cess_rate, itemId FROM product_master_quick_search WHERE ProductId = '" & productIdValue.Replace("'", "''") & "' AND unit = '" & unitValue.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                        End If


                        ' No row for that product and unit leaves the edited row unchanged and
                        ' continues to the shared recalculation.
                        If (obj.dt.Rows.Count > 0) Then
                            Dim unitBarcode As String = obj.dt.Rows(0).Item("barcode").ToString()
                            Dim unitItemId As String = obj.dt.Rows(0).Item("itemId").ToString()
                            Dim duplicate = False
                            ' Looks for another row already holding the unit's itemId; the edited
                            ' row itself is skipped, so reselecting its own unit doesn't count as
                            ' a duplicate.
                            For r As Integer = 0 To DataGridView1.Rows.Count - 1
                                If r = e.RowIndex Then Continue For ' Skip the current row being edited

                                Dim rowItemId = If(DataGridView1.Rows(r).Cells("itemId").Value IsNot Nothing, DataGridView1.Rows(r).Cells("itemId").Value.ToString(), "")
                                If rowItemId <> "" AndAlso rowItemId = unitItemId Then
                                    duplicate = True
                                    Exit For
                                End If
                            Next

                            ' A duplicate restores the earlier unit and returns before any
                            ' recalculation, so the row keeps its previous price and totals.
                            If duplicate Then
                                If language = "AR" Then
                                    MessageBox.Show("هذا البند/الوحدة مضاف بالفعل في صف آخر..!!")

                                Else
                                    MessageBox.Show("This item/unit is already added in another row..!!")
                                End If

                                ' The edited row's itemId still names the item from before the
                                ' change, because it is only overwritten on the non-duplicate
                                ' path, so this lookup returns the unit that was there.
                                Dim editedItemId As String = If(editedRow.Cells("itemId").Value IsNot Nothing, editedRow.Cells("itemId").Value.ToString(), "")
                                ' Same server choice as the unit lookup, in a separate object, so
                                ' obj keeps the unit row it already holds.
                                Dim s = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection(), CType(New Class1(), Object))
                                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                    s.gettable("SELECT [unit] FROM [product_master_quick_search] WHERE itemId = '" & editedItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                Else
                                    s.gettable("SELECT unit FROM product_master_quick_search WHERE itemId = '" & editedItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                End If
                                ' If the earlier item has no unit row, the cell keeps the rejected
                                ' unit.
                                If (s.dt.Rows.Count > 0) Then
                                    editedRow.Cells("Unit").Value = s.dt.Rows(0).Item("unit").ToString()

                                End If
                                Exit Sub
                            Else
                                ' The row takes the unit's own barcode and itemId, so later folds,
                                ' stock checks and the minimum-price lookup work with the
                                ' unit-level item.
                                editedRow.Cells("Barcode").Value = unitBarcode

                                editedRow.Cells("itemId").Value = obj.dt.Rows(0).Item("itemId").ToString()

                                Dim purchase_cost As Decimal = Val(obj.dt.Rows(0).Item("cost").ToString())
                                Dim sale_price As Decimal = Val(obj.dt.Rows(0).Item("sale_price").ToString())
                                Dim wholesale_price As Decimal = Val(obj.dt.Rows(0).Item("wholesale_price").ToString())
                                Dim selectedUnitPrice As Decimal = 0
                                ' Price source: purchase cost when Parent_Voucher is listed in
                                ' parentVouchers_for_purchase_Price, otherwise wholesale price
                                ' when wholesale_rad is checked, otherwise sale price.
                                If Class_sharedData.parentVouchers_for_purchase_Price.Contains(Parent_Voucher) Then
                                    selectedUnitPrice = purchase_cost
                                Else
                                    If wholesale_rad.Checked Then
                                        selectedUnitPrice = wholesale_price
                                    Else
                                        selectedUnitPrice = sale_price
                                    End If
                                End If

                                ' The unit's discount and discount type replace whatever was on
                                ' the row, so a manually entered discount is lost on a unit
                                ' change.
                                editedRow.Cells("disctype").Value = obj.dt.Rows(0).Item("disc_type").ToString()
                                editedRow.Cells("Discount").Value = Val(obj.dt.Rows(0).Item("discount").ToString())
                                ' Rates are written to the row because the shared recalculation
                                ' reads them back from the cells, not from these locals.
                                Dim vat_pct As Decimal = Val(obj.dt.Rows(0).Item("vat_cgst_rate").ToString())
                                editedRow.Cells("vat_cgst_rate").Value = vat_pct
                                editedRow.Cells("sgst_rate").Value = Val(obj.dt.Rows(0).Item("sgst_rate").ToString())
                                editedRow.Cells("igstrate").Value = Val(obj.dt.Rows(0).Item("igst_rate").ToString())
                                editedRow.Cells("cessRate").Value = Val(obj.dt.Rows(0).Item("cess_rate").ToString())
                                ' All four tax rates are added to build a tax-inclusive
                                ' price. With a price of 100 and a combined rate of 5, the
                                ' price shown is 105.
                                Dim taxAmount As Decimal = (selectedUnitPrice * (vat_pct + Val(editedRow.Cells("sgst_rate").Value) + Val(editedRow.Cells("igstrate").Value) + Val(editedRow.Cells("cessRate").Value))) / 100
                                Dim totalUnitPrice As Decimal = selectedUnitPrice + taxAmount
                                ' Only the price shown depends on the checkbox; the rates stored
                                ' on the row are the same either way.
                                If inclusiveTaxPrice_checkbox.Checked Then
                                    editedRow.Cells("Price").Value = Format(Val(totalUnitPrice), DecimalPoint)
                                Else
                                    ' An exclusive price is stored as the bare selected price,
                                    ' without the DecimalPoint formatting the inclusive price
                                    ' gets.
                                    editedRow.Cells("Price").Value = selectedUnitPrice
                                End If

                            End If
                        End If
                    End If


                ElseIf column_index = 0 Then

                    If Not exist_row Then
                        Dim barcode_scale As String = If(editedRow.Cells("Barcode").Value IsNot Nothing, editedRow.Cells("Barcode").Value.ToString(), "")
                        ' A blank barcode ends the handler with no lookup, recalculation or totals
                        ' update.
                        If String.IsNullOrWhiteSpace(barcode_scale) Then Exit Sub
                        ' A one-character code leaves itemtype at its default Char value, so it
                        ' can never take the returned-item branch.
                        If Len(barcode_scale) > 1 Then

                            barcode_scale1 = barcode_scale
                            itemtype = barcode_scale1.Substring(0, 1)
                        End If
                        ' A leading dot marks a returned-item code and the rest is its quantity:
                        ' .3 gives return_qty 3.
                        If itemtype = "." Then
                            '--- it is returned item
                            If stock_keeping = "Yes" Then
                                ' Returned-item codes are refused when stock is kept: a beep, a
                                ' message, the row is removed and a Down keystroke is sent.
                                Console.Beep(600, 500)

                                If language = "AR" Then
                                    MessageBox.Show("هذا البند غير متوفر..!!")
                                Else
                                    MessageBox.Show("This Item Not Available..!!")
                                End If

                                DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                                SendKeys.Send("{down}")
                            ElseIf Val(expire_check) = 1 Then


                                ' They are refused the same way when expire_check is 1.
                                Console.Beep(600, 500)

                                If language = "AR" Then
                                    MessageBox.Show("هذا البند غير متوفر..!!")
                                Else
                                    MessageBox.Show("This Item Not Available..!!")
                                End If

                                DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                                SendKeys.Send("{down}")
                            Else
                                ' Otherwise the quantity after the dot is kept for the row that
                                ' becomes current.
                                return_qty = barcode_scale1.Remove(0, 1)
                                ' The scanned row is removed first, and the quantity is written to
                                ' whichever row becomes current afterwards; that row is then
                                ' repriced in place.
                                DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                                DataGridView1.CurrentRow.Cells("Qty").Value = return_qty
                                calc = DataGridView1.CurrentRow.Cells("Qty").Value * DataGridView1.CurrentRow.Cells("Price").Value

                                ' Discount is subtracted as an amount here whatever the row's
                                ' disctype, unlike the fold blocks.
                                calc = calc - DataGridView1.CurrentRow.Cells("Discount").Value

                                DataGridView1.CurrentRow.Cells("Amount").Value = Format(Val(calc), DecimalPoint)

                                Dim vat_pct As Decimal
                                Dim sgst_pct As Decimal
                                Dim igst_pct As Decimal
                                Dim cess_pct As Decimal
                                Dim vat_perunit As Decimal
                                Dim sgst_perunit As Decimal
                                Dim igst_perunit As Decimal
                                Dim cess_perunit As Decimal

                                vat_pct = Val(DataGridView1.CurrentRow.Cells("vat_cgst_rate").Value)
                                sgst_pct = Val(DataGridView1.CurrentRow.Cells("sgst_rate").Value)
                                igst_pct = Val(DataGridView1.CurrentRow.Cells("igstrate").Value)
                                cess_pct = Val(DataGridView1.CurrentRow.Cells("cessRate").Value)
                                Dim totalTaxRate As Decimal = vat_pct + sgst_pct + igst_pct + cess_pct
                                vat_perunit = 0
                                sgst_perunit = 0
                                igst_perunit = 0
                                cess_perunit = 0
                                inclusiveQtyTotal = 0
                                ' Same split as the fold blocks: inclusive amounts are divided by
                                ' 100 plus the total rate, exclusive ones have tax added on top.
                                If inclusiveTaxPrice_checkbox.Checked Then
                                    If totalTaxRate > 0 Then
                                        vat_perunit = (Val(calc) * vat_pct) / (100 + totalTaxRate)
                                        sgst_perunit = (Val(calc) * sgst_pct) / (100 + totalTaxRate)
                                        igst_perunit = (Val(calc) * igst_pct) / (100 + totalTaxRate)
                                        cess_perunit = (Val(calc) * cess_pct) / (100 + totalTaxRate)
                                    End If
                                    inclusiveQtyTotal = Val(calc)
                                Else
                                    vat_perunit = (Val(calc) * vat_pct) / 100
                                    sgst_perunit = (Val(calc) * sgst_pct) / 100
                                    igst_perunit = (Val(calc) * igst_pct) / 100
                                    cess_perunit = (Val(calc) * cess_pct) / 100
                                    inclusiveQtyTotal = Val(calc) + vat_perunit + sgst_perunit + igst_perunit + cess_perunit
                                End If


                                vat = vat_perunit

                                DataGridView1.CurrentRow.Cells("vat_cgst_amount").Value = Format(vat_perunit, DecimalPoint)
                                DataGridView1.CurrentRow.Cells("sgstAmt").Value = Format(sgst_perunit, DecimalPoint)
                                DataGridView1.CurrentRow.Cells("IgstAmt").Value = Format(igst_perunit, DecimalPoint)
                                DataGridView1.CurrentRow.Cells("cessAmt").Value = Format(cess_perunit, DecimalPoint)
                                DataGridView1.CurrentRow.Cells("Item_total").Value = Format(inclusiveQtyTotal, DecimalPoint)
                                SendKeys.Send("{down}")

                            End If
                            ' Every returned-item outcome ends here, so a dot code never reaches
                            ' the product lookup below.
                            netamount()
                            Exit Sub
                        End If
                        ' Scale barcodes are decoded only for a Sales Invoice with
                        ' Weighing_Machine set to Yes and a code longer than 12 characters; every
                        ' other case uses the whole code with a quantity of 1.
                        If Parent_Voucher = "Sales Invoice" Then
                            Dim scannedCode As String
                            ' scannedCode is read from the first cell, the same text barcode_scale
                            ' holds.
                            scannedCode = If(editedRow.Cells(0).Value IsNot Nothing, editedRow.Cells(0).Value.ToString(), "")
                            If Weighing_Machine = "Yes" Then

                                If scannedCode.Length > 12 Then
                                    If Weighing_Read_type = "Weight" Then

                                        ' Codes here have at least 13 characters, so the first arm
                                        ' of each If applies. Characters 0 to 6 are the lookup
                                        ' barcode, 7 to 8 the whole part and 9 to 11 the fraction
                                        ' of the weight: for ABCDEFG012505, barcode1 is ABCDEFG
                                        ' and quantity is 01.250.
                                        barcode1 = If(scannedCode.Length > 11, scannedCode.Substring(0, 7), scannedCode.Substring(0, scannedCode.Length))
                                        Dim weightWhole = If(scannedCode.Length > 11, scannedCode.Substring(7, 2), scannedCode.Substring(0, scannedCode.Length))

                                        Dim weightFraction = If(scannedCode.Length > 11, scannedCode.Substring(9, 3), scannedCode.Substring(0, scannedCode.Length))
                                        quantity = weightWhole + "." + weightFraction

                                    ElseIf Weighing_Read_type = "Price" Then

                                        ' For a price code, characters 7 to 10 are the whole part
                                        ' and 11 to 12 the fraction: ABCDEFG001250 gives a scale
                                        ' price of 0012.50.
                                        barcode1 = If(scannedCode.Length > 11, scannedCode.Substring(0, 7), scannedCode.Substring(0, scannedCode.Length))

                                        Dim priceWhole = If(scannedCode.Length > 11, scannedCode.Substring(7, 4), scannedCode.Substring(0, scannedCode.Length))
                                        Dim priceFraction = If(scannedCode.Length > 11, scannedCode.Substring(11, 2), scannedCode.Substring(0, scannedCode.Length))
                                        Dim scalePrice = priceWhole + "." + priceFraction
                                        ' The sale price is fetched for the seven-character
                                        ' barcode so the printed price can be turned into a
                                        ' quantity.
                                        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                            obj.gettable("select [sale_price] from [product_master_quick_search] where barcode = '" & barcode1.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                                        Else
                                            obj.gettable("SELECT sale_price FROM product_master_quick_search WHERE barcode = '" & barcode1.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                        End If
                                        If (obj.dt.Rows.Count > 0) Then
                                            ' Quantity is printed price divided by sale price:
                                            ' 0012.50 at a sale price of 5 gives 2.5. With no
                                            ' matching product, quantity keeps the value it
                                            ' already held.
                                            quantity = Val(scalePrice) / Val(obj.dt.Rows(0).Item(0).ToString())
                                        End If


                                    End If
                                Else
                                    ' Codes of 12 characters or fewer are looked up whole with a
                                    ' quantity of 1.
                                    barcode1 = barcode_scale
                                    quantity = 1

                                End If

                            Else
                                barcode1 = barcode_scale
                                quantity = 1
                            End If
                        Else
                            barcode1 = barcode_scale
                            quantity = 1
                        End If


                        ' Batch tracking applies only when expire_check is 1 on a Sales Invoice:
                        ' the code is first matched to an in-stock batch, and the product row then
                        ' carries that batch's expiry and number.
                        If expire_check = "1" And Parent_Voucher = "Sales Invoice" Then
                            Dim sub_barcode As String = ""
                            Dim sub_barcodeforsubbarcode As String = ""
                            Dim sub_barcodeforbarcode As String = ""
                            Dim ifbarcode As Boolean = False
                            Try
                                ' Looks for the scanned code as a main barcode with stock left,
                                ' taking the lowest batch_no; TOP 1 and LIMIT 1 return the same
                                ' single row on each server.
                                Dim ssbarcode As String = If(editedRow.Cells(0).Value IsNot Nothing, editedRow.Cells(0).Value.ToString(), "")
                                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                    obj.gettable("select top 1 [barcode], exp_date,[batch_no] from item_exipre_view_search where barcode = '" & ssbarcode.Replace("'", "''") & "' and batch_no <> '' and [sku_stock]>0 order by batch_no asc")

                                Else
                                    obj.gettable("SELECT barcode, exp_date, batch_no FROM public.item_exipre_view_search WHERE barcode = '" & ssbarcode.Replace("'", "''") & "' AND batch_no <> '' AND sku_stock > 0 ORDER BY batch_no ASC LIMIT 1")
                                End If

                                If (obj.dt.Rows.Count > 0) Then
                                    sub_barcodeforbarcode = obj.dt.Rows(0).Item("barcode").ToString()
                                    sub_barcodeforsubbarcode = obj.dt.Rows(0).Item("batch_no").ToString()
                                    sub_barcode = obj.dt.Rows(0).Item("exp_date").ToString()
                                    ifbarcode = True
                                Else
                                    ' If no main barcode matches, the code is tried as a
                                    ' sub_barcode, with stock judged by Total_Stock_IN_UPC instead
                                    ' of sku_stock.
                                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                        obj.gettable("select top 1 [sub_barcode], exp_date,[batch_no] from item_exipre_view_search where SUB_barcode = '" & ssbarcode.Replace("'", "''") & "' and batch_no <> '' and [Total_Stock_IN_UPC]>0 order by batch_no asc")

                                    Else
                                        obj.gettable("SELECT sub_barcode, exp_date, batch_no FROM public.item_exipre_view_search WHERE sub_barcode = '" & ssbarcode.Replace("'", "''") & "' AND batch_no <> '' AND total_stock_in_upc > 0 ORDER BY batch_no ASC LIMIT 1")
                                    End If
                                    If (obj.dt.Rows.Count > 0) Then
                                        sub_barcodeforbarcode = obj.dt.Rows(0).Item("sub_barcode").ToString()
                                        sub_barcodeforsubbarcode = obj.dt.Rows(0).Item("batch_no").ToString()
                                        sub_barcode = obj.dt.Rows(0).Item("exp_date").ToString()
                                        ifbarcode = True
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' Any failure in the batch lookups is swallowed and leaves ifbarcode
                            ' False, so the plain product lookup runs instead.
                            If ifbarcode = True Then
                                ' A batch match fetches the product by the code the batch row
                                ' reported, which for a sub_barcode match is that sub_barcode.
                                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                    obj.gettable("SELECT [barcode] ,[product_name_EN] ,[product_name_AR],[exp_date],[batch_no] ,[unit] ,[cost] ,[sale_price] ,[wholesale_price] ,[discount] ,[disc_type] ,[tax_status],[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[status] , warehouse,[category_en],[category_ar],[itemId] ,[size],[color],ProductId FROM [product_master_quick_search] where barcode = '" & sub_barcodeforbarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                Else
                                    obj.gettable("SELECT barcode, product_name_EN, product_name_AR, exp_date, batch_no, unit, cost, sale_price, wholesale_price, discount, disc_type, tax_status, vat_cgst_rate, sgst_rate, igst_rate, cess_rate, status, warehouse, category_en, category_ar, itemId, size, color, ProductId FROM product_master_quick_search WHERE barcode = '" & sub_barcodeforbarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

                                End If

                                If (obj.dt.Rows.Count > 0) Then
                                    ' The batch's expiry and number overwrite the product's own
                                    ' values in obj.dt, so the row-filling code below reads the
                                    ' batch values.
                                    obj.dt.Rows(0)("exp_date") = sub_barcode
                                    obj.dt.Rows(0)("batch_no") = sub_barcodeforsubbarcode
                                End If
                            Else
                                ' Without a batch match the product is looked up by barcode1,
                                ' which a scale code may have shortened, and then by the raw
                                ' scanned text if that finds nothing.
                                Dim ssbarcode As String = If(editedRow.Cells(0).Value IsNot Nothing, editedRow.Cells(0).Value.ToString(), "")
                                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                    obj.gettable("SELECT [barcode] ,[product_name_EN] ,[product_name_AR],[exp_date],[batch_no] ,[unit] ,[cost] ,[sale_price] ,[wholesale_price] ,[discount] ,[disc_type] ,[tax_status],[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[status] , warehouse,[category_en],[category_ar],[itemId] ,[size],[color],ProductId FROM [product_master_quick_search] where barcode = '" & barcode1.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                Else
                                    obj.gettable("SELECT barcode, product_name_EN, product_name_AR, exp_date, batch_no, unit, cost, sale_price, wholesale_price, discount, disc_type, tax_status, vat_cgst_rate, sgst_rate, igst_rate, cess_rate, status, warehouse, category_en, category_ar, itemId, size, color, ProductId FROM product_master_quick_search WHERE barcode = '" & barcode1.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                End If

                                If (obj.dt.Rows.Count = 0) Then


                                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                        obj.gettable("SELECT [barcode] ,[product_name_EN] ,[product_name_AR],[exp_date],[batch_no] ,[unit] ,[cost] ,[sale_price] ,[wholesale_price] ,[discount] ,[disc_type] ,[tax_status],[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[status] , warehouse,[category_en],[category_ar],[itemId] ,[size],[color],ProductId FROM [product_master_quick_search] where barcode = '" & ssbarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                    Else
                                        obj.gettable("SELECT barcode, product_name_EN, product_name_AR, exp_date, batch_no, unit, cost, sale_price, wholesale_price, discount, disc_type, tax_status, vat_cgst_rate, sgst_rate, igst_rate, cess_rate, status, warehouse, category_en, category_ar, itemId, size, color, ProductId FROM product_master_quick_search WHERE barcode = '" & ssbarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                    End If
                                    ' The retry by raw text resets quantity to 1, dropping any
                                    ' scale-decoded amount.
                                    quantity = 1


                                End If

                                ' This marks the row as having no batch, so its expiry and batch
                                ' cells are left blank below.
                                Multi_barcode1 = "1"
                            End If


                        Else
                            ' Outside batch tracking, the lookup goes through
                            ' data_fetch_barcode with barcode_number. The quantity set above,
                            ' including one decoded from a scale barcode, is kept.
                            barcode_number = barcode1

                            ' The row check that follows reads obj.dt, so it sees whatever table
                            ' is there after this call.
                            Call data_fetch_barcode()
                        End If

                        ' Zero rows sends the code to the not-available branch, which removes the
                        ' row.
                        If (obj.dt.Rows.Count > 0) Then
                            Dim prod_barcode5 = obj.dt.Rows(0).Item("barcode").ToString
                            Dim prod_uct_name As String = obj.dt.Rows(0).Item("product_name_EN").ToString()
                            Dim prod_uct_name_ar As String = obj.dt.Rows(0).Item("product_name_AR").ToString()
                            Dim exp_date As String = obj.dt.Rows(0).Item("exp_date").ToString()
                            Dim sub_batchno As String = obj.dt.Rows(0).Item("batch_no").ToString()
                            Dim prod_unit As String = obj.dt.Rows(0).Item("unit").ToString()
                            Dim purchase_cost As Decimal = Val(obj.dt.Rows(0).Item("cost").ToString())
                            Dim sale_price As Decimal = Val(obj.dt.Rows(0).Item("sale_price").ToString())
                            Dim wholesale_price As Decimal = Val(obj.dt.Rows(0).Item("wholesale_price").ToString())
                            Dim prod_disc As Decimal = Val(obj.dt.Rows(0).Item("discount").ToString())
                            Dim disc_type As String = obj.dt.Rows(0).Item("disc_type").ToString()
                            Dim tax_status As String = obj.dt.Rows(0).Item("tax_status").ToString()
                            Dim vat_cgst_rate As Decimal = Val(obj.dt.Rows(0).Item("vat_cgst_rate").ToString())
                            Dim sgst_rate As Decimal = Val(obj.dt.Rows(0).Item("sgst_rate").ToString())
                            Dim igst_rate As Decimal = Val(obj.dt.Rows(0).Item("igst_rate").ToString())
                            Dim cess_rate As Decimal = Val(obj.dt.Rows(0).Item("cess_rate").ToString())
                            Dim product_status As String = obj.dt.Rows(0).Item("status").ToString()
                            Dim pro_warehouse As String = obj.dt.Rows(0).Item("warehouse").ToString()
                            Dim category As String = obj.dt.Rows(0).Item("category_en").ToString()
                            Dim category_ar As String = obj.dt.Rows(0).Item("category_ar").ToString()
                            Dim item_id As String = obj.dt.Rows(0).Item("itemId").ToString()
                            Dim size_name As String = obj.dt.Rows(0).Item("size").ToString()
                            Dim color_name As String = obj.dt.Rows(0).Item("color").ToString()
                            Dim pro_id As String = obj.dt.Rows(0).Item("ProductId").ToString()


                            ' With language AR the Arabic name goes to product_name and the
                            ' English one to product_name_2, otherwise the reverse; only
                            ' product_name is written to the row.
                            If language = "AR" Then

                                product_name = prod_uct_name_ar
                                product_name_2 = prod_uct_name
                            Else


                                product_name = prod_uct_name
                                product_name_2 = prod_uct_name_ar
                            End If
                            ' itemId, Description and productId are written first; the Unit branch
                            ' later relies on productId to find the product's other units.
                            editedRow.Cells("itemId").Value = item_id
                            editedRow.Cells("Description").Value = product_name
                            editedRow.Cells("productId").Value = pro_id

                            ' The Unit cell is refilled only when it is a combo box cell; its list
                            ' becomes the distinct non-empty units of every row sharing this
                            ' ProductId.
                            Dim unitCell1 = TryCast(editedRow.Cells("Unit"), DataGridViewComboBoxCell)
                            If unitCell1 IsNot Nothing Then
                                ' Items are cleared first so units of a previously scanned product
                                ' don't remain in the list.
                                unitCell1.Items.Clear()
                                Dim obj2 = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection(), CType(New Class1(), Object))
                                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                    obj2.gettable("SELECT [unit] FROM [product_master_quick_search] where ProductId= '" & pro_id.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                                Else
                                    obj2.gettable("SELECT unit FROM product_master_quick_search WHERE ProductId = '" & pro_id.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                End If

                                For Each row As DataRow In obj2.dt.Rows()
                                    Dim unitValue As String = row("unit").ToString()
                                    If Not String.IsNullOrEmpty(unitValue) AndAlso Not unitCell1.Items.Contains(unitValue) Then
                                        unitCell1.Items.Add(unitValue)
                                    End If
                                Next

                                ' The product's own unit is added if absent before it is set as
                                ' the Value, so the cell's value is always one of its items.
                                If Not String.IsNullOrEmpty(prod_unit) AndAlso Not unitCell1.Items.Contains(prod_unit) Then
                                    unitCell1.Items.Add(prod_unit)
                                End If
                                unitCell1.Value = prod_unit
                            End If

                            ' Same price rule as the Unit branch: purchase cost for listed
                            ' vouchers, then wholesale or sale price by the radio button.
                            Dim selected_Unit_Price As Decimal = 0
                            If Class_sharedData.parentVouchers_for_purchase_Price.Contains(Parent_Voucher) Then
                                selected_Unit_Price = purchase_cost
                            Else
                                If wholesale_rad.Checked Then

                                    selected_Unit_Price = wholesale_price
                                Else
                                    selected_Unit_Price = sale_price
                                End If
                            End If

                            ' Tax status 2 or 3 clears all four percentages, so the row is taxed
                            ' at zero; any other status keeps the product's rates.
                            If tax_status = "2" OrElse tax_status = "3" Then
                                vat_cgst_Percentage = 0.0
                                sgst_Percentage = 0.0
                                igst_Percentage = 0.0
                                cess_Percentage = 0.0

                            Else
                                vat_cgst_Percentage = If(IsDBNull(vat_cgst_rate), 0D, vat_cgst_rate)
                                sgst_Percentage = If(IsDBNull(sgst_rate), 0D, sgst_rate)
                                igst_Percentage = If(IsDBNull(igst_rate), 0D, igst_rate)
                                cess_Percentage = If(IsDBNull(cess_rate), 0D, cess_rate)

                            End If


                            ' The rates go to the row cells, where the shared recalculation and
                            ' later folds read them.
                            editedRow.Cells("vat_cgst_rate").Value = vat_cgst_Percentage
                            editedRow.Cells("sgst_rate").Value = sgst_Percentage
                            editedRow.Cells("igstrate").Value = igst_Percentage
                            editedRow.Cells("cessRate").Value = cess_Percentage
                            ' The tax-inclusive price adds all four tax rates. With a
                            ' price of 50 and a combined rate of 10, the price is 55.
                            Dim totalUnitPriceWithTax As Decimal = Val(selected_Unit_Price) + Val(selected_Unit_Price) * (Val(vat_cgst_Percentage) + Val(sgst_Percentage) + Val(igst_Percentage) + Val(cess_Percentage)) / 100

                            If inclusiveTaxPrice_checkbox.Checked Then
                                ' The inclusive price passes through Format with DecimalPoint and
                                ' back to Decimal, so it is rounded to that pattern before
                                ' reaching the cell.
                                selected_Unit_Price = Format(Val(totalUnitPriceWithTax), DecimalPoint)
                            Else
                                selected_Unit_Price = selected_Unit_Price

                            End If
                            ' Price is written after the rates, so the shared recalculation sees
                            ' both.
                            editedRow.Cells("Price").Value = selected_Unit_Price

                            If disc_type = System.DBNull.Value.ToString() Then
                                editedRow.Cells("disctype").Value = "Fixed"
                            Else
                                editedRow.Cells("disctype").Value = disc_type
                            End If
                            ' item_discount keeps the fetched discount for the fold loop below,
                            ' where a fixed discount is added to the absorbing row.
                            Dim item_discount As Decimal = prod_disc
                            editedRow.Cells("Discount").Value = prod_disc
                            ' quantity is 1 unless a scale code was decoded or the scale price
                            ' path left an earlier value.
                            editedRow.Cells("Qty").Value = quantity
                            ' batch_no1 is a form field holding the trimmed batch number for the
                            ' steps that follow.
                            batch_no1 = Trim(sub_batchno)
                            ' sl is the grid's row count minus one: with five rows, the edited row
                            ' gets 4.
                            Dim newRowIndex = DataGridView1.Rows.Count() - 1
                            editedRow.Cells("sl").Value = newRowIndex
                            ' Batch mode fills expiry and batch number and calls temp_data;
                            ' otherwise both cells are cleared and focus is moved on.
                            If expire_check = "1" And Parent_Voucher = "Sales Invoice" Then
                                If Multi_barcode1 = "1" Then
                                    editedRow.Cells("Expiry_Date").Value = ""
                                    editedRow.Cells("Batch_No").Value = ""

                                Else
                                    ' An expiry is shown only when both a batch number and an
                                    ' expiry text are present; otherwise it is blank.
                                    If Not batch_no1 = "" AndAlso Not String.IsNullOrWhiteSpace(exp_date) Then
                                        Dim rawExpiryDate As String = exp_date.Trim()
                                        ' The exact formats are tried first in invariant culture,
                                        ' so a date stored in any of these shapes is read the same
                                        ' on every machine.
                                        Dim exactFormats() As String = {"dd/MM/yyyy", "yyyy-MM-dd", "dd/MM/yyyy", "dd-MM-yyyy", "yyyy/MM/dd", "d/M/yyyy"}
                                        Dim parsedExpiryDate As DateTime
                                        If DateTime.TryParseExact(rawExpiryDate, exactFormats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, parsedExpiryDate) Then
                                            expiry = ClassFormControls.FormatDate(parsedExpiryDate)
                                        ElseIf DateTime.TryParse(rawExpiryDate, ClassFormControls.DefaultCulture, System.Globalization.DateTimeStyles.None, parsedExpiryDate) OrElse DateTime.TryParse(rawExpiryDate, parsedExpiryDate) Then
                                            expiry = ClassFormControls.FormatDate(parsedExpiryDate)
                                        Else
                                            ' Text that no attempt can parse is shown as it came
                                            ' from the database.
                                            expiry = rawExpiryDate
                                        End If
                                    Else
                                        expiry = "" ' if batch_no is null or exp_date is null
                                    End If

                                    editedRow.Cells("Expiry_Date").Value = expiry
                                    editedRow.Cells("Batch_No").Value = batch_no1

                                End If


                                ' temp_data is called only on the batch path, after Expiry_Date
                                ' and Batch_No are set.
                                temp_data()


                            Else
                                editedRow.Cells("Expiry_Date").Value = ""
                                editedRow.Cells("Batch_No").Value = ""
                                ' Focus moves only when searching isn't done in the grid itself.
                                If Not productSearchBy = "Grid" Then
                                    ' With enter_key_move set to Tab, focus moves right to the
                                    ' next cell; otherwise down to the next row.
                                    If enter_key_move = "Tab" Then
                                        SendKeys.Send("{right}")
                                    Else
                                        SendKeys.Send("{down}")
                                    End If

                                End If
                            End If


                            ' warehouse is set after the branch, so both the batch and non-batch
                            ' paths get it.
                            editedRow.Cells("warehouse").Value = pro_warehouse


                            ' A second fold runs after the row is filled, now adding the scanned
                            ' quantity rather than 1, because the new row may repeat a barcode
                            ' already on the voucher.
                            For a As Integer = DataGridView1.Rows.Count() - 1 To 0 Step -1
                                For b As Integer = DataGridView1.Rows.Count() - 1 To a + 1 Step -1
                                    Dim barcodeA = If(DataGridView1.Rows(a).Cells("Barcode").Value IsNot Nothing, DataGridView1.Rows(a).Cells("Barcode").Value.ToString(), "")
                                    Dim barcodeB = If(DataGridView1.Rows(b).Cells("Barcode").Value IsNot Nothing, DataGridView1.Rows(b).Cells("Barcode").Value.ToString(), "")
                                    If barcodeA = barcodeB Then
                                        ' For Sales Invoice, Debit Note and Damage with stock
                                        ' kept, the fold is allowed only if Balancestock_func
                                        ' accepts the combined quantity.
                                        If stock_keeping = "Yes" AndAlso (Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note" OrElse Parent_Voucher = "Damage") Then
                                            Dim is_allowed = False
                                            Dim cur_row_pro_id = If(DataGridView1.Rows(a).Cells("itemId").Value IsNot Nothing, DataGridView1.Rows(a).Cells("itemId").Value.ToString(), "")

                                            ' stockBarcode is a form field set before the call;
                                            ' the same value is also passed as the first argument.
                                            stockBarcode = barcodeA

                                            ' The check is for the total after folding: row a
                                            ' holding 2.00 plus a quantity of 1 asks for 3.
                                            is_allowed = Balancestock_func(stockBarcode, Val(DataGridView1.Rows(a).Cells("Qty").Value) + Val(quantity), cur_row_pro_id)
                                            If is_allowed Then
                                                DataGridView1.Rows(a).Cells("Qty").Value = Format((Val(DataGridView1.Rows(a).Cells("Qty").Value) + Val(quantity)), "0.00")
                                                calc = Val(DataGridView1.Rows(a).Cells("Qty").Value) * Val(DataGridView1.Rows(a).Cells("Price").Value)

                                                ' Row a's own type decides, so its stored percentage is never taken as an amount.
                                                If DataGridView1.Rows(a).Cells("disctype").Value IsNot Nothing AndAlso DataGridView1.Rows(a).Cells("disctype").Value.ToString() = "%" Then
                                                    ' A percentage stays as it is and applies to the
                                                    ' larger gross: 3 units at 10 with 10 % give 30 and
                                                    ' a discount of 3.
                                                    item_disc = (calc * Val(DataGridView1.Rows(a).Cells("Discount").Value) / 100)
                                                Else
                                                    ' A fixed discount grows with the fold: row a's 5
                                                    ' plus the fetched discount of 5 gives 10, so a
                                                    ' repeated item keeps its discount per scan.
                                                    DataGridView1.Rows(a).Cells("Discount").Value = DataGridView1.Rows(a).Cells("Discount").Value + Val(item_discount)
                                                    item_disc = Val(DataGridView1.Rows(a).Cells("Discount").Value)
                                                End If

                                                calc = calc - item_disc
                                                DataGridView1.Rows(a).Cells("Amount").Value = Format(Val(calc), DecimalPoint)

                                                Dim vat_pct As Decimal
                                                Dim sgst_pct As Decimal
                                                Dim igst_pct As Decimal
                                                Dim cess_pct As Decimal
                                                Dim vat_perunit As Decimal
                                                Dim sgst_perunit As Decimal
                                                Dim igst_perunit As Decimal
                                                Dim cess_perunit As Decimal

                                                vat_pct = Val(DataGridView1.Rows(a).Cells("vat_cgst_rate").Value)
                                                sgst_pct = Val(DataGridView1.Rows(a).Cells("sgst_rate").Value)
                                                igst_pct = Val(DataGridView1.Rows(a).Cells("igstrate").Value)
                                                cess_pct = Val(DataGridView1.Rows(a).Cells("cessRate").Value)

                                                Dim totalTaxRate As Decimal = vat_pct + sgst_pct + igst_pct + cess_pct
                                                vat_perunit = 0
                                                sgst_perunit = 0
                                                igst_perunit = 0
                                                cess_perunit = 0
                                                inclusiveQtyTotal = 0

                                                If inclusiveTaxPrice_checkbox.Checked Then
                                                    If totalTaxRate > 0 Then
                                                        vat_perunit = (Val(calc) * vat_pct) / (100 + totalTaxRate)
                                                        sgst_perunit = (Val(calc) * sgst_pct) / (100 + totalTaxRate)
                                                        igst_perunit = (Val(calc) * igst_pct) / (100 + totalTaxRate)
                                                        cess_perunit = (Val(calc) * cess_pct) / (100 + totalTaxRate)
                                                    End If
                                                    inclusiveQtyTotal = Val(calc)
                                                Else
                                                    vat_perunit = (Val(calc) * vat_pct) / 100
                                                    sgst_perunit = (Val(calc) * sgst_pct) / 100
                                                    igst_perunit = (Val(calc) * igst_pct) / 100
                                                    cess_perunit = (Val(calc) * cess_pct) / 100
                                                    inclusiveQtyTotal = Val(calc) + vat_perunit + sgst_perunit + igst_perunit + cess_perunit
                                                End If

                                                vat = vat_perunit

                                                DataGridView1.Rows(a).Cells("vat_cgst_amount").Value = Format(vat_perunit, DecimalPoint)
                                                DataGridView1.Rows(a).Cells("sgstAmt").Value = Format(sgst_perunit, DecimalPoint)
                                                DataGridView1.Rows(a).Cells("IgstAmt").Value = Format(igst_perunit, DecimalPoint)
                                                DataGridView1.Rows(a).Cells("cessAmt").Value = Format(cess_perunit, DecimalPoint)
                                                DataGridView1.Rows(a).Cells("Item_total").Value = Format(inclusiveQtyTotal, DecimalPoint)
                                                ' The edited row's quantity is zeroed because row a
                                                ' now carries it.
                                                editedRow.Cells("Qty").Value = "0"

                                                If productSearchBy <> "Grid" Then
                                                    SendKeys.Send("{down}")
                                                End If
                                            Else
                                                ' When stock is short the current row is painted red
                                                ' and a message shown; nothing is added to row a,
                                                ' but the lower row is still removed below.
                                                If language = "AR" Then
                                                    DataGridView1.CurrentRow.DefaultCellStyle.BackColor = Color.Red
                                                    MessageBox.Show("الكمية تجاوزت !!")
                                                Else
                                                    DataGridView1.CurrentRow.DefaultCellStyle.BackColor = Color.Red
                                                    MsgBox("Stock Not Available", MsgBoxStyle.Critical, "Error MsgBox")
                                                End If

                                                If productSearchBy <> "Grid" Then
                                                    SendKeys.Send("{down}")
                                                End If

                                            End If
                                        Else
                                            ' Without stock keeping, or on other vouchers, the
                                            ' fold always happens.
                                            DataGridView1.Rows(a).Cells("Qty").Value = Format((Val(DataGridView1.Rows(a).Cells("Qty").Value) + Val(quantity)), "0.00")
                                            calc = Val(DataGridView1.Rows(a).Cells("Qty").Value) * Val(DataGridView1.Rows(a).Cells("Price").Value)

                                            ' Row a's own type decides, so its stored percentage is never taken as an amount.
                                            If DataGridView1.Rows(a).Cells("disctype").Value IsNot Nothing AndAlso DataGridView1.Rows(a).Cells("disctype").Value.ToString() = "%" Then
                                                item_disc = (calc * Val(DataGridView1.Rows(a).Cells("Discount").Value) / 100)
                                            Else
                                                ' prod_disc is the same fetched discount as
                                                ' item_discount, so the fixed-discount rule matches
                                                ' the stock-checked path.
                                                DataGridView1.Rows(a).Cells("Discount").Value = DataGridView1.Rows(a).Cells("Discount").Value + Val(prod_disc)
                                                item_disc = DataGridView1.Rows(a).Cells("Discount").Value
                                            End If

                                            calc = calc - item_disc
                                            DataGridView1.Rows(a).Cells("Amount").Value = Format(Val(calc), DecimalPoint)

                                            Dim vat_pct As Decimal
                                            Dim sgst_pct As Decimal
                                            Dim igst_pct As Decimal
                                            Dim cess_pct As Decimal
                                            Dim vat_perunit As Decimal
                                            Dim sgst_perunit As Decimal
                                            Dim igst_perunit As Decimal
                                            Dim cess_perunit As Decimal

                                            vat_pct = Val(DataGridView1.Rows(a).Cells("vat_cgst_rate").Value)
                                            sgst_pct = Val(DataGridView1.Rows(a).Cells("sgst_rate").Value)
                                            igst_pct = Val(DataGridView1.Rows(a).Cells("igstrate").Value)
                                            cess_pct = Val(DataGridView1.Rows(a).Cells("cessRate").Value)

                                            Dim totalTaxRate As Decimal = vat_pct + sgst_pct + igst_pct + cess_pct
                                            vat_perunit = 0
                                            sgst_perunit = 0
                                            igst_perunit = 0
                                            cess_perunit = 0
                                            inclusiveQtyTotal = 0

                                            If inclusiveTaxPrice_checkbox.Checked Then
                                                If totalTaxRate > 0 Then
                                                    vat_perunit = (Val(calc) * vat_pct) / (100 + totalTaxRate)
                                                    sgst_perunit = (Val(calc) * sgst_pct) / (100 + totalTaxRate)
                                                    igst_perunit = (Val(calc) * igst_pct) / (100 + totalTaxRate)
                                                    cess_perunit = (Val(calc) * cess_pct) / (100 + totalTaxRate)
                                                End If
                                                inclusiveQtyTotal = Val(calc)
                                            Else
                                                vat_perunit = (Val(calc) * vat_pct) / 100
                                                sgst_perunit = (Val(calc) * sgst_pct) / 100
                                                igst_perunit = (Val(calc) * igst_pct) / 100
                                                cess_perunit = (Val(calc) * cess_pct) / 100
                                                inclusiveQtyTotal = Val(calc) + vat_perunit + sgst_perunit + igst_perunit + cess_perunit
                                            End If

                                            vat = vat_perunit

                                            DataGridView1.Rows(a).Cells("vat_cgst_amount").Value = Format(vat_perunit, DecimalPoint)
                                            DataGridView1.Rows(a).Cells("sgstAmt").Value = Format(sgst_perunit, DecimalPoint)
                                            DataGridView1.Rows(a).Cells("IgstAmt").Value = Format(igst_perunit, DecimalPoint)
                                            DataGridView1.Rows(a).Cells("cessAmt").Value = Format(cess_perunit, DecimalPoint)
                                            DataGridView1.Rows(a).Cells("Item_total").Value = Format(inclusiveQtyTotal, DecimalPoint)
                                            editedRow.Cells("Qty").Value = "0"

                                            If productSearchBy <> "Grid" Then
                                                SendKeys.Send("{down}")
                                            End If

                                        End If


                                        ' This removal runs after both the folded and the refused
                                        ' case, once per match.
                                        Dim barcodeRet = If(editedRow.Cells("Barcode").Value IsNot Nothing, editedRow.Cells("Barcode").Value.ToString(), "")

                                        If barcodeRet <> "" Then
                                            DataGridView1.Rows.RemoveAt(b)
                                        End If

                                        CheckMinQtyAlert(barcodeA, "")

                                        ' Marks that a fold happened so the outer loop and the
                                        ' handler both stop.
                                        focusQtyTotal = 1
                                        Exit For
                                    End If
                                Next
                                If focusQtyTotal = 1 Then
                                    Exit For
                                End If
                            Next

                            If focusQtyTotal = 1 Then
                                ' A fold ends the handler after refreshing totals, skipping the
                                ' shared recalculation and the final stock check.
                                netamount()
                                grid_focus()
                                Exit Sub
                            End If
                        Else

                            ' No product found: a beep and a message, the row is removed, and
                            ' item_availibilty is set to false before returning.
                            ClassFormLoad.PlayBeepSound()
                            If language = "AR" Then
                                MessageBox.Show("هذا البند غير متوفر..!!")
                            Else
                                MessageBox.Show("This Item Not Available..!!")
                            End If

                            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                            If productSearchBy <> "Grid" Then
                                SendKeys.Send("{down}")
                            Else
                                ' grid_focus takes the place of the keystroke when searching
                                ' happens in the grid.
                                grid_focus()
                            End If
                            item_availibilty = "false"
                            Exit Sub
                        End If

                    End If


                ElseIf column_index = 3 Then

                    ' Column 3 only sends a Home keystroke before the shared recalculation.
                    SendKeys.Send("{HOME}")
                ElseIf column_index = 5 Then
                    Dim qty_barcode As String
                    qty_barcode = If(editedRow.Cells("Barcode").Value IsNot Nothing, editedRow.Cells("Barcode").Value.ToString(), "")
                    ' An edit in column 5 on a row with no barcode removes the row.
                    If qty_barcode = "" Then
                        DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                    Else
                        ' An emptied cell defaults to 1.
                        If DataGridView1.CurrentCell.Value Is Nothing OrElse DataGridView1.CurrentCell.Value.ToString() = "" Then
                            DataGridView1.CurrentCell.Value = 1
                        End If
                        ' In batch mode, non-service items with a value in column 3 are checked
                        ' against the quantity in stock_counttxt.
                        If Val(expire_check) = 1 And Parent_Voucher = "Sales Invoice" Then
                            Dim cur_barcode As String = If(DataGridView1.CurrentRow.Cells("Barcode").Value IsNot Nothing, DataGridView1.CurrentRow.Cells("Barcode").Value.ToString(), "")
                            Dim cur_item_id As String = If(DataGridView1.CurrentRow.Cells("itemId").Value IsNot Nothing, DataGridView1.CurrentRow.Cells("itemId").Value.ToString(), "")
                            If Not IsServiceItem(cur_barcode, cur_item_id) Then
                                If DataGridView1.CurrentRow.Cells(3).Value IsNot Nothing AndAlso DataGridView1.CurrentRow.Cells(3).Value.ToString() <> "" Then
                                    ' Enough stock turns an earlier red mark into LightBlue; too
                                    ' little shows Out Of stock, sends Up and marks the row red.
                                    ' The entered value is kept either way.
                                    If Val(stock_counttxt.Text) >= Val(DataGridView1.CurrentRow.Cells(5).Value) Then
                                        If DataGridView1.CurrentRow.DefaultCellStyle.BackColor = Color.Red Then
                                            DataGridView1.CurrentRow.DefaultCellStyle.BackColor = Color.LightBlue
                                        End If
                                    Else
                                        MessageBox.Show("Out Of stock")
                                        SendKeys.Send("{up}")
                                        DataGridView1.CurrentRow.DefaultCellStyle.BackColor = Color.Red
                                    End If
                                End If
                            End If
                        End If
                    End If

                ElseIf column_index = 6 Then
                    Dim rowBarcode As String
                    rowBarcode = If(editedRow.Cells("Barcode").Value IsNot Nothing, editedRow.Cells("Barcode").Value.ToString(), "")
                    If rowBarcode = "" Then
                        DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                    Else
                        ' min_sell_price runs only when min_sell_price_alert is 1, before the
                        ' empty-value default.
                        If min_sell_price_alert = "1" Then
                            Call min_sell_price()
                        End If
                        If DataGridView1.CurrentCell.Value Is Nothing OrElse DataGridView1.CurrentCell.Value.ToString() = "" Then
                            ' An emptied cell defaults to 0.
                            DataGridView1.CurrentCell.Value = 0
                        End If
                    End If

                ElseIf column_index = 8 Then
                    Dim rowBarcode As String
                    rowBarcode = If(editedRow.Cells("Barcode").Value IsNot Nothing, editedRow.Cells("Barcode").Value.ToString(), "")
                    ' Column 8 follows the same rule as column 6, without the minimum-price call.
                    If rowBarcode = "" Then
                        DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                    Else
                        If DataGridView1.CurrentCell.Value Is Nothing OrElse DataGridView1.CurrentCell.Value.ToString() = "" Then
                            DataGridView1.CurrentCell.Value = 0
                        End If
                    End If

                End If


                ' From here every branch that didn't return shares one recalculation of the edited
                ' row.
                IsFocusChange = False
                If DataGridView1.Columns(e.ColumnIndex).Name = "Item_total" Then
                    IsFocusChange = True
                End If
                Dim row_vat_rate As Decimal
                Dim row_sgst_rate As Decimal
                Dim row_igst_rate As Decimal
                Dim row_cess_rate As Decimal
                Dim row_vat_amt As Decimal
                Dim row_sgst_amt As Decimal
                Dim row_igst_amt As Decimal
                Dim row_cess_amt As Decimal
                ' Rates come from the row cells, where the Unit and barcode branches wrote them.
                row_vat_rate = Val(editedRow.Cells("vat_cgst_rate").Value)
                row_sgst_rate = Val(editedRow.Cells("sgst_rate").Value)
                row_igst_rate = Val(editedRow.Cells("igstrate").Value)
                row_cess_rate = Val(editedRow.Cells("cessRate").Value)
                Dim row_tax_rate As Decimal = row_vat_rate + row_sgst_rate + row_igst_rate + row_cess_rate
                ' Shares start at zero, so an inclusive row with no tax keeps them at zero.
                row_vat_amt = 0
                row_sgst_amt = 0
                row_igst_amt = 0
                row_cess_amt = 0
                inclusiveQtyTotal = 0
                ' Editing Item_total runs the calculation backwards: the typed total is taken
                ' as fixed, and the net amount lineAmount and the unit Price are derived from it. The
                ' forward path in the Else branch derives the total from Qty and Price
                ' instead.
                If IsFocusChange = True Then
                    ' An empty Item_total reads as 0.
                    inclusiveQtyTotal = Val((If(editedRow.Cells("Item_total").Value, "")).ToString())
                    If inclusiveTaxPrice_checkbox.Checked Then
                        ' Inclusive prices take the typed total as the net amount, since the tax
                        ' is already inside it.
                        lineAmount = inclusiveQtyTotal
                    Else
                        ' Without tax-inclusive prices, the tax is stripped out of the typed
                        ' total. With a combined rate of 15, a total of 115 gives lineAmount = 115 *
                        ' 100 / 115 = 100.
                        lineAmount = (inclusiveQtyTotal * 100) / (100 + row_tax_rate)

                    End If

                    ' A missing Qty reads as 0, which the division below guards against.
                    Dim unitQty As Decimal = Val((If(editedRow.Cells("Qty").Value, "0")).ToString())
                    Dim unitTotal As Decimal = 0

                    ' The discount counts as a percentage only when disctype is set, not DBNull,
                    ' and equal to %; anything else is a fixed amount.
                    If editedRow.Cells("disctype").Value IsNot Nothing AndAlso
                           Not IsDBNull(editedRow.Cells("disctype").Value) AndAlso
                           editedRow.Cells("disctype").Value.ToString() = "%" Then

                        Dim discountPercent As Decimal = Val((If(editedRow.Cells("Discount").Value, "")).ToString())
                        If discountPercent < 100 Then
                            ' A percentage discount is undone by dividing by the remaining
                            ' fraction. With lineAmount = 90 and a discount of 10, calc = 90 / 0.9 =
                            ' 100. At 100 or above the divisor would be zero or negative, so lineAmount
                            ' is kept as the gross amount.
                            calc = lineAmount / ((1 - (discountPercent / 100)))
                        Else
                            calc = lineAmount
                        End If

                    Else
                        ' A fixed discount is added back: lineAmount 95 with a discount of 5 gives
                        ' a gross of 100, and with Qty 4 the price becomes 25.
                        calc = lineAmount + Val((If(editedRow.Cells("Discount").Value, "")).ToString())
                    End If


                    ' With Qty 0 the whole gross becomes the price instead of dividing by zero.
                    If Not (unitQty = 0) Then
                        unitTotal = (calc) / unitQty
                    Else
                        unitTotal = calc
                    End If


                    ' Price is formatted with an empty pattern rather than DecimalPoint, so it
                    ' isn't rounded to that pattern.
                    editedRow.Cells("Price").Value = Format(Val(unitTotal), "")
                    editedRow.Cells("Amount").Value = Format(Val(lineAmount), DecimalPoint)
                Else
                    ' Forward path: Qty 3 at Price 20 with a 10 % discount gives calc 60,
                    ' item_disc 6 and lineAmount 54; a fixed discount of 6 gives the same result.
                    calc = Val((If(editedRow.Cells("Qty").Value, "")).ToString()) * Val((If(editedRow.Cells("Price").Value, "")).ToString())
                    If editedRow.Cells("disctype").Value IsNot Nothing AndAlso
                       Not IsDBNull(editedRow.Cells("disctype").Value) AndAlso
                       editedRow.Cells("disctype").Value.ToString() = "%" Then
                        item_disc = (calc * Val((If(editedRow.Cells("Discount").Value, "")).ToString()) / 100)
                    Else

                        item_disc = Val((If(editedRow.Cells("Discount").Value, "")).ToString())
                    End If
                    lineAmount = calc - item_disc
                    editedRow.Cells("Amount").Value = Format(Val(lineAmount), DecimalPoint)
                End If

                ' An inclusive amount already contains the tax, so each share is taken out of
                ' it. With lineAmount = 115, vat 10 and sgst 5, vat = 115 * 10 / 115 = 10 and sgst = 5.
                ' Exclusive amounts add tax on top: lineAmount = 100 with vat 10 gives 10, and
                ' Item_total is 110.
                If inclusiveTaxPrice_checkbox.Checked Then
                    If row_tax_rate > 0 Then
                        row_vat_amt = (lineAmount * row_vat_rate) / (100 + row_tax_rate)
                        row_sgst_amt = (lineAmount * row_sgst_rate) / (100 + row_tax_rate)
                        row_igst_amt = (lineAmount * row_igst_rate) / (100 + row_tax_rate)
                        row_cess_amt = (lineAmount * row_cess_rate) / (100 + row_tax_rate)
                    End If
                    ' On the backward path Item_total keeps the typed value; only the forward path
                    ' sets it from lineAmount.
                    If IsFocusChange = False Then
                        inclusiveQtyTotal = lineAmount

                    End If
                Else
                    row_vat_amt = (lineAmount * row_vat_rate) / 100
                    row_sgst_amt = (lineAmount * row_sgst_rate) / 100
                    row_igst_amt = (lineAmount * row_igst_rate) / 100
                    row_cess_amt = (lineAmount * row_cess_rate) / 100
                    ' Exclusive backward example: a typed 115 at a combined 15 has become
                    ' lineAmount 100, so the shares total 15 and Item_total stays 115.
                    If IsFocusChange = False Then
                        inclusiveQtyTotal = lineAmount + row_vat_amt + row_sgst_amt + row_igst_amt + row_cess_amt
                    End If
                End If

                ' A Sales Invoice with min_sell_price_alert 1 checks the row against
                ' GetMinSalePriceForItem; a floor of 0 or less turns the check off.
                If Parent_Voucher = "Sales Invoice" AndAlso min_sell_price_alert = "1" Then
                    Dim ssbarcode As String = If(editedRow.Cells("Barcode").Value IsNot Nothing, editedRow.Cells("Barcode").Value.ToString(), "")
                    Dim curItemId As String = If(editedRow.Cells("itemId").Value IsNot Nothing, editedRow.Cells("itemId").Value.ToString(), "")
                    Dim minSalePrice As Decimal = GetMinSalePriceForItem(curItemId, ssbarcode)
                    If minSalePrice > 0 Then
                        ' Tax-inclusive floor: scale by (1 + taxRate/100) when inclusiveTaxPrice is on
                        Dim minSalePriceComparable As Decimal = minSalePrice
                        If inclusiveTaxPrice_checkbox.Checked Then
                            minSalePriceComparable = minSalePrice * (1 + (row_tax_rate / 100))
                        End If
                        ' Rounded to cents: a floor of 9.99 with 5 % tax is 10.4895 and becomes
                        ' 10.49.
                        minSalePriceComparable = Math.Round(minSalePriceComparable, 2)

                        Dim rowUnitPrice As Decimal = Val((If(editedRow.Cells("Price").Value, "0")).ToString())
                        Dim rowDiscountType As String = If(editedRow.Cells("disctype").Value IsNot Nothing, editedRow.Cells("disctype").Value.ToString(), "")
                        Dim rowDiscount As Decimal = Val((If(editedRow.Cells("Discount").Value, "0")).ToString())

                        ' Qty defaults to 1 when missing, and anything at or below zero counts as
                        ' 1 so a fixed discount can be spread per unit.
                        Dim rowQty As Decimal = Val((If(editedRow.Cells("Qty").Value, "1")).ToString())
                        If rowQty <= 0 Then rowQty = 1

                        ' The check compares both the listed price and the price after discount
                        ' with the floor.
                        Dim effectiveUnitPrice As Decimal = rowUnitPrice
                        If rowDiscountType = "%" Then
                            effectiveUnitPrice = rowUnitPrice * (1 - (rowDiscount / 100))
                        Else
                            ' A fixed discount is spread per unit: Price 12, discount 6 and Qty 3
                            ' give 10.
                            effectiveUnitPrice = rowUnitPrice - (rowDiscount / rowQty)
                        End If
                        effectiveUnitPrice = Math.Round(effectiveUnitPrice, 2)

                        ' The 0.009 allowance lets prices short by less than a cent pass: against
                        ' a floor of 11, 10.995 passes and 10.99 doesn't.
                        If rowUnitPrice < minSalePriceComparable - 0.009 OrElse effectiveUnitPrice < minSalePriceComparable - 0.009 Then
                            Dim itemDescription As String = If(editedRow.Cells("Description").Value IsNot Nothing, editedRow.Cells("Description").Value.ToString(), ssbarcode)

                            If language = "AR" Then
                                MessageBox.Show("لا يمكن البيع بأقل من سعر البيع المحدد (" & Format(minSalePriceComparable, "0.00") & ")..!!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Else
                                MessageBox.Show("Cannot sell below the minimum sale price (" & Format(minSalePriceComparable, "0.00") & ")..!!", "Validation Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If

                            ' On a breach the price is raised to the floor, in the same tax basis
                            ' the check used.
                            editedRow.Cells("Price").Value = Format(minSalePriceComparable, DecimalPoint)

                            ' Any positive percentage discount is cleared.
                            If rowDiscountType = "%" AndAlso rowDiscount > 0 Then
                                editedRow.Cells("Discount").Value = 0
                            End If

                            ' A fixed discount is cleared when it pushed the per-unit price below
                            ' the floor.
                            If rowDiscountType <> "%" AndAlso effectiveUnitPrice < minSalePriceComparable Then
                                editedRow.Cells("Discount").Value = 0
                            End If

                            ' The line is rebuilt from Qty times the floor: 2 units at 11 give 22,
                            ' less whatever discount survived.
                            Dim adjustedGross As Decimal = rowQty * minSalePriceComparable

                            Dim netDisc As Decimal = 0
                            If editedRow.Cells("disctype").Value IsNot Nothing AndAlso editedRow.Cells("disctype").Value.ToString() = "%" Then
                                ' A positive percentage was already cleared above, so with one the
                                ' discount here is zero.
                                netDisc = adjustedGross * Val((If(editedRow.Cells("Discount").Value, "0")).ToString()) / 100
                            Else
                                netDisc = Val((If(editedRow.Cells("Discount").Value, "0")).ToString())
                            End If

                            lineAmount = adjustedGross - netDisc
                            editedRow.Cells("Amount").Value = Format(Val(lineAmount), DecimalPoint)

                            If inclusiveTaxPrice_checkbox.Checked Then
                                If row_tax_rate > 0 Then
                                    row_vat_amt = (lineAmount * row_vat_rate) / (100 + row_tax_rate)
                                    row_sgst_amt = (lineAmount * row_sgst_rate) / (100 + row_tax_rate)
                                    row_igst_amt = (lineAmount * row_igst_rate) / (100 + row_tax_rate)
                                    row_cess_amt = (lineAmount * row_cess_rate) / (100 + row_tax_rate)
                                End If
                                ' This overwrites Item_total even on the backward path, so a typed
                                ' total below the floor is replaced.
                                inclusiveQtyTotal = lineAmount
                            Else
                                row_vat_amt = (lineAmount * row_vat_rate) / 100
                                row_sgst_amt = (lineAmount * row_sgst_rate) / 100
                                row_igst_amt = (lineAmount * row_igst_rate) / 100
                                row_cess_amt = (lineAmount * row_cess_rate) / 100
                                inclusiveQtyTotal = lineAmount + row_vat_amt + row_sgst_amt + row_igst_amt + row_cess_amt
                            End If
                        End If

                    End If
                End If
                ' Tax amounts and Item_total are written last, from whichever path ran.
                editedRow.Cells("vat_cgst_amount").Value = Format(Val(row_vat_amt), DecimalPoint)
                editedRow.Cells("sgstAmt").Value = Format(Val(row_sgst_amt), DecimalPoint)
                editedRow.Cells("IgstAmt").Value = Format(Val(row_igst_amt), DecimalPoint)
                editedRow.Cells("cessAmt").Value = Format(Val(row_cess_amt), DecimalPoint)
                editedRow.Cells("Item_total").Value = Format(inclusiveQtyTotal, DecimalPoint)


                ' additionalItemdetail receives barcode_number, which this handler sets only on
                ' the non-batch lookup path; on other paths it holds its earlier value.
                additionalItemdetail(barcode_number)
                ' For Sales Invoice, Debit Note and Damage with stock kept, the recalculated
                ' quantity is checked against stock before focus moves.
                If stock_keeping = "Yes" AndAlso (Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note" OrElse Parent_Voucher = "Damage") Then
                    Dim isStockAllowed As Boolean = False
                    Dim rowBarcode As String = If(editedRow.Cells("Barcode").Value IsNot Nothing, editedRow.Cells("Barcode").Value.ToString(), "")
                    Dim rowItemId As String = If(editedRow.Cells("itemId").Value IsNot Nothing, editedRow.Cells("itemId").Value.ToString(), "")
                    ' The check uses the row's whole quantity after recalculation, read back from
                    ' the cell.
                    Dim enteredQty As Decimal = Val(If(editedRow.Cells("Qty").Value IsNot Nothing, editedRow.Cells("Qty").Value.ToString(), "0"))
                    stockBarcode = rowBarcode
                    isStockAllowed = Balancestock_func(stockBarcode, enteredQty, rowItemId)
                    If isStockAllowed Then
                        If Not productSearchBy = "Grid" Then
                            SendKeys.Send("{HOME}")
                        End If
                    Else
                        ' A refused quantity zeroes Qty and every amount on the row, leaving
                        ' price, discount and rates in place, so netamount counts nothing for it.
                        editedRow.Cells("Qty").Value = 0
                        editedRow.Cells("Amount").Value = Format(0, DecimalPoint)
                        editedRow.Cells("vat_cgst_amount").Value = Format(0, DecimalPoint)
                        editedRow.Cells("sgstAmt").Value = Format(0, DecimalPoint)
                        editedRow.Cells("IgstAmt").Value = Format(0, DecimalPoint)
                        editedRow.Cells("cessAmt").Value = Format(0, DecimalPoint)
                        editedRow.Cells("Item_total").Value = Format(0, DecimalPoint)
                    End If
                Else
                    If Not productSearchBy = "Grid" Then
                        SendKeys.Send("{HOME}")
                    End If
                End If
                ' editedRow is cleared before netamount recomputes the voucher totals and
                ' grid_focus moves focus; CheckMinQtyAlert runs last with empty arguments.
                editedRow = Nothing
                netamount()
                grid_focus()
                CheckMinQtyAlert("", "")


            End If
        Catch ex As Exception
            ' Any exception, whatever its cause, is shown with its source and message under the
            ' title Connection Error !!; changes made to the grid before it stay in place.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
End Class
