' Checks a voucher on the form before it is saved, then hands it to the save flow.
' saveButtonFunction runs the checks in a fixed order: purchase number, minimum selling price,
' client ledger lookup, client tax and address data when ZatcaIntegrationStatus is "1", then
' voucher number, item count, amount limits, closed-invoice and stock marks. The first failed
' check shows a message and stops; the Finally block still resets isSaving and re-enables savebtn.
' Only when every check passes does it call save1, which opens the Checkout dialog for invoice and
' note vouchers, or asks for confirmation and calls save2 for the other voucher types.
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' isSaving and the disabled button guard against re-entry. Every Exit Sub below leaves through
    ''' the Finally block, so both are always restored whether validation fails, save1 returns or an
    ''' exception is caught.
    ''' </summary>
    Private Sub saveButtonFunction()
        ' Prevent multiple simultaneous save operations
        If isSaving Then
            Exit Sub
        End If

        isSaving = True
        savebtn.Enabled = False

        Try
            Dim cr_no As String = ""

            'purchase number correction 1/2
            If Parent_Voucher = "Purchase Invoice" Then
                ' A False result from checkoldPurchaseNumber aborts the save for purchase invoices
                ' before any other check runs.
                Dim oldPurchaseNoMsg As Boolean = checkoldPurchaseNumber()
                If oldPurchaseNoMsg = False Then
                    Exit Sub
                End If

            End If
            'purchase number correction 2/2

            ' Sales Price Below Min Selling Price Alert
            If Parent_Voucher = "Sales Invoice" AndAlso min_sell_price_alert = "1" Then
                ' Each grid row that has a barcode or an itemId is checked against its minimum
                ' selling price. The placeholder new row and rows with neither value are skipped.
                For Each row As DataGridViewRow In DataGridView1.Rows
                    If row.IsNewRow Then Continue For
                    Dim barcodeVal As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString(), "")
                    Dim itemIdVal As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString(), "")
                    If String.IsNullOrWhiteSpace(barcodeVal) AndAlso String.IsNullOrWhiteSpace(itemIdVal) Then Continue For

                    ' A minimum of zero or less means no limit applies to the row.
                    Dim minSellPrice As Decimal = GetMinSalePriceForItem(itemIdVal, barcodeVal)
                    If minSellPrice > 0 Then
                        Dim rowTaxRate As Decimal = Val(row.Cells("vat_cgst_rate").Value)
                        Dim minPriceCheck As Decimal = minSellPrice
                        If inclusiveTaxPrice_checkbox.Checked Then
                            ' With tax-inclusive pricing the minimum is raised by the row's tax
                            ' rate. For example, a minimum of 100 at 15% becomes 115.00 after
                            ' rounding.
                            minPriceCheck = minSellPrice * (1 + (rowTaxRate / 100))
                        End If
                        minPriceCheck = Math.Round(minPriceCheck, 2)

                        Dim rowPrice As Decimal = Val((If(row.Cells("Price").Value, "0")).ToString())
                        Dim disctype As String = If(row.Cells("disctype").Value IsNot Nothing, row.Cells("disctype").Value.ToString(), "")
                        Dim discountValue As Decimal = Val((If(row.Cells("Discount").Value, "0")).ToString())
                        ' A missing quantity counts as 1, and zero or negative quantities are
                        ' forced to 1, so the flat-discount division below never divides by zero.
                        Dim qtyValue As Decimal = Val((If(row.Cells("Qty").Value, "1")).ToString())
                        If qtyValue <= 0 Then qtyValue = 1
                        Dim rowEffectivePrice As Decimal = rowPrice
                        If disctype = "%" Then
                            ' A "%" discount scales the price; any other discount type is spread
                            ' per unit. For example, price 120 with 10% gives 108. Price 120 with
                            ' a flat 20 over 4 units gives 120 - 5 = 115.
                            rowEffectivePrice = rowPrice * (1 - (discountValue / 100))
                        Else
                            rowEffectivePrice = rowPrice - (discountValue / qtyValue)
                        End If
                        rowEffectivePrice = Math.Round(rowEffectivePrice, 2)

                        ' Both the list price and the discounted price must reach the minimum,
                        ' within a 0.009 margin for rounding. Against 115.00, a price of 115
                        ' passes, while 114.99 and the 108 above are rejected.
                        If Convert.ToDouble(rowPrice) < (Convert.ToDouble(minPriceCheck) - 0.009) OrElse Convert.ToDouble(rowEffectivePrice) < (Convert.ToDouble(minPriceCheck) - 0.009) Then
                            Dim itemName As String = If(row.Cells("Description").Value IsNot Nothing, row.Cells("Description").Value.ToString(), barcodeVal)
                            If language = "AR" Then
                                MessageBox.Show("سعر البيع للمنتج (" & itemName & ") أقل من الحد الأدنى المسموح به (" & Format(minPriceCheck, "0.00") & ")..!!", "خطأ في التحقق", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Sale price for product (" & itemName & ") cannot be below minimum sale price (" & Format(minPriceCheck, "0.00") & ")..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            ' The offending row is selected and the Price cell made current, so
                            ' the user lands on the value to correct.
                            row.Selected = True
                            DataGridView1.CurrentCell = row.Cells("Price")
                            Exit Sub
                        End If
                    End If
                Next
            End If

            ' The client name must match a ledger in the name column for the current language.
            ' Single quotes are doubled before the name is placed in the SQL text.
            If client_ledger_radio_button.Checked = True And Len(client_combobox.Text) > 0 Then
                'ledger check correction
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    If language = "AR" Then
                        ' On the default server the lookup is limited by GetCompanyBranchFilter.
                        ' On the other server it is limited by company_name_id instead.
                        obj.gettable("select  id from [account_ledger] where ledger_name_ar = N'" & client_combobox.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                    Else
                        obj.gettable("select  id from [account_ledger] where ledger_name = N'" & client_combobox.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
                    End If

                Else
                    Dim ledgerColumn As String = If(language = "AR", "ledger_name_ar", "ledger_name")
                    obj.gettable("SELECT id FROM public.account_ledger WHERE " & ledgerColumn & " = '" & client_combobox.Text.Replace("'", "''") & "' and company_name_id = '" & CompanyId & "'")
                End If


                ' Check if the dataset contains a valid row before accessing it
                If obj.dt.Rows.Count = 0 Then

                    ' No matching ledger row means the typed client name is not a known ledger, so
                    ' the save stops.
                    If language = "AR" Then
                        MessageBox.Show("أدخل عميل صالح..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Enter A valid Client..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Exit Sub
                End If
            End If

            ' For sales invoices and credit notes, this block reads the client's tax and address
            ' data and checks every line item before saving.
            If ZatcaIntegrationStatus = "1" And (Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note") Then

                Dim strSQL As String = ""

                'get active ledger id and other details for client validation
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Selects active ledgers (status '1') under ParentGroup, joined to their country,
                ' state and city names. The ledger-name condition is appended further down.
                strSQL = "
                  SELECT  a.id,[ledger_name] ,[ledger_name_ar]   ,[tax_no]   ,[cr_no]    ,c.[country],c.country_ar  ,d.[stateName]  ,d.stateName_ar    ,e.[cityName]  ,e.cityName_ar  ,[district],[district_ar] ,[StreetName], [StreetName_ar],[Additional_StreetName],[Additional_StreetName_ar]   ,[building_no]    ,[PlotIdentification]   ,[pincode]
                          FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id left outer join [countryMaster]C on A.country=c.id left outer join [stateMaster]D on A.state=D.id  left outer join [cityMaster]E on A.cityName=E.id  
                 
                        where status='1' and B.[account_group_name]=N'" & ParentGroup & "'  and  " & GetCompanyBranchFilter("a") & "
                "
                Else
                    ' The other server has no bracket quoting; its client_details_view gives the same columns.
                    obj.cmd.Parameters.Clear()
                    ' The parameter values are set on obj.cmd before the query text that names
                    ' @parentGroup and @companyId is run. They are cleared after gettable so they
                    ' do not remain on the command.
                    obj.cmd.Parameters.AddWithValue("@parentGroup", ParentGroup)
                    obj.cmd.Parameters.AddWithValue("@companyId", CompanyId)
                    strSQL = "SELECT id, ledger_name, ledger_name_ar, tax_no, cr_no, country, country_ar, ""stateName"", ""stateName_ar"", ""cityName"", ""cityName_ar"", district, district_ar, ""StreetName"", ""StreetName_ar"", ""Additional_StreetName"", ""Additional_StreetName_ar"", building_no, ""PlotIdentification"", pincode FROM client_details_view WHERE status = '1' AND account_group_name = @parentGroup AND CAST(company AS TEXT) = @companyId"
                End If

                ' Get the selected ledger from combobox
                Dim selectedLedger As String = client_combobox.Text.Replace("'", "''")

                ' Create a list for additional conditions
                Dim conditions As New List(Of String)


                ' Ledger Selection
                If language = "AR" Then
                    conditions.Add("ledger_name_ar=N'" & selectedLedger & "'")
                Else
                    conditions.Add("ledger_name=N'" & selectedLedger & "'")
                End If

                ' Add conditions to strSQL if any exist
                If conditions.Count > 0 Then
                    ' conditions always holds exactly one entry here, the ledger name in the
                    ' current language's column. It is joined onto the query for either server.
                    strSQL &= " AND " & String.Join(" AND ", conditions)
                End If

                obj.gettable(strSQL)
                obj.cmd.Parameters.Clear()


                If obj.dt.Rows.Count > 0 Then

                    ' Extract data
                    Dim row As DataRow = obj.dt.Rows(0)
                    ' Only the first matching row is used. tax_id is a form-level field, so the
                    ' value read here is kept beyond this method.
                    tax_id = row("tax_no").ToString()
                    cr_no = row("cr_no").ToString()

                    ' Validate Tax Number Length
                    If tax_id <> "" AndAlso tax_id.Length <> 15 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون الرقم الضريبي من 15 رقمًا.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Tax Number Should be 15 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub ' Stop further processing
                    End If

                    ' Validate CR Number Length
                    If cr_no <> "" AndAlso cr_no.Length < 10 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يكون رقم السجل التجاري مكونًا من 10 أرقام", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("CR Number Should be 10 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub ' Stop further processing
                    End If

                    ' Validate Building No Length
                    Dim building_no As String = row("building_no").ToString().Trim()
                    If building_no <> "" AndAlso building_no.Length < 4 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون رقم المبنى من 4 أرقام.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Building Number Should be 4 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub ' Stop further processing
                    End If

                    ' Validate Plot Identification Length
                    Dim PlotIdentification As String = row("PlotIdentification").ToString().Trim()
                    If PlotIdentification <> "" AndAlso PlotIdentification.Length < 4 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون رقم القطعة من 4 أرقام.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Secondary Number Should be 4 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub ' Stop further processing
                    End If

                    ' Validate Pincode Length
                    Dim pincode As String = row("pincode").ToString().Trim()
                    If pincode <> "" AndAlso pincode.Length < 5 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون الرمز البريدي من 5 أرقام.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Postal Code Should be 5 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub ' Stop further processing
                    End If

                    ' customer data check

                    If tax_id.Length > 0 Then


                        ' Each Arabic field falls back to its English counterpart when blank, so
                        ' either language's value satisfies the check.
                        Dim stateName = If(String.IsNullOrWhiteSpace(row("stateName_ar").ToString()), row("stateName").ToString(), row("stateName_ar").ToString())
                        Dim cityName_ar = If(String.IsNullOrWhiteSpace(row("cityName_ar").ToString()), row("cityName").ToString(), row("cityName_ar").ToString())
                        Dim district_ar = If(String.IsNullOrWhiteSpace(row("district_ar").ToString()), row("district").ToString(), row("district_ar").ToString())
                        Dim streetName_ar = If(String.IsNullOrWhiteSpace(row("StreetName_ar").ToString()), row("StreetName").ToString(), row("StreetName_ar").ToString())
                        ' The save stops if any of state, city, district, street, building number
                        ' or secondary number is blank, or if the postal code is blank.
                        If Not (Not String.IsNullOrWhiteSpace(stateName) AndAlso
                         Not String.IsNullOrWhiteSpace(cityName_ar) AndAlso
                         Not String.IsNullOrWhiteSpace(district_ar) AndAlso
                         Not String.IsNullOrWhiteSpace(streetName_ar) AndAlso
                         Not String.IsNullOrWhiteSpace(row("building_no").ToString()) AndAlso
                         Not String.IsNullOrWhiteSpace(row("PlotIdentification").ToString())) OrElse
                       String.IsNullOrWhiteSpace(row("pincode").ToString()) Then

                            If language = "AR" Then
                                MessageBox.Show("تفاصيل العميل مفقودة", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Customer Details Missing", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            Exit Sub

                        End If

                    End If
                Else
                    ' With no ledger row found, tax_id is cleared so an earlier client's tax
                    ' number is not carried into this voucher.
                    tax_id = ""
                End If

                If Parent_Voucher = "Credit Note" Then
                    ' A credit note cannot be saved without the original sales voucher number;
                    ' focus moves to that box.
                    If String.IsNullOrWhiteSpace(origin_invoice_no.Text) Then
                        If language = "AR" Then
                            MessageBox.Show("لا يمكن الإرجاع بدون رقم قسيمة المبيعات", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Cannot return Without Sales Voucher Number", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        origin_invoice_no.Focus()
                        Exit Sub
                    End If
                End If
                '----------------zatca-----------------
                For Each row As DataGridViewRow In DataGridView1.Rows
                    ' Each filled row needs a barcode, a positive item_total and a unit. A
                    ' non-numeric item_total makes Convert.ToDecimal throw, which ends in the
                    ' Catch block below.
                    If Not row.IsNewRow Then
                        ' Barcode Validation
                        Dim barcodeValue = row.Cells("barcode").Value
                        If barcodeValue Is Nothing OrElse IsDBNull(barcodeValue) OrElse barcodeValue.ToString().Trim() = "" Then
                            ShowValidationMessage("Enter A valid Barcode", "غير صالح الباركود")

                            Exit Sub
                        End If

                        ' Amount Validation
                        Dim amountValue = row.Cells("item_total").Value

                        If amountValue Is Nothing OrElse IsDBNull(amountValue) OrElse amountValue.ToString().Trim() = "" OrElse Convert.ToDecimal(amountValue) <= 0 Then
                            ShowValidationMessage("Amount Should be greater than 0", "السعر يجب أن يكون أكبر من 0")
                            Exit Sub
                        End If

                        ' Unit Validation
                        Dim unitValue = row.Cells("unit").Value
                        If unitValue Is Nothing OrElse IsDBNull(unitValue) OrElse unitValue.ToString().Trim() = "" Then
                            ShowValidationMessage("Enter a Valid Unit", "أدخل وحدة صالحة")

                            Exit Sub
                        End If
                    End If
                Next
                '----------------zatca-----------------
            End If


            ' The checks from here run for every voucher type, whether or not the client checks
            ' above applied.
            If String.IsNullOrWhiteSpace(invoicenotxt.Text) Then
                ShowValidationMessage("Voucher No Missing", "القسيمة لا يوجد مفقود")
                invoicenotxt.Focus()
                Exit Sub
            End If

            ' Only the exact text "0" blocks the save; the count label is compared as text.
            If item_count.Text = "0" Then
                ShowValidationMessage("There is no Items", "لا يوجد أي عناصر")
                Exit Sub
            End If

            ' Val reads the leading number of the subtotal text, so for example "100000000.50"
            ' exceeds the 99999999 limit.
            If Val(SubTotal_txt.Text) > 99999999 Then
                ShowValidationMessage("Net amount is huge", "المبلغ الإجمالي مرتفع للغاية")
                Exit Sub
            End If


            ' Opening stock may have a zero or negative net amount; every other voucher needs a
            ' positive one.
            If Parent_Voucher <> "Opening Stock" Then
                If Val(Netamttxt.Text) <= 0 Then
                    ShowValidationMessage("Net amount Should be greater than 0", "يجب أن يكون المبلغ الصافي أكبر من 0")
                    Exit Sub
                End If
            End If



            If Parent_Voucher = "Sales Invoice" Then

                ' A closed sales invoice can only be saved again when edit_all_inv_status is not
                ' "No".
                If Label36.Text = "Close" And edit_all_inv_status = "No" Then
                    ShowValidationMessage("This invoice has closed", "تم إغلاق هذه الفاتورة")
                    Exit Sub
                End If

                ' When stock or expiry checking is on, rows coloured Red or Tomato count as
                ' unavailable. A single such row blocks the save.
                If stock_keeping = "Yes" Or expire_check = 1 Then

                    Dim i, roww As Integer
                    roww = 0
                    For i = 0 To DataGridView1.RowCount - 1
                        If DataGridView1.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.Red OrElse DataGridView1.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.Tomato Then
                            roww = roww + 1
                        End If
                    Next
                    If roww <> 0 Then
                        ShowValidationMessage("Stock not available", "تم تجاوز الكمية")
                        Exit Sub
                    End If

                End If
            End If
            ' Call the reusable save logic
            save1()

        Catch ex As Exception
            ' Any exception from the checks or from save1 is shown with its source and message,
            ' and the Finally block still restores the button.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        Finally
            isSaving = False
            savebtn.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Shows one of two texts depending on language, always under the "Validation Error" caption
    ''' with a warning icon. Checks that call MessageBox directly use an error icon instead.
    ''' </summary>
    Private Sub ShowValidationMessage(englishMessage As String, arabicMessage As String)

        If language = "AR" Then
            MessageBox.Show(arabicMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else

            MessageBox.Show(englishMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub


    ''' <summary>
    ''' Continues a save that has passed validation.
    ''' </summary>
    Sub save1()
        Try
            'purchase invoice-------------------------------------

            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Or Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Debit Note" Then

                Dim frmCeckout = New Checkout
                frmCeckout.formName = "NormalInvoice"

                'net amount of invoice................
                If client_combobox.Text = "" Then
                    ' With no client text, ledgerId is cleared so Checkout does not receive an id
                    ' left over from an earlier client.
                    ledgerId = ""
                End If
                frmCeckout.client_ledger_id = ledgerId
                frmCeckout.checkout_net_payable_lbl.Text = net_amt_label.Text
                frmCeckout.voucher_no = invoicenotxt.Text
                frmCeckout.voucherId = voucherId

                frmCeckout.checkout_save_btn.Focus()
                frmCeckout.Owner = Me
                ' ShowDialog blocks until Checkout closes. The grid is then given focus back.
                frmCeckout.ShowDialog()
                grid_focus()


                Exit Sub

            End If
            'purchase invoice-------------------------------------
            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                ' The shared payment fields are reset before save2, so amounts from an earlier
                ' checkout are not carried into this save.
                ClassVoucherSharedData.shared_paidAmount = Nothing
                ClassVoucherSharedData.shared_BalanceAmount = Nothing
                ClassVoucherSharedData.shared_reference_no = ""
                ClassVoucherSharedData.shared_amount_received = Nothing
                ClassVoucherSharedData.shared_change_return = Nothing

                Call save2()

            End If

        Catch ex As Exception
            ' Errors raised while opening Checkout or in save2 are reported here and do not reach
            ' the caller's handler.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

End Class
