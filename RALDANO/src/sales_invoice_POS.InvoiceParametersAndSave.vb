' Builds the SQL parameters for a point-of-sale invoice from the form controls and the shared
' checkout values, then stores the invoice. save calls insertParameters first, gives a new invoice
' a fresh number if its current one already exists, and then writes the invoice row, an
' edit-history row, optional vehicle rows and a transactionVoucher row. Every statement uses the
' parameter collection on the shared obj command. Those writes and Save_Transaction share one
' transaction, which is committed only when no step reported an error. QR generation, the journal
' entry and the e-invoice submission run after the commit, and lastSaveFailed records whether the
' last save reached it.
Imports Newtonsoft.Json


Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts False, so before any save has run the form does not treat the sale as failed. save
    ''' sets it True on entry and clears it only right after CommitTransaction.
    ''' </summary>
    Private lastSaveFailed As Boolean = False

#Region "Function / Procedure"

    ''' <summary>
    ''' Clears obj.cmd.Parameters and refills it, so it must run before any statement that reads
    ''' them. Calling it again throws away every parameter added since the last call. It also copies
    ''' the checkout values into form fields and sets VoucherNo, both of which save uses later.
    ''' </summary>
    Private Sub insertParameters()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
        obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
        checkout_Paid_amt = ClassVoucherSharedData.shared_paidAmount
        checkout_Bal_amt = ClassVoucherSharedData.shared_BalanceAmount
        checkout_refer_no = ClassVoucherSharedData.shared_reference_no
        checkout_amount_received = ClassVoucherSharedData.shared_amount_received
        checkout_change_return = ClassVoucherSharedData.shared_change_return
        VoucherNo = invoicenotxt.Text
        obj.cmd.Parameters.AddWithValue("@voucher_no", VoucherNo)

        ''''''''' Code For Due Completion
        If checkout_Bal_amt = 0 Then
            obj.cmd.Parameters.AddWithValue("@invoice_type", 1) ' 1 = cash ,2 = Due , 3 = Due with part payaccount
        ElseIf checkout_Bal_amt > 0 And checkout_Paid_amt > 0 Then
            obj.cmd.Parameters.AddWithValue("@invoice_type", 3)
        Else
            obj.cmd.Parameters.AddWithValue("@invoice_type", 2)
        End If

        'To avoid client getting null value
        obj.gettable("select id from [account_ledger] where ledger_name = N'Cash A/c' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            client_id = obj.dt.Rows(0)(0).ToString
        Else
            client_id = 10
        End If

        ' The ledger lookup runs only when the ledger radio button is checked and a name is
        ' entered. When the language is AR it matches the Arabic ledger name column. An unmatched
        ' name leaves the cash default in place.
        If client_ledger_radio_button.Checked = True Then
            If client_combobox.Text <> "" Then
                If language = "AR" Then
                    obj.gettable("select id from [account_ledger] where ledger_name_ar = N'" & client_combobox.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                    If obj.dt.Rows.Count > 0 Then client_id = obj.dt.Rows(0)(0).ToString
                Else
                    obj.gettable("select id from [account_ledger] where ledger_name = N'" & client_combobox.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                    If obj.dt.Rows.Count > 0 Then client_id = obj.dt.Rows(0)(0).ToString
                End If
            End If
        End If
        obj.cmd.Parameters.AddWithValue("@client", client_id)
        ' The free-text client details are stored only for walk-in sales; otherwise an empty
        ' string is sent.
        If walk_in_client_radio_button.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@walk_in_client", ClientDetails.Text)
        Else
            obj.cmd.Parameters.AddWithValue("@walk_in_client", "")
        End If
        ' For a new Sales Invoice or Credit Note, the date picker itself is reset to today, so the
        ' saved date and the form both show today. Edits keep the date already shown.
        If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
            If Editing_Label.Visible = False Then
                entrydate.Value = Date.Today
            End If
        End If
        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDate(entrydate.Value))
        obj.cmd.Parameters.AddWithValue("@time", ClassFormControls.FormatDbTime(entryTime.Value))
        obj.cmd.Parameters.AddWithValue("@taxable_amt", taxable_total_str)
        obj.cmd.Parameters.AddWithValue("@nontaxable_amt", nontaxable_total_str)
        obj.cmd.Parameters.AddWithValue("@sub_total", Val(SubTotal_txt.Text))

        ' An empty discount box sends "0". Otherwise Val is used, which reads leading digits and
        ' yields 0 for text that does not start with a number.
        If disc_from_gross_txt.Text = "" Then
            obj.cmd.Parameters.AddWithValue("@discount", "0")
        Else
            obj.cmd.Parameters.AddWithValue("@discount", Val(disc_from_gross_txt.Text))
        End If


        ' The taxable discount comes from GetTaxableDiscountAmount, while the gross and VAT
        ' figures are read straight from the totals text boxes. The SGST, IGST and cess amounts
        ' are always 0 here.
        obj.cmd.Parameters.AddWithValue("@taxable_disc_amt", GetTaxableDiscountAmount())
        obj.cmd.Parameters.AddWithValue("@gross_amt", Val(gross_amt_2.Text))
        obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", Val(vattext.Text))
        obj.cmd.Parameters.AddWithValue("@sgst_amount", 0)
        obj.cmd.Parameters.AddWithValue("@igst_amount", 0)
        obj.cmd.Parameters.AddWithValue("@cess_amount", 0)
        obj.cmd.Parameters.AddWithValue("@net_amt", Netamttxt.Text)
        obj.cmd.Parameters.AddWithValue("@Return_amt", "0")
        obj.cmd.Parameters.AddWithValue("@freight_amt", "0")
        obj.cmd.Parameters.AddWithValue("@discountFromNet", Val(disc_from_net_txt.Text))
        obj.cmd.Parameters.AddWithValue("@rounding_off", "0")
        ' Net_payable is the net amount text passed through Val, while @net_amt is the raw text of
        ' the same box.
        obj.cmd.Parameters.AddWithValue("@Net_payable", Val(Netamttxt.Text))
        ' The checkout values copied at the top are run through Val, so an empty or non-numeric
        ' shared value is saved as 0.
        obj.cmd.Parameters.AddWithValue("@Paid_amt", Val(checkout_Paid_amt))
        obj.cmd.Parameters.AddWithValue("@Bal_amt", Val(checkout_Bal_amt))
        obj.cmd.Parameters.AddWithValue("@amount_received", Val(checkout_amount_received))
        obj.cmd.Parameters.AddWithValue("@change_return", Val(checkout_change_return))
        obj.cmd.Parameters.AddWithValue("@advance_amt", "0")

        If client_balance_txt.Text = "" Then
            obj.cmd.Parameters.AddWithValue("@client_balanace", "0")
        Else
            obj.cmd.Parameters.AddWithValue("@client_balanace", Val(client_balance_txt.Text))
        End If
        obj.cmd.Parameters.AddWithValue("@originalInvoice_no", origin_invoice_no.Text)

        Dim return_trx_no As String = ""
        Dim quotation_no As String = ""
        Dim contract_no As String = ""
        Dim order_no As String = ""

        Select Case Parent_Voucher
            Case "Sales Invoice", "Purchase Invoice"
                order_no = ""
            Case "Contract"
                contract_no = ""
            Case "Quotation"
                quotation_no = ""
        End Select
        obj.cmd.Parameters.AddWithValue("@return_trx_no", return_trx_no)
        obj.cmd.Parameters.AddWithValue("@quotation_no", quotation_no)
        obj.cmd.Parameters.AddWithValue("@contract_no", contract_no)
        obj.cmd.Parameters.AddWithValue("@order_no", order_no)
        If checkout_refer_no <> "" Then
            obj.cmd.Parameters.AddWithValue("@refer_no", checkout_refer_no)
        Else
            obj.cmd.Parameters.AddWithValue("@refer_no", "")
        End If

        obj.cmd.Parameters.AddWithValue("@dueOrderdate", "")
        obj.cmd.Parameters.AddWithValue("@amount_in_words", "")
        obj.cmd.Parameters.AddWithValue("@service_ticket_no", "")
        obj.cmd.Parameters.AddWithValue("@service_item_no", service_item_no)
        obj.cmd.Parameters.AddWithValue("@aditional_terms", "")
        obj.cmd.Parameters.AddWithValue("@narration", notes_richtext.Text)
        obj.cmd.Parameters.AddWithValue("@Hijri_date", "")
        obj.cmd.Parameters.AddWithValue("@financial_year", financial_Year)
        ' A voucher type id of 0, empty or non-numeric (Val gives 0) is stored as NULL instead of
        ' 0.
        If Val(voucherId) > 0 Then obj.cmd.Parameters.AddWithValue("@voucher_type_id", Val(voucherId)) Else obj.cmd.Parameters.AddWithValue("@voucher_type_id", DBNull.Value)


        ' The user id for the current user name is looked up within the company/branch. When no
        ' row matches, neither @username nor receipt_user_id_str is set by this call.
        obj.gettable("select userID from [user_master] where Username =N'" & UserName.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@username", obj.dt.Rows(0)(0).ToString)
            receipt_user_id_str = obj.dt.Rows(0)(0).ToString
        End If
        ' The entry and edit timestamps are both set to the current clock time, unlike @date and
        ' @time, which come from the pickers.
        obj.cmd.Parameters.AddWithValue("@entryDate", ClassFormControls.FormatDbDateTime(DateTime.Now))
        obj.cmd.Parameters.AddWithValue("@editDate", ClassFormControls.FormatDbDateTime(DateTime.Now))

    End Sub

    Public Sub save()
        ' Stays set until the save's rows are committed, so save2 neither prints nor clears a sale
        ' that was not stored.
        lastSaveFailed = True
        Try
            Dim stepErrors As String = Nothing

            ' Parameters are built before the number check so that VoucherNo and the checkout
            ' fields are current. editing_Number is reset so the history step below starts from a
            ' known value.
            insertParameters()

            editing_Number = 0

            ' If combo_box has been changed then invoice number increase
            ' 1.We need to overwrite the invoice number that is already assigned to the transaction from generated invoice number

            ' If This condition is meet than only parent voucher is synced with id tables
            If Editing_Label.Visible = False Then
                Dim sql_str As String
                ' The same duplicate-number check is written in two SQL dialects. Bracketed names
                ' with TOP 1 are used on the default server, and a lowercase table in the public
                ' schema with LIMIT 1 is used on any other selected server.
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    sql_str = $"SELECT TOP 1 [voucher_no] FROM [{InvoiceTableName}] WHERE [voucher_no] = '" & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
                Else
                    sql_str = $"SELECT id FROM public.{InvoiceTableName.ToLower()} WHERE voucher_no = '" & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " LIMIT 1"
                End If
                Dim dt As DataTable = obj.gettable(sql_str)

                ' A new invoice whose number is already stored gets the next allocated number.
                ' Payment rows saved under the old number are moved to the new one, and the
                ' parameters are then rebuilt from the form.
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

                    Dim old_invoiceNo As String = invoicenotxt.Text
                    Dim new_InvoiceNo As String = AllocateNextVoucherNumber()

                    ' The payment rows are moved only when a payment table is configured and the
                    ' allocated number differs from the old one. Otherwise they are left
                    ' unchanged.
                    If Not String.IsNullOrEmpty(paymentTableName) AndAlso old_invoiceNo <> new_InvoiceNo Then
                        ' These two parameters exist only for the update below. The second
                        ' insertParameters call clears them again.
                        obj.cmd.Parameters.AddWithValue("@new_voucher_no", new_InvoiceNo)
                        obj.cmd.Parameters.AddWithValue("@old_voucher_no", old_invoiceNo)
                        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                            obj.execon($"UPDATE [{paymentTableName}] SET [voucher_no] = @new_voucher_no WHERE [voucher_no] = @old_voucher_no AND " & GetCompanyBranchFilter(""))
                        Else
                            obj.execon($"UPDATE public.{paymentTableName.ToLower()} SET voucher_no = @new_voucher_no WHERE voucher_no = @old_voucher_no AND " & GetCompanyBranchFilter(""))
                        End If
                    End If
                    ' 2.And the that voucher number is assigned to new generated invoice number 
                    ' means the transaction has changed the invoice number

                    insertParameters()

                End If

            End If


            ' This column list and the edit-history insert below must stay in step with
            ' insertParameters. amount_received and change_return go only to this table.
            ' The invoice row and the rows below up to the lines share one transaction (an edit's
            ' begins in save2, before its old rows are deleted), committed after the lines and
            ' rolled back in the Catch.
            If obj.cmd.Transaction Is Nothing Then obj.cmd.Transaction = obj.getconn().BeginTransaction()
            ' The invoice insert is the only write whose error is thrown at once, so nothing else
            ' in the save runs if it fails.
            Dim invoiceRes As String = obj.execon($"insert into [{InvoiceTableName}] (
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
                @entryDate  ,@editDate ,@voucher_type_id ,@narration)")
            ' execon returns the error text instead of throwing.
            If Not IsNumeric(invoiceRes) Then Throw New Exception(invoiceRes)

            ' Only Sales Invoices get a history row. Each save adds one row numbered after the
            ' highest stored edit number for this voucher.
            If Parent_Voucher = "Sales Invoice" Then
                obj.gettable($"SELECT max(edited_no) FROM [{InvoiceEditTableName}] WHERE voucher_no=@voucher_no and " & GetCompanyBranchFilter(""))
                ' A NULL maximum means no history rows yet, so numbering starts at 1. Otherwise
                ' the text is converted to a number and 1 is added; for example, a stored maximum
                ' of 3 gives 4.
                If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                    editing_Number = 1
                Else
                    editing_Number = obj.dt.Rows(0)(0).ToString + 1

                End If

                obj.cmd.Parameters.AddWithValue("@edited_SL_number", editing_Number)
                obj.cmd.Parameters.AddWithValue("@edited_user", UserId)

                Dim res As String = obj.execon($"insert into [{InvoiceEditTableName}] (
                [company]   ,[branch]   ,[voucher_no]   ,[invoice_type]   ,[client]   ,[walk_in_client]   ,[date]   ,[time]   ,
                [taxable_amt]   ,[nontaxable_amt]   ,[sub_total]   ,[discount]   ,[taxable_disc_amt]   ,[gross_amt]   ,[vat_cgst_amount],[sgst_amount] ,[igst_amount],[cess_amount],
                [net_amt]   ,[Return_amt]   ,[freight_amt]   ,[discountFromNet]   ,[rounding_off]   ,[Net_payable]   ,[Paid_amt]  
                ,[Bal_amt]   ,[advance_amt]   ,[client_balanace]   ,
                [originalInvoice_no]   ,[return_trx_no]   ,[quotation_no]   ,[contract_no]   ,[order_no]   ,[refer_no]   ,[dueOrderdate]   ,
                [amount_in_words]   ,[service_ticket_no]   ,[service_item_no]   ,[aditional_terms]   ,[Hijri_date]   ,[financial_year]   ,
                [username]   ,[entryDate]   ,[editDate]  ,[voucher_type_id] ,[edited_no] ,[edited_user] ,[narration]


                ) values (
                @company  ,@branch  ,@voucher_no  ,@invoice_type  ,@client  ,@walk_in_client  ,@date  ,@time  ,@taxable_amt  ,@nontaxable_amt  ,
                @sub_total  ,@discount  ,@taxable_disc_amt  ,@gross_amt  ,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount  ,@net_amt  ,@Return_amt  ,@freight_amt  ,@discountFromNet  ,
                @rounding_off  ,@Net_payable  ,@Paid_amt   ,@Bal_amt  ,@advance_amt  ,
                @client_balanace  ,@originalInvoice_no  ,@return_trx_no  ,@quotation_no  ,@contract_no  ,@order_no  ,@refer_no  ,@dueOrderdate  ,
                @amount_in_words  ,@service_ticket_no  ,@service_item_no  ,@aditional_terms  ,@Hijri_date  ,@financial_year  ,@username  ,
                @entryDate  ,@editDate ,@voucher_type_id ,@edited_SL_number,@edited_user ,@narration )")
                ' A history failure is only collected here. It is thrown just before the commit,
                ' so the later steps still run first.
                If Not IsNumeric(res) Then stepErrors &= res & vbCrLf

            End If
            ' Vehicle records are kept only for the Workshop and Spare Parts shop types, on Sales
            ' Invoices and Credit Notes, and only when a vehicle number was entered.
            If Class_sharedData.Shoptype = "Workshop" Or Class_sharedData.Shoptype = "Spare Parts" Then
                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then

                    obj.cmd.Parameters.AddWithValue("@status", "1")

                    If Len(VehicleNumber_txt.Text) > 0 Then
                        obj.gettable("select id from [vehicle_master] where [vehicleNumber] =N'" & VehicleNumber_txt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                        ' An existing vehicle number in this company/branch is reused. Only an
                        ' unknown one is inserted, linked to the invoice client with status 1.
                        If obj.dt.Rows.Count > 0 Then
                        Else
                            obj.cmd.Parameters.AddWithValue("@vehicleNumber", VehicleNumber_txt.Text)

                            Dim res As String = obj.execon("insert into [vehicle_master]
                                ([company]  ,[branch] ,[vehicleNumber] ,[client_id] ,[username] ,[editeddate]  ,[date] ,[status]     )

                                values (@company,@branch,@vehicleNumber,@client,@username, @editDate,@date,@status)")
                            If Not IsNumeric(res) Then stepErrors &= res & vbCrLf
                        End If

                        ' The lookup is repeated so the vehicle id is found whether the row
                        ' already existed or was just inserted. If it is still missing, @vehicleId
                        ' is not added.
                        obj.gettable("select id from [vehicle_master] where [vehicleNumber] =N'" & VehicleNumber_txt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                        If obj.dt.Rows.Count > 0 Then
                            obj.cmd.Parameters.AddWithValue("@vehicleId", obj.dt.Rows(0)(0).ToString)
                        End If

                        ' Each save adds one row linking this voucher number to the vehicle.
                        Dim transRes As String = obj.execon($"insert into [{vehicleTransTableName}] (
                            [voucher_no]   ,[vehicleId]  ,[username]  ,[date] ,[status] 

                            ) values (
                           @voucher_no  ,@vehicleId ,@username  ,@Date,@status )")
                        If Not IsNumeric(transRes) Then stepErrors &= transRes & vbCrLf
                    End If

                End If
            End If

            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                ' The saveTopihTable step runs inside the open transaction, before the commit. It
                ' runs only when the invoice date is on or after submitStartDate, submission has
                ' started and the integration status is "1".
                If entrydate.Value.Date >= submitStartDate.Date AndAlso submitstart_status AndAlso ZatcaIntegrationStatus = "1" Then
                    saveTopihTable()
                End If
            End If

            ' This is for voucher transaction table 
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then

                ' Any existing transactionVoucher row for this voucher number and type is deleted
                ' before the insert. This keeps a single row per pair however often the invoice is
                ' saved. Its entryDate is the invoice date, not the clock time.
                obj.cmd.Parameters.AddWithValue("@voucherId", voucherId)
                obj.gettable("select id from [transactionVoucher] where [voucher_no] =@voucher_no and voucher_type=@voucherId and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    obj.execon("delete [transactionVoucher] where [voucher_no] =@voucher_no and voucher_type=@voucherId and " & GetCompanyBranchFilter(""))
                End If
                Dim res As String = obj.execon("insert into [transactionVoucher]
                                ([company]  ,[branch] ,[voucher_no]  ,[username]   ,[entryDate]   ,[voucher_type]  )
                                values (@company,@branch,@voucher_no ,@username, @date,@voucherId)")
                If Not IsNumeric(res) Then stepErrors &= res & vbCrLf

            End If

            ' Save_Transaction is called while the transaction is still open, before the collected
            ' step errors are checked and before the commit.
            Save_Transaction("saveBtn", "")

            ' The history, vehicle and transactionVoucher rows above are checked here; a failed one
            ' undoes the save in the Catch.
            If stepErrors IsNot Nothing Then Throw New Exception(stepErrors)
            ' The flag is cleared only after a successful commit. This way save2 can rely on it
            ' meaning the rows are stored.
            obj.CommitTransaction()
            lastSaveFailed = False


            'For QR code generation
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Or Parent_Voucher = "Debit Note" Then
                qrcodeGen()
            End If

            'For JOurnal Entry
            If Class_sharedData.JournalEntryParent_Voucher.Contains(Parent_Voucher) Then
                journalentry.JournalEntry(VoucherNo, Parent_Voucher)
            End If

            'Zatca Integration
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                ' Submission happens on save only for new invoices, when the submit type is
                ' ByInvoiceSave and the same date and status conditions as saveTopihTable are met.
                ' Edited invoices are not submitted here.
                If entrydate.Value.Date >= submitStartDate.Date And submitstart_status And ZatcaIntegrationStatus = "1" And invoiceSubmitType = "ByInvoiceSave" And Editing_Label.Visible = False Then

                    ' The result is held as Object, and ClearanceStatus and ResponseCode are read
                    ' through late binding to fill the two status labels.
                    Dim ZatcaIssue As Object = zatcafunctionXmlCreation.ComposeSignXMLUBL(ZatcaIntegrationType, VoucherNo, Parent_Voucher)
                    zatcaStatusLabel.Visible = True
                    zatcaStatusCodeLabel.Visible = True
                    zatcaStatusLabel.Text = ZatcaIssue.ClearanceStatus
                    zatcaStatusCodeLabel.Text = ZatcaIssue.ResponseCode
                End If

            End If

        Catch ex As Exception
            ' Every failure ends here as a message box, and save returns normally. A failure before
            ' the commit rolls back the rows written and leaves lastSaveFailed set.
            obj.RollbackTransaction()
            ' The message shows the exception source and text. For collected step errors, this is
            ' every failed statement's message on its own line.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub

#End Region


End Class
