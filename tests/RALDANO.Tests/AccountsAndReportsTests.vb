' Account vouchers, the counter register and the reports through the program's own
' screens, signed in as admin on the SQL Server stand-in; reports are read from the report viewer.
Imports System.Reflection
Imports CrystalDecisions.Windows.Forms

''' <summary>
''' Drives the accounts screens and reports end to end: each test signs in through the login form,
''' builds what it needs through the program's own forms, then checks the database through Scalar
''' and what the screens, report viewer or printed output show. While a test acts, message boxes are
''' answered and their texts are collected, so the test can assert which ones appeared. NewCustomer
''' records each customer it makes in made, and Dispose, which xUnit calls after every test on that
''' test's own instance, deletes those customers' vouchers and then their ledgers. The counter
''' register tests instead empty cashier_register before and after they run.
''' </summary>
Public Class AccountsAndReportsTests
    Implements IDisposable
    ''' <summary>
    ''' Instance and static, public and non-public, so the main form's toolbar button property is
    ''' found whatever its declared access.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' The message texts shown during sign-in go into a list that is thrown away, so they are
    ''' answered but never checked; the result is the shared main form, not the login form.
    ''' </summary>
    Private Shared Function SignIn() As Form
        UseTestDatabase()
        Dim f As New login()
        Using AnswerMessageBoxes(New List(Of String))
            Screens.SignIn(f)
        End Using
        Return Class_sharedData.MainForm
    End Function

    ''' <summary>A customer typed into the ledger dialog of the Customer Master button; its id.</summary>
    Private Function NewCustomer(im As Form, name As String) As Integer
        ' The ledger dialog is filled from a timer tick on the UI thread, so this works even if
        ' the master button's click does not return until the dialog is closed.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 150}
        AddHandler t.Tick, Sub()
                               Dim d = Screen(Of accountLedgerForm)()
                               ' The timer starts before the click, so early ticks find the dialog
                               ' not yet shown and just wait; it is stopped at the first tick that
                               ' sees it, so the fields are filled and saved only once.
                               If Not d.Visible Then Return
                               t.Stop()
                               Field(Of TextBox)(d, "ledger_name_txt").Text = name
                               Click(d, "savebtn")
                               d.Close()
                           End Sub
        Using AnswerMessageBoxes(New List(Of String), DialogResult.OK)
            t.Start()
            ' the toolbar's master button opens the panel of master buttons
            CType(im.GetType().GetProperty("ToolStripButton3", Flags).GetValue(im), ToolStripItem).PerformClick()
            Click(im, "customerMasterBtn")
        End Using
        DisposeScreen(Screen(Of accountLedgerForm)())
        ' Nothing here means the save never reached account_ledger, and the test stops at the
        ' assert below.
        Dim id = Scalar("SELECT id FROM account_ledger WHERE ledger_name = N'" & name & "'")
        Assert.NotNull(id)
        ' Recorded before any later assert can fail, so Dispose still deletes this customer.
        made.Add(CInt(id))
        Return CInt(id)
    End Function

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so this list holds only the current
    ''' test's customers.
    ''' </summary>
    Private ReadOnly made As New List(Of Integer)

    ''' <summary>The customers a test made go again with their vouchers, so other tests' totals see none of them.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Vouchers on either side of the customer go first in each of the three voucher tables,
        ' then the ledger row itself.
        Dim obj As New Class1
        For Each id In made
            For Each t In {"receipt_voucher", "payments_voucher", "journal_voucher"}
                obj.execon("DELETE FROM " & t & " WHERE ledger_name = " & id & " OR opposit_ledger_name = " & id)
            Next
            obj.execon("DELETE FROM account_ledger WHERE id = " & id)
        Next
    End Sub

    ''' <summary>One row of an account voucher (menu item kind & "VoucherToolStripMenuItem"), saved; its number.</summary>
    Private Shared Function PostVoucher(im As Form, kind As String, ledgerId As Integer, paidBy As String, amount As String) As String
        Dim shown As New List(Of String)
        Dim v As AccountsVoucherForm
        Dim no As String
        Using AnswerMessageBoxes(shown, DialogResult.OK)
            Menu(im, kind & "VoucherToolStripMenuItem")
            Click(Screen(Of AccountsVoucherDetailForm)(), "new_btn")
            v = Screen(Of AccountsVoucherForm)()
            Dim mode = Field(Of ComboBox)(v, "paymentTypeCombo")
            ' The paid-by account is chosen by its exact text; text that is not in the list gives
            ' index -1, which clears the selection.
            mode.SelectedIndex = mode.FindStringExact(paidBy)
            Field(Of ComboBox)(v, "ledgerListcombo").SelectedValue = ledgerId
            Field(Of TextBox)(v, "amountTxt").Text = amount
            Click(v, "addbtn")
            ' The number the form shows is read before save_btn and returned as the saved
            ' voucher's number.
            no = Field(Of Control)(v, "vouchernotxt").Text
            Click(v, "save_btn")
        End Using
        ' the save question is the only message
        Assert.Equal({Class_MessageHelper.SaveMessage}, shown.Select(Function(m) m.Substring(m.IndexOf(": ") + 2)).ToArray())
        DisposeScreen(v)
        Return no
    End Function

    ''' <summary>What the last report window shows: its lines and the cells of its tables.</summary>
    Private Shared Function ViewerText(f As Form) As String
        ' Joins the text of every TextBox in the viewer, one per line, then every grid row with
        ' its cells joined by "|"; a null cell becomes "", so a row reads like "|0.00|400.00".
        Dim v = Field(Of CrystalReportViewer)(f, "CrystalReportViewer1")
        Return String.Join(vbLf, AllControls(v).OfType(Of TextBox)().Select(Function(b) b.Text)) & vbLf &
               String.Join(vbLf, AllControls(v).OfType(Of DataGridView)().SelectMany(Function(g) g.Rows.Cast(Of DataGridViewRow)()).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
    End Function

    ''' <summary>
    ''' Depth first: each control is yielded before its own children, down to any depth.
    ''' </summary>
    Private Shared Iterator Function AllControls(c As Control) As IEnumerable(Of Control)
        For Each ch As Control In c.Controls
            Yield ch
            For Each g In AllControls(ch)
                Yield g
            Next
        Next
    End Function

    <Fact>
    Public Sub ReceiptVoucherIsSavedListedAndPostsABalancedJournal()
        Dim im = SignIn()
        Dim customer = NewCustomer(im, "Receipt Customer")
        Dim no = PostVoucher(im, "Receipt", customer, "Cash A/c", "250.75")

        ' Shared by the three sums below, so all of them look only at the journal lines of this
        ' one receipt voucher.
        Dim where = " FROM journal_entry WHERE voucher_no = '" & no & "' AND voucher_type = (SELECT id FROM voucher_type_master WHERE voucher_name = 'Receipt')"
        ' the customer is credited and the cash debited with the amount typed
        Assert.Equal(250.75D, CDec(Scalar("SELECT SUM(credit_amount)" & where & " AND ledger_name = " & customer)))
        Assert.Equal(250.75D, CDec(Scalar("SELECT SUM(debit_amount)" & where & " AND ledger_name = (SELECT id FROM account_ledger WHERE ledger_name = 'Cash A/c')")))
        ' Total debit equals total credit over every line of the voucher, so the journal is
        ' balanced whatever other legs it has.
        Assert.Equal(CDec(Scalar("SELECT SUM(debit_amount)" & where)), CDec(Scalar("SELECT SUM(credit_amount)" & where)))
        ' the voucher list the save refreshed shows both legs
        Dim rows = Field(Of DataGridView)(Screen(Of AccountsVoucherDetailForm)(), "records_Gridview").Rows.Cast(Of DataGridViewRow)().
            Where(Function(r) CStr(r.Cells("voucher no").Value) = no).Select(Function(r) r.Cells("ledger_name").Value & " " & r.Cells("debit_amount").Value & "/" & r.Cells("credit_amount").Value)
        ' The customer leg comes first and the cash leg second, with amounts shown to two
        ' decimals.
        Assert.Equal({"Receipt Customer 0.00/250.75", "Cash A/c 250.75/0.00"}, rows.ToArray())
        ' the list's Edit reopens it with its row; saved again with the print preview ticked, it is reprinted
        Dim list = Screen(Of AccountsVoucherDetailForm)()
        Dim grid = Field(Of DataGridView)(list, "records_Gridview")
        ' The reprinted output is searched for from this moment, taken one second early.
        Dim since = DateTime.UtcNow.AddSeconds(-1)
        Dim shown As New List(Of String)
        Using AnswerMessageBoxes(shown, DialogResult.OK)
            ' The grid's handler is called directly with the Edit button column and the index of
            ' this voucher's row, as a click on that cell would.
            Raise(list, "records_Gridview_CellContentClick", New DataGridViewCellEventArgs(grid.Columns("btn").Index, grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("voucher no").Value) = no).Index))
            Dim v = Screen(Of AccountsVoucherForm)()
            Dim row = Field(Of DataGridView)(v, "records_Gridview").Rows(0)
            ' In the edit form, cells 2, 6 and 7 hold ledger, debit and credit, and the ledger
            ' name carries a " (Customer)" suffix.
            Assert.Equal("Receipt Customer (Customer) 0.00/250.75", row.Cells(2).Value & " " & row.Cells(6).Value & "/" & row.Cells(7).Value)
            Field(Of CheckBox)(v, "printDisplaycheck").Checked = True
            ' The preview that the ticked box opens is printed and closed from inside its Shown
            ' handler, so the save can finish.
            Using OnShown(Of PrintPreviewDialog)(Sub(ppd)
                                                     PressPrint(ppd)
                                                     ppd.Close()
                                                 End Sub)
                Click(v, "save_btn")
            End Using
            DisposeScreen(v)
        End Using
        ' The reprinting save must also raise nothing but the save question.
        Assert.Equal({Class_MessageHelper.SaveMessage}, shown.Select(Function(m) m.Substring(m.IndexOf(": ") + 2)).ToArray())
        Assert.Contains("*** 250.75", PrintedPdf(since, "Receipt Customer"))
    End Sub

    <Fact>
    Public Sub ReceiptReportOfACustomerPaidInCashListsItsCashReceipts()
        Dim im = SignIn()
        Dim customer = NewCustomer(im, "Cash Report Customer")
        PostVoucher(im, "Receipt", customer, "Cash A/c", "318.40")
        Dim cash = CInt(Scalar("SELECT id FROM account_ledger WHERE ledger_name = 'Cash A/c'"))

        ' FINANCIAL REPORTS > RECEIPT REPORT for today, the customer and the cash account chosen
        Menu(im, "ReceiptReportToolStripMenuItem")
        Dim r = Screen(Of ReportAccountVoucher)()
        Field(Of ComboBox)(r, "ledgercombobox").Text = "Cash Report Customer"
        Field(Of ComboBox)(r, "payment_type").Text = "Cash A/c"
        Click(r, "searchBtn")
        ' The rows are taken from the DataTable behind the one grid in the viewer, so amounts and
        ' ids are compared as values, not as formatted text.
        Dim rows = CType(AllControls(Field(Of CrystalReportViewer)(Screen(Of report)(), "CrystalReportViewer1")).OfType(Of DataGridView)().Single().DataSource, DataTable).Rows.Cast(Of DataRow)()
        Screen(Of report)().Close()
        DisposeScreen(r)
        ' the customer's receipt is listed, and every row listed was received into the cash account
        Assert.Contains(rows, Function(x) CInt(x("ledger_name")) = customer AndAlso CDec(x("credit_amount")) = 318.4D)
        ' Every row having cash as its opposite ledger shows that the payment-type filter was
        ' applied to the whole report, not only to this customer.
        Assert.All(rows, Sub(x) Assert.Equal(cash, CInt(x("opposit_ledger_name"))))
    End Sub

    <Fact>
    Public Sub CounterOpeningBalanceIsSavedAndShownAsTheOpenRegister()
        Dim im = SignIn()
        Dim obj As New Class1
        ' Emptied first, so the open-register query below can find only the row this test saves.
        obj.execon("DELETE FROM cashier_register")
        Menu(im, "CounterRegisterToolStripMenuItem")
        Dim c = Screen(Of counterOpeningBalance)()
        Dim tabs = Field(Of TabControl)(c, "TabControl1")
        Dim shown As New List(Of String)
        Using AnswerMessageBoxes(shown, DialogResult.OK)
            ' Tab 1 holds the opening balance entry; tab 0 is the register view.
            tabs.SelectedIndex = 1
            Field(Of TextBox)(c, "openingAmount").Text = "750"
            Click(c, "saveOpeningBalanceBtn")
        End Using
        Assert.Equal({Class_MessageHelper.SaveMessage}, shown.Select(Function(m) m.Substring(m.IndexOf(": ") + 2)).ToArray())
        ' The opening date is matched as a yyyy-MM-dd text of today, and an open shift is one with
        ' no closing balance yet.
        Assert.Equal(750D, CDec(Scalar("SELECT openingBalance FROM cashier_register WHERE closingBalance IS NULL AND openingDate = '" & Date.Today.ToString("yyyy-MM-dd") & "'")))
        ' the register tab reloads it as the open shift's opening balance
        tabs.SelectedIndex = 0
        Assert.Equal("750.00", Field(Of Control)(c, "openingBalanceAmount").Text)
        ' count of the shift's sales invoices (first - last number)
        Assert.Matches("^\d+\(.* - .*\)$", Field(Of Control)(c, "numberofsaleslabel").Text)
        DisposeScreen(c)
        obj.execon("DELETE FROM cashier_register")
    End Sub

    <Fact>
    Public Sub CounterRegisterReloadedWithItsOpeningBalanceCountsItOnce()
        Dim im = SignIn()
        Dim obj As New Class1
        obj.execon("DELETE FROM cashier_register")
        Menu(im, "CounterRegisterToolStripMenuItem")
        Dim c = Screen(Of counterOpeningBalance)()
        Dim tabs = Field(Of TabControl)(c, "TabControl1")
        Using AnswerMessageBoxes(New List(Of String), DialogResult.OK)
            tabs.SelectedIndex = 1
            Field(Of TextBox)(c, "openingAmount").Text = "750"
            Click(c, "saveOpeningBalanceBtn")
        End Using
        ' the register tab, then the opening balance tab, each reload the shift with its opening balance of 750
        tabs.SelectedIndex = 0
        tabs.SelectedIndex = 1
        ' Val reads the leading number of each label and gives 0 for empty text; for example, cash
        ' 120 and returns 20 give sales 100, so the expected text is "100.00 850.00".
        Dim sales = Val(Field(Of Control)(c, "totalCashAmount").Text) - Val(Field(Of Control)(c, "totalsalesReturnAmount").Text)
        Assert.Equal(Format(sales, "0.00") & " " & Format(750 + sales, "0.00"), Field(Of Control)(c, "totalAmount").Text & " " & Field(Of Control)(c, "closingBalanceAmount").Text)
        DisposeScreen(c)
        obj.execon("DELETE FROM cashier_register")
    End Sub

    <Fact>
    Public Sub DueReportShowsTheCustomersOpenBalanceFromItsProcedure()
        Dim im = SignIn()
        Dim customer = NewCustomer(im, "Due Customer")
        ' A Journal voucher with Sales as the paid-by account debits the customer 400, leaving
        ' that amount due.
        PostVoucher(im, "Journal", customer, "Sales (Sales Accounts)", "400")

        Menu(im, "DueReportToolStripMenuItem")
        Dim due = Screen(Of DueReport)()
        Field(Of RadioButton)(due, "customerRad").Checked = True
        Field(Of RadioButton)(due, "PendingClientsRad").Checked = True
        Click(due, "searchBtn")
        ' Last takes the report window opened most recently, in case earlier ones are still open.
        Dim rpt = Application.OpenForms.OfType(Of report)().Last()
        Dim shown = ViewerText(rpt)
        rpt.Close()
        Assert.Contains("Report: client_statement_summary_report_en.rpt", shown)
        ' the row that sp_client_due_list returns for the customer: debit 400, nothing paid
        Assert.Contains("|" & customer & "|Due Customer|Due Customer|Sundry Debtors|", shown)
        Assert.Contains("|0.00|400.00|0.00|400.00", shown)
        DisposeScreen(due)
    End Sub

    <Fact>
    Public Sub JournalRowShowsItsDebitTotalAndIsEditedWithItsAmount()
        Dim im = SignIn()
        Dim customer = NewCustomer(im, "Journal Customer")
        Using AnswerMessageBoxes(New List(Of String), DialogResult.OK)
            Menu(im, "JournalVoucherToolStripMenuItem")
            Click(Screen(Of AccountsVoucherDetailForm)(), "new_btn")
            Dim v = Screen(Of AccountsVoucherForm)()
            Dim mode = Field(Of ComboBox)(v, "paymentTypeCombo")
            mode.SelectedIndex = mode.FindStringExact("Sales (Sales Accounts)")
            Field(Of ComboBox)(v, "ledgerListcombo").SelectedValue = customer
            Field(Of TextBox)(v, "amountTxt").Text = "400"
            Click(v, "addbtn")
            ' a Journal row is a debit: its total row is shown
            Dim debitRow = Field(Of TableLayoutPanel)(v, "summaryLayout").RowStyles(0)
            ' Row 0 of the summary counts as hidden only when it is absolute and zero high, so any
            ' other style passes.
            Assert.False(debitRow.SizeType = SizeType.Absolute AndAlso debitRow.Height = 0)
            Assert.Equal("400.00", Field(Of Control)(v, "debitTotalAmttxt").Text)
            ' the row's Edit puts its amount back into the amount box
            Dim grid = Field(Of DataGridView)(v, "records_Gridview")
            ' Row 0 is the only row, added by addbtn just above.
            Raise(v, "records_Gridview_CellContentClick", New DataGridViewCellEventArgs(grid.Columns("btn").Index, 0))
            Assert.Equal("400.00", Field(Of TextBox)(v, "amountTxt").Text)
            DisposeScreen(v)
        End Using
    End Sub

    <Fact>
    Public Sub DayBookReportSelectsTheChosenDaysAndFinancialYear()
        Dim im = SignIn()
        PostVoucher(im, "Receipt", NewCustomer(im, "Daybook Customer"), "Cash A/c", "90")

        Menu(im, "DayBookToolStripMenuItem3")
        Dim d = Screen(Of daybook)()
        Dim shown As New List(Of String)
        ' No answer is passed here, and the test expects no message at all during printing.
        Using AnswerMessageBoxes(shown)
            Field(Of RadioButton)(d, "report2_rad").Checked = True
            Click(d, "printBtn")
            Field(Of RadioButton)(d, "A4_rad").Checked = True
            Click(d, "printSubBtn")
        End Using
        Assert.Empty(shown)

        Dim t = Date.Today
        ' Builds the DateTime literal of the selection formula for today; for example, h
        ' "23,59,59" gives the last second of the day.
        Dim at = Function(h As String) "DateTime(" & t.Year & "," & t.Month & "," & t.Day & "," & h & ")"
        Dim view = ViewerText(Screen(Of report)())
        Assert.Contains("Report: day_book_report_En_1.rpt", view)
        Assert.Contains("Selection formula: (Date({day_book.date}) + TimeValue(Left(CStr({day_book.time}), 8))) >= " & at("0,0,0") &
                        " AND (Date({day_book.date}) + TimeValue(Left(CStr({day_book.time}), 8))) <= " & at("23,59,59") &
                        " AND {day_book.financial_year} = " & Val(Class_sharedData.financialYear), view)
        Screen(Of report)().Close()
        DisposeScreen(d)
    End Sub

    <Fact>
    Public Sub A4InvoiceSavedAsPdfIsWrittenToTheInvoiceFolder()
        SignIn()
        ' the invoice folder beside the program, as installed
        Dim pdf = Path.Combine(Application.StartupPath, "invoice", "Sales Invoice-PDF7.pdf")
        Directory.CreateDirectory(Path.GetDirectoryName(pdf))
        ' Removed first, so the file read below can only have been written by this print.
        File.Delete(pdf)
        Dim shown As New List(Of String)
        Using AnswerMessageBoxes(shown)
            ' as voucherForm.ReportShow hands a saved invoice on with "Save PDF" checked
            Dim a4 As New ClassPrintA4Invoice() With {.PrintMode = "Pdf", .VoucherNo = "PDF7", .Parent_Voucher = "Sales Invoice"}
            ' Called directly, without the invoice screen, with the values a saved invoice would
            ' pass when "Save PDF" is checked.
            a4.A4_InvoicePrint()
        End Using
        Assert.Empty(shown)
        ' The first four bytes of a PDF file are the ASCII text %PDF.
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(pdf), 0, 4))
        File.Delete(pdf)
    End Sub
End Class
