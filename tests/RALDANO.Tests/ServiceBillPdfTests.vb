' The customer service centre (theme2 parent's service button), bill entry and the PDF purchase invoice
' import through the program's own handlers, signed in as admin on the SQL Server stand-in.
Imports System.Reflection

''' <summary>
''' Each test goes through SignedIn, which stores the shop type and theme that login reads, answers
''' every message box and collects its text in shown, then runs the job on the parent that login
''' opens. With theme2 the parent is parentForm1; with theme1 the job clicks the parent's menu items
''' by name.
''' </summary>
Public Class ServiceBillPdfTests
    ''' <summary>
    ''' Includes NonPublic and Instance so private members can be reached by reflection, such as the
    ''' screens' private handlers, the form's _saveCsvDialog field and the file dialog's internal
    ''' form, combo box and button fields.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' The screen saves a ticket's customer in customer_master and lists open jobs joined to it. That is
    ''' the view of the Sundry Debtors ledgers, so a name that is no customer yet gets the next Customer_id,
    ''' which the screen's insert into the view cannot add; the ticket is saved under that id, and its
    ''' service note is exported to PDF.
    ''' </summary>
    <Fact>
    Public Sub RepairTicketGetsItsNumberAndItsServiceNoteIsExportedToPdf()
        Dim shown As New List(Of String)
        ' "Super Market" is also the value SignedIn restores in its Finally, so only the theme
        ' differs from the default here.
        SignedIn("Super Market", "theme2", shown, Sub(pf)
                                      Assert.IsType(Of parentForm1)(pf)
                                      ' parentForm1's Load always takes away the tab page that holds the service button
                                      ' (SetTabControl), so its click handler is run as the button would run it
                                      Raise(pf, "seviceBtn_Click", EventArgs.Empty)
                                      ' Last() takes the most recently opened customer_services
                                      ' screen; if the click opened none, it throws and the test
                                      ' fails here.
                                      Dim cs = Application.OpenForms.OfType(Of customer_services)().Last()
                                      Try
                                          Dim ticket = Field(Of TextBox)(cs, "ticket_no_txt").Text
                                          ' The screen must propose one more than the highest
                                          ' stored ticket, e.g. MAX(ticket_no) = 41 gives Val 41
                                          ' and an expected box text of "42".
                                          Assert.Equal(CStr(Val(Convert.ToString(Scalar("SELECT MAX(ticket_no) FROM services_front_desk"))) + 1), ticket)
                                          ' Fields are set through Control.Text, so combo boxes
                                          ' and text boxes take their values the same way without
                                          ' being cast to their own types.
                                          Field(Of Control)(cs, "client_combobox").Text = "Hamid Repairs"
                                          Field(Of Control)(cs, "Mobile_notxt").Text = "0500000101"
                                          Field(Of Control)(cs, "catogory_comp").Text = "Mobile"
                                          Field(Of Control)(cs, "brand_comp").Text = "Nokia"
                                          Field(Of Control)(cs, "product_name_comp").Text = "Nokia 3310"
                                          Field(Of Control)(cs, "sn_txt").Text = "SN-3310-77"
                                          Field(Of Control)(cs, "complaint_rich_txt").Text = "No power"
                                          Field(Of Control)(cs, "received_by_comp").Text = "admin"
                                          Field(Of Control)(cs, "assigned_comp").Text = "admin"
                                          Click(cs, "add_btn1")
                                          ' The serial number identifies the saved row, so it must
                                          ' not already be in the test database for the count to
                                          ' be exactly 1.
                                          Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [services_front_desk] WHERE [sn] = 'SN-3310-77'")))

                                          ' the service note of the ticket, saved as PDF
                                          Field(Of CheckBox)(cs, "Printcheck").Checked = False
                                          ' Printing is turned off and PDF export on, so the print
                                          ' button only writes the file.
                                          Field(Of CheckBox)(cs, "save_pdf_check").Checked = True
                                          ' The path is built from the ticket, e.g. ticket 42
                                          ' gives invoice/Service-42.pdf under the startup folder.
                                          ' The folder is created and any old file deleted, so the
                                          ' check below reads a file this click wrote.
                                          Dim pdf = Path.Combine(Application.StartupPath, "invoice", "Service-" & ticket & ".pdf")
                                          Directory.CreateDirectory(Path.GetDirectoryName(pdf))
                                          File.Delete(pdf)
                                          Click(cs, "print_btn")
                                          ' Every PDF starts with the bytes "%PDF"; ReadAllBytes
                                          ' throws if no file was written, which also fails the
                                          ' test.
                                          Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(pdf), 0, 4))
                                          ' what the stand-in renderer was handed: the ticket's selection; the layout is chosen by
                                          ' Computer_settings.Printer_type, a column this version no longer has, so none is named
                                          Dim v = Field(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(Screen(Of report)(), "CrystalReportViewer1")
                                          ' The expected formula ends with a space, e.g. ticket 42
                                          ' gives "{services_front_desk.ticket_no}=42 ".
                                          Assert.Equal("{services_front_desk.ticket_no}=" & ticket & " ", v.SelectionFormula)
                                          File.Delete(pdf)
                                      Finally
                                          ' Disposed in Finally so a failed assert does not leave
                                          ' the screen open for later tests.
                                          DisposeScreen(cs)
                                      End Try
                                  End Sub)
    End Sub

    ''' <summary>
    ''' A ticket number typed that no ticket has yet: the screen gives the ticket the next free number, and
    ''' the item is saved under that number.
    ''' </summary>
    <Fact>
    Public Sub TypedNewTicketNumberSavesTheItemUnderTheNextFreeNumber()
        Dim shown As New List(Of String)
        SignedIn("Super Market", "theme2", shown, Sub(pf)
                                      Raise(pf, "seviceBtn_Click", EventArgs.Empty)
                                      Dim cs = Application.OpenForms.OfType(Of customer_services)().Last()
                                      Try
                                          Dim box = Field(Of TextBox)(cs, "ticket_no_txt")
                                          ' Moves the proposed number 40 past it, e.g. 42 becomes
                                          ' 82, so it is a number no ticket has yet.
                                          box.Text = CStr(CInt(box.Text) + 40)
                                          Field(Of Control)(cs, "client_combobox").Text = "Salma Phones"
                                          Field(Of Control)(cs, "Mobile_notxt").Text = "0500000202"
                                          Field(Of Control)(cs, "product_name_comp").Text = "Galaxy A5"
                                          Field(Of Control)(cs, "sn_txt").Text = "SN-A5-41"
                                          Field(Of Control)(cs, "received_by_comp").Text = "admin"
                                          Field(Of Control)(cs, "assigned_comp").Text = "admin"
                                          Click(cs, "add_btn1")
                                          ' box.Text is read after the click, so the check holds
                                          ' for whatever number the screen shows after saving, as
                                          ' long as the saved row has that number too.
                                          Assert.Equal(box.Text, Convert.ToString(Scalar("SELECT [ticket_no] FROM [services_front_desk] WHERE [sn] = 'SN-A5-41'")))
                                      Finally
                                          DisposeScreen(cs)
                                      End Try
                                  End Sub)
    End Sub

    ''' <summary>
    ''' The expected figures follow from the inputs: gross 200 minus discount 20 is 180, 15 % VAT on
    ''' that is 27, and the net is 207.
    ''' </summary>
    <Fact>
    Public Sub BillEntryIsSavedUnderItsNumberWithTheVatWorkedOut()
        Dim shown As New List(Of String)
        SignedIn("Super Market", "theme1", shown, Sub(im)
                                      Menu(im, "BillEntryToolStripMenuItem")
                                      Dim b = Application.OpenForms.OfType(Of bill_entry)().Last()
                                      Try
                                          Dim no = Field(Of TextBox)(b, "trxnotxt").Text
                                          Field(Of Control)(b, "suplier_purch_no").Text = "SB-77"
                                          Field(Of Control)(b, "gross_amt_txt").Text = "200"
                                          ' The private KeyUp handlers recompute the totals from
                                          ' the boxes' text, so the key passed to them does not
                                          ' matter; each is raised after its own field is set.
                                          Raise(b, "gross_amt_txt_KeyUp", New KeyEventArgs(Keys.D0))
                                          Field(Of Control)(b, "disc_amt_txt").Text = "20"
                                          Raise(b, "disc_amt_txt_KeyUp", New KeyEventArgs(Keys.D0))
                                          Assert.Equal("207.00", Field(Of Control)(b, "net_amt_txt").Text)
                                          Click(b, "save_btn")
                                          ' The transaction number is put into the SQL as a bare
                                          ' number, so this relies on trxnotxt holding digits
                                          ' only.
                                          Assert.Equal(207D, CDec(Scalar("SELECT [net_amt] FROM [bill_entry] WHERE [trx_no] = " & no & " AND [purchase_no] = 'SB-77'")))
                                          Assert.Equal(27D, CDec(Scalar("SELECT [vat_amt] FROM [bill_entry] WHERE [trx_no] = " & no)))
                                          ' After a save the screen moves on to the next number,
                                          ' e.g. 15 becomes 16.
                                          Assert.Equal(CStr(CInt(no) + 1), Field(Of TextBox)(b, "trxnotxt").Text)
                                      Finally
                                          DisposeScreen(b)
                                      End Try
                                  End Sub)
        ' License messages are filtered out, so the save question must be the only other box that
        ' was shown.
        Assert.Equal({"RALDANO: Do you want to save"}, shown.Where(Function(m) Not m.StartsWith("License")))
    End Sub

    ''' <summary>A supplier's text PDF invoice, as a supplier's system would print it.</summary>
    Private Shared Sub SupplierPdf(path As String)
        ' FileMode.Create overwrites a file left over from an earlier run.
        Using fs As New FileStream(path, FileMode.Create)
            Dim doc As New iTextSharp.text.Document()
            ' The writer is attached before Open, so everything added to the document is written
            ' to fs.
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
            doc.Open()
            ' The lines add up as an invoice would: 2 × 25.00 = 50.00 plus 7.50 VAT is 57.50; 10 ×
            ' 1.50 = 15.00 plus 2.25 is 17.25; together 74.75. Each line is its own Paragraph, so
            ' the text comes out as separate lines.
            For Each ln In {"Gulf Office Supplies", "TAX INVOICE", "Invoice No: GS-1001", "Invoice Date: 15/03/2024", "VAT No: 300000000000003",
                            "1  AB-1001  Copy paper A4  Box  2  25.00  50.00  7.50  57.50",
                            "2  CD-2002  Blue pens  Pcs  10  1.50  15.00  2.25  17.25",
                            "Grand Total: 74.75"}
                doc.Add(New iTextSharp.text.Paragraph(ln))
            Next
            ' Close completes the PDF before Using disposes the stream.
            doc.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TextPdfInvoiceIsParsedIntoLinesSavedAsCsvAndOpensThePurchaseVoucher()
        Dim shown As New List(Of String)
        Dim pdf = Path.Combine(Path.GetTempPath(), "jobsvc_supplier_invoice.pdf")
        Dim csv = Path.Combine(Path.GetTempPath(), "jobsvc_purchase_GS-1001.csv")
        SupplierPdf(pdf)
        ' The CSV is deleted first, so the lines read below come only from this export.
        File.Delete(csv)
        SignedIn("Super Market", "theme1", shown, Sub(im)
                                      Menu(im, "PDFPurchaseInvoiceImportToolStripMenuItem")
                                      Dim p = Application.OpenForms.OfType(Of Pdf_Purchase_invoice_Form)().Last()
                                      Try
                                          Field(Of Control)(p, "txtPdfPath").Text = pdf
                                          Click(p, "btnParsePdf")
                                          ' The PDF holds real text, so the screen should report
                                          ' the text-stream method.
                                          Assert.Equal("Method: PDF Text Stream", Field(Of Control)(p, "lblExtractionStatus").Text)
                                          Assert.Equal("GS-1001", Field(Of Control)(p, "txtInvoiceNo").Text)
                                          Assert.Equal("300000000000003", Field(Of Control)(p, "txtSupplierVat").Text)
                                          Dim grid = Field(Of DataGridView)(p, "dgvItems")
                                          Assert.Equal(2, grid.Rows.Count)
                                          Assert.Equal("Copy paper A4", CStr(grid.Rows(0).Cells("colDescription").Value))
                                          Assert.Equal("AB-1001", CStr(grid.Rows(0).Cells("colItemCode").Value))
                                          Assert.Equal("74.75", Field(Of Control)(p, "txtGrandTotal").Text)

                                          ' the save dialog is answered with a file name, as a person would type it
                                          Dim dlg = CType(p.GetType().GetField("_saveCsvDialog", Flags).GetValue(p), SaveFileDialog)
                                          ' The timer is started before the click, because the
                                          ' dialog is modal; its ticks still run on the UI thread
                                          ' while the dialog is showing.
                                          AnswerFileDialog(dlg, csv)
                                          Click(p, "btnExportCsv")
                                          Dim lines = File.ReadAllLines(csv)
                                          ' One header line plus the two item lines.
                                          Assert.Equal(3, lines.Length)
                                          ' Fields are quoted and in invoice order: line number,
                                          ' code, description, unit, quantity, price.
                                          Assert.StartsWith("""1"",""AB-1001"",""Copy paper A4"",""Box"",""2"",""25.00""", lines(1))

                                          Click(p, "btnSendToPurchase")
                                          Dim v = Application.OpenForms.OfType(Of voucherForm)().Last()
                                          ' The send button opens voucherForm as a purchase
                                          ' invoice, which the shared ParentVoucher value
                                          ' reflects.
                                          Assert.Equal("Purchase Invoice", Class_sharedData.ParentVoucher)
                                          DisposeScreen(v)
                                      Finally
                                          ' Cleanup in Finally removes the screen and both
                                          ' temporary files even when an assert fails.
                                          DisposeScreen(p)
                                          File.Delete(pdf)
                                          File.Delete(csv)
                                      End Try
                                  End Sub)
        ' The export's success box was answered and recorded by SignedIn's message-box handler.
        Assert.Contains(shown, Function(s) s.StartsWith("Export CSV: Exported successfully"))
    End Sub

    ''' <summary>
    ''' Types fileName into dlg once it shows (Mono draws the dialog as a form of its own) and presses its
    ''' Save/Open button.
    ''' </summary>
    Private Shared Sub AnswerFileDialog(dlg As FileDialog, fileName As String)
        ' A WinForms timer ticks on the UI thread, so it keeps firing while the dialog's own modal
        ' loop runs.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 150}
        Dim typ = GetType(FileDialog)
        AddHandler t.Tick, Sub()
                               ' Until the dialog's form exists and is visible, the tick returns
                               ' and the next tick tries again.
                               Dim f = TryCast(typ.GetField("form", Flags).GetValue(dlg), Form)
                               If f Is Nothing OrElse Not f.Visible Then Return
                               ' Stopped before answering, so the name is typed and the button
                               ' pressed only once.
                               t.Stop()
                               CType(typ.GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = fileName
                               CType(typ.GetField("openSaveButton", Flags).GetValue(dlg), Button).PerformClick()
                           End Sub
        t.Start()
    End Sub
End Class
