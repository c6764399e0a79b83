' Looks up a product scanned or typed on the voucher form and either loads it into the entry
' fields or adds it to the voucher grid. getProductDetails calls data_fetch_barcode and then reads
' the first row of obj.dt, so that call must fill obj.dt before anything else here runs. The
' result takes one of two routes: in "FullTextBox" search mode the product fills the single-line
' entry controls and focus moves to the quantity box, and in any other mode it goes straight into
' DataGridView1, either bumping an existing line or appending a new one. Along the way the method
' sets and clears form-level state: barcode_number, product_itemId and product_ProductId. Every
' route that finishes with the grid resets that state and the barcode/description boxes so the
' next scan starts empty.
Imports Npgsql

Imports System.Linq.Expressions
Imports Guna.UI2.WinForms
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Net.Mail
Imports System.Data.CodeDom
Imports System.Globalization
Imports RALDANO.Network


Imports System


Imports System.Data.SqlClient
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports System.Drawing.Imaging
Imports System.Reflection.Emit
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports RALDANO.Printing
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports iTextSharp.text.xml
Imports System.Net.Mime.MediaTypeNames
Imports Newtonsoft.Json
Imports System.Runtime.Serialization.Json
Imports System.Data
Imports Microsoft.Reporting.WinForms
Imports BarcodeLib

