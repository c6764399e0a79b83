' Saves the voucher on screen as an invoice header and then its side records, against either SQL
' Server or PostgreSQL, depending on whether the selected server is the default one.
' insertParameters loads every header value into the shared obj.cmd. save then checks whether
' another save already took the voucher number, inserts the header, and adds edit history,
' vehicle, transactionVoucher and additional-data rows on the SQL Server path. It then calls
' Save_Transaction and commits. QR code, journal entry and e-invoice submission run after the
' commit. Later inserts reuse the parameters already on obj.cmd, so insertParameters must run
' first, and each later step only adds the names it needs on top.
Imports Newtonsoft.Json
Imports Npgsql
Imports NpgsqlTypes
Imports Guna.UI2.WinForms.Enums

Imports MessagingToolkit.QRCode.Codec
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Asn1.X509

Imports System.Web
Imports System.Security.Cryptography
Imports System
Partial Public Class voucherForm
    Inherits Form


    ''' <summary>
    ''' Clears obj.cmd and adds every header parameter of the invoice, history and hold inserts
    ''' (SQL Server path), so it can run again after the voucher number changes. The inserts that
    ''' follow in save add their own parameters on top of these.
    ''' </summary>
    Private Sub insertParameters()
        ' Clearing first means a second call starts from an empty collection instead of stacking a
        ' second copy of every name on the same command.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        ' The checkout figures are copied into the form's own fields. The invoice type below and
        ' the PostgreSQL insert in save both read these copies.
        checkout_Paid_amt = ClassVoucherSharedData.shared_paidAmount
        checkout_Bal_amt = ClassVoucherSharedData.shared_BalanceAmount
        checkout_refer_no = ClassVoucherSharedData.shared_reference_no
        checkout_amount_received = ClassVoucherSharedData.shared_amount_received
        checkout_change_return = ClassVoucherSharedData.shared_change_return
        ' VoucherNo is re-read from the box on every call. After save allocates a new number and
        ' calls this again, VoucherNo and @voucher_no both carry the new number, and the journal
        ' entry and submission steps use it.
        VoucherNo = invoicenotxt.Text
        obj.cmd.Parameters.AddWithValue("@voucher_no", VoucherNo)

        ' 1 = cash, 2 = due, 3 = due with part payment, from the checkout balances.
        If checkout_Bal_amt = 0 Then
            obj.cmd.Parameters.AddWithValue("@invoice_type", 1)
        ElseIf checkout_Bal_amt > 0 And checkout_Paid_amt > 0 Then
            obj.cmd.Parameters.AddWithValue("@invoice_type", 3)
        Else
            obj.cmd.Parameters.AddWithValue("@invoice_type", 2)
        End If

        ' The chosen ledger is the client; without one the cash ledger stands in, or id 10 when it
        ' is missing.
        If Val(clientIdTxt.Text) > 0 Then
            client_id = clientIdTxt.Text
        Else
            ' The cash ledger is looked up within the current company and branch. The result is
            ' read from obj.dt, which gettable fills. Val of an empty or non-numeric client box is
            ' 0, so that case also lands here.
            obj.gettable("select id from [account_ledger] where ledger_name = N'Cash A/c' and " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                client_id = obj.dt.Rows(0)(0).ToString
            Else
                client_id = 10
            End If
        End If
        obj.cmd.Parameters.AddWithValue("@client", client_id)
        ' The typed walk-in name is stored only when the walk-in option is chosen; otherwise an
        ' empty string is stored, not a null.
        If walk_in_client_radio_button.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@walk_in_client", ClientDetails.Text)
        Else
            obj.cmd.Parameters.AddWithValue("@walk_in_client", "")
        End If
        ' Date and time are sent as the strings produced by ClassFormControls, not as DateTime
        ' values.
        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDate(entrydate.Value))
        obj.cmd.Parameters.AddWithValue("@time", ClassFormControls.FormatDbTime(entryTime.Value))
        ' The two taxable totals are form fields passed as they stand. The text boxes that follow
        ' go through Val, which reads the leading number and gives 0 for empty text, so "12.5abc"
        ' becomes 12.5.
        obj.cmd.Parameters.AddWithValue("@taxable_amt", taxable_total_val)
        obj.cmd.Parameters.AddWithValue("@nontaxable_amt", nontaxable_total_val)
        obj.cmd.Parameters.AddWithValue("@sub_total", Val(SubTotal_txt.Text))
        obj.cmd.Parameters.AddWithValue("@discount", Val(disc_from_gross_txt.Text))
        obj.cmd.Parameters.AddWithValue("@taxable_disc_amt", GetTaxableDiscountAmount())
        obj.cmd.Parameters.AddWithValue("@gross_amt", Val(gross_amt_2.Text))
        obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", Val(vattext.Text))
        obj.cmd.Parameters.AddWithValue("@sgst_amount", Val(SgstTotalAmountTxt.Text))
        obj.cmd.Parameters.AddWithValue("@igst_amount", Val(IgstTotalAmountTxt.Text))
        obj.cmd.Parameters.AddWithValue("@cess_amount", Val(CessTotalAmountTxt.Text))
        obj.cmd.Parameters.AddWithValue("@net_amt", Val(Netamttxt.Text))
        obj.cmd.Parameters.AddWithValue("@Return_amt", Val(return_amt.Text))
        obj.cmd.Parameters.AddWithValue("@freight_amt", Val(freight_amt_txt.Text))
        obj.cmd.Parameters.AddWithValue("@discountFromNet", Val(disc_from_net_txt.Text))
        obj.cmd.Parameters.AddWithValue("@rounding_off", Val(Round_off_txt.Text))
        obj.cmd.Parameters.AddWithValue("@Net_payable", Val(net_amt_label.Text))
        obj.cmd.Parameters.AddWithValue("@Paid_amt", Val(checkout_Paid_amt))
        obj.cmd.Parameters.AddWithValue("@Bal_amt", Val(checkout_Bal_amt))
        obj.cmd.Parameters.AddWithValue("@amount_received", Val(checkout_amount_received))
        obj.cmd.Parameters.AddWithValue("@change_return", Val(checkout_change_return))
        ' Advance is always stored as 0 by this form.
        obj.cmd.Parameters.AddWithValue("@advance_amt", 0)
        obj.cmd.Parameters.AddWithValue("@client_balanace", Val(client_balance_txt.Text))

        ' The number box holds the original invoice of a Sales Invoice or Credit Note, and the
        ' returned voucher of any other type, as DATA_FETCH loads them back.
        If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
            obj.cmd.Parameters.AddWithValue("@originalInvoice_no", origin_invoice_no.Text)
            obj.cmd.Parameters.AddWithValue("@return_trx_no", "")
        Else
            obj.cmd.Parameters.AddWithValue("@originalInvoice_no", "")
            obj.cmd.Parameters.AddWithValue("@return_trx_no", origin_invoice_no.Text)
        End If
        ' The fetched document's number goes to the column of its type.
        Dim quotation_no As String = ""
        Dim contract_no As String = ""
        Dim order_no As String = ""
        ' The match is case-sensitive. "Quotation" fills only quotation_no and "contract" fills
        ' only contract_no. Any other value, including an empty one, puts the number in order_no,
        ' and the other two columns get empty strings.
        Select Case Order_Parent_voucher
            Case "Quotation"
                quotation_no = order_no_txt.Text
            Case "contract"
                contract_no = order_no_txt.Text
            Case Else
                order_no = order_no_txt.Text
        End Select
        obj.cmd.Parameters.AddWithValue("@quotation_no", quotation_no)
        obj.cmd.Parameters.AddWithValue("@contract_no", contract_no)
        obj.cmd.Parameters.AddWithValue("@order_no", order_no)
        ' A typed reference (the supplier's bill number) comes before the checkout reference.
        If refernotxt.Text <> "" Then
            obj.cmd.Parameters.AddWithValue("@refer_no", refernotxt.Text)
        Else
            ' If(…, "") turns a Nothing checkout reference into an empty string, so the parameter
            ' always has a value.
            obj.cmd.Parameters.AddWithValue("@refer_no", If(checkout_refer_no, ""))
        End If
        ' The order date is a date picker with a check box. When it is unchecked, an empty string
        ' is stored instead of a date.
        If orderDatePicker.Checked Then
            obj.cmd.Parameters.AddWithValue("@dueOrderdate", ClassFormControls.FormatDbDate(orderDatePicker.Value))
        Else
            obj.cmd.Parameters.AddWithValue("@dueOrderdate", "")
        End If
        ' These fields may hold Nothing, so they are coalesced to empty strings. The ticket number
        ' and additional terms are always empty here.
        obj.cmd.Parameters.AddWithValue("@amount_in_words", If(amountinarabic, ""))
        obj.cmd.Parameters.AddWithValue("@service_ticket_no", "")
        obj.cmd.Parameters.AddWithValue("@service_item_no", If(service_item_no, ""))
        obj.cmd.Parameters.AddWithValue("@aditional_terms", "")
        obj.cmd.Parameters.AddWithValue("@Hijri_date", hijriDateLabel.Text)
        obj.cmd.Parameters.AddWithValue("@financial_year", financial_Year)
        ' A missing or non-numeric selection stores DBNull rather than 0, so no payment-terms id
        ' is implied.
        If PaymentTermsCombo.SelectedValue IsNot Nothing AndAlso IsNumeric(PaymentTermsCombo.SelectedValue) Then
            obj.cmd.Parameters.AddWithValue("@paymentTerms", Convert.ToInt32(PaymentTermsCombo.SelectedValue))
        Else
            obj.cmd.Parameters.AddWithValue("@paymentTerms", DBNull.Value)
        End If
        obj.cmd.Parameters.AddWithValue("@narration", notes_richtext.Text)
        ' Val of an empty or non-numeric voucher type id is 0, which becomes DBNull instead of a 0
        ' id.
        If Val(voucherId) > 0 Then obj.cmd.Parameters.AddWithValue("@voucher_type_id", Val(voucherId)) Else obj.cmd.Parameters.AddWithValue("@voucher_type_id", DBNull.Value)
        obj.cmd.Parameters.AddWithValue("@username", UserId)
        ' Both stamps take the current time when this runs. The second call in save moves them to
        ' the time of that call.
        obj.cmd.Parameters.AddWithValue("@entryDate", ClassFormControls.FormatDbDateTime(DateTime.Now))
        obj.cmd.Parameters.AddWithValue("@editDate", ClassFormControls.FormatDbDateTime(DateTime.Now))
    End Sub

    ''' <summary>
    ''' Saves the whole voucher inside obj's open transaction. It sets isLastSaveSuccessful only
    ''' when the header insert, Save_Transaction and the commit all succeed. Failures in the
    ''' history, vehicle, e-invoicing and transactionVoucher steps are collected rather than
    ''' aborting the save. lastSavedInvoiceId and editing_Number are left for callers and the
    ''' history step.
    ''' </summary>
    Sub save()
        Try
            ' The flag is cleared first, so any exception reaching the outer Catch leaves it
            ' reporting failure.
            isLastSaveSuccessful = False
            ' Collects messages from steps whose failure does not abort the save; Nothing means
            ' none failed.
            Dim stepErrors As String = Nothing
            'save method is here
            insertParameters()
            ' Reset here; the history step sets it from the highest stored edit number.
            editing_Number = 0

            'editing check
            If Editing_Label.Visible = False Then
                Dim invoiceCheckQuery As String
                If default_Db_server = selected_Db_server Then
                    ' The two dialects differ: SQL Server uses bracketed names and TOP 1, while
                    ' PostgreSQL uses the public schema, a lowercased table name and LIMIT 1.
                    ' Single quotes in the number are doubled in both.
                    invoiceCheckQuery = $"SELECT TOP 1 [voucher_no] FROM [{InvoiceTableName}] WHERE [voucher_no] = '{invoicenotxt.Text.Replace("'", "''")}' AND {GetCompanyBranchFilter("")}"
                Else
                    invoiceCheckQuery = "SELECT id FROM public." & InvoiceTableName.ToLower() & " WHERE voucher_no = '" & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " LIMIT 1"
                End If


                Dim existingInvoices As DataTable = obj.gettable(invoiceCheckQuery)

                ' A row here means another save stored this number while the form was open.
                If existingInvoices IsNot Nothing AndAlso existingInvoices.Rows.Count > 0 Then
                    'check other invoices are saved while entering
                    Dim originalVoucherNo = invoicenotxt.Text
                    Dim newVoucherNo = AllocateNextVoucherNumber()

                    ' If voucher number was changed, update it
                    If Not String.IsNullOrEmpty(paymentTableName) AndAlso originalVoucherNo <> newVoucherNo Then

                        If default_Db_server = selected_Db_server Then
                            obj.execon($"UPDATE [{paymentTableName}] SET [voucher_no] = '{newVoucherNo.Replace("'", "''")}' WHERE [voucher_no] = '{originalVoucherNo.Replace("'", "''")}' AND {GetCompanyBranchFilter("")}")
                        Else
                            obj.execon($"UPDATE public.{paymentTableName.ToLower()} SET voucher_no = '{newVoucherNo.Replace("'", "''")}' WHERE voucher_no = '{originalVoucherNo.Replace("'", "''")}' AND {GetCompanyBranchFilter("")}")
                        End If


                    End If
                    ' Rebuilds the parameter set so @voucher_no and VoucherNo are read afresh from
                    ' invoicenotxt.
                    insertParameters()

                End If


            End If
            ' The SQL Server insert binds the set built by insertParameters. The PostgreSQL branch
            ' drops that set and builds its own.
            If default_Db_server = selected_Db_server Then

                Dim res As String = obj.execon("insert into [" & InvoiceTableName & "] (
                [company]   ,[branch]   ,[voucher_no]   ,[invoice_type]   ,[client]   ,[walk_in_client]   ,[date]   ,[time]   ,
                [taxable_amt]   ,[nontaxable_amt]   ,[sub_total]   ,[discount]   ,[taxable_disc_amt]   ,[gross_amt] ,[vat_cgst_amount],[sgst_amount] ,[igst_amount],[cess_amount],
                [net_amt]   ,[Return_amt]   ,[freight_amt]   ,[discountFromNet]   ,[rounding_off]   ,[Net_payable]   ,[Paid_amt]  
                ,[Bal_amt]   ,[amount_received]   ,[change_return]   ,[advance_amt]   ,[client_balanace]   ,
                [originalInvoice_no]   ,[return_trx_no]   ,[quotation_no]   ,[contract_no]   ,[order_no]   ,[refer_no]   ,[dueOrderdate]   ,
                [amount_in_words]   ,[service_ticket_no]   ,[service_item_no]   ,[aditional_terms]   ,[Hijri_date]   ,[financial_year]   ,
                [username]   ,[entryDate]   ,[editDate]   ,[voucher_type_id]   ,[paymentTerms]   ,[narration]


                ) values (
                @company  ,@branch  ,@voucher_no  ,@invoice_type  ,@client  ,@walk_in_client  ,@date  ,@time  ,@taxable_amt  ,@nontaxable_amt  ,
                @sub_total  ,@discount  ,@taxable_disc_amt  ,@gross_amt  ,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount  ,@net_amt  ,@Return_amt  ,@freight_amt  ,@discountFromNet  ,
                @rounding_off  ,@Net_payable  ,@Paid_amt  ,@Bal_amt  ,@amount_received  ,@change_return  ,@advance_amt  ,
                @client_balanace  ,@originalInvoice_no  ,@return_trx_no  ,@quotation_no  ,@contract_no  ,@order_no  ,@refer_no  ,@dueOrderdate  ,
                @amount_in_words  ,@service_ticket_no  ,@service_item_no  ,@aditional_terms  ,@Hijri_date  ,@financial_year  ,@username  ,
                @entryDate  ,@editDate ,@voucher_type_id ,@paymentTerms ,@narration)")
                ' execon returns the error text instead of throwing.
                If Not IsNumeric(res) Then Throw New Exception(res)

                ' Reads back the newest row with this number in the company and branch (ORDER BY
                ' id DESC). If the lookup fails or finds nothing, lastSavedInvoiceId keeps its
                ' previous value and the save goes on.
                Try
                    ' Get the last inserted ID
                    Dim lastIdTable = obj.gettable("SELECT TOP 1 id FROM [" & InvoiceTableName & "] WHERE [voucher_no] = '" & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " ORDER BY id DESC")
                    If lastIdTable IsNot Nothing AndAlso lastIdTable.Rows.Count > 0 AndAlso Not IsDBNull(lastIdTable.Rows(0)(0)) Then
                        lastSavedInvoiceId = Convert.ToInt64(lastIdTable.Rows(0)(0))
                    End If
                Catch
                End Try
            Else

                ' --- Manual ID Generation for Npgsql Compatibility ---
                Dim nextId As Long = 0
                ' The next id is the highest id plus one. For example, a highest id of 57 gives
                ' 58, and an empty table gives 0 + 1 = 1 through COALESCE.
                Dim idTable = obj.gettable("SELECT COALESCE(MAX(id), 0) + 1 FROM public." & InvoiceTableName.ToLower())
                If idTable IsNot Nothing AndAlso idTable.Rows.Count > 0 AndAlso Not IsDBNull(idTable.Rows(0)(0)) Then
                    nextId = Convert.ToInt64(idTable.Rows(0)(0))
                Else
                    nextId = 1
                End If

                ' Set before the insert runs. If the insert throws, the outer Catch reports the
                ' failure even though this field already holds the id.
                lastSavedInvoiceId = nextId
                ' Unlike the SQL Server path, there is no cash-ledger fallback here: a client box
                ' that is not positive stores a null client.
                Dim clientValue As Object = If(Val(clientIdTxt.Text) > 0, Val(clientIdTxt.Text), DBNull.Value)

                Dim userIdValue As Object = If(Val(UserId) > 0, Val(UserId), DBNull.Value)
                Dim voucherTypeValue As Object = If(Val(voucherId) > 0, Val(voucherId), DBNull.Value)

                ' From here obj.cmd holds only this insert's names. Some differ from the SQL
                ' Server set, such as @walkin_client and @net_payable.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", nextId)
                obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                obj.cmd.Parameters.AddWithValue("@voucher_no", invoicenotxt.Text)
                obj.cmd.Parameters.AddWithValue("@originalInvoice_no", If(origin_invoice_no.Text, ""))
                ' clientValue is never Nothing, so this passes either the numeric id or DBNull.
                obj.cmd.Parameters.AddWithValue("@client", If(clientValue IsNot Nothing, clientValue, DBNull.Value))
                ' The walk-in name is taken from the client combo box text whether or not the
                ' walk-in option is chosen.
                obj.cmd.Parameters.AddWithValue("@walkin_client", If(client_combobox.Text, ""))
                ' The date is the picker's date part. The time is the current clock time, not the
                ' entry time picker.
                obj.cmd.Parameters.AddWithValue("@date", entrydate.Value.Date)
                obj.cmd.Parameters.AddWithValue("@time", Date.Now.TimeOfDay)

                obj.cmd.Parameters.AddWithValue("@taxable_amt", Val(taxable_total_val))
                obj.cmd.Parameters.AddWithValue("@nontaxable_amt", Val(nontaxable_total_val))
                obj.cmd.Parameters.AddWithValue("@taxable_disc_amt", Val(GetTaxableDiscountAmount()))
                obj.cmd.Parameters.AddWithValue("@sub_total", Val(SubTotal_txt.Text))
                obj.cmd.Parameters.AddWithValue("@discount", Val(disc_from_gross_txt.Text))
                obj.cmd.Parameters.AddWithValue("@gross_amt", Val(gross_amt_2.Text))

                obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", Val(vattext.Text))
                obj.cmd.Parameters.AddWithValue("@sgst_amount", Val(SgstTotalAmountTxt.Text))
                obj.cmd.Parameters.AddWithValue("@igst_amount", Val(IgstTotalAmountTxt.Text))
                obj.cmd.Parameters.AddWithValue("@cess_amount", Val(CessTotalAmountTxt.Text))

                ' CDec is used here instead of Val. Empty or non-numeric text throws, which ends
                ' the save in the outer Catch with a rollback.
                obj.cmd.Parameters.AddWithValue("@net_amt", CDec(Netamttxt.Text))
                obj.cmd.Parameters.AddWithValue("@return_amt", Val(return_amt.Text))
                obj.cmd.Parameters.AddWithValue("@freight_amt", Val(freight_amt_txt.Text))
                obj.cmd.Parameters.AddWithValue("@rounding_off", Val(Round_off_txt.Text))
                obj.cmd.Parameters.AddWithValue("@discountFromNet", Val(disc_from_net_txt.Text))
                obj.cmd.Parameters.AddWithValue("@net_payable", Val(net_amt_label.Text))

                obj.cmd.Parameters.AddWithValue("@paid_amt", Val(checkout_Paid_amt))
                ' This path stores zero for the second and third paid amounts and for points.
                obj.cmd.Parameters.AddWithValue("@paid_amt_2", 0)
                obj.cmd.Parameters.AddWithValue("@paid_amt_3", 0)
                obj.cmd.Parameters.AddWithValue("@point_amt", 0)
                obj.cmd.Parameters.AddWithValue("@bal_amt", Val(checkout_Bal_amt))

                obj.cmd.Parameters.AddWithValue("@advance_amt", 0)
                obj.cmd.Parameters.AddWithValue("@client_balanace", Val(client_balance_txt.Text))
                ' The total balance is stored equal to the checkout balance.
                obj.cmd.Parameters.AddWithValue("@total_bal_amt", Val(checkout_Bal_amt))
                ' A new Guid is generated for each save, so a re-save gets a different uuid.
                obj.cmd.Parameters.AddWithValue("@uuid", Guid.NewGuid())

                obj.cmd.Parameters.AddWithValue("@username", If(userIdValue IsNot Nothing, userIdValue, DBNull.Value))
                obj.cmd.Parameters.AddWithValue("@voucher_type", If(voucherTypeValue IsNot Nothing, voucherTypeValue, DBNull.Value))

                ' Mixed-case column names are double-quoted because PostgreSQL folds unquoted
                ' names to lowercase. entryDate and editDate come from the server's
                ' CURRENT_TIMESTAMP.
                obj.cmd.CommandText = "INSERT INTO public." & InvoiceTableName.ToLower() & " (
                id, company_name_id, branch_name_id, voucher_no, ""originalInvoice_no"",
                client_id, walkin_client, date, time,
                taxable_amt, nontaxable_amt, taxable_disc_amt, sub_total, discount,
                gross_amt, vat_cgst_amount, sgst_amount, ""IGST_amt"", ""CESS_amt"",
                net_amt, ""Return_amt"", freight_amt, rounding_off, ""discountFromNet"",
                net_payable, paid_amt, paid_amt_2, paid_amt_3, point_amt, ""Bal_amt"",
                advance_amt, client_balanace, ""Total_Bal_amt"", uuid,
                username_id, voucher_type_id, ""entryDate"", ""editDate""
            ) VALUES (
                @id, @company, @branch, @voucher_no, @originalInvoice_no,
                @client, @walkin_client, @date, @time,
                @taxable_amt, @nontaxable_amt, @taxable_disc_amt, @sub_total, @discount,
                @gross_amt, @vat_cgst_amount, @sgst_amount, @igst_amount, @cess_amount,
                @net_amt, @return_amt, @freight_amt, @rounding_off, @discountFromNet,
                @net_payable, @paid_amt, @paid_amt_2, @paid_amt_3, @point_amt, @bal_amt,
                @advance_amt, @client_balanace, @total_bal_amt, @uuid,
                @username, @voucher_type, CURRENT_TIMESTAMP, CURRENT_TIMESTAMP
            )"


                ' Runs obj.cmd with the CommandText and parameters set just above.
                obj.executecmd()
                ' --- END Manual Insert ---

            End If


            ' Save History For sales Invoice
            If Parent_Voucher = "Sales Invoice" AndAlso default_Db_server = selected_Db_server Then
                Try

                    ' The history number is the stored maximum plus one. If the maximum is 2, this
                    ' copy gets 3; the first save of a voucher gets 1.
                    obj.gettable("SELECT max(edited_no) FROM [" & InvoiceEditTableName & "] WHERE voucher_no='" + invoicenotxt.Text.Replace("'", "''") + "' and  " & GetCompanyBranchFilter("") & " ")

                    If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) AndAlso obj.dt.Rows(0)(0).ToString <> "" Then
                        editing_Number = Val(obj.dt.Rows(0)(0).ToString()) + 1
                    Else
                        editing_Number = 1
                    End If

                    ' These are added on top of the header set, and the history insert reuses
                    ' every other name from it. This insert does not store amount_received or
                    ' change_return.
                    obj.cmd.Parameters.AddWithValue("@edited_SL_number", editing_Number)
                    obj.cmd.Parameters.AddWithValue("@edited_user", UserId)
                    Dim res As String = obj.execon("insert into [" & InvoiceEditTableName & "] (
                    [company]   ,[branch]   ,[voucher_no]   ,[invoice_type]   ,[client]   ,[walk_in_client]   ,[date]   ,[time]   ,
                    [taxable_amt]   ,[nontaxable_amt]   ,[sub_total]   ,[discount]   ,[taxable_disc_amt]   ,[gross_amt]   ,[vat_cgst_amount],[sgst_amount] ,[igst_amount],[cess_amount],
                    [net_amt]   ,[Return_amt]   ,[freight_amt]   ,[discountFromNet]   ,[rounding_off]   ,[Net_payable]   ,[Paid_amt]  
                    ,[Bal_amt]   ,[advance_amt]   ,[client_balanace]   ,
                    [originalInvoice_no]   ,[return_trx_no]   ,[quotation_no]   ,[contract_no]   ,[order_no]   ,[refer_no]   ,[dueOrderdate]   ,
                    [amount_in_words]   ,[service_ticket_no]   ,[service_item_no]   ,[aditional_terms]   ,[Hijri_date]   ,[financial_year]   ,
                    [username]   ,[entryDate]   ,[editDate]  ,[voucher_type_id] ,[edited_no] ,[edited_user] ,[paymentTerms] ,[narration]


                    ) values (
                    @company  ,@branch  ,@voucher_no  ,@invoice_type  ,@client  ,@walk_in_client  ,@date  ,@time  ,@taxable_amt  ,@nontaxable_amt  ,
                    @sub_total  ,@discount  ,@taxable_disc_amt  ,@gross_amt  ,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount  ,@net_amt  ,@Return_amt  ,@freight_amt  ,@discountFromNet  ,
                    @rounding_off  ,@Net_payable  ,@Paid_amt   ,@Bal_amt  ,@advance_amt  ,
                    @client_balanace  ,@originalInvoice_no  ,@return_trx_no  ,@quotation_no  ,@contract_no  ,@order_no  ,@refer_no  ,@dueOrderdate  ,
                    @amount_in_words  ,@service_ticket_no  ,@service_item_no  ,@aditional_terms  ,@Hijri_date  ,@financial_year  ,@username  ,
                    @entryDate  ,@editDate ,@voucher_type_id ,@edited_SL_number,@edited_user ,@paymentTerms ,@narration )")
                    If Not IsNumeric(res) Then Throw New Exception(res)
                Catch ex As Exception
                    ' A failed history insert is recorded and the save continues.
                    stepErrors &= ex.Message & vbCrLf
                End Try
            End If

            Try
                'job order
                If (Class_sharedData.Shoptype = "Workshop") Or (Class_sharedData.Shoptype = "Spare Parts") Then
                    If default_Db_server = selected_Db_server Then

                        If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                            obj.cmd.Parameters.AddWithValue("@status", "1")
                            If Len(VehicleNumber_txt.Text) > 0 Then
                                obj.gettable("select  id from [vehicle_master] where [vehicleNumber] =N'" + VehicleNumber_txt.Text.Replace("'", "''") + "' and  " & GetCompanyBranchFilter("") & " ")

                                ' A known vehicle number inserts nothing. A new one creates a
                                ' vehicle under the invoice's client, with status 1.
                                If obj.dt.Rows.Count > 0 Then

                                Else
                                    obj.cmd.Parameters.AddWithValue("@vehicleNumber", VehicleNumber_txt.Text)
                                    Dim res As String = obj.execon("insert into [vehicle_master]
                                    ([company]  ,[branch] ,[vehicleNumber] ,[client_id] ,[username] ,[editeddate]  ,[date] ,[status]     )

                                    values (@company,@branch,@vehicleNumber,@client,@username, @editDate,@date,@status)")
                                    If Not IsNumeric(res) Then Throw New Exception(res)
                                End If

                                ' The id is looked up again after the possible insert, so new and
                                ' existing vehicles both reach the transaction row the same way.
                                obj.gettable("select  id from [vehicle_master] where [vehicleNumber] =N'" + VehicleNumber_txt.Text.Replace("'", "''") + "' and  " & GetCompanyBranchFilter("") & " ")
                                If obj.dt.Rows.Count > 0 Then
                                    obj.cmd.Parameters.AddWithValue("@vehicleId", obj.dt.Rows(0)(0).ToString())
                                End If

                                ' Odometer and next-change km are passed as the raw text of their
                                ' boxes.
                                obj.cmd.Parameters.AddWithValue("@odometer_reading", odometer_reading_txt.Text)

                                obj.cmd.Parameters.AddWithValue("@next_change_km", next_change_km_txt.Text)
                                ' An unchecked next-change picker stores a null date.
                                If next_change_date_TimePicker.Checked Then

                                    obj.cmd.Parameters.AddWithValue("@next_change_date", next_change_date_TimePicker.Value)
                                Else
                                    obj.cmd.Parameters.AddWithValue("@next_change_date", DBNull.Value)
                                End If
                                ' @Date binds the @date parameter already on the command, because
                                ' SQL Server parameter names are not case-sensitive.
                                Dim transRes As String = obj.execon("insert into [" & vehicleTransTableName & "] (
                                [voucher_no]   ,[vehicleId]  ,[username]  ,[date] ,[status], [odometer_reading], [next_change_km], [next_change_date] 

                                ) values (
                               @voucher_no  ,@vehicleId ,@username  ,@Date,@status, @odometer_reading, @next_change_km, @next_change_date )")
                                If Not IsNumeric(transRes) Then Throw New Exception(transRes)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                stepErrors &= ex.Message & vbCrLf
            End Try

            Try

                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                    ' The e-invoicing table is written only when the entry date is on or after
                    ' submitStartDate, submitstart_status is set and ZatcaIntegrationStatus is
                    ' "1".
                    If entrydate.Value.Date >= submitStartDate.Date AndAlso submitstart_status AndAlso ZatcaIntegrationStatus = "1" Then

                        saveTopihTable()

                    End If
                End If
            Catch ex As Exception
                stepErrors &= ex.Message & vbCrLf

            End Try

            Try
                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                    If default_Db_server = selected_Db_server Then

                        ' Any existing row for this voucher number and type is deleted before the
                        ' insert, so a re-save leaves exactly one transactionVoucher row. Its
                        ' entryDate is the invoice date.
                        obj.cmd.Parameters.AddWithValue("@voucherId", voucherId)
                        obj.gettable($"select  id from [transactionVoucher] where [voucher_no] =@voucher_no and voucher_type=@voucherId and  " & GetCompanyBranchFilter("") & " ")
                        If obj.dt.Rows.Count > 0 Then
                            obj.execon($"delete [transactionVoucher] where [voucher_no] =@voucher_no and voucher_type=@voucherId and  " & GetCompanyBranchFilter("") & " ")
                        End If
                        Dim res As String = obj.execon("insert into [transactionVoucher]
                                    ([company]  ,[branch] ,[voucher_no]  ,[username]   ,[entryDate]   ,[voucher_type]  )
                                    values (@company,@branch,@voucher_no ,@username, @date,@voucherId)")
                        If Not IsNumeric(res) Then Throw New Exception(res)
                    End If
                End If

            Catch ex As Exception
                stepErrors &= ex.Message & vbCrLf
            End Try
            Try
                If Parent_Voucher = "Sales Invoice" Then
                    If default_Db_server = selected_Db_server Then
                        ' The additional-data row is likewise replaced, not duplicated. Failures
                        ' in this step are ignored and are not added to stepErrors.
                        obj.gettable("select id from [invoice_additional_Data] where [voucher_no] = @voucher_no and ([voucher_type_id] = @voucher_type_id)  and " & GetCompanyBranchFilter("") & " ")
                        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count() > 0 Then
                            obj.execon("delete from [invoice_additional_Data] where [voucher_no] = @voucher_no and ([voucher_type_id] = @voucher_type_id)  and " & GetCompanyBranchFilter("") & " ")

                        End If

                        ' The service-charge check box is stored as 1 or 0.
                        If ServiceChargeStatus_checkBox.Checked Then
                            obj.cmd.Parameters.AddWithValue("@servicechargeStatus", 1)
                        Else
                            obj.cmd.Parameters.AddWithValue("@servicechargeStatus", 0)
                        End If
                        obj.execon("insert into [invoice_additional_Data]
                         ([company]    ,[branch]   ,[voucher_no]   ,[Service_Charge_Status]  ,[entryDate]    ,[editDate]   ,[voucher_type_id])
                         values (@company,@branch,@voucher_no , @servicechargeStatus, @entryDate  ,@editDate ,@voucher_type_id)")

                    End If

                End If

            Catch ex As Exception

            End Try
            ' Save_Transaction has no Try of its own. If it throws, the save ends as failed, a
            ' re-save's deletes are rolled back, and the QR code, journal entry and tax
            ' submission steps never run.
            Save_Transaction("saveBtn")
            ' Everything written so far becomes permanent here. The steps after this run outside
            ' the transaction, so their failures leave the stored invoice in place.
            obj.CommitTransaction()
            Try
                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Or Parent_Voucher = "Debit Note" Then
                    ' The QR code is generated for Sales Invoice, Credit Note and Debit Note; any
                    ' error is ignored.
                    qrcodeGen()
                End If
            Catch ex As Exception

            End Try
            Try
                ' A journal entry is posted only for voucher types listed in
                ' JournalEntryParent_Voucher, under VoucherNo, which may be the reallocated
                ' number.
                If JournalEntryParent_Voucher.Contains(Parent_Voucher) Then
                    journalentry.JournalEntry(VoucherNo, Parent_Voucher)
                End If

            Catch ex As Exception

            End Try
            Try
                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                    ' Submission at save time happens only for new vouchers and only when
                    ' invoiceSubmitType is "ByInvoiceSave". The returned clearance status and
                    ' response code are shown on the two labels.
                    If entrydate.Value.Date >= submitStartDate.Date And submitstart_status = True And ZatcaIntegrationStatus = "1" And invoiceSubmitType = "ByInvoiceSave" And Editing_Label.Visible = False Then
                        Dim status = zatcafunctionXmlCreation.ComposeSignXMLUBL(ZatcaIntegrationType, VoucherNo, Parent_Voucher)
                        zatcaStatusLabel.Visible = True
                        zatcaStatusCodeLabel.Visible = True
                        zatcaStatusLabel.Text = status.ClearanceStatus
                        zatcaStatusCodeLabel.Text = status.ResponseCode

                    End If
                End If

            Catch ex As Exception

            End Try

            ' This is reached even when the vehicle, history, e-invoicing, QR, journal or
            ' submission steps failed. Failures in the history, vehicle, e-invoicing or voucher
            ' steps are reported. The invoice itself is stored, so the flag is still set and the
            ' screen prints and clears; a second save of it would store it again under a new number.
            If stepErrors IsNot Nothing Then
                MsgBox("Error: " & stepErrors, MsgBoxStyle.OkOnly, "Save Error")
            End If
            isLastSaveSuccessful = True

        Catch ex As Exception
            ' Any throw from the number check, header insert, Save_Transaction or commit ends
            ' here. The transaction is rolled back and the exception's source and message are
            ' shown.
            isLastSaveSuccessful = False
            obj.RollbackTransaction()
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try

    End Sub

End Class
