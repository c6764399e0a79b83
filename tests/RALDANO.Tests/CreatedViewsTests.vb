' The screens that read the views and tables the create code makes for them: cash in
' hand, stock account, expiry alert, documents register and account processing, reached from the
' inventory_management menus on products, purchases and sales entered through the program's own screens.
Public Class CreatedViewsTests

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this constructor runs before every test in
    ''' the class.
    ''' </summary>
    Public Sub New()
        ' the voucher grid's expiry column with its date button, as the settings screen keeps it shown;
        ' the main window reads it when it loads, so it is set before any sign-in of this process
        UseTestDatabase()
        ' Setting visible_Status to Yes shows the Expiry Date column, which the expiry tests below
        ' fill in.
        Exec("UPDATE [coulmn_visible_master] SET visible_Status = 'Yes' WHERE column_name = 'Expiry Date'")
    End Sub

    <Fact>
    Public Sub CashInHandListsTheCashMovementsAndTheirBalance()
        Dim shown As New List(Of String)
        ' The grid rows, the balance label and the voucher numbers are read inside the session and
        ' checked after it ends.
        Dim rows As List(Of DataGridViewRow) = Nothing
        Dim balance As String = Nothing, sold As String = Nothing, bought As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "CH100", "40", "50")
                            ' Save returns the voucher number, which picks out this run's rows
                            ' below: 10 bought at 40 and one sold at 50.
                            bought = Save(Voucher(im, "PurchaseInvoiceToolStripMenuItem2", "CH100", "10"))
                            sold = Save(Voucher(im, "SalesInvoiceToolStripMenuItem", "CH100", Nothing))
                            Menu(im, "CashInHandToolStripMenuItem")
                            Dim c = Opened(Of Cash_in_hand)()
                            rows = Field(Of DataGridView)(c, "DataGridView4").Rows.Cast(Of DataGridViewRow)().ToList()
                            balance = Field(Of Label)(c, "amt_lbl").Text
                            c.Close()
                        End Sub)
        ' Column 4 holds the amount, and the colour of that cell tells a cash inflow from an
        ' outflow.
        Dim amount = Function(r As DataGridViewRow) CDec(r.Cells(4).Value)
        ' the cash sale came in (green) and the cash purchase went out (red)
        Assert.Equal({50D, 7.5D}, rows.Where(Function(r) CStr(r.Cells(0).Value) = sold AndAlso CStr(r.Cells(1).Value) = "Sales Invoice" AndAlso r.Cells(4).Style.ForeColor = Drawing.Color.Green).Select(amount).OrderByDescending(Function(a) a).ToArray())
        ' The purchase gives two red rows, 400 for 10 at 40 and its tax of 60.
        Assert.Equal({400D, 60D}, rows.Where(Function(r) CStr(r.Cells(0).Value) = bought AndAlso CStr(r.Cells(1).Value) = "Purchase Invoice" AndAlso r.Cells(4).Style.ForeColor = Drawing.Color.Red).Select(amount).OrderByDescending(Function(a) a).ToArray())
        ' the balance is what came in less what went out
        Dim net = rows.Sum(Function(r) If(r.Cells(4).Style.ForeColor = Drawing.Color.Green, amount(r), -amount(r)))
        ' The label's text must parse as a decimal equal to that net.
        Assert.Equal(net, CDec(balance))
    End Sub

    <Fact>
    Public Sub StockAccountShowsTheValueOfTheStockBoughtAndSold()
        Dim shown As New List(Of String)
        Dim before, after As Decimal
        SignedIn(shown, Sub(im)
                            NewProduct(im, "SA200", "40", "50")
                            Menu(im, "StockAccountToolStripMenuItem")
                            Dim s = Opened(Of stock_account)()
                            ' Both dates are set to today so that the display covers today's
                            ' vouchers.
                            Field(Of DateTimePicker)(s, "fromdate1").Value = Today
                            Field(Of DateTimePicker)(s, "todate1").Value = Today
                            Click(s, "Display_btn")
                            ' The stock value is read before the vouchers are saved, so the
                            ' difference holds whatever stock earlier tests left behind.
                            before = CDec(Field(Of TextBox)(s, "stock_amt").Text)
                            Save(Voucher(im, "PurchaseInvoiceToolStripMenuItem2", "SA200", "10"))
                            Save(Voucher(im, "SalesInvoiceToolStripMenuItem", "SA200", Nothing))
                            Click(s, "Display_btn")
                            after = CDec(Field(Of TextBox)(s, "stock_amt").Text)
                            s.Close()
                        End Sub)
        ' 10 bought less 1 sold, at the cost of 40
        Assert.Equal(360D, after - before)
    End Sub

    ' A new item (cost 40, price 50) bought 5 times on a purchase invoice, its expiry date 10 days ahead set
    ' through the date button of the voucher.
    Private Shared Sub BoughtExpiringIn10Days(im As inventory_management, barcode As String)
        NewProduct(im, barcode, "40", "50")
        Dim v = Voucher(im, "PurchaseInvoiceToolStripMenuItem2", barcode, "5")
        ' warrantyBtn opens the date entry, and its picker and OK button set the line's expiry
        ' date before the save.
        Click(v, "warrantyBtn")
        Field(Of DateTimePicker)(v, "warrantyDatePicker").Value = Today.AddDays(10)
        Click(v, "warrantyOkBtn")
        Save(v)
    End Sub

    <Fact>
    Public Sub ExpiryAlertListsAnItemBoughtWithANearExpiryDate()
        Dim shown As New List(Of String)
        Dim row As DataGridViewRow = Nothing
        SignedIn(shown, Sub(im)
                            BoughtExpiringIn10Days(im, "EX300")
                            Menu(im, "ItemExpireStockToolStripMenuItem")
                            ' FirstOrDefault leaves row as Nothing when the item is not listed,
                            ' and the NotNull check then fails.
                            row = Field(Of DataGridView)(Opened(Of expire_alert)(), "DataGridView1").Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(r.Cells("barcode").Value) = "EX300")
                        End Sub)
        Assert.NotNull(row)
        Assert.Equal("Item EX300", CStr(row.Cells("product_name").Value))
        ' The listed date is compared as text, in the format that FormatDate gives it.
        Assert.Equal(ClassFormControls.FormatDate(Today.AddDays(10)), CStr(row.Cells("expire_date").Value))
        ' The stock shown must be the 5 bought.
        Assert.Equal(5D, CDec(row.Cells("Stock").Value))
    End Sub

    <Fact>
    Public Sub ExpiryAlertUnderAGregorianArabicCultureListsAnItemNearItsExpiry()
        Dim shown As New List(Of String)
        Dim row As DataGridViewRow = Nothing
        SignedIn(shown, Sub(im)
                            BoughtExpiringIn10Days(im, "EX310")
                            ' an Egyptian Arabic desktop: Arabic, with the Gregorian calendar
                            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ar-EG")
                            Menu(im, "ItemExpireStockToolStripMenuItem")
                            row = Field(Of DataGridView)(Opened(Of expire_alert)(), "DataGridView1").Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(r.Cells("barcode").Value) = "EX310")
                        End Sub)
        Assert.NotNull(row)
    End Sub

    <Fact>
    Public Sub ExpiryAlertListsTheItemsBoughtWithDatesPickedOnTheExpiryPicker()
        Dim shown As New List(Of String)
        Dim listed As String() = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "EP500", "40", "50")
                            NewProduct(im, "EP600", "30", "45")
                            Menu(im, "PurchaseInvoiceToolStripMenuItem2")
                            Dim v = Opened(Of voucherForm)()
                            Dim picker = Field(Of DateTimePicker)(v, "expiry_datetPicker")
                            ' Each pair is a barcode and the number of days ahead of its expiry:
                            ' 31 days for EP500 and 36 for EP600.
                            For Each line In {("EP500", 31), ("EP600", 36)}
                                Field(Of TextBox)(v, "barcode_txt").Text = line.Item1
                                Raise(v, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                                ' a date picked on the picker reaches it under Mono as a change of its value while it has the focus
                                Assert.True(picker.Focus())
                                picker.Value = Today.AddDays(line.Item2)
                                Field(Of TextBox)(v, "qtytxt").Text = "4"
                                ' The add handler is raised directly, putting each line with 4 of
                                ' the item on the voucher.
                                Raise(v, "addbtn_Click", EventArgs.Empty)
                            Next
                            Save(v)
                            Menu(im, "ItemExpireStockToolStripMenuItem")
                            ' Only the EP rows are kept, each given as its barcode and expiry date
                            ' joined by a space.
                            listed = Field(Of DataGridView)(Opened(Of expire_alert)(), "DataGridView1").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Convert.ToString(r.Cells("barcode").Value).StartsWith("EP")).Select(Function(r) CStr(r.Cells("barcode").Value) & " " & CStr(r.Cells("expire_date").Value)).ToArray()
                        End Sub)
        ' Both items must be listed in this order with their own dates, so one date reused for
        ' both lines fails the test.
        Assert.Equal({"EP500 " & ClassFormControls.FormatDate(Today.AddDays(31)), "EP600 " & ClassFormControls.FormatDate(Today.AddDays(36))}, listed)
    End Sub

    <Fact>
    Public Sub DocumentSavedInTheRegisterIsListed()
        Dim shown As New List(Of String)
        Dim listed As String() = Nothing
        SignedIn(shown, Sub(im)
                            Menu(im, "DocumentsRecordsToolStripMenuItem")
                            Dim d = Opened(Of Document_record)()
                            Dim tabs = Field(Of TabControl)(d, "TabControl1")
                            tabs.SelectedTab = tabs.TabPages("TabPage3")   ' the entry tab
                            Field(Of RadioButton)(d, "company_rad").Checked = True
                            Field(Of ComboBox)(d, "doc_name_comb").Text = "Trade Licence"
                            Field(Of TextBox)(d, "doc_no_txt").Text = "TL-2027"
                            Field(Of DateTimePicker)(d, "expire_date_picker").Value = New Date(2027, 3, 31)
                            Click(d, "addbtn")
                            ' Cells 1 to 3, joined with "|", give each listed document's name,
                            ' number and expiry date.
                            listed = Field(Of DataGridView)(d, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", {1, 2, 3}.Select(Function(i) Convert.ToString(r.Cells(i).Value)))).ToArray()
                            d.Close()
                        End Sub)
        ' The expiry date must be listed as 2027-03-31, year first.
        Assert.Contains("Trade Licence|TL-2027|2027-03-31", listed)
    End Sub

    <Fact>
    Public Sub AccountProcessingCorrectsAnInvoiceWhoseAmountsDisagreeWithItsLines()
        Dim shown As New List(Of String)
        Dim sold As String = Nothing, bought As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "AP400", "40", "50")
                            bought = Save(Voucher(im, "PurchaseInvoiceToolStripMenuItem2", "AP400", "2"))
                            sold = Save(Voucher(im, "SalesInvoiceToolStripMenuItem", "AP400", Nothing))
                            ' stored totals that no longer agree with the lines
                            Exec("UPDATE [Sales_invoice] SET gross_amt = 1, net_amt = 1 WHERE voucher_no = @p0", sold)
                            ' Both invoices are given totals of 1, so the processing must
                            ' recompute them from their lines.
                            Exec("UPDATE [purchase_invoice] SET gross_amt = 1, net_amt = 1 WHERE voucher_no = @p0", bought)
                            Menu(im, "AccountProcessingToolStripMenuItem")
                            Dim a = Opened(Of account_processing)()
                            Click(a, "process_btn")
                            a.Close()
                        End Sub)
        ' One item sold at 50 gives a gross of 50 and, with its tax of 7.5, a net of 57.5.
        Assert.Equal(50D, CDec(Scalar("SELECT gross_amt FROM [Sales_invoice] WHERE voucher_no = '" & sold & "'")))
        Assert.Equal(57.5D, CDec(Scalar("SELECT net_amt FROM [Sales_invoice] WHERE voucher_no = '" & sold & "'")))
        ' the cash paid at the checkout stays paid
        Assert.Equal(57.5D, CDec(Scalar("SELECT Paid_amt FROM [Sales_invoice] WHERE voucher_no = '" & sold & "'")))
        ' Two items bought at 40 give a gross of 80 and, with their tax of 12, a net of 92.
        Assert.Equal(80D, CDec(Scalar("SELECT gross_amt FROM [purchase_invoice] WHERE voucher_no = '" & bought & "'")))
        Assert.Equal(92D, CDec(Scalar("SELECT net_amt FROM [purchase_invoice] WHERE voucher_no = '" & bought & "'")))
    End Sub
End Class
