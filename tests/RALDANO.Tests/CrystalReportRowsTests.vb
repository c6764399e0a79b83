' Reports whose rows the Crystal stand-in reads through the program's own selection formula, from the
' program's screens signed in as admin on the SQL Server stand-in.

Public Class CrystalReportRowsTests

    ''' <summary>Opens a sales invoice from its menu, adds barcode as the search box takes it and saves it in cash.</summary>
    Private Shared Function SaveSale(im As inventory_management, barcode As String, pdf As Boolean) As String
        ' Voucher opens the sales invoice through the main form's menu item and enters the
        ' barcode, leaving the form open so the PDF box can still be set before Save runs.
        Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", barcode, Nothing)
        Field(Of CheckBox)(v, "save_pdf_check").Checked = pdf
        ' Save returns the number the screen gave the voucher. The form is closed afterwards so
        ' that the next call opens a new invoice rather than editing this one.
        Dim no = Save(v)
        v.Close()
        Return no
    End Function

    <Fact>
    Public Sub A4InvoicePdfHoldsOnlyItsOwnInvoice()
        Dim shown As New List(Of String)
        Dim first As String = Nothing, second As String = Nothing, text As String = Nothing
        ' this computer's printer settings, as the settings screen keeps them: an A4 printer
        UseTestDatabase()
        ' This computer's row is deleted before it is inserted, so a row left by an earlier run
        ' cannot make a second match. The lookup by ComputerName then finds exactly the row
        ' written below.
        Exec("DELETE FROM [printer_settings] WHERE system_name = @p0", SystemInformation.ComputerName)
        ' The printer type A4 is what this test depends on: the PDF read below has to come from
        ' the A4 invoice print rather than from a receipt.
        Exec("INSERT INTO [printer_settings] ([company], [branch], [system_name], [receipt_printer1], [printer_type], [printing_copy], [default_print_mode]) VALUES (1, 1, @p0, 'PDF', 'A4', '1', 'Off')", SystemInformation.ComputerName)
        SignedIn(shown, Sub(im)
                            NewProduct(im, "RR100", "40", "50")
                            NewProduct(im, "RR200", "70", "80")
                            ' The first sale is saved without a PDF. It only puts a second invoice
                            ' into the view, worth 50 + 15 % = 57.50, which the second invoice's
                            ' report has to leave out.
                            first = SaveSale(im, "RR100", False)
                            Dim pdf = Path.Combine(Application.StartupPath, "invoice", "Sales Invoice-" & (Val(first) + 1) & ".pdf")
                            Directory.CreateDirectory(Path.GetDirectoryName(pdf))
                            ' The folder is created and any old file is deleted, so PdfText can
                            ' only read a file written by the save below.
                            File.Delete(pdf)
                            second = SaveSale(im, "RR200", True)
                            text = PdfText(pdf)
                        End Sub)
        ' The printer row is removed again, so other tests on this computer find no A4 setting for
        ' it.
        Exec("DELETE FROM [printer_settings] WHERE system_name = @p0", SystemInformation.ComputerName)
        Assert.Equal(CStr(Val(first) + 1), second)
        ' the second invoice's row: its number and its net amount (80 and 15 % VAT), not the first's 57.50
        Assert.Matches("Table voucher_invoice_view \(1 rows\)", text)
        Assert.Matches("voucher_no\s+" & second & "\s", text)
        Assert.Contains("92.00", text)
        Assert.DoesNotContain("57.50", text)
    End Sub

    <Theory>
    <InlineData("Sales Invoice", "Invoice_AR_A4_LetterHead_3.rpt")>
    <InlineData("Delivery Challan", "Invoice_AR_A4_LetterHead_4.rpt")>
    Public Sub A4VoucherInArabicOnLetterheadIsExportedFromItsTemplate(voucher As String, template As String)
        Dim shown As New List(Of String)
        UseTestDatabase()
        Class_sharedData.company_id = 1 : Class_sharedData.branch_id = 1
        ' The file name is the voucher name, then "-LH-", then the number set below. For example,
        ' "Delivery Challan-LH-7.pdf".
        Dim pdf = Path.Combine(Application.StartupPath, "invoice", voucher & "-LH-7.pdf")
        Directory.CreateDirectory(Path.GetDirectoryName(pdf))
        File.Delete(pdf)
        ' the voucher's print settings, as the invoice format screen keeps them: printed on letterhead
        Exec("UPDATE [invoicePrintFields] SET [require] = 'Yes' WHERE [fields_en] = 'Header Format With Letterhead' AND [voucher_name] = (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] = @p0)", voucher)
        Try
            ' Message boxes raised while printing are answered and recorded in shown instead of
            ' blocking. Assert.Empty later proves that none were raised.
            Using AnswerMessageBoxes(shown)
                ' The print class is driven directly, with no screen open. Arabic plus letterhead
                ' should pick the template named in InlineData, and PrintMode "Pdf" makes it write
                ' the file read below.
                Dim a4 As New ClassPrintA4Invoice() With {.language = "AR", .Parent_Voucher = voucher, .VoucherNo = "LH-7", .PrintMode = "Pdf"}
                a4.A4_InvoicePrint()
            End Using
        Finally
            Exec("UPDATE [invoicePrintFields] SET [require] = 'No' WHERE [fields_en] = 'Header Format With Letterhead' AND [voucher_name] = (SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] = @p0)", voucher)
        End Try
        Assert.Empty(shown)
        ' The test finds out which .rpt produced the PDF by looking for the template's file name
        ' in the PDF's text.
        Assert.Contains(template, PdfText(pdf))
    End Sub

    <Fact>
    Public Sub SalesReportOfAPaymentTypeSelectsOnlyThatPaymentType()
        Dim shown As New List(Of String)
        Dim formula As String = Nothing
        SignedIn(shown, Sub(im)
                            ' the sales report screen, the payment type Cash chosen
                            Dim s As New Sales_report()
                            s.Show()
                            ' DoEvents lets the screen finish loading, which fills the payment
                            ' type list before FindStringExact searches it.
                            Application.DoEvents()
                            Dim pay = Field(Of ComboBox)(s, "paytypecomb")
                            ' If "Cash" is not in the list, FindStringExact returns -1 and the
                            ' selection is cleared. The formula assertion would then fail.
                            pay.SelectedIndex = pay.FindStringExact("Cash")
                            Click(s, "searchBtn")
                            ' The viewer on the report screen that searchBtn opened is read before
                            ' that screen is closed. Only its SelectionFormula is checked here,
                            ' not its rows.
                            formula = Field(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(Screen(Of report)(), "CrystalReportViewer1").SelectionFormula
                            Screen(Of report)().Close()
                            DisposeScreen(s)
                        End Sub)
        ' Contains is used rather than Equal, so the formula may hold other clauses next to the
        ' payment type.
        Assert.Contains("{voucher_payment_details.payment_type_name} = 'Cash'", formula)
    End Sub

    <Fact>
    Public Sub BelowMinimumStockReportListsOnlyTheItemsBelowTheirMinimum()
        Dim shown As New List(Of String)
        Dim listed As String() = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "SM050", "4", "5")
                            NewProduct(im, "SM100", "4", "5")
                            ' the minimum stocks, as the product master keeps them
                            Exec("UPDATE [Product_master] SET [min_stock] = 50 WHERE [ProductId] = (SELECT [ProductId] FROM [product_items] WHERE [barcode] = 'SM050')")
                            Exec("UPDATE [Product_master] SET [min_stock] = 100 WHERE [ProductId] = (SELECT [ProductId] FROM [product_items] WHERE [barcode] = 'SM100')")
                            ' The purchases bring SM050 to 25, below its 50, and SM100 to 300,
                            ' above its 100. Each purchase form is closed so that the next Voucher
                            ' call opens a new one.
                            Save(Voucher(im, "PurchaseInvoiceToolStripMenuItem2", "SM050", "25"))
                            Opened(Of voucherForm)().Close()
                            Save(Voucher(im, "PurchaseInvoiceToolStripMenuItem2", "SM100", "300"))
                            Opened(Of voucherForm)().Close()
                            ' REPORTS > STOCK DETAILS, below minimum only
                            Menu(im, "StockDetailsToolStripMenuItem")
                            Dim s = Screen(Of Stock_report)()
                            Field(Of CheckBox)(s, "below_min_qty_check").Checked = True
                            Click(s, "searchBtn")
                            ' The viewer's only DataGridView holds the rows the report was given.
                            ' Single fails if there is none or more than one.
                            Dim grid = Controls(Field(Of Control)(Screen(Of report)(), "CrystalReportViewer1")).OfType(Of DataGridView)().Single()
                            listed = CType(grid.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("barcode"))).ToArray()
                            DisposeScreen(s)
                        End Sub)
        ' Comparing arrays requires exactly one row, so SM100, which is above its minimum, must be
        ' missing.
        Assert.Equal({"SM050"}, listed)
    End Sub

    <Fact>
    Public Sub StockReportOfAWarehouseListsOnlyTheItemsKeptInIt()
        Dim shown As New List(Of String)
        Dim listed As String() = Nothing
        SignedIn(shown, Sub(im)
                            ' a warehouse of its own, and two items of one category of which only the first is kept in it, as the product master keeps them
                            Exec("DELETE FROM [warehouse_master] WHERE [ID] = 9102")
                            Exec("INSERT INTO [warehouse_master] ([ID], [warehouseEN], [warehouseAR], [status], [company], [branch]) VALUES (9102, 'SW Store', N'مخزن الأصناف', 1, 1, 1)")
                            NewProduct(im, "SW100", "4", "5")
                            NewProduct(im, "SW200", "4", "5")
                            Exec("UPDATE [Product_master] SET [store] = 9102 WHERE [ProductId] = (SELECT [ProductId] FROM [product_items] WHERE [barcode] = 'SW100')")
                            ' SW200 is moved into SW100's category. The category filter alone
                            ' would then list both items, so only the warehouse filter can leave
                            ' SW200 out.
                            Exec("UPDATE [Product_master] SET [category] = (SELECT [category] FROM [Product_master] WHERE [ProductId] = (SELECT [ProductId] FROM [product_items] WHERE [barcode] = 'SW100')) WHERE [ProductId] = (SELECT [ProductId] FROM [product_items] WHERE [barcode] = 'SW200')")
                            ' REPORTS > STOCK DETAILS, the category and the warehouse chosen
                            Menu(im, "StockDetailsToolStripMenuItem")
                            Dim s = Screen(Of Stock_report)()
                            Dim cat = Field(Of ComboBox)(s, "category")
                            cat.SelectedIndex = cat.FindStringExact("Cat SW100")
                            Field(Of RadioButton)(s, "warehouse_button").Checked = True
                            Dim box = Field(Of ComboBox)(s, "warehouse")
                            box.SelectedIndex = box.FindStringExact("SW Store")
                            Click(s, "searchBtn")
                            Dim grid = Controls(Field(Of Control)(Screen(Of report)(), "CrystalReportViewer1")).OfType(Of DataGridView)().Single()
                            ' The barcodes are sorted so the result does not depend on the order
                            ' of the report's rows.
                            listed = CType(grid.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("barcode"))).OrderBy(Function(b) b).ToArray()
                            DisposeScreen(s)
                        End Sub)
        Assert.Equal({"SW100"}, listed)
    End Sub

    <Fact>
    Public Sub GoodsTransferReportInArabicListsTheTransfersOfTheChosenWarehouse()
        Dim shown As New List(Of String)
        Dim listed As String() = Nothing
        SignedIn(shown, Sub(im)
                            ' a warehouse with both names and a transfer out of it today, as the transfer screen keeps them
                            Exec("DELETE FROM [Warehouse_stock] WHERE [Transaction_no] = 9101")
                            Exec("DELETE FROM [warehouse_master] WHERE [ID] = 9101")
                            Exec("INSERT INTO [warehouse_master] ([ID], [warehouseEN], [warehouseAR], [status], [company], [branch]) VALUES (9101, 'GT Store', N'مخزن النقل', 1, 1, 1)")
                            Exec("INSERT INTO [Warehouse_stock] ([Transaction_no], [barcode], [date], [Qty], [From_warehouse], [status]) VALUES (9101, 'GT100', @p0, 5, 9101, 'Open')", Date.Today)
                            ' REPORTS > GOODS TRANSFER DETAILS in Arabic, the warehouse chosen by its Arabic name
                            Dim label = Item(Screen(Of inventory_management)(), "ToolStripStatusLabel5")
                            ' The status label's text is the language the screens read. It is
                            ' saved here and put back in Finally, so later tests keep it even if
                            ' this one fails.
                            Dim lang = label.Text
                            label.Text = "AR"
                            Try
                                Menu(im, "GoodsTransferDetailsToolStripMenuItem")
                                Dim g = Screen(Of goods_transfer_rpt)()
                                Dim box = Field(Of ComboBox)(g, "from_warehouse")
                                ' The warehouse is picked by its Arabic name. GT100 comes back
                                ' only if the Arabic entry leads the report to warehouse 9101.
                                box.SelectedIndex = box.FindStringExact("مخزن النقل")
                                Click(g, "Priviewbtn")
                                Dim grid = Controls(Field(Of Control)(Screen(Of report)(), "CrystalReportViewer1")).OfType(Of DataGridView)().Single()
                                listed = CType(grid.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("barcode"))).ToArray()
                                DisposeScreen(g)
                            Finally
                                label.Text = lang
                            End Try
                        End Sub)
        Assert.Equal({"GT100"}, listed)
    End Sub
End Class
