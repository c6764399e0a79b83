' Runs the travel-service sales invoice screen: name lookups, amount arithmetic, bill navigation,
' ticket search and delete, and the save path that stores a QR code and then prints the invoice or
' exports it to PDF. Picking a supplier, customer or passenger runs a lookup against
' account_ledger or passenger_master, using the Arabic or English name column according to
' language, and fills the matching contact and VAT boxes. Amount boxes accept only digits and one
' decimal point, and their handlers chain airline gross and tax into airline net, then gross, then
' VAT and net. Each gettable result is read from the shared obj.dt, so every lookup replaces the
' previous rows, and parameterized statements share obj.cmd.Parameters. Saving runs qrcodeGen,
' then print, then clear, in that order.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.IO
Imports CrystalDecisions.Shared


Partial Public Class sales_travel_service
    Inherits Form

    ''' <summary>
    ''' Keeps TimePicker on the current time while the timer runs; qrcodeGen later takes the time of
    ''' day from this control.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        TimePicker.Value = DateTime.Now()
    End Sub

    Private Sub suppliercombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles suppliercombo.SelectedIndexChanged


    End Sub
    ''' <summary>
    ''' Looks up the supplier ledger by its displayed name, in the Arabic or English name column
    ''' according to language, and shows its tax_no and Lan_no. Single quotes are doubled so that a
    ''' name such as O'Neil stays inside the SQL string literal. Only the first matching row is
    ''' used, and when nothing matches both boxes are emptied so values from an earlier supplier do
    ''' not remain.
    ''' </summary>
    Sub supplier_invoice_data()
        If language = "AR" Then
            obj.gettable("select [tax_no],[Lan_no] from  [account_ledger]  where [ledger_name_ar]=N'" & suppliercombo.Text.Replace("'", "''") & "'")
        Else
            obj.gettable("select  [tax_no],[Lan_no]  from  [account_ledger]  where [ledger_name]=N'" & suppliercombo.Text.Replace("'", "''") & "'")
        End If
        If obj.dt.Rows.Count > 0 Then
            sup_vat_no_txt.Text = obj.dt.Rows(0).Item(0).ToString()
            Supp_tel_no_txt.Text = obj.dt.Rows(0).Item(1).ToString()
        Else
            sup_vat_no_txt.Text = ""
            Supp_tel_no_txt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change of the supplier selection, including selections made in code, such as
    ''' data_search setting suppliercombo.Text.
    ''' </summary>
    Private Sub suppliercombo_SelectedValueChanged(sender As Object, e As EventArgs) Handles suppliercombo.SelectedValueChanged
        supplier_invoice_data()
    End Sub

    Private Sub customercombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles customercombo.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Fills mobile, VAT number and email for the selected customer from account_ledger, in the
    ''' same way as supplier_invoice_data. If no ledger row matches the displayed name, all three
    ''' boxes are cleared.
    ''' </summary>
    Private Sub customercombo_SelectedValueChanged(sender As Object, e As EventArgs) Handles customercombo.SelectedValueChanged
        Try

            ' Removes any parameters left on the shared obj.cmd, such as the three that qrcodeGen
            ' adds.
            obj.cmd.Parameters.Clear()

            If language = "AR" Then
                obj.gettable("SELECT    [Mob_no],tax_no,[email] from [account_ledger]  where [ledger_name_ar] =   N'" + customercombo.Text.Replace("'", "''") + "'")
            Else
                obj.gettable("SELECT    [Mob_no],tax_no ,[email] FROM  [account_ledger]  where [ledger_name] =   N'" + customercombo.Text.Replace("'", "''") + "'")
            End If

            If obj.dt.Rows.Count > 0 Then
                mobile_txt.Text = obj.dt.Rows(0).Item(0).ToString()
                customer_vat_no_txt.Text = obj.dt.Rows(0).Item(1).ToString()
                email_txt.Text = obj.dt.Rows(0).Item(2).ToString()
            Else
                mobile_txt.Text = ""
                customer_vat_no_txt.Text = ""
                email_txt.Text = ""
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub airline_gross_amt_TextChanged(sender As Object, e As EventArgs) Handles airline_gross_amt.TextChanged

    End Sub

    ''' <summary>
    ''' Blocks every key except control keys, digits and the decimal point. The second check rejects
    ''' a point when the box already contains one. The same filter is repeated on each amount box
    ''' below.
    ''' </summary>
    Private Sub airline_gross_amt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles airline_gross_amt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "."c AndAlso DirectCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' VAT is 15 percent of the service amount only, and net is gross plus that VAT. Example: gross
    ''' 650 and service 100 give VAT 15.00 and net 665.00. This handler runs whenever gross_amt
    ''' changes, including changes made by the airline and service handlers below.
    ''' </summary>
    Private Sub gross_amt_TextChanged(sender As Object, e As EventArgs) Handles gross_amt.TextChanged
        Dim partial_gross, service_amt As Decimal

        partial_gross = Val(gross_amt.Text)
        service_amt = Val(service_amt_txt.Text)

        ' Val returns 0 for an empty or non-numeric box, so a blank service amount gives VAT 0.00
        ' rather than an error.
        vat_amt_txt.Text = Format((Val(service_amt * Val(15)) / 100), "0.00")
        net_amt_txt.Text = Format(Val(partial_gross) + Val(vat_amt_txt.Text), "0.00")

    End Sub

    Private Sub gross_amt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles gross_amt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "."c AndAlso DirectCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    Private Sub vat_amt_txt_TextChanged(sender As Object, e As EventArgs) Handles vat_amt_txt.TextChanged

    End Sub

    Private Sub vat_amt_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles vat_amt_txt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "."c AndAlso DirectCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    Private Sub net_amt_txt_TextChanged(sender As Object, e As EventArgs) Handles net_amt_txt.TextChanged

    End Sub

    Private Sub net_amt_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles net_amt_txt.KeyPress

    End Sub

    Private Sub gross_amt_KeyUp(sender As Object, e As KeyEventArgs) Handles gross_amt.KeyUp

    End Sub

    Private Sub net_amt_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles net_amt_txt.KeyUp


    End Sub

    ''' <summary>
    ''' Moves to the previous bill number and loads it through data_fetch, using billNo. Navigation
    ''' stops when the box reads zero or holds no number, since Val then returns 0.
    ''' </summary>
    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click

        If Val(invoicenotxt.Text) = 0 Then
            Exit Sub

        End If
        invoicenotxt.Text = Val(invoicenotxt.Text) - 1
        billNo = invoicenotxt.Text
        data_fetch()
    End Sub

    ''' <summary>
    ''' Reads the highest saved bill number, cast to INT so that numbers are not compared as text.
    ''' The check exits only when the box is already above that maximum, so from the maximum itself
    ''' one more step is taken. Example: with a maximum of 40, forward from 40 moves to 41.
    ''' </summary>
    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click
        obj.gettable("SELECT max(cast(bill_no as INT))   FROM [sales_travel_agency]")
        If Val(invoicenotxt.Text) > obj.dt.Rows(0).Item(0) Then
            Exit Sub
        End If
        ' With a string on one side, + here adds numerically, so "40" + 1 gives 41.
        invoicenotxt.Text = invoicenotxt.Text + 1
        billNo = invoicenotxt.Text
        data_fetch()

    End Sub

    ''' <summary>
    ''' Opens the search panel with an empty box and gives it focus for typing a bill number, which
    ''' edit_bill then checks.
    ''' </summary>
    Private Sub edit_Click(sender As Object, e As EventArgs) Handles edit.Click
        searchPanel.Visible = True
        Edittxt.Text = ""
        Edittxt.Focus()
    End Sub

    Private Sub Okbtnpanel_Click(sender As Object, e As EventArgs) Handles Okbtnpanel.Click
        edit_bill()
    End Sub

    Private Sub Edittxt_TextChanged(sender As Object, e As EventArgs) Handles Edittxt.TextChanged

    End Sub

    ''' <summary>
    ''' Enter (character 13) submits the number in the same way as the OK button.
    ''' </summary>
    Private Sub Edittxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Edittxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            edit_bill()
        End If

    End Sub
    ''' <summary>
    ''' Loads the bill typed in Edittxt. A number above the highest saved bill shows
    ''' invalid_number_labl and leaves the panel open. An empty box gives Val 0, passes the maximum
    ''' check, and reaches the message branch. A valid number is stored in billNo before data_fetch
    ''' runs, and the panel closes afterwards.
    ''' </summary>
    Private Sub edit_bill()
        obj.gettable("SELECT max(cast(bill_no as INT))  FROM [sales_travel_agency]")
        If Val(Edittxt.Text) > Val(obj.dt.Rows(0).Item(0).ToString()) Then
            invalid_number_labl.Visible = True
        Else

            If Edittxt.Text = "" Then

                MsgBox("Pls enter valid number", MsgBoxStyle.Information, "Error")
            Else
                billNo = Edittxt.Text
                data_fetch()
                invoicenotxt.Text = billNo
                searchPanel.Visible = False
                invalid_number_labl.Visible = False
            End If
        End If


    End Sub

    Private Sub GunaLinePanel4_Paint(sender As Object, e As PaintEventArgs) Handles GunaLinePanel4.Paint

    End Sub
    ''' <summary>
    ''' Loads one ticket row of the current bill into the form for the grid row just clicked.
    ''' Columns are read by position, in the order of the SELECT list; index 31 (user_id) is
    ''' selected but not shown.
    ''' </summary>
    Private Sub data_search()
        Try
            If DataGridView1.RowCount = 0 Then
                Exit Sub
            End If
            ' AND binds tighter than OR here. Rows match on (this bill and this ticket number) or
            ' on (this reference number with both ticket and reference non-empty). Cells 4 and 5
            ' are the grid's ticket and reference columns. item_delete uses this filter limited to
            ' the current bill.
            obj.gettable("
SELECT [Bill_no]       ,a.[date]       ,a.[hijri_date]       ,a.[time]       ,b.[ledger_name]        ,[agent_no]       ,[issuing_date]       ,[travel_from]       ,[travel_to]       ,[ticket_no]    
   ,[referance_no]       ,[flight_no]       ,[class]       ,[departure_date]       ,[departure_time]       ,[arrival_date]       ,[arrival_time]       ,[baggage]       ,c.[ledger_name]     
       ,passenger_name_EN        ,[airline_gross_amt]       ,[airline_tax_amt]       ,[airline_net_amt]       ,[from_bank_holder_code]       ,[from_bank_ref_no]       ,[service_charge_amt]  
	        ,[sale_gross_amt]       ,[sale_vat_amt]       ,[sale_net_amt]       ,[to_bank_holder_code]       ,[to_bank_ref_no]       ,[user_id]       ,[passport_no]       ,[national_id]    
			   ,[ticket_type]   FROM [sales_travel_agency] A     left outer  join account_ledger B on a.airlines_id=b.ID   left outer join account_ledger_view C on a.customer_id=c.id 
			      inner join passenger_master D on a.Passenger_id =d.passenger_id         
WHERE  Bill_no ='" & invoicenotxt.Text.Replace("'", "''") & "' and  ticket_no ='" & Convert.ToString(DataGridView1.CurrentRow.Cells(4).Value).Replace("'", "''") & "' or referance_no ='" & Convert.ToString(DataGridView1.CurrentRow.Cells(5).Value).Replace("'", "''") & "' and   ticket_no <>'' and referance_no <>'' ")

            ' Only the first matching row is used. Setting service_amt_txt and then gross_amt
            ' fires their TextChanged handlers, which recompute gross, VAT and net. The stored VAT
            ' and net are assigned after those assignments, so the saved figures are the ones left
            ' in the boxes.
            If obj.dt.Rows.Count > 0 Then
                invoicenotxt.Text = obj.dt.Rows(0).Item(0).ToString()
                salesdate.Value = obj.dt.Rows(0).Item(1).ToString()
                hijri_date_txt.Text = obj.dt.Rows(0).Item(2).ToString()

                TimePicker.Text = obj.dt.Rows(0).Item(3).ToString()

                Dim supplier As String = obj.dt.Rows(0).Item(4).ToString()

                Agent_no_txt.Text = obj.dt.Rows(0).Item(5).ToString()
                issuing_date_picker.Value = CDate(obj.dt.Rows(0).Item(6))
                travel_from_comb.Text = obj.dt.Rows(0).Item(7).ToString()
                travel_to_comb.Text = obj.dt.Rows(0).Item(8).ToString()
                ticket_no_txt.Text = obj.dt.Rows(0).Item(9).ToString()
                ref_no_txt.Text = obj.dt.Rows(0).Item(10).ToString()
                flight_no_txt.Text = obj.dt.Rows(0).Item(11).ToString()
                class_txt.Text = obj.dt.Rows(0).Item(12).ToString()
                departure_date.Text = obj.dt.Rows(0).Item(13).ToString()
                departure_time.Text = obj.dt.Rows(0).Item(14).ToString()
                arival_date.Text = obj.dt.Rows(0).Item(15).ToString()
                arival_time.Text = obj.dt.Rows(0).Item(16).ToString()
                baggage_txt.Text = obj.dt.Rows(0).Item(17).ToString()
                Dim customer As String = obj.dt.Rows(0).Item(18).ToString()
                Dim passenger As String = obj.dt.Rows(0).Item(19).ToString()

                airline_gross_amt.Text = Format(Val(obj.dt.Rows(0).Item(20).ToString()), "0.00")
                airlines_tax_amt.Text = Format(Val(obj.dt.Rows(0).Item(21).ToString()), "0.00")
                airlines_net_amt.Text = Format(Val(obj.dt.Rows(0).Item(22).ToString()), "0.00")

                ' Bank holder codes are kept in locals because the bank lookups below replace
                ' obj.dt, and the codes are needed for those queries.
                Dim from_bank_holder_code As String = obj.dt.Rows(0).Item(23).ToString()
                from_bank_ref_no_txt.Text = obj.dt.Rows(0).Item(24).ToString()


                service_amt_txt.Text = Format(Val(obj.dt.Rows(0).Item(25).ToString()), "0.00")
                gross_amt.Text = Format(Val(obj.dt.Rows(0).Item(26).ToString()), "0.00")
                vat_amt_txt.Text = Format(Val(obj.dt.Rows(0).Item(27).ToString()), "0.00")
                net_amt_txt.Text = Format(Val(obj.dt.Rows(0).Item(28).ToString()), "0.00")

                Dim to_bank_holder_code As String = obj.dt.Rows(0).Item(29).ToString()
                to_bank_ref_no_txt.Text = obj.dt.Rows(0).Item(30).ToString()

                Passport_no.Text = obj.dt.Rows(0).Item(32).ToString()
                national_id.Text = obj.dt.Rows(0).Item(33).ToString()

                ' Any ticket_type other than exactly "Domestic", including an empty one, selects
                ' the international option.
                If obj.dt.Rows(0).Item(34).ToString = "Domestic" Then
                    domestic_radio_btn.Checked = True
                Else
                    int_radio_btn.Checked = True
                End If

                ' Converts each stored bank code into its display name. If the code is not found,
                ' the display box is cleared.
                obj.gettable("SELECT display_name FROM [bank_account_master]  WHERE code='" & from_bank_holder_code.Replace("'", "''") & "'")
                If obj.dt.Rows.Count > 0 Then
                    from_display_name_comp.Text = obj.dt.Rows(0).Item(0).ToString()

                Else
                    from_display_name_comp.Text = ""
                End If
                obj.gettable("SELECT display_name FROM [bank_account_master]  WHERE code='" & to_bank_holder_code.Replace("'", "''") & "'")
                If obj.dt.Rows.Count > 0 Then
                    to_display_name_comp.Text = obj.dt.Rows(0).Item(0).ToString()

                Else
                    to_display_name_comp.Text = ""
                End If

                ' These three are assigned last. A combo text that matches a list item can select
                ' it, and the selection handlers run their own queries into obj.dt, which would
                ' replace the rows still being read above. The handlers also refill the related
                ' contact and VAT boxes.
                suppliercombo.Text = supplier
                customercombo.Text = customer
                Passenger_name_txt.Text = passenger

            End If

        Catch ex As Exception
            ' Catch any other type of Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub

    ''' <summary>
    ''' A click on the content of column 9 starts the delete for the current row; other columns are
    ''' handled only by CellClick.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.ColumnIndex = 9 Then

            item_delete()

        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation before anything is deleted. The delete is limited to the current bill
    ''' number, and the ticket and reference conditions are grouped in brackets inside that limit.
    ''' </summary>
    Private Sub item_delete()
        Dim question As String = "Do you want Remove this Ticket"

        If MsgBox(question, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Uses the filter of data_search, limited to the current bill number. The grid row is
            ' dropped only after the database delete runs.
            obj.execon("delete [sales_travel_agency] where Bill_no ='" & invoicenotxt.Text.Replace("'", "''") & "' and  (ticket_no ='" & Convert.ToString(DataGridView1.CurrentRow.Cells(4).Value).Replace("'", "''") & "' or referance_no ='" & Convert.ToString(DataGridView1.CurrentRow.Cells(5).Value).Replace("'", "''") & "' and   ticket_no <>'' and referance_no <>'') ")
            DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            ' The form is then cleared and data_fetch runs so that the screen reflects what
            ' remains of the bill in the database.
            clear_sub()

            data_fetch()
        End If
    End Sub


    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        data_search()
    End Sub

    ''' <summary>
    ''' Opens the shared ledger form inside the main MDI window with the creditors group preset in
    ''' the current language. The group combo is locked so that the new ledger can only be added
    ''' under that group.
    ''' </summary>
    Private Sub new_supplier_btn_Click(sender As Object, e As EventArgs) Handles new_supplier_btn.Click
        accountLedgerForm.MdiParent = MainFormShared
        accountLedgerForm.Show()
        If language = "AR" Then

            accountLedgerForm.parentGroupCombo.Text = "دائنين متنوعين"
        Else

            accountLedgerForm.parentGroupCombo.Text = "Sundry Creditors"
        End If
        accountLedgerForm.parentGroupCombo.Enabled = False

    End Sub

    ''' <summary>
    ''' Opens the same ledger form as new_supplier_btn, but with the debtors group preset and
    ''' locked, for adding a customer.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        accountLedgerForm.MdiParent = MainFormShared
        accountLedgerForm.Show()
        If language = "AR" Then

            accountLedgerForm.parentGroupCombo.Text = "المدينون المتنوعون"
        Else

            accountLedgerForm.parentGroupCombo.Text = "Sundry Debtors"
        End If
        accountLedgerForm.parentGroupCombo.Enabled = False
    End Sub

    ''' <summary>
    ''' The QR code is generated and stored before printing. print and reportshow read invoicenotxt,
    ''' so both run before clear.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        qrcodeGen()
        print()
        clear()
    End Sub
    ''' <summary>
    ''' Nothing happens unless printing or PDF saving is checked. The viewer's selection formula is
    ''' limited to the current bill number before reportshow assigns the report source.
    ''' </summary>
    Private Sub print()
        If Printcheck.Checked = True Or save_pdf_check.Checked = True Then
            report.CrystalReportViewer1.SelectionFormula = "{sales_travel_agency.Bill_no} = '" & invoicenotxt.Text & "'"
            reportshow()
        End If
    End Sub
    ''' <summary>
    ''' Loads the Arabic or English A4 invoice report from the reports folder next to the
    ''' executable. Logon details are applied before the document is handed to the viewer, and any
    ''' report already shown is closed first. The two check boxes cancel each other, so only one of
    ''' printing or PDF export runs.
    ''' </summary>
    Public Sub reportshow()
        Try
            Dim rdoc As New ReportDocument

            If language = "AR" Then
                rdoc.Load(Application.StartupPath & "\reports\Invoice_AR_A4_Travel_service.rpt")
            Else
                rdoc.Load(Application.StartupPath & "\reports\Invoice_EN_A4_Travel_service.rpt")
            End If
            ClassCrystalReport.ApplyReportLogon(rdoc)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            report.CrystalReportViewer1.ReportSource =
           rdoc
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            If Printcheck.Checked = True Then
                rdoc.PrintOptions.PrinterName = printer_name
                ' Prints one collated copy; page bounds of 0 and 0 ask Crystal Reports for all
                ' pages.
                rdoc.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)
            ElseIf save_pdf_check.Checked = True Then
                Dim CrExportOptions As ExportOptions
                Dim CrDiskFileDestinationOptions As New _
           DiskFileDestinationOptions()
                Dim CrFormatTypeOptions As New PdfRtfWordFormatOptions()
                ' The PDF is written to the invoice folder as Sales-<bill number>.pdf. For
                ' example, bill 41 gives Sales-41.pdf, and an existing file with that name is
                ' replaced by the export.
                CrDiskFileDestinationOptions.DiskFileName = Application.StartupPath & "\invoice\Sales-" & invoicenotxt.Text & ".pdf"
                CrExportOptions = rdoc.ExportOptions
                With CrExportOptions
                    .ExportDestinationType = ExportDestinationType.DiskFile
                    .ExportFormatType = ExportFormatType.PortableDocFormat
                    .DestinationOptions = CrDiskFileDestinationOptions
                    .FormatOptions = CrFormatTypeOptions
                End With
                rdoc.Export()
            End If
        Catch ex As Exception
            ' Catch any other type of Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub
    ''' <summary>
    ''' Builds the invoice QR code from the seller name, VAT number, timestamp, invoice total and
    ''' VAT total, encoded through TLVCls and Base64. The PNG image is then stored in inv_QR_code
    ''' for this invoice. Any failure is shown in a message box and nothing is rethrown.
    ''' </summary>
    Private Sub qrcodeGen()
        Try


            Dim company_name As String = company_name_str
            Dim vat_no As String = vat_no_str
            ' The date comes from salesdate and the time of day from TimePicker.
            Dim date_time As DateTime = salesdate.Value.Date.Add(TimePicker.Value.TimeOfDay)

            ' In this custom format T and Z are not format specifiers, so they are written as
            ' literal characters around the local date and time.
            Dim invoice_date As String = date_time.ToString("yyyy-MM-ddTHH:mm:ssZ")

            ' Formatting with 0.00 and parsing back rounds each total to two decimals; for
            ' example, 565.456 becomes 565.46. A blank total becomes 0.
            Dim total_income As Double = Convert.ToDouble(Format(Val(total_net_amt.Text), "0.00"))
            Dim total_vat As Double = Convert.ToDouble(Format(Val(total_vat_amt.Text), "0.00"))

            Dim tlv As New TLVCls(company_name, vat_no, invoice_date, total_income, total_vat)

            Dim cadena64base As String = tlv.ToBase64()

            Dim qr As New MessagingToolkit.QRCode.Codec.QRCodeEncoder
            qr.QRCodeEncodeMode = MessagingToolkit.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
            qr.QRCodeErrorCorrect = MessagingToolkit.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.L
            qr.QRCodeErrorCorrect = MessagingToolkit.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.Q

            qr.QRCodeVersion = 0
            pbQrCodeImg.Image = qr.Encode(cadena64base, System.Text.Encoding.UTF8)

            obj.cmd.Parameters.Clear()
            ' The image is copied into a new Bitmap and saved as PNG bytes. Those bytes replace
            ' the value first given to @image.
            Using img As Image = New Bitmap(pbQrCodeImg.Image)
                Using ms As New IO.MemoryStream
                    img.Save(ms, Imaging.ImageFormat.Png)

                    obj.cmd.Parameters.AddWithValue("@image", SqlDbType.VarBinary).Value = ms.ToArray()
                End Using
            End Using
            Dim SL_no_str As String = login.motherboard_SL_str
            obj.cmd.Parameters.AddWithValue("@SL_no", SL_no_str)
            obj.cmd.Parameters.AddWithValue("@inv_no", invoicenotxt.Text)
            ' All three statements use the parameters added above, so nothing may clear
            ' obj.cmd.Parameters between them. After both deletes and the insert, this serial
            ' value and this invoice number each have exactly one row, the new one.
            obj.execon("delete inv_QR_code WHERE Serial_no=@SL_no")
            obj.execon("delete inv_QR_code WHERE [voucher_no]=@inv_no")

            obj.execon("insert into [inv_QR_code]([voucher_no],[QR_code],[serial_no]) values (@inv_no,@image,@SL_no)")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Information) 'Display an error message in a message box in case something went wrong.
        End Try
    End Sub

    ''' <summary>
    ''' Airline net is airline gross plus airline tax, and gross is that net plus the service
    ''' amount; setting gross_amt then fires the VAT and net calculation. Example: airline gross 500
    ''' and tax 50 give airline net 550, and with service 100 gross becomes 650. Plain numbers are
    ''' written back without two-decimal formatting.
    ''' </summary>
    Private Sub airline_gross_amt_KeyUp(sender As Object, e As KeyEventArgs) Handles airline_gross_amt.KeyUp
        airlines_net_amt.Text = Val(airline_gross_amt.Text) + Val(airlines_tax_amt.Text)
        gross_amt.Text = Val(airlines_net_amt.Text) + Val(service_amt_txt.Text)
    End Sub

    Private Sub airlines_tax_amt_TextChanged(sender As Object, e As EventArgs) Handles airlines_tax_amt.TextChanged

    End Sub

    ''' <summary>
    ''' Same chain as for airline gross, so editing either airline field updates every total below
    ''' it.
    ''' </summary>
    Private Sub airlines_tax_amt_KeyUp(sender As Object, e As KeyEventArgs) Handles airlines_tax_amt.KeyUp
        airlines_net_amt.Text = Val(airline_gross_amt.Text) + Val(airlines_tax_amt.Text)
        gross_amt.Text = Val(airlines_net_amt.Text) + Val(service_amt_txt.Text)
    End Sub

    Private Sub airlines_tax_amt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles airlines_tax_amt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "."c AndAlso DirectCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A change in the service amount, whether typed or set in code, rebuilds gross. The gross_amt
    ''' handler then recomputes VAT from the new service amount.
    ''' </summary>
    Private Sub service_amt_txt_TextChanged(sender As Object, e As EventArgs) Handles service_amt_txt.TextChanged
        gross_amt.Text = Val(airlines_net_amt.Text) + Val(service_amt_txt.Text)
    End Sub

    Private Sub service_amt_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles service_amt_txt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "."c AndAlso DirectCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    Private Sub service_amt_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles service_amt_txt.KeyUp


    End Sub

    Private Sub Passenger_name_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Passenger_name_txt.SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Fills the passenger's local mobile, home mobile, WhatsApp number and email from
    ''' passenger_master, matching on the Arabic or English name. If no passenger matches, all four
    ''' boxes are cleared.
    ''' </summary>
    Private Sub Passenger_name_txt_SelectedValueChanged(sender As Object, e As EventArgs) Handles Passenger_name_txt.SelectedValueChanged
        Try

            obj.cmd.Parameters.Clear()

            If language = "AR" Then
                obj.gettable("SELECT      [local_mobile]   ,[home_mobile] ,[whatsapp_no]  ,[email_id]  FROM [passenger_master] where [passenger_name_AR] =   N'" + Passenger_name_txt.Text.Replace("'", "''") + "'")
            Else
                obj.gettable("SELECT       [local_mobile]   ,[home_mobile] ,[whatsapp_no]  ,[email_id] FROM [passenger_master] where [passenger_name_EN] =   N'" + Passenger_name_txt.Text.Replace("'", "''") + "'")
            End If

            If obj.dt.Rows.Count > 0 Then
                Local_mobile_no.Text = obj.dt.Rows(0).Item(0).ToString()
                Home_mobile_no_txt.Text = obj.dt.Rows(0).Item(1).ToString()
                whatsapp_no.Text = obj.dt.Rows(0).Item(2).ToString()
                passenger_email_id.Text = obj.dt.Rows(0).Item(3).ToString()
            Else
                Local_mobile_no.Text = ""
                Home_mobile_no_txt.Text = ""
                whatsapp_no.Text = ""
                passenger_email_id.Text = ""
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Printing and PDF saving cancel each other, and both can be left unchecked, in which case
    ''' print does nothing.
    ''' </summary>
    Private Sub Printcheck_CheckedChanged(sender As Object, e As EventArgs) Handles Printcheck.CheckedChanged
        If Printcheck.Checked Then
            save_pdf_check.Checked = False
        End If
    End Sub

    Private Sub save_pdf_check_CheckedChanged(sender As Object, e As EventArgs) Handles save_pdf_check.CheckedChanged
        If save_pdf_check.Checked Then
            Printcheck.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus through the passenger fields in a fixed order: name, local mobile, home
    ''' mobile, WhatsApp. A separate chain runs from email to passport, national ID, travel from and
    ''' then travel to.
    ''' </summary>
    Private Sub Passenger_name_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles Passenger_name_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = Local_mobile_no
        End If
    End Sub

    Private Sub Local_mobile_no_TextChanged(sender As Object, e As EventArgs) Handles Local_mobile_no.TextChanged

    End Sub

    Private Sub Local_mobile_no_KeyDown(sender As Object, e As KeyEventArgs) Handles Local_mobile_no.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = Home_mobile_no_txt
        End If
    End Sub

    Private Sub Home_mobile_no_txt_TextChanged(sender As Object, e As EventArgs) Handles Home_mobile_no_txt.TextChanged

    End Sub

    Private Sub Home_mobile_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles Home_mobile_no_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = whatsapp_no
        End If
    End Sub

    Private Sub passenger_email_id_TextChanged(sender As Object, e As EventArgs) Handles passenger_email_id.TextChanged

    End Sub

    Private Sub passenger_email_id_KeyDown(sender As Object, e As KeyEventArgs) Handles passenger_email_id.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = Passport_no
        End If
    End Sub

    Private Sub Passport_no_TextChanged(sender As Object, e As EventArgs) Handles Passport_no.TextChanged

    End Sub

    Private Sub Passport_no_KeyDown(sender As Object, e As KeyEventArgs) Handles Passport_no.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = national_id
        End If
    End Sub

    Private Sub national_id_TextChanged(sender As Object, e As EventArgs) Handles national_id.TextChanged

    End Sub

    Private Sub national_id_KeyDown(sender As Object, e As KeyEventArgs) Handles national_id.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = travel_from_comb
        End If
    End Sub

    Private Sub travel_from_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles travel_from_comb.SelectedIndexChanged

    End Sub

    Private Sub travel_from_comb_KeyDown(sender As Object, e As KeyEventArgs) Handles travel_from_comb.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = travel_to_comb
        End If
    End Sub

    Private Sub travel_to_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles travel_to_comb.SelectedIndexChanged

    End Sub



End Class
