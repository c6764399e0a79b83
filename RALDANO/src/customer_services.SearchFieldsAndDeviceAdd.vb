' Runs the two groups of history search fields and the front-desk and delivery add buttons of the
' customer service form. In each search group, focusing a field blanks every other field of that
' group, so only one search criterion holds text at a time. front_data_history runs from the
' history button and on every text change of mob_no3_txt. add_btn1_Click checks the voucher and
' customer and refuses an item already billed in Sales_invoice. It then finds or creates the
' customer, inserts or replaces a services_front_desk row and a Service Advance row in
' customer_advance, and calls data_fetch. Every query goes through the shared obj.cmd, whose
' parameters are cleared once per button and then build up, so later statements reuse names added
' by earlier ones; add_btn5_Click checks accessory, status and stock before handing off to
' ACCESS_SAVE.
Imports System.Drawing.Printing
Imports Guna.UI2.WinForms
Imports System.Data.OleDb
Imports System.Drawing.Text


Partial Public Class customer_services
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Manual trigger for the same history search that mob_no3_txt_TextChanged runs on every edit.
    ''' </summary>
    Private Sub hist_btn3_Click(sender As Object, e As EventArgs) Handles hist_btn3.Click
        Me.front_data_history()
    End Sub

    Private Sub ticket_no3_TextChanged(sender As Object, e As EventArgs) Handles ticket_no3.TextChanged
    End Sub

    ''' <summary>
    ''' Focusing the ticket box blanks the eleven other fields of the third search group. Each
    ''' GotFocus handler of this group does the same with its own field left out, so at most one
    ''' criterion carries text once the user moves into a field. Blanking mob_no3_txt here raises
    ''' its TextChanged when it held text, which reruns front_data_history.
    ''' </summary>
    Private Sub ticket_no3_GotFocus(sender As Object, e As EventArgs) Handles ticket_no3.GotFocus
        category_comb3.Text = ""
        brand_comb3.Text = ""
        product_name3_comb.Text = ""
        model3_txt.Text = ""
        sn3_txt.Text = ""
        tech_name3_txt.Text = ""
        complaints3_comb.Text = ""
        job_status3_comb.Text = ""
        customer_name3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub category_comb3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles category_comb3.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Same blanking as ticket_no3_GotFocus, this time keeping only the category text.
    ''' </summary>
    Private Sub category_comb3_GotFocus(sender As Object, e As EventArgs) Handles category_comb3.GotFocus
        ticket_no3.Text = ""
        brand_comb3.Text = ""
        product_name3_comb.Text = ""
        model3_txt.Text = ""
        sn3_txt.Text = ""
        tech_name3_txt.Text = ""
        complaints3_comb.Text = ""
        job_status3_comb.Text = ""
        customer_name3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub brand_comb3_GotFocus(sender As Object, e As EventArgs) Handles brand_comb3.GotFocus
        ticket_no3.Text = ""
        category_comb3.Text = ""
        product_name3_comb.Text = ""
        model3_txt.Text = ""
        sn3_txt.Text = ""
        tech_name3_txt.Text = ""
        complaints3_comb.Text = ""
        job_status3_comb.Text = ""
        customer_name3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub product_name3_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles product_name3_comb.SelectedIndexChanged
    End Sub

    Private Sub product_name3_comb_GotFocus(sender As Object, e As EventArgs) Handles product_name3_comb.GotFocus
        ticket_no3.Text = ""
        category_comb3.Text = ""
        brand_comb3.Text = ""
        model3_txt.Text = ""
        sn3_txt.Text = ""
        tech_name3_txt.Text = ""
        complaints3_comb.Text = ""
        job_status3_comb.Text = ""
        customer_name3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub model3_txt_TextChanged(sender As Object, e As EventArgs) Handles model3_txt.TextChanged
    End Sub

    Private Sub model3_txt_GotFocus(sender As Object, e As EventArgs) Handles model3_txt.GotFocus
        ticket_no3.Text = ""
        category_comb3.Text = ""
        brand_comb3.Text = ""
        product_name3_comb.Text = ""
        sn3_txt.Text = ""
        tech_name3_txt.Text = ""
        complaints3_comb.Text = ""
        job_status3_comb.Text = ""
        customer_name3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub sn3_txt_GotFocus(sender As Object, e As EventArgs) Handles sn3_txt.GotFocus
        ticket_no3.Text = ""
        category_comb3.Text = ""
        brand_comb3.Text = ""
        product_name3_comb.Text = ""
        model3_txt.Text = ""
        tech_name3_txt.Text = ""
        complaints3_comb.Text = ""
        job_status3_comb.Text = ""
        customer_name3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub sn3_txt_TextChanged(sender As Object, e As EventArgs) Handles sn3_txt.TextChanged

    End Sub

    Private Sub tech_name3_txt_GotFocus(sender As Object, e As EventArgs) Handles tech_name3_txt.GotFocus
        ticket_no3.Text = ""
        category_comb3.Text = ""
        brand_comb3.Text = ""
        product_name3_comb.Text = ""
        model3_txt.Text = ""
        sn3_txt.Text = ""
        complaints3_comb.Text = ""
        job_status3_comb.Text = ""
        customer_name3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub tech_name3_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tech_name3_txt.SelectedIndexChanged
    End Sub

    Private Sub complaints3_comb_GotFocus(sender As Object, e As EventArgs) Handles complaints3_comb.GotFocus
        ticket_no3.Text = ""
        category_comb3.Text = ""
        brand_comb3.Text = ""
        product_name3_comb.Text = ""
        model3_txt.Text = ""
        sn3_txt.Text = ""
        tech_name3_txt.Text = ""
        job_status3_comb.Text = ""
        customer_name3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub complaints3_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles complaints3_comb.SelectedIndexChanged

    End Sub

    Private Sub job_status3_comb_GotFocus(sender As Object, e As EventArgs) Handles job_status3_comb.GotFocus
        ticket_no3.Text = ""
        category_comb3.Text = ""
        brand_comb3.Text = ""
        product_name3_comb.Text = ""
        model3_txt.Text = ""
        sn3_txt.Text = ""
        tech_name3_txt.Text = ""
        complaints3_comb.Text = ""
        customer_name3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub job_status3_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles job_status3_comb.SelectedIndexChanged

    End Sub

    Private Sub customer_name3_comb_GotFocus(sender As Object, e As EventArgs) Handles customer_name3_comb.GotFocus
        ticket_no3.Text = ""
        category_comb3.Text = ""
        brand_comb3.Text = ""
        product_name3_comb.Text = ""
        model3_txt.Text = ""
        sn3_txt.Text = ""
        tech_name3_txt.Text = ""
        complaints3_comb.Text = ""
        job_status3_comb.Text = ""
        mob_no3_txt.Text = ""
        billing_status_comp.Text = ""
    End Sub

    Private Sub customer_name3_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles customer_name3_comb.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Unlike the other fields of this group, mob_no3_txt also starts a search as the user types,
    ''' through mob_no3_txt_TextChanged below.
    ''' </summary>
    Private Sub mob_no3_txt_GotFocus(sender As Object, e As EventArgs) Handles mob_no3_txt.GotFocus
        ticket_no3.Text = ""
        category_comb3.Text = ""
        brand_comb3.Text = ""
        product_name3_comb.Text = ""
        model3_txt.Text = ""
        sn3_txt.Text = ""
        tech_name3_txt.Text = ""
        complaints3_comb.Text = ""
        job_status3_comb.Text = ""
        customer_name3_comb.Text = ""
        billing_status_comp.Text = ""
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, and also whenever another GotFocus handler of this group blanks a
    ''' mobile number that was not empty.
    ''' </summary>
    Private Sub mob_no3_txt_TextChanged(sender As Object, e As EventArgs) Handles mob_no3_txt.TextChanged
        Me.front_data_history()
    End Sub

    ''' <summary>
    ''' The fourth search group uses the same one-field-at-a-time blanking over its ten other
    ''' fields. These include job_done4_comb in place of complaints and have no billing status
    ''' field.
    ''' </summary>
    Private Sub ticket_no4_txt_GotFocus(sender As Object, e As EventArgs) Handles ticket_no4_txt.GotFocus
        category4_comb.Text = ""
        brand4_comb.Text = ""
        product_name4_comb.Text = ""
        model4_txt.Text = ""
        sn4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_done4_comb.Text = ""
        job_status4_comb.Text = ""
        customer4_comp.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub ticket_no4_txt_TextChanged(sender As Object, e As EventArgs) Handles ticket_no4_txt.TextChanged
    End Sub

    Private Sub category4_comb_GotFocus(sender As Object, e As EventArgs) Handles category4_comb.GotFocus
        ticket_no4_txt.Text = ""
        brand4_comb.Text = ""
        product_name4_comb.Text = ""
        model4_txt.Text = ""
        sn4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_done4_comb.Text = ""
        job_status4_comb.Text = ""
        customer4_comp.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub category4_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles category4_comb.SelectedIndexChanged
    End Sub

    Private Sub brand4_comb_GotFocus(sender As Object, e As EventArgs) Handles brand4_comb.GotFocus
        ticket_no4_txt.Text = ""
        category4_comb.Text = ""
        product_name4_comb.Text = ""
        model4_txt.Text = ""
        sn4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_done4_comb.Text = ""
        job_status4_comb.Text = ""
        customer4_comp.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub brand4_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles brand4_comb.SelectedIndexChanged
    End Sub

    Private Sub product_name4_comb_GotFocus(sender As Object, e As EventArgs) Handles product_name4_comb.GotFocus
        ticket_no4_txt.Text = ""
        category4_comb.Text = ""
        brand4_comb.Text = ""
        model4_txt.Text = ""
        sn4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_done4_comb.Text = ""
        job_status4_comb.Text = ""
        customer4_comp.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub product_name4_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles product_name4_comb.SelectedIndexChanged
    End Sub

    Private Sub model4_txt_GotFocus(sender As Object, e As EventArgs) Handles model4_txt.GotFocus
        ticket_no4_txt.Text = ""
        category4_comb.Text = ""
        brand4_comb.Text = ""
        product_name4_comb.Text = ""
        sn4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_done4_comb.Text = ""
        job_status4_comb.Text = ""
        customer4_comp.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub model4_txt_TextChanged(sender As Object, e As EventArgs) Handles model4_txt.TextChanged
    End Sub

    Private Sub sn4_txt_GotFocus(sender As Object, e As EventArgs) Handles sn4_txt.GotFocus
        ticket_no4_txt.Text = ""
        category4_comb.Text = ""
        brand4_comb.Text = ""
        product_name4_comb.Text = ""
        model4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_done4_comb.Text = ""
        job_status4_comb.Text = ""
        customer4_comp.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub sn4_txt_TextChanged(sender As Object, e As EventArgs) Handles sn4_txt.TextChanged
    End Sub

    Private Sub tech_name4_txt_GotFocus(sender As Object, e As EventArgs) Handles tech_name4_txt.GotFocus
        ticket_no4_txt.Text = ""
        category4_comb.Text = ""
        brand4_comb.Text = ""
        product_name4_comb.Text = ""
        model4_txt.Text = ""
        sn4_txt.Text = ""
        job_done4_comb.Text = ""
        job_status4_comb.Text = ""
        customer4_comp.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub tech_name4_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tech_name4_txt.SelectedIndexChanged
    End Sub

    Private Sub job_done4_comb_GotFocus(sender As Object, e As EventArgs) Handles job_done4_comb.GotFocus
        ticket_no4_txt.Text = ""
        category4_comb.Text = ""
        brand4_comb.Text = ""
        product_name4_comb.Text = ""
        model4_txt.Text = ""
        sn4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_status4_comb.Text = ""
        customer4_comp.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub job_done4_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles job_done4_comb.SelectedIndexChanged
    End Sub

    Private Sub job_status4_comb_GotFocus(sender As Object, e As EventArgs) Handles job_status4_comb.GotFocus
        ticket_no4_txt.Text = ""
        category4_comb.Text = ""
        brand4_comb.Text = ""
        product_name4_comb.Text = ""
        model4_txt.Text = ""
        sn4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_done4_comb.Text = ""
        customer4_comp.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub job_status4_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles job_status4_comb.SelectedIndexChanged
    End Sub

    Private Sub customer4_comp_GotFocus(sender As Object, e As EventArgs) Handles customer4_comp.GotFocus
        ticket_no4_txt.Text = ""
        category4_comb.Text = ""
        brand4_comb.Text = ""
        product_name4_comb.Text = ""
        model4_txt.Text = ""
        sn4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_done4_comb.Text = ""
        job_status4_comb.Text = ""
        mobile4_txt.Text = ""
    End Sub

    Private Sub customer4_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles customer4_comp.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' None of the fourth-group GotFocus handlers starts a search; they only clear the sibling
    ''' fields.
    ''' </summary>
    Private Sub mobile4_txt_GotFocus(sender As Object, e As EventArgs) Handles mobile4_txt.GotFocus
        ticket_no4_txt.Text = ""
        category4_comb.Text = ""
        brand4_comb.Text = ""
        product_name4_comb.Text = ""
        model4_txt.Text = ""
        sn4_txt.Text = ""
        tech_name4_txt.Text = ""
        job_done4_comb.Text = ""
        job_status4_comb.Text = ""
        customer4_comp.Text = ""
    End Sub

    ''' <summary>
    ''' Printing always runs first, and the SMS step follows only when SMScheck_box is ticked.
    ''' </summary>
    Private Sub print_btn_Click(sender As Object, e As EventArgs) Handles print_btn.Click
        Call print()
        If SMScheck_box.Checked = True Then
            Me.SendSMS()
        End If
    End Sub
    ''' <summary>
    ''' Fills numbers, message and strGet, which are not declared in this method. The recipient
    ''' comes from Mobile_notxt, and the message embeds the voucher number from ticket_no_txt.
    ''' strGet is the concatenated query string, with ServiceName fixed to INTERNATIONAL.
    ''' </summary>
    Sub SendSMS()
        numbers = Mobile_notxt.Text
        message = "Thank you for Choosing us, your voucher No :(" & ticket_no_txt.Text & ")"
        Dim service_name As Object = "INTERNATIONAL"
        strGet = (url & "APIKEY=" & apikey & "&MobileNo=" & numbers & "&SenderID=" & sendername & "&message=" & message & "&ServiceName=") + service_name
        Dim dr As String = strGet
    End Sub

    ''' <summary>
    ''' Every cell click runs data_search, including clicks in the delete column handled below.
    ''' </summary>
    Private Sub data_grid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles data_grid.CellClick
        data_search()
    End Sub

    ''' <summary>
    ''' Only content clicks in the column at index 15 delete. The index is fixed, so adding or
    ''' reordering grid columns changes which column triggers item_delete.
    ''' </summary>
    Private Sub data_grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles data_grid.CellContentClick
        If e.ColumnIndex = 15 Then
            Call item_delete()
        End If
    End Sub

