' Decides whether a loaded voucher stays editable or is locked into a print-only state, and lets
' the user step through voucher numbers. savebuttonVisible first compares sales returns against
' the invoice for sales invoices, then on the default server checks for a clearance record and a
' closed account status, ending in either lockEntryForPrint or resetFields. The back and forward
' buttons strip the INV_ABR prefix, shift the number by one and reload through DATA_FETCH in Edit
' mode. savebtn_Click relies on the caption that lockEntryForPrint sets to choose between saving
' and printing. Every query fills the shared obj.dt, replacing the previous result.
Imports System.Data.SqlClient
Imports System.Runtime

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

#Region "Auto-populate No"



    Private Sub savebuttonVisible()
        ' Holds "Returned" only when the returns fully cover the invoice, and this later decides
        ' locking on both server branches.
        Dim returned = ""
        If Parent_Voucher = "Sales Invoice" Then
            ' The default server is queried with bracketed table names, while the other server
            ' uses the public schema with double-quoted column names.
            If default_Db_server = selected_Db_server Then
                obj.gettable("SELECT originalInvoice_no, [voucher_no] ,[net_amt] FROM [Sales_Return]  WHERE  originalInvoice_no ='" & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
            Else
                obj.gettable("SELECT ""originalInvoice_no"", voucher_no, net_amt FROM public.sales_return WHERE ""originalInvoice_no"" = '" & invoicenotxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
            End If

            If obj.dt.Rows.Count > 0 Then
                notification.Show()
                ' Only the first return row fills the voucher number and amount labels, even when
                ' several returns exist.
                notification.Label2.Text = obj.dt.Rows(0)(1).ToString()
                notification.Label3.Text = obj.dt.Rows(0)(2).ToString()
                ' The invoice counts as fully returned only when the net amounts of all its returns
                ' add up to this invoice's net amount; any other total is shown as a partial return.
                Dim returnedTotal As Decimal = 0D
                For Each returnRow As DataRow In obj.dt.Rows
                    returnedTotal += CDec(Val(returnRow(2).ToString()))
                Next
                ' For example, an invoice with a net of 100 and returns of 40 and 60 totals 100,
                ' so it is Returned; a single return of 40 is partial and does not lock the form
                ' here. Val reads the leading number and yields 0 for non-numeric text.
                If returnedTotal = CDec(Val(net_amt_label.Text)) Then
                    returned = "Returned"
                    If language = "AR" Then
                        notification.Label1.Text = "تم إرجاع الفاتورة"
                    Else
                        notification.Label1.Text = "Invoice Returned"
                    End If
                Else
                    If language = "AR" Then
                        notification.Label1.Text = "تم إرجاع الفاتورة جزئياً"
                    Else
                        notification.Label1.Text = "Invoice Partially Returned"
                    End If
                End If
            Else
                ' With no returns found, any open notification is closed.
                notification.Close()
            End If
        End If


        ' The checks run in order: a clearance record locks the form and exits at once, skipping
        ' the account-status check, and both checks run only on the default server.
        If default_Db_server = selected_Db_server Then
            obj.gettable("SELECT  [voucher_no] ,[clearanceStatus] FROM [reportingClearanceTable]  WHERE  voucher_no ='" & invoicenotxt.Text.Replace("'", "''") & "' and invoicezatcacode ='" & Replace(invzatcacode, "'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                lockEntryForPrint()
                Exit Sub
            End If
            ' A closed transaction voucher of this type also locks the form.
            obj.gettable("SELECT   [accountStatus] FROM [transactionVoucher]  WHERE  voucher_no ='" & invoicenotxt.Text.Replace("'", "''") & "' and voucher_type='" & Replace(voucherId, "'", "''") & "' and [accountStatus]='close' and  " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                lockEntryForPrint()
            Else
                If returned = "Returned" Then
                    lockEntryForPrint()
                Else
                    resetFields()
                End If
            End If
        Else
            ' On the other server, only the return status decides between locking and resetting.
            If returned = "Returned" Then
                lockEntryForPrint()
            Else
                resetFields()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Disables item entry, discounts and client selection, and switches the save button to a
    ''' printer icon and a Print caption, which savebtn_Click reads to print instead of save.
    ''' </summary>
    Private Sub lockEntryForPrint()
        DataGridView1.Enabled = False
        barcode_txt.Enabled = False
        descrtxt.Enabled = False
        Search_btn.Enabled = False
        disc_from_net_txt.Enabled = False
        disc_from_gross_txt.Enabled = False
        addbtn.Enabled = False
        client_combobox.Enabled = False
        clientIdTxt.Enabled = False
        clientSearchbtn.Enabled = False
        client_ledger_radio_button.Enabled = False
        walk_in_client_radio_button.Enabled = False
        savebtn.Image = My.Resources.printer
        If language = "AR" Then
            savebtn.Text = "مطبعة"
        Else
            savebtn.Text = "Print"
        End If

    End Sub

    ''' <summary>
    ''' Unlike lockEntryForPrint, this pair toggles the freight, paid and origin invoice fields, and
    ''' leaves the client id, client search and radio buttons untouched.
    ''' </summary>
    Private Sub invoice_block()
        DataGridView1.Enabled = False
        client_combobox.Enabled = False
        barcode_txt.Enabled = False
        origin_invoice_no.Enabled = False
        disc_from_net_txt.Enabled = False
        disc_from_gross_txt.Enabled = False
        freight_amt_txt.Enabled = False
        Paidtxt.Enabled = False
        Search_btn.Enabled = False

    End Sub
    Private Sub invoice_un_block()
        DataGridView1.Enabled = True
        client_combobox.Enabled = True
        barcode_txt.Enabled = True
        origin_invoice_no.Enabled = True
        disc_from_net_txt.Enabled = True
        disc_from_gross_txt.Enabled = True
        freight_amt_txt.Enabled = True
        Paidtxt.Enabled = True
        Search_btn.Enabled = True

    End Sub


    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click

        If INV_ABR <> "" Then
            stringToCleanUp = invoicenotxt.Text
            characterToRemove = INV_ABR



            ' Replace removes every occurrence of the prefix, not only a leading one; for example,
            ' with prefix "INV", "INV12" becomes "12".
            cleanNumber = Replace(stringToCleanUp, characterToRemove, "")


            inv_number_part = cleanNumber
            ' At 0 or below, the number does not move; otherwise "INV12" becomes "INV11" and is
            ' reloaded.
            If inv_number_part <= 0 Then
                Exit Sub
            End If
            inv_number_part = inv_number_part - 1
            invoicenotxt.Text = INV_ABR & inv_number_part

            DATA_FETCH("Edit", invoicenotxt.Text)
        Else
            ' Without a prefix, the whole text is treated as the number and stays put at 0.
            If invoicenotxt.Text = 0 Then

                Exit Sub
            End If
            invoicenotxt.Text = Val(invoicenotxt.Text) - 1

            DATA_FETCH("Edit", invoicenotxt.Text)

        End If

    End Sub

    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click
        Try

            If default_Db_server = selected_Db_server Then
                ' The first column of this row is the upper bound used for forward stepping below.
                obj.gettable("SELECT voucher_no_start  FROM [voucher_type_master] where [voucher_name]= N'" & Replace(Parent_Voucher, "'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
            Else
                obj.gettable("SELECT voucher_no_start FROM public.voucher_type_master WHERE voucher_name = '" & Parent_Voucher.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

            End If

            If INV_ABR <> "" Then
                stringToCleanUp = invoicenotxt.Text
                characterToRemove = INV_ABR



                cleanNumber = Replace(stringToCleanUp, characterToRemove, "")


                inv_number_part = cleanNumber
                ' Stepping stops only when the number exceeds the bound, so with a bound of 50,
                ' number 50 still advances to 51, and 51 stops.
                If inv_number_part > obj.dt.Rows(0)(0) Then
                    Exit Sub
                End If
                inv_number_part = (cleanNumber) + 1
                invoicenotxt.Text = INV_ABR & inv_number_part
                DATA_FETCH("Edit", invoicenotxt.Text)

            Else

                If invoicenotxt.Text > obj.dt.Rows(0)(0) Then
                    Exit Sub
                End If
                invoicenotxt.Text = Val(invoicenotxt.Text) + 1
                DATA_FETCH("Edit", invoicenotxt.Text)

            End If


        Catch ex As Exception
            ' Any error, including a missing bound row, is reported here instead of moving.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0, "Connection Error !!")

        End Try

    End Sub
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' The Save caption is matched in both languages; any other caption, such as Print,
            ' takes the print path.
            If savebtn.Text = "Save (F8)" Or savebtn.Text = "حفظ (F8)" Then

                saveButtonFunction()
            Else
                ' Stores the current number in VoucherNo before printing, then clears the form,
                ' takes a new number and returns focus to the grid.
                VoucherNo = invoicenotxt.Text
                print()
                clear()
                newnumber()
                grid_focus()


            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0, "Connection Error !!")

        End Try

    End Sub


#End Region


End Class
