' The ledger report's print without Crystal, the VAT calculation's receipt print and the restaurant sales
' report's print, and a voucher reprinted from the client statement's print preview, through
' the program's own screens, signed in as admin on the SQL Server stand-in. The prints go to the PDF printer (CUPS queue PDF, files in $HOME/PDF) and are read with pdftotext.

Public Class AccountsPrintTests

    ' ACCOUNTS > EXPENSES: office rent paid in cash, saved from a new voucher of the expenses list
    Private Shared Sub OfficeRentPaidInCash(pf As Form, amount As String, narration As String)
        ' The expenses list is opened from the accounts screen, so the voucher goes through the
        ' program's own save path rather than being written to the database.
        Click(pf, "AccountsMainBtn")
        Click(pf, "dynamicTest1Btn4")
        ' new_btn opens the AccountsVoucherForm, and every later step works on that form until it
        ' is disposed.
        Click(Screen(Of AccountsVoucherDetailForm)(), "new_btn")
        Dim v = Screen(Of AccountsVoucherForm)()
        Dim mode = Field(Of ComboBox)(v, "paymentTypeCombo")
        ' FindStringExact returns -1 when no item matches, which leaves the payment type
        ' unselected instead of failing here, so a missing Cash A/c shows up only later.
        mode.SelectedIndex = mode.FindStringExact("Cash A/c")
        ' The ledger is chosen by its id, looked up by name, so SelectedValue takes effect only if
        ' the combo already holds Office Rent among its values.
        Field(Of ComboBox)(v, "ledgerListcombo").SelectedValue = CInt(Scalar("SELECT id FROM account_ledger WHERE ledger_name = 'Office Rent'"))
        Field(Of TextBox)(v, "amountTxt").Text = amount
        ' addbtn puts the amount on the voucher as a line before the save; the narration belongs
        ' to the whole voucher and is typed after the line.
        Click(v, "addbtn")
        Field(Of RichTextBox)(v, "narrationTxt").Text = narration
        Click(v, "save_btn")
        ' The voucher form is disposed and the expenses list closed, so each caller goes on to its
        ' report from pf.
        DisposeScreen(v)
        Click(Screen(Of AccountsVoucherDetailForm)(), "exitbtn")
    End Sub

    <Fact>
    Public Sub LedgerReportIsPreviewedAndPrintedWithTheLedgersMovements()
        ' shown collects the messages shown during the session, and the test checks it afterwards
        ' for a failed string conversion.
        Dim shown As New List(Of String)
        ' since is taken a second before anything is printed, so it comes before every print this
        ' test makes.
        Dim since = DateTime.UtcNow.AddSeconds(-1)
        ' The test signs into the restaurant layout with theme1; pf is its main window, and the
        ' report buttons are clicked on it.
        SignedIn("Restaurant", "theme1", shown, Sub(pf)
                                          OfficeRentPaidInCash(pf, "125.50", "rent T8")

                                          ' REPORTS > LEDGER REPORT for Office Rent, previewed and printed from the preview
                                          Click(pf, "ReportsMainBtn")
                                          Click(pf, "dynamicReportsBtn27")
                                          Dim r = Screen(Of ReportLedger)()
                                          Field(Of ComboBox)(r, "ledgercombobox").Text = "Office Rent"
                                          ' The hook is set before searchBtn is clicked because
                                          ' the search opens the print preview; the Using ends the
                                          ' hook once the search returns.
                                          Using OnShown(Of PrintPreviewDialog)(Sub(ppd)
                                                                                   Try
                                                                                       PressPrint(ppd)
                                                                                   Finally
                                                                                       ' Closing the preview in Finally lets the search
                                                                                       ' return even when pressing print throws, so the
                                                                                       ' preview is not left open.
                                                                                       ppd.Close()
                                                                                   End Try
                                                                               End Sub)
                                              Click(r, "searchBtn")
                                          End Using
                                          DisposeScreen(r)
                                      End Sub)
        ' "Conversion from string" begins Visual Basic's message for a failed string cast, and no
        ' such message may appear while the report is built or printed.
        Assert.DoesNotContain(shown, Function(m) m.Contains("Conversion from string"))
        ' The printed ledger report is found by its heading, which carries the ledger's name.
        Dim text = PrintedPdf(since, "Ledger : Office Rent")
        ' Cash A/c is the ledger on the other side of the entry, rent T8 is its narration and
        ' Expenses is its voucher type.
        Assert.Contains("Cash A/c", text)
        Assert.Contains("rent T8", text)
        Assert.Contains("Expenses", text)
    End Sub

    <Fact>
    Public Sub LedgerReportPrintedInArabicHoldsTheParticularsOfItsEntries()
        Dim shown As New List(Of String)
        Dim since = DateTime.UtcNow.AddSeconds(-1)
        ' The current language is saved here so it can be restored after the Arabic run.
        Dim lang = Class_sharedData.Language
        SignedIn("Restaurant", "theme1", shown, Sub(pf)
                                          OfficeRentPaidInCash(pf, "64.25", "rent T9")

                                          ' REPORTS > LEDGER REPORT for Office Rent, signed in in Arabic, previewed and printed from the preview
                                          Class_sharedData.Language = "AR"
                                          Try
                                              Click(pf, "ReportsMainBtn")
                                              Click(pf, "dynamicReportsBtn27")
                                              Dim r = Screen(Of ReportLedger)()
                                              ' Under AR the ledger is picked by Office Rent's
                                              ' Arabic name, so the combo must list the ledger
                                              ' under that name.
                                              Field(Of ComboBox)(r, "ledgercombobox").Text = "إيجار المكتب"
                                              Using OnShown(Of PrintPreviewDialog)(Sub(ppd)
                                                                                       Try
                                                                                           PressPrint(ppd)
                                                                                       Finally
                                                                                           ppd.Close()
                                                                                       End Try
                                                                                   End Sub)
                                                  Click(r, "searchBtn")
                                              End Using
                                              DisposeScreen(r)
                                          Finally
                                              ' Restoring the language in Finally keeps a failed
                                              ' run from leaving later tests in Arabic.
                                              Class_sharedData.Language = lang
                                          End Try
                                      End Sub)
        ' the entry's row: its amount and the ledger on the other side, drawn within the page
        Assert.Contains("Cash A/c", PrintedPdf(since, "64.25"))
    End Sub

    <Fact>
    Public Sub LedgerReportOfOneVoucherTypeKeepsItsTotals()
        Dim shown As New List(Of String)
        ' rows is filled inside the session and checked after it ends.
        Dim rows As DataTable = Nothing
        SignedIn("Restaurant", "theme1", shown, Sub(pf)
                                          ' An 80 cash expense with no narration gives the report
                                          ' at least one Expenses entry to total.
                                          OfficeRentPaidInCash(pf, "80", "")

                                          ' REPORTS > LEDGER REPORT for Office Rent, its Expenses only
                                          Click(pf, "ReportsMainBtn")
                                          Click(pf, "dynamicReportsBtn27")
                                          Dim r = Screen(Of ReportLedger)()
                                          Field(Of ComboBox)(r, "ledgercombobox").Text = "Office Rent"
                                          ' The voucher type narrows the report to the Expenses
                                          ' entries of the ledger.
                                          Field(Of ComboBox)(r, "vouchertypeCombo").Text = "Expenses"
                                          ' LoadInvoiceData and transactionData are non-public
                                          ' instance members, so they are reached by reflection;
                                          ' the table is read back only after LoadInvoiceData has
                                          ' run.
                                          Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                                          r.GetType().GetMethod("LoadInvoiceData", flags).Invoke(r, Nothing)
                                          rows = CType(r.GetType().GetField("transactionData", flags).GetValue(r), DataTable)
                                          DisposeScreen(r)
                                      End Sub)
        ' the entries, then the Total, closing balance and Total Amount rows of their sums
        Dim numbers = rows.Rows.Cast(Of DataRow)().Select(Function(x) x("Voucher No").ToString()).ToList()
        ' The last three rows are the summary rows, told apart by their Voucher No text; every
        ' earlier row counts as an entry.
        Assert.Equal({"Total", "By Closing Balance", "Total Amount"}, numbers.Skip(numbers.Count - 3).ToArray())
        ' The Total row's debit must equal the sum of the entry rows' debits: for example, entries
        ' of 80 and 125.50 must give a Total of 205.50.
        Assert.Equal(CDec(rows.Rows(numbers.Count - 3)("Debit Amount")), rows.Rows.Cast(Of DataRow)().Take(numbers.Count - 3).Sum(Function(x) CDec(x("Debit Amount"))))
    End Sub

    <Fact>
    Public Sub VatCalculationReceiptIsPrintedOnTheReceiptPrinter()
        Dim shown As New List(Of String)
        Dim since = DateTime.UtcNow.AddSeconds(-1)
        ' from keeps the start date shown on the screen, which the printed receipt must repeat.
        Dim from As String = Nothing
        UseTestDatabase()
        ' the receipt printer of this computer, as Settings' printer page saves it
        Exec("DELETE FROM [printer_settings] WHERE [system_name] = @p0", SystemInformation.ComputerName)
        Exec("INSERT INTO [printer_settings] ([company], [branch], [system_name], [receipt_printer1], [Printer_type]) VALUES (1, 1, @p0, 'PDF', 'Receipt 80mm')", SystemInformation.ComputerName)
        ' im is the main window, and its menu items are clicked by name.
        SignedIn(shown, Sub(im)
                                    Menu(im, "VATToolStripMenuItem1")
                                    Dim v = Screen(Of Vat_calc)()
                                    ' The receipt option must already be selected, so printbtn
                                    ' prints a receipt without the test choosing one.
                                    Assert.True(Field(Of RadioButton)(v, "receipt_rad").Checked)
                                    from = Field(Of Control)(v, "fromdate1").Text
                                    Click(v, "printbtn")
                                    DisposeScreen(v)
                                End Sub)
        ' its title: the VAT report's receipt carries the same dates
        Dim text = PrintedPdf(since, "VAT CALCULATIONS")
        Assert.Contains("From: " & from, text)
        Assert.Contains("SALES", text)
        Assert.Contains("PURCHASE", text)
        Assert.Contains("SUMMARY", text)
        ' the amount rows, which Mono's print graphics clipped away
        Assert.Matches("Sales Amount +[\d,]+\.\d\d", text)
        Assert.Matches("NET TAX PAYABLE +-?[\d,]+\.\d\d", text)
    End Sub

    <Fact>
    Public Sub VatReportReceiptIsPrintedWithItsAmounts()
        Dim shown As New List(Of String)
        Dim since = DateTime.UtcNow.AddSeconds(-1)
        Dim from As String = Nothing
        ' amounts holds the sales amount, sales tax, purchase amount and purchase tax in that
        ' order, the same order as the labels checked at the end.
        Dim amounts As New List(Of String)
        UseTestDatabase()
        ' the receipt printer of this computer, as Settings' printer page saves it
        Exec("DELETE FROM [printer_settings] WHERE [system_name] = @p0", SystemInformation.ComputerName)
        Exec("INSERT INTO [printer_settings] ([company], [branch], [system_name], [receipt_printer1], [Printer_type]) VALUES (1, 1, @p0, 'PDF', 'Receipt 80mm')", SystemInformation.ComputerName)
        SignedIn(shown, Sub(im)
                                    ' a purchase and a sale of today
                                    NewProduct(im, "VR421", "10", "40")
                                    Save(Voucher(im, "PurchaseInvoiceToolStripMenuItem2", "VR421", "5"))
                                    ' The purchase voucher is closed after its save, before the
                                    ' sales invoice is opened.
                                    Opened(Of voucherForm)().Close()
                                    Dim s = Voucher(im, "SalesInvoiceToolStripMenuItem", "VR421", Nothing)
                                    ' Printcheck is cleared so that saving the sale does not start
                                    ' an invoice print of its own.
                                    Field(Of CheckBox)(s, "Printcheck").Checked = False
                                    Save(s)
                                    s.Close()
                                    ' FINANCIAL REPORTS > VAT REPORT for today, printed on the receipt printer
                                    Menu(im, "VatReportToolStripMenuItem")
                                    Dim t = Screen(Of TaxReportForm)()
                                    from = Field(Of Control)(t, "fromdate1").Text
                                    Click(t, "printbtn")
                                    ' the sales and purchase amounts and their tax, as the screen shows them
                                    For Each g In {"OutputTax_Gridview", "InputTax_Gridview"}
                                        ' Row 0 of each tax grid is read: cells 2 and 3 are the
                                        ' amount and its tax, formatted with two decimals as the
                                        ' receipt prints them.
                                        Dim row = Field(Of DataGridView)(t, g).Rows(0)
                                        amounts.Add(CDec(row.Cells(2).Value).ToString("0.00"))
                                        amounts.Add(CDec(row.Cells(3).Value).ToString("0.00"))
                                    Next
                                    DisposeScreen(t)
                                End Sub)
        ' The sales and purchase amounts must not be zero, so the matches below show that the
        ' day's vouchers reached the receipt.
        Assert.NotEqual("0.00", amounts(0))
        Assert.NotEqual("0.00", amounts(2))
        Dim text = PrintedPdf(since, "VAT REPORT")
        Assert.Contains("From: " & from, text)
        Dim labels = {"Sales Amount", "Sales Tax", "Purchase Amount", "Purchase Tax"}
        For i = 0 To 3
            ' The decimal point is escaped for the regular expression: an amount of 40.00 gives
            ' the pattern "Sales Amount +40\.00".
            Assert.Matches(labels(i) & " +" & amounts(i).Replace(".", "\."), text)
        Next
    End Sub

    <Fact>
    Public Sub RestaurantSalesReportIsPrintedFromItsPreview()
        Dim shown As New List(Of String)
        ' a sale on the sales invoice screen, which the restaurant's sales report reads with the food court's
        SignedIn(shown, Sub(im)
                                    ' The product costs 5 and sells at 20; with its tax of 3 (15%)
                                    ' the sale's net is 23, which the count below checks.
                                    NewProduct(im, "FC818", "5", "20")
                                    Menu(im, "SalesInvoiceToolStripMenuItem")
                                    Dim s = Opened(Of voucherForm)()
                                    Field(Of TextBox)(s, "barcode_txt").Text = "FC818"
                                    ' An Enter key press in the barcode box adds the product to
                                    ' the invoice.
                                    Raise(s, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                                    Field(Of CheckBox)(s, "Printcheck").Checked = False
                                    ' Saving opens the checkout, whose save button is pressed as
                                    ' soon as the checkout is shown; the hook lasts only for this
                                    ' save.
                                    Using OnShown(Of Checkout)(Sub(c) Field(Of Button)(c, "checkout_save_btn").PerformClick())
                                        Field(Of Button)(s, "savebtn").PerformClick()
                                    End Using
                                    DisposeScreen(s)
                                End Sub)
        ' Exactly one Sales Invoice with a net of 23 must exist in the view before the report is
        ' printed.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [voucher_invoice_view] WHERE [voucherName] = 'Sales Invoice' AND [net_amt] = 23")))

        ' since is taken after the sale, so any print made before the report is opened is older
        ' than it.
        Dim since = DateTime.UtcNow.AddSeconds(-1)
        ' the preview's print asks for a printer first; OK takes the PDF printer it offers
        Dim answer As New System.Windows.Forms.Timer With {.Interval = 150}
        AddHandler answer.Tick, Sub()
                                    Dim d = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm" AndAlso x.Text = "Print")
                                    If d Is Nothing Then Return
                                    ' The timer stops before the click, so OK is pressed only once
                                    ' even if the dialog is still open at the next tick.
                                    answer.Stop()
                                    ' First throws if none of the dialog's buttons reads OK.
                                    Screens.Controls(d).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                End Sub
        SignedIn("Restaurant", "theme1", shown, Sub(pf)
                                          ' REPORTS > SALES REPORT, searched for today and printed from its preview
                                          Click(pf, "ReportsMainBtn")
                                          Click(pf, "dynamicReportsBtn2")
                                          Dim r = Screen(Of foudcourt_voucher_reports)()
                                          Using OnShown(Of PrintPreviewDialog)(Sub(ppd)
                                                                                   ' The timer starts only when the preview is shown,
                                                                                   ' just before print is pressed; as a Windows Forms
                                                                                   ' timer, its ticks run on the UI thread's message
                                                                                   ' loop, where the printer dialog appears.
                                                                                   answer.Start()
                                                                                   Try
                                                                                       PressPrint(ppd)
                                                                                   Finally
                                                                                       ppd.Close()
                                                                                   End Try
                                                                               End Sub)
                                              Click(r, "searchBtn")
                                          End Using
                                          DisposeScreen(r)
                                      End Sub)
        ' the sale's row: gross 20.00, no discount, VAT 3.00 (its net column lies past the 80 mm page under Mono)
        Assert.Matches("20\.00 +0\.00 +3\.00", PrintedPdf(since, "Sales Invoice"))
    End Sub

    <Fact>
    Public Sub StatementVoucherIsReprintedFromItsPreview()
        Dim shown As New List(Of String)
        Dim since = DateTime.UtcNow.AddSeconds(-1)
        ' Ticks Mod 100000 gives the customer name a different number on each run, so the ledger
        ' looked up by name is the one created here.
        Dim name = "Stmt Customer " & (DateTime.Now.Ticks Mod 100000)
        SignedIn(shown, Sub(im)
                                    ' MASTER > CUSTOMER MASTER > New: a new customer
                                    Using fill = OnShown(Of accountLedgerForm)(Sub(l)
                                                                                   Field(Of TextBox)(l, "ledger_name_txt").Text = name
                                                                                   Click(l, "savebtn")
                                                                                   l.Close()
                                                                               End Sub),
                                          press = OnShown(Of ClientDetailForm)(Sub(d)
                                                                                   Click(d, "newbtn")
                                                                                   d.Close()
                                                                               End Sub)
                                        ' The menu item opens the customer list, so both hooks
                                        ' must be in place before it is clicked.
                                        Menu(im, "CustomerMasterToolStripMenuItem")
                                    End Using
                                    ' The new customer's ledger id, found by its name, is used for
                                    ' both the receipt voucher and the statement.
                                    Dim id = CInt(Scalar("SELECT id FROM account_ledger WHERE ledger_name = N'" & name & "'"))
                                    ' VOUCHERS > RECEIPT VOUCHER: the customer pays in cash
                                    Menu(im, "ReceiptVoucherToolStripMenuItem")
                                    Click(Screen(Of AccountsVoucherDetailForm)(), "new_btn")
                                    Dim v = Screen(Of AccountsVoucherForm)()
                                    Dim mode = Field(Of ComboBox)(v, "paymentTypeCombo")
                                    mode.SelectedIndex = mode.FindStringExact("Cash A/c")
                                    ' The receipt is taken in cash from the customer's ledger for
                                    ' 412.35, the amount the printed voucher must show.
                                    Field(Of ComboBox)(v, "ledgerListcombo").SelectedValue = id
                                    Field(Of TextBox)(v, "amountTxt").Text = "412.35"
                                    Click(v, "addbtn")
                                    Click(v, "save_btn")
                                    DisposeScreen(v)
                                    ' FINANCE > CLIENT STATEMENT: the receipt's row printed through its preview
                                    Menu(im, "ClientStatementToolStripMenuItem")
                                    Dim c = Screen(Of Client_account_ledger)()
                                    Field(Of TextBox)(c, "ledgerIdtxt").Text = CStr(id)
                                    ' Enter in the ledger id box loads the customer's statement
                                    ' into DataGridView1.
                                    Raise(c, "ledgerIdtxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                                    ' printDisplaycheck is set so that the row's print goes
                                    ' through the preview, and the hook below presses print on
                                    ' that preview.
                                    Field(Of CheckBox)(c, "printDisplaycheck").Checked = True
                                    Dim grid = Field(Of DataGridView)(c, "DataGridView1")
                                    ' The receipt row is the one whose Column3 reads Receipt;
                                    ' First throws if the statement has no such row.
                                    Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Column3").Value) = "Receipt")
                                    Using OnShown(Of PrintPreviewDialog)(Sub(ppd)
                                                                             Try
                                                                                 PressPrint(ppd)
                                                                             Finally
                                                                                 ppd.Close()
                                                                             End Try
                                                                         End Sub)
                                        ' A click on the row's Printbtn cell is raised as the
                                        ' grid's content-click event, with that column and row.
                                        Raise(c, "DataGridView1_CellContentClick", New DataGridViewCellEventArgs(grid.Columns("Printbtn").Index, row.Index))
                                    End Using
                                    DisposeScreen(c)
                                End Sub)
        ' The print is found by the customer's name and must read as a receipt voucher for 412.35.
        Dim text = PrintedPdf(since, name)
        Assert.Contains("RECEIPT VOUCHER", text)
        Assert.Contains("412.35", text)
    End Sub
End Class
