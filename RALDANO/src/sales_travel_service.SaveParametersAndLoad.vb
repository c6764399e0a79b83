' Records a travel-ticket sale from this form, and reloads the lookup lists and saved bills into
' it. save calls parameters, which first creates or updates the customer, supplier and passenger
' master records, then clears obj.cmd.Parameters and rebuilds every @ value from the controls and
' the ledger and passenger ids it looks up. A single positional insert then writes the sale, and
' the work is either committed or rolled back. Every query goes through the shared obj: each
' gettable replaces obj.dt and runs with the parameters already on obj.cmd, so parameters must be
' added before the query that reads them. On load the form copies session values and reads company
' and printer settings; clear resets it with a fresh bill number, and data_fetch refills the grid
' for billNo.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Text

Partial Public Class sales_travel_service
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds or creates the account_ledger row named by suppliercombo.Text. The parent group is
    ''' looked up by its name for the session language, and DBNull is used when no group matches. An
    ''' existing ledger only has its mobile, tax number and email refreshed; otherwise a new ledger
    ''' is inserted. Its English and Arabic names are both set to the same combo text.
    ''' </summary>
    Private Sub supplier_master_detail()
        ' The parameters left over from earlier queries are removed, so the group lookup and the
        ' upsert below see only the values added here.
        obj.cmd.Parameters.Clear()
        Dim suppparent As Object = Nothing
        If Class_sharedData.Language = "AR" Then
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name_ar] = N'دائنين متنوعين'")
        Else
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Sundry Creditors'")
        End If
        ' The first matching group row wins. With no match, the new ledger is inserted with a NULL
        ' parent_group rather than failing.
        If obj.dt.Rows.Count > 0 Then
            suppparent = obj.dt.Rows(0)("Id")
        Else
            suppparent = DBNull.Value
        End If
        obj.cmd.Parameters.AddWithValue("@Suppparent_group", suppparent)
        obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
        obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)


        obj.cmd.Parameters.AddWithValue("@ledger_name", suppliercombo.Text)
        obj.cmd.Parameters.AddWithValue("@ledger_name_ar", suppliercombo.Text)

        obj.cmd.Parameters.AddWithValue("@username", Class_sharedData.UserId)
        obj.cmd.Parameters.AddWithValue("@mobile", Supp_tel_no_txt.Text)
        obj.cmd.Parameters.AddWithValue("@tax_no", sup_vat_no_txt.Text)
        obj.cmd.Parameters.AddWithValue("@email", email_txt.Text)
        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(Date.Now))
        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(Date.Now))
        obj.cmd.Parameters.AddWithValue("@status", "1")
        ' This branch uses the form's language field, while the group lookup above reads
        ' Class_sharedData.Language. The load handler copies the one into the other, so both agree
        ' once the form has loaded.
        If language = "AR" Then
            ' The name lookup has no company or branch condition, so a ledger with this name in
            ' any company counts as existing and is updated instead of inserted.
            obj.gettable("select  id from [account_ledger] where [ledger_name_ar] = @ledger_name_ar ")
            If obj.dt.Rows.Count > 0 Then
                obj.execon("update [account_ledger] set [Mob_no] = @mobile,[tax_no] = @tax_no,[email] = @email where id=N'" + obj.dt.Rows(0).Item(0).ToString + "' ")
            Else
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
                                             
                                              ,@Suppparent_group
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
            ' This is the same upsert keyed on the English ledger_name column. For example, a
            ' supplier name typed for the first time is inserted, while retyping it later only
            ' overwrites Mob_no, tax_no and email.
            obj.gettable("select   id from [account_ledger] where ledger_name = @ledger_name ")
            If obj.dt.Rows.Count > 0 Then
                obj.execon("update [account_ledger] set [Mob_no] = @mobile,[tax_no] = @tax_no,[email] = @email where id=N'" + obj.dt.Rows(0).Item(0).ToString + "' ")
            Else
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
                                             
                                              ,@Suppparent_group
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

    ''' <summary>
    ''' Builds the complete parameter set for the sales_travel_agency insert. The three
    ''' master-record steps must run first, because they add their own parameters. The Clear that
    ''' follows then discards those parameters, so none of them leak into the sale insert.
    ''' </summary>
    Private Sub parameters()
        customer_master_detail()
        supplier_master_detail()
        passenger_master()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@customer_name", customercombo.Text)
        obj.cmd.Parameters.AddWithValue("@supplier_name", suppliercombo.Text)
        obj.cmd.Parameters.AddWithValue("@passenger_name", Passenger_name_txt.Text)
        obj.cmd.Parameters.AddWithValue("@user_name", userlabel.Text)
        obj.cmd.Parameters.AddWithValue("@from_display_name", from_display_name_comp.Text)
        obj.cmd.Parameters.AddWithValue("@to_display_name", to_display_name_comp.Text)


        ' The default customer id is the Cash A/c ledger within the current company and branch, as
        ' restricted by GetCompanyBranchFilter. If that ledger is absent, the literal id 10 is
        ' used.
        obj.gettable("select  id from [account_ledger] where ledger_name = N'Cash A/c' and " + GetCompanyBranchFilter("") + "  ")
        If obj.dt.Rows.Count > 0 Then
            customer_id = obj.dt.Rows(0).Item(0).ToString
        Else
            customer_id = 10
        End If
        ' A ledger whose name matches the chosen customer replaces the default. A blank or unknown
        ' name keeps the Cash A/c id, and the name lookup itself has no company filter.
        If language = "AR" Then
            obj.gettable("select  id from [account_ledger] where ledger_name_ar = @customer_name ")
            If obj.dt.Rows.Count > 0 Then
                customer_id = obj.dt.Rows(0).Item(0).ToString
            End If
        Else
            obj.gettable("select  id from [account_ledger] where ledger_name = @customer_name ")
            If obj.dt.Rows.Count > 0 Then
                customer_id = obj.dt.Rows(0).Item(0).ToString
            End If
        End If
        obj.cmd.Parameters.AddWithValue("@customer", customer_id)
        ' The supplier id is resolved exactly as the customer id is: Cash A/c or 10 by default,
        ' replaced by a ledger whose name matches the supplier combo.
        obj.gettable("select  id from [account_ledger] where ledger_name = N'Cash A/c' and " + GetCompanyBranchFilter("") + "  ")
        If obj.dt.Rows.Count > 0 Then
            supplier_id = obj.dt.Rows(0).Item(0).ToString
        Else
            supplier_id = 10
        End If
        If language = "AR" Then
            obj.gettable("select  id from [account_ledger] where ledger_name_ar = @supplier_name ")
            If obj.dt.Rows.Count > 0 Then
                supplier_id = obj.dt.Rows(0).Item(0).ToString
            End If
        Else
            obj.gettable("select  id from [account_ledger] where ledger_name = @supplier_name ")
            If obj.dt.Rows.Count > 0 Then
                supplier_id = obj.dt.Rows(0).Item(0).ToString
            End If
        End If
        obj.cmd.Parameters.AddWithValue("@supplier", supplier_id)

        ' The passenger id is first predicted as the highest numeric passenger_id plus one. An
        ' empty table returns a single NULL row whose text equals DBNull's empty text, which gives
        ' 1. For example, a highest id of 57 gives "57" + 1 = 58 by VB numeric conversion.
        obj.gettable("SELECT max(cast(passenger_id as INT)) FROM passenger_master")
        If obj.dt.Rows(0).Item(0).ToString <> DBNull.Value.ToString Then

            passenger_id = obj.dt.Rows(0).Item(0).ToString + 1
        Else
            passenger_id = 1

        End If
        ' If the passenger name already exists in passenger_master, the existing id replaces the
        ' predicted one. This lookup runs after passenger_master() has already executed in this
        ' method.
        If language = "AR" Then
            obj.gettable("select  passenger_id from [passenger_master] where passenger_name_AR = @passenger_name ")
            If obj.dt.Rows.Count > 0 Then
                passenger_id = obj.dt.Rows(0).Item(0).ToString
            End If
        Else
            obj.gettable("select  passenger_id from [passenger_master] where passenger_name_EN = @passenger_name ")
            If obj.dt.Rows.Count > 0 Then
                passenger_id = obj.dt.Rows(0).Item(0).ToString
            End If
        End If
        obj.cmd.Parameters.AddWithValue("@passenger", passenger_id)

        obj.cmd.Parameters.AddWithValue("@inv_no", invoicenotxt.Text)
        obj.cmd.Parameters.AddWithValue("@date", salesdate.Value)
        obj.cmd.Parameters.AddWithValue("@hijri_date", hijri_date_txt.Text)

        ' The time is rendered with en_cultur as 12-hour text, for example 02:30:00 PM, so the
        ' stored text does not depend on the machine's culture.
        obj.cmd.Parameters.AddWithValue("@time", Microsoft.VisualBasic.Format(TimePicker.Value.ToString("hh:mm:ss tt", en_cultur), ""))
        obj.cmd.Parameters.AddWithValue("@agent_no", Agent_no_txt.Text)
        obj.cmd.Parameters.AddWithValue("@issuing_date", issuing_date_picker.Value)
        obj.cmd.Parameters.AddWithValue("@travel_from", travel_from_comb.Text)
        obj.cmd.Parameters.AddWithValue("@travel_to", travel_to_comb.Text)
        obj.cmd.Parameters.AddWithValue("@ticket_no", ticket_no_txt.Text)
        obj.cmd.Parameters.AddWithValue("@referance_no", ref_no_txt.Text)
        obj.cmd.Parameters.AddWithValue("@flight_no", flight_no_txt.Text)
        obj.cmd.Parameters.AddWithValue("@class", class_txt.Text)
        ' When the departure picker is unchecked, empty strings are stored in place of its date
        ' and time text. The arrival pair below follows the same rule.
        If departure_date.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@departure_date", departure_date.Text)
            obj.cmd.Parameters.AddWithValue("@departure_time", departure_time.Text)
        Else
            obj.cmd.Parameters.AddWithValue("@departure_date", "")
            obj.cmd.Parameters.AddWithValue("@departure_time", "")
        End If


        If arival_date.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@arrival_date", arival_date.Text)
            obj.cmd.Parameters.AddWithValue("@arrival_time", arival_time.Text)
        Else
            obj.cmd.Parameters.AddWithValue("@arrival_date", "")
            obj.cmd.Parameters.AddWithValue("@arrival_time", "")
        End If
        obj.cmd.Parameters.AddWithValue("@baggage", baggage_txt.Text)
        obj.cmd.Parameters.AddWithValue("@passport_no", Passport_no.Text)
        obj.cmd.Parameters.AddWithValue("@national_id", national_id.Text)
        If airline_gross_amt.Text = "" Then
            obj.cmd.Parameters.AddWithValue("@purchase_net_amt", 0)
        Else
        End If

        obj.cmd.Parameters.AddWithValue("@airline_gross_amt", airline_gross_amt.Text)
        obj.cmd.Parameters.AddWithValue("@airline_vat_amt", airlines_tax_amt.Text)
        obj.cmd.Parameters.AddWithValue("@airline_net_amt", airlines_net_amt.Text)
        ' A blank service charge is sent as 0; any other text is passed through unconverted.
        If service_amt_txt.Text = "" Then
            obj.cmd.Parameters.AddWithValue("@Service_charge", 0)
        Else
            obj.cmd.Parameters.AddWithValue("@Service_charge", service_amt_txt.Text)
        End If
        obj.cmd.Parameters.AddWithValue("@gross", gross_amt.Text)
        obj.cmd.Parameters.AddWithValue("@vat_amt", vat_amt_txt.Text)
        obj.cmd.Parameters.AddWithValue("@net", net_amt_txt.Text)
        ' @username is added only when the user shown in userlabel exists in user_master. With no
        ' match, the insert references an undeclared parameter, and its error text is rethrown in
        ' save.
        obj.gettable("select  userID from [user_master] where Username = @user_name ")
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@username", obj.dt.Rows(0).Item(0).ToString)
        End If
        ' A blank from-account name gives an empty holder code. A name with no bank_account_master
        ' row also gives an empty code, so an unmatched account never blocks the save.
        If from_display_name_comp.Text = "" Then
            obj.cmd.Parameters.AddWithValue("@from_bank_holder_code", "")
        Else
            obj.gettable("select  code from [bank_account_master] where display_name = @from_display_name ")
            If obj.dt.Rows.Count > 0 Then
                obj.cmd.Parameters.AddWithValue("@from_bank_holder_code", obj.dt.Rows(0).Item(0).ToString)
            Else
                obj.cmd.Parameters.AddWithValue("@from_bank_holder_code", "")
            End If
        End If

        obj.cmd.Parameters.AddWithValue("@from_bank_ref_no", from_bank_ref_no_txt.Text)
        ' The to-account code is resolved by the same rules as the from-account code.
        If to_display_name_comp.Text = "" Then
            obj.cmd.Parameters.AddWithValue("@to_bank_holder_code", "")
        Else
            obj.gettable("select  code from [bank_account_master] where display_name = @to_display_name ")
            If obj.dt.Rows.Count > 0 Then
                obj.cmd.Parameters.AddWithValue("@to_bank_holder_code", obj.dt.Rows(0).Item(0).ToString)
            Else
                obj.cmd.Parameters.AddWithValue("@to_bank_holder_code", "")
            End If
        End If
        obj.cmd.Parameters.AddWithValue("@to_bank_ref_no", to_bank_ref_no_txt.Text)
        ' The ticket type is Domestic only when that radio button is checked; every other state,
        ' including neither button checked, stores International.
        If domestic_radio_btn.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@ticket_type", "Domestic")
        Else
            obj.cmd.Parameters.AddWithValue("@ticket_type", "International")
        End If
    End Sub
    ''' <summary>
    ''' Saves the sale as one unit: any exception, or a non-numeric result from execon, rolls back
    ''' through obj and shows the message. Otherwise obj commits.
    ''' </summary>
    Sub save()
        Try


            parameters()

            ' The VALUES list has no column list, so its 35 parameters bind by the table's column
            ' order. Adding or reordering a column in sales_travel_agency requires the same change
            ' here.
            Dim res As String = obj.execon("insert into [sales_travel_agency] values (@inv_no,@date,@hijri_date,@time,@supplier,@agent_no,@issuing_date,@travel_from,@travel_to,@ticket_no,@referance_no,@flight_no,@class,@departure_date,@departure_time,@arrival_date,@arrival_time,@baggage,@customer,@passenger, @airline_gross_amt,@airline_vat_amt,@airline_net_amt,@from_bank_holder_code,@from_bank_ref_no, @Service_charge,@gross,@vat_amt,@net,@to_bank_holder_code,@to_bank_ref_no,@username,@passport_no,@national_id,@ticket_type)")
            ' execon returns the error text instead of throwing.
            If Not IsNumeric(res) Then Throw New Exception(res)
            obj.CommitTransaction()
        Catch ex As Exception
            obj.RollbackTransaction()
            MsgBox("Error: " & ex.Source + ": " + ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub Clearbtn_Click(sender As Object, e As EventArgs) Handles Clearbtn.Click
        clear()
    End Sub
    ''' <summary>
    ''' Resets the entry fields and totals, empties the grid, and rebinds the customer, passenger
    ''' and supplier lists. It then draws the next bill number, selects the cash customer, focuses
    ''' the passenger box and restarts Timer1.
    ''' </summary>
    Sub clear()
        Agent_no_txt.Text = ""
        baggage_txt.Text = ""
        from_display_name_comp.Text = ""
        from_bank_ref_no_txt.Text = ""
        tot_gross_amt.Text = "0.00"
        total_vat_amt.Text = "0.00"
        total_net_amt.Text = "0.00"
        salesdate.Value = Now
        clear_sub()
        DataGridView1.Rows.Clear()
        customerData()
        passengerData()
        supplierData()
        new_trx_number()
        ' The customer text is set after customerData, because rebinding leaves the combo with
        ' SelectedIndex -1. In Arabic mode a fixed Arabic label is used in place of Cash A/c.
        If language = "AR" Then
            customercombo.Text = "حساب نقدي"
        Else
            customercombo.Text = "Cash A/c"
        End If
        Me.ActiveControl = Passenger_name_txt
        Timer1.Start()
    End Sub
    ''' <summary>
    ''' Proposes the next bill number as the highest numeric Bill_no plus one, or 1 when the table
    ''' is empty. For example, a highest Bill_no of 41 shows 42.
    ''' </summary>
    Private Sub new_trx_number()
        obj.gettable("SELECT max(cast(Bill_no as INT)) FROM [sales_travel_agency]")
        If obj.dt.Rows(0).Item(0).ToString <> DBNull.Value.ToString Then
            invoicenotxt.Text = ""
            invoicenotxt.Text = obj.dt.Rows(0).Item(0).ToString + 1
        Else
            invoicenotxt.Text = 1
        End If
    End Sub
    ''' <summary>
    ''' The selection handler is detached while the list is rebound, so setting DataSource and
    ''' SelectedIndex -1 does not fire suppliercombo_SelectedValueChanged.
    ''' </summary>
    Sub supplierData()
        RemoveHandler suppliercombo.SelectedValueChanged, AddressOf suppliercombo_SelectedValueChanged

        If language = "AR" Then
            ' SQL AND binds tighter than OR, so the filter is active Sundry Creditors ledgers OR
            ' any ledger named Cash A/c. The English group name is matched in both language
            ' branches, and GROUP BY removes duplicate names.
            obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c' group by [ledger_name_ar]")
            obj.cmd.Parameters.Clear()
            suppliercombo.DataSource = obj.dt
            suppliercombo.DisplayMember = "ledger_name_ar"
            suppliercombo.ValueMember = "ledger_name_ar"
            suppliercombo.SelectedIndex = -1

        Else
            obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c' group by [ledger_name]")
            obj.cmd.Parameters.Clear()
            suppliercombo.DataSource = obj.dt
            suppliercombo.DisplayMember = "ledger_name"
            suppliercombo.ValueMember = "ledger_name"
            suppliercombo.SelectedIndex = -1

        End If
        AddHandler suppliercombo.SelectedValueChanged, AddressOf suppliercombo_SelectedValueChanged

    End Sub

    ''' <summary>
    ''' Fills the customer list from active Sundry Debtors ledgers plus Cash A/c, by the same AND/OR
    ''' filter as the supplier list. No handler is detached while it rebinds.
    ''' </summary>
    Sub customerData()
        If language = "AR" Then
            obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c' group by [ledger_name_ar]")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "ledger_name_ar"
            customercombo.ValueMember = "ledger_name_ar"
            customercombo.SelectedIndex = -1


        Else
            obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c' group by [ledger_name]")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "ledger_name"
            customercombo.ValueMember = "ledger_name"
            customercombo.SelectedIndex = -1

        End If
    End Sub
    ''' <summary>
    ''' Lists each distinct passenger name in the active language, sorted, with the selection
    ''' handler detached during rebinding.
    ''' </summary>
    Sub passengerData()
        RemoveHandler Passenger_name_txt.SelectedValueChanged, AddressOf Passenger_name_txt_SelectedValueChanged
        If language = "AR" Then
            obj.gettable("select passenger_name_AR FROM [passenger_master] group by passenger_name_AR order by passenger_name_AR")
            obj.cmd.Parameters.Clear()
            Passenger_name_txt.DataSource = obj.dt
            Passenger_name_txt.DisplayMember = "passenger_name_AR"
            Passenger_name_txt.ValueMember = "passenger_name_AR"
            Passenger_name_txt.SelectedIndex = -1


        Else
            obj.gettable("select passenger_name_EN FROM [passenger_master] group by passenger_name_EN order by passenger_name_EN")
            obj.cmd.Parameters.Clear()
            Passenger_name_txt.DataSource = obj.dt
            Passenger_name_txt.DisplayMember = "passenger_name_EN"
            Passenger_name_txt.ValueMember = "passenger_name_EN"
            Passenger_name_txt.SelectedIndex = -1


        End If
        AddHandler Passenger_name_txt.SelectedValueChanged, AddressOf Passenger_name_txt_SelectedValueChanged
    End Sub
    ''' <summary>
    ''' Loads the saved bill whose number is in billNo into the grid and header controls. Timer1 is
    ''' stopped first, and clear restarts it. The grid totals are recomputed at the end.
    ''' </summary>
    Private Sub data_fetch()
        Timer1.Stop()
        obj.cmd.Parameters.Clear()
        DataGridView1.Rows.Clear()
        obj.cmd.Parameters.AddWithValue("@bill_no", billNo)

        If language = "AR" Then
            obj.gettable("SELECT       b.ledger_name_ar         ,passenger_name_en       ,[travel_from]       ,[travel_to]       ,[ticket_no]       ,[referance_no]         ,[sale_gross_amt]       ,[sale_vat_amt]       ,[sale_net_amt],[ticket_type],a.date,a.time FROM [sales_travel_agency] A  inner join account_ledger B on a.airlines_id=b.id  inner join passenger_master C on a.passenger_id=C.passenger_id         WHERE  Bill_no = @bill_no ")
        Else
            obj.gettable("SELECT       b.ledger_name         ,passenger_name_en       ,[travel_from]       ,[travel_to]       ,[ticket_no]       ,[referance_no]         ,[sale_gross_amt]       ,[sale_vat_amt]       ,[sale_net_amt],[ticket_type],a.date,a.time FROM [sales_travel_agency] A  inner join account_ledger B on a.airlines_id=b.id  inner join passenger_master C on a.passenger_id=C.passenger_id          WHERE  Bill_no = @bill_no ")

        End If
        ' i is still 0 here, so the ticket type, date and time below come from the first row.
        ' billNo must therefore match at least one row.
        Dim i As Integer
        If obj.dt.Rows(i).Item(9).ToString = "International" Then
            int_radio_btn.Checked = True
        Else
            domestic_radio_btn.Checked = True
        End If
        salesdate.Value = obj.dt.Rows(0).Item(10).ToString
        TimePicker.Value = DateTime.Parse(obj.dt.Rows(0).Item(11).ToString)

        If obj.dt.Rows.Count > 0 Then
            For i = 0 To obj.dt.Rows.Count - 1 Step +1

                ' Each row fills grid columns 0 to 8, with the amounts formatted to two decimals;
                ' column 9 holds the fixed "X" text.
                DataGridView1.Rows.Add(obj.dt.Rows(i).Item(0).ToString, obj.dt.Rows(i).Item(1).ToString, obj.dt.Rows(i).Item(2).ToString,
                obj.dt.Rows(i).Item(3).ToString, obj.dt.Rows(i).Item(4).ToString, obj.dt.Rows(i).Item(5).ToString, Format(Val(obj.dt.Rows(i).Item(6).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(7).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(8).ToString), "0.00"), "X")

            Next

        End If

        net_amt()
    End Sub
    ''' <summary>
    ''' Sums grid columns 6, 7 and 8 across every row into the total boxes, relying on implicit
    ''' conversion of the cell values. For example, net cells of 115.00 and 57.50 give a
    ''' total_net_amt of 172.50.
    ''' </summary>
    Private Sub net_amt()
        Dim gross As Double = 0
        Dim net As Double = 0
        Dim vat As Double = 0
        Dim count = DataGridView1.Rows.Count - 1
        For i As Integer = 0 To count
            gross = gross + DataGridView1.Rows(i).Cells(6).Value
            vat = vat + DataGridView1.Rows(i).Cells(7).Value
            net = net + DataGridView1.Rows(i).Cells(8).Value
        Next
        tot_gross_amt.Text = Format(Val(gross), "0.00")
        total_vat_amt.Text = Format(Val(vat), "0.00")
        total_net_amt.Text = Format(net, "0.00")
    End Sub
    ''' <summary>
    ''' Reads this computer's row in Computer_settings, matched by machine name. An empty printer
    ''' name unchecks Printcheck. Otherwise the printer, copy count and type are kept and printing
    ''' is enabled. With no row, nothing changes.
    ''' </summary>
    Private Sub printer_settings()
        obj.gettable("select  reciept_printer,printing_copy,Printer_type from [Computer_settings] where system_name ='" & System.Windows.Forms.SystemInformation.ComputerName & "'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "" Then
                Printcheck.Checked = False

            Else
                printer_name = obj.dt.Rows(0).Item(0).ToString
                print_copy_str = obj.dt.Rows(0).Item(1).ToString
                Printcheck.Checked = True
                printer_type_str = obj.dt.Rows(0).Item(2).ToString

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Copies the session values into form fields first, because the language field is read by
    ''' every loader that follows. clear runs last, so the sale date and bill number it sets are the
    ''' final ones.
    ''' </summary>
    Private Sub sales_travel_service_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        ClassFormControls.ApplyDateFormat(salesdate, "date")
        ClassFormControls.ApplyDateFormat(issuing_date_picker, "date")
        ClassFormControls.ApplyDateFormat(departure_date, "date")
        ClassFormControls.ApplyDateFormat(arival_date, "date")
        domestic_radio_btn.Checked = True
        Timer1.Start()
        incl_sale_price_check.Checked = True
        userlabel.Text = UserName
        salesdate.Value = Today
        company_info()
        printer_settings()
        GRIDWIDTH()
        clear()
    End Sub
    ''' <summary>
    ''' Loads company header data into form fields. The inner join to CountryMaster means a company
    ''' without a matching country returns no rows, and every field keeps its previous value.
    ''' </summary>
    Private Sub company_info()
        obj.gettable("select company_name_ar,company_name_en,tax_no, [General_EN]  ,[General_AR] ,[Place_EN] ,[Place_AR],[CR_no]  ,[Lan_no] ,[Mob_no],[logo],[logo_type],b.country ,b.country_ar ,c.stateName ,c.stateName_ar,D.[cityName] ,d.[cityName_ar] ,[StreetName],[license_no] FROM [company_info] A inner join [CountryMaster] B on a.country=b.id left outer join [stateMaster] C on a.state=c.id left outer join [cityMaster] D on a.cityName=D.id  ")
        If obj.dt.Rows.Count > 0 Then
            ' The Arabic company name is preferred, and the English name is used when the Arabic
            ' one is NULL.
            If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
                company_name_str = obj.dt.Rows(0).Item(1).ToString
            Else
                company_name_str = obj.dt.Rows(0).Item(0).ToString
            End If
            company_name_str_en = obj.dt.Rows(0).Item(1).ToString
            company_name_str_ar = obj.dt.Rows(0).Item(0).ToString
            vat_no_str = obj.dt.Rows(0).Item(2).ToString
            shop_type_EN = obj.dt.Rows(0).Item(3).ToString
            shop_type_AR = obj.dt.Rows(0).Item(4).ToString
            place_EN = obj.dt.Rows(0).Item(5).ToString
            place_AR = obj.dt.Rows(0).Item(6).ToString
            CR_No = obj.dt.Rows(0).Item(7).ToString
            lan_No = obj.dt.Rows(0).Item(8).ToString
            mobile_No = obj.dt.Rows(0).Item(9).ToString
            country_name_en = obj.dt.Rows(0).Item(12).ToString
            country_name_ar = obj.dt.Rows(0).Item(13).ToString
            state_name_en = obj.dt.Rows(0).Item(14).ToString
            state_name_ar = obj.dt.Rows(0).Item(15).ToString
            cityName = obj.dt.Rows(0).Item(16).ToString
            cityName_ar = obj.dt.Rows(0).Item(17).ToString
            streenName = obj.dt.Rows(0).Item(18).ToString
            licenseNo = obj.dt.Rows(0).Item(19).ToString


            ' The logo column, read as bytes, is decoded into an image through a MemoryStream; an
            ' empty value leaves the logo unchanged.
            If obj.dt.Rows(0).Item(10).ToString = "" Then

            Else


                Dim imageData As Byte() = DirectCast(obj.dt.Rows(0).Item(10), Byte())
                Using ms As New MemoryStream(imageData)

                    logo.Image = Image.FromStream(ms)
                End Using

            End If
            logo_type = obj.dt.Rows(0).Item(11).ToString
        End If
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps hijri_date_txt in step with the sale date. The text is formatted as yyyy/MM/dd with
    ''' ar_cultur, and in Arabic mode its digits are also converted by TranslateNumerals.
    ''' </summary>
    Private Sub salesdate_ValueChanged(sender As Object, e As EventArgs) Handles salesdate.ValueChanged
        If language = "AR" Then
            hijri_date_txt.Text = TranslateNumerals(salesdate.Value.ToString("yyyy/MM/dd", ar_cultur))
        Else
            hijri_date_txt.Text = salesdate.Value.ToString("yyyy/MM/dd", ar_cultur)
        End If
    End Sub
    ''' <summary>
    ''' Replaces every character that Char.IsDigit accepts with a character decoded from a fixed
    ''' two-byte UTF-8 pattern, and copies all other characters unchanged.
    ''' </summary>
    Public Function TranslateNumerals(ByVal sIn As String) As String
        Dim oUTF8 As New System.Text.UTF8Encoding()
        Dim oDecoder As System.Text.Decoder = oUTF8.GetDecoder()
        Dim oCharStr As New System.Text.StringBuilder()
        Dim oArrUni(1) As Char
        Dim oArrByte() As Byte = {&HD9, &HA0}
        For Each c As Char In sIn.ToCharArray
            If [Char].IsDigit(c) Then
                ' We change only arabic numbers
                oArrByte(1) = &HA0 + CByte([Char].GetNumericValue(c))
                oDecoder.GetChars(oArrByte, 0, 2, oArrUni, 0)
                oCharStr.Append(oArrUni(0))
            Else
                oCharStr.Append(c)
            End If
        Next
        Return oCharStr.ToString
    End Function
End Class
