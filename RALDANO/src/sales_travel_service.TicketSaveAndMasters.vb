' Handles the ticket entry part of the travel sales form. Saving validates the entered ticket,
' then either replaces the passenger's existing row on the same invoice or adds a new one, and
' finally clears the inputs and refreshes the view. Helper routines reset the input boxes, reload
' the travel-from and travel-to lists, size the grid columns, and add or update passenger and
' customer records, matched by the name in the current language. All database work goes through
' the shared obj helper and its single command. Each routine therefore sets up obj.cmd.Parameters
' before its SQL runs, and any parameters left there are still present for the next statement.
Partial Public Class sales_travel_service
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes through the data-sharing setting held by Class_db_selection, so the form reads the
    ''' same value as the rest of the program.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch filter text built by Class_db_selection. When no alias is given,
    ''' the empty default is passed on unchanged.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function


    ''' <summary>
    ''' Resets the ticket, passenger and amount inputs after a save, then reloads the travel combo
    ''' lists so that places saved just now appear. The invoice box is not cleared here, which the
    ''' save handler relies on when it reads it afterwards.
    ''' </summary>
    Private Sub clear_sub()
        travel_from_comb.Text = ""
        travel_to_comb.Text = ""
        ticket_no_txt.Text = ""
        ref_no_txt.Text = ""
        flight_no_txt.Text = ""
        class_txt.Text = ""
        baggage_txt.Text = ""
        airline_gross_amt.Text = "0.00"
        airlines_tax_amt.Text = "0.00"
        airlines_net_amt.Text = "0.00"
        service_amt_txt.Text = "0.00"
        gross_amt.Text = "0.00"
        vat_amt_txt.Text = "0.00"
        net_amt_txt.Text = "0.00"
        ' The service amount boxes end up holding "0" rather than the "0.00" used by the other
        ' amount boxes.
        service_amt_incl_tax_txt.Text = "0"
        service_amt_txt.Text = "0"
        Passenger_name_txt.Text = ""
        Local_mobile_no.Text = ""
        Home_mobile_no_txt.Text = ""
        whatsapp_no.Text = ""
        passenger_email_id.Text = ""
        Passport_no.Text = ""
        national_id.Text = ""
        travel_via()
    End Sub

    ''' <summary>
    ''' Fills the travel-from and travel-to combos with the distinct values already saved in
    ''' sales_travel_agency. GROUP BY removes duplicates and the lists are sorted ascending.
    ''' </summary>
    Private Sub travel_via()
        obj.gettable("SELECT [travel_from]  FROM [sales_travel_agency] group by travel_from order by travel_from asc")
        ' The parameters are cleared after each query so that none are carried into later
        ' statements on the shared command.
        obj.cmd.Parameters.Clear()
        travel_from_comb.DataSource = obj.dt
        travel_from_comb.DisplayMember = "travel_from"
        travel_from_comb.ValueMember = "travel_from"
        ' Setting the index to -1 leaves the combo with no selection after binding, so the user
        ' must pick or type a place.
        travel_from_comb.SelectedIndex = -1
        obj.gettable("SELECT [travel_to]  FROM [sales_travel_agency] group by travel_to order by travel_to asc")
        obj.cmd.Parameters.Clear()
        travel_to_comb.DataSource = obj.dt
        travel_to_comb.DisplayMember = "travel_to"
        travel_to_comb.ValueMember = "travel_to"
        travel_to_comb.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Gives the first ten grid columns fixed widths, with the last one kept narrow at 35. The grid
    ''' must already have at least ten columns, or indexing Columns(9) fails.
    ''' </summary>
    Private Sub GRIDWIDTH()

        With DataGridView1
            .Columns(0).Width = 150
            .Columns(1).Width = 250
            .Columns(2).Width = 150
            .Columns(3).Width = 150
            .Columns(4).Width = 100
            .Columns(5).Width = 100
            .Columns(6).Width = 100
            .Columns(7).Width = 100
            .Columns(8).Width = 100
            .Columns(9).Width = 35
        End With
    End Sub

    ''' <summary>
    ''' Validates the form, then saves the ticket line. The line either replaces this passenger's
    ''' row on the invoice or adds a new row. Each check stops at the first failure, shows its
    ''' message in Arabic or English, and focuses the offending box.
    ''' </summary>
    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click
        Try
            If invoicenotxt.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("رقم الفاتورة مفقود .. !!")
                Else
                    MessageBox.Show("Invoice No. Missing..!!")
                End If
                invoicenotxt.Focus()
                Exit Sub
            End If
            If suppliercombo.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("اسم الرحلة مفقود .. !!")
                Else
                    MessageBox.Show("Flight Name Missing..!!")
                End If
                suppliercombo.Focus()
                Exit Sub
            End If
            If travel_from_comb.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("أدخل السفر من .. !!")
                Else
                    MessageBox.Show("Enter the Travel From..!!")
                End If
                travel_from_comb.Focus()
                Exit Sub
            End If
            If travel_to_comb.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("أدخل السفر إلى ..!!")
                Else
                    MessageBox.Show("Enter the Travel To..!!")
                End If
                travel_to_comb.Focus()
                Exit Sub
            End If
            ' A ticket is accepted when either the ticket number or the reference number is
            ' filled. The check fails only when both are empty.
            If ticket_no_txt.Text = "" And ref_no_txt.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("التذكرة أو الرقم المرجعي مفقود .. !!")
                Else
                    MessageBox.Show("Ticket or Reference Number Missing..!!")
                End If
                ticket_no_txt.Focus()
                Exit Sub
            End If
            If customercombo.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("اسم الزبون مفقود .. !!")
                Else
                    MessageBox.Show("Customer Name Missing..!!")
                End If
                customercombo.Focus()
                Exit Sub
            End If
            ' The amount checks below only reject empty text. A non-numeric value passes through
            ' to the save.
            If airline_gross_amt.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("المبلغ الإجمالي لشركة الطيران مفقود .. !!")
                Else
                    MessageBox.Show("Airline Gross Amount Missing..!!")
                End If
                airline_gross_amt.Focus()
                Exit Sub
            End If
            If airlines_tax_amt.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("مبلغ ضريبة الطيران مفقود .. !!")
                Else
                    MessageBox.Show("Airline Tax Amount Missing..!!")
                End If
                airlines_tax_amt.Focus()
                Exit Sub
            End If

            If gross_amt.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("المبلغ الإجمالي للركاب مفقود .. !!")
                Else
                    MessageBox.Show("Passenger Gross Amount Missing..!!")
                End If
                gross_amt.Focus()
                Exit Sub
            End If
            If vat_amt_txt.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("مبلغ ضريبة القيمة المضافة للركاب مفقود .. !!")
                Else
                    MessageBox.Show("Passenger Vat Amount Missing..!!")
                End If
                vat_amt_txt.Focus()
                Exit Sub
            End If
            If net_amt_txt.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("صافي مبلغ الراكب مفقود .. !!")
                Else
                    MessageBox.Show("Passenger Net Amount Missing..!!")
                End If
                net_amt_txt.Focus()
                Exit Sub
            End If

            Dim existing_passenger_id As String = ""
            obj.cmd.Parameters.Clear()
            ' These two parameters stay on the shared command after the lookup. The delete below
            ' reuses @bill_no from them, so they must not be cleared before it runs.
            obj.cmd.Parameters.AddWithValue("@bill_no", invoicenotxt.Text)
            obj.cmd.Parameters.AddWithValue("@passenger_name", Passenger_name_txt.Text)
            ' The passenger is matched by name in the column for the current language. For
            ' example, an English session compares the name against passenger_name_EN on the same
            ' Bill_no.
            If language = "AR" Then
                obj.gettable("SELECT  A.Passenger_id FROM [sales_travel_agency]A inner join [passenger_master]B on a.Passenger_id=b.[passenger_id]  WHERE  Bill_no = @bill_no and  [passenger_name_AR] = @passenger_name  ")
            Else
                obj.gettable("SELECT  A.Passenger_id FROM [sales_travel_agency]A inner join [passenger_master]B on a.Passenger_id=b.[passenger_id]  WHERE  Bill_no = @bill_no and  [passenger_name_EN] = @passenger_name  ")
            End If
            ' A match means this passenger already has a row on the invoice, so the save becomes
            ' an update. Only the first returned id is used.
            If obj.dt.Rows.Count > 0 Then
                existing_passenger_id = obj.dt.Rows(0).Item(0).ToString

                Dim update_msg As String = ""
                update_msg = Class_MessageHelper.updateMessage
                Dim result = MsgBox(update_msg, MsgBoxStyle.OkCancel)
                If result = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.AddWithValue("@passenger_id", existing_passenger_id)
                    ' The delete and save's writes share one transaction, which save commits or
                    ' rolls back when its insert fails.
                    obj.cmd.Transaction = obj.getconn().BeginTransaction()
                    obj.execon("delete [sales_travel_agency] where Bill_no = @bill_no and  Passenger_id = @passenger_id")
                    ' Clearing here stops the lookup and delete parameters from reaching the
                    ' statements issued by save.
                    obj.cmd.Parameters.Clear()

                    save()
                    clear_sub()
                    ' billNo is taken from the invoice box after clear_sub, which leaves that box
                    ' untouched, so data_fetch reloads the same invoice.
                    billNo = invoicenotxt.Text
                    data_fetch()
                Else
                    ' On cancel the lookup parameters are cleared, so they are not left on the
                    ' shared command.
                    obj.cmd.Parameters.Clear()
                    Exit Sub
                End If

            Else
                ' No existing row was found. The lookup parameters are dropped before the
                ' confirmation and save.
                obj.cmd.Parameters.Clear()
                Dim save_msg As String = ""
                save_msg = Class_MessageHelper.SaveMessage
                Dim result = MsgBox(save_msg, MsgBoxStyle.OkCancel)
                If result = MsgBoxResult.Ok Then
                    save()
                    clear_sub()
                    billNo = invoicenotxt.Text
                    data_fetch()

                Else
                    Exit Sub
                End If
            End If
        Catch EX As Exception
            ' Any exception from validation, lookup, delete or save ends up here. The message
            ' shows the exception source and text.
            MsgBox("Error: " & EX.Source & ": " & EX.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    ''' <summary>
    ''' Adds or updates a passenger_master record, matched by name in the column for the current
    ''' language. All values are bound as parameters first, so both the update branch and the insert
    ''' branch can use them.
    ''' </summary>
    Private Sub passenger_master()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@passenger_name", Passenger_name_txt.Text)
        obj.cmd.Parameters.AddWithValue("@local_mobile", Local_mobile_no.Text)
        obj.cmd.Parameters.AddWithValue("@home_mobile", Home_mobile_no_txt.Text)
        obj.cmd.Parameters.AddWithValue("@whatsapp", whatsapp_no.Text)
        obj.cmd.Parameters.AddWithValue("@email_id", passenger_email_id.Text)
        obj.cmd.Parameters.AddWithValue("@passenger_entry_date", salesdate.Text)
        If language = "AR" Then
            obj.gettable("select  passenger_id from [passenger_master] where passenger_name_AR = @passenger_name ")
            If obj.dt.Rows.Count > 0 Then
                obj.cmd.Parameters.AddWithValue("@passenger_id", obj.dt.Rows(0).Item(0).ToString)
                ' The contact fields of the matched passenger are updated by four separate
                ' statements. The name and entry date are left as they were.
                obj.execon("update [passenger_master] set [local_mobile] = @local_mobile where passenger_id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
                obj.execon("update [passenger_master] set [home_mobile] = @home_mobile where passenger_id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
                obj.execon("update [passenger_master] set [whatsapp_no] = @whatsapp where passenger_id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
                obj.execon("update [passenger_master] set [email_id] = @email_id where passenger_id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
            Else
                ' The id is cast to INT so the maximum is numeric rather than textual. With ids
                ' "9" and "10" the maximum is 10, not "9".
                obj.gettable("SELECT max(cast(passenger_id as INT)) FROM passenger_master")
                ' A NULL maximum, as on an empty table, gives the first passenger id 1. Otherwise
                ' the text of the maximum is added to 1, so a maximum of 41 gives 42.
                If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
                    obj.cmd.Parameters.AddWithValue("@passenger_id", 1)
                Else
                    obj.cmd.Parameters.AddWithValue("@passenger_id", obj.dt.Rows(0).Item(0).ToString + 1)
                End If
                ' A new Arabic-session passenger gets only the Arabic name column filled.
                obj.execon("insert into [passenger_master] ([passenger_id],[passenger_name_AR],[local_mobile],[home_mobile],[whatsapp_no],[email_id],[entry_date]) values (@passenger_id,@passenger_name,@local_mobile,@home_mobile,@whatsapp,@email_id,@passenger_entry_date)")
            End If
        Else
            obj.gettable("select  passenger_id from [passenger_master] where passenger_name_EN = @passenger_name ")
            If obj.dt.Rows.Count > 0 Then
                obj.cmd.Parameters.AddWithValue("@passenger_id", obj.dt.Rows(0).Item(0).ToString)
                obj.execon("update [passenger_master] set [local_mobile] = @local_mobile where passenger_id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
                obj.execon("update [passenger_master] set [home_mobile] = @home_mobile where passenger_id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
                obj.execon("update [passenger_master] set [whatsapp_no] = @whatsapp where passenger_id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
                obj.execon("update [passenger_master] set [email_id] = @email_id where passenger_id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
            Else
                obj.gettable("SELECT max(cast(passenger_id as INT)) FROM passenger_master")
                If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
                    obj.cmd.Parameters.AddWithValue("@passenger_id", 1)
                Else
                    obj.cmd.Parameters.AddWithValue("@passenger_id", obj.dt.Rows(0).Item(0).ToString + 1)
                End If
                ' A new English-session passenger gets only the English name column filled.
                obj.execon("insert into [passenger_master] ([passenger_id],[passenger_name_EN],[local_mobile],[home_mobile],[whatsapp_no],[email_id],[entry_date]) values (@passenger_id,@passenger_name,@local_mobile,@home_mobile,@whatsapp,@email_id,@passenger_entry_date)")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds or updates the customer's account_ledger entry, matched by the customer combo text in
    ''' the name column for the current language. New customers are placed under the debtor account
    ''' group.
    ''' </summary>
    Private Sub customer_master_detail()
        obj.cmd.Parameters.Clear()
        Dim custparent_group As Object = Nothing

        ' The parent group is looked up by its Arabic or English name according to
        ' Class_sharedData.Language. The ledger lookup further down uses the form's language value
        ' instead.
        If Class_sharedData.Language = "AR" Then
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name_ar] = N'المدينون المتنوعون'")
        Else
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Sundry Debtors'")
        End If
        If obj.dt.Rows.Count > 0 Then
            custparent_group = obj.dt.Rows(0)("Id")
        Else
            ' If the group is not found, DBNull is bound, so the insert stores NULL as the parent
            ' group rather than failing on a missing value.
            custparent_group = DBNull.Value
        End If
        obj.cmd.Parameters.AddWithValue("@custparent_group", custparent_group)
        obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
        obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
        ' The same combo text is bound to both the English and the Arabic ledger name, so a new
        ' ledger gets identical names in both columns.
        obj.cmd.Parameters.AddWithValue("@ledger_name", customercombo.Text)
        obj.cmd.Parameters.AddWithValue("@ledger_name_ar", customercombo.Text)
        obj.cmd.Parameters.AddWithValue("@username", Class_sharedData.UserId)
        obj.cmd.Parameters.AddWithValue("@mobile", mobile_txt.Text)
        obj.cmd.Parameters.AddWithValue("@tax_no", customer_vat_no_txt.Text)
        obj.cmd.Parameters.AddWithValue("@email", email_txt.Text)
        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(Date.Now))
        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(Date.Now))
        ' New ledgers are created with status "1". The created and edited timestamps are both the
        ' current time, formatted by ClassFormControls.FormatDbDateTime.
        obj.cmd.Parameters.AddWithValue("@status", "1")
        If language = "AR" Then
            obj.gettable("select  id from [account_ledger] where [ledger_name_ar] = @ledger_name_ar ")
            If obj.dt.Rows.Count > 0 Then
                ' An existing ledger has only its mobile, tax number and email replaced. The match
                ' uses the first id returned.
                obj.execon("update [account_ledger] set [Mob_no] = @mobile,[tax_no] = @tax_no,[email] = @email where id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
            Else
                ' The insert takes company and branch from the shared session data, so the new
                ' ledger belongs to the current company and branch.
                obj.execon("insert into [account_ledger]
                                  ( [company]
                                      ,[branch]
                                      ,[ledger_name]
                                      ,[ledger_name_ar]
                                      ,[parent_group]
                                      ,[tax_no]
                                     
                                      ,[Mob_no]
                                     
                                      ,[email]
                                     
                                      ,[username]
                                      ,[editeddate]
                                      ,[date]
                                      ,[status])
                        values (
                                        @company
                                              ,@branch
                                              ,@ledger_name
                                              ,@ledger_name_ar
                                             
                                              ,@custparent_group
                                              ,@tax_no
                                             
                                              ,@mobile
                                            
                                              ,@email
                                            
                                             
                                              ,@username
                                              ,@editeddate
                                              ,@date
                                              ,@status

                                                )")
            End If
        Else
            ' In English sessions the ledger is matched on ledger_name. The same combo text is
            ' used for the Arabic match above.
            obj.gettable("select   id from [account_ledger] where ledger_name = @ledger_name ")
            If obj.dt.Rows.Count > 0 Then
                ' As in the Arabic branch, only the contact and tax fields of the first matching
                ' ledger are changed.
                obj.execon("update [account_ledger] set [Mob_no] = @mobile,[tax_no] = @tax_no,[email] = @email where id=N'" & obj.dt.Rows(0).Item(0).ToString & "' ")
            Else
                ' The insert is the same statement as in the Arabic branch. Both name columns
                ' receive the combo text.
                obj.execon("insert into [account_ledger]
                                  ( [company]
                                      ,[branch]
                                      ,[ledger_name]
                                      ,[ledger_name_ar]
                                      ,[parent_group]
                                      ,[tax_no]
                                     
                                      ,[Mob_no]
                                     
                                      ,[email]
                                     
                                      ,[username]
                                      ,[editeddate]
                                      ,[date]
                                      ,[status])
                        values (
                                        @company
                                              ,@branch
                                              ,@ledger_name
                                              ,@ledger_name_ar
                                             
                                              ,@custparent_group
                                              ,@tax_no
                                             
                                              ,@mobile
                                            
                                              ,@email
                                            
                                             
                                              ,@username
                                              ,@editeddate
                                              ,@date
                                              ,@status

                                                )")
            End If
        End If

    End Sub

End Class
