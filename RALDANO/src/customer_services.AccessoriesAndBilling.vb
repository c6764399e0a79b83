' Records accessory jobs against service tickets and items, and lets staff list, reload, remove
' and bill them. Clicking an item in accessories_grid2 fills the accessory entry fields and sets
' access_item_no_str; accessories_data_fetch then uses that value to list the item's jobs, and
' ACCESS_SAVE writes the fields to service_center before refreshing those lists. Every query goes
' through the shared obj, and each gettable call replaces obj.dt, so each result is read before
' the next query runs. Removal and billing both check Sales_invoice first, and an item that
' already has an invoice is refused.
Imports Guna.UI2.WinForms
Imports CrystalDecisions.Shared
Partial Public Class customer_services
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the shared parameter list so values left over from an earlier statement are not sent
    ''' with this one. Every parameter is added before any statement runs, and each execon below
    ''' refers only to these names.
    ''' </summary>
    Private Sub ACCESS_SAVE()
        obj.cmd.Parameters.Clear()

        obj.cmd.Parameters.AddWithValue("@job_no_txt", job_no5_txt.Text)
        obj.cmd.Parameters.AddWithValue("@ticket_no_txt", ticket_no6_txt.Text)
        obj.cmd.Parameters.AddWithValue("@item_no", item_no5_txt.Text)
        obj.cmd.Parameters.AddWithValue("@catogory_comp1", catogory5_txt.Text)
        obj.cmd.Parameters.AddWithValue("@brand_comp1", brand5_txt.Text)
        obj.cmd.Parameters.AddWithValue("@product_name_comp1", product_name5_txt.Text)
        obj.cmd.Parameters.AddWithValue("@model_txt1", model5_txt.Text)
        obj.cmd.Parameters.AddWithValue("@sn_txt1", sn5_txt.Text)
        obj.cmd.Parameters.AddWithValue("@job_status_comb", status5_comb.Text)
        ' Barcode and price come from the product master by English name, and both parameters are
        ' NULL when no row matches.
        obj.gettable("SELECT barcode,sku_selling_price FROM [Product_master] WHERE product_name_EN= N'" + sql_literal(accessories_comb.Text) + "'")
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@barcode", obj.dt.Rows(0)(0).ToString())
            obj.cmd.Parameters.AddWithValue("@price", obj.dt.Rows(0)(1).ToString())
        Else
            obj.cmd.Parameters.AddWithValue("@barcode", DBNull.Value)
            obj.cmd.Parameters.AddWithValue("@price", DBNull.Value)
        End If
        ' Warranty is stored as the text "Yes" or "No". accessories_data_fetch and
        ' accessories_grid_MouseClick compare against "No".
        If warranty5_yes_rad.Checked Then
            obj.cmd.Parameters.AddWithValue("@warranty", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@warranty", "No")
        End If
        obj.cmd.Parameters.AddWithValue("@warranty_end_date", warranty5_date.Value)
        obj.cmd.Parameters.AddWithValue("@job_done", accessories_comb.Text)

        obj.cmd.Parameters.AddWithValue("@job_date", entry5_date.Value)
        obj.cmd.Parameters.AddWithValue("@tech_comts_rich", "")
        ' The technician and the handover user are stored as userIDs looked up by username. A name
        ' that matches no user is stored as NULL.
        obj.gettable("select  userID from [user_master] where Username =N'" + sql_literal(tech_name5_txt.Text) + "' ")
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@tech_name", obj.dt.Rows(0)(0).ToString())
        Else
            obj.cmd.Parameters.AddWithValue("@tech_name", DBNull.Value)
        End If

        ' The handover user is whoever is shown in inventory_management's status label.
        obj.gettable("select  userID from [user_master] where Username =N'" + sql_literal(inventory_management.ToolStripStatusLabel3.Text) + "' ")
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@handover1_txt", obj.dt.Rows(0)(0).ToString())
        Else
            obj.cmd.Parameters.AddWithValue("@handover1_txt", DBNull.Value)
        End If

        ' Whether the job number already exists decides between replacing that job's row and
        ' inserting a new one.
        obj.gettable("SELECT job_no FROM [service_center] WHERE job_no='" + sql_literal(job_no5_txt.Text) + "'")
        If obj.dt.Rows.Count > 0 Then
            If MsgBox(msg_str, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                ' Saving an existing job number replaces its row by deleting it and reinserting
                ' the form's values, so the job keeps its number.
                ' The insert names no columns, so the parameters must stay in the service_center
                ' column order; @job_done carries the chosen accessory text.
                obj.execon("SET XACT_ABORT ON; BEGIN TRAN; delete [service_center] WHERE job_no=@job_no_txt; insert into service_center values (@job_no_txt,@ticket_no_txt,@item_no,@catogory_comp1,@brand_comp1,@product_name_comp1,@model_txt1,@sn_txt1,@barcode,@job_done,@price,@warranty,@warranty_end_date,@job_date,@tech_comts_rich,@job_status_comb,@tech_name,@handover1_txt); COMMIT TRAN;")

                ' After a replace, the box moves on to the next free number so the form is ready
                ' for a new job.
                obj.gettable("SELECT MAX(job_no) FROM service_center")

                ' DBNull.ToString is an empty string, so an empty table gives job 1. Otherwise the
                ' text plus 1 is added as a number: a MAX of 41 gives 42.
                If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                    job_no5_txt.Text = 1
                Else
                    job_no5_txt.Text = obj.dt.Rows(0)(0).ToString + 1
                End If


            End If

        Else
            ' The box shows MAX+1 before the prompt appears. @job_no_txt was taken at the top of
            ' the method, though, so the insert uses the number that was in the box when saving
            ' started.
            obj.gettable("SELECT MAX(job_no) FROM service_center")
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                job_no5_txt.Text = 1
            Else
                job_no5_txt.Text = obj.dt.Rows(0)(0).ToString + 1
            End If

            If MsgBox(msg_str, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                obj.execon("insert into service_center values (@job_no_txt,@ticket_no_txt,@item_no,@catogory_comp1,@brand_comp1,@product_name_comp1,@model_txt1,@sn_txt1,@barcode,@job_done,@price,@warranty,@warranty_end_date,@job_date,@tech_comts_rich,@job_status_comb,@tech_name,@handover1_txt)")

                ' After the insert, the box advances again so the next entry starts with a fresh
                ' number.
                obj.gettable("SELECT MAX(job_no) FROM service_center")

                If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                    job_no5_txt.Text = 1
                Else
                    job_no5_txt.Text = obj.dt.Rows(0)(0).ToString + 1
                End If


            End If
        End If

        ' Runs after either branch, whether or not the prompt was confirmed. It copies the job
        ' status onto the front-desk row with the same ticket and item.
        obj.execon("update [services_front_desk] set status = @job_status_comb where ticket_no=@ticket_no_txt and  item_no=@item_no")

        accessories_data()


        accessories_data_fetch()
    End Sub
    ''' <summary>
    ''' Rebuilds accessories_grid from service_center. It filters on the ticket in ticket_no_txt and
    ''' the item held in access_item_no_str.
    ''' </summary>
    Private Sub accessories_data_fetch()

        accessories_grid.Rows.Clear()

        ' While accessories_grid2 has no rows, nothing is queried and accessories_grid stays
        ' empty.
        If accessories_grid2.Rows.Count > 0 Then
            ' The inner join with user_master leaves out any job whose tech_name was saved as
            ' NULL. Jobs are listed newest first.
            obj.gettable("SELECT  [ticket_no],item_no,job_no, [job_done],price,[warranty],[warranty_end_date] ,[date] ,c.Username  FROM [service_center] A INNER JOIN user_master C ON a.tech_name    =c.userID  where [ticket_no] ='" + sql_literal(ticket_no_txt.Text) + "' and [item_no] ='" + sql_literal(Convert.ToString(access_item_no_str)) + "' order by job_no desc")

            If obj.dt.Rows.Count > 0 Then
                Dim count As Integer
                Dim due_date As String
                For count = 0 To obj.dt.Rows.Count - 1
                    ' Column 5 is the warranty flag. "No" blanks the end date, so only warranted
                    ' jobs show a due date.
                    If obj.dt.Rows(count)(5).ToString = "No" Then
                        due_date = ""
                    Else
                        due_date = obj.dt.Rows(count)(6).ToString
                    End If
                    ' The trailing "X" fills column 9, the remove cell handled in
                    ' accessories_grid_CellContentClick. That handler reads the ticket from cell 0
                    ' and the job number from cell 2.
                    accessories_grid.Rows.Add(obj.dt.Rows(count)(0).ToString, obj.dt.Rows(count)(1).ToString, obj.dt.Rows(count)(2).ToString, obj.dt.Rows(count)(3).ToString, obj.dt.Rows(count)(4).ToString, obj.dt.Rows(count)(5).ToString, due_date, obj.dt.Rows(count)(7).ToString, obj.dt.Rows(count)(8).ToString, "X")
                Next
            End If

        Else
        End If


    End Sub

    Private Sub data_grid_KeyDown(sender As Object, e As KeyEventArgs) Handles data_grid.KeyDown
        If e.KeyCode = Keys.Delete Then
            item_delete()

        End If
    End Sub
    ''' <summary>
    ''' The invoice check uses the ticket and item text boxes. The delete uses the current data_grid
    ''' row, where cell 1 holds the ticket and cell 0 the item. It then drops the grid row, clears
    ''' the form and reloads the list.
    ''' </summary>
    Private Sub item_delete()
        Dim msg_str As String
        If language = "AR" Then
            msg_str = "هل تريد إزالة هذا المنتج"
        Else
            msg_str = "Do you want Remove this Product"
        End If
        ' Any invoice for this ticket and item blocks removal, and the message shows the first
        ' invoice number found.
        obj.gettable("SELECT  invoice_no FROM [Sales_invoice]  WHERE  service_ticket_no ='" + sql_literal(ticket_no_txt.Text) + "' and  service_item_no ='" + sql_literal(item_no_txt.Text) + "'")
        If obj.dt.Rows.Count > 0 Then
            MsgBox("Cannot Remove This Item, Already Billed, Invoice No :  " + obj.dt.Rows(0)(0).ToString, MsgBoxStyle.Critical)
            Return
        End If
        If MsgBox(msg_str, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@ticket_no", Convert.ToString(data_grid.CurrentRow.Cells(1).Value))
            obj.cmd.Parameters.AddWithValue("@item_no", Convert.ToString(data_grid.CurrentRow.Cells(0).Value))
            obj.execon("delete [services_front_desk] WHERE ticket_no=@ticket_no and item_no=@item_no")
            data_grid.Rows.Remove(data_grid.SelectedRows(0))
            clear_sub()
            data_fetch()
        End If
    End Sub
    ''' <summary>
    ''' Fills the job detail fields from two lookups: the technician's name, then the handover
    ''' user's name. When a lookup finds no row, the fields it would fill keep their previous
    ''' values.
    ''' </summary>
    Private Sub job_grid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles job_grid.CellClick
        Try

            obj.gettable("SELECT [job_no] ,[category],[brand],[product_name],[model],[sn],[job_done] ,[date],[tech_comts] ,[job_status] ,c.Username   FROM [service_center] A INNER JOIN user_master C ON a.tech_name   =c.userID     WHERE  job_no ='" + sql_literal(Convert.ToString(job_grid.CurrentRow.Cells(0).Value)) + "' ")

            If obj.dt.Rows.Count > 0 Then
                Job_no_txt.Text = obj.dt.Rows(0)(0).ToString
                category1_txt.Text = obj.dt.Rows(0)(1).ToString
                brand1_txt.Text = obj.dt.Rows(0)(2).ToString
                product_name1_txt.Text = obj.dt.Rows(0)(3).ToString
                model1_txt.Text = obj.dt.Rows(0)(4).ToString
                sn1_txt.Text = obj.dt.Rows(0)(5).ToString
                job_done_txt.Text = obj.dt.Rows(0)(6).ToString
                ' The date text is converted implicitly when it is assigned to the picker.
                job_date.Value = obj.dt.Rows(0)(7).ToString
                tech_comts_rich.Text = obj.dt.Rows(0)(8).ToString
                job_status_comb.Text = obj.dt.Rows(0)(9).ToString
                tech_name_txt.Text = obj.dt.Rows(0)(10).ToString

            Else

            End If

            obj.gettable("SELECT d.Username  FROM [service_center] A   INNER JOIN user_master D ON a.handover_from    =D.userID    WHERE  job_no ='" + sql_literal(Convert.ToString(job_grid.CurrentRow.Cells(0).Value)) + "' ")

            If obj.dt.Rows.Count > 0 Then

                handover1_txt.Text = obj.dt.Rows(0)(0).ToString
            Else

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try


    End Sub

    Private Sub job_grid_MouseClick(sender As Object, e As MouseEventArgs) Handles job_grid.MouseClick


    End Sub
    ''' <summary>
    ''' Resets the accessory entry fields to a blank job with no warranty. It then proposes the next
    ''' job number, using the same MAX+1 rule as ACCESS_SAVE.
    ''' </summary>
    Private Sub clear_service_feilds()
        job_no5_txt.Text = ""
        ticket_no6_txt.Text = ""
        item_no5_txt.Text = ""
        catogory5_txt.Text = ""
        brand5_txt.Text = ""
        product_name5_txt.Text = ""
        model5_txt.Text = ""
        sn5_txt.Text = ""

        entry5_date.Value = DateTime.Now
        accessories_comb.Text = ""

        price5_txt.Text = "0"
        warranty5_no_rad.Checked = True

        warranty5_date.Value = DateTime.Now
        obj.gettable("SELECT MAX(job_no)as int FROM service_center")

        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            job_no5_txt.Text = 1
        Else
            job_no5_txt.Text = obj.dt.Rows(0)(0).ToString + 1
        End If
    End Sub

    ''' <summary>
    ''' Copies the clicked item's details from fixed accessories_grid2 columns into the entry
    ''' fields. Columns 2 and 8 to 10 are not read.
    ''' </summary>
    Private Sub accessories_grid2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles accessories_grid2.CellClick
        clear_service_feilds()
        ticket_no6_txt.Text = accessories_grid2.CurrentRow.Cells(0).Value
        item_no5_txt.Text = accessories_grid2.CurrentRow.Cells(1).Value
        catogory5_txt.Text = accessories_grid2.CurrentRow.Cells(3).Value
        brand5_txt.Text = accessories_grid2.CurrentRow.Cells(4).Value
        product_name5_txt.Text = accessories_grid2.CurrentRow.Cells(5).Value
        model5_txt.Text = accessories_grid2.CurrentRow.Cells(6).Value


        sn5_txt.Text = accessories_grid2.CurrentRow.Cells(7).Value

        ' An item still marked as received is shown as in progress. Saving a job therefore moves
        ' the front-desk status forward through the update in ACCESS_SAVE.
        If accessories_grid2.CurrentRow.Cells(11).Value = received_str Then
            status5_comb.Text = progress_in_str
        Else
            status5_comb.Text = accessories_grid2.CurrentRow.Cells(11).Value
        End If

        tech_name5_txt.Text = accessories_grid2.CurrentRow.Cells(12).Value
        ' Must be set before accessories_data_fetch, which filters on it.
        access_item_no_str = accessories_grid2.CurrentRow.Cells(1).Value


        accessories_data_fetch()
    End Sub

    Private Sub accessories_grid2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles accessories_grid2.CellContentClick

    End Sub

    ''' <summary>
    ''' Starts billing only when column 8 of the selected data_grid row equals completed_str and no
    ''' invoice exists yet for the ticket and item.
    ''' </summary>
    Private Sub billing_btn_Click(sender As Object, e As EventArgs) Handles billing_btn.Click

        Try

            If data_grid.CurrentRow.Cells(8).Value = completed_str Then
                obj.gettable("SELECT  invoice_no  ,[service_item_no] FROM [Sales_invoice]  WHERE  service_ticket_no ='" + sql_literal(ticket_no_txt.Text) + "' and  service_item_no ='" + sql_literal(item_no_txt.Text) + "'")
                If obj.dt.Rows.Count > 0 Then
                    MsgBox("This Item Already Billed, Invoice No :  " + obj.dt.Rows(0)(0).ToString, MsgBoxStyle.Critical)
                    Return
                End If
                ' Copies the ticket, item and customer into shared fields for
                ' insert_to_sales_invoice.
                ticket_no_str = ticket_no_txt.Text
                item_no_str1 = item_no_txt.Text
                customer_str = client_combobox.Text


                ' Looks up the remaining service advance paid on this ticket.
                obj.gettable("SELECT [balance] FROM [customer_advance_view] WHERE  trx_no ='" + sql_literal(Convert.ToString(ticket_no_str)) + "' and advance_mode='Service Advance' ")
                If obj.dt.Rows.Count > 0 Then
                    ' The text is compared to 0 as a number. A balance of "150.00" is carried
                    ' over, while "0" or "-20" gives "0.00". When no row is found, advance_amt_str
                    ' keeps whatever value it already had.
                    If obj.dt.Rows(0)(0).ToString > 0 Then

                        advance_amt_str = obj.dt.Rows(0)(0).ToString
                    Else

                        advance_amt_str = "0.00"
                    End If
                End If

                insert_to_sales_invoice()
            Else
                MsgBox("This Item Still Not Completed")
            End If


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub insert_to_sales_invoice()
        Try

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub print_rpt_btn_Click(sender As Object, e As EventArgs) Handles print_rpt_btn.Click

    End Sub
    Private Sub report_filter()

    End Sub
    Sub reportshow1()

    End Sub
    ''' <summary>
    ''' Enter moves focus along the entry chain: brand, product name, model, serial, then
    ''' refernotxt.
    ''' </summary>
    Private Sub brand_comp_KeyDown(sender As Object, e As KeyEventArgs) Handles brand_comp.KeyDown
        If e.KeyCode = Keys.Enter Then

            Me.ActiveControl = product_name_comp

        End If
    End Sub

    Private Sub brand_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles brand_comp.SelectedIndexChanged

    End Sub

    Private Sub product_name_comp_KeyDown(sender As Object, e As KeyEventArgs) Handles product_name_comp.KeyDown
        ' 13 is the Enter key code.
        If e.KeyCode = 13 Then

            Me.ActiveControl = model_txt
        End If
    End Sub
    Private Sub product_name_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles product_name_comp.SelectedIndexChanged

    End Sub
    Private Sub model_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles model_txt.KeyDown


    End Sub
    Private Sub model_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles model_txt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            sn_txt.Focus()
        End If
    End Sub

    Private Sub model_txt_TextChanged(sender As Object, e As EventArgs) Handles model_txt.TextChanged

    End Sub

    Private Sub sn_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles sn_txt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            refernotxt.Focus()
        End If
    End Sub
    Private Sub sn_txt_TextChanged(sender As Object, e As EventArgs) Handles sn_txt.TextChanged

    End Sub

    Private Sub place_txt_TextChanged(sender As Object, e As EventArgs) Handles place_txt.TextChanged

    End Sub

    ''' <summary>
    ''' Enter in the advance box moves focus to the category box.
    ''' </summary>
    Private Sub advance_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles advance_txt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            catogory_comp.Focus()
        End If
    End Sub

    Private Sub advance_txt_TextChanged(sender As Object, e As EventArgs) Handles advance_txt.TextChanged

    End Sub
    Private Sub accessories_grid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles accessories_grid.CellClick

    End Sub

    ''' <summary>
    ''' Column 9 holds the "X" added by accessories_data_fetch. Clicking it removes that one job
    ''' once the invoice check passes.
    ''' </summary>
    Private Sub accessories_grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles accessories_grid.CellContentClick
        If e.ColumnIndex = 9 Then
            Dim msg_str As String
            If language = "AR" Then
                msg_str = "هل تريد إزالة هذا المنتج"
            Else
                msg_str = "Do you want Remove this Product"
            End If
            ' The invoice check uses the ticket and item text boxes, not the clicked row.
            obj.gettable("SELECT  invoice_no FROM [Sales_invoice]  WHERE  service_ticket_no ='" + sql_literal(ticket_no_txt.Text) + "' and  service_item_no ='" + sql_literal(item_no_txt.Text) + "'")
            If obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    MsgBox("لا يمكن إزالة هذا العنصر ، الذي تمت فوترته بالفعل ، رقم الفاتورة " + obj.dt.Rows(0)(0).ToString, MsgBoxStyle.Critical)
                Else
                    MsgBox("Cannot Remove This Item, Already Billed, Invoice No :  " + obj.dt.Rows(0)(0).ToString, MsgBoxStyle.Critical)
                End If
                Return
            End If
            If MsgBox(msg_str, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                obj.cmd.Parameters.Clear()
                ' The delete matches both the ticket and the job number, so other jobs for the
                ' same item are kept.
                obj.cmd.Parameters.AddWithValue("@ticket_no", Convert.ToString(accessories_grid.CurrentRow.Cells(0).Value))
                obj.cmd.Parameters.AddWithValue("@job_no", Convert.ToString(accessories_grid.CurrentRow.Cells(2).Value))
                obj.execon("delete [service_center] WHERE ticket_no=@ticket_no and job_no=@job_no")
                accessories_grid.Rows.Remove(accessories_grid.SelectedRows(0))
            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked job into the entry fields. Because that job number exists, saving it takes
    ''' the delete-and-reinsert path in ACCESS_SAVE.
    ''' </summary>
    Private Sub accessories_grid_MouseClick(sender As Object, e As MouseEventArgs) Handles accessories_grid.MouseClick
        Try

            obj.gettable("SELECT [job_no] ,[ticket_no],[item_no] ,[category],[brand],[product_name],[model],[sn],[job_done],[price] ,[warranty],[warranty_end_date] ,[date] ,[job_status] ,c.Username   FROM [service_center] A INNER JOIN user_master C ON a.tech_name   =c.userID     WHERE  job_no ='" + sql_literal(Convert.ToString(accessories_grid.CurrentRow.Cells(2).Value)) + "' ")

            If obj.dt.Rows.Count > 0 Then
                job_no5_txt.Text = obj.dt.Rows(0)(0).ToString
                ticket_no6_txt.Text = obj.dt.Rows(0)(1).ToString
                item_no5_txt.Text = obj.dt.Rows(0)(2).ToString
                catogory5_txt.Text = obj.dt.Rows(0)(3).ToString
                brand5_txt.Text = obj.dt.Rows(0)(4).ToString
                product_name5_txt.Text = obj.dt.Rows(0)(5).ToString
                model5_txt.Text = obj.dt.Rows(0)(6).ToString
                sn5_txt.Text = obj.dt.Rows(0)(7).ToString
                ' Index 10 is the warranty flag: "No" selects the No button, and any other value
                ' selects Yes.
                If obj.dt.Rows(0)(10).ToString = "No" Then
                    warranty5_no_rad.Checked = True
                Else
                    warranty5_yes_rad.Checked = True
                End If


                warranty5_date.Value = obj.dt.Rows(0)(11).ToString
                entry5_date.Value = obj.dt.Rows(0)(12).ToString
                status5_comb.Text = obj.dt.Rows(0)(13).ToString
                tech_name5_txt.Text = obj.dt.Rows(0)(14).ToString
                accessories_comb.Text = obj.dt.Rows(0)(8).ToString


            Else

            End If


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub job_grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles job_grid.CellContentClick

    End Sub

    ''' <summary>
    ''' Down moves focus into find_product_grid. Enter hides that list and looks up stock and price
    ''' for the typed text.
    ''' </summary>
    Private Sub accessories_comb_KeyDown(sender As Object, e As KeyEventArgs) Handles accessories_comb.KeyDown
        If e.KeyCode = Keys.Down Then
            find_product_grid.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            find_product_grid.Visible = False
            find_data()
        End If
    End Sub

    Private Sub accessories_comb_LostFocus(sender As Object, e As EventArgs) Handles accessories_comb.LostFocus
    End Sub

    Private Sub accessories_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles accessories_comb.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Checking this box first unchecks due_date3. If due_date3 was checked, its handler disables
    ''' the date range, and the next two lines then enable it again. Reversing this order would
    ''' leave the range disabled.
    ''' </summary>
    Private Sub entry_date3_CheckedChanged(sender As Object, e As EventArgs) Handles entry_date3.CheckedChanged
        If entry_date3.Checked Then
            due_date3.Checked = False
            from_date3.Enabled = True
            to_date3.Enabled = True
        Else
            from_date3.Enabled = False
            to_date3.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Mirrors entry_date3_CheckedChanged: at most one of the two boxes is checked, and the range
    ''' is enabled only while one of them is.
    ''' </summary>
    Private Sub due_date3_CheckedChanged(sender As Object, e As EventArgs) Handles due_date3.CheckedChanged
        If due_date3.Checked Then
            entry_date3.Checked = False
            from_date3.Enabled = True
            to_date3.Enabled = True
        Else
            from_date3.Enabled = False
            to_date3.Enabled = False
        End If
    End Sub

    Private Sub brand_comb3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles brand_comb3.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' Entering the billing status filter clears the other filter fields.
    ''' </summary>
    Private Sub billing_status_comp_GotFocus(sender As Object, e As EventArgs) Handles billing_status_comp.GotFocus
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
        mob_no3_txt.Text = ""

    End Sub

    Private Sub billing_status_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles billing_status_comp.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Checking the job-date option first unchecks the due-date option, whose handler may disable
    ''' the range, and then enables the range.
    ''' </summary>
    Private Sub job_date_rad_CheckedChanged(sender As Object, e As EventArgs) Handles job_date_rad.CheckedChanged
        If job_date_rad.Checked Then
            due_date_rad.Checked = False
            job_date_from.Enabled = True
            job_date_to.Enabled = True
        Else
            job_date_from.Enabled = False
            job_date_to.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of job_date_rad_CheckedChanged for the due-date option.
    ''' </summary>
    Private Sub due_date_rad_CheckedChanged(sender As Object, e As EventArgs) Handles due_date_rad.CheckedChanged
        If due_date_rad.Checked Then
            job_date_rad.Checked = False
            job_date_from.Enabled = True
            job_date_to.Enabled = True
        Else
            job_date_from.Enabled = False
            job_date_to.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Picking an accessory refreshes its stock and price.
    ''' </summary>
    Private Sub accessories_comb_SelectedValueChanged(sender As Object, e As EventArgs) Handles accessories_comb.SelectedValueChanged
        find_data()
    End Sub
    ''' <summary>
    ''' Looks up stock and sale price by description, in the column that matches the current
    ''' language. An empty selection does nothing.
    ''' </summary>
    Private Sub find_data()
        Try
            If accessories_comb.Text = "" Then
                Return
            End If

            If language = "AR" Then
                ' Stock is sku_stock times conversion plus upc_stock: 3, 12 and 5 give 41.
                obj.gettable("SELECT [sku_stock]*conversion+upc_stock,sale_price   FROM [ITEM_STOCK_STATUS] where Description_AR = N'" + sql_literal(accessories_comb.Text) + "'  ")
            Else
                obj.gettable("SELECT [sku_stock]*conversion+upc_stock,sale_price   FROM [ITEM_STOCK_STATUS] where Description_EN = N'" + sql_literal(accessories_comb.Text) + "' ")
            End If

            If obj.dt.Rows.Count > 0 Then
                ' Val turns an empty or non-numeric result into 0.
                stock_txt.Text = Val(obj.dt.Rows(0)(0).ToString)
                price5_txt.Text = obj.dt.Rows(0)(1).ToString
            Else
                ' An accessory with no stock row shows zero stock and zero price.
                stock_txt.Text = "0"
                price5_txt.Text = "0"


            End If


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub new_item_btn_Click(sender As Object, e As EventArgs) Handles new_item_btn.Click
        clear_sub()
    End Sub
    ''' <summary>
    ''' The warranty end date can be edited only while Yes is selected.
    ''' </summary>
    Private Sub warranty5_yes_rad_CheckedChanged(sender As Object, e As EventArgs) Handles warranty5_yes_rad.CheckedChanged
        If warranty5_yes_rad.Checked Then
            warranty5_date.Enabled = True
        Else
            warranty5_date.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Same rule for the main entry's warranty date.
    ''' </summary>
    Private Sub warranty_rad_yes_CheckedChanged_1(sender As Object, e As EventArgs) Handles warranty_rad_yes.CheckedChanged
        If warranty_rad_yes.Checked Then
            warranty_date.Enabled = True
        Else
            warranty_date.Enabled = False
        End If

    End Sub
    Private Sub client_combobox_SelectedValueChanged(sender As Object, e As EventArgs) Handles client_combobox.SelectedValueChanged

    End Sub
    ''' <summary>
    ''' Fills the client list with ledger names in the current language. SQL applies AND before OR,
    ''' so any ledger named like Cash A/c is listed whatever its status or group. GROUP BY keeps
    ''' each name once.
    ''' </summary>
    Public Sub clientData()

        If language = "AR" Then

            obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c' group by [ledger_name_ar]")
            obj.cmd.Parameters.Clear()
            client_combobox.DataSource = obj.dt
            client_combobox.DisplayMember = "ledger_name_ar"
            client_combobox.ValueMember = "ledger_name_ar"

            ' With index -1 no client is preselected, so one must be picked.
            client_combobox.SelectedIndex = -1
        Else

            obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c' group by [ledger_name]")
            obj.cmd.Parameters.Clear()
            client_combobox.DataSource = obj.dt
            client_combobox.DisplayMember = "ledger_name"
            client_combobox.ValueMember = "ledger_name"
            client_combobox.SelectedIndex = -1
        End If

    End Sub
    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub
    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal: O'Neil becomes
    ''' O''Neil. Nothing becomes an empty string.
    ''' </summary>
    Private Function sql_literal(value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function
End Class
