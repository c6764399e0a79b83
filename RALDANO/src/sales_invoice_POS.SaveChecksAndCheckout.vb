' Runs the save path of the point-of-sale voucher form. saveButtonFunction checks the grid rows,
' the chosen client and the totals, then hands off to save1. For invoices and notes, save1 opens a
' Checkout dialog owned by this form; for other voucher types it asks for confirmation, zeroes the
' shared payment values and calls save2 directly. save2 stores the voucher, first deleting the
' earlier rows when the form is in edit mode, and prints, clears and advances the number only when
' save leaves lastSaveFailed false. The isSaving flag and the disabled save button stop a second
' save from starting while one is running.
Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, showing a message and often
    ''' moving the grid cursor to the row at fault. save1 is reached only if every enabled check
    ''' passes. The Finally block resets the flag and re-enables the button on every exit path,
    ''' including each Exit Sub and any exception.
    ''' </summary>
    Private Sub saveButtonFunction()

        ' A second click or event during a save returns here at once, before the Try, so it leaves
        ' the button state of the running save alone.
        If isSaving Then Exit Sub
        isSaving = True
        savebtn.Enabled = False

        Try

            ' This check applies only to sales invoices when the setting string is "1". Rows with
            ' neither barcode nor item id are skipped, and a minimum of zero or less means the
            ' item has no limit.
            If Parent_Voucher = "Sales Invoice" AndAlso min_sell_price_alert = "1" Then
                For Each row As DataGridViewRow In DataGridView1.Rows
                    If row.IsNewRow Then Continue For

                    Dim barcodeText As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString(), "")
                    Dim itemId As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString(), "")

                    If String.IsNullOrWhiteSpace(barcodeText) AndAlso String.IsNullOrWhiteSpace(itemId) Then Continue For

                    Dim minSalePrice As Decimal = GetMinSalePriceForItem(itemId, barcodeText)

                    If minSalePrice > 0 Then
                        Dim taxPercentage As Decimal = CDec(Val(row.Cells("vat_cgst_rate").Value))

                        Dim minSalePriceWithTax As Decimal = minSalePrice
                        ' With tax-inclusive pricing, the stored minimum is raised by the row's
                        ' tax rate so both sides compare on the same basis; for example, a minimum
                        ' of 100 at a 15 rate becomes 115.00.
                        If inclusiveTaxPrice_checkbox.Checked Then
                            minSalePriceWithTax = minSalePrice * (1 + (taxPercentage / 100))
                        End If
                        minSalePriceWithTax = Math.Round(minSalePriceWithTax, 2)

                        Dim rowSellingPrice As Decimal = CDec(Val((If(row.Cells("Price").Value, "0")).ToString()))

                        Dim rowDiscountType As String = If(row.Cells("disctype").Value IsNot Nothing, row.Cells("disctype").Value.ToString(), "")
                        Dim rowDiscount As Decimal = CDec(Val((If(row.Cells("Discount").Value, "0")).ToString()))

                        ' A missing, zero or negative quantity is treated as 1, so the per-unit
                        ' discount division below never divides by zero.
                        Dim rowQuantity As Decimal = CDec(Val((If(row.Cells("Qty").Value, "1")).ToString()))
                        If rowQuantity <= 0 Then rowQuantity = 1

                        Dim rowNetPrice As Decimal = rowSellingPrice

                        ' A "%" discount scales the price; any other type is taken as an amount
                        ' for the whole row and spread per unit. Example: price 50, discount 10,
                        ' quantity 4 gives 50 - 2.5 = 47.50; with type "%" it gives 45.00.
                        If rowDiscountType = "%" Then
                            rowNetPrice = rowSellingPrice * (1 - (rowDiscount / 100))
                        Else
                            rowNetPrice = rowSellingPrice - (rowDiscount / rowQuantity)
                        End If

                        rowNetPrice = Math.Round(rowNetPrice, 2)

                        ' The row fails if either the list price or the discounted price is under
                        ' the minimum. The 0.009 tolerance lets values equal to the minimum after
                        ' rounding pass: with a minimum of 115.00, a net of 115.00 passes, while
                        ' 114.99 fails because it is below 114.991.
                        If CDbl(rowSellingPrice) < CDbl(minSalePriceWithTax) - 0.009 OrElse CDbl(rowNetPrice) < CDbl(minSalePriceWithTax) - 0.009 Then

                            Dim itemName As String = If(row.Cells("Description").Value IsNot Nothing, row.Cells("Description").Value.ToString(), barcodeText)

                            If language = "AR" Then
                                MessageBox.Show("سعر البيع للمنتج (" & itemName & ") أقل من الحد الأدنى المسموح به (" & Format(minSalePriceWithTax, "0.00") & ")..!!",
                                    "خطأ في التحقق", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Sale price for product (" & itemName & ") cannot be below minimum sale price (" & Format(minSalePriceWithTax, "0.00") & ")..!!",
                                    "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            ' Selects the row and puts the cursor on its price cell so the user
                            ' can correct it directly.
                            row.Selected = True
                            DataGridView1.CurrentCell = row.Cells("Price")

                            Exit Sub
                        End If
                    End If
                Next
            End If

            ' This check runs only when stock keeping is "Yes" and the voucher is a sales invoice,
            ' debit note or damage entry. Balancestock_func decides for each row from the barcode,
            ' quantity and item id, and a missing quantity is passed as 0. A False result stops
            ' the save with the quantity cell focused.
            If stock_keeping = "Yes" AndAlso (Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note" OrElse Parent_Voucher = "Damage") Then
                For Each row As DataGridViewRow In DataGridView1.Rows
                    If row.IsNewRow Then Continue For

                    Dim barcodeText As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString(), "")
                    Dim itemId As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString(), "")
                    Dim quantity As Decimal = CDec(Val(If(row.Cells("Qty").Value IsNot Nothing, row.Cells("Qty").Value.ToString(), "0")))

                    If String.IsNullOrWhiteSpace(barcodeText) AndAlso String.IsNullOrWhiteSpace(itemId) Then Continue For
                    If Not Balancestock_func(barcodeText, quantity, itemId) Then
                        row.Selected = True
                        DataGridView1.CurrentCell = row.Cells("Qty")
                        Exit Sub
                    End If
                Next
            End If

            ' With the ledger option chosen and a name typed, the name must match an
            ' account_ledger row inside the company/branch filter. The Arabic or English name
            ' column is used depending on the interface language. Empty combo text skips this
            ' check. Single quotes are doubled so names containing them still match.
            If client_ledger_radio_button.Checked And Len(client_combobox.Text) > 0 Then
                If language = "AR" Then
                    obj.gettable("select id from [account_ledger] where ledger_name_ar = N'" + client_combobox.Text.Replace("'", "''") + "' and " + GetCompanyBranchFilter(""))
                    ' A match needs no further action; only a missing match blocks the save.
                    If obj.dt.Rows.Count > 0 Then

                    Else
                        MessageBox.Show("أدخل عميل صالح..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Else
                    obj.gettable("select id from [account_ledger] where ledger_name = N'" + client_combobox.Text.Replace("'", "''") + "' and " + GetCompanyBranchFilter(""))
                    If obj.dt.Rows.Count > 0 Then

                    Else
                        MessageBox.Show("Enter A valid Client..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            End If


            ' These checks run when the integration setting is "1" and the voucher is a sales
            ' invoice or credit note. The client's ledger row is fetched together with its
            ' country, state and city names in both languages, limited to active ledgers under the
            ' group named by ParentGroup and to the company/branch filter.
            If ZatcaIntegrationStatus = "1" And
               (Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note") Then
                Dim query As String = ""
                Dim cr_no As String = ""


                query = "
                  SELECT  a.id,[ledger_name] ,[ledger_name_ar]   ,[tax_no]   ,[cr_no]    ,c.[country],c.country_ar  ,d.[stateName]  ,d.stateName_ar    ,e.[cityName]  ,e.cityName_ar  ,[district],[district_ar] ,[StreetName], [StreetName_ar],[Additional_StreetName],[Additional_StreetName_ar]   ,[building_no]    ,[PlotIdentification]   ,[pincode]
                          FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id left outer join [countryMaster]C on A.country=c.id left outer join [stateMaster]D on A.state=D.id  left outer join [cityMaster]E on A.cityName=E.id  
                 
                        
                        where status='1' and B.[account_group_name]=N'" + ParentGroup + "' and " + GetCompanyBranchFilter("a") + "
                "

                ' The name filter is appended with AND and uses the same language-dependent column
                ' as the client check above.
                Dim filters As New List(Of String)


                If language = "AR" Then
                    filters.Add("ledger_name_ar=N'" + client_combobox.Text.Replace("'", "''") + "'")
                Else
                    filters.Add("ledger_name=N'" + client_combobox.Text.Replace("'", "''") + "'")
                End If


                If filters.Count > 0 Then
                    query += " AND " & String.Join(" AND ", filters)
                End If


                obj.gettable(query)


                ' Only the first matching row is read. tax_id is a form-level value, not a local,
                ' and is cleared below when no ledger matches, so a sale without a matching client
                ' skips all address checks.
                If obj.dt.Rows.Count > 0 Then
                    Dim drv As DataRow = obj.dt.Rows(0)
                    tax_id = drv("tax_no").ToString()
                    cr_no = drv("cr_no").ToString()

                    ' These checks only reject values that are non-empty and shorter than the
                    ' minimum, except the tax number, which must be exactly 15 long. Empty values
                    ' pass, other longer values pass, and the characters are not checked to
                    ' be digits.
                    If tax_id <> "" AndAlso tax_id.Length <> 15 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون الرقم الضريبي من 15 رقمًا.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Tax Number Should be 15 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub
                    End If


                    If cr_no <> "" AndAlso cr_no.Length < 10 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يكون رقم السجل التجاري مكونًا من 10 أرقام", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("CR Number Should be 10 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub
                    End If


                    Dim building_no As String = drv("building_no").ToString().Trim()
                    If building_no <> "" AndAlso building_no.Length < 4 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون رقم المبنى من 4 أرقام.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Building Number Should be 4 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub
                    End If


                    Dim plot_no As String = drv("PlotIdentification").ToString().Trim()
                    If plot_no <> "" AndAlso plot_no.Length < 4 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون رقم القطعة من 4 أرقام.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Secondary Number Should be 4 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub
                    End If

                    Dim postal_code As String = drv("pincode").ToString().Trim()
                    If postal_code <> "" AndAlso postal_code.Length < 5 Then
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون الرمز البريدي من 5 أرقام.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Postal Code Should be 5 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub
                    End If

                    ' With a tax number present, the address must be complete. Each part prefers
                    ' the Arabic column and falls back to the English one, so a part fails only
                    ' when it is blank in both languages.
                    If tax_id.Length > 0 Then

                        Dim state As String = If(String.IsNullOrWhiteSpace(drv("stateName_ar").ToString()), drv("stateName").ToString(), drv("stateName_ar").ToString())
                        Dim cityName As String = If(String.IsNullOrWhiteSpace(drv("cityName_ar").ToString()), drv("cityName").ToString(), drv("cityName_ar").ToString())
                        Dim district As String = If(String.IsNullOrWhiteSpace(drv("district_ar").ToString()), drv("district").ToString(), drv("district_ar").ToString())
                        Dim streetName As String = If(String.IsNullOrWhiteSpace(drv("StreetName_ar").ToString()), drv("StreetName").ToString(), drv("StreetName_ar").ToString())

                        If String.IsNullOrWhiteSpace(state) OrElse
                           String.IsNullOrWhiteSpace(cityName) OrElse
                           String.IsNullOrWhiteSpace(district) OrElse
                           String.IsNullOrWhiteSpace(streetName) OrElse
                           String.IsNullOrWhiteSpace(drv("building_no").ToString()) OrElse
                           String.IsNullOrWhiteSpace(drv("PlotIdentification").ToString()) OrElse
                           String.IsNullOrWhiteSpace(drv("pincode").ToString()) Then

                            If language = "AR" Then
                                MessageBox.Show("تفاصيل العميل مفقودة", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Customer Details Missing", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            Exit Sub
                        End If

                    End If
                Else
                    tax_id = ""
                End If

                ' A credit note must reference the original sales voucher number; focus moves to
                ' that box so it can be filled in.
                If Parent_Voucher = "Credit Note" AndAlso String.IsNullOrWhiteSpace(origin_invoice_no.Text) Then
                    If language = "AR" Then
                        MessageBox.Show("لا يمكن الإرجاع بدون رقم قسيمة المبيعات", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Cannot return Without Sales Voucher Number", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    origin_invoice_no.Focus()
                    Exit Sub
                End If


                ' Every real row must have a barcode, a positive item_total and a unit; a Nothing,
                ' DBNull or blank cell fails. A total that cannot be converted to Decimal throws,
                ' and the outer Catch reports it.
                For Each row As DataGridViewRow In DataGridView1.Rows
                    If Not row.IsNewRow Then

                        Dim barcodeValue = row.Cells("barcode").Value
                        If barcodeValue Is Nothing OrElse IsDBNull(barcodeValue) OrElse barcodeValue.ToString().Trim() = "" Then
                            ShowValidationMessage("Enter A valid Barcode", "غير صالح الباركود")
                            Exit Sub
                        End If


                        Dim totalValue = row.Cells("item_total").Value
                        If totalValue Is Nothing OrElse IsDBNull(totalValue) OrElse totalValue.ToString().Trim() = "" OrElse Convert.ToDecimal(totalValue) <= 0 Then
                            ShowValidationMessage("Amount Should be greater than 0", "السعر يجب أن يكون أكبر من 0")
                            Exit Sub
                        End If

                        Dim unitValue = row.Cells("unit").Value
                        If unitValue Is Nothing OrElse IsDBNull(unitValue) OrElse unitValue.ToString().Trim() = "" Then
                            ShowValidationMessage("Enter a Valid Unit", "أدخل وحدة صالحة")
                            Exit Sub
                        End If
                    End If
                Next
            End If

            ' From here on the checks apply to every voucher type, starting with a required
            ' voucher number.
            If String.IsNullOrWhiteSpace(invoicenotxt.Text) Then
                ShowValidationMessage("Voucher No Missing", "القسيمة لا يوجد مفقود")
                invoicenotxt.Focus()
                Exit Sub
            End If

            ' item_count is compared as text, so only the exact string "0" blocks the save.
            If item_count.Text = "0" Then
                ShowValidationMessage("There is no Items", "لا يوجد أي عناصر")
                Exit Sub
            End If

            ' Val reads the leading number in the text, so a subtotal above 99,999,999 is refused.
            If Val(SubTotal_txt.Text) > 99999999 Then
                ShowValidationMessage("Net amount is huge", "المبلغ الإجمالي مرتفع للغاية")
                Exit Sub
            End If
            ' Opening stock may be saved with a zero net amount; every other voucher type needs a
            ' positive one.
            If Parent_Voucher <> "Opening Stock" Then
                If Val(Netamttxt.Text) <= 0 Then
                    ShowValidationMessage("Net amount Should be greater than 0", "يجب أن يكون المبلغ الصافي أكبر من 0")
                    Exit Sub
                End If
            End If

            ' For sales invoices with stock keeping or expiry checking on, any row whose
            ' background is Red or Tomato counts as unavailable stock and blocks the save.
            If Parent_Voucher = "Sales Invoice" Then
                If stock_keeping = "Yes" Or
                     expire_check = 1 Then

                    Dim count As Integer = 0

                    For i As Integer = 0 To DataGridView1.RowCount - 1

                        If DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.Red OrElse
                                DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.Tomato Then

                            count += 1
                        End If
                    Next

                    If count <> 0 Then
                        ShowValidationMessage("Stock not available", "تم تجاوز الكمية")
                        Exit Sub
                    End If
                End If
            End If

            ' All checks passed; save1 chooses between the checkout dialog and a direct save.
            save1()
        Catch ex As Exception
            ' Any exception from the checks or from save1 is shown here, and the Finally below
            ' still resets the guard.
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        Finally
            isSaving = False
            savebtn.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Invoices and notes go through the Checkout dialog. It receives the ledger id, net payable
    ''' text, voucher number and voucher id, and is shown modally with this form as Owner. Other
    ''' voucher types skip payment and call save2 after an OK confirmation.
    ''' </summary>
    Sub save1()
        Try
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Or Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Debit Note" Then
                ' This local obj is a Checkout instance and hides the form's database helper of
                ' the same name inside this block.
                Dim obj As New Checkout
                obj.formName = NameOfForm
                ' An empty client name clears ledgerId, so Checkout gets no ledger left over from
                ' an earlier selection.
                If client_combobox.Text = "" Then
                    ledgerId = ""
                End If
                obj.client_ledger_id = ledgerId
                obj.checkout_net_payable_lbl.Text = Netamttxt.Text
                obj.voucher_no = invoicenotxt.Text
                obj.voucherId = voucherId
                obj.checkout_save_btn.Focus()
                obj.Owner = Me
                obj.ShowDialog()
            Else
                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' No checkout takes place on this path, so the payment values shared through
                    ' ClassVoucherSharedData are zeroed to keep figures from an earlier checkout
                    ' from carrying over.
                    ClassVoucherSharedData.shared_paidAmount = 0
                    ClassVoucherSharedData.shared_BalanceAmount = 0
                    ClassVoucherSharedData.shared_reference_no = ""
                    ClassVoucherSharedData.shared_amount_received = 0
                    ClassVoucherSharedData.shared_change_return = 0
                    save2()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the voucher, replacing the existing record when editing, then prints, clears the form
    ''' and moves to the next number. A failed save stops before printing and keeps the sale on screen.
    ''' </summary>
    Sub save2()
        ' Editing_Label being visible marks edit mode. The old rows are removed only when the
        ' voucher number already exists in the invoice table, so the new save replaces the record
        ' instead of adding a second copy.
        If Editing_Label.Visible Then
            Dim voucherNo As String = invoicenotxt.Text.Replace("'", "''")
            obj.gettable("SELECT voucher_no FROM [" & InvoiceTableName & "] WHERE voucher_no='" + voucherNo + "' and " + GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                ' The deletes and save's writes share one transaction, which save commits or rolls
                ' back when a write fails.
                obj.cmd.Transaction = obj.getconn().BeginTransaction()
                ' Transaction rows are deleted before the invoice row, and QR rows follow only
                ' when a QR table name is set.
                obj.execon("delete [" & TransactionTableName & "] WHERE voucher_no='" + voucherNo + "' and " + GetCompanyBranchFilter(""))
                obj.execon("delete [" & InvoiceTableName & "] WHERE voucher_no='" + voucherNo + "' and " + GetCompanyBranchFilter(""))
                If InvoiceQRTableName <> "" Then
                    obj.execon("delete [" & InvoiceQRTableName & "]  WHERE voucher_no='" + voucherNo + "' and " + GetCompanyBranchFilter(""))
                End If

                ' For these shop types, vehicle transaction rows of sales invoices and credit
                ' notes are deleted too, but only for vehicles inside the company/branch filter.
                If Class_sharedData.Shoptype = "Workshop" Or Class_sharedData.Shoptype = "Spare Parts" Then 'Vehicle related data deleting If shoptype is workshop or spare parts
                    If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                        obj.execon("delete [" & vehicleTransTableName & "] WHERE voucher_no='" + voucherNo + "' and vehicleId in (select id from [vehicle_master] where " + GetCompanyBranchFilter("") + ")")
                    End If
                End If
            End If

            ' obj.dt still holds the voucher lookup result, so the branch follows whether the
            ' voucher existed. Both branches print, clear and renumber only when save succeeds.
            If obj.dt.Rows.Count > 0 Then
                save()
                If lastSaveFailed Then Exit Sub
                print()
                clear()
                newnumber()
                Exit Sub
            Else
                save()
                If lastSaveFailed Then Exit Sub
                print()
                clear()
                newnumber()
            End If
        ElseIf Editing_Label.Visible = False Then
            ' A new voucher takes the next number first, unless a number has already been
            ' allocated for it.
            If isVoucherNumberAllocated = False Then AllocateNextVoucherNumber()
            save()
            ' lastSaveFailed is set by save, and checking it before print keeps a failed voucher
            ' from being printed or cleared.
            If lastSaveFailed Then Exit Sub
            print()
            clear()
            newnumber()
        End If
    End Sub


End Class
