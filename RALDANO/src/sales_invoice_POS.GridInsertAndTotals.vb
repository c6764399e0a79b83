' Turns a barcode lookup into a line on the sales invoice grid and keeps the footer totals in step
' with the grid. insert_to_grid reads the first row that data_fetch_barcode leaves in obj.dt. It
' either raises the quantity of rows already holding that itemId or appends a new row, then calls
' netamount. netamount recomputes every row from its Qty, Price, Discount and tax-rate cells and
' writes subtotal, VAT, promotion discount and net to the text boxes. Both share obj.dt, obj.cmd
' and form fields such as Parent_Voucher, DecimalPoint and the inclusive-tax checkbox, while
' TranslateNumerals rewrites digits and newnumber fills invoicenotxt from the voucher type master.
Imports System.Data.OleDb
Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports Newtonsoft.Json
Imports MessagingToolkit.QRCode.Codec.QRCodeEncoder

Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    'INSERT PRODUCT TO GREED
    Private Sub insert_to_grid()
        ' Any exception during lookup or grid update ends in a message box, with product_itemId
        ' cleared just as on the normal path.
        Try


            Dim product_exist As Boolean = False
            Dim vat_cgst_amount_total As Decimal
            ' data_fetch_barcode must leave the product matching the scanned barcode in obj.dt;
            ' only its first row is used, and every value is copied into locals here because the
            ' unit query further down replaces obj.dt.
            data_fetch_barcode()
            If obj.dt.Rows.Count > 0 Then

                obj.cmd.Parameters.Clear()

                Dim itemId As String = obj.dt.Rows(0).Item("itemId").ToString
                Dim item_barcode As String = obj.dt.Rows(0).Item("barcode").ToString
                Dim product_name_EN As String = obj.dt.Rows(0).Item("product_name_EN").ToString
                Dim product_name_AR As String = obj.dt.Rows(0).Item("product_name_AR").ToString
                Dim exp_date As String = obj.dt.Rows(0).Item("exp_date").ToString
                Dim batch_no As String = obj.dt.Rows(0).Item("batch_no").ToString
                Dim item_unit As String = obj.dt.Rows(0).Item("unit").ToString
                ' Val turns empty or non-numeric text into 0, so a missing price or rate becomes
                ' zero rather than raising an error.
                Dim cost As Decimal = Val(obj.dt.Rows(0).Item("cost").ToString)
                Dim sale_price As Decimal = Val(obj.dt.Rows(0).Item("sale_price").ToString)
                Dim wholesale_price As Decimal = Val(obj.dt.Rows(0).Item("wholesale_price").ToString)
                Dim item_discount As Decimal = Val(obj.dt.Rows(0).Item("discount").ToString)
                Dim disc_type As String = obj.dt.Rows(0).Item("disc_type").ToString
                Dim item_tax_status As String = obj.dt.Rows(0).Item("tax_status").ToString
                Dim vat_cgst_rate As Decimal = Val(obj.dt.Rows(0).Item("vat_cgst_rate").ToString)

                Dim sgst_rate As Decimal = Val(obj.dt.Rows(0).Item("sgst_rate").ToString)
                Dim igst_rate As Decimal = Val(obj.dt.Rows(0).Item("igst_rate").ToString)
                Dim cess_rate As Decimal = Val(obj.dt.Rows(0).Item("cess_rate").ToString)
                Dim status As String = obj.dt.Rows(0).Item("status").ToString
                Dim warehouse As String = obj.dt.Rows(0).Item("warehouse").ToString
                Dim category_en As String = obj.dt.Rows(0).Item("category_en").ToString
                Dim category_ar As String = obj.dt.Rows(0).Item("category_ar").ToString
                Dim size As String = obj.dt.Rows(0).Item("size").ToString
                Dim color As String = obj.dt.Rows(0).Item("color").ToString
                Dim ProductId As String = obj.dt.Rows(0).Item("ProductId").ToString


                product_ProductId = ProductId

                If language = "AR" Then
                    product_name = product_name_AR
                    product_name_2 = product_name_EN
                Else
                    product_name = product_name_EN
                    product_name_2 = product_name_AR
                End If

                Dim base_price As Decimal = 0.0

                ' Vouchers listed in parentVouchers_for_purchase_Price are priced at cost; all
                ' others use the wholesale price when the wholesale option is selected, otherwise
                ' the sale price.
                If Class_sharedData.parentVouchers_for_purchase_Price.Contains(Parent_Voucher) Then
                    base_price = cost
                Else
                    If wholesale_rad.Checked Then
                        base_price = wholesale_price
                    Else
                        base_price = sale_price
                    End If
                End If


                ' A form-level tax status of "None" zeroes the rate for every item; otherwise item
                ' status "1" takes the item's VAT/CGST rate, and "2" or "3" get zero.
                If tax_status = "None" Then
                    vat_cgst_Percentage = "0"
                Else

                    If item_tax_status = "1" Then
                        If (IsDBNull(vat_cgst_rate)) Then
                            vat_cgst_Percentage = 0
                        Else
                            vat_cgst_Percentage = vat_cgst_rate
                        End If

                    ElseIf item_tax_status = "2" OrElse item_tax_status = "3" Then
                        vat_cgst_Percentage = 0
                    End If
                End If


                ' Example: base 100 at 15 percent gives a tax-inclusive price of 115 and a tax
                ' amount of 15, both of which go into a new row.
                Dim vat_price_to_calculate As Decimal = Val(base_price) + ((Val(base_price)) * Val(vat_cgst_Percentage) / 100)

                vat_cgst_amount_total = Val(base_price) * Val(vat_cgst_Percentage) / 100


                ' With inclusive pricing the shown price already contains the tax, so the row
                ' price becomes the grossed-up figure rounded to DecimalPoint.
                If inclusiveTaxPrice_checkbox.Checked = True Then

                    base_price = CDec(Format(Val(vat_price_to_calculate), DecimalPoint))
                Else
                    base_price = base_price
                End If


                ' Scanning an item already in the grid raises its quantity by one instead of
                ' adding a line; the loop does not stop at a match, so every row with that itemId
                ' is updated.
                For Each row As DataGridViewRow In Me.DataGridView1.Rows

                    If row.Cells("itemId").Value IsNot Nothing AndAlso row.Cells("itemId").Value.ToString = itemId Then
                        product_exist = True

                        Dim new_qty As Decimal = Val(row.Cells("Qty").Value) + 1

                        ' For Sales Invoice, Debit Note and Damage with stock keeping on,
                        ' Balancestock_func decides whether the new quantity is available; on
                        ' refusal the scan is dropped, the quantity stays as it was and netamount
                        ' is not called.
                        If stock_keeping = "Yes" Then
                            If Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note" OrElse Parent_Voucher = "Damage" Then
                                Dim itemstock = Balancestock_func(item_barcode, new_qty, itemId)
                                If itemstock = False Then
                                    Barcode_txt.Focus()
                                    Barcode_txt.Text = ""
                                    Exit Sub
                                End If
                            End If
                        End If

                        row.Cells("Qty").Value = new_qty

                        Dim current_price As Decimal = Convert.ToDecimal(row.Cells("Price").Value)

                        Dim row_disc_type As String = row.Cells("disctype").Value.ToString
                        Dim disc As Decimal = Val(row.Cells("Discount").Value)


                        ' Discount type "%" takes a percentage of quantity times price, and any
                        ' other type is a flat amount for the whole row. Example: 2 × 50 at 10
                        ' percent gives a discount of 10 and an amount of 90.
                        Dim row_disc_total As Decimal = If(row_disc_type = "%", (new_qty * current_price * disc) / 100, disc)
                        Dim row_amount As Decimal = (new_qty * current_price) - row_disc_total

                        row.Cells("Amount").Value = Format(Val(row_amount), DecimalPoint)

                        Dim vat_cgst_rate_for_perc_calc As Decimal = Val(row.Cells("vat_cgst_rate").Value)
                        Dim sgst_rate_for_perc_calc As Decimal = Val(row.Cells("sgst_rate").Value)
                        Dim igstrate_for_perc_calc As Decimal = Val(row.Cells("igstrate").Value)
                        Dim cessRate_for_perc_calc As Decimal = Val(row.Cells("cessRate").Value)


                        Dim vat_cgst_amount_for_amt_calc As Decimal, sgst_amount_for_amt_calc As Decimal, igst_amount_for_amt_calc As Decimal, cess_amount_for_amt_calc As Decimal
                        Dim exclued_amt_for_amt_calc As Decimal


                        ' In inclusive mode each tax is carved out of the amount by its share of
                        ' 100 plus all rates, e.g. 115 with a single 15 percent rate yields 15
                        ' tax; the item total stays the amount itself.
                        If inclusiveTaxPrice_checkbox.Checked = True Then

                            Dim total_vat As Decimal = vat_cgst_rate_for_perc_calc + sgst_rate_for_perc_calc + igstrate_for_perc_calc + cessRate_for_perc_calc


                            If total_vat > 0 Then
                                vat_cgst_amount_for_amt_calc = row_amount * vat_cgst_rate_for_perc_calc / (100 + total_vat)

                                sgst_amount_for_amt_calc = row_amount * sgst_rate_for_perc_calc / (100 + total_vat)

                                igst_amount_for_amt_calc = row_amount * igstrate_for_perc_calc / (100 + total_vat)

                                cess_amount_for_amt_calc = row_amount * cessRate_for_perc_calc / (100 + total_vat)

                            End If
                            exclued_amt_for_amt_calc = row_amount

                        Else

                            ' Exclusive mode adds each tax on top: an amount of 90 at 15 percent
                            ' gives 13.5 tax and an item total of 103.5.
                            vat_cgst_amount_for_amt_calc = row_amount * vat_cgst_rate_for_perc_calc / 100
                            sgst_amount_for_amt_calc = row_amount * sgst_rate_for_perc_calc / 100
                            igst_amount_for_amt_calc = row_amount * igstrate_for_perc_calc / 100
                            cess_amount_for_amt_calc = row_amount * cessRate_for_perc_calc / 100
                            exclued_amt_for_amt_calc = row_amount + vat_cgst_amount_for_amt_calc + sgst_amount_for_amt_calc + igst_amount_for_amt_calc + cess_amount_for_amt_calc

                        End If


                        row.Cells("vat_cgst_amount").Value = Format(Val(vat_cgst_amount_for_amt_calc), DecimalPoint)
                        row.Cells("sgstAmt").Value = Format(Val(sgst_amount_for_amt_calc), DecimalPoint)
                        row.Cells("IgstAmt").Value = Format(Val(igst_amount_for_amt_calc), DecimalPoint)
                        row.Cells("cessAmt").Value = Format(Val(cess_amount_for_amt_calc), DecimalPoint)

                        row.Cells("Item_total").Value = Format((exclued_amt_for_amt_calc), DecimalPoint)

                        ' Moving the current cell to Qty and scrolling to the row shows the
                        ' cashier which line changed; a failure to set the current cell is
                        ' ignored.
                        DataGridView1.ClearSelection()
                        Try
                            DataGridView1.CurrentCell = row.Cells("Qty")
                        Catch EX As Exception
                        End Try


                        row.Selected = True
                        DataGridView1.FirstDisplayedScrollingRowIndex = row.Index

                    End If

                Next

                ' product_exist picks the path: true only clears the barcode box for the next
                ' scan, false appends a new line.
                If DataGridView1.Rows.Count > 0 AndAlso product_exist = True Then
                    Barcode_txt.Focus()
                    Barcode_txt.Text = ""
                Else


                    ' The same stock check as for an existing row, here for a quantity of one.
                    If stock_keeping = "Yes" Then
                        If Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note" OrElse Parent_Voucher = "Damage" Then
                            Dim itemstock = Balancestock_func(item_barcode, 1, itemId)
                            If itemstock = False Then
                                Barcode_txt.Focus()
                                Barcode_txt.Text = ""
                                Exit Sub
                            End If
                        End If
                    End If

                    Dim addrow As Decimal = 0.0
                    If item_discount > 10000 Then
                        addrow = 0.0
                    Else
                        addrow = 0.0
                    End If

                    ' indexRow is the row count before the add, stored in the new row as its own
                    ' position.
                    Dim indexRow As Integer = Me.DataGridView1.Rows.Count
                    Dim descActual As String = item_unit

                    obj.cmd.Parameters.Clear()

                    ' Fetches all units of the product for the Unit drop-down; the ProductId is
                    ' escaped by doubling single quotes and the query is limited to the current
                    ' company and branch.
                    obj.gettable("SELECT [unit] FROM [product_master_quick_search] where ProductId= '" & ProductId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")

                    ' Values are positional and must follow the grid's column order. The new line
                    ' starts at quantity 1 with discount 0, an amount equal to the base price, the
                    ' item's VAT/CGST percentage and amount, zeros for the other tax columns, and
                    ' the tax-inclusive price.
                    Dim rowIndex2 As Integer = DataGridView1.Rows.Add(item_barcode, product_name, exp_date, batch_no, size, color, descActual, 1, base_price, disc_type, addrow, Format(Val(base_price), DecimalPoint),
                            vat_cgst_Percentage, Format(Val(vat_cgst_amount_total), DecimalPoint), 0, 0, 0, 0, 0, 0, Format(Val(vat_price_to_calculate), DecimalPoint), itemId, warehouse, product_name_2, indexRow, "X", Format(Val(vat_price_to_calculate), DecimalPoint), ProductId)


                    ' Code with Product_Unit Drop 
                    Dim comboBoxCell As DataGridViewComboBoxCell = CType(DataGridView1.Rows(rowIndex2).Cells("Unit"), DataGridViewComboBoxCell)
                    If comboBoxCell IsNot Nothing Then

                        ' A combo cell rejects a value that is not among its items, so the list is
                        ' rebuilt from the distinct non-empty units and the product's own unit is
                        ' added if the query did not return it before it becomes the value.
                        comboBoxCell.Items.Clear()
                        For Each item_list As DataRow In obj.dt.Rows
                            Dim unit_name = item_list("unit").ToString
                            If Not String.IsNullOrEmpty(unit_name) AndAlso Not comboBoxCell.Items.Contains(unit_name) Then comboBoxCell.Items.Add(unit_name)
                        Next

                        If Not String.IsNullOrEmpty(descActual) AndAlso Not comboBoxCell.Items.Contains(descActual) Then
                            comboBoxCell.Items.Add(descActual)
                        End If

                        comboBoxCell.Value = descActual
                    End If


                    Barcode_txt.Text = ""
                    barcode_number = ""
                    DataGridView1.ClearSelection()
                    Try
                        DataGridView1.CurrentCell = DataGridView1.Rows(rowIndex2).Cells("Qty")
                    Catch ex As Exception
                    End Try

                    DataGridView1.Rows(rowIndex2).Selected = True
                    DataGridView1.FirstDisplayedScrollingRowIndex = rowIndex2

                End If
                ' Totals are rebuilt after either path; the early exits on a failed stock check
                ' skip this.
                netamount()

            Else
                ' When no product matches, the form only beeps and the grid and totals stay
                ' unchanged.
                ClassFormLoad.PlayBeepSound()
            End If
            product_itemId = ""

        Catch ex As Exception
            product_itemId = ""
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the invoice footer from the grid cells alone, so it can run after any edit; the tax
    ''' totals accumulate across rows, and only the VAT/CGST total reaches the VAT box.
    ''' </summary>
    Sub netamount()

        Dim vatpercentage As Decimal

        Dim Toatl_item As Double
        Dim Toatl_item_Decimal As Decimal
        Dim total_non_tax_Row As Decimal
        Dim tot_disc_Row As Decimal
        Dim vat_cgst_amount_for_amt_row As Decimal
        Dim sgst_amount_for_amt_row As Decimal
        Dim igst_amount_for_amt_row As Decimal
        Dim cess_amount_for_amt_row As Decimal

        ' Each row's amount is recomputed from Qty, Price and Discount rather than read back from
        ' the Amount cell.
        For j As Integer = 0 To DataGridView1.RowCount - 1

            Dim row_qty As Decimal = Val(DataGridView1("Qty", j).Value)
            Dim row_price As Decimal = Val(DataGridView1("Price", j).Value)
            Dim disc_type As String = Convert.ToString(DataGridView1("disctype", j).Value)
            Dim disc As Decimal = Val(DataGridView1("Discount", j).Value)
            Dim Rowamount As Decimal
            Dim disc_total As Decimal

            disc_total = 0.0
            If disc_type = "%" Then
                disc_total = (row_qty * row_price * disc) / 100
            Else
                disc_total = disc
            End If
            Rowamount = Val(row_qty * row_price) - disc_total

            Dim vat_cgst_rate As Decimal = Val(DataGridView1("vat_cgst_rate", j).Value)
            Dim sgst_rate As Decimal = Val(DataGridView1("sgst_rate", j).Value)
            Dim igstrate As Decimal = Val(DataGridView1("igstrate", j).Value)
            Dim cessRate As Decimal = Val(DataGridView1("cessRate", j).Value)

            Dim exclued_amt_for_amt_row As Decimal

            If inclusiveTaxPrice_checkbox.Checked = True Then

                Dim Row_total_vat As Decimal = vat_cgst_rate + sgst_rate + igstrate + cessRate

                ' Inclusive mode strips the tax from the row before summing: 115 with rates
                ' totalling 15 gives 100 net and 15 VAT, and the net figure feeds the subtotal.
                Dim amount_excluded_tax As Decimal = Rowamount / (1 + (Row_total_vat / 100))

                vat_cgst_amount_for_amt_row = vat_cgst_amount_for_amt_row + ((amount_excluded_tax * vat_cgst_rate) / 100)
                sgst_amount_for_amt_row = sgst_amount_for_amt_row + ((amount_excluded_tax * sgst_rate) / 100)
                igst_amount_for_amt_row = igst_amount_for_amt_row + ((amount_excluded_tax * igstrate) / 100)
                cess_amount_for_amt_row = cess_amount_for_amt_row + ((amount_excluded_tax * cessRate) / 100)

                Rowamount = amount_excluded_tax

            Else

                vat_cgst_amount_for_amt_row = vat_cgst_amount_for_amt_row + ((Rowamount * vat_cgst_rate) / 100)
                sgst_amount_for_amt_row = sgst_amount_for_amt_row + ((Rowamount * sgst_rate) / 100)
                igst_amount_for_amt_row = igst_amount_for_amt_row + ((Rowamount * igstrate) / 100)
                cess_amount_for_amt_row = cess_amount_for_amt_row + ((Rowamount * cessRate) / 100)

            End If


            exclued_amt_for_amt_row = Rowamount + vat_cgst_amount_for_amt_row + sgst_amount_for_amt_row + igst_amount_for_amt_row + cess_amount_for_amt_row


            ' Rows with a positive VAT/CGST rate count as taxable and rows at exactly zero as
            ' non-taxable; the split is published through taxable_total_str and
            ' nontaxable_total_str.
            If vat_cgst_rate > 0 Then
                vatpercentage = vatpercentage + Rowamount
            ElseIf vat_cgst_rate = 0 Then
                total_non_tax_Row = total_non_tax_Row + Rowamount
            End If

            ' Sums the quantities of all rows for item_count, while total_item shows the number of
            ' grid rows.
            Toatl_item_Decimal = Toatl_item_Decimal + DataGridView1("Qty", j).Value
            Toatl_item = Toatl_item_Decimal
            If DataGridView1("Barcode", j).Value = "" Then
            Else
                tot_disc_Row = tot_disc_Row + 1
            End If
        Next

        taxable_total_str = vatpercentage
        nontaxable_total_str = total_non_tax_Row


        Dim SubTotal_txt_dbl As Double

        ' The subtotal is the taxable plus the non-taxable net amounts, that is, before any VAT.
        SubTotal_txt_dbl = Format(Val(vatpercentage + total_non_tax_Row), DecimalPoint)
        SubTotal_txt.Text = Format(Val(SubTotal_txt_dbl), DecimalPoint)
        gross_amt_2.Text = Format(Val(SubTotal_txt_dbl), DecimalPoint)

        item_count.Text = Toatl_item
        total_item.Text = DataGridView1.RowCount

        ' A promotion takes the same percentage off every row before tax, so the VAT of the
        ' rows, each at its own rate, shrinks by that percentage too. Example: subtotal 200,
        ' promotions 10 and tax 15 give a discount of 20, a gross of 180, VAT 27 and a net of 207.
        If Val(promotions) > 0 Then

            disc_from_gross_txt.Text = Format(Val(SubTotal_txt.Text) * promotions / 100, DecimalPoint)

            gross_amt_2.Text = Format(Val(SubTotal_txt_dbl) - Val(disc_from_gross_txt.Text), DecimalPoint)
            ' vat1 scales only the VAT/CGST total; the SGST, IGST and cess totals are not added to
            ' it.
            vat1 = vat_cgst_amount_for_amt_row * (100 - promotions) / 100
            vattext.Text = Format(Val(vat1), DecimalPoint)

        Else
            ' Without promotions both discount boxes are reset and the VAT box shows the unreduced
            ' VAT/CGST total.
            disc_from_gross_txt.Text = "0.00"
            disc_from_net_txt.Text = "0.00"
            vattext.Text = Format(Val(vat_cgst_amount_for_amt_row), DecimalPoint)

        End If

        ' Net is the gross, discounted or not, plus the VAT box, both read back from their
        ' formatted text so the shown figures add up.
        Netamttxt.Text = Format(Val(gross_amt_2.Text) + Val(vattext.Text), DecimalPoint)

    End Sub

    'TranlateNumericals
    Function TranslateNumerals(ByVal sIn As String) As String

        ' Each digit is mapped by building a two-byte UTF-8 sequence with a fixed lead byte of 217
        ' and a second byte of 160 plus the digit's value, then decoding it to one character;
        ' other characters pass through. Example: in "A7" the A stays and the 7 decodes from {217,
        ' 167}.
        Dim oUTF8 As New UTF8Encoding()

        Dim oDecoder As Decoder = oUTF8.GetDecoder
        Dim osResult As New StringBuilder()
        Dim acBuff(1) As Char, abBuff() As Byte = {217, 160}

        For Each ch As Char In sIn
            ' Char.IsDigit accepts any Unicode decimal digit and GetNumericValue returns 0 to 9
            ' for it, so the second byte stays within 160 to 169.
            If Char.IsDigit(ch) Then
                abBuff(1) = 160 + CByte(Char.GetNumericValue(ch))
                ' Each pair is a complete sequence, so the decoder carries no partial state into
                ' the next digit.
                oDecoder.GetChars(abBuff, 0, 2, acBuff, 0)
                osResult.Append(acBuff(0))
            Else
                osResult.Append(ch)
            End If
        Next
        Return osResult.ToString()
    End Function


    Sub newnumber()

        ' When the selected server is the default one, the query uses bracketed names and an N''
        ' literal; otherwise it uses unbracketed names in the public schema. In both cases the
        ' voucher name is escaped by doubling quotes and the query is limited to the current
        ' company and branch.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT [voucher_prefix], [voucher_no_start] FROM [voucher_type_master] where " & GetCompanyBranchFilter("") & " and voucher_name = N'" & Parent_Voucher.Replace("'", "''") & "' ")
        Else
            obj.gettable("SELECT voucher_prefix, voucher_no_start " &
                       "FROM public.voucher_type_master " &
                       "WHERE " & GetCompanyBranchFilter("") & " and voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'")
        End If

        ' The number is voucher_no_start plus one, prefixed by voucher_prefix: prefix "INV" with
        ' start 41 gives "INV42"; a null prefix becomes empty and a null start gives 1.
        If obj.dt.Rows.Count > 0 Then
            INV_ABR = If(IsDBNull(obj.dt.Rows(0).Item(0)), "", obj.dt.Rows(0).Item(0).ToString)

            invoicenotxt.Text = ""

            'new number is invoice nubmer
            new_number = Val(If(IsDBNull(obj.dt.Rows(0).Item(1)), "0", obj.dt.Rows(0).Item(1).ToString)) + 1
            invoicenotxt.Text = INV_ABR & new_number
        Else
            ' If the voucher type has no row the box shows "1", and INV_ABR and new_number keep
            ' their previous values.
            invoicenotxt.Text = "1"
        End If


    End Sub


End Class
