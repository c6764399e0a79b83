' Drives the service front-desk form: it resets the ticket entry area, prints or exports the
' service note for the current ticket through Crystal Reports, deletes tickets that have no
' invoice, and records technician jobs against a ticket item. Every query goes through the shared
' obj command: parameters added with AddWithValue stay on obj.cmd until the next Parameters.Clear,
' and each result is read from obj.dt straight after gettable. Because of this, the order of
' AddWithValue, gettable and execon calls matters. Clicking a row in tech_Data_grid fills the job
' panel. addbtn then saves the job and updates the ticket's status. service_data_fetch redraws the
' job list for that ticket item.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class customer_services
    Inherits System.Windows.Forms.Form

    Private Sub received_by_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles received_by_comp.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Enter moves focus on to the assignment combo, so keyboard entry runs from field to field.
    ''' </summary>
    Private Sub received_by_comp_KeyDown(sender As Object, e As KeyEventArgs) Handles received_by_comp.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = assigned_comp
        End If
    End Sub


    ''' <summary>
    ''' The next ticket number is the highest stored ticket_no plus one; nothing is reserved in the
    ''' database until the ticket is saved.
    ''' </summary>
    Private Sub new_ticket_no()
        ticket_no_txt.Text = ""
        obj.gettable("SELECT MAX(ticket_no) FROM services_front_desk")
        ' MAX over an empty table gives NULL, whose string form equals DBNull's, so numbering
        ' starts at 1.
        If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then

            Me.ticket_no_txt.Text = 1
        Else
            ' VB adds a numeric string and an integer as numbers: a maximum of 41 gives "41" + 1 =
            ' 42, shown as "42".
            Me.ticket_no_txt.Text = obj.dt.Rows(0)(0).ToString() + 1
        End If
    End Sub
    ''' <summary>
    ''' Full reset of the entry area. It takes a fresh ticket number, blanks the header fields,
    ''' reloads the customer list for the current language, and then resets the item fields and
    ''' their lookup lists.
    ''' </summary>
    Private Sub clear()
        new_ticket_no()
        main_feilds_clear()

        ' Both queries alias the name column as [customer], so the binding below works for either
        ' language; GROUP BY makes each name appear once.
        If language = "AR" Then

            obj.gettable("select customer_name_ar [customer] FROM [customer_master] group by customer_name_ar order by customer_name_ar asc ")
        Else

            obj.gettable("select customer_name_EN [customer] FROM [customer_master] group by customer_name_EN order by customer_name_EN asc ")
        End If

        obj.cmd.Parameters.Clear()
        client_combobox.DataSource = obj.dt
        client_combobox.DisplayMember = "customer"
        client_combobox.ValueMember = "customer"
        ' Binding a DataSource selects the first row, so the selection is cleared first and "Walk
        ' in" is then shown as plain text with no bound item.
        client_combobox.SelectedIndex = -1
        client_combobox.Text = "Walk in"


        clear_sub()
    End Sub

    ''' <summary>
    ''' The header money fields go back to "0.00" and the entry date to the current time.
    ''' </summary>
    Private Sub main_feilds_clear()
        advance_txt.Text = "0.00"
        client_combobox.Text = ""

        Mobile_notxt.Text = ""
        email_txt.Text = ""
        place_txt.Text = ""

        entry_date.Value = DateTime.Now
        due_amt_txt.Text = "0.00"
    End Sub
    ''' <summary>
    ''' Per-item defaults: condition "Dead", status received_str, no warranty, priority "Normal",
    ''' and both dates at the current time.
    ''' </summary>
    Private Sub feilds_clear()

        Item_condition_comb.Text = "Dead"
        item_no_txt.Text = ""
        estimated_amt_rxt.Text = ""
        catogory_comp.Text = ""
        brand_comp.Text = ""
        product_name_comp.Text = ""
        model_txt.Text = ""
        sn_txt.Text = ""

        refernotxt.Text = ""
        customer_comts_rich.Text = ""
        received_items_rich.Text = ""
        complaint_rich_txt.Text = ""
        due_on_date.Value = DateTime.Now

        status_comp.Text = received_str
        warranty_rad_no.Checked = True
        warranty_date.Value = DateTime.Now
        priority_comp.Text = "Normal"
        assigned_comp.Text = ""
        staff_comts_rich.Text = ""

    End Sub

    ''' <summary>
    ''' Resets the item fields, then rebinds four suggestion lists. Each list's parameters are
    ''' cleared after its query, so the shared command is left empty for whatever runs next.
    ''' </summary>
    Private Sub clear_sub()
        feilds_clear()

        ' Only users whose status is 'Yes' can be assigned.
        obj.gettable("SELECT  [Username]  FROM [user_master] where status='Yes' group by Username order by Username asc")
        obj.cmd.Parameters.Clear()
        assigned_comp.DataSource = obj.dt
        assigned_comp.DisplayMember = "Username"
        assigned_comp.ValueMember = "Username"
        assigned_comp.SelectedIndex = -1

        ' Category, brand and product suggestions are the distinct values already stored on
        ' earlier tickets, so the lists grow as tickets are entered.
        obj.gettable("select category FROM [services_front_desk] group by category order by category asc")
        obj.cmd.Parameters.Clear()
        catogory_comp.DataSource = obj.dt
        catogory_comp.DisplayMember = "category"
        catogory_comp.ValueMember = "category"
        catogory_comp.SelectedIndex = -1

        obj.gettable("select brand FROM [services_front_desk] group by brand order by brand asc")
        obj.cmd.Parameters.Clear()
        brand_comp.DataSource = obj.dt
        brand_comp.DisplayMember = "brand"
        brand_comp.ValueMember = "brand"
        brand_comp.SelectedIndex = -1

        obj.gettable("select product_name FROM [services_front_desk] group by product_name order by product_name asc")
        obj.cmd.Parameters.Clear()
        product_name_comp.DataSource = obj.dt
        product_name_comp.DisplayMember = "product_name"
        product_name_comp.ValueMember = "product_name"
        product_name_comp.SelectedIndex = -1

    End Sub

    Private Sub assigned_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles assigned_comp.SelectedIndexChanged

    End Sub

    Private Sub assigned_comp_KeyDown(sender As Object, e As KeyEventArgs) Handles assigned_comp.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = staff_comts_rich
        End If

    End Sub
    ''' <summary>
    ''' Nothing happens unless printing or PDF saving is ticked. The filter limits the report to the
    ''' ticket number shown on the form.
    ''' </summary>
    Private Sub print()
        If Printcheck.Checked = True Or Me.save_pdf_check.Checked = True Then

            ' For ticket 42 the formula becomes "{services_front_desk.ticket_no}=42 ".
            report.CrystalReportViewer1.SelectionFormula = "{services_front_desk.ticket_no}=" + ticket_no_txt.Text + " "
            reportshow()
        End If
    End Sub
    Public Sub reportshow()
        Try

            Dim rptDoc As New ReportDocument
            Dim myTableLogonInfos As New TableLogOnInfos
            Dim myTableLogonInfo As New TableLogOnInfo
            Dim myConnectionInfo As New ConnectionInfo
            Dim myTables As Tables
            Dim myTable As Table

            ' The layout is chosen per machine, from the Computer_settings row whose system_name
            ' matches this computer's name.
            obj.gettable("select  [Printer_type] from [Computer_settings] where system_name ='" & SystemInformation.ComputerName & "'")

            ' When this computer has no settings row, no layout file is loaded before the steps
            ' below run.
            If obj.dt.Rows.Count > 0 Then
                ' Only the exact text "Reciept" picks the receipt layout; any other value picks
                ' the A4 layout in the current language.
                If obj.dt.Rows(0)(0).ToString = "Reciept" Then
                    rptDoc.Load(Application.StartupPath & "\reports\customer_service_note.rpt")

                Else
                    If language = "AR" Then
                        rptDoc.Load(Application.StartupPath & "\reports\customer_service_note_AR_A4.rpt")
                    Else
                        rptDoc.Load(Application.StartupPath & "\reports\customer_service_note_EN_A4.rpt")
                    End If

                End If

            End If

            ' Logon details are applied before the document is handed to the viewer. The viewer's
            ' current report is passed to CloseShownReport before the new source replaces it.
            ClassCrystalReport.ApplyReportLogon(rptDoc)

            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            ' If both boxes are ticked, only printing happens, because PDF export sits in the
            ' ElseIf.
            If Me.Printcheck.Checked = True Then
                rptDoc.PrintOptions.PrinterName = reciept_ptrtxt
                ' One copy, collated; start and end pages of 0 mean every page.
                rptDoc.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)

            ElseIf Me.save_pdf_check.Checked = True Then
                Dim CrExportOptions As ExportOptions

                Dim CrDiskFileDestinationOptions As New DiskFileDestinationOptions()
                Dim CrFormatTypeOptions As New PdfRtfWordFormatOptions()

                ' For ticket 42 the file is <startup folder>\invoice\Service-42.pdf.
                CrDiskFileDestinationOptions.DiskFileName = Application.StartupPath & "\invoice\Service-" & ticket_no_txt.Text & ".pdf"
                CrExportOptions = rptDoc.ExportOptions

                With CrExportOptions
                    .ExportDestinationType = ExportDestinationType.DiskFile
                    .ExportFormatType = ExportFormatType.PortableDocFormat
                    .DestinationOptions = CrDiskFileDestinationOptions
                    .FormatOptions = CrFormatTypeOptions
                End With

                rptDoc.Export()

            End If

        Catch ex As Exception
            ' Any failure, including a missing report file or a printer error, is reported under
            ' the same "Connection Error !!" title.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try
    End Sub

    ''' <summary>
    ''' Deletion is refused when any sales invoice refers to the ticket. Otherwise the ticket must
    ''' exist and the user must confirm.
    ''' </summary>
    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try
            obj.cmd.Parameters.Clear()
            ' This one parameter is reused by the invoice check, the existence check and the
            ' delete below.
            obj.cmd.Parameters.AddWithValue("@ticket_no", ticket_no_txt.Text)
            obj.gettable("SELECT  invoice_no FROM [Sales_invoice]  WHERE  service_ticket_no = @ticket_no ")
            If obj.dt.Rows.Count > 0 Then

                ' If several invoices refer to the ticket, only the first returned invoice number
                ' is shown.
                MsgBox("Cannot Delete This Voucher, Already Billed, Invoice No :  " + obj.dt.Rows(0)(0).ToString(), MsgBoxStyle.Critical)
            Else

                obj.gettable("SELECT ticket_no FROM [services_front_desk] WHERE ticket_no = @ticket_no")
                If obj.dt.Rows.Count > 0 Then
                    If (MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
                        ' Every services_front_desk row with this ticket number is deleted, so all
                        ' items on the ticket go together.
                        obj.execon("delete services_front_desk WHERE ticket_no = @ticket_no")
                        ticket_no_txt.Text = ""
                        Me.ActiveControl = client_combobox
                        clear()

                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try

        ' These lines run after every outcome: refusal, cancel, success or a caught error.
        customer_name = ""
        data_fetch()

    End Sub

    Private Sub tech_Data_grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles tech_Data_grid.CellContentClick

    End Sub

    ''' <summary>
    ''' Loads the clicked ticket item into the job panel. The panel is blanked first, the next free
    ''' job number is worked out, and then the fields are copied from the current row.
    ''' </summary>
    Private Sub tech_Data_grid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles tech_Data_grid.CellClick

        ticket_no1_txt.Text = ""
        category1_txt.Text = ""
        brand1_txt.Text = ""
        product_name1_txt.Text = ""
        model1_txt.Text = ""
        sn1_txt.Text = ""
        job_done_txt.Text = ""
        tech_comts_rich.Text = ""
        job_date.Value = DateTime.Now
        job_status_comb.Text = progress_in_str
        handover1_txt.Text = ""
        tech_name_txt.Text = ""
        ' Works like new_ticket_no: the highest job_no plus one, or 1 when service_center is
        ' empty.
        obj.gettable("SELECT MAX(job_no)as int FROM service_center")
        If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then

            Me.Job_no_txt.Text = 1
        Else
            Me.Job_no_txt.Text = obj.dt.Rows(0)(0).ToString() + 1
        End If

        ' Cell positions 0, 1, 4–8, 14 and 18 must match the column order of tech_Data_grid.
        ticket_no1_txt.Text = tech_Data_grid.CurrentRow.Cells(0).Value
        item_no4_txt.Text = tech_Data_grid.CurrentRow.Cells(1).Value

        category1_txt.Text = tech_Data_grid.CurrentRow.Cells(4).Value
        brand1_txt.Text = tech_Data_grid.CurrentRow.Cells(5).Value
        product_name1_txt.Text = tech_Data_grid.CurrentRow.Cells(6).Value
        model1_txt.Text = tech_Data_grid.CurrentRow.Cells(7).Value
        sn1_txt.Text = tech_Data_grid.CurrentRow.Cells(8).Value
        tech_name_txt.Text = tech_Data_grid.CurrentRow.Cells(18).Value
        complaints4_rich.Text = tech_Data_grid.CurrentRow.Cells(14).Value

        ' The panel's ticket and item numbers must be set before this call, because
        ' service_data_fetch filters on them.
        service_data_fetch()
    End Sub

    ''' <summary>
    ''' Saves a job for the ticket item in the panel. It validates the fields, rejects a repeat of
    ''' the same job, builds one shared parameter set, then inserts or replaces the job and updates
    ''' the ticket's status.
    ''' </summary>
    Private Sub addbtn_Click(sender As Object, e As EventArgs) Handles addbtn.Click
        Try

            If Job_no_txt.Text = "" Then

                If language = "AR" Then MessageBox.Show("رقم الوظيفة غير صالح..!!") Else MessageBox.Show("Job No. Missing..!!")

                Job_no_txt.Focus()
                Exit Sub
            End If


            If job_done_txt.Text = "" Then
                If language = "AR" Then MessageBox.Show("اسم الوظيفة غير صالح..!!") Else MessageBox.Show("Job Name Missing..!!")

                job_done_txt.Focus()
                Exit Sub
            End If

            ' A job counts as a repeat when the same ticket, serial number and job text are
            ' already stored.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@ticket_no_txt", ticket_no1_txt.Text)
            obj.cmd.Parameters.AddWithValue("@sn_txt1", sn1_txt.Text)
            obj.cmd.Parameters.AddWithValue("@job_done", job_done_txt.Text)
            obj.gettable("SELECT job_no FROM [service_center] WHERE ticket_no = @ticket_no_txt and sn = @sn_txt1 and job_done = @job_done")
            If obj.dt.Rows.Count > 0 Then


                If language = "AR" Then MessageBox.Show("تم بالفعل هذه الوظيفة") Else MessageBox.Show("Already Done This Job")
            Else


                ' Parameters added from here on all stay on obj.cmd, so every later lookup and
                ' both insert paths see the same set.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@job_no_txt", Job_no_txt.Text)
                obj.cmd.Parameters.AddWithValue("@ticket_no_txt", ticket_no1_txt.Text)
                obj.cmd.Parameters.AddWithValue("@item_no", item_no4_txt.Text)
                obj.cmd.Parameters.AddWithValue("@catogory_comp1", category1_txt.Text)
                obj.cmd.Parameters.AddWithValue("@brand_comp1", brand1_txt.Text)
                obj.cmd.Parameters.AddWithValue("@product_name_comp1", product_name1_txt.Text)
                obj.cmd.Parameters.AddWithValue("@model_txt1", model1_txt.Text)
                obj.cmd.Parameters.AddWithValue("@sn_txt1", sn1_txt.Text)
                obj.cmd.Parameters.AddWithValue("@job_name", job_done_txt.Text)
                ' The insert below names @barcode and @price, and only this lookup supplies them.
                ' It relies on the job text matching a product_name_EN in Product_master.
                obj.gettable("SELECT barcode,sku_selling_price FROM [Product_master] WHERE product_name_EN = @job_name")

                If obj.dt.Rows.Count > 0 Then

                    obj.cmd.Parameters.AddWithValue("@barcode", obj.dt.Rows(0)(0).ToString())
                    obj.cmd.Parameters.AddWithValue("@price", obj.dt.Rows(0)(1).ToString())
                Else

                End If

                ' New jobs are always saved with no warranty, and the warranty end date set to the
                ' current time.
                obj.cmd.Parameters.AddWithValue("@warranty", "No")
                obj.cmd.Parameters.AddWithValue("@warranty_end_date", DateTime.Now)
                obj.cmd.Parameters.AddWithValue("@job_done", job_done_txt.Text)
                obj.cmd.Parameters.AddWithValue("@job_date", job_date.Value)
                obj.cmd.Parameters.AddWithValue("@tech_comts_rich", tech_comts_rich.Text)
                obj.cmd.Parameters.AddWithValue("@job_status_comb", job_status_comb.Text)
                obj.cmd.Parameters.AddWithValue("@handover_user", handover1_txt.Text)
                obj.cmd.Parameters.AddWithValue("@tech_user", tech_name_txt.Text)

                ' On "HandOver" the two user IDs swap places. When user A hands over to user B,
                ' @tech_name gets B's ID and @handover1_txt gets A's ID, so the job is filed under
                ' B. A username that is not found gives "".
                If job_status_comb.Text = "HandOver" Then
                    obj.gettable("select  userID from [user_master] where Username = @handover_user ")
                    If obj.dt.Rows.Count > 0 Then

                        obj.cmd.Parameters.AddWithValue("@tech_name", obj.dt.Rows(0)(0).ToString())
                    Else
                        obj.cmd.Parameters.AddWithValue("@tech_name", "")
                    End If

                    obj.gettable("select  userID from [user_master] where Username = @tech_user ")
                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.AddWithValue("@handover1_txt", obj.dt.Rows(0)(0).ToString())
                    Else
                        obj.cmd.Parameters.AddWithValue("@handover1_txt", "")
                    End If
                Else
                    obj.gettable("select  userID from [user_master] where Username = @tech_user ")
                    If obj.dt.Rows.Count > 0 Then

                        obj.cmd.Parameters.AddWithValue("@tech_name", obj.dt.Rows(0)(0).ToString())
                    Else
                        obj.cmd.Parameters.AddWithValue("@tech_name", "")
                    End If

                    obj.gettable("select  userID from [user_master] where Username = @handover_user ")
                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.AddWithValue("@handover1_txt", obj.dt.Rows(0)(0).ToString())
                    Else
                        obj.cmd.Parameters.AddWithValue("@handover1_txt", "")
                    End If
                End If

                ' If the job number already exists, the confirmed save deletes that job and
                ' inserts the new values under the same number.
                obj.gettable("SELECT job_no FROM [service_center] WHERE job_no = @job_no_txt")
                If obj.dt.Rows.Count > 0 Then

                    If (MsgBox(msg_str, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then

                        obj.execon("delete [service_center] WHERE job_no = @job_no_txt")

                        obj.execon("insert into service_center values (@job_no_txt,@ticket_no_txt,@item_no,@catogory_comp1,@brand_comp1,@product_name_comp1,@model_txt1,@sn_txt1,@barcode,@job_done,@price,@warranty,@warranty_end_date,@job_date,@tech_comts_rich,@job_status_comb,@tech_name,@handover1_txt)")
                        Me.ActiveControl = Job_no_txt

                    End If

                Else
                    ' Job_no_txt is recalculated here, but @job_no_txt was already added above
                    ' from the text the box held earlier.
                    obj.gettable("SELECT MAX(job_no) FROM service_center")
                    If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then

                        Me.Job_no_txt.Text = 1
                    Else
                        Me.Job_no_txt.Text = obj.dt.Rows(0)(0).ToString() + 1
                    End If

                    If (MsgBox(msg_str, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
                        obj.execon("insert into service_center values (@job_no_txt,@ticket_no_txt,@item_no,@catogory_comp1,@brand_comp1,@product_name_comp1,@model_txt1,@sn_txt1,@barcode,@job_done,@price,@warranty,@warranty_end_date,@job_date,@tech_comts_rich,@job_status_comb,@tech_name,@handover1_txt)")
                        ' After the insert, the box shows the next free number, ready for another
                        ' job.
                        obj.gettable("SELECT MAX(job_no) FROM service_center")
                        If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then

                            Me.Job_no_txt.Text = 1
                        Else
                            Me.Job_no_txt.Text = obj.dt.Rows(0)(0).ToString() + 1
                        End If
                        Me.ActiveControl = Job_no_txt

                    End If
                End If

                ' These updates run whether or not either confirmation was accepted.
                obj.execon("update [services_front_desk] set status = @job_status_comb where ticket_no = @ticket_no_txt and  item_no = @item_no")
                If job_status_comb.Text = "HandOver" Then

                    ' For a handover, the ticket item's assignment becomes the receiving user's ID
                    ' held in @tech_name.
                    obj.execon("update [services_front_desk] set asigned_to = @tech_name where ticket_no = @ticket_no_txt and  item_no = @item_no")
                Else

                End If
            End If
            service_data_fetch()
            data_fetch_tech()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try

    End Sub
    ''' <summary>
    ''' Fills job_grid with the jobs stored for the panel's ticket and item, newest job number
    ''' first. The customer name comes in the current language.
    ''' </summary>
    Private Sub service_data_fetch()
        job_grid.Rows.Clear()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@ticket_no", ticket_no1_txt.Text)
        obj.cmd.Parameters.AddWithValue("@item_no", item_no4_txt.Text)
        If language = "AR" Then

            ' The inner joins drop any job with no matching ticket row, customer or user whose
            ' userID equals its tech_name.
            obj.gettable("SELECT  [job_no] ,a.[ticket_no], c.customer_name_ar  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],[job_done],[tech_comts] ,a.[date]     ,[job_status] ,d.Username   FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no and a.sn=b.sn   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID where a.[ticket_no] = @ticket_no and a.[item_no] = @item_no order by job_no desc")

        Else
            obj.gettable("SELECT  [job_no] ,a.[ticket_no], c.customer_name_en  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],[job_done],[tech_comts] ,a.[date]     ,[job_status] ,d.Username   FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no and a.sn=b.sn   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID where a.[ticket_no] = @ticket_no and a.[item_no] = @item_no order by job_no desc")
        End If

        If obj.dt.Rows.Count > 0 Then
            Dim i As Integer
            For i = 0 To obj.dt.Rows.Count - 1

                ' The 13 result columns are copied as strings by position, so the SELECT list and
                ' the job_grid column order must stay aligned.
                job_grid.Rows.Add(
                  obj.dt.Rows(i)(0).ToString(),
                  obj.dt.Rows(i)(1).ToString(),
                  obj.dt.Rows(i)(2).ToString(),
                  obj.dt.Rows(i)(3).ToString(),
                  obj.dt.Rows(i)(4).ToString(),
                  obj.dt.Rows(i)(5).ToString(),
                   obj.dt.Rows(i)(6).ToString(),
                  obj.dt.Rows(i)(7).ToString(),
                  obj.dt.Rows(i)(8).ToString(),
                  obj.dt.Rows(i)(9).ToString(),
                   obj.dt.Rows(i)(10).ToString(),
                 obj.dt.Rows(i)(11).ToString(),
                  obj.dt.Rows(i)(12).ToString()
                  )

            Next

        End If
    End Sub

    Private Sub job_status_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles job_status_comb.SelectedIndexChanged
        ' The handover field and its label are shown only while the status is "HandOver".
        If job_status_comb.Text = "HandOver" Then
            handover1_txt.Visible = True
            Label31.Visible = True

        Else
            handover1_txt.Visible = False
            Label31.Visible = False
        End If
    End Sub

    Private Sub Job_no_txt_TextChanged(sender As Object, e As EventArgs) Handles Job_no_txt.TextChanged

    End Sub

    ''' <summary>
    ''' KeyPress fires before the typed character reaches Text, so each lookup uses the job number
    ''' as it stood before this key.
    ''' </summary>
    Private Sub Job_no_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Job_no_txt.KeyPress
        Try

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@job_no", Job_no_txt.Text)
            obj.gettable("SELECT  [job_no] ,[ticket_no] ,[category] ,[brand] ,[product_name],[model],[sn],[job_done],[tech_comts] ,[date]     ,[job_status] ,[handover_from],tech_name  FROM [service_center]    WHERE  job_no = @job_no")
            If obj.dt.Rows.Count > 0 Then

                ticket_no1_txt.Text = obj.dt.Rows(0)(1).ToString()

                category1_txt.Text = obj.dt.Rows(0)(2).ToString()
                brand1_txt.Text = obj.dt.Rows(0)(3).ToString()
                product_name1_txt.Text = obj.dt.Rows(0)(4).ToString()
                model1_txt.Text = obj.dt.Rows(0)(5).ToString()
                sn1_txt.Text = obj.dt.Rows(0)(6).ToString()

                job_done_txt.Text = obj.dt.Rows(0)(7).ToString()
                tech_comts_rich.Text = obj.dt.Rows(0)(8).ToString()
                ' The stored date is passed as a string and converted back to a Date when it is
                ' assigned to the picker.
                job_date.Value = obj.dt.Rows(0)(9).ToString()
                job_status_comb.Text = obj.dt.Rows(0)(10).ToString()

                handover1_txt.Text = obj.dt.Rows(0)(11).ToString()
                tech_name_txt.Text = obj.dt.Rows(0)(12).ToString()

            Else

                ' When the number matches no job, the panel returns to the same blank state that a
                ' grid click starts from.
                ticket_no1_txt.Text = ""
                category1_txt.Text = ""
                brand1_txt.Text = ""
                product_name1_txt.Text = ""
                model1_txt.Text = ""
                sn1_txt.Text = ""
                job_done_txt.Text = ""
                tech_comts_rich.Text = ""
                job_date.Value = DateTime.Now
                job_status_comb.Text = progress_in_str
                handover1_txt.Text = ""
                tech_name_txt.Text = ""

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try
    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click

        ' The grid rows are cleared before the full form reset.
        data_grid.Rows.Clear()

        clear()
    End Sub

    Private Sub hist4_btn_Click(sender As Object, e As EventArgs) Handles hist4_btn.Click

        service_data_history()
    End Sub
End Class
