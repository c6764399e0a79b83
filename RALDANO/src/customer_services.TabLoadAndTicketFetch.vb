' Loads and displays service tickets for a repair front desk, choosing what to query by the
' selected tab and by the shared language flag. Every query goes through the shared obj helper:
' parameters are added to obj.cmd, gettable runs the SQL, and results are read from obj.dt before
' the next query runs, with the parameter list cleared around each call. A ticket is chosen
' through DATE_number, which the back and forward buttons, the jump-to-number panel and
' data_search set. data_fetch then fills the header, the item grid, the amounts and the current
' item's details, in that order. The accessories and service-center tabs fill their own grids from
' the same services_front_desk table, and several key handlers move focus along a fixed Enter-key
' chain.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class customer_services
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The selected tab is matched by its caption text, so a branch runs only when the caption
    ''' exactly equals one of the language-specific titles set below. A tab whose caption matches
    ''' none of them loads nothing.
    ''' </summary>
    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected

        Dim User_tab_name As String
        Dim Access_TAB_NAME As String
        Dim Report_TAB_NAME As String


        Dim service_center_Name As String
        Dim service_center_report_Name As String

        ' Any language value other than "AR" uses the English captions.
        If language = "AR" Then
            User_tab_name = "المقعدالامامي"
            Access_TAB_NAME = "أخذ الملحقات"
            Report_TAB_NAME = "تقرير مكتب الاستقبال"

            service_center_Name = "مركز خدمات"
            service_center_report_Name = "تقرير مركز الخدمة"
        Else
            User_tab_name = "Front Desk"
            Access_TAB_NAME = "Accessories Taking"
            Report_TAB_NAME = "Front Desk Report"
            service_center_Name = "Service Center"
            service_center_report_Name = "Service Center Report"

        End If
        If e.TabPage.Text = User_tab_name Then
            ' The current ticket (DATE_number) is reloaded before the permission check, so the
            ' form shows data even for users whose buttons are then disabled.
            data_fetch()
            obj.cmd.Parameters.Clear()
            ' The logged-in user name is read from the main form's status label and looked up in
            ' user_master. Parameters are cleared before and after because obj.cmd is shared by
            ' every query on the form.
            obj.cmd.Parameters.AddWithValue("@username", inventory_management.ToolStripStatusLabel3.Text)
            obj.gettable("SELECT  [user_type]  FROM [user_master] where  Username = @username ")
            obj.cmd.Parameters.Clear()
            If obj.dt.Rows.Count > 0 Then

                ' Users of type "Service Center" can view the front desk but have six action
                ' buttons disabled. Any other type, or no matching user row, leaves the buttons as
                ' they are.
                If obj.dt.Rows(0)(0).ToString = "Service Center" Then

                    add_btn1.Enabled = False
                    deletebtn.Enabled = False
                    print_btn.Enabled = False
                    billing_btn.Enabled = False
                    add_btn5.Enabled = False
                    hist_btn3.Enabled = False

                Else

                End If
            End If
        ElseIf e.TabPage.Text = service_center_report_Name Then

            ' Each filter combo is bound to a GROUP BY list, which yields distinct values in
            ' ascending order. Setting SelectedIndex to -1 afterward leaves every filter blank, so
            ' the report starts unfiltered.
            obj.gettable("select category FROM [services_front_desk] group by category order by category asc")
            obj.cmd.Parameters.Clear()

            category4_comb.DataSource = obj.dt
            category4_comb.DisplayMember = "category"
            category4_comb.ValueMember = "category"
            category4_comb.SelectedIndex = -1
            obj.gettable("select brand FROM [services_front_desk] group by brand order by brand asc")
            obj.cmd.Parameters.Clear()

            brand4_comb.DataSource = obj.dt
            brand4_comb.DisplayMember = "brand"
            brand4_comb.ValueMember = "brand"
            brand4_comb.SelectedIndex = -1

            obj.gettable("select product_name FROM [services_front_desk] group by product_name order by product_name asc")
            obj.cmd.Parameters.Clear()

            product_name4_comb.DataSource = obj.dt
            product_name4_comb.DisplayMember = "product_name"
            product_name4_comb.ValueMember = "product_name"
            product_name4_comb.SelectedIndex = -1

            ' Only users with status 'Yes' and user_type 'Service Center' are offered as
            ' technicians.
            obj.gettable("SELECT  [Username]  FROM [user_master] where status='Yes' and  user_type like 'Service Center' group by Username order by Username asc")
            obj.cmd.Parameters.Clear()

            tech_name4_txt.DataSource = obj.dt
            tech_name4_txt.DisplayMember = "Username"
            tech_name4_txt.ValueMember = "Username"
            tech_name4_txt.SelectedIndex = -1


            obj.gettable("select job_done FROM [service_center] group by job_done order by job_done asc")
            obj.cmd.Parameters.Clear()

            job_done4_comb.DataSource = obj.dt
            job_done4_comb.DisplayMember = "job_done"
            job_done4_comb.ValueMember = "job_done"
            job_done4_comb.SelectedIndex = -1

            obj.gettable("select customer_name_EN FROM [customer_master] group by customer_name_EN order by customer_name_EN asc ")
            obj.cmd.Parameters.Clear()

            customer4_comp.DataSource = obj.dt
            customer4_comp.DisplayMember = "customer_name_EN"
            customer4_comp.ValueMember = "customer_name_EN"
            customer4_comp.SelectedIndex = -1
        ElseIf e.TabPage.Text = Report_TAB_NAME Then

            ' This uses the same distinct-value binding as the service center report, but with its
            ' own combos and with the complaint list from complaint_master in place of job_done
            ' values.
            obj.gettable("select category FROM [services_front_desk] group by category order by category asc")
            obj.cmd.Parameters.Clear()

            category_comb3.DataSource = obj.dt
            category_comb3.DisplayMember = "category"
            category_comb3.ValueMember = "category"
            category_comb3.SelectedIndex = -1

            obj.gettable("select brand FROM [services_front_desk] group by brand order by brand asc")
            obj.cmd.Parameters.Clear()

            brand_comb3.DataSource = obj.dt
            brand_comb3.DisplayMember = "brand"
            brand_comb3.ValueMember = "brand"
            brand_comb3.SelectedIndex = -1

            obj.gettable("select product_name FROM [services_front_desk] group by product_name order by product_name asc")
            obj.cmd.Parameters.Clear()

            product_name3_comb.DataSource = obj.dt
            product_name3_comb.DisplayMember = "product_name"
            product_name3_comb.ValueMember = "product_name"
            product_name3_comb.SelectedIndex = -1

            obj.gettable("SELECT  [Username]  FROM [user_master] where status='Yes' and  user_type like 'Service Center' group by Username order by Username asc")
            obj.cmd.Parameters.Clear()

            tech_name3_txt.DataSource = obj.dt
            tech_name3_txt.DisplayMember = "Username"
            tech_name3_txt.ValueMember = "Username"
            tech_name3_txt.SelectedIndex = -1


            obj.gettable("SELECT  [complaint_name]  FROM [complaint_master]  group by complaint_name order by complaint_name asc ")
            obj.cmd.Parameters.Clear()

            complaints3_comb.DataSource = obj.dt
            complaints3_comb.DisplayMember = "complaint_name"
            complaints3_comb.ValueMember = "complaint_name"
            complaints3_comb.SelectedIndex = -1

            obj.gettable("select customer_name_EN FROM [customer_master] group by customer_name_EN order by customer_name_EN asc ")
            obj.cmd.Parameters.Clear()

            customer_name3_comb.DataSource = obj.dt
            customer_name3_comb.DisplayMember = "customer_name_EN"
            customer_name3_comb.ValueMember = "customer_name_EN"
            customer_name3_comb.SelectedIndex = -1

        ElseIf e.TabPage.Text = Access_TAB_NAME Then

            If language = "AR" Then

                ' Both branches alias the product column as [product], so the DisplayMember and
                ' ValueMember below work for either language. The inner join keeps only products
                ' whose Category_code has a row in Category_master.
                obj.gettable("SELECT       [product_name_ar][product]   FROM [Product_master] A inner join [Category_master] B on a.Category_code=b.code   group by product_name_ar order by product_name_ar asc ")
            Else
                obj.gettable("SELECT       [product_name_EN][product]   FROM [Product_master] A inner join [Category_master] B on a.Category_code=b.code   group by product_name_EN order by product_name_en asc ")
            End If

            obj.cmd.Parameters.Clear()

            accessories_comb.DataSource = obj.dt
            accessories_comb.DisplayMember = "product"
            accessories_comb.ValueMember = "product"
            accessories_comb.SelectedIndex = -1

            price5_txt.Text = ""

            ' accessories_data rebuilds accessories_grid2 for the ticket in ticket_no_txt, so the
            ' front desk ticket must already be loaded. clear_service_feilds runs before the first
            ' row is copied into the fields.
            accessories_data()
            clear_service_feilds()

            ' The first item of the ticket is copied into the accessory fields. The cell indexes
            ' follow the column order of accessories_data's SELECT: 0 ticket_no, 1 item_no, 3
            ' category, 4 brand, 5 product_name, 6 model, 7 sn, 11 status, 12 technician user
            ' name.
            If accessories_grid2.RowCount > 0 Then

                ticket_no6_txt.Text = accessories_grid2.Rows(0).Cells(0).Value
                item_no5_txt.Text = accessories_grid2.Rows(0).Cells(1).Value
                catogory5_txt.Text = accessories_grid2.Rows(0).Cells(3).Value
                brand5_txt.Text = accessories_grid2.Rows(0).Cells(4).Value
                product_name5_txt.Text = accessories_grid2.Rows(0).Cells(5).Value
                model5_txt.Text = accessories_grid2.Rows(0).Cells(6).Value

                sn5_txt.Text = accessories_grid2.Rows(0).Cells(7).Value


                ' An item whose status equals received_str is shown with progress_in_str instead;
                ' any other status is shown unchanged.
                If accessories_grid2.Rows(0).Cells(11).Value = received_str Then

                    status5_comb.Text = progress_in_str
                Else

                    status5_comb.Text = accessories_grid2.Rows(0).Cells(11).Value
                End If

                tech_name5_txt.Text = accessories_grid2.Rows(0).Cells(12).Value
                ' access_item_no_str is set to the first item's number before
                ' accessories_data_fetch is called, so the value is in place when that call runs.
                access_item_no_str = accessories_grid2.Rows(0).Cells(1).Value
                accessories_data_fetch()
            Else

            End If
        ElseIf e.TabPage.Text = service_center_Name Then

            ' The technician grid is filled with every open item first, and then the next job
            ' number is proposed.
            data_fetch_tech()

            ' MAX on an empty service_center table returns one row holding NULL, whose text
            ' matches DBNull.Value.ToString, so the Else branch starts numbering at 1. Otherwise
            ' VB's late binding turns the text back into a number, e.g. "41" + 1 gives 42.
            obj.gettable("SELECT MAX(job_no) FROM service_center")
            If obj.dt.Rows(0)(0).ToString <> DBNull.Value.ToString Then
                Job_no_txt.Text = (obj.dt.Rows(0)(0).ToString) + 1
            Else
                Job_no_txt.Text = 1
            End If
            ' The job_done list comes from products filed under Category_code 0, distinct by
            ' English name.
            obj.gettable("SELECT       [product_name_EN]   FROM [Product_master] where Category_code=0 group by product_name_EN order by product_name_EN asc ")
            obj.cmd.Parameters.Clear()

            job_done_txt.DataSource = obj.dt
            job_done_txt.DisplayMember = "product_name_EN"
            job_done_txt.ValueMember = "product_name_EN"
            job_done_txt.SelectedIndex = -1


        End If
    End Sub
    ''' <summary>
    ''' Every item of the ticket shown in ticket_no_txt is read into accessories_grid2, one 13-cell
    ''' row per item in the SELECT's column order. accessories_grid is emptied too but is not
    ''' refilled here.
    ''' </summary>
    Private Sub accessories_data()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@ticket_no", ticket_no_txt.Text)
            accessories_grid2.Rows.Clear()
            accessories_grid.Rows.Clear()
            If language = "AR" Then
                ' The inner joins drop any item whose customer or asigned_to user has no matching
                ' master row, so such items never reach the grid.
                obj.gettable("SELECT ticket_no, item_no,customer_name_ar,[category],[brand],[product_name] ,[model],[sn] ,date,[due_on],complaints,a.status,c.Username   FROM [services_front_desk] A INNER JOIN [customer_master] B ON A.customer=B.Customer_id INNER JOIN user_master C ON a.asigned_to   =c.userID      WHERE  ticket_no =@ticket_no")
            Else
                obj.gettable("SELECT ticket_no, item_no,customer_name_en,[category],[brand],[product_name] ,[model],[sn] ,date,[due_on],complaints,a.status,c.Username   FROM [services_front_desk] A INNER JOIN [customer_master] B ON A.customer=B.Customer_id INNER JOIN user_master C ON a.asigned_to   =c.userID      WHERE  ticket_no =@ticket_no")

            End If
            obj.cmd.Parameters.Clear()

            Dim i As Integer

            If obj.dt.Rows.Count > 0 Then
                For i = 0 To obj.dt.Rows.Count - 1

                    Dim m As String() = {obj.dt.Rows(i)(0).ToString, obj.dt.Rows(i)(1).ToString, obj.dt.Rows(i)(2).ToString, obj.dt.Rows(i)(3).ToString, obj.dt.Rows(i)(4).ToString, obj.dt.Rows(i)(5).ToString, obj.dt.Rows(i)(6).ToString, obj.dt.Rows(i)(7).ToString, obj.dt.Rows(i)(8).ToString, obj.dt.Rows(i)(9).ToString, obj.dt.Rows(i)(10).ToString, obj.dt.Rows(i)(11).ToString, obj.dt.Rows(i)(12).ToString}
                    accessories_grid2.Rows.Add(m)
                Next
            End If
        Catch ex As Exception
            ' Any error is shown in a message box and swallowed, which leaves the grid holding
            ' whatever rows were added before the failure.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")


        End Try
    End Sub

    Private Sub customer_services_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

    End Sub
    Private Sub data_fetch()

        main_feilds_clear()
        feilds_clear()
        obj.cmd.Parameters.Clear()

        Dim fromdate As Date
        Dim toDate As Date
        fromdate = Trim(entry_date.Value.Date.ToString)
        ' fromdate is midnight of the day picked in entry_date and toDate is the same day at
        ' 23:59:59.
        toDate = Convert.ToDateTime(entry_date.Value.Date.ToLongDateString + " 23:59:59")
        obj.cmd.Parameters.AddWithValue("@fromDate", fromdate)
        obj.cmd.Parameters.AddWithValue("@toDate", toDate)
        obj.cmd.Parameters.AddWithValue("@ticket_no", If(DATE_number, ""))
        data_grid.Rows.Clear()
        If language = "AR" Then
            obj.gettable("SELECT ticket_no,b.customer_name_ar  ,mobile,[email] ,[address] ,[date]  FROM services_front_desk    A INNER JOIN [customer_master] B ON A.customer=B.Customer_id    WHERE  ticket_no =@ticket_no ")

        Else
            obj.gettable("SELECT ticket_no,b.customer_name_EN  ,mobile,[email] ,[address] ,[date]  FROM services_front_desk    A INNER JOIN [customer_master] B ON A.customer=B.Customer_id    WHERE  ticket_no =@ticket_no ")

        End If


        ' When no header row matches, the header fields stay as main_feilds_clear and feilds_clear
        ' left them.
        If obj.dt.Rows.Count > 0 Then
            ticket_no_txt.Text = obj.dt.Rows(0)(0).ToString
            Mobile_notxt.Text = obj.dt.Rows(0)(2).ToString
            email_txt.Text = obj.dt.Rows(0)(3).ToString
            place_txt.Text = obj.dt.Rows(0)(4).ToString
            entry_date.Value = obj.dt.Rows(0)(5).ToString
            client_combobox.Text = obj.dt.Rows(0)(1).ToString

        End If


        Dim i As Integer
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@ticket_no", If(DATE_number, ""))
        ' This second query lists the ticket's items. Its column order puts item_no before
        ' ticket_no, unlike the header query, which is why ticket_no is read from index 1 below.
        obj.gettable("SELECT item_no,ticket_no,[category],[brand],[product_name] ,[model],[sn] ,[due_on], a.[status],warranty ,warranty_end_date ,priority ,received_items,complaints ,c.Username   FROM [services_front_desk] A INNER JOIN [customer_master] B ON A.customer=B.Customer_id INNER JOIN user_master C ON a.asigned_to =c.userID    WHERE  ticket_no =@ticket_no")
        Dim complaints1 As String
        If obj.dt.Rows.Count > 0 Then
            ticket_no_txt.Text = obj.dt.Rows(0)(1).ToString


            For i = 0 To obj.dt.Rows.Count - 1
                ' The grid's eleventh cell gets warranty_end_date (index 10) only when warranty
                ' (index 9) is not "No"; otherwise it is blank. Each row ends with an "X" cell.
                If obj.dt.Rows(i)(9).ToString = "No" Then
                    complaints1 = ""

                Else
                    complaints1 = obj.dt.Rows(i)(10).ToString
                End If
                Dim m As String() = {obj.dt.Rows(i)(0).ToString, obj.dt.Rows(i)(1).ToString, obj.dt.Rows(i)(2).ToString, obj.dt.Rows(i)(3).ToString, obj.dt.Rows(i)(4).ToString, obj.dt.Rows(i)(5).ToString, obj.dt.Rows(i)(6).ToString, obj.dt.Rows(i)(7).ToString, obj.dt.Rows(i)(8).ToString, obj.dt.Rows(i)(9).ToString, complaints1, obj.dt.Rows(i)(11).ToString, obj.dt.Rows(i)(12).ToString, obj.dt.Rows(i)(13).ToString, obj.dt.Rows(i)(14).ToString, "X"}
                data_grid.Rows.Add(m)
            Next
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@ticket_no", If(DATE_number, ""))
            ' SUM without GROUP BY always returns one row, even when no service_center rows match.
            ' In that case the sum is NULL, so the Else branch shows "0.00".
            obj.gettable("SELECT  sum([price]) FROM [service_center] WHERE  ticket_no =@ticket_no")
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                due_amt_txt.Text = obj.dt.Rows(0)(0).ToString
            Else
                due_amt_txt.Text = "0.00"
            End If


            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@ticket_no", If(DATE_number, ""))
            ' Only an advance with trx_no equal to the ticket and mode 'Service Advance' counts.
            ' If several such rows exist, only the first one returned is shown.
            obj.gettable("SELECT  advance_amt FROM [customer_advance] WHERE  trx_no =@ticket_no and advance_mode='Service Advance'")
            If obj.dt.Rows.Count > 0 Then
                advance_txt.Text = obj.dt.Rows(0)(0).ToString
            Else
                advance_txt.Text = "0.00"
            End If

        End If
        obj.cmd.Parameters.Clear()
        ' data_search runs even when the ticket has no items. With an empty grid, it reuses
        ' item_no_str from the previous selection.
        data_search()

    End Sub
    ''' <summary>
    ''' Lists every open item across all tickets into tech_Data_grid, newest date first, as 19-cell
    ''' rows in the SELECT's order.
    ''' </summary>
    Private Sub data_fetch_tech()

        obj.cmd.Parameters.Clear()
        tech_Data_grid.Rows.Clear()

        If language = "AR" Then
            ' An item counts as open when its status is none of the three status values written in
            ' that branch's language. A status stored in the other language's wording is therefore
            ' not excluded.
            obj.gettable("SELECT A.ticket_no,A.ITEM_NO,b.customer_name_ar  ,mobile  , A.[category], A.[brand], A.[product_name], A.[model] , A.[sn], A.[referance] , A.[date], A.[due_on] , A.[customer_comts] , A.[received_items] , A.[complaints]  , A.[staff_comts], A.[priority]    ,A.status, c.Username    FROM [services_front_desk] A   INNER JOIN [customer_master] B ON A.customer=B.Customer_id  INNER JOIN user_master C ON A.asigned_to    =C.userID WHERE A.STATUS<>'منجز'  and  A.STATUS<>'تم التوصيل' and  A.STATUS<>'ألغيت'  order by [date] desc")

        Else
            obj.gettable("SELECT A.ticket_no,A.ITEM_NO,b.customer_name_EN  ,mobile  , A.[category], A.[brand], A.[product_name], A.[model] , A.[sn], A.[referance] , A.[date], A.[due_on] , A.[customer_comts] , A.[received_items] , A.[complaints]  , A.[staff_comts], A.[priority]    ,A.status, c.Username    FROM [services_front_desk] A   INNER JOIN [customer_master] B ON A.customer=B.Customer_id  INNER JOIN user_master C ON A.asigned_to    =C.userID WHERE A.STATUS<>'Completed'  and  A.STATUS<>'Delivered' and  A.STATUS<>'Canceled'  order by [date] desc")

        End If

        Dim i As Integer

        If obj.dt.Rows.Count > 0 Then
            For i = 0 To obj.dt.Rows.Count - 1

                Dim m As String() = {obj.dt.Rows(i)(0).ToString, obj.dt.Rows(i)(1).ToString, obj.dt.Rows(i)(2).ToString, obj.dt.Rows(i)(3).ToString, obj.dt.Rows(i)(4).ToString, obj.dt.Rows(i)(5).ToString, obj.dt.Rows(i)(6).ToString, obj.dt.Rows(i)(7).ToString, obj.dt.Rows(i)(8).ToString, obj.dt.Rows(i)(9).ToString, obj.dt.Rows(i)(10).ToString, obj.dt.Rows(i)(11).ToString, obj.dt.Rows(i)(12).ToString, obj.dt.Rows(i)(13).ToString, obj.dt.Rows(i)(14).ToString, obj.dt.Rows(i)(15).ToString, obj.dt.Rows(i)(16).ToString, obj.dt.Rows(i)(17).ToString, obj.dt.Rows(i)(18).ToString}
                tech_Data_grid.Rows.Add(m)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Together the two radio handlers keep warranty_date enabled only while "yes" is checked. Both
    ''' handlers fire when the selection switches, and each reaches the same result.
    ''' </summary>
    Private Sub warranty_rad_yes_CheckedChanged(sender As Object, e As EventArgs) Handles warranty_rad_yes.CheckedChanged
        If warranty_rad_yes.Checked = True Then
            warranty_date.Enabled = True
        Else
            warranty_date.Enabled = False
        End If
    End Sub

    Private Sub warranty_rad_no_CheckedChanged(sender As Object, e As EventArgs) Handles warranty_rad_no.CheckedChanged
        If warranty_rad_no.Checked = True Then
            warranty_date.Enabled = False
        Else
            warranty_date.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The chosen complaint is appended as a new line unless its text already occurs anywhere in
    ''' the box. Because Contains matches substrings, "Screen" is refused if "Screen cracked" is
    ''' listed, and an empty selection is always reported as already available.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim complaintText As String = complaint_rich_txt.Text

        If complaintText.Contains(complaint_comb.Text) Then
            MsgBox("Already Available")
        Else
            complaint_rich_txt.AppendText(complaint_comb.Text & Environment.NewLine)
        End If
        ' The combo is cleared and refocused so the next complaint can be typed straight away.
        complaint_comb.Text = ""
        Me.ActiveControl = complaint_comb

    End Sub

    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click
        ' ticket_no_txt holds text, which VB converts to a number for the comparison and the
        ' subtraction, e.g. "15" becomes 14. At 0 or below nothing happens.
        If ticket_no_txt.Text <= 0 Then


        Else

            ticket_no_txt.Text = ticket_no_txt.Text - 1
            ' DATE_number must be updated before data_fetch, because data_fetch queries by
            ' DATE_number rather than by the text box.
            DATE_number = ticket_no_txt.Text
            data_fetch()
        End If

    End Sub

    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click

        ' The ticket number steps forward unless the shown number is above the highest stored
        ' ticket_no, then reloads through DATE_number as the back button does.
        obj.gettable("SELECT max([ticket_no])  FROM [services_front_desk]")
        If (ticket_no_txt.Text > obj.dt.Rows(0)(0)) Then


        Else
            ticket_no_txt.Text = ticket_no_txt.Text + 1
            DATE_number = ticket_no_txt.Text
            data_fetch()

        End If

    End Sub

    ''' <summary>
    ''' Opens the jump-to-ticket panel with an empty box ready for a number.
    ''' </summary>
    Private Sub edit_Click(sender As Object, e As EventArgs) Handles edit.Click
        Panel5.Visible = True

        Edittxt.Text = ""

        Edittxt.Focus()


    End Sub

    Private Sub Okbtnpanel_Click(sender As Object, e As EventArgs) Handles Okbtnpanel.Click
        obj.gettable("SELECT max([ticket_no])  FROM [services_front_desk]")
        ' OrElse keeps a non-numeric entry from reaching the numeric comparison. A number above
        ' the highest ticket_no shows the invalid label, an empty box gets a message, and anything
        ' else is loaded and hides the label.
        If Edittxt.Text <> "" AndAlso (Not IsNumeric(Edittxt.Text) OrElse Edittxt.Text > obj.dt.Rows(0)(0)) Then
            invalid_number_labl.Visible = True

        Else
            If Edittxt.Text = "" Then

                MsgBox("Pls enter valid number", MsgBoxStyle.Information, "Error")
            Else

                DATE_number = Edittxt.Text
                data_fetch()
                invalid_number_labl.Visible = False

            End If

        End If

    End Sub

    Private Sub Edittxt_TextChanged(sender As Object, e As EventArgs) Handles Edittxt.TextChanged

    End Sub

    Private Sub Edittxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Edittxt.KeyPress

        ' Pressing Enter (character 13) in the box runs the same validation and load as the OK
        ' button.
        If Asc(e.KeyChar) = 13 Then
            obj.gettable("SELECT max([ticket_no])as int  FROM [services_front_desk]")

            If Edittxt.Text <> "" AndAlso (Not IsNumeric(Edittxt.Text) OrElse Edittxt.Text > obj.dt.Rows(0)(0)) Then
                invalid_number_labl.Visible = True


            Else
                If Edittxt.Text = "" Then

                    MsgBox("Pls enter valid number", MsgBoxStyle.Information, "Error")
                Else

                    DATE_number = Edittxt.Text
                    data_fetch()

                    invalid_number_labl.Visible = False

                End If
            End If


        End If

    End Sub



    ''' <summary>
    ''' Shows the full detail of one item. The ticket and item come from data_grid's current row
    ''' when the grid has rows; otherwise the existing DATE_number and item_no_str are reused.
    ''' </summary>
    Private Sub data_search()

        Try
            If data_grid.RowCount = 0 Then

            Else


                DATE_number = data_grid.CurrentRow.Cells(1).Value

                item_no_str = data_grid.CurrentRow.Cells(0).Value

            End If
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@ticket_no", If(DATE_number, ""))
            obj.cmd.Parameters.AddWithValue("@item_no", If(item_no_str, ""))
            If language = "AR" Then
                ' received_by and asigned_to are joined to user_master separately (as C and D) so
                ' both names come back. An item missing either user row returns nothing, and the
                ' fields keep their earlier contents.
                obj.gettable("SELECT ticket_no,b.customer_name_ar  ,mobile,[email] ,[address] ,[date] ,[category],[brand],[product_name],[model] ,[sn],[referance],[customer_comts] ,[received_items] ,[complaints] ,[due_on] ,a.[status] ,[warranty],[warranty_end_date] ,[priority] ,c.Username    ,D.Username  ,[staff_comts],[item_condition],[estimated_amt]   FROM services_front_desk    A INNER JOIN [customer_master] B ON A.customer=B.Customer_id   INNER JOIN user_master C ON a.received_by  =c.userID  INNER JOIN user_master D ON a.asigned_to   =D.userID   WHERE  ticket_no =@ticket_no and item_no =@item_no order by item_no asc ")

            Else
                obj.gettable("SELECT ticket_no,b.customer_name_EN  ,mobile,[email] ,[address] ,[date] ,[category],[brand],[product_name],[model] ,[sn],[referance],[customer_comts] ,[received_items] ,[complaints] ,[due_on] ,a.[status] ,[warranty],[warranty_end_date] ,[priority] ,c.Username    ,D.Username  ,[staff_comts],[item_condition],[estimated_amt]   FROM services_front_desk    A INNER JOIN [customer_master] B ON A.customer=B.Customer_id   INNER JOIN user_master C ON a.received_by  =c.userID  INNER JOIN user_master D ON a.asigned_to   =D.userID   WHERE  ticket_no =@ticket_no and item_no =@item_no order by item_no asc ")

            End If
            obj.cmd.Parameters.Clear()


            If obj.dt.Rows.Count > 0 Then


                catogory_comp.Text = obj.dt.Rows(0)(6).ToString
                brand_comp.Text = obj.dt.Rows(0)(7).ToString
                product_name_comp.Text = obj.dt.Rows(0)(8).ToString
                model_txt.Text = obj.dt.Rows(0)(9).ToString
                sn_txt.Text = obj.dt.Rows(0)(10).ToString
                refernotxt.Text = obj.dt.Rows(0)(11).ToString
                customer_comts_rich.Text = obj.dt.Rows(0)(12).ToString
                received_items_rich.Text = obj.dt.Rows(0)(13).ToString
                complaint_rich_txt.Text = obj.dt.Rows(0)(14).ToString
                ' Dates come back as text and are converted implicitly when assigned to the
                ' pickers.
                due_on_date.Value = obj.dt.Rows(0)(15).ToString
                status_comp.Text = obj.dt.Rows(0)(16).ToString
                ' Any warranty value other than "Yes", including an empty one, selects the "no"
                ' radio, whose handler then disables warranty_date.
                If obj.dt.Rows(0)(17).ToString = "Yes" Then
                    warranty_rad_yes.Checked = True
                Else
                    warranty_rad_no.Checked = True
                End If

                warranty_date.Value = obj.dt.Rows(0)(18).ToString
                priority_comp.Text = obj.dt.Rows(0)(19).ToString
                received_by_comp.Text = obj.dt.Rows(0)(20).ToString
                assigned_comp.Text = obj.dt.Rows(0)(21).ToString
                staff_comts_rich.Text = obj.dt.Rows(0)(22).ToString
                Item_condition_comb.Text = obj.dt.Rows(0)(23).ToString
                estimated_amt_rxt.Text = obj.dt.Rows(0)(24).ToString
                ' item_no_txt takes its value from the grid's current row, not from this query's
                ' result.
                item_no_txt.Text = data_grid.CurrentRow.Cells(0).Value
            Else

            End If



        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        ' Hides the jump panel without loading anything.
        Panel5.Visible = False
    End Sub

    Private Sub client_combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles client_combobox.SelectedIndexChanged



    End Sub

    Private Sub client_combobox_KeyDown(sender As Object, e As KeyEventArgs) Handles client_combobox.KeyDown


    End Sub

    Private Sub Mobile_notxt_TextChanged(sender As Object, e As EventArgs) Handles Mobile_notxt.TextChanged

    End Sub

    Private Sub Mobile_notxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Mobile_notxt.KeyPress
        ' Enter moves on to the e-mail box and hides the mobile suggestions.
        If Asc(e.KeyChar) = 13 Then
            email_txt.Focus()
            DataGridView2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Customers are searched as the mobile number is typed. Down arrow moves into the suggestion
    ''' grid, an empty box hides it, and otherwise any customer whose mobile contains the typed
    ''' digits is listed, e.g. "4567" matches every number containing 4567.
    ''' </summary>
    Private Sub Mobile_notxt_KeyUp(sender As Object, e As KeyEventArgs) Handles Mobile_notxt.KeyUp
        If e.KeyCode = Keys.Down Then

            DataGridView2.Focus()
        End If

        If Mobile_notxt.Text = "" Then
            DataGridView2.DataSource = Nothing
            DataGridView2.Visible = False
        Else
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@mobile", Mobile_notxt.Text)
            If language = "AR" Then
                obj.gettable("SELECT  [customer_name_ar],mobile FROM [customer_master]  where mobile  like  N'%' + @mobile + '%'")
            Else
                obj.gettable("SELECT  [customer_name_EN],mobile FROM [customer_master]  where mobile  like  N'%' + @mobile + '%'")
            End If
            obj.cmd.Parameters.Clear()

            If obj.dt.Rows.Count > 0 Then
                ' The suggestion grid is placed at a fixed position and size, and both columns are
                ' relabelled after binding because the name column differs by language.
                DataGridView2.Location = New Drawing.Point(231, 49)
                DataGridView2.Size = New Drawing.Size(419, 180)
                DataGridView2.Visible = True
                DataGridView2.DataSource = obj.dt
                With DataGridView2.Columns.Item(0)
                    .Width = 280
                    .HeaderText = "Customer Name"
                End With

                With DataGridView2.Columns.Item(1)
                    .Width = 100
                    .HeaderText = "Mobile"
                End With
            Else

                DataGridView2.Visible = False
                DataGridView2.DataSource = Nothing
            End If

        End If
    End Sub

    Private Sub email_txt_TextChanged(sender As Object, e As EventArgs) Handles email_txt.TextChanged

    End Sub

    Private Sub email_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles email_txt.KeyPress
        ' Enter moves from e-mail to the address box, continuing the chain from mobile to e-mail,
        ' place and then advance.
        If Asc(e.KeyChar) = 13 Then
            place_txt.Focus()

        End If
    End Sub

    Private Sub place_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles place_txt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            advance_txt.Focus()

        End If

    End Sub

    Private Sub catogory_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles catogory_comp.SelectedIndexChanged

    End Sub

    Private Sub catogory_comp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles catogory_comp.KeyPress

    End Sub

    Private Sub catogory_comp_KeyDown(sender As Object, e As KeyEventArgs) Handles catogory_comp.KeyDown
        ' Enter moves focus from category to brand.
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = brand_comp

        End If
    End Sub

    Private Sub refernotxt_TextChanged(sender As Object, e As EventArgs) Handles refernotxt.TextChanged

    End Sub

    Private Sub refernotxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles refernotxt.KeyPress
        ' Enter moves from the reference box to the item condition combo.
        If Asc(e.KeyChar) = 13 Then
            Item_condition_comb.Focus()

        End If
    End Sub

    Private Sub status_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles status_comp.SelectedIndexChanged

    End Sub

    Private Sub status_comp_KeyDown(sender As Object, e As KeyEventArgs) Handles status_comp.KeyDown
        ' Enter moves from status to priority.
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = priority_comp

        End If
    End Sub

    Private Sub priority_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles priority_comp.SelectedIndexChanged

    End Sub

    Private Sub priority_comp_KeyDown(sender As Object, e As KeyEventArgs) Handles priority_comp.KeyDown
        ' Enter moves from priority on to received_by_comp.
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = received_by_comp

        End If
    End Sub

End Class