#Region "Add Devices Front Desk"
    ''' <summary>
    ''' Saves one device line of a front-desk ticket, keyed by ticket number plus item number.
    ''' Nothing is written when that pair already appears in Sales_invoice. Otherwise the customer
    ''' is resolved first, because its id feeds both the device row and the advance row.
    ''' </summary>
    Private Sub add_btn1_Click(sender As Object, e As EventArgs) Handles add_btn1.Click

        Try

            ' Declared as String and later overwritten with the resolved customer id, which is
            ' reused as @customer_id for the advance row.
            Dim client_status As String = 1
            If ticket_no_txt.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("رقم قسيمة غير صالح..!!")
                Else
                    MessageBox.Show("Voucher No. Missing..!!")
                End If
                ticket_no_txt.Focus()
                Exit Sub
            End If

            If client_combobox.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("اسم العميل غير صالح..!!")
                Else
                    MessageBox.Show("Customer Name Missing..!!")
                End If
                client_combobox.Focus()
                Exit Sub
            End If

            ' This is the only Clear for this button. From here on every AddWithValue stays on
            ' obj.cmd for all remaining queries, so each name is added once and reused by later
            ' statements.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@ticket_no_txt", ticket_no_txt.Text)
            obj.cmd.Parameters.AddWithValue("@item_no_key", item_no_txt.Text)
            ' Billed check: a matching invoice for this ticket and item blocks the save and shows
            ' that invoice's voucher_no, before any customer or device change is made.
            obj.gettable("SELECT  voucher_no FROM [Sales_invoice]  WHERE  service_ticket_no =@ticket_no_txt and  service_item_no =@item_no_key")
            If obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    MsgBox("هذا العنصر فاتورة بالفعل ، رقم الفاتورة :  " & obj.dt.Rows(0).Item(0).ToString, MsgBoxStyle.Critical)
                Else
                    MsgBox("This Item Already Billed, Invoice No :  " & obj.dt.Rows(0).Item(0).ToString, MsgBoxStyle.Critical)
                End If

            Else
                If client_combobox.Text = "" Then
                    obj.cmd.Parameters.AddWithValue("@customer", "1")
                Else

                    ' The name is matched against the Arabic or English name column, depending on
                    ' language. A name stored only in the other language's column is therefore not
                    ' found, and a new customer gets created.
                    obj.cmd.Parameters.AddWithValue("@customer_name_key", client_combobox.Text)
                    If language = "AR" Then
                        obj.gettable("select  Customer_id from [customer_master] where customer_name_ar = @customer_name_key ")
                    Else
                        obj.gettable("select  Customer_id from [customer_master] where customer_name_EN = @customer_name_key ")
                    End If

                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.AddWithValue("@customer", obj.dt.Rows(0).Item(0).ToString)
                        client_status = obj.dt.Rows(0).Item(0).ToString

                        obj.cmd.Parameters.AddWithValue("@mobile", Mobile_notxt.Text)
                        ' Existing customer: the stored mobile is overwritten with whatever
                        ' Mobile_notxt holds, including an empty box.
                        obj.execon("update [customer_master] set [mobile] = @mobile where Customer_id=@customer ")
                    Else
                        ' The new customer id is MAX(Customer_id) + 1, so a maximum of 41 gives
                        ' 42. On an empty table MAX yields null, its text is empty, Val returns 0,
                        ' and the id becomes 1.
                        obj.gettable("SELECT MAX(Customer_id) FROM customer_master")

                        obj.cmd.Parameters.AddWithValue("@customer", Val(obj.dt.Rows(0).Item(0).ToString) + 1)
                        client_status = Val(obj.dt.Rows(0).Item(0).ToString) + 1
                        obj.cmd.Parameters.AddWithValue("@cutomer_name", client_combobox.Text)
                        obj.cmd.Parameters.AddWithValue("@mobile", Mobile_notxt.Text)
                        obj.cmd.Parameters.AddWithValue("@email", email_txt.Text)
                        obj.cmd.Parameters.AddWithValue("@place", place_txt.Text)

                        If language = "AR" Then
                            ' The name goes only into the column of the current language;
                            ' place_txt is stored as the address, and opening_bal starts at 0.
                            obj.execon("insert into [customer_master] ([Customer_id],[customer_name_ar],[mobile],[address] ,[email],[opening_bal]) values (@customer,@cutomer_name,@mobile,@place,@email,0)")
                        Else
                            obj.execon("insert into [customer_master] ([Customer_id],[customer_name_EN],[mobile],[address] ,[email],[opening_bal]) values (@customer,@cutomer_name,@mobile,@place,@email,0)")
                        End If
                    End If
                End If


                ' Device fields. The inserts below give no column list, so their VALUES
                ' placeholders must stay in the table's column order.
                obj.cmd.Parameters.AddWithValue("@entry_date", entry_date.Value)
                obj.cmd.Parameters.AddWithValue("@catogory_comp", catogory_comp.Text)
                obj.cmd.Parameters.AddWithValue("@brand_comp", brand_comp.Text)
                obj.cmd.Parameters.AddWithValue("@product_name_comp", product_name_comp.Text)
                obj.cmd.Parameters.AddWithValue("@model_txt", model_txt.Text)
                obj.cmd.Parameters.AddWithValue("@sn_txt", sn_txt.Text)
                obj.cmd.Parameters.AddWithValue("@refernotxt", refernotxt.Text)

                obj.cmd.Parameters.AddWithValue("@customer_comts_rich", customer_comts_rich.Text)
                obj.cmd.Parameters.AddWithValue("@received_items_rich", received_items_rich.Text)

                obj.cmd.Parameters.AddWithValue("@complaint_rich_txt", complaint_rich_txt.Text)
                obj.cmd.Parameters.AddWithValue("@due_on_date", due_on_date.Value)
                obj.cmd.Parameters.AddWithValue("@status_comp", status_comp.Text)
                ' Warranty is stored as the text Yes or No, and warranty_date is passed whichever
                ' radio is checked.
                If warranty_rad_yes.Checked = True Then
                    obj.cmd.Parameters.AddWithValue("@warranty", "Yes")
                Else
                    obj.cmd.Parameters.AddWithValue("@warranty", "No")
                End If

                obj.cmd.Parameters.AddWithValue("@warranty_date", warranty_date.Value)
                obj.cmd.Parameters.AddWithValue("@priority_comp", priority_comp.Text)
                obj.cmd.Parameters.AddWithValue("@received_by_name", received_by_comp.Text)
                ' Usernames are resolved to user IDs. If no user matches, @received_by_comp is
                ' added as a null value for the insert.
                obj.gettable("select  userID from [user_master] where Username =@received_by_name ")
                If obj.dt.Rows.Count > 0 Then
                    obj.cmd.Parameters.AddWithValue("@received_by_comp", obj.dt.Rows(0).Item(0).ToString)
                Else
                    obj.cmd.Parameters.AddWithValue("@received_by_comp", DBNull.Value)
                End If

                obj.cmd.Parameters.AddWithValue("@assigned_name", assigned_comp.Text)
                ' Same lookup as above for the assigned technician; with no match, @asigned_comp
                ' is added as a null value.
                obj.gettable("select  userID from [user_master] where Username =@assigned_name ")
                If obj.dt.Rows.Count > 0 Then
                    obj.cmd.Parameters.AddWithValue("@asigned_comp", obj.dt.Rows(0).Item(0).ToString)
                Else
                    obj.cmd.Parameters.AddWithValue("@asigned_comp", DBNull.Value)
                End If
                ' Only staff comments are trimmed; customer comments, received items and complaint
                ' text are stored as typed.
                obj.cmd.Parameters.AddWithValue("@staff_comts_rich", staff_comts_rich.Text.Trim)

                obj.cmd.Parameters.AddWithValue("@item_condition", Item_condition_comb.Text)
                ' The estimated amount is passed as raw text, with no numeric check here.
                obj.cmd.Parameters.AddWithValue("@estimated_amt", estimated_amt_rxt.Text)



                ' This lookup picks one of three paths. If the same ticket and item exist, the row
                ' is replaced. If the ticket exists with other items, the next item number is
                ' appended. If the ticket is new, a new ticket number is assigned.
                obj.gettable("SELECT ticket_no FROM [services_front_desk] WHERE ticket_no=@ticket_no_txt and item_no=@item_no_key")


                If obj.dt.Rows.Count > 0 Then


                    ' Replace path: after confirmation the row is deleted and reinserted with
                    ' item_no from item_no_txt, so ticket and item numbers stay the same.
                    ' Cancelling keeps the customer insert or update made above and skips the
                    ' advance row.
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = vbOK Then
                        obj.execon("delete [services_front_desk] WHERE ticket_no=@ticket_no_txt and item_no=@item_no_key")
                        ' @item_no is added inside each branch because its value differs:
                        ' item_no_txt here, the next free number when appending, and 1 for a new
                        ' ticket.
                        obj.cmd.Parameters.AddWithValue("@item_no", item_no_txt.Text)
                        obj.execon("insert into services_front_desk values (@ticket_no_txt,@customer,@entry_date,@catogory_comp,@brand_comp,@product_name_comp,@model_txt,@sn_txt,@refernotxt,@customer_comts_rich,@received_items_rich,@complaint_rich_txt,@due_on_date,@status_comp,@warranty,@warranty_date,@priority_comp,@received_by_comp,@asigned_comp,@staff_comts_rich,@item_condition,@estimated_amt,@item_no)")

                    Else
                        Exit Sub
                    End If

                Else

                    Dim msg = Class_MessageHelper.SaveMessage
                    ' Append path: this ticket already has other items, so the device gets the
                    ' next item number within it.
                    obj.gettable("SELECT ticket_no FROM [services_front_desk] WHERE ticket_no=@ticket_no_txt ")
                    If obj.dt.Rows.Count > 0 Then
                        If MsgBox(msg, MsgBoxStyle.OkCancel) = vbOK Then
                            obj.gettable("SELECT max(item_no) FROM [services_front_desk] WHERE ticket_no=@ticket_no_txt")
                            ' An empty maximum matches the empty text of DBNull and gives item 1.
                            ' Otherwise the text maximum is added to 1 numerically, so "3" becomes
                            ' 4.
                            If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
                                ITEM_No1 = 1
                            Else
                                ITEM_No1 = CInt((obj.dt.Rows(0).Item(0).ToString) + 1)
                            End If

                            obj.cmd.Parameters.AddWithValue("@item_no", ITEM_No1)
                            obj.execon("insert into services_front_desk values (@ticket_no_txt,@customer,@entry_date,@catogory_comp,@brand_comp,@product_name_comp,@model_txt,@sn_txt,@refernotxt,@customer_comts_rich,@received_items_rich,@complaint_rich_txt,@due_on_date,@status_comp,@warranty,@warranty_date,@priority_comp,@received_by_comp,@asigned_comp,@staff_comts_rich,@item_condition,@estimated_amt,@item_no)")
                        Else
                            Exit Sub
                        End If

                    Else

                        ' New-ticket path: the number is one above the highest ticket in the table
                        ' (120 gives 121, an empty table gives 1). It is written back into
                        ' ticket_no_txt so that both the screen and the advance row use it.
                        obj.gettable("SELECT MAX(ticket_no) FROM services_front_desk")

                        If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
                            ticket_no_txt.Text = 1
                        Else
                            ticket_no_txt.Text = (obj.dt.Rows(0).Item(0).ToString) + 1

                        End If

                        ' @ticket_no_txt already exists from the billed check, so its value is
                        ' replaced rather than added again. The new number is set before the
                        ' confirmation, so a cancel leaves it showing in ticket_no_txt.
                        obj.cmd.Parameters("@ticket_no_txt").Value = ticket_no_txt.Text
                        obj.cmd.Parameters.AddWithValue("@item_no", 1)

                        If MsgBox(msg, MsgBoxStyle.OkCancel) = vbOK Then
                            obj.execon("insert into services_front_desk values (@ticket_no_txt,@customer,@entry_date,@catogory_comp,@brand_comp,@product_name_comp,@model_txt,@sn_txt,@refernotxt,@customer_comts_rich,@received_items_rich,@complaint_rich_txt,@due_on_date,@status_comp,@warranty,@warranty_date,@priority_comp,@received_by_comp,@asigned_comp,@staff_comts_rich,@item_condition,@estimated_amt,@item_no)")

                        Else
                            Exit Sub
                        End If
                    End If
                End If


                ''''add customer advance
                A = ticket_no_txt.Text
                ' Advance row for this ticket: A is read from ticket_no_txt after any renumbering
                ' above, and the customer id is the one resolved earlier.
                obj.cmd.Parameters.AddWithValue("@advance_mode", "Service Advance")
                obj.cmd.Parameters.AddWithValue("@customer_id", client_status)
                obj.cmd.Parameters.AddWithValue("@advance_amt", advance_txt.Text)
                obj.cmd.Parameters.AddWithValue("@ticket_no_txt1", A)
                ' The logged-in user name is read from a status label on inventory_management and
                ' turned into a userID. @username1 is added only when that name is found.
                obj.cmd.Parameters.AddWithValue("@current_user_name", inventory_management.ToolStripStatusLabel3.Text)
                obj.gettable("select  userID from [user_master] where Username =@current_user_name ")
                If obj.dt.Rows.Count > 0 Then
                    obj.cmd.Parameters.AddWithValue("@username1", obj.dt.Rows(0).Item(0).ToString)
                End If
                obj.cmd.Parameters.AddWithValue("@entry_date1", entry_date.Value)

                ' Delete-then-insert stops this button from adding a second Service Advance row
                ' for the same customer and ticket, so saving again replaces the amount.
                obj.gettable("select  trx_no from [customer_advance] where Customer_id = @customer_id and advance_mode = 'Service Advance' and trx_no = @ticket_no_txt1 ")
                If obj.dt.Rows.Count > 0 Then
                    obj.execon("delete [customer_advance] where Customer_id = @customer_id and advance_mode = 'Service Advance' and trx_no = @ticket_no_txt1 ")
                    obj.execon("insert into customer_advance values (@customer_id,@advance_mode,@ticket_no_txt1,@advance_amt,@username1,@entry_date1)")
                Else
                    obj.execon("insert into customer_advance values (@customer_id,@advance_mode,@ticket_no_txt1,@advance_amt,@username1,@entry_date1)")
                End If

                ' Refreshes the form's data after the device and advance rows are written.
                Me.data_fetch()

            End If


        Catch ex As Exception
            ' Any failure on the way ends here, showing the exception's source and message. This
            ' covers database errors as well as the text-to-number conversions above.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try

    End Sub

    Private Sub insert_btn_Click_1(sender As Object, e As EventArgs)

    End Sub

