' Handles the client, return-recall and item-grid events of the point-of-sale invoice form.
' Picking a client runs a parameterised lookup against account_ledger and fills the details and
' vehicle boxes. When the balance option is on, it also shows the ledger balance, coloured by
' whether the client's group counts as a debit group. For a Credit Note, the original invoice
' number opens ReturnForm inside a time window measured from the invoice's stored date and time,
' with a password override once that window has passed. Grid editing limits numeric cells to
' digits and one dot, commits unit changes at once and confirms deletions, and the net-discount
' box is turned into an equal gross discount from the grid rows; every query shares obj.cmd, so
' each clears its parameters before adding its own.
Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs client_search first. Then, only when CheckClientBalance is "Yes", it resolves the
    ''' ledger id by name, using the Arabic or English column depending on language, and shows that
    ''' ledger's balance.
    ''' </summary>
    Private Sub client_combobox_SelectedValueChanged(sender As Object, e As EventArgs) Handles client_combobox.SelectedValueChanged
        client_search(client_combobox.Text)
        If Class_column_visibility.CheckClientBalance = "Yes" Then


            ' The id is looked up again by name only, without the parent-group filter that
            ' client_search applies, and is stored in clientId rather than ledgerId.
            Dim select_voucher_no As String
            If language = "AR" Then
                select_voucher_no = "SELECT id FROM [account_ledger] WHERE ledger_name_ar = @ledgerName and " & GetCompanyBranchFilter("")
            Else
                select_voucher_no = "SELECT id FROM [account_ledger] WHERE ledger_name = @ledgerName and " & GetCompanyBranchFilter("")
            End If
            ' Clearing is required because client_search has just used the same command and left
            ' @parentGroup and @ledgerName on it.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@ledgerName", client_combobox.Text)
            obj.gettable(select_voucher_no)
            ' With no match clientId becomes an empty string, and that empty id is still passed to
            ' getLedgerBalance.
            If obj.dt.Rows.Count > 0 Then
                clientId = obj.dt.Rows(0)(0).ToString()
            Else
                clientId = ""
            End If
            Dim clslb As New ClassLedgerBalance()
            clslb.getLedgerBalance(clientId)
            client_balance_txt.Text = clslb.ledgerBalance
            Dim negativeColor As Color
            Dim positiveColor As Color
            ' The colour meaning flips by group: for groups in ledger_for_debit a negative balance
            ' is red and zero or positive is green, and for other groups the colours swap. Val
            ' reads the text's leading number, so a non-numeric balance counts as 0 and takes the
            ' positive colour.
            If Class_sharedData.ledger_for_debit.Contains(ParentGroup) Then
                negativeColor = Color.Red
                positiveColor = Color.Green
            Else
                negativeColor = Color.Green
                positiveColor = Color.Red
            End If
            If Val(client_balance_txt.Text) < 0 Then
                client_balance_txt.ForeColor = negativeColor
            Else
                client_balance_txt.ForeColor = positiveColor
            End If

        End If
    End Sub
    ''' <summary>
    ''' Loads one client's details by exact ledger name within the current parent group, company and
    ''' branch, and clears the fields and ledgerId when nothing matches. Nothing arguments are sent
    ''' as empty strings so both parameters always carry a value.
    ''' </summary>
    Private Sub client_search(clientcombobox As String)

        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@parentGroup", If(ParentGroup, ""))
        obj.cmd.Parameters.AddWithValue("@ledgerName", If(clientcombobox, ""))
        If language = "AR" Then
            obj.gettable("
             SELECT  a.id,[ledger_name_ar]   ,[tax_no]   ,[cr_no]   ,[license_no]   ,[Lan_no]  ,[Mob_no]  ,c.country_ar   ,d.stateName_ar   ,e.cityName_ar  ,[StreetName]    ,[building_no]    ,[PlotIdentification]  ,[CitySubdivisionName] ,[pincode],a.id ,[vehicleNumber] 
                  FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id left outer join [countryMaster]C on A.country=c.id left outer join [stateMaster]D on A.state=D.id  left outer join [cityMaster]E on A.cityName=E.id  
                 	 left outer join [vehicle_master]F on a.id=F.client_id
                where a.status='1' and [ledger_name_ar] <> '' and B.[account_group_name]=@parentGroup and ledger_name_ar=@ledgerName and " & GetCompanyBranchFilter("a"))
        Else
            obj.gettable("
                 SELECT  a.id,[ledger_name]  ,[tax_no]   ,[cr_no]   ,[license_no]   ,[Lan_no]  ,[Mob_no]  ,c.[country]   ,d.[stateName]    ,e.[cityName]   ,[StreetName]    ,[building_no]    ,[PlotIdentification]  ,[CitySubdivisionName] ,[pincode],a.id ,[vehicleNumber] 
                  FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id left outer join [countryMaster]C on A.country=c.id left outer join [stateMaster]D on A.state=D.id  left outer join [cityMaster]E on A.cityName=E.id  
                 		 left outer join [vehicle_master]F on a.id=F.client_id
				  where A.status='1' and B.[account_group_name]=@parentGroup and ledger_name=@ledgerName and " & GetCompanyBranchFilter("a"))
        End If
        ' The vehicle_master left join can return one row per vehicle, and only the first row is
        ' used. ClientDetails joins columns 2 to 7 (tax, CR and license numbers, the two phone
        ' columns and the country name) with commas; column 16 is the vehicle number and column 0
        ' the ledger id.
        If obj.dt.Rows.Count > 0 Then
            ClientDetails.Text = obj.dt.Rows(0)(2).ToString & "," & obj.dt.Rows(0)(3).ToString & "," & obj.dt.Rows(0)(4).ToString & "," & obj.dt.Rows(0)(5).ToString & "," & obj.dt.Rows(0)(6).ToString & "," & obj.dt.Rows(0)(7).ToString
            VehicleNumber_txt.Text = obj.dt.Rows(0)(16).ToString
            ledgerId = obj.dt.Rows(0)(0).ToString
        Else
            ClientDetails.Text = ""
            VehicleNumber_txt.Text = ""
            ledgerId = ""
        End If
    End Sub
    ''' <summary>
    ''' Shows the current time on a 12-hour clock with seconds and AM/PM, so 14:05:09 shows as
    ''' 02:05:09 PM.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        entryTime.Text = DateTime.Now.ToString("hh:mm:ss tt")
    End Sub

    ''' <summary>
    ''' New ledgers go to Sundry Creditors when Parent_Voucher is in
    ''' parentVouchers_for_Sundry_Creditors, otherwise to Sundry Debtors. The group combo is locked
    ''' so the user cannot change it, and the dialog is modal with this form as owner.
    ''' </summary>
    Private Sub new_customer_btn_Click(sender As Object, e As EventArgs) Handles new_customer_btn.Click
        Dim parentGroupString As String
        If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
            parentGroupString = "Sundry Creditors"
        Else
            parentGroupString = "Sundry Debtors"
        End If
        accountLedgerForm.ledgerGroup_String = parentGroupString
        accountLedgerForm.parentGroupCombo.Enabled = False
        accountLedgerForm.Owner = Me
        accountLedgerForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the ledger search modally, sized to nearly fill the working area: 5 pixels in from the
    ''' left, 15 narrower and 250 shorter than the screen, so a 1920 by 1040 working area gives 1905
    ''' by 790. The Using block disposes it once the dialog closes.
    ''' </summary>
    Private Sub clientSearchbtn_Click(sender As Object, e As EventArgs) Handles clientSearchbtn.Click
        Dim fromForm As String = "fromPOS"
        Dim parentGroupString As String

        If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
            parentGroupString = "Sundry Creditors"
        Else
            parentGroupString = "Sundry Debtors"
        End If


        Using searchLedger As New ClientDetailForm()
            searchLedger.ParentGroup_String = parentGroupString
            searchLedger.to_form = fromForm
            searchLedger.Owner = Me
            Dim screenBounds As Rectangle = Screen.PrimaryScreen.WorkingArea
            Dim screenWidth As Integer = screenBounds.Width
            Dim screenHeight As Integer = screenBounds.Height

            Dim offsetX As Integer = 5
            Dim offsetY As Integer = 0
            ' Set the form position and size to match the screen
            searchLedger.SetBounds(screenBounds.Left + offsetX, screenBounds.Top + offsetY, screenWidth - 15, screenHeight - 250)
            searchLedger.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' Choosing PDF output turns printing off; unchecking the PDF box leaves Printcheck as it is.
    ''' </summary>
    Private Sub save_pdf_check_CheckedChanged(sender As Object, e As EventArgs) Handles save_pdf_check.CheckedChanged
        If save_pdf_check.Checked = True Then
            Printcheck.Checked = False
        End If
    End Sub

    Private Sub productSearchTxt_TextChanged(sender As Object, e As EventArgs) Handles productSearchTxt.TextChanged

    End Sub

    Private Sub productSearchTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles productSearchTxt.KeyUp

    End Sub

    ''' <summary>
    ''' Enter (character 13) starts a product search through sub_button using the typed text; other
    ''' keys just type.
    ''' </summary>
    Private Sub productSearchTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles productSearchTxt.KeyPress
        If Asc(e.KeyChar) = 13 Then

            searchType = "Product"
            search_item = productSearchTxt.Text
            sub_button()
        End If
    End Sub

    Private Sub origin_invoice_no_TextChanged(sender As Object, e As EventArgs) Handles origin_invoice_no.TextChanged

    End Sub

    ''' <summary>
    ''' Only Credit Note vouchers open the return form; other voucher types ignore the button.
    ''' </summary>
    Private Sub returnVoucherFindBtn_Click(sender As Object, e As EventArgs) Handles returnVoucherFindBtn.Click
        If Parent_Voucher = "Credit Note" Then
            inv_recall_msg()
        End If
    End Sub

    ''' <summary>
    ''' Opens ReturnForm for the invoice number typed in origin_invoice_no. When
    ''' sales_return_duration_str is below 1 the form opens directly without calling frm.data.
    ''' Otherwise the original invoice's date and time are read and the return window in hours is
    ''' checked. If no invoice with that number exists for the company and branch, nothing is shown,
    ''' and frm is disposed on every path.
    ''' </summary>
    Private Sub inv_recall_msg()
        Dim entryDateALLowedTime As Date
        Dim current_date_time As Date
        Dim nextDay As Date
        Dim frm As New ReturnForm()
        frm.formName = NameOfForm
        frm.origin_voucherNo = origin_invoice_no.Text
        frm.inclusiveTaxPrice = inclusiveTaxPrice_checkbox.Checked
        frm.Owner = Me
        If sales_return_duration_str < 1 Then
            frm.ShowDialog()
        Else
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@voucherNo", origin_invoice_no.Text)
            obj.gettable("SELECT [date], [time] FROM [Sales_invoice] where voucher_no = @voucherNo and " & GetCompanyBranchFilter(""))

            If obj.dt.Rows.Count > 0 Then
                ' Builds the invoice moment from the date part plus the time column. The time is
                ' tried first as a TimeSpan, then as a time string such as "14:30:00", then as a
                ' full date-time string whose time of day is used. If the time column is null or
                ' absent, a time already carried by the date column is kept; if nothing parses,
                ' midnight of the invoice date is used.
                Dim OriginDate As Date = Convert.ToDateTime(obj.dt.Rows(0)(0))

                ' Start by taking only the Date portion
                nextDay = OriginDate.Date
                ' ✅ Safely retrieve time if available
                If obj.dt.Columns.Count > 1 AndAlso Not obj.dt.Rows(0)(1) Is DBNull.Value Then
                    Dim timeValue = obj.dt.Rows(0)(1)
                    If TypeOf timeValue Is TimeSpan Then
                        nextDay = nextDay.Add(CType(timeValue, TimeSpan))
                    Else
                        Dim parsedTime As TimeSpan
                        If TimeSpan.TryParse(timeValue.ToString, parsedTime) Then
                            nextDay = nextDay.Add(parsedTime)
                        Else
                            Dim parsedDateTimeTime As DateTime
                            If DateTime.TryParse(timeValue.ToString, parsedDateTimeTime) Then
                                nextDay = nextDay.Add(parsedDateTimeTime.TimeOfDay)
                            End If
                        End If
                    End If
                ElseIf OriginDate.TimeOfDay <> TimeSpan.Zero Then
                    nextDay = OriginDate
                End If

                current_date_time = DateTime.Now

                ' The deadline is the invoice moment plus hours, so an invoice at 10:00 with hours
                ' = 24 closes at 10:00 the following day. When hours is zero or negative no
                ' deadline applies and the form opens.
                entryDateALLowedTime = nextDay.AddHours(hours)
                If hours > 0 Then


                    ' Past the deadline, the user sees the limit and the invoice time and must
                    ' pass CheckReturnPasswordOverride; if it returns false the return form is not
                    ' shown.
                    If current_date_time > entryDateALLowedTime Then
                        Dim message As String
                        If language = "AR" Then
                            message = "عودة البند غير ممكن بعد   " & hours & "   ساعات --- تاريخ الفاتورة :    " & ClassFormControls.FormatLongDateTime(nextDay)
                        Else
                            message = "Cannot return after " & hours & "   Hours  --- Invoice Date :    " & ClassFormControls.FormatLongDateTime(nextDay)
                        End If
                        Dim proceedAutharize = ClassFormControls.CheckReturnPasswordOverride(Me,
                            message,
                            GetCompanyBranchFilter(""),
                            language = "AR")
                        If proceedAutharize Then
                            frm.data()
                            frm.ShowDialog()
                        End If


                    Else
                        frm.data()
                        frm.ShowDialog()
                    End If
                Else
                    frm.data()
                    frm.ShowDialog()

                End If
            End If

        End If
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Enter in the original invoice box does the same as the find button.
    ''' </summary>
    Private Sub origin_invoice_no_KeyPress(sender As Object, e As KeyPressEventArgs) Handles origin_invoice_no.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If Parent_Voucher = "Credit Note" Then
                inv_recall_msg()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing the POS form also closes the notification window and makes the main button panel and
    ''' main panel visible again.
    ''' </summary>
    Private Sub sales_invoice_POS_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        notification.Close()

        ParentForm1_POS.mainBtn_panel.Visible = True
        ParentForm2.MainPanel.Visible = True


    End Sub
    Private Sub GunaLinePanel3_Paint(sender As Object, e As PaintEventArgs) Handles GunaLinePanel3.Paint
    End Sub


    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        VoucherSerachPanel.Visible = False
    End Sub

    ''' <summary>
    ''' Any open history window is closed first, then given this form's name and voucher type and
    ''' shown as an MDI child of MainFormShared, so it opens with the current settings. Errors are
    ''' shown in a message box instead of propagating.
    ''' </summary>
    Private Sub historybtn_Click(sender As Object, e As EventArgs) Handles historybtn.Click
        Try
            Transaction_history.Close()
            Transaction_history.formName = NameOfForm
            Transaction_history.Parent_Voucher = Parent_Voucher
            Transaction_history.MdiParent = MainFormShared
            Transaction_history.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    ''' <summary>
    ''' The grid reuses one editing control across cells, so each handler is removed before being
    ''' added back only for the matching column. Without the removal, handlers would stack and the
    ''' digit filter would carry into other text columns. Column names are compared in lower case.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(
        sender As Object,
        e As DataGridViewEditingControlShowingEventArgs) _
        Handles DataGridView1.EditingControlShowing

        Try

            Try
                If TypeOf e.Control Is TextBox Then
                    Dim tb = CType(e.Control, TextBox)
                    RemoveHandler tb.KeyPress, AddressOf tb_KeyPress
                    Select Case DataGridView1.CurrentCell.OwningColumn.Name.ToLower
                        Case "qty", "price", "discount", "item_total"
                            AddHandler tb.KeyPress, AddressOf tb_KeyPress
                    End Select
                ElseIf TypeOf e.Control Is ComboBox Then
                    Dim cb = CType(e.Control, ComboBox)
                    RemoveHandler cb.SelectionChangeCommitted, AddressOf combo_SelectionChangeCommitted

                    Select Case DataGridView1.CurrentCell.OwningColumn.Name.ToLower
                        Case "unit"
                            AddHandler cb.SelectionChangeCommitted, AddressOf combo_SelectionChangeCommitted
                    End Select
                End If

            Catch ex As Exception
                MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
            End Try

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Accepts control keys such as Backspace, digits and one dot. With "12.5" in the cell a second
    ''' "." is rejected, and so is a minus sign, so negative values cannot be typed.
    ''' </summary>
    Private Sub tb_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not Char.IsControl(e.KeyChar) AndAlso
       Not Char.IsDigit(e.KeyChar) AndAlso
       e.KeyChar <> "."c Then
            e.Handled = True ' block anything except digits & '.'
        End If
        ' optional – allow only one “.”
        If e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' EndEdit is posted with BeginInvoke so it runs after the combo finishes handling the commit,
    ''' writing the chosen unit into the cell at once rather than when the cell loses focus. Any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub combo_SelectionChangeCommitted(sender As Object, e As EventArgs)
        Try
            BeginInvoke(Sub()
                            Try
                                DataGridView1.EndEdit()
                            Catch ex As Exception

                            End Try
                        End Sub)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Delete removes only the first selected row, after a Yes/No confirmation in the current
    ''' language, then calls netamount so it works on the grid without that row.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown


        If e.KeyCode = Keys.Delete Then


            Dim DeleteConfirmation As String
            ' Rows whose del_btn cell is read-only cannot be removed with Delete. SuppressKeyPress
            ' stops the grid's own handling of Delete in every case.
            If DataGridView1.SelectedRows.Count > 0 AndAlso Not DataGridView1.SelectedRows(0).Cells("del_btn").ReadOnly Then

                If language = "AR" Then
                    DeleteConfirmation = ("هل تريد إزالة هذا المنتج")
                Else
                    DeleteConfirmation = ("Do you want Remove this Product")
                End If


                If (MsgBox(DeleteConfirmation, MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                    If DataGridView1.SelectedRows.Count > 0 Then
                        DataGridView1.Rows.RemoveAt(DataGridView1.SelectedRows(0).Index)
                        netamount()


                    End If
                    e.SuppressKeyPress = True

                Else
                    e.SuppressKeyPress = True

                End If
            Else
                e.SuppressKeyPress = True

            End If


        End If

    End Sub


    ''' <summary>
    ''' Each batch of added rows, from e.RowIndex for e.RowCount rows, gets a fixed height of 30
    ''' pixels, and errors here are ignored.
    ''' </summary>
    Private Sub DataGridView1_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        ' Set the desired height (in pixels) for each new row
        Try

            For i As Integer = 0 To e.RowCount - 1
                Me.DataGridView1.Rows(e.RowIndex + i).Height = 30 ' Change this value as needed
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub priceBtn_Click(sender As Object, e As EventArgs) Handles priceBtn.Click
        price_data_insert_to_grid()
    End Sub
    ''' <summary>
    ''' Ledger mode enables the combo and search buttons and makes ClientDetails read-only, because
    ''' it is filled from the ledger; leaving ledger mode makes it editable for typed details.
    ''' </summary>
    Private Sub client_ledger_radio_button_CheckedChanged(sender As Object, e As EventArgs) Handles client_ledger_radio_button.CheckedChanged
        If client_ledger_radio_button.Checked Then
            client_combobox.Enabled = True
            ClientDetails.ReadOnly = True
            ClientDetails.Text = ""
            clientSearchbtn.Enabled = True
            new_customer_btn.Enabled = True
        Else
            client_combobox.Enabled = False
            ClientDetails.ReadOnly = False
            clientSearchbtn.Enabled = False
            new_customer_btn.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Walk-in mode clears the client selection and details, and leaves ClientDetails editable and
    ''' focused for free text. Details are cleared after the combo reset so nothing the reset fills
    ''' in remains, and new_customer_btn is not changed here.
    ''' </summary>
    Private Sub walk_in_client_radio_button_CheckedChanged(sender As Object, e As EventArgs) Handles walk_in_client_radio_button.CheckedChanged
        ClientDetails.ReadOnly = False
        ClientDetails.Focus()
        client_combobox.SelectedIndex = -1
        client_combobox.Text = ""
        client_combobox.Enabled = False
        ClientDetails.Text = ""
        clientSearchbtn.Enabled = False
    End Sub
    ''' <summary>
    ''' The button caption doubles as the mode. The English or Arabic save caption checked here
    ''' saves; any other caption reprints the voucher in invoicenotxt, clears the form and takes a
    ''' new number.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try

            If savebtn.Text = "Save (F8)" Or savebtn.Text = "حفظ (F8)" Then

                Call saveButtonFunction()

            Else
                VoucherNo = invoicenotxt.Text
                print()
                clear()
                newnumber()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Turns a discount on the tax-inclusive total into the same discount on the pre-tax total and
    ''' writes it to disc_from_gross_txt. isLoadingData skips this while data loads, and
    ''' isCalculatingTxt blocks re-entry while it runs. Rows with an empty Barcode are skipped.
    ''' </summary>
    Private Sub disc_from_net_txt_TextChanged(sender As Object, e As EventArgs) Handles disc_from_net_txt.TextChanged
        If isLoadingData Then Return
        If isCalculatingTxt Then Return

        isCalculatingTxt = True

        Try
            Dim totalGrossAmount As Decimal = 0D
            Dim totalNetAmount As Decimal = 0D
            Dim result As Decimal

            For row As Integer = 0 To DataGridView1.RowCount - 1

                If Convert.ToString(DataGridView1.Item("Barcode", row).Value) = "" Then Continue For

                ' Read qty, price, discount
                Dim quantity As Decimal = Val(DataGridView1.Item("Qty", row).Value)
                Dim unitPrice As Decimal = Val(DataGridView1.Item("Price", row).Value)
                Dim disctyp As String = Convert.ToString(DataGridView1.Item("disctype", row).Value)
                Dim disc As Decimal = Val(DataGridView1.Item("Discount", row).Value)
                Dim discounttype As Decimal
                ' A "%" discount is a share of qty times price, and anything else is an amount:
                ' qty 2 at 50 with 10 % gives 10 off, for an item total of 90.
                If disctyp = "%" Then
                    discounttype = (quantity * unitPrice * disc) / 100
                Else
                    discounttype = disc
                End If

                Dim itemTotal As Decimal = Val((quantity * unitPrice)) - discounttype

                ' Read tax rates
                Dim vat_cgst_rate As Decimal = Val(DataGridView1.Item("vat_cgst_rate", row).Value)
                Dim sgst_rate As Decimal = Val(DataGridView1.Item("sgst_rate", row).Value)
                Dim igst_rate As Decimal = Val(DataGridView1.Item("igstrate", row).Value)
                Dim cess_rate As Decimal = Val(DataGridView1.Item("cessRate", row).Value)

                ' With inclusive prices the item total already contains tax, so the pre-tax value
                ' is divided out: 115 at a 15% total rate gives 100. With exclusive prices each
                ' rate is added on top, so 100 at 15% gives 115.
                If inclusiveTaxPrice_checkbox.Checked Then
                    ' ✅ CORRECT BACK-CALCULATION FOR INCLUSIVE TAX
                    Dim totalTaxRate As Decimal = vat_cgst_rate + sgst_rate + igst_rate + cess_rate
                    Dim grossValue As Decimal = itemTotal / (1 + (totalTaxRate / 100))

                    totalGrossAmount += grossValue
                    totalNetAmount += itemTotal ' This is already inclusive amount
                Else
                    ' Exclusive tax - net = gross + tax
                    Dim vat As Decimal = (itemTotal * vat_cgst_rate) / 100
                    Dim sgst As Decimal = (itemTotal * sgst_rate) / 100
                    Dim igst As Decimal = (itemTotal * igst_rate) / 100
                    Dim cess As Decimal = (itemTotal * cess_rate) / 100

                    totalGrossAmount += itemTotal
                    totalNetAmount += (itemTotal + vat + sgst + igst + cess)
                End If

            Next

            ' ✅ Direct proportional calculation - no need for before values
            result = 0D
            ' The discount is scaled by gross over net: gross 100, net 115 and 23 typed gives 23 ×
            ' 100 / 115 = 20. An empty grid or a zero net leaves 0, which also avoids dividing by
            ' zero.
            If totalNetAmount > 0 Then
                result = Val(disc_from_net_txt.Text) * (totalGrossAmount / totalNetAmount)
            End If

            ' The flag is cleared before disc_from_gross_txt is written, and again in Finally so
            ' an error cannot leave it set.
            isCalculatingTxt = False

            ' ✅ Set the calculated value directly
            disc_from_gross_txt.Text = Format(result, DecimalPoint)

        Catch ex As Exception
            MsgBox("Error in disc_from_net_txt_TextChanged: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            isCalculatingTxt = False
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same filter as the grid's numeric cells: control keys, digits and a single dot
    ''' only.
    ''' </summary>
    Private Sub disc_from_net_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles disc_from_net_txt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso
   Not Char.IsDigit(e.KeyChar) AndAlso
   e.KeyChar <> "."c Then
            e.Handled = True ' block anything except digits & '.'
        End If
        ' optional – allow only one “.”
        If e.KeyChar = "."c AndAlso disc_from_net_txt.Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

End Class