Imports System.IO.Compression
Imports Ionic.Zip

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    Public Sub getProductDetails()
        ' Barcode "1" is treated as a special entry on sales invoices and may appear in the grid
        ' only once. Any existing row holding it stops the lookup before any data is fetched.
        If Class_column_visibility.barcode_1_Panel = "Yes" And productSearchBy = "TextBox" Then
            For Each row As DataGridViewRow In DataGridView1.Rows

                If Not row.IsNewRow Then

                    Dim currentValue = row.Cells("Barcode").Value

                    If currentValue.ToString.Trim = "1" And barcode_number = "1" And Parent_Voucher = "Sales Invoice" And productSearchBy = "TextBox" Then

                        ShowValidationMessage("Barcode 1 Already Available", "الباركود 1 متاح بالفعل")
                        Return
                    End If
                End If

            Next
        End If
        Dim ProductfoundFromGrid As Boolean = False
        ' With barcode "1" the extra quantity/price panel opens on top of the form. Execution does
        ' not return here, so the rows fetched into obj.dt still pass through all the code below.
        If barcode_number = "1" And Parent_Voucher = "Sales Invoice" And productSearchBy = "TextBox" And Class_column_visibility.barcode_1_Panel = "Yes" Then
            data_fetch_barcode()
            If obj.dt.Rows.Count > 0 Then
                ' ItemTax keeps the first row's VAT rate so the panel can apply it. When the fetch
                ' returns no rows, ItemTax is left unchanged.
                ItemTax = Val(obj.dt.Rows(0).Item("vat_cgst_rate").ToString)

            End If
            additional_barcode_panel.BringToFront()
            additional_barcode_panel.Visible = True
            ' The panel's own tax-inclusive checkbox starts out matching the form's checkbox.
            non_barcode_incl_price_check.Checked = inclusiveTaxPrice_checkbox.Checked

            displayPanel = additional_barcode_panel
            ' The panel is centred inside its parent with integer division. For example, a parent
            ' 800 wide and a panel 400 wide give Left = (800 − 400) \ 2 = 200.
            displayPanel.Left = (displayPanel.Parent.ClientSize.Width - displayPanel.Width) \ 2
            displayPanel.Top = (displayPanel.Parent.ClientSize.Height - displayPanel.Height) \ 2


            qty_non_borcode_txt.Text = 1
            price_non_barcode_txt.Text = 1

            Me.ActiveControl = qty_non_borcode_txt
            qty_non_borcode_txt.SelectAll()

        Else
            data_fetch_barcode()
        End If


        ' isStockRejected is cleared here so it applies to this one lookup only. The input state
        ' is then reset and the product is not loaded.
        If isStockRejected Then
            isStockRejected = False

            barcode_txt.Text = ""
            barcode_number = ""
            product_itemId = ""
            product_ProductId = ""
            descrtxt.Text = ""
            If productSearchBy = "FullTextBox" Then
                descrtxt.Focus()
            Else
                barcode_txt.Focus()
                grid_focus()
            End If
            Exit Sub

        End If
        ' Every product value is copied into locals from row 0 at this point. This matters because
        ' the grid branch later reuses obj.dt for the unit query, which replaces this row.
        If obj.dt.Rows.Count > 0 Then
            Dim itemId = obj.dt.Rows(0).Item("itemId").ToString
            Dim barcode = obj.dt.Rows(0).Item("barcode").ToString
            Dim product_name_EN = obj.dt.Rows(0).Item("product_name_EN").ToString
            Dim product_name_AR = obj.dt.Rows(0).Item("product_name_AR").ToString


            Dim expiry_date = ""

            ' The expiry date is taken as a Date when the column already holds one. Otherwise the
            ' text is tried against the listed exact formats in the invariant culture, then
            ' DefaultCulture, then the current culture. If none of them parses, the raw text is
            ' shown unchanged. A null or blank value leaves expiry_date empty.
            If obj.dt.Rows(0).Item("exp_date") IsNot DBNull.Value AndAlso Not String.IsNullOrWhiteSpace(obj.dt.Rows(0).Item("exp_date").ToString()) Then
                Dim dateValue As String = obj.dt.Rows(0).Item("exp_date").ToString().Trim()

                Dim acceptedFormats As String() = {
            "dd/MM/yyyy", "yyyy-MM-dd", "dd/MM/yyyy",
            "dd-MM-yyyy", "yyyy/MM/dd", "yyyy-MM-dd HH:mm:ss", "d/M/yyyy"
        }

                Dim parsedDate As Date
                If TypeOf obj.dt.Rows(0).Item("exp_date") Is Date Then
                    expiry_date = FormatDate(DirectCast(obj.dt.Rows(0).Item("exp_date"), Date))
                Else
                    If Date.TryParseExact(dateValue, acceptedFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, parsedDate) Then
                        expiry_date = FormatDate(parsedDate)

                    ElseIf Date.TryParse(dateValue, DefaultCulture, DateTimeStyles.None, parsedDate) Then
                        expiry_date = FormatDate(parsedDate)
                    ElseIf Date.TryParse(dateValue, parsedDate) Then
                        expiry_date = FormatDate(parsedDate)
                    Else
                        expiry_date = dateValue
                    End If
                End If
            End If

            Dim batch_no = obj.dt.Rows(0).Item("batch_no").ToString
            Dim unit = obj.dt.Rows(0).Item("unit").ToString
            Dim cost_price = Val(obj.dt.Rows(0).Item("cost").ToString)
            Dim sales_price = Val(obj.dt.Rows(0).Item("sale_price").ToString)
            Dim whole_sale_price = Val(obj.dt.Rows(0).Item("wholesale_price").ToString)
            Dim discount = Val(obj.dt.Rows(0).Item("discount").ToString)
            Dim disc_type = obj.dt.Rows(0).Item("disc_type").ToString

            Dim item_tax_status = obj.dt.Rows(0).Item("tax_status").ToString
            Dim vat_cgst_rate = Val(obj.dt.Rows(0).Item("vat_cgst_rate").ToString)
            Dim sgst_rate = Val(obj.dt.Rows(0).Item("sgst_rate").ToString)
            Dim igst_rate = Val(obj.dt.Rows(0).Item("igst_rate").ToString)
            Dim cess_rate = Val(obj.dt.Rows(0).Item("cess_rate").ToString)

            Dim status = obj.dt.Rows(0).Item("status").ToString
            Dim warehouse = obj.dt.Rows(0).Item("warehouse").ToString
            Dim category_en = obj.dt.Rows(0).Item("category_en").ToString
            Dim category_ar = obj.dt.Rows(0).Item("category_ar").ToString
            Dim size = obj.dt.Rows(0).Item("size").ToString
            Dim color = obj.dt.Rows(0).Item("color").ToString
            Dim ProductId = obj.dt.Rows(0).Item("ProductId").ToString


            ' product_ProductId holds the current product until one of the reset blocks below
            ' clears it.
            product_ProductId = ProductId


            ' product_name is the name in the UI language and product_name_2 is the other one.
            ' Both go into the grid row.
            If language = "AR" Then

                product_name = product_name_AR
                product_name_2 = product_name_EN
            Else

                product_name = product_name_EN
                product_name_2 = product_name_AR
            End If
            Dim saleprice As Decimal = 0

            ' Vouchers listed in parentVouchers_for_purchase_Price are priced at cost. All other
            ' vouchers use the wholesale price when the wholesale option is selected, and the sale
            ' price otherwise.
            If parentVouchers_for_purchase_Price.Contains(Parent_Voucher) Then
                saleprice = cost_price
            Else

                If wholesale_rad.Checked Then
                    saleprice = whole_sale_price

                Else
                    saleprice = sales_price
                End If

            End If

            ' The VAT rate is forced to zero when the form's tax_status is "None" or the item's
            ' tax_status is "2" or "3". Otherwise the item's own vat_cgst_rate is used.
            If tax_status = "None" Then
                vat_cgst_Percentage = CDec("0")

            Else
                If item_tax_status = "2" OrElse item_tax_status = "3" Then
                    vat_cgst_Percentage = 0
                Else
                    If IsDBNull(vat_cgst_rate) Then
                        vat_cgst_Percentage = 0
                    Else
                        vat_cgst_Percentage = vat_cgst_rate
                    End If
                End If

            End If
            ' Example: a price of 100 at 15% gives inc_price = 100 + 100 × 15 / 100 = 115 and
            ' vatAmount = 15.
            Dim inc_price As Decimal = CDec(Val(saleprice) + (Val(saleprice) * Val(vat_cgst_Percentage)) / 100)
            Dim vatAmount As Decimal = CDec(Val(saleprice) * Val(vat_cgst_Percentage) / 100)

            ' When prices are entered tax-inclusive, the price carried forward becomes inc_price,
            ' formatted to DecimalPoint.
            If inclusiveTaxPrice_checkbox.Checked Then
                saleprice = Format(Val(inc_price), DecimalPoint)
            Else
                saleprice = saleprice
            End If

            If productSearchBy = "FullTextBox" Then

                Dim dbObj As Object
                ' The connection class is picked by comparing the default and selected servers:
                ' PostgreSQL when they differ, Class1 when they match. The same comparison below
                ' picks the SQL dialect, bracketed identifiers or plain ones.
                If default_Db_server <> selected_Db_server Then
                    'for postgresql
                    dbObj = New Class_postgresqlConnection
                Else
                    dbObj = New Class1
                End If
                If default_Db_server = selected_Db_server Then
                    ' Single quotes in ProductId are doubled before being put into the SQL text.
                    ' GetCompanyBranchFilter narrows the unit list to the current company/branch.
                    dbObj.gettable("SELECT [unit] FROM [product_master_quick_search] where ProductId= '" & ProductId.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                Else
                    dbObj.gettable("SELECT unit FROM product_master_quick_search WHERE ProductId = '" & ProductId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                End If

                ' The data source is detached before clearing because Items cannot be cleared
                ' while a data source is bound.
                umcombo.DataSource = Nothing
                umcombo.Items.Clear()

                ' Only non-empty, distinct units are listed. The product's own unit is then added
                ' if the query did not return it, so umcombo.Text can always select it.
                For Each row As DataRow In dbObj.dt.Rows
                    Dim unitValue As String = row("unit").ToString()
                    If Not String.IsNullOrEmpty(unitValue) AndAlso Not umcombo.Items.Contains(unitValue) Then

                        umcombo.Items.Add(unitValue)
                    End If
                Next

                If Not String.IsNullOrEmpty(unit) AndAlso Not umcombo.Items.Contains(unit) Then

                    umcombo.Items.Add(unit)
                End If
                'load single data from db
                barcode_txt.Text = barcode
                product_itemId = itemId
                'fill text data from db
                umcombo.Text = unit
                vattxt.Text = vat_cgst_Percentage

                ' Only these three voucher types show a category and a selling price next to the
                ' entered price. The selling price is shown tax-inclusive when the checkbox is
                ' checked.
                If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Or Parent_Voucher = "Quotation" Then

                    If language = "AR" Then
                        categcombo.Text = category_ar
                    Else
                        categcombo.Text = category_en

                    End If

                    Dim salesPrice As Decimal = CDec(Val(sales_price) + (Val(sales_price) * Val(vat_cgst_Percentage)) / 100)

                    If inclusiveTaxPrice_checkbox.Checked Then
                        salesPriceTxt.Text = Format(Val(salesPrice), DecimalPoint)
                    Else
                        salesPriceTxt.Text = sales_price
                    End If
                End If

                pricetxt.Text = saleprice
                descrtxt.Text = product_name
                qtytxt.Focus()

            Else 'for below textbox search sales 
                'load data on grid
                For Each row As DataGridViewRow In DataGridView1.Rows

                    If Not row.Cells("itemId").Value Is Nothing Then


                        ' Every grid row whose itemId matches gets its quantity raised by one. The
                        ' loop does not stop at the first match.
                        If row.Cells("itemId").Value.ToString = itemId Then
                            ProductfoundFromGrid = True

                            ' Example: Qty 2 becomes 3.
                            Dim NoOfQty As Decimal = Val(row.Cells("Qty").Value) + 1
                            row.Cells("Qty").Value = NoOfQty
                            Dim price As Decimal = Convert.ToDecimal(row.Cells("Price").Value)

                            Dim disctype = row.Cells("disctype").Value.ToString

                            Dim actDiscount As Decimal = Val(row.Cells("Discount").Value)

                            ' A "%" discount is a percentage of qty × price; any other is an
                            ' amount; for example, qty 3 × price 10 − discount 2 = 28.
                            Dim ItemAmount As Decimal = (NoOfQty * price) - If(disctype = "%", (NoOfQty * price * actDiscount) / 100, actDiscount)
                            row.Cells("Amount").Value = Format(Val(ItemAmount), DecimalPoint)

                            Dim cgstPer As Decimal = Val(row.Cells("vat_cgst_rate").Value)
                            Dim sgstPer As Decimal = Val(row.Cells("sgst_rate").Value)
                            Dim igstPer As Decimal = Val(row.Cells("igstrate").Value)
                            Dim CessPer As Decimal = Val(row.Cells("cessRate").Value)

                            Dim vatcgstAmt As Decimal
                            Dim sgstAmt As Decimal
                            Dim igstAmt As Decimal
                            Dim cessAmt As Decimal
                            Dim itemTotal As Decimal

                            ' With inclusive prices, each tax is taken out of the amount in
                            ' proportion to its rate, and the total stays equal to the amount.
                            ' Example: amount 115 with 15% CGST only gives 115 × 15 / 115 = 15.
                            ' When all rates are zero, the tax amounts stay 0.
                            If inclusiveTaxPrice_checkbox.Checked Then


                                Dim totalTaxPer As Decimal = cgstPer + sgstPer + igstPer + CessPer
                                If totalTaxPer > 0 Then

                                    vatcgstAmt = (ItemAmount * cgstPer) / (100 + totalTaxPer)
                                    sgstAmt = (ItemAmount * sgstPer) / (100 + totalTaxPer)
                                    igstAmt = (ItemAmount * igstPer) / (100 + totalTaxPer)
                                    cessAmt = (ItemAmount * CessPer) / (100 + totalTaxPer)

                                End If

                                itemTotal = ItemAmount

                            Else

                                vatcgstAmt = (ItemAmount * cgstPer) / 100
                                sgstAmt = (ItemAmount * sgstPer) / 100
                                igstAmt = (ItemAmount * igstPer) / 100
                                cessAmt = (ItemAmount * CessPer) / 100
                                itemTotal = ItemAmount + vatcgstAmt + sgstAmt + igstAmt + cessAmt

                            End If


                            row.Cells("vat_cgst_amount").Value = Format(Val(vatcgstAmt), DecimalPoint)
                            row.Cells("sgstAmt").Value = Format(Val(sgstAmt), DecimalPoint)
                            row.Cells("IgstAmt").Value = Format(Val(igstAmt), DecimalPoint)
                            row.Cells("cessAmt").Value = Format(Val(cessAmt), DecimalPoint)
                            row.Cells("Item_total").Value = Format(itemTotal, DecimalPoint)


                            ' additionalItemdetail receives the barcode each time a line is added
                            ' or updated.
                            additionalItemdetail(barcode)

                            DataGridView1.ClearSelection()
                            row.Selected = True
                            DataGridView1.FirstDisplayedScrollingRowIndex = row.Index

                        End If
                    End If
                Next
                ' When an existing line was bumped, the input state is reset and focus returns to
                ' the barcode box, ready for the next scan.
                If DataGridView1.Rows.Count > 0 AndAlso ProductfoundFromGrid = True Then

                    barcode_txt.Focus()
                    barcode_txt.Text = ""

                    barcode_number = ""
                    product_itemId = ""
                    product_ProductId = ""
                    descrtxt.Text = ""
                Else
                    ' The new line starts with a discount of 0 whichever branch runs.
                    Dim discountdiv As Decimal = 0
                    If discount > 10000 Then
                        discountdiv = 0
                    Else
                        discountdiv = 0

                    End If

                    ' rowIndex is the grid's row count before the add, and it is stored in the new
                    ' row.
                    Dim rowIndex = DataGridView1.Rows.Count()
                    Dim itemUnit = unit
                    ' obj is reused for the unit list, which replaces the product row in obj.dt.
                    ' The product values were already copied into locals above.
                    obj.cmd.Parameters.Clear()
                    If default_Db_server = selected_Db_server Then
                        obj.gettable("SELECT [unit] FROM [product_master_quick_search] where ProductId= '" & ProductId.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                    Else
                        obj.gettable("SELECT unit FROM product_master_quick_search WHERE ProductId = '" & ProductId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

                    End If
                    ' Values are positional and must follow the grid's column order. Quantity
                    ' starts at 1, Amount at the chosen price, and the VAT amount and item total
                    ' come from the rate applied to that price.
                    Dim id As Integer = DataGridView1.Rows.Add(barcode, product_name, expiry_date, batch_no, size, color, itemUnit, 1, saleprice, disc_type, discountdiv, Format(Val(saleprice), DecimalPoint), vat_cgst_Percentage, Format(Val(vatAmount), DecimalPoint), 0, 0, 0, 0, 0, 0, Format(Val(inc_price), DecimalPoint), itemId, warehouse, product_name_2, rowIndex, "X", Format(Val(inc_price), DecimalPoint), ProductId)
                    ' The unit combo cell gets its own item list for this row, built like umcombo
                    ' above. Its value is set to the product's unit, which is always added to the
                    ' list first if missing.
                    Dim unitCell As DataGridViewComboBoxCell = DirectCast(DataGridView1.Rows(id).Cells("Unit"), DataGridViewComboBoxCell)
                    If unitCell IsNot Nothing Then


                        unitCell.Items.Clear()

                        For Each row As DataRow In obj.dt.Rows
                            Dim unitValue As String = row("unit").ToString()
                            If Not String.IsNullOrEmpty(unitValue) AndAlso Not unitCell.Items.Contains(unitValue) Then
                                unitCell.Items.Add(unitValue)
                            End If
                        Next

                        If Not String.IsNullOrEmpty(itemUnit) AndAlso Not unitCell.Items.Contains(itemUnit) Then
                            unitCell.Items.Add(itemUnit)
                        End If
                        unitCell.Value = itemUnit ' Set the selected unit
                    End If
                    additionalItemdetail(barcode)
                    descrtxt.Text = ""

                    barcode_txt.Text = ""

                    barcode_number = ""
                    product_itemId = ""
                    product_ProductId = ""

                    ' RowCount − 2 targets the row before the grid's final row, which is the
                    ' new-row placeholder when user-added rows are enabled. Selecting it also
                    ' scrolls the grid to it.
                    With DataGridView1

                        .ClearSelection()
                        Dim targetRowIndex As Integer = .RowCount - 2
                        If targetRowIndex >= 0 Then
                            .Rows(targetRowIndex).Selected = True
                            .CurrentCell = .Rows(targetRowIndex).Cells(0)
                            .FirstDisplayedScrollingRowIndex = targetRowIndex
                        End If
                    End With

                End If
                ' Voucher totals are recalculated and the minimum-quantity check runs after either
                ' grid outcome, bump or new line.
                netamount()
                CheckMinQtyAlert(barcode, itemId)
            End If
        Else
            ' When no product is found in full-text mode, focus goes back to the description box
            ' and nothing else changes.
            If productSearchBy = "FullTextBox" Then
                descrtxt.Focus()
            Else

                PlayBeepSound()

                ' No is the default button, so pressing Enter by accident does not open the
                ' product master.
                Dim responseDUP As MsgBoxResult
                If language = "AR" Then
                    responseDUP = MsgBox("هذا البند غير متوفر..!! هل تريد فتح شاشة المنتجات؟", vbQuestion + vbYesNo + vbDefaultButton2, "تأكيد")

                Else
                    responseDUP = MsgBox("This Item Not Available..!! Do you want to open Product Master?", vbQuestion + vbYesNo + vbDefaultButton2, "Confirm")

                End If


                If responseDUP = MsgBoxResult.Yes Then

                    ' The product master opens as a modal dialog owned by this form, pre-filled
                    ' with the barcode that was not found.
                    ProductMaster_simpleForm.barcode_txt.Text = barcode_number

                    ProductMaster_simpleForm.Owner = Me

                    ProductMaster_simpleForm.ShowDialog()

                End If


                ' The input state is reset whatever the answer, and focus returns to the grid.
                barcode_txt.Text = ""

                barcode_number = ""
                product_itemId = ""
                product_ProductId = ""
                descrtxt.Text = ""
                grid_focus()

            End If


        End If
    End Sub


End Class