#End Region

    ''' <summary>
    ''' The complaint list is reloaded from complaint_master on every focus, and grouping by name
    ''' lists each name once, sorted. Parameters are cleared after the load so none carry into the
    ''' next command on obj.cmd. SelectedIndex -1 leaves the box unselected after binding.
    ''' </summary>
    Private Sub complaint_comb_GotFocus(sender As Object, e As EventArgs) Handles complaint_comb.GotFocus
        obj.gettable("SELECT  [complaint_name]  FROM [complaint_master]  group by complaint_name order by complaint_name asc ")
        obj.cmd.Parameters.Clear()
        complaint_comb.DataSource = obj.dt
        complaint_comb.DisplayMember = "complaint_name"
        complaint_comb.ValueMember = "complaint_name"
        complaint_comb.SelectedIndex = -1
    End Sub

    Private Sub complaint_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles complaint_comb.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' Same reload pattern, for the accessory names that received_add_btn appends.
    ''' </summary>
    Private Sub received_items_comb_GotFocus(sender As Object, e As EventArgs) Handles received_items_comb.GotFocus
        obj.gettable("SELECT  [received_item_name]  FROM [received_item_master]  group by received_item_name order by received_item_name asc ")
        obj.cmd.Parameters.Clear()
        received_items_comb.DataSource = obj.dt
        received_items_comb.DisplayMember = "received_item_name"
        received_items_comb.ValueMember = "received_item_name"
        received_items_comb.SelectedIndex = -1
    End Sub

    Private Sub received_add_btn_Click(sender As Object, e As EventArgs) Handles received_add_btn.Click
        Dim received As String = received_items_rich.Text
        ' Whole lines are compared, so "Charger" is not refused when "Charger Cable" is already
        ' listed, and an empty selection always reports "Already Available".
        If Array.IndexOf(received.Replace(vbCr, "").Split(CChar(vbLf)), received_items_comb.Text) >= 0 Then
            MsgBox("Already Available", vbOKOnly)
        Else

            ' Each accessory goes on its own line. The line check above relies on this list
            ' text.
            received_items_rich.AppendText(received_items_comb.Text & Environment.NewLine)
        End If

        ' In both cases the box is emptied and refocused, so the next accessory can be picked
        ' straight away.
        received_items_comb.Text = ""
        Me.ActiveControl = received_items_comb
    End Sub

    ''' <summary>
    ''' Enter jumps from item condition straight to status_comp; other keys are left alone.
    ''' </summary>
    Private Sub Item_condition_comb_KeyDown(sender As Object, e As KeyEventArgs) Handles Item_condition_comb.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = status_comp
        End If

    End Sub

#Region "Add Devices Delivery"
    ''' <summary>
    ''' Adds an accessory line on the delivery tab. The checks run in order: a name must be chosen,
    ''' and the item must not be completed, delivered or cancelled. The accessory must exist in
    ''' Product_master, and stock must be available unless its category code is 0. ACCESS_SAVE does
    ''' the write.
    ''' </summary>
    Private Sub add_btn5_Click(sender As Object, e As EventArgs) Handles add_btn5.Click
        Try
            If accessories_comb.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("اسم الملحقات غير صالح..!!")
                Else
                    MessageBox.Show("Accessories Name Missing..!!")
                End If
                accessories_comb.Focus()
                Exit Sub
            End If

            ' The status text is compared with completed_str, delivered_str and cancelled_str, so
            ' this check follows whatever texts those hold.
            If status5_comb.Text = completed_str Or status5_comb.Text = delivered_str Or status5_comb.Text = cancelled_str Then
                If language = "AR" Then
                    MsgBox("حالة هذا العنصر  = " & status5_comb.Text, MsgBoxStyle.Information)
                Else
                    MsgBox("This item status  = " & status5_comb.Text, MsgBoxStyle.Information)
                End If
                Exit Sub
            End If

            ' Clears parameters left by earlier commands before the product lookup.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@accessory_name", accessories_comb.Text)
            ' Only the English product name is matched, so the accessory text has to equal
            ' product_name_en exactly.
            obj.gettable("SELECT [Category_code]  FROM [Product_master] WHERE product_name_en  = @accessory_name ")
            If obj.dt.Rows.Count > 0 Then
                ' Category code 0 skips the stock check entirely.
                If obj.dt.Rows(0).Item(0).ToString = 0 Then
                    ACCESS_SAVE()
                Else

                    ' Any other category requires stock_txt to be nonzero. The text is converted
                    ' to a number for this comparison. An empty or non-numeric stock box therefore
                    ' raises an error, and the Catch below reports it instead of this message.
                    If stock_txt.Text = 0 Then
                        If language = "AR" Then
                            MessageBox.Show("المخزون غير متوفر !!")
                        Else
                            MessageBox.Show("Stock Not Available !!")
                        End If
                        accessories_comb.Focus()
                        Exit Sub
                    End If


                    ACCESS_SAVE()
                End If
            Else
                If language = "AR" Then
                    MsgBox("العنصر غير متاح")
                Else
                    MsgBox("Item Not Available")
                End If

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try
    End Sub

#End Region
End Class
