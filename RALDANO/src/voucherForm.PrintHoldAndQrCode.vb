' Builds the invoice header row for the invoice-code tables, generates the QR code and barcode
' images, and prints or saves the current voucher. It also holds an invoice for later recall and
' handles several search and navigation controls. print sends output one of two ways: the A4 path
' goes through a Crystal Reports selection formula and ClassPrintA4Invoice, and the receipt path
' goes through the Ksa_Sample_1 PrintDocument, whose PrintPage handler passes the drawing to
' ClassPrintReceipt. Both paths read shared form fields such as VoucherNo, which must be set
' before printing starts. hold1 numbers a held invoice, hold stores it, and hold reports failure
' through lastHoldFailed, which hold1 reads to decide whether to clear the screen.
Imports System.Data.SqlClient
Imports Npgsql
Imports System.Drawing.Drawing2D
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Partial Public Class voucherForm
    Inherits Form

    ''' <summary>
    ''' Runs only when the selected database server is the default one; otherwise it does nothing.
    ''' The invoice type depends on Parent_Voucher and on whether tax_id is filled. For example, a
    ''' "Credit Note" with a non-empty tax_id gives "Standard Credit Note" and "0100000". Any other
    ''' Parent_Voucher leaves both values empty, and they are still inserted.
    ''' </summary>
    Private Sub saveTopihTable()
        If Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server Then

        Else
            Dim invoiceTypeId As String = ""
            Dim invoiceType As String = ""

            If Parent_Voucher = "Sales Invoice" Then
                If tax_id <> "" Then
                    invoiceTypeId = "0100000"
                    invoiceType = "Standard Invoice"
                Else
                    invoiceTypeId = "0200000"
                    invoiceType = "Simplified Invoice"
                End If
            ElseIf Parent_Voucher = "Credit Note" Then
                If tax_id <> "" Then
                    invoiceTypeId = "0100000"
                    invoiceType = "Standard Credit Note"
                Else
                    invoiceTypeId = "0200000"
                    invoiceType = "Simplified Credit Note"
                End If
            ElseIf Parent_Voucher = "Debit Note" Then
                If tax_id <> "" Then
                    invoiceTypeId = "0100000"
                    invoiceType = "Standard Debit Note"
                Else
                    invoiceTypeId = "0200000"
                    invoiceType = "Simplified Debit Note"
                End If
            End If

            ' Only four parameters are added here, yet the insert also uses @company, @branch,
            ' @client, @net_amt and others, so obj.cmd must already hold those parameters when
            ' this runs.
            With obj

                .cmd.Parameters.AddWithValue("@invoiceType", invoiceType)
                .cmd.Parameters.AddWithValue("@invoiceTypeid", invoiceTypeId)

                .cmd.Parameters.AddWithValue("@invoicezatcacode", invzatcacode)
                .cmd.Parameters.AddWithValue("@zatcastatus", "Pending")
                ' Deleting any row with the same voucher number, code and company/branch before
                ' inserting means saving the same invoice again leaves a single row; the status
                ' column starts as "Pending". Single quotes in the voucher number are doubled for
                ' the literal.
                .gettable("SELECT voucher_no FROM [pihTable] WHERE voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and invoicezatcacode ='" & invzatcacode & "' and  " & GetCompanyBranchFilter("") & " ")
                If .dt.Rows.Count > 0 Then

                    .execon("delete [pihTable] WHERE voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and invoicezatcacode ='" & invzatcacode & "' and  " & GetCompanyBranchFilter("") & " ")
                End If

                Dim res As String = .execon("
            INSERT INTO [pihTable]
                ([company],
                 [branch],
                 [invoiceType],
                 [invoiceTypeid],
                 [invoicezatcacode],
                 [voucher_no],
                 [client],
                 [walkin_client],
               
                 [username],
                 [editeddate],
                 [date],
                 [time],
                  [inv_type],
                  [sub_total],
                  [discount],
                  [tax_amt],
                  [net_amt],
                  [status]

)
            VALUES
                (@company,
                 @branch,
                 @invoiceType,
                 @invoiceTypeid,
                 @invoicezatcacode,
                 @voucher_no,
                 @client,
                 @walk_in_client,
         
                 @username,
                 @entryDate,
                 @date  ,
                  @time,
                @invoice_type, 
                @sub_total  ,
                @discount  ,
              @vat_cgst_amount ,
                @net_amt ,
                @zatcastatus)")
                ' execon reports failure as non-numeric text, so that text is raised as an
                ' exception; there is no Try here, so the caller receives it.
                If Not IsNumeric(res) Then Throw New Exception(res)
            End With
        End If

    End Sub

    Private Sub qrcodeGen()
        ' Val parses the leading number of voucherId; a text such as "abc" gives 0, and "12abc"
        ' gives 12. Values that are not positive become 0.
        Dim series As Double = If(Val(voucherId) > 0, Val(voucherId), 0)

        ' The two picture boxes receive the generated images; the other arguments are the current
        ' on-screen texts, passed exactly as displayed.
        ClassQrCodeGenerate.GenerateAndSaveQRCodeAndBarcode(
            pbQrCodeImg,
            Barcode_pic,
            company_name_str,
            vat_no_str,
            entrydate.Text,
            entryTime.Text,
            Netamttxt.Text,
            vattext.Text,
            invoicenotxt.Text,
            InvoiceQRTableName,
            series
        )


    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Dim obj_postgres As New Class_postgresqlConnection
    Dim isCalculatingTxt As Boolean = False
    Dim isLoadingData As Boolean = False
    Dim taxable_total_val As Decimal = 0.0D
    Dim nontaxable_total_val As Decimal = 0.0D
    Dim totalCashPaid As Decimal = 0.0D
    ''' <summary>
    ''' KeyPress filter that lets through only digits and control keys such as Backspace; setting
    ''' Handled discards every other character.
    ''' </summary>
    Private Sub DigitCtrl(sender As Object, e As KeyPressEventArgs)
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar)
    End Sub
    ''' <summary>
    ''' Same filter as DigitCtrl but also accepts the decimal point.
    ''' </summary>
    Private Sub NumberCrtl(sender As Object, e As KeyPressEventArgs)
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not (e.KeyChar = "."c)
    End Sub
    ''' <summary>
    ''' The integer 0 is converted to the string "0"; this value filters held-invoice numbering in
    ''' hold1 and seeds the QR series.
    ''' </summary>
    Public voucherId As String = 0
    Public additionalsummarypanel As String = "yes"
    Public userPermission As String = ""
    Public editing_Number As Integer = 0

    Private isStockRejected As Boolean = False
    Friend focusGridOnNextActivate As Boolean = False

    ''' <summary>
    ''' On an A4 printer, any of the four output checkboxes sends the voucher to the Crystal report.
    ''' On any other printer, A4_check still forces the report. Otherwise the receipt is used, where
    ''' Printcheck takes precedence over save_pdf_check.
    ''' </summary>
    Private Sub print()
        Try


            If printer_type_str = "A4" Then

                If Printcheck.Checked = True Or save_pdf_check.Checked = True Or printDisplaycheck.Checked = True Or A4_check.Checked = True Then
                    ' Limits the report to this voucher number and voucher name; ReportShow then
                    ' decides whether it is printed, saved or displayed.
                    report.CrystalReportViewer1.SelectionFormula = "{voucher_invoice_view.voucher_no}='" & invoicenotxt.Text & "' and {voucher_invoice_view.voucherName}='" & Parent_Voucher & "' "
                    ReportShow()
                End If
            ElseIf A4_check.Checked Then
                report.CrystalReportViewer1.SelectionFormula = "{voucher_invoice_view.voucher_no}='" & invoicenotxt.Text & "' and {voucher_invoice_view.voucherName}='" & Parent_Voucher & "' "
                ReportShow()
            Else

                If Printcheck.Checked Then
                    ' VoucherNo is read later by Ksa_Sample_1_PrintPage, so it must be set before
                    ' ksa_Print_sample_1 starts printing.
                    VoucherNo = invoicenotxt.Text

                    qty_total = item_count.Text
                    total_items_count = total_item.Text
                    ksa_Print_sample_1()

                ElseIf save_pdf_check.Checked Then
                    SaveInvoiceAsPDF()
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub ksa_Print_sample_1()
        ' With no receipt printer name configured, nothing is printed and no message is shown.
        If Len(reciept_ptr_str) > 0 Then
            Ksa_Sample_1.PrinterSettings.PrinterName = reciept_ptr_str
            ' A PDF saved earlier set the document to print to its file, so that is undone here
            ' and the receipt goes to the printer.
            Ksa_Sample_1.PrinterSettings.PrintToFile = False
            Ksa_Sample_1.Print()
        End If
    End Sub
    ' Set by hold when the held invoice could not be stored, so hold1 keeps it on the screen.
    Private lastHoldFailed As Boolean = False
    ''' <summary>
    ''' After the user confirms, the next held number is the highest numeric voucher_no for this
    ''' company/branch and voucher type plus one. For example, a maximum of 41 gives "42", and an
    ''' empty table or a NULL maximum gives "1". The screen is cleared only if hold stored the
    ''' invoice.
    ''' </summary>
    Public Sub hold1()
        Try
            If DataGridView1.Rows.Count > 0 Then
                Dim dialogvalue As String
                If language = "AR" Then
                    dialogvalue = "هل تريد عقد هذه الفاتورة"
                Else

                    dialogvalue = "Do you want Hold"
                End If

                If MsgBox(dialogvalue, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' The cast to INT means the query depends on every stored held voucher_no for
                    ' this filter being numeric.
                    obj.gettable("SELECT max(cast([voucher_no] as INT)) FROM holded_invoice where  " & GetCompanyBranchFilter("") & " and [voucher_type_id]  ='" & voucherId & "'")
                    If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                        invoicenotxt.Text = (CInt(obj.dt.Rows(0)(0)) + 1).ToString
                    Else
                        invoicenotxt.Text = "1"
                    End If

                    hold()
                    If Not lastHoldFailed Then clear()

                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

    ''' <summary>
    ''' insertParameters fills obj.cmd with the values bound by this insert, so it must run first.
    ''' Save_Transaction runs only after the insert succeeds. Any exception, including a failed
    ''' insert, sets lastHoldFailed for hold1.
    ''' </summary>
    Public Sub hold()
        lastHoldFailed = False
        Try

            insertParameters()
            Dim res As String = obj.execon("insert into [holded_invoice] (
                [company]   ,[branch]   ,[voucher_no]   ,[invoice_type]   ,[client]   ,[walk_in_client]   ,[date]   ,[time]   ,
                [taxable_amt]   ,[nontaxable_amt]   ,[sub_total]   ,[discount]   ,[taxable_disc_amt]   ,[gross_amt] ,[vat_cgst_amount],[sgst_amount] ,[igst_amount],[cess_amount],
                [net_amt]   ,[Return_amt]   ,[freight_amt]   ,[discountFromNet]   ,[rounding_off]   ,[Net_payable]   ,[Paid_amt]  
                ,[Bal_amt]   ,[advance_amt]   ,[client_balanace]   ,
                [originalInvoice_no]   ,[return_trx_no]   ,[quotation_no]   ,[contract_no]   ,[order_no]   ,[refer_no]   ,[dueOrderdate]   ,
                [amount_in_words]   ,[service_ticket_no]   ,[service_item_no]   ,[aditional_terms]   ,[Hijri_date]   ,[financial_year]   ,
                [username]   ,[entryDate]   ,[editDate] ,[voucher_type_id] ,[paymentTerms] ,[narration]


                ) values (
                @company  ,@branch  ,@voucher_no  ,@invoice_type  ,@client  ,@walk_in_client  ,@date  ,@time  ,@taxable_amt  ,@nontaxable_amt  ,
                @sub_total  ,@discount  ,@taxable_disc_amt  ,@gross_amt  ,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount  ,@net_amt  ,@Return_amt  ,@freight_amt  ,@discountFromNet  ,
                @rounding_off  ,@Net_payable  ,@Paid_amt  ,@Bal_amt  ,@advance_amt  ,
                @client_balanace  ,@originalInvoice_no  ,@return_trx_no  ,@quotation_no  ,@contract_no  ,@order_no  ,@refer_no  ,@dueOrderdate  ,
                @amount_in_words  ,@service_ticket_no  ,@service_item_no  ,@aditional_terms  ,@Hijri_date  ,@financial_year  ,@username  ,
                @entryDate  ,@editDate,@voucher_type_id ,@paymentTerms ,@narration )")
            ' execon returns the error text instead of throwing.
            If Not IsNumeric(res) Then Throw New Exception(res)
            Save_Transaction("holdBtn")
        Catch ex As Exception
            lastHoldFailed = True
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Print takes precedence over Pdf, and Pdf over Display; with none of them checked, the mode
    ''' stays empty. The form and its current values are handed to ClassPrintA4Invoice, which does
    ''' the output.
    ''' </summary>
    Public Sub ReportShow()
        Dim printMode As String = ""

        If Printcheck.Checked Then
            printMode = "Print"
        ElseIf save_pdf_check.Checked Then
            printMode = "Pdf"
        ElseIf printDisplaycheck.Checked Then
            printMode = "Display"
        End If

        Dim printerA4 As New ClassPrintA4Invoice()
        printerA4.printer_type_str = printer_type_str
        printerA4.PrintMode = printMode
        printerA4.clientIdTxt = ledgerId
        printerA4.OwnerForm = Me
        printerA4.VoucherNo = VoucherNo
        printerA4.Parent_Voucher = Parent_Voucher
        printerA4.A4_InvoicePrint()


    End Sub

    ''' <summary>
    ''' The file goes into an "invoice" folder under the startup path and is named after the voucher
    ''' type and number, for example "Sales Invoice-105.pdf". PrintToFile stays True after this,
    ''' which is why ksa_Print_sample_1 resets it.
    ''' </summary>
    Private Sub SaveInvoiceAsPDF()

        ' Define the file path for the PDF
        Dim pdfFilePath As String = Application.StartupPath + "\invoice\" + Parent_Voucher + "-" + VoucherNo + ".pdf"

        ' Set the printer to the Microsoft Print to PDF printer
        Ksa_Sample_1.PrinterSettings.PrinterName = "Microsoft Print to PDF"

        ' Set the printer to print to file
        Ksa_Sample_1.PrinterSettings.PrintToFile = True

        ' Set the file path for the PDF output
        Ksa_Sample_1.PrinterSettings.PrintFileName = pdfFilePath

        ' Print the document
        Ksa_Sample_1.Print()

    End Sub

    ''' <summary>
    ''' Raised by every Ksa_Sample_1.Print call, whether the output goes to the receipt printer or
    ''' to the PDF. A new ClassPrintReceipt is built for each page event and given the voucher and
    ''' vehicle controls, and PrintInvoice draws onto e. Errors are shown and not rethrown, so the
    ''' print job continues.
    ''' </summary>
    Private Sub Ksa_Sample_1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles Ksa_Sample_1.PrintPage
        Try
            ' Create an instance of the printing class
            Dim printReceipt As New ClassPrintReceipt()
            ' Assign values to the necessary properties of the class
            printReceipt.VoucherNo = VoucherNo  ' Set the VoucherNo property
            printReceipt.Parent_Voucher = Parent_Voucher  ' Set the Parent_Voucher property
            printReceipt.VehicleNumber_txt = VehicleNumber_txt  ' Set the VehicleNumber_txt property
            printReceipt.odometer_reading_txt = odometer_reading_txt  ' Set the odometer_reading_txt property
            printReceipt.next_change_km_txt = next_change_km_txt  ' Set the next_change_km_txt property
            printReceipt.next_change_date_TimePicker = next_change_date_TimePicker  ' Set the next_change_date_TimePicker property
            ' Call the PrintInvoice method of the class, passing the event arguments (e)
            printReceipt.PrintInvoice(e)
        Catch ex As Exception
            ' Handle any exceptions and show an error message
            MsgBox("Error in Ksa_Sample_1_PrintPage: " & ex.Message, MsgBoxStyle.OkOnly, "Print Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Restores the language setting, closes the notification form, and shows the main panels of
    ''' both parent forms again.
    ''' </summary>
    Private Sub voucherForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        lang_selection()
        notification.Close()
        ParentForm1_POS.mainBtn_panel.Visible = True
        ParentForm2.MainPanel.Visible = True
    End Sub

    Private Sub holdbtn_Click(sender As Object, e As EventArgs) Handles holdbtn.Click
        Try
            ' The item count is compared as text, so only the exact string "0" blocks holding.
            If item_count.Text = "0" Then
                ShowValidationMessage("There is no Items", "لا يوجد أي عناصر")
            Else
                ' newnumber and grid_focus run even when the user cancels the hold or the hold
                ' fails.
                hold1()
                newnumber()
                grid_focus()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the held-invoice list as a child of the main MDI form and tells it which form it
    ''' serves through formName.
    ''' </summary>
    Private Sub recallbtn_Click(sender As Object, e As EventArgs) Handles recallbtn.Click
        Try
            holded_sales_invoice.formName = "NormalInvoice"
            holded_sales_invoice.MdiParent = MainFormShared
            holded_sales_invoice.Show()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Closing the search panel discards the loaded voucher: a new number is taken and the form is
    ''' cleared.
    ''' </summary>
    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        Try
            VoucherSerachPanel.Visible = False
            newnumber()
            clear()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub Edittxt_TextChanged(sender As Object, e As EventArgs) Handles Edittxt.TextChanged

    End Sub

    ''' <summary>
    ''' Pressing Enter in the edit box runs the invoice search.
    ''' </summary>
    Private Sub Edittxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Edittxt.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            search_inv()
        End If
    End Sub

    ''' <summary>
    ''' After the panel closes, the grid gets focus and a simulated Down key moves its current row.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Panel4.Visible = False
        DataGridView1.Focus()
        SendKeys.Send("{down}")
    End Sub

    ''' <summary>
    ''' Clears the shared search id, then passes the voucher type and the current client to the
    ''' search forms before showing search as an MDI child.
    ''' </summary>
    Private Sub Search_btn_Click(sender As Object, e As EventArgs) Handles Search_btn.Click
        Class_sharedData.serach_id_str = ""
        Transaction_history.Parent_Voucher = Parent_Voucher
        search.client_combobox = client_combobox.Text
        search.clientIdTxt = clientIdTxt.Text


        search.MdiParent = MainFormShared
        search.Show()
    End Sub

    Private Sub sales_return_no_TextChanged(sender As Object, e As EventArgs)

        ' Clearing the original invoice number resets the return amount, so a stale amount is not
        ' kept.
        If origin_invoice_no.Text = "" Then
            return_amt.Text = "0.00"
        End If

    End Sub

    Private Sub sales_return_no_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Asc(e.KeyChar) = Keys.Enter Then
            ' The default server reads from [Sales_Return] by trx_no. The other server reads from
            ' public.sales_return by voucher_no. Both use the same company/branch filter.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("select net_amt FROM [Sales_Return] WHERE trx_no='" & origin_invoice_no.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")


            Else
                obj.gettable("select net_amt FROM public.sales_return WHERE voucher_no='" & origin_invoice_no.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
            End If
            ' Takes net_amt from the first matching row; when no row matches, the return amount
            ' resets to "0.00".
            If obj.dt.Rows.Count > 0 Then
                return_amt.Text = obj.dt.Rows(0)(0).ToString
            Else
                return_amt.Text = "0.00"
            End If

        End If
    End Sub

    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick

    End Sub

End Class
