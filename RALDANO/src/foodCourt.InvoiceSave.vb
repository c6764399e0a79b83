' Saves a food-court sale voucher by building one shared named-parameter set on obj.cmd and then
' running a chain of SQL statements that all read it. insertParameters fills that set from the
' form controls, the checkout values in ClassVoucherSharedData and a few lookups, and it must run
' before any statement that uses the @ names. For a new entry, save first checks whether the
' voucher number is already stored; if so it takes the next number, moves payment rows to that
' number and rebuilds the parameters. It then writes the header, the food-court extra fields, a
' history row and a transactionVoucher row. It goes on to the pihTable row (through
' saveTopihTable, which adds its own parameters to the same set), the QR code, the journal entry
' and the ZATCA submission.
Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form

    Private Sub insertParameters()
        ' The set is cleared first, so calling this twice (as save does after renumbering) leaves
        ' no stale values behind.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        ' A zero shared paid amount falls back to the cash received. For example, a paid amount of
        ' 0 with 50 cash received stores 50.
        checkout_Paid_amt = If(ClassVoucherSharedData.shared_paidAmount <> 0, ClassVoucherSharedData.shared_paidAmount, ClassVoucherSharedData.shared_cashReceived)
        checkout_Bal_amt = ClassVoucherSharedData.shared_BalanceAmount
        checkout_refer_no = ClassVoucherSharedData.shared_reference_no
        checkout_amount_received = ClassVoucherSharedData.shared_amount_received
        checkout_change_return = ClassVoucherSharedData.shared_change_return


        obj.cmd.Parameters.AddWithValue("@voucher_no", invoicenotxt.Text)
        VoucherNo = invoicenotxt.Text
        ' Picks the invoice type from the checkout balance and paid amount. Balance 0 or less
        ' gives 1, balance 50 with 20 paid gives 3, and balance 50 with nothing paid gives 2. The
        ' form field invoiceType keeps the same number.
        If checkout_BalanceAmount <= 0 Then ' if purchase without cheak out like 
            obj.cmd.Parameters.AddWithValue("@invoice_type", 1)
            invoiceType = 1
        ElseIf checkout_BalanceAmount > 0 And checkout_PaidAmount > 0 Then
            obj.cmd.Parameters.AddWithValue("@invoice_type", 3)
            invoiceType = 3
        Else
            obj.cmd.Parameters.AddWithValue("@invoice_type", 2)
            invoiceType = 2
        End If

        ' The client defaults to the 'Cash A/c' ledger of this company and branch, or to id 10
        ' when that ledger is missing. A named client below replaces it only if its lookup finds a
        ' row.
        obj.gettable("select  id from [account_ledger] where ledger_name = N'Cash A/c' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            client_id = obj.dt.Rows(0)(0).ToString()
        Else
            client_id = 10 'id = cash 
        End If
        If client_ledger_radio_button.Checked = True Then
            If client_combobox.Text <> "" Then
                ' In Arabic mode the combo text is matched against ledger_name_ar, otherwise
                ' against ledger_name. Single quotes are doubled so a name such as O'Neil still
                ' forms valid SQL.
                If language = "AR" Then
                    obj.gettable("select  id from [account_ledger] where ledger_name_ar = N'" & client_combobox.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                    If obj.dt.Rows.Count > 0 Then
                        client_id = obj.dt.Rows(0)(0).ToString()
                    End If
                Else
                    obj.gettable("select  id from [account_ledger] where ledger_name = N'" & client_combobox.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                    If obj.dt.Rows.Count > 0 Then
                        client_id = obj.dt.Rows(0)(0).ToString()
                    End If
                End If
            End If
        End If
        obj.cmd.Parameters.AddWithValue("@client", client_id)

        If walk_in_client_radio_button.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@walk_in_client", ClientDetails.Text)
        Else
            obj.cmd.Parameters.AddWithValue("@walk_in_client", "")
        End If

        ' New Sales Invoice and Credit Note entries are always dated today, whatever the picker
        ' shows. An entry being edited keeps its picker date.
        If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
            If Not Editing_Label.Visible Then
                entrydate.Value = DateTime.Today ' set date of today date
            End If

        End If

        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDate(entrydate.Value))
        obj.cmd.Parameters.AddWithValue("@time", ClassFormControls.FormatDbTime(entryTime.Value))

        ' This is the pre-tax part of each cart line, summed. A subtotal of 115 at 15% gives 100.
        ' A 0% line counts at its full subtotal.
        obj.cmd.Parameters.AddWithValue("@taxable_amt", CartList.Sum(Function(x) (x.Subtotal / (1 + (x.TaxPercentage / 100)))))
        ' Every line counts toward @taxable_amt, so the non-taxable figure is stored as 0.
        obj.cmd.Parameters.AddWithValue("@nontaxable_amt", 0)

        obj.cmd.Parameters.AddWithValue("@sub_total", Val(SubTotal_txt.Text))
        ' An empty discount box is sent as the text "0" and not parsed.
        If disc_from_gross_txt.Text = "" Then
            obj.cmd.Parameters.AddWithValue("@discount", "0")
        Else
            obj.cmd.Parameters.AddWithValue("@discount", Val(disc_from_gross_txt.Text))
        End If

        Dim taxable_disc_amt As Decimal
        Dim taxNonTax_total As Decimal
        taxable_disc_amt = New Decimal()
        ' The gross discount is split in proportion to the taxable share of the combined taxable
        ' and non-taxable totals, computed as discount / total * taxable. When the total is 0 the
        ' split is skipped and 0 is stored, which avoids a division by zero.
        taxNonTax_total = taxable_total_str + nontaxable_total_str

        If taxNonTax_total > 0 Then
            taxable_disc_amt = Val(disc_from_gross_txt.Text) / CDbl(taxNonTax_total) * CDbl(taxable_total_str)
        End If
        obj.cmd.Parameters.AddWithValue("@taxable_disc_amt", taxable_disc_amt)

        obj.cmd.Parameters.AddWithValue("@gross_amt", Val(gross_amt.Text))
        obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", Val(vattext.Text))
        obj.cmd.Parameters.AddWithValue("@sgst_amount", 0)
        obj.cmd.Parameters.AddWithValue("@igst_amount", 0)
        obj.cmd.Parameters.AddWithValue("@cess_amount", 0)

        ' @net_amt takes the label text as it is, while @Net_payable below takes Val of the same
        ' text.
        obj.cmd.Parameters.AddWithValue("@net_amt", net_amt_label.Text)
        obj.cmd.Parameters.AddWithValue("@Return_amt", "0")
        obj.cmd.Parameters.AddWithValue("@freight_amt", "0")
        obj.cmd.Parameters.AddWithValue("@discountFromNet", Val(disc_from_net_txt.Text))
        obj.cmd.Parameters.AddWithValue("@rounding_off", "0")
        obj.cmd.Parameters.AddWithValue("@Net_payable", Val(net_amt_label.Text))

        obj.cmd.Parameters.AddWithValue("@Paid_amt", Val(checkout_Paid_amt))
        obj.cmd.Parameters.AddWithValue("@Bal_amt", Val(checkout_Bal_amt))


        obj.cmd.Parameters.AddWithValue("@amount_received", Val(checkout_amount_received))
        obj.cmd.Parameters.AddWithValue("@change_return", Val(checkout_change_return))
        obj.cmd.Parameters.AddWithValue("@advance_amt", "0")
        obj.cmd.Parameters.AddWithValue("@client_balanace", 0)

        obj.cmd.Parameters.AddWithValue("@originalInvoice_no", origin_invoice_no.Text)
        obj.cmd.Parameters.AddWithValue("@return_trx_no", "")
        obj.cmd.Parameters.AddWithValue("@quotation_no", "")
        obj.cmd.Parameters.AddWithValue("@contract_no", "")
        If Not order_no_v Is Nothing Then
            obj.cmd.Parameters.AddWithValue("@order_no", order_no_v)
        Else
            obj.cmd.Parameters.AddWithValue("@order_no", "")
        End If

        If checkout_refer_no <> "" Then
            obj.cmd.Parameters.AddWithValue("@refer_no", checkout_refer_no)
        Else
            obj.cmd.Parameters.AddWithValue("@refer_no", "")
        End If


        obj.cmd.Parameters.AddWithValue("@dueOrderdate", "")
        obj.cmd.Parameters.AddWithValue("@amount_in_words", "")
        obj.cmd.Parameters.AddWithValue("@service_ticket_no", "")
        obj.cmd.Parameters.AddWithValue("@service_item_no", "")
        obj.cmd.Parameters.AddWithValue("@aditional_terms", "")
        obj.cmd.Parameters.AddWithValue("@Hijri_date", "")
        obj.cmd.Parameters.AddWithValue("@financial_year", financial_Year)

        ' A voucher type id of 0 or less, or one that isn't numeric, is stored as NULL.
        If Val(voucherId) > 0 Then
            obj.cmd.Parameters.AddWithValue("@voucher_type_id", Val(voucherId))
        Else
            obj.cmd.Parameters.AddWithValue("@voucher_type_id", DBNull.Value)
        End If

        ' The login name is mapped to its user id, which is also kept in receipt_user_id_str for
        ' later use. If no user matches, neither value is set.
        obj.gettable("select  userID from [user_master] where Username =N'" & If(username, "").Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@username", obj.dt.Rows(0)(0).ToString())
            receipt_user_id_str = obj.dt.Rows(0)(0).ToString()
        End If

        ' Both timestamps are set to now on every save, so for a new row the entry and edit times
        ' match.
        obj.cmd.Parameters.AddWithValue("@entryDate", ClassFormControls.FormatDbDateTime(DateTime.Now))
        obj.cmd.Parameters.AddWithValue("@editDate", ClassFormControls.FormatDbDateTime(DateTime.Now))

        ' The token is passed twice, as text here and as a number in @token_no further down.
        obj.cmd.Parameters.AddWithValue("@token", token_no.Text)
        ' The serve type is taken from whichever button is red, checked in the order Delivery,
        ' Parcel, Dine-in, Online. If none is red, @serve_type is an empty string.
        If Delivery_btn.BackColor = Color.Red Then
            obj.cmd.Parameters.AddWithValue("@serve_type", Delivery_btn.Text)
        ElseIf Parcel_btn.BackColor = Color.Red Then
            obj.cmd.Parameters.AddWithValue("@serve_type", Parcel_btn.Text)
        ElseIf dine_in_btn.BackColor = Color.Red Then
            obj.cmd.Parameters.AddWithValue("@serve_type", dine_in_btn.Text)
        ElseIf online_btn.BackColor = Color.Red Then
            obj.cmd.Parameters.AddWithValue("@serve_type", online_btn.Text)
        Else
            obj.cmd.Parameters.AddWithValue("@serve_type", "")
        End If

        ' The report date is the picker value when the picker is enabled. Otherwise a new entry
        ' derives it from the shift end, and an edited entry keeps the report_date control's
        ' value.
        If entrydate.Enabled = True Then
            obj.cmd.Parameters.AddWithValue("@report_date", entrydate.Value)
        Else
            If Not Editing_Label.Visible Then
                ' Reads the first duty_end row and takes its hours from characters 0-1 and its
                ' minutes from characters 3-4. An empty schedule table throws here, and the
                ' exception ends up in save's error handler.
                obj.gettable("SELECT duty_end FROM [work_schedule] where " & GetCompanyBranchFilter(""))
                Dim hr_end_str As String = obj.dt.Rows(0)(0).ToString().Substring(0, 2)
                ' Converting the hour to a number drops its leading zero, so "04:00" becomes 400
                ' when hours and minutes are joined. The current time is built the same way as
                ' HHmm, for example 1015 for 10:15.
                Dim hrEnd As String = CDbl(hr_end_str) + 0
                Dim min_end_str As String = obj.dt.Rows(0)(0).ToString().Substring(3, 2)
                Dim minEnd As String = hrEnd & min_end_str
                Dim hrStart As String = DateTime.Now.ToString("HH:mm:ss.000").Substring(0, 2)
                Dim minStart As String = DateTime.Now.ToString("HH:mm:ss.000").Substring(3, 2)
                Dim startTimeMerge As String = hrStart & minStart ' current time
                Dim startTime As Integer = CInt(startTimeMerge)
                Dim endTime As Integer = CInt(minEnd)
                Dim ReportFinalDate As Date

                ' A sale at or after the shift end counts for today, and one before it counts for
                ' yesterday. With an end of 04:00, a sale at 02:30 (230 < 400) goes to yesterday
                ' and one at 10:15 goes to today.
                If startTime >= endTime Then
                    report_date.Value = DateTime.Now.Date.ToString()
                Else
                    ReportFinalDate = DateTime.Today.AddDays(-1)
                    report_date.Value = ReportFinalDate
                End If
                obj.cmd.Parameters.AddWithValue("@report_date", report_date.Value)
            Else
                obj.cmd.Parameters.AddWithValue("@report_date", report_date.Value)
            End If
        End If

        obj.cmd.Parameters.AddWithValue("@table_no", table_no_lable.Text)
        obj.cmd.Parameters.AddWithValue("@discount_by_point", 0)
        obj.cmd.Parameters.AddWithValue("@inv_point", "")

        ' Val turns a non-numeric token into 0.
        obj.cmd.Parameters.AddWithValue("@token_no", Val(token_no.Text))
        obj.cmd.Parameters.AddWithValue("@narration", notes_richtext.Text)

    End Sub

    ''' <summary>
    ''' Runs the whole save inside one Try. An exception at any step stops the remaining steps and
    ''' shows its message, but statements already executed are not rolled back here.
    ''' </summary>
    Public Sub save()
        Try
            ' Stays Nothing unless a history or transactionVoucher insert reports a problem, so
            ' the summary message at the end appears only then.
            Dim stepErrors As String = Nothing
            insertParameters()
            editing_Number = 0

            ' The duplicate-number check runs only for new entries. Edits keep their number.
            If Editing_Label.Visible = False Then
                Dim voucherCheckingQuery As String

                ' Two query forms are kept, one for each server choice. The default server uses a
                ' bracketed table name with TOP 1, and the other uses the lowercased table name in
                ' the public schema with LIMIT 1.
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    voucherCheckingQuery = $"SELECT TOP 1 [voucher_no] FROM [{InvoiceTableName}] WHERE [voucher_no] = '" & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
                Else
                    voucherCheckingQuery = $"SELECT id FROM public.{InvoiceTableName.ToLower()} WHERE voucher_no = '" & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " LIMIT 1"
                End If

                ' check if already voucher no saveed
                Dim dt As DataTable = obj.gettable(voucherCheckingQuery)

                ' When the number is already taken, the next number is allocated, and payment rows
                ' saved under the old number are moved to the new one.
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

                    Dim voucher_no As String = invoicenotxt.Text
                    Dim newVoucherNo As String = AllocateNextVoucherNumber()

                    ' The payment table name is resolved only once, from the parent voucher type,
                    ' when it has not been set yet.
                    If String.IsNullOrEmpty(paymentTableName) Then
                        Dim classTable = New ClassTableNameData()
                        classTable.TableName(Parent_Voucher)
                        paymentTableName = classTable.paymentTable
                    End If

                    ' Nothing is moved when no payment table is known or when the allocated number
                    ' equals the old one.
                    If Not String.IsNullOrEmpty(paymentTableName) AndAlso voucher_no <> newVoucherNo Then

                        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                            obj.execon($"UPDATE [{paymentTableName}] SET [voucher_no] = '{newVoucherNo}' WHERE [voucher_no] = '{voucher_no.Replace("'", "''")}' AND " & GetCompanyBranchFilter(""))
                        Else
                            Dim paymentTable = paymentTableName.ToLower()
                            Dim branchFilter = GetCompanyBranchFilter("")

                            obj.execon($"UPDATE public.{paymentTable} SET voucher_no = '{newVoucherNo}' WHERE voucher_no = '{voucher_no.Replace("'", "''")}' AND {branchFilter}")
                        End If

                    End If

                    ' The parameters are rebuilt from scratch, so @voucher_no and VoucherNo pick
                    ' up whatever invoicenotxt.Text holds now. The lookups and the report-date
                    ' calculation run again as well.
                    insertParameters()

                End If

            End If


            ' The header row uses the bracketed table syntax whichever server is selected. Its
            ' result is not added to stepErrors.
            obj.execon($"insert into [{InvoiceTableName}] (
                [company]   ,[branch]   ,[voucher_no]   ,[invoice_type]   ,[client]   ,[walk_in_client]   ,[date]   ,[time]   ,
                [taxable_amt]   ,[nontaxable_amt]   ,[sub_total]   ,[discount]   ,[taxable_disc_amt]   ,[gross_amt] ,[vat_cgst_amount],[sgst_amount] ,[igst_amount],[cess_amount],
                [net_amt]   ,[Return_amt]   ,[freight_amt]   ,[discountFromNet]   ,[rounding_off]   ,[Net_payable]   ,[Paid_amt]  
                ,[Bal_amt]   ,[amount_received]   ,[change_return]   ,[advance_amt]   ,[client_balanace]   ,
                [originalInvoice_no]   ,[return_trx_no]   ,[quotation_no]   ,[contract_no]   ,[order_no]   ,[refer_no]   ,[dueOrderdate]   ,
                [amount_in_words]   ,[service_ticket_no]   ,[service_item_no]   ,[aditional_terms]   ,[Hijri_date]   ,[financial_year]   ,
                [username]   ,[entryDate]   ,[editDate]   ,[voucher_type_id]   ,[narration]


                ) values (
                @company  ,@branch  ,@voucher_no  ,@invoice_type  ,@client  ,@walk_in_client  ,@date  ,@time  ,@taxable_amt  ,@nontaxable_amt  ,
                @sub_total  ,@discount  ,@taxable_disc_amt  ,@gross_amt  ,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount  ,@net_amt  ,@Return_amt  ,@freight_amt  ,@discountFromNet  ,
                @rounding_off  ,@Net_payable  ,@Paid_amt  ,@Bal_amt  ,@amount_received  ,@change_return  ,@advance_amt  ,
                @client_balanace  ,@originalInvoice_no  ,@return_trx_no  ,@quotation_no  ,@contract_no  ,@order_no  ,@refer_no  ,@dueOrderdate  ,
                @amount_in_words  ,@service_ticket_no  ,@service_item_no  ,@aditional_terms  ,@Hijri_date  ,@financial_year  ,@username  ,
                @entryDate  ,@editDate  ,@voucher_type_id ,@narration )")

            If Parent_Voucher = "Sales Invoice" Then
                ' The old extra-fields row for this voucher is deleted before the insert, so
                ' re-saving leaves a single row per voucher and branch.
                obj.execon("delete from [Sales_invoice_FoodCourt_ExtraFields] where voucher_no = @voucher_no and " & GetCompanyBranchFilter(""))
                obj.execon("insert into [Sales_invoice_FoodCourt_ExtraFields] (
                    [company], [branch], [voucher_no], [token_no], [serve_type], [report_date], [table_no],
                    [discount_by_point], [inv_point], [financial_year], [username], [entryDate], [editDate]
                ) values (
                    @company, @branch, @voucher_no, @token_no, @serve_type, @report_date, @table_no,
                    @discount_by_point, @inv_point, @financial_year, @username, @entryDate, @editDate
                )")
            End If

            If Parent_Voucher = "Sales Invoice" Then
                ' The history number is one past the highest edited_no for this voucher. A NULL
                ' maximum converts to an empty string, which equals DBNull.Value.ToString, so the
                ' first history row gets 1; after rows 1 and 2 the next is 3.
                obj.gettable($"SELECT max(edited_no) FROM [{InvoiceEditTableName}] WHERE voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString Then
                    editing_Number = 1
                Else
                    editing_Number = obj.dt.Rows(0)(0).ToString() + 1
                End If
                ' These two parameters are added after insertParameters, so they exist only for
                ' this save's remaining statements.
                obj.cmd.Parameters.AddWithValue("@edited_SL_number", editing_Number)
                obj.cmd.Parameters.AddWithValue("@edited_user", UserId)
                ' The history row leaves out the amount received and change returned that the
                ' header stores, and adds the history number and the editing user.
                Dim res As String = obj.execon($"insert into [{InvoiceEditTableName}] (
                [company]   ,[branch]   ,[voucher_no]   ,[invoice_type]   ,[client]   ,[walk_in_client]   ,[date]   ,[time]   ,
                [taxable_amt]   ,[nontaxable_amt]   ,[sub_total]   ,[discount]   ,[taxable_disc_amt]   ,[gross_amt]   ,[vat_cgst_amount],[sgst_amount] ,[igst_amount],[cess_amount],
                [net_amt]   ,[Return_amt]   ,[freight_amt]   ,[discountFromNet]   ,[rounding_off]   ,[Net_payable]   ,[Paid_amt]  
                ,[Bal_amt]   ,[advance_amt]   ,[client_balanace]   ,
                [originalInvoice_no]   ,[return_trx_no]   ,[quotation_no]   ,[contract_no]   ,[order_no]   ,[refer_no]   ,[dueOrderdate]   ,
                [amount_in_words]   ,[service_ticket_no]   ,[service_item_no]   ,[aditional_terms]   ,[Hijri_date]   ,[financial_year]   ,
                [username]   ,[entryDate]   ,[editDate]  ,[voucher_type_id]  ,[edited_no] ,[edited_user] ,[narration]


                ) values (
                @company  ,@branch  ,@voucher_no  ,@invoice_type  ,@client  ,@walk_in_client  ,@date  ,@time  ,@taxable_amt  ,@nontaxable_amt  ,
                @sub_total  ,@discount  ,@taxable_disc_amt  ,@gross_amt  ,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount  ,@net_amt  ,@Return_amt  ,@freight_amt  ,@discountFromNet  ,
                @rounding_off  ,@Net_payable  ,@Paid_amt   ,@Bal_amt  ,@advance_amt  ,
                @client_balanace  ,@originalInvoice_no  ,@return_trx_no  ,@quotation_no  ,@contract_no  ,@order_no  ,@refer_no  ,@dueOrderdate  ,
                @amount_in_words  ,@service_ticket_no  ,@service_item_no  ,@aditional_terms  ,@Hijri_date  ,@financial_year  ,@username  ,
                @entryDate  ,@editDate,@voucher_type_id,@edited_SL_number,@edited_user ,@narration )")
                ' execon's result is treated as success when it is numeric. Any other text is kept
                ' as an error message and shown after the remaining steps.
                If Not IsNumeric(res) Then stepErrors &= res & vbCrLf
            End If

            ' The pihTable row is written only for sales invoices and credit notes dated on or
            ' after the submission start date, and only when submission is switched on and
            ' integration status is "1".
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                'save invoice data inside pihTable, each voucher has his own (Zatca invoice code)
                If entrydate.Value.Date >= submitStartDate.Date Then
                    If submitstart_status Then
                        If ZatcaIntegrationStatus = "1" Then
                            saveTopihTable()
                        End If
                    End If
                End If
            End If


            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                ' Any existing transactionVoucher row for this number and type is deleted before
                ' the insert, so only one remains. Its entryDate column receives the invoice date
                ' (@date), not the current time.
                obj.cmd.Parameters.AddWithValue("@voucherId", voucherId)
                obj.gettable("select  id from [transactionVoucher] where [voucher_no] =@voucher_no and voucher_type=@voucherId and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    obj.execon("delete [transactionVoucher] where [voucher_no] =@voucher_no and voucher_type=@voucherId and " & GetCompanyBranchFilter(""))
                End If
                Dim res As String = obj.execon("insert into [transactionVoucher]
                                ([company]  ,[branch] ,[voucher_no]  ,[username]   ,[entryDate]   ,[voucher_type]  )
                                values (@company,@branch,@voucher_no ,@username, @date,@voucherId)")
                If Not IsNumeric(res) Then stepErrors &= res & vbCrLf
            End If

            Save_Transaction("saveBtn")

            ' QR generation also covers debit notes, which the pihTable and submission blocks do
            ' not.
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Or Parent_Voucher = "Debit Note" Then
                qrcodeGen()
            End If


            If Class_sharedData.JournalEntryParent_Voucher.Contains(Parent_Voucher) Then
                ' Uses VoucherNo, which holds the number from the last parameter build, so a
                ' renumbered voucher posts its journal entry under the new number.
                journalentry.JournalEntry(VoucherNo, Parent_Voucher)
            End If


            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                'integrate  only current date
                If entrydate.Value.Date >= submitStartDate.Date Then
                    If submitstart_status Then
                        If ZatcaIntegrationStatus = "1" Then
                            ' Submission during save happens only when the submit type is
                            ' "ByInvoiceSave" and only for new entries. The returned object is
                            ' late-bound, and its ClearanceStatus and ResponseCode are shown on
                            ' the two status labels.
                            If invoiceSubmitType = "ByInvoiceSave" Then
                                If Editing_Label.Visible = False Then
                                    Dim IntegrationStatus As Object = zatcafunctionXmlCreation.ComposeSignXMLUBL(ZatcaIntegrationType, VoucherNo, Parent_Voucher)
                                    zatcaStatusLabel.Visible = True
                                    zatcaStatusCodeLabel.Visible = True
                                    zatcaStatusLabel.Text = IntegrationStatus.ClearanceStatus
                                    zatcaStatusCodeLabel.Text = IntegrationStatus.ResponseCode

                                End If
                            End If
                        End If
                    End If

                End If
            End If

            ' The history and transactionVoucher rows above are checked and reported here.
            If stepErrors IsNot Nothing Then MsgBox("Error: " & stepErrors, MsgBoxStyle.OkOnly, "Save Error")
        Catch ex As Exception
            ' Any exception raised by any step, including the lookups inside insertParameters, is
            ' reported here as a connection error.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub saveTopihTable()

        Dim invoiceTypeId As String = ""
        ' This local invoiceType hides the form field of the same name. The numeric type from
        ' insertParameters still reaches the table through @invoice_type.
        Dim invoiceType As String = ""
        ' A customer tax id selects the Standard variant and its type id, and an empty tax id
        ' selects the Simplified variant. A parent voucher outside these three types leaves both
        ' values empty.
        If Parent_Voucher = "Sales Invoice" Then
            If tax_id <> "" Then
                invoiceTypeId = "0100000"
                invoiceType = "Standard Invoice"
            Else
                invoiceTypeId = "0200000"
                invoiceType = "Simplified Invoice"
            End If
        ElseIf Parent_Voucher = "Credit Note" Then
            If tax_id <> "" Then
                invoiceTypeId = "0100000"
                invoiceType = "Standard Credit Note"
            Else
                invoiceTypeId = "0200000"
                invoiceType = "Simplified Credit Note"
            End If
        ElseIf Parent_Voucher = "Debit Note" Then
            If tax_id <> "" Then
                invoiceTypeId = "0100000"
                invoiceType = "Standard Debit Note"
            Else
                invoiceTypeId = "0200000"
                invoiceType = "Simplified Debit Note"
            End If

        End If

        obj.cmd.Parameters.AddWithValue("@invoiceType", invoiceType)
        obj.cmd.Parameters.AddWithValue("@invoiceTypeid", invoiceTypeId)
        obj.cmd.Parameters.AddWithValue("@invoicezatcacode", invzatcacode)
        ' Every row starts as "Pending".
        obj.cmd.Parameters.AddWithValue("@zatcastatus", "Pending")

        ' A row with the same voucher number and code is deleted first, so saving again replaces
        ' it and does not add a second row. A Nothing code is matched as an empty string.
        obj.gettable("SELECT voucher_no FROM [pihTable] WHERE voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and invoicezatcacode ='" & If(invzatcacode, "").Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            obj.execon("delete [pihTable] WHERE voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and invoicezatcacode ='" & If(invzatcacode, "").Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
        End If

        ' Several columns take parameters under other names: walkin_client from @walk_in_client,
        ' editeddate from @entryDate, inv_type from @invoice_type and tax_amt from
        ' @vat_cgst_amount.
        obj.execon("
            INSERT INTO [pihTable]
                ([company],
                 [branch],
                 [invoiceType],
                 [invoiceTypeid],
                 [invoicezatcacode],
                 [voucher_no],
                 [client],
                 [walkin_client],
               
                 [username],
                 [editeddate],
                 [date],
                 [time],
                  [inv_type],
                  [sub_total],
                  [discount],
                  [tax_amt],
                  [net_amt],
                  [status]

)
            VALUES
                (@company,
                 @branch,
                 @invoiceType,
                 @invoiceTypeid,
                 @invoicezatcacode,
                 @voucher_no,
                 @client,
                 @walk_in_client,
         
                 @username,
                 @entryDate,
                 @date  ,
                  @time,
                @invoice_type, 
                @sub_total  ,
                @discount  ,
                @vat_cgst_amount  ,
                @net_amt ,
                @zatcastatus)")
    End Sub

End Class
