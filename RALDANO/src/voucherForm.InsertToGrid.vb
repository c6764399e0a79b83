Imports System.IO.Ports
Imports System.Management
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Guna.UI.WinForms

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    Private Sub insertTogrid()
        Dim existingProductFound As Boolean = False

        ' Check if the product with the same itemId already exists in DataGridView1
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Matching is by itemId text. Rows whose itemId cell is empty, such as the new-row
            ' placeholder, are skipped.
            If row.Cells("itemId").Value IsNot Nothing AndAlso row.Cells("itemId").Value.ToString() = product_itemId Then
                ' Product with the same itemId already exists
                existingProductFound = True

                ' Increment quantity
                Dim newQty As Decimal = Val(row.Cells("Qty").Value) + Val(qtytxt.Text)
                row.Cells("Qty").Value = newQty

                ' Get price from the grid
                Dim itemPrice As Decimal = Val(row.Cells("Price").Value)

                'If disctype combobox doesn't contain current discTypeCombo.Text value then add the value to disctype combobox
                Dim disctypeColumn As DataGridViewComboBoxColumn = TryCast(DataGridView1.Columns("disctype"), DataGridViewComboBoxColumn)
                ' A combo cell whose value is not in its column's Items list raises a DataGridView
                ' DataError, so the value is registered before it is assigned.
                If disctypeColumn IsNot Nothing AndAlso Not String.IsNullOrEmpty(discTypeCombo.Text) AndAlso Not disctypeColumn.Items.Contains(discTypeCombo.Text) Then
                    disctypeColumn.Items.Add(discTypeCombo.Text)
                End If

                'Get existing discount type from grid
                Dim discTypeValue As String = If(row.Cells("disctype").Value IsNot Nothing, row.Cells("disctype").Value.ToString(), "")
                Dim previousDiscType As String = discTypeValue
                If Not String.IsNullOrEmpty(discTypeCombo.Text) Then
                    discTypeValue = discTypeCombo.Text
                    row.Cells("disctype").Value = discTypeCombo.Text
                End If

                ' Calculate amount before applying discount
                Dim amountBeforeDiscount As Decimal = newQty * itemPrice

                ' Calculate discount and update discount field in DataGridView
                Dim discountAmount As Decimal = 0

                ' A "%" discount is a rate applied to the whole new quantity, so it scales with
                ' qty. Any other type is a flat amount that adds up on each rescan: a row discount
                ' of 5 plus an entered 5 gives 10, whatever the quantity.
                If discTypeValue = "%" Then
                    ' The row's stored rate is replaced only by a positive entry. A blank or zero
                    ' entry keeps the earlier percentage.
                    If discTypeCombo.Text = "%" AndAlso Val(item_disc_amt.Text) > 0 Then
                        ' If "%" is selected in the combo box and there's a discount present in item_disc_amt
                        row.Cells("Discount").Value = Val(item_disc_amt.Text)
                    End If
                    ' Calculate discount amount based on percentage
                    discountAmount = amountBeforeDiscount * Val(row.Cells("Discount").Value) / 100
                Else
                    ' Increment or update discount amount in DataGridView
                    ' A stored percentage is carried over as the amount it took off the earlier
                    ' quantity: 10 % of 1 x 40 carries 4.
                    Dim newDiscount As Decimal = If(previousDiscType = "%", (newQty - Val(qtytxt.Text)) * itemPrice * Val(row.Cells("Discount").Value) / 100, Val(row.Cells("Discount").Value)) + Val(item_disc_amt.Text)
                    row.Cells("Discount").Value = Format(newDiscount, DecimalPoint)
                    discountAmount = newDiscount
                End If

                ' Calculate net amount after applying discount
                Dim itemNetAmount As Decimal = amountBeforeDiscount - discountAmount

                ' Update the amount in DataGridView after applying discount
                row.Cells("Amount").Value = Format(Val(itemNetAmount), DecimalPoint)

                Dim taxRate As Decimal = Val(row.Cells("vat_cgst_rate").Value)
                Dim sgstRate As Decimal = Val(row.Cells("sgst_rate").Value)
                Dim igstRate As Decimal = Val(row.Cells("igstrate").Value)
                Dim cessRateValue As Decimal = Val(row.Cells("cessRate").Value)
                ' All four rates are summed into one divisor, so the inclusive shares always add
                ' back up to the net amount.
                Dim totalTaxRate As Decimal = taxRate + sgstRate + igstRate + cessRateValue

                ' Calculate tax amount and update fields in DataGridView

                Dim taxAmount As Decimal = 0
                Dim sgstAmount As Decimal = 0
                Dim igstAmount As Decimal = 0
                Dim cessAmount As Decimal = 0
                Dim totalAmountWithTax As Decimal = 0

                ' This reads the form's checkbox at scan time, not a per-row setting, so a rescan
                ' can change how an existing row was taxed.
                If inclusiveTaxPrice_checkbox.Checked = True Then
                    If totalTaxRate > 0 Then
                        ' Inclusive mode takes each tax share out of an amount that already
                        ' contains tax, and the total stays equal to the net amount. With net 118
                        ' and CGST 9 plus SGST 9 (total 18), each share is 118*9/118 = 9.
                        taxAmount = itemNetAmount * taxRate / (100 + totalTaxRate)
                        sgstAmount = itemNetAmount * sgstRate / (100 + totalTaxRate)
                        igstAmount = itemNetAmount * igstRate / (100 + totalTaxRate)
                        cessAmount = itemNetAmount * cessRateValue / (100 + totalTaxRate)
                    End If

                    totalAmountWithTax = itemNetAmount
                Else
                    ' Calculate tax amount
                    taxAmount = (itemNetAmount * taxRate) / 100
                    sgstAmount = (itemNetAmount * sgstRate) / 100
                    igstAmount = (itemNetAmount * igstRate) / 100
                    cessAmount = (itemNetAmount * cessRateValue) / 100
                    totalAmountWithTax = itemNetAmount + taxAmount + sgstAmount + igstAmount + cessAmount
                End If

                ' Update tax amount and VAT amount fields in DataGridView
                row.Cells("vat_cgst_amount").Value = Format(Val(taxAmount), DecimalPoint)
                row.Cells("sgstAmt").Value = Format(Val(sgstAmount), DecimalPoint)
                row.Cells("IgstAmt").Value = Format(Val(igstAmount), DecimalPoint)
                row.Cells("cessAmt").Value = Format(Val(cessAmount), DecimalPoint)

                ' Update total amount field in DataGridView
                row.Cells("Item_total").Value = Format((totalAmountWithTax), DecimalPoint)

                ' Only the first row with a matching itemId is updated.
                Exit For ' Exit loop after updating the existing product
            End If
        Next

        If DataGridView1.Rows.Count > 0 AndAlso existingProductFound Then
            barcode_txt.Focus()
        Else

            ' Proceed to insert new record
            Dim expiry_date As String

            If expiry_datetPicker.Checked Then
                expiry_date = ClassFormControls.FormatDate(expiry_datetPicker.Value)
            Else
                expiry_date = ""
                ' A batch number is kept only together with an expiry date.
                Batchno = ""
            End If

            ' Stores "0" so the discount cell never receives empty text.
            If item_disc_amt.Text = "" Then
                item_disc_amt.Text = 0
            End If

            Dim qtyString As String = qtytxt.Text
            Dim qtyValue As Single

            ' Whole quantities show without decimals (3.0 becomes "3"). Fractions get two places
            ' (2.5 becomes "2.50"). Unparsable text is passed through unchanged.
            If Single.TryParse(qtyString, qtyValue) Then
                ' Check if the parsed value is an integer
                If qtyValue = Math.Floor(qtyValue) Then
                    qtyString = CInt(qtyValue).ToString()
                Else
                    ' If not an integer, format to two decimal places
                    qtyString = qtyValue.ToString("F2")
                End If
            End If

            ' Taken before the add, so it equals the new row's zero-based index stored in the row.
            Dim currentRowCount As Integer = DataGridView1.Rows.Count


            'If disctype combobox doesn't contain current discTypeCombo.Text value then add the value to disctype combobox
            Dim disctypeColumn As DataGridViewComboBoxColumn = DirectCast(DataGridView1.Columns("disctype"), DataGridViewComboBoxColumn)

            If disctypeColumn IsNot Nothing AndAlso Not String.IsNullOrEmpty(discTypeCombo.Text) AndAlso Not disctypeColumn.Items.Contains(discTypeCombo.Text) Then
                disctypeColumn.Items.Add(discTypeCombo.Text)
            End If
            Dim row As Integer

            ' Values are positional and must follow the grid's column order exactly. The sgst,
            ' igst and cess rate and amount columns start at 0 on a new row.
            row = DataGridView1.Rows.Add(barcode_txt.Text, descrtxt.Text, expiry_date, Batchno, "", "", umcombo.Text, qtyString, pricetxt.Text, discTypeCombo.Text, item_disc_amt.Text, item_net_amt.Text, vattxt.Text, tax_amt_txt.Text, 0, 0, 0, 0, 0, 0, itmtottxt.Text, product_itemId, WH, "", currentRowCount, "X", Format(Val(salesPriceTxt.Text), DecimalPoint), product_ProductId)

            Dim unitCell = DirectCast(DataGridView1.Rows(row).Cells("Unit"), DataGridViewComboBoxCell)
            If unitCell IsNot Nothing Then
                ' Clear existing items
                unitCell.Items.Clear()

                Dim db As Object
                ' Each server uses its own query syntax: bracketed identifiers on the default
                ' server, plain identifiers otherwise.
                If default_Db_server <> selected_Db_server Then
                    db = New Class_postgresqlConnection
                Else
                    db = New Class1
                End If
                ' Query the database to fetch units associated with the selected product
                Dim safeProductId As String = If(product_ProductId, "").Replace("'", "''")
                If default_Db_server = selected_Db_server Then
                    db.gettable("SELECT [unit] FROM [product_master_quick_search] where ProductId= '" & safeProductId & "' and  " & GetCompanyBranchFilter("") & " ")
                Else
                    db.gettable("SELECT unit FROM product_master_quick_search WHERE ProductId = '" & safeProductId & "' and " & GetCompanyBranchFilter(""))
                End If

                ' Empty and repeated units are skipped so each unit is offered once.
                For Each unitRow As DataRow In db.dt.Rows
                    Dim unitID As String = unitRow("unit").ToString()
                    ' Check if the unit already exists in the combo box items
                    If Not String.IsNullOrEmpty(unitID) AndAlso Not unitCell.Items.Contains(unitID) Then
                        unitCell.Items.Add(unitID)
                    End If
                Next

                ' Display the current unit in the combo box
                Dim currentUnit = umcombo.Text

                ' Check if the current unit is not empty and missing from the combo box items
                If Not String.IsNullOrEmpty(currentUnit) AndAlso Not unitCell.Items.Contains(currentUnit) Then
                    ' If the current unit is not empty and not present in the combo box items, add it
                    unitCell.Items.Add(currentUnit)
                End If

                ' Set the value of the combo box cell to the current unit
                unitCell.Value = currentUnit
            End If

            ' The picker resets to one year ahead and is unchecked, so the next item carries no
            ' expiry unless one is picked again.
            expiry_datetPicker.Value = Date.Now.ToString
            expiry_datetPicker.Value = expiry_datetPicker.Value.AddYears(1)
            expiry_datetPicker.Checked = False
            item_count.Text = DataGridView1.RowCount
        End If

        ' Totals are recomputed on both paths, for an updated row and for a new one.
        netamount()

        ' Clear sub textboxes
        sub_textboxes_clear()

        DataGridView3.Visible = False

        ' In auto-barcode mode a new code is generated and focus moves to the description instead
        ' of the barcode box.
        If autoBarcodeCheck.Checked = True Then
            newbarcode()
            Me.ActiveControl = descrtxt
        End If
    End Sub
End Class
