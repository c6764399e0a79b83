' Handles the price-editing panel, the profit figure, the client statement, the payment breakdown
' and the notes panel of the voucher form. incl_price reads an entered line total, backs out tax
' and discount, and rewrites the selected grid row's price, amount and tax cells. It then hands
' off to netamount and grid_focus. CalculateInvoiceProfit walks the same grid, rebuilds each
' line's taxable value and looks up its cost row by row; in this file it is called from the
' permission check in ProfitBtn_Click. CalculateInvoiceProfit and LoadPaymentTypesDetails both
' pick their data object by comparing the default and selected database servers, and each shapes
' its SQL for that server. The notes panel is laid out on demand, and UpdateNotesButtonColor keeps
' the notes button colour in step with the notes text.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Exception = System.Exception
Imports System.Drawing.Printing
Imports Guna.UI.WinForms
Imports System.Text
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form


    ' add/update inclusive price to grid without  price readonly
    Private Sub incl_price()
        ' The row to edit depends on the search mode: the TextBox and FullTextBox modes use the
        ' first selected row, and other modes use the grid's current row. With no row found, no
        ' cell changes, but the panel still closes below.
        Dim targetRow As DataGridViewRow = Nothing
        If productSearchBy = "TextBox" Or productSearchBy = "FullTextBox" Then
            If DataGridView1.SelectedRows.Count > 0 Then
                targetRow = DataGridView1.SelectedRows(0)
            End If
        Else
            targetRow = DataGridView1.CurrentRow
        End If

        If targetRow IsNot Nothing Then
            Dim gst_5_amount As Decimal = 0
            Dim gst_12_amount As Decimal = 0
            Dim gst_18_amount As Decimal = 0
            Dim gst_28_amount As Decimal = 0
            ' The entered figure is the full line total; Val reads it leniently, so blank or
            ' non-numeric text becomes 0.
            Dim inclItemTotal As Decimal = Val(inclusive_price_txt.Text)
            Dim amountBeforeTax As Decimal = 0
            Dim amountBeforeDisc As Decimal = 0

            'vat rates
            Dim vat_cgst_rate As Decimal = Val(If(targetRow.Cells("vat_cgst_rate").Value, "0").ToString())

            Dim sgstrate As Decimal = Val(If(targetRow.Cells("sgst_rate").Value, "0").ToString())

            Dim igstrate As Decimal = Val(If(targetRow.Cells("igstrate").Value, "0").ToString())

            Dim inclcessrate As Decimal = Val(If(targetRow.Cells("cessRate").Value, "0").ToString())

            ' The four rates are summed into one percentage. A missing cell reads as 0, so a row
            ' with no rates is treated as untaxed.
            Dim totalTaxRate As Decimal = vat_cgst_rate + sgstrate + igstrate + inclcessrate
            'vat amounts

            If inclusiveTaxPrice_checkbox.Checked Then
                ' With the checkbox on, the entered total is kept as the pre-tax amount; otherwise
                ' the tax is backed out below.
                amountBeforeTax = inclItemTotal
            Else
                If totalTaxRate > 0 Then
                    ' Example: 115 at a combined 15% gives 11500 / 115 = 100.
                    amountBeforeTax = (inclItemTotal * 100) / (100 + totalTaxRate)
                Else
                    amountBeforeTax = inclItemTotal
                End If
            End If

            Dim inclqty As Decimal = Val(If(targetRow.Cells("Qty").Value, "0").ToString())
            Dim inclprice As Decimal = 0
            ' For a percentage discount, the pre-discount amount is rebuilt by dividing by the
            ' kept fraction; any other discount type is treated as a flat sum that is added back.
            If targetRow.Cells("disctype").Value IsNot Nothing AndAlso Not IsDBNull(targetRow.Cells("disctype").Value) AndAlso targetRow.Cells("disctype").Value.ToString() = "%" Then

                Dim inclperdiscount As Decimal = Val(If(targetRow.Cells("Discount").Value, "0").ToString())

                ' A discount of 100% or more would divide by zero or flip the sign, so it is
                ' ignored. Example: 100 with 10% gives 100 / 0.9 = 111.11.
                If inclperdiscount < 100 Then
                    amountBeforeDisc = amountBeforeTax / (1 - (inclperdiscount / 100))
                Else
                    amountBeforeDisc = amountBeforeTax
                End If
            Else
                ' A flat discount applies to the whole line, so it is added back before dividing
                ' by quantity: 100 with a discount of 5 gives 105.
                amountBeforeDisc = amountBeforeTax + Val(If(targetRow.Cells("Discount").Value, "0").ToString())
            End If


            ' Price is per unit, so the pre-discount line amount is divided by quantity, e.g.
            ' 111.11 over 2 gives 55.56. A zero quantity leaves the line amount as the price
            ' rather than dividing by zero.
            If inclqty <> 0 Then
                inclprice = amountBeforeDisc / inclqty
            Else
                inclprice = amountBeforeDisc
            End If
            targetRow.Cells("Price").Value = Format(Val(inclprice), "")
            ' Amount holds the post-discount line value before tax, formatted with the form's
            ' DecimalPoint pattern.
            targetRow.Cells("Amount").Value = Format(Val(amountBeforeTax), DecimalPoint)

            ' Tax shares follow the same switch. With the checkbox on, each rate's share is taken
            ' out of the entered total (115 × 15 / 115 = 15). With it off, each rate is applied to
            ' the backed-out amount (100 × 15 / 100 = 15).
            If inclusiveTaxPrice_checkbox.Checked Then
                If totalTaxRate > 0 Then
                    gst_5_amount = (amountBeforeTax * vat_cgst_rate) / (100 + totalTaxRate)

                    gst_12_amount = (amountBeforeTax * sgstrate) / (100 + totalTaxRate)

                    gst_18_amount = (amountBeforeTax * igstrate) / (100 + totalTaxRate)

                    gst_28_amount = (amountBeforeTax * inclcessrate) / (100 + totalTaxRate)
                End If
            Else
                gst_5_amount = (amountBeforeTax * vat_cgst_rate) / 100

                gst_12_amount = (amountBeforeTax * sgstrate) / 100

                gst_18_amount = (amountBeforeTax * igstrate) / 100

                gst_28_amount = (amountBeforeTax * inclcessrate) / 100
            End If

            ' The four amount cells are written in the same order as the rate cells were read
            ' above; Item_total keeps the figure exactly as entered.
            targetRow.Cells("vat_cgst_amount").Value = Format(Val(gst_5_amount), DecimalPoint)
            targetRow.Cells("sgstAmt").Value = Format(Val(gst_12_amount), DecimalPoint)
            targetRow.Cells("IgstAmt").Value = Format(Val(gst_18_amount), DecimalPoint)
            targetRow.Cells("cessAmt").Value = Format(Val(gst_28_amount), DecimalPoint)
            targetRow.Cells("Item_total").Value = Format(inclItemTotal, DecimalPoint)
            ' additionalItemdetail receives the row's barcode only after all of the row's price
            ' and tax cells have been rewritten.
            Call additionalItemdetail(targetRow.Cells("Barcode").Value)
        End If
        ' These steps run whether or not a row was found: the input is cleared for the next use,
        ' totals are recomputed through netamount, and focus returns to the grid.
        inclusive_price_txt.Text = ""
        Call netamount()
        pricechange_panel.Visible = False
        Call grid_focus()
    End Sub

    ''' <summary>
    ''' Closes the panel without applying anything; unlike incl_price, it leaves the typed value in
    ''' the box.
    ''' </summary>
    Private Sub cancelBtn_inclusivePanel_Click(sender As Object, e As EventArgs) Handles cancelBtn_inclusivePanel.Click
        pricechange_panel.Visible = False
        Call grid_focus()
    End Sub

    ''' <summary>
    ''' Enter (character 13) on the OK button applies the entered total the same way Enter in the
    ''' input box does.
    ''' </summary>
    Private Sub incl_price_ok_btn_KeyPress(sender As Object, e As KeyPressEventArgs) Handles incl_price_ok_btn.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Call incl_price()
        End If
    End Sub


    Private Sub inclusive_price_txt_TextChanged(sender As Object, e As EventArgs) Handles inclusive_price_txt.TextChanged

    End Sub

    ''' <summary>
    ''' Enter in the input box applies the price directly, so the OK button does not need to be
    ''' reached.
    ''' </summary>
    Private Sub inclusive_price_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles inclusive_price_txt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Call incl_price()
        End If
    End Sub

    ''' <summary>
    ''' The button view form is shown modally with this form as owner, so grid focus is restored
    ''' only after it closes.
    ''' </summary>
    Private Sub ButtonViewBtn_Click(sender As Object, e As EventArgs) Handles ButtonViewBtn.Click
        Try
            ButtonViewForm.Owner = Me
            ButtonViewForm.ShowDialog()
            Call grid_focus()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub odometer_reading_txt_TextChanged(sender As Object, e As EventArgs) Handles odometer_reading_txt.TextChanged

    End Sub

    Private Sub next_change_km_txt_TextChanged(sender As Object, e As EventArgs) Handles next_change_km_txt.TextChanged

    End Sub

    Private Sub next_change_date_TimePicker_ValueChanged(sender As Object, e As EventArgs) Handles next_change_date_TimePicker.ValueChanged

    End Sub
    ''' <summary>
    ''' Profit is the sum of each line's taxable value, less the header discount, less the sum of
    ''' unit cost times quantity. Example: qty 2 at 50 with 10% off gives 90, which becomes 78.26
    ''' with inclusive tax at 15%. A unit cost of 30 adds 60 to cost, so with a header discount of 5
    ''' the profit is 78.26 − 5 − 60 = 13.26.
    ''' </summary>
    Public Sub CalculateInvoiceProfit()
        Try
            ' --- 1. Initialize Variables ---
            Dim totalItemTaxableAmount As Decimal = 0
            Dim totalCostOfGoodsSold As Decimal = 0 ' sum of cost * qty
            ' The header discount is read once and subtracted from the combined total; it is not
            ' spread over the lines.
            Dim inv_discount As Decimal = Val(disc_from_gross_txt.Text)

            ' Declared as Object so that gettable and dt are resolved late on whichever connection
            ' class is created; the same instance serves every row's cost query.
            Dim ClassObject As Object
            If Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server Then ' PostgreSQL
                ClassObject = New Class_postgresqlConnection()
            Else ' MS SQL Server
                ClassObject = New Class1()
            End If

            ' --- 2. Iterate Through Data Grid View Rows ---
            For Each row As DataGridViewRow In DataGridView1.Rows
                ' The placeholder new row, rows with neither barcode nor item id, and rows with
                ' zero quantity add nothing to sales or cost.
                If row.IsNewRow Then Continue For

                ' --- 3. Get Item Information ---
                Dim barcodeValue As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString().Trim(), "")
                Dim itemId As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString().Trim(), "")

                ' Skip empty rows
                If String.IsNullOrEmpty(barcodeValue) AndAlso String.IsNullOrEmpty(itemId) Then
                    Continue For
                End If

                Dim currentQty As Decimal = Val(If(row.Cells("Qty").Value IsNot Nothing, row.Cells("Qty").Value.ToString(), "0"))
                If currentQty = 0 Then Continue For

                Dim priceValue As Decimal = Val(If(row.Cells("Price").Value IsNot Nothing, row.Cells("Price").Value.ToString(), "0"))
                Dim itemDiscount As Decimal = Val(If(row.Cells("Discount").Value IsNot Nothing, row.Cells("Discount").Value.ToString(), "0"))
                Dim disct_type As String = If(row.Cells("disctype").Value IsNot Nothing, row.Cells("disctype").Value.ToString().Trim(), "")

                ' --- 4. Calculate Line Item Values ---
                Dim item_disc = 0D
                ' A percentage discount is taken from qty × price; any other type is treated as a
                ' flat amount for the whole line.
                If disct_type = "%" Then
                    item_disc = (currentQty * priceValue * itemDiscount) / 100
                Else
                    item_disc = itemDiscount
                End If

                Dim lineItemTotal As Decimal = (currentQty * priceValue)
                Dim lineItemTaxableAmount = lineItemTotal - item_disc

                ' --- Deduct Taxes ONLY if it's an "Inclusive Tax" invoice ---
                If inclusiveTaxPrice_checkbox.Checked Then
                    ' The line value is reduced to its pre-tax base only when prices include tax;
                    ' otherwise the discounted line total already counts as taxable.
                    Dim vat_cgst_rate As Decimal = Val(If(row.Cells("vat_cgst_rate").Value IsNot Nothing, row.Cells("vat_cgst_rate").Value.ToString(), "0"))
                    Dim sgst_rate As Decimal = Val(If(row.Cells("sgst_rate").Value IsNot Nothing, row.Cells("sgst_rate").Value.ToString(), "0"))
                    Dim igst_rate As Decimal = Val(If(row.Cells("igstrate").Value IsNot Nothing, row.Cells("igstrate").Value.ToString(), "0"))
                    Dim cess_rate As Decimal = Val(If(row.Cells("cessRate").Value IsNot Nothing, row.Cells("cessRate").Value.ToString(), "0"))
                    Dim totalTaxRate As Decimal = vat_cgst_rate + sgst_rate + igst_rate + cess_rate

                    If totalTaxRate > 0 Then
                        ' Reverse Calculate Net Price if Tax was Inclusive: Net = Total / (1 + TotalRate/100)
                        lineItemTaxableAmount = lineItemTaxableAmount / (1 + (totalTaxRate / 100))
                    End If
                End If

                totalItemTaxableAmount += lineItemTaxableAmount ' Sum of Taxable Amounts on DataGridView

                ' --- 5. Get Cost and Calculate COGS ---
                Dim unitCost As Decimal = 0
                Dim query As String = ""

                ' Cost is looked up by item id first, and by barcode only when the id is blank.
                ' Quotes are doubled before the value goes into the text, and the text from
                ' GetCompanyBranchFilter is appended as a further condition.
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then ' SQL Server 
                    If Not String.IsNullOrEmpty(itemId) Then
                        query = "SELECT TOP 1 [cost] FROM [product_master_quick_search] WHERE [itemId] = '" & itemId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
                    ElseIf Not String.IsNullOrEmpty(barcodeValue) Then
                        query = "SELECT TOP 1 [cost] FROM [product_master_quick_search] WHERE [barcode] = '" & barcodeValue.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
                    End If
                Else ' PostgreSQL 
                    If Not String.IsNullOrEmpty(itemId) Then
                        ' Runs the same lookup in PostgreSQL form, with LIMIT 1 in place of TOP 1
                        ' and unbracketed names.
                        query = "SELECT cost FROM product_master_quick_search WHERE itemId = '" & itemId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " LIMIT 1"
                    ElseIf Not String.IsNullOrEmpty(barcodeValue) Then
                        query = "SELECT cost FROM product_master_quick_search WHERE barcode = '" & barcodeValue.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " LIMIT 1"
                    End If
                End If


                ' One query runs per grid line. If nothing comes back or the cost is null,
                ' unitCost stays 0 and the whole line value counts as profit.
                If Not String.IsNullOrEmpty(query) Then
                    ClassObject.gettable(query)
                    If ClassObject.dt.Rows.Count > 0 AndAlso Not IsDBNull(ClassObject.dt.Rows(0).Item("cost")) Then
                        unitCost = Val(ClassObject.dt.Rows(0).Item("cost").ToString())
                    End If
                End If

                ' Calculate COGS for THIS line item
                totalCostOfGoodsSold += (unitCost * currentQty)
            Next

            ' --- 6. Final Calculations ---

            ' Subtract header discount from the total returned value
            Dim netTotalValue As Decimal = totalItemTaxableAmount - inv_discount

            ' Gross Profit = Net Total Value (sales after disc and tax) - Total Cost of Goods Sold

            Dim totalProfit = netTotalValue - totalCostOfGoodsSold


            ' Display Total Profit in the TextBox
            profitTxt.Text = Format(totalProfit, If(String.IsNullOrEmpty(DecimalPoint), "0.00", DecimalPoint))

        Catch ex As Exception
            ' Any failure is reported in a message box, and the profit box keeps its previous
            ' text.
            MsgBox("Error calculating profit: " & ex.Message, MsgBoxStyle.Critical, "Profit Calculation Error")
        End Try
    End Sub


    Private Sub ProfitBtn_Click(sender As Object, e As EventArgs) Handles ProfitBtn.Click
        Dim per As New ClassPermission()
        ' Profit is shown only when the Financial Report permission reads exactly "full
        ' permission" or "full"; any other value is refused.
        Dim permission = per.GetPermission("Financial Report")
        If permission = "full permission" OrElse permission = "full" Then
            CalculateInvoiceProfit()
        Else
            MsgBox("You do not have permission to view profit.", MsgBoxStyle.Exclamation, "Access Denied")
        End If
    End Sub

    Private Sub profitTxt_TextChanged(sender As Object, e As EventArgs) Handles profitTxt.TextChanged

    End Sub

    Private Sub clientStatementBtn_Click(sender As Object, e As EventArgs) Handles clientStatementBtn.Click
        Try
            ' Voucher types listed in parentVouchers_for_Sundry_Creditors open a supplier
            ' statement; every other voucher opens a customer statement.
            Dim ledger As String = If(Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher), "Sundry Creditors", "Sundry Debtors")

            ' The open statement is closed first, so the ledger type, client and title set below
            ' apply to the instance shown afterwards.
            Client_account_ledger.Close()

            Client_account_ledger.ledger_type = ledger

            ' A blank client id, or an id of 0, is passed on as empty.
            If Not String.IsNullOrWhiteSpace(clientIdTxt.Text) AndAlso clientIdTxt.Text.Trim() <> "0" Then
                Client_account_ledger.clientId = clientIdTxt.Text.Trim()
            Else
                Client_account_ledger.clientId = ""

            End If

            ' Set label based on language and ledger type
            If language = "AR" Then
                Client_account_ledger.Label7.Text = If(ledger = "Sundry Creditors", "كشف حساب المورد", "كشف حساب عميل")

            Else
                Client_account_ledger.Label7.Text = If(ledger = "Sundry Creditors", "Supplier Account Statement", "Customer Account Statement")

            End If

            ' Set MDI parent and show form

            Dim mdiForm = If(Me.MdiParent, MainFormShared)
            ' The statement is placed under this form's MDI parent, or under MainFormShared when
            ' there is none, but only if that form is an MDI container; otherwise it opens as a
            ' free window.
            If mdiForm IsNot Nothing AndAlso mdiForm.IsMdiContainer Then
                Client_account_ledger.MdiParent = mdiForm
            End If
            Client_account_ledger.Show()
            Client_account_ledger.BringToFront()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Error")
        End Try
    End Sub


    ''' <summary>
    ''' Fills the payment box with one "name : amount" line per payment row of the voucher, so two
    ''' rows give two lines joined by a newline. Rows with zero or negative amounts are left out.
    ''' </summary>
    Public Sub LoadPaymentTypesDetails(ByVal voucherNumber As String)
        Try
            ' Ensure the control exists and clear existing text
            If PaymentTypes_richText Is Nothing Then
                Return
            End If
            ' Clearing comes before the voucher check, so an empty voucher number leaves the box
            ' blank instead of showing the previous voucher's payments.
            PaymentTypes_richText.Clear()

            ' Exit if voucher number is empty
            If String.IsNullOrWhiteSpace(voucherNumber) Then
                Return
            End If

            ' Determine the correct payment table name using ClassTableNameData
            If String.IsNullOrEmpty(paymentTableName) Then
                ' The payment table name is resolved once from Parent_Voucher and kept in
                ' paymentTableName for later calls. If it stays empty, no query runs and the box
                ' stays empty.
                Dim ClassTableNameDataObject As New ClassTableNameData
                ClassTableNameDataObject.TableName(Parent_Voucher)
                paymentTableName = ClassTableNameDataObject.paymentTable
            End If

            ' Prepare a StringBuilder for performance
            Dim sb As New System.Text.StringBuilder()
            Dim aggregatedTotal As Decimal = 0D

            If Not String.IsNullOrEmpty(paymentTableName) Then
                ' The two servers differ in more than syntax. SQL Server joins payment_type and
                ' compares company and branch as quoted text. PostgreSQL lowercases the table
                ' name, aliases payment_type_master's columns to the SQL Server names so the loop
                ' below reads both alike, and compares company and branch as numbers through Val.
                Dim classObject As Object
                If Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server Then ' PostgreSQL
                    classObject = New Class_postgresqlConnection()
                Else ' MS SQL Server
                    classObject = New Class1()
                End If

                ' Build the query based on the database server
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    'sql db
                    classObject.gettable(
                       "SELECT B.[payment_type_name], B.[payment_type_name_ar], A.[amount] " &
                       $"FROM [{paymentTableName}] A " &
                       "INNER JOIN [payment_type] B ON A.[payment_type_id] = B.id " &
                       "WHERE A.voucher_no = '" & voucherNumber.Replace("'", "''") & "' " &
                       "AND A.company = '" & CompanyId & "' " &
                       "AND A.branch = '" & BranchId & "' " &
                       "ORDER BY A.[id] ASC")
                Else
                    ' PostgreSQL query
                    classObject.gettable(
                         "SELECT b.""Payment_type_en"" AS payment_type_name, b.""Payment_type_ar"" AS payment_type_name_ar, a.amount " &
                         $"FROM public.{paymentTableName.ToLower()} a " &
                         "INNER JOIN public.payment_type_master b ON a.payment_type_id = b.id " &
                         "WHERE a.voucher_no = '" & voucherNumber.Replace("'", "''") & "' " &
                         "AND a.company = " & Val(CompanyId) & " " &
                         "AND a.branch = " & Val(BranchId) & " " &
                         "ORDER BY a.id ASC")
                End If

                ' If data exists, iterate through the results
                If classObject.dt IsNot Nothing AndAlso classObject.dt.Rows.Count > 0 Then
                    For Each dtRow As System.Data.DataRow In classObject.dt.Rows
                        ' Determine the payment type name based on language
                        Dim paymentTypeNameDisplay As String = ""
                        ' In Arabic, the Arabic name is used when present and not blank, and the
                        ' English name otherwise; a row with neither shows an empty name before
                        ' the colon.
                        If language = "AR" AndAlso classObject.dt.Columns.Contains("payment_type_name_ar") AndAlso
                           Not IsDBNull(dtRow("payment_type_name_ar")) AndAlso
                           Not String.IsNullOrWhiteSpace(dtRow("payment_type_name_ar").ToString()) Then
                            paymentTypeNameDisplay = dtRow("payment_type_name_ar").ToString().Trim()
                        ElseIf classObject.dt.Columns.Contains("payment_type_name") AndAlso Not IsDBNull(dtRow("payment_type_name")) Then
                            paymentTypeNameDisplay = dtRow("payment_type_name").ToString().Trim()
                        End If

                        ' Get and validate the amount
                        Dim amountForThisRow As Decimal = 0D
                        If classObject.dt.Columns.Contains("amount") AndAlso Not IsDBNull(dtRow("amount")) Then
                            amountForThisRow = Val(dtRow("amount").ToString())
                        End If

                        ' Only add rows with a positive amount
                        If amountForThisRow > 0D Then
                            aggregatedTotal += amountForThisRow
                            ' A newline goes only before the second and later entries, so the text
                            ' has no leading or trailing blank line.
                            If sb.Length > 0 Then sb.AppendLine() ' Add a newline between entries
                            ' Amounts use the DecimalPoint pattern, falling back to two decimal
                            ' places when that pattern is empty.
                            sb.Append(String.Format("{0} : {1}", paymentTypeNameDisplay, Format(amountForThisRow, If(String.IsNullOrEmpty(DecimalPoint), "0.00", DecimalPoint))))
                        End If
                    Next
                End If
            End If
            ' The text is set once, after the loop. If an error is raised before this point it is
            ' ignored, and the box stays as cleared above.
            PaymentTypes_richText.Text = sb.ToString()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The notes panel is attached to the form if it has no parent, given a fixed 250 × 200 layout
    ''' with OK and Cancel side by side, and centred in its container.
    ''' </summary>
    Private Sub NotesBtn_Click(sender As Object, e As EventArgs) Handles NotesBtn.Click
        Try
            ' Ensure NotesPanel is available as a standalone panel
            If NotesPanel.Parent Is Nothing Then
                Me.Controls.Add(NotesPanel)
            End If

            ' Set the size of the NotesPanel
            NotesPanel.Size = New Size(250, 200)
            NotesPanel.BackColor = Color.WhiteSmoke
            NotesPanel.BorderStyle = BorderStyle.FixedSingle

            ' Set the size and location of the RichTextBox
            notes_richtext.Size = New Size(240, 125)
            NotesOkbtn.Location = New Point(10, 160) ' Left side
            NotesOkbtn.Size = New Size(110, 30)

            Notescancelbtn.Location = New Point(130, 160) ' Right side
            Notescancelbtn.Size = New Size(110, 30)

            ' Show the panel
            NotesPanel.Visible = True
            NotesPanel.BringToFront()
            ' Recording the panel in the displayPanel field lets the centring below work on it.
            displayPanel = NotesPanel

            Dim containerControl As Control = If(displayPanel.Parent, Me)
            If containerControl IsNot Nothing Then
                ' Integer division centres the panel: in an 800 × 600 client area it lands at (800
                ' − 250) \ 2 = 275 and (600 − 200) \ 2 = 200.
                displayPanel.Left = (containerControl.ClientSize.Width - displayPanel.Width) \ 2
                displayPanel.Top = (containerControl.ClientSize.Height - displayPanel.Height) \ 2
            End If

            notes_richtext.Focus()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Cancel only hides the panel; the typed notes stay, and the button colour is already kept
    ''' current by the TextChanged handler.
    ''' </summary>
    Private Sub Notescancelbtn_Click(sender As Object, e As EventArgs) Handles Notescancelbtn.Click
        NotesPanel.Visible = False
    End Sub

    ''' <summary>
    ''' OK hides the panel and refreshes the button colour.
    ''' </summary>
    Private Sub NotesOkbtn_Click(sender As Object, e As EventArgs) Handles NotesOkbtn.Click
        NotesPanel.Visible = False
        UpdateNotesButtonColor()
    End Sub
    ''' <summary>
    ''' The notes button turns red while the notes hold any non-whitespace text and returns to
    ''' notesBtnDefaultBackColor otherwise. The text stays white in both states, and errors are
    ''' ignored.
    ''' </summary>
    Private Sub UpdateNotesButtonColor()
        Try
            If NotesBtn IsNot Nothing Then
                ' Check if RichTextBox is empty
                If Not String.IsNullOrWhiteSpace(notes_richtext.Text) Then
                    ' Highlight button when there is text
                    NotesBtn.BackColor = Color.Red
                    NotesBtn.ForeColor = Color.White ' Optional: Change text color for contrast
                Else
                    ' Reset button color when empty
                    NotesBtn.BackColor = notesBtnDefaultBackColor
                    NotesBtn.ForeColor = Color.White
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recolouring on every change keeps the button in step with the notes, whether they are typed
    ''' or set into the box from code.
    ''' </summary>
    Private Sub notes_richtext_TextChanged(sender As Object, e As EventArgs) Handles notes_richtext.TextChanged
        UpdateNotesButtonColor()
    End Sub
End Class
