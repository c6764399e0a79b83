' Masters, sales, purchases and stock through the program's own screens, signed in as admin
' on the SQL Server stand-in and reached from the inventory_management menus, as a person would reach them.
Imports System.Reflection

''' <summary>
''' Works masters, sales, purchases, returns, stock and printing through the program's own screens.
''' Each test signs in as admin through SignedIn, drives menus and forms from the
''' inventory_management parent, and afterwards checks either the database rows or the screen values
''' that the work left. The helpers open a grid-entry sales invoice (GridInvoice with TypeLine),
''' read STOCK columns, and list journal postings in a fixed order so that one string can be
''' compared. Message box texts are collected in the shown list, which tests search for a connection
''' error or a quantity message. Settings and constraints changed for a test are put back in Finally
''' blocks.
''' </summary>
Public Class SalesAndMastersTests

    ''' <summary>Signs in as admin through login (which opens inventory_management) and runs job on it.</summary>
    Private Shared Sub SignedIn(shown As List(Of String), job As Action(Of inventory_management))
        ' This runs even when the test has already called UseTestDatabase and seeded rows, and
        ' those tests expect their rows to be there after this second call.
        UseTestDatabase()
        Dim f As New login()
        Try
            ' Each message box's text is appended to shown and answered with OK, so confirmations
            ' and warnings do not block the screens.
            Using AnswerMessageBoxes(shown, DialogResult.OK)
                SignIn(f)
                ' MainForm is the parent that login opened; the cast fails if sign-in opened a
                ' form of some other type.
                job(CType(Class_sharedData.MainForm, inventory_management))
            End Using
        Finally
            ' closing the parent ends the process (End), so it and its login are only hidden, as in the program
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            ' Runs after the parent is hidden, so dialogs that a failed job left open do not carry
            ' over into the next test.
            DisposeDialogs()
        End Try
    End Sub

    Private Shared Function Stock(barcode As String, column As String) As Decimal
        ' Reads one column of the barcode's STOCK row. The tests read CurrentStock, PurchaseQty
        ' and SalesReturnQty.
        Return CDec(Scalar("SELECT [" & column & "] FROM [STOCK] WHERE [barcode] = '" & barcode & "'"))
    End Function

    ''' <summary>
    ''' A sales invoice whose products are entered in its grid (product search "Grid", as the voucher settings
    ''' keep it while the screen opens), with barcode typed as its first line.
    ''' </summary>
    Private Shared Function GridInvoice(im As inventory_management, barcode As String, inclusive As Boolean) As voucherForm
        ' The voucher type is found by its name through a subquery, so the update does not depend
        ' on the id that Sales Invoice has.
        Const sales = "(SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Sales Invoice')"
        ' Grid entry is set only while the menu opens the screen, and TextBox is put back in
        ' Finally. The other tests type into barcode_txt and so need text-box entry.
        Exec("UPDATE [voucherSettings] SET [productSearchBy] = 'Grid' WHERE [voucherType] = " & sales)
        Try
            Menu(im, "SalesInvoiceToolStripMenuItem")
        Finally
            Exec("UPDATE [voucherSettings] SET [productSearchBy] = 'TextBox' WHERE [voucherType] = " & sales)
        End Try
        Dim v = Opened(Of voucherForm)()
        ' Set before the line is typed, so the line's price is worked out in the chosen tax mode.
        Field(Of CheckBox)(v, "inclusiveTaxPrice_checkbox").Checked = inclusive
        TypeLine(v, barcode)
        Return v
    End Function

    ''' <summary>
    ''' Types barcode into the first cell of the grid's new row. Under Mono the grid adds its next new row
    ''' only after its own CellEndEdit, so the handler is raised once more as the typed line stands.
    ''' </summary>
    Private Shared Sub TypeLine(v As voucherForm, barcode As String)
        Dim grid = Field(Of DataGridView)(v, "DataGridView1")
        ' NewRowIndex is the blank row at the grid's end, and the barcode goes into its first
        ' cell.
        Dim row = grid.NewRowIndex
        grid.CurrentCell = grid.Rows(row).Cells(0)
        ' BeginEdit(True) creates the EditingControl that takes the barcode text.
        grid.BeginEdit(True)
        grid.EditingControl.Text = barcode
        grid.EndEdit()
        Raise(v, "DataGridView1_CellEndEdit", New DataGridViewCellEventArgs(0, row))
    End Sub

    Private Shared Function Journal(voucherType As Integer, no As String) As String
        Dim obj As New Class1
        ' Each journal row is joined to its ledger for the ledger's name. The rows are sorted by
        ' ledger name and then by accountsMode, so the postings come out in a fixed order.
        obj.gettable("SELECT l.ledger_name, j.accountsMode, j.debit_amount, j.credit_amount FROM [journal_entry] j INNER JOIN [account_ledger] l ON l.id = j.ledger_name WHERE j.voucher_type = " & voucherType & " AND j.voucher_no = '" & no & "' ORDER BY l.ledger_name, j.accountsMode")
        ' Each row becomes "ledger mode debit/credit" with two decimals, and the rows are joined
        ' with "; ". For example, a 50 sale credited to Sales reads "Sales Cr 0.00/50.00".
        Return String.Join("; ", obj.dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString() & " " & r(1).ToString() & " " & Format(r(2), "0.00") & "/" & Format(r(3), "0.00")))
    End Function

    <Fact>
    Public Sub CustomerSavedFromClientDetailsIsListedThere()
        Dim shown As New List(Of String)
        Dim listed As Boolean
        SignedIn(shown, Sub(im)
                            ' The handlers nest because the menu opens the customer list first,
                            ' and the list's New button then opens the ledger form. Each OnShown
                            ' handles the next form of its type shown while its Using block is
                            ' open.
                            Using OnShown(Of ClientDetailForm)(Sub(list)
                                                                   Using OnShown(Of accountLedgerForm)(Sub(ledger)
                                                                                                           Field(Of TextBox)(ledger, "ledger_name_txt").Text = "Walk Customer A"
                                                                                                           Field(Of TextBox)(ledger, "mob_no_txt").Text = "0501112223"
                                                                                                           Field(Of Button)(ledger, "savebtn").PerformClick()
                                                                                                       End Sub)
                                                                       Field(Of Button)(list, "newbtn").PerformClick()
                                                                   End Using
                                                                   ' Checked once the ledger form has saved and
                                                                   ' returned, so the new customer must appear in the
                                                                   ' open list without reopening it.
                                                                   listed = Field(Of DataGridView)(list, "clientDataGrid").Rows.Cast(Of DataGridViewRow)().Any(Function(r) CStr(r.Cells("ClientName").Value) = "Walk Customer A")
                                                                   list.Close()
                                                               End Sub)
                                Menu(im, "CustomerMasterToolStripMenuItem")
                            End Using
                        End Sub)
        Assert.True(listed)
        ' The customer must be stored as an account ledger under the Sundry Debtors group, found
        ' by both its name and its mobile number.
        Assert.Equal("Sundry Debtors", Scalar("SELECT g.account_group_name FROM [account_ledger] l INNER JOIN [account_group] g ON g.Id = l.parent_group WHERE l.ledger_name = 'Walk Customer A' AND l.Mob_no = '0501112223'"))
    End Sub

    <Fact>
    Public Sub ClientDetailsListsActiveClientsAndComesBackAfterEscape()
        Dim shown As New List(Of String)
        Dim names As New List(Of String)
        Dim visible As Boolean
        UseTestDatabase()
        ' Two customers are seeded under Sundry Debtors with status 1 and 0. The same text goes
        ' into both the English and the Arabic name.
        For Each c In {({"Esc Active", "1"}), ({"Esc Inactive", "0"})}
            Exec("INSERT INTO [account_ledger] ([company], [branch], [ledger_name], [ledger_name_ar], [parent_group], [status], [recordType], [username], [date], [editeddate]) " &
                 "VALUES (1, 1, @p0, @p0, (SELECT [Id] FROM [account_group] WHERE [account_group_name] = 'Sundry Debtors'), @p1, 'user', 1, GETDATE(), GETDATE())", c(0), CInt(c(1)))
        Next
        Try
            SignedIn(shown, Sub(im)
                                Using OnShown(Of ClientDetailForm)(Sub(list)
                                                                       Dim grid = Field(Of DataGridView)(list, "clientDataGrid")
                                                                       names.AddRange(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("ClientName").Value)))
                                                                       ' Escape in the list hides it, and the next search shows it again
                                                                       Raise(list, "clientDataGrid_KeyDown", New KeyEventArgs(Keys.Escape))
                                                                       ' A key release in the name box, here E, runs the
                                                                       ' search again after Escape.
                                                                       Raise(list, "clientnameTxt_KeyUp", New KeyEventArgs(Keys.E))
                                                                       visible = grid.Visible
                                                                       list.Close()
                                                                   End Sub)
                                    Menu(im, "CustomerMasterToolStripMenuItem")
                                End Using
                            End Sub)
        Finally
            ' The two seeded customers are removed even if the test fails.
            Exec("DELETE FROM [account_ledger] WHERE [ledger_name] IN ('Esc Active', 'Esc Inactive')")
        End Try
        Assert.Contains("Esc Active", names)
        Assert.DoesNotContain("Esc Inactive", names)
        Assert.True(visible)
    End Sub

    <Fact>
    Public Sub ProductFromTheMastersIsFoundInASalesInvoice()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' The product's barcode and the names derived from it are PM100, with
                            ' a cost of 40 and a sale price of 50.
                            NewProduct(im, "PM100", "40", "50")
                            Dim line = Field(Of DataGridView)(Voucher(im, "SalesInvoiceToolStripMenuItem", "PM100", Nothing), "DataGridView1").Rows(0)
                            Assert.Equal("Item PM100", line.Cells("Description").Value)
                            Assert.Equal("UPM100", line.Cells("Unit").Value)
                            ' the category's 15 % VAT on the sale price
                            Assert.Equal(57.5D, CDec(line.Cells("Item_total").Value))
                        End Sub)
        ' The product saved from the masters must be a Base Unit item in the category Cat PM100,
        ' with unit UPM100 and cost 40.
        Assert.Equal("Base Unit", Scalar("SELECT pi.mode FROM [product_items] pi INNER JOIN [Product_master] pm ON pm.ProductId = pi.ProductId INNER JOIN [Category_master] c ON c.id = pm.category WHERE pi.barcode = 'PM100' AND c.category_nameEN = 'Cat PM100' AND pi.unit = 'UPM100' AND pi.cost = 40"))
    End Sub

    <Fact>
    Public Sub SalesInvoiceSavedTakesItsNumberTakesStockAndPostsCashSalesAndTax()
        Dim shown As New List(Of String)
        Dim no As String = Nothing, nextNo As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "SI200", "40", "50")
                            Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "SI200", Nothing)
                            ' Save returns the saved number, and the screen then shows the next
                            ' number.
                            no = Save(v)
                            nextNo = Field(Of Control)(v, "invoicenotxt").Text
                        End Sub)
        ' A failed save shows a message starting with Connection Error, which would make the
        ' checks below meaningless.
        Assert.DoesNotContain(shown, Function(m) m.StartsWith("Connection Error"))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Sales_invoice] WHERE voucher_no = '" & no & "' AND net_amt = 57.5")))
        ' For example, saving as 7 must leave 8 on the screen.
        Assert.Equal(CStr(Val(no) + 1), nextNo)
        ' No stock was ever added, so selling one unit leaves -1.
        Assert.Equal(-1D, Stock("SI200", "CurrentStock"))
        ' Under voucher type 2, cash is debited with the 50 sale and its 7.50 VAT as two rows, and
        ' Sales and Output Tax are credited.
        Assert.Equal("Cash A/c Dr 50.00/0.00; Cash A/c Dr 7.50/0.00; Output Tax Cr 0.00/7.50; Sales Cr 0.00/50.00", Journal(2, no))
    End Sub

    <Fact>
    Public Sub PurchaseInvoiceSavedAddsStockAndPostsPurchaseAndInputTax()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PI300", "40", "50")
                            ' Bought in a quantity of 10 at the cost of 40.
                            no = Save(Voucher(im, "PurchaseInvoiceToolStripMenuItem2", "PI300", "10"))
                        End Sub)
        Assert.Equal(10D, Stock("PI300", "PurchaseQty"))
        Assert.Equal(10D, Stock("PI300", "CurrentStock"))
        ' Under voucher type 1, Purchase is debited with 10 × 40 = 400 and Input Tax with 15 % of
        ' that, 60, and cash is credited with both.
        Assert.Equal("Cash A/c Cr 0.00/400.00; Cash A/c Cr 0.00/60.00; Input Tax Dr 60.00/0.00; Purchase Dr 400.00/0.00", Journal(1, no))
    End Sub

    <Fact>
    Public Sub PurchasePriceHistoryOfAnItemBoughtOftenShowsItsLatestPurchase()
        Dim shown As New List(Of String)
        Dim dates As List(Of String) = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PH350", "40", "50")
                            Dim v = Voucher(im, "PurchaseInvoiceToolStripMenuItem2", "PH350", "1")
                            Dim no = Save(v)
                            ' twenty earlier purchases of the item, one a day in January 2020
                            For i = 1 To 20
                                ' Each earlier purchase copies the saved invoice's header and line
                                ' as PH1 to PH20, dated 1 to 20 January 2020 and priced 31 to 50.
                                Exec("INSERT INTO [purchase_invoice] ([company],[branch],[voucher_no],[client],[date]) SELECT [company],[branch],@p0,[client],@p1 FROM [purchase_invoice] WHERE voucher_no = @p2", "PH" & i, New Date(2020, 1, i), no)
                                Exec("INSERT INTO [purchase_transaction] ([company],[branch],[voucher_no],[itemid],[price]) SELECT [company],[branch],@p0,[itemid],@p1 FROM [purchase_transaction] WHERE voucher_no = @p2", "PH" & i, 30 + i, no)
                            Next
                            Field(Of TextBox)(v, "barcode_txt").Text = "PH350"
                            ' Focus on the price box, with the barcode filled in, fills
                            ' itemdetailGrid with the item's past purchases.
                            Raise(v, "pricetxt_GotFocus", EventArgs.Empty)
                            dates = Field(Of DataGridView)(v, "itemdetailGrid").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CDate(r.Cells("date").Value).ToString("yyyy-MM-dd")).ToList()
                        End Sub)
        ' Twenty-one purchases exist but the grid shows twenty, so the one left out must be an old
        ' one: the purchase saved today comes first.
        Assert.Equal(20, dates.Count)
        Assert.Equal(Date.Today.ToString("yyyy-MM-dd"), dates(0))
    End Sub

    <Fact>
    Public Sub PurchaseItemAddedAgainCarriesItsPercentDiscountAsAnAmount()
        Dim shown As New List(Of String)
        Dim row As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PD350", "40", "50")
                            Dim v = Voucher(im, "PurchaseInvoiceToolStripMenuItem2", "PD350", "1")
                            ' a 10 % discount on the line, then the same item added again with the entry's own fixed type
                            Dim line = Field(Of DataGridView)(v, "DataGridView1").Rows(0)
                            line.Cells("disctype").Value = "%"
                            line.Cells("Discount").Value = 10
                            Field(Of TextBox)(v, "barcode_txt").Text = "PD350"
                            ' Enter in the barcode box looks the item up, and the add button then
                            ' puts the second unit onto the existing line.
                            Raise(v, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            Field(Of TextBox)(v, "qtytxt").Text = "1"
                            Raise(v, "addbtn_Click", EventArgs.Empty)
                            row = CStr(line.Cells("Qty").Value) & " " & CStr(line.Cells("disctype").Value) & " " & CStr(line.Cells("Discount").Value) & " " & CStr(line.Cells("Amount").Value)
                        End Sub)
        ' the 10 % took 4.60 off the first 46 (40 with its 15 % VAT), and stays 4.60 off once the line turns fixed: 2 x 46 less 4.60
        Assert.Equal("2 Fixed 4.60 87.40", row)
    End Sub

    <Fact>
    Public Sub SalesInvoiceItemWithStateTaxTakesItInPriceNetAndItsOwnColumn()
        Dim shown As New List(Of String)
        Dim line As String = Nothing, no As String = Nothing
        SignedIn(shown, Sub(im)
                            ' The sale price is 100, so each 15 % tax is 15.
                            NewProduct(im, "GS450", "40", "100")
                            ' the category's 15 % VAT/CGST, the same 15 % as SGST, and no IGST or cess
                            Exec("UPDATE [Category_master] SET [sgst_tax_id] = [vat_cgst_tax_id], [igst_tax_id] = (SELECT [id] FROM [tax_master] WHERE [tax_percentage] = 0), [cess_tax_id] = (SELECT [id] FROM [tax_master] WHERE [tax_percentage] = 0) WHERE [category_nameEN] = 'Cat GS450'")
                            ' The tax-inclusive invoice is only read and never saved; a second,
                            ' exclusive invoice is opened and saved next.
                            Dim v = GridInvoice(im, "GS450", True)
                            Dim r = Field(Of DataGridView)(v, "DataGridView1").Rows(0)
                            line = CStr(r.Cells("Price").Value) & " " & CStr(r.Cells("vat_cgst_amount").Value) & " " & CStr(r.Cells("sgstAmt").Value)
                            no = Save(GridInvoice(im, "GS450", False))
                        End Sub)
        Assert.DoesNotContain(shown, Function(m) m.StartsWith("Connection Error"))
        ' tax-inclusive, the price carries both taxes: 100 + 15 + 15
        Assert.Equal("130.00 15.00 15.00", line)
        ' exclusive, the saved net takes both taxes, and each tax keeps its own column
        Dim obj As New Class1
        obj.gettable("SELECT net_amt, vat_cgst_amount, sgst_amount FROM [Sales_invoice] WHERE voucher_no = '" & no & "'")
        ' Each column is formatted to two decimals, so the numbers compare as text.
        Assert.Equal("130.00 15.00 15.00", String.Join(" ", obj.dt.Rows(0).ItemArray.Select(Function(x) Format(x, "0.00"))))
    End Sub

    <Fact>
    Public Sub GridSaleOfAnItemWhoseCategoryWasSavedOnScreenTakesItsVatOnce()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            ' the category screen outside India shows only the VAT (15 %)
                            NewProduct(im, "GV100", "40", "100")
                            ' Exclusive of tax: 100 plus 15 % VAT gives a net of 115, with nothing
                            ' in the other tax columns.
                            no = Save(GridInvoice(im, "GV100", False))
                        End Sub)
        Dim obj As New Class1
        obj.gettable("SELECT net_amt, vat_cgst_amount, sgst_amount, igst_amount, cess_amount FROM [Sales_invoice] WHERE voucher_no = '" & no & "'")
        Assert.Equal("115.00 15.00 0.00 0.00 0.00", String.Join(" ", obj.dt.Rows(0).ItemArray.Select(Function(x) Format(x, "0.00"))))
    End Sub

    <Fact>
    Public Sub SalesItemTypedAgainInTheGridKeepsItsPercentDiscountAPercentage()
        Dim shown As New List(Of String)
        Dim row As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "GP460", "40", "100")
                            Dim v = GridInvoice(im, "GP460", False)
                            ' a 10 % discount on the line, then the same barcode typed on the next line
                            Dim line = Field(Of DataGridView)(v, "DataGridView1").Rows(0)
                            line.Cells("disctype").Value = "%"
                            line.Cells("Discount").Value = 10
                            TypeLine(v, "GP460")
                            row = Format(Val(line.Cells("Qty").Value), "0") & " " & CStr(line.Cells("disctype").Value) & " " & CStr(line.Cells("Amount").Value)
                        End Sub)
        ' merged into the first line: 2 x 100 less 10 %
        Assert.Equal("2 % 180.00", row)
    End Sub

    <Fact>
    Public Sub PromotionTakesTheVatOfEachLineAtItsOwnRate()
        Dim shown As New List(Of String)
        Dim totals As String = Nothing
        UseTestDatabase()
        ' The current promotion setting is saved first and restored in Finally, NULL as NULL.
        Dim promotions = Scalar("SELECT [promotions] FROM [settings]")
        ' A promotion of 10, which the assertion below takes as 10 % off the total.
        Exec("UPDATE [settings] SET [promotions] = 10")
        Try
            SignedIn(shown, Sub(im)
                                NewProduct(im, "PV470", "40", "100")
                                NewProduct(im, "PZ470", "40", "100")
                                ' the second item zero-rated
                                Exec("UPDATE [Category_master] SET [vat_cgst_tax_id] = (SELECT [id] FROM [tax_master] WHERE [tax_percentage] = 0) WHERE [category_nameEN] = 'Cat PZ470'")
                                Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "PV470", Nothing)
                                ' The second, zero-rated item is added with Enter in the barcode
                                ' box, next to the first line.
                                Field(Of TextBox)(v, "barcode_txt").Text = "PZ470"
                                Raise(v, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                                totals = Field(Of Control)(v, "vattext").Text & " " & Field(Of Control)(v, "Netamttxt").Text
                            End Sub)
        Finally
            Exec("UPDATE [settings] SET [promotions] = @p0", If(promotions, DBNull.Value))
        End Try
        ' 10 % off 200 leaves 180, and only the first 100 carries 15 % VAT: 13.50
        Assert.Equal("13.50 193.50", totals)
    End Sub

    <Fact>
    Public Sub ScaleBarcodeInASalesInvoiceBillsItsWeight()
        Dim shown As New List(Of String)
        Dim line As String = Nothing
        UseTestDatabase()
        Dim machine = Scalar("SELECT [Weighing_Machine] FROM [settings]"), readType = Scalar("SELECT [Weighing_Read_type] FROM [settings]")
        ' A weighing machine that reads the weight from the scale barcode.
        Exec("UPDATE [settings] SET [Weighing_Machine] = 'Yes', [Weighing_Read_type] = 'Weight'")
        Try
            SignedIn(shown, Sub(im)
                                NewProduct(im, "2104500", "4", "10")
                                ' item 2104500 weighing 01.250
                                Dim r = Field(Of DataGridView)(GridInvoice(im, "2104500012500", False), "DataGridView1").Rows(0)
                                line = Format(Val(r.Cells("Qty").Value), "0.000") & " " & CStr(r.Cells("Amount").Value)
                            End Sub)
        Finally
            Exec("UPDATE [settings] SET [Weighing_Machine] = @p0, [Weighing_Read_type] = @p1", If(machine, DBNull.Value), If(readType, DBNull.Value))
        End Try
        ' The weight of 1.250 at the price of 10 bills 12.50.
        Assert.Equal("1.250 12.50", line)
    End Sub

    <Fact>
    Public Sub StockButtonShowsTheCountOfAnItemWithoutConversion()
        Dim shown As New List(Of String)
        Dim count As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "SB700", "40", "50")
                            ' A NULL conversion is the case the stock button must show as a plain
                            ' count.
                            Exec("UPDATE [product_items] SET [conversion] = NULL WHERE [barcode] = 'SB700'")
                            Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "SB700", Nothing)
                            Dim grid = Field(Of DataGridView)(v, "DataGridView1")
                            grid.CurrentCell = grid.Rows(0).Cells(0)
                            Raise(v, "stock_btn_Click", EventArgs.Empty)
                            count = Field(Of TextBox)(v, "stock_counttxt").Text
                        End Sub)
        ' nothing in stock yet, shown as is rather than as units and pieces of a conversion of 0
        Assert.Equal("0", count)
    End Sub

    <Fact>
    Public Sub SalesReturnOfAnInvoiceBringsItsStockBackAndReversesItsPosting()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "SR400", "40", "50")
                            Dim sold = Save(Voucher(im, "SalesInvoiceToolStripMenuItem", "SR400", Nothing))
                            Menu(im, "PurchaseInvoiceToolStripMenuItem")   ' the Sales Return menu
                            Dim v = Opened(Of voucherForm)()
                            ' The sale's number ties the return to it, and the find button then
                            ' opens ReturnForm with that invoice's lines.
                            Field(Of TextBox)(v, "origin_invoice_no").Text = sold
                            Using OnShown(Of ReturnForm)(Sub(r)
                                                             Field(Of Button)(r, "add_all_btn").PerformClick()
                                                             Field(Of Button)(r, "OK").PerformClick()
                                                         End Sub)
                                Field(Of Button)(v, "returnVoucherFindBtn").PerformClick()
                            End Using
                            no = Save(v)
                        End Sub)
        ' The one unit sold comes back, so current stock goes from -1 to 0.
        Assert.Equal(1D, Stock("SR400", "SalesReturnQty"))
        Assert.Equal(0D, Stock("SR400", "CurrentStock"))
        ' Voucher type 3 reverses the sale's posting: Sales Return and Output Tax are debited, and
        ' cash is credited.
        Assert.Equal("Cash A/c Cr 0.00/50.00; Cash A/c Cr 0.00/7.50; Output Tax Dr 7.50/0.00; Sales Return Dr 50.00/0.00", Journal(3, no))
    End Sub

    <Fact>
    Public Sub SalesInvoiceReturnedInPartLeavesOnlyTheRestForTheNextReturn()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "SR410", "40", "50")
                            ' a sale before it, so the invoice's number is not that of its first return
                            Save(Voucher(im, "SalesInvoiceToolStripMenuItem", "SR410", Nothing))
                            Dim s = Voucher(im, "SalesInvoiceToolStripMenuItem", "SR410", Nothing)
                            Field(Of TextBox)(s, "barcode_txt").Text = "SR410"
                            Raise(s, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' This second sale scanned SR410 once more, so it holds two units.
                            Dim sold = Save(s)
                            ' one of the two units returned, then the line's "+" cell clicked twice on the next return
                            For Each clicks In {1, 2}
                                Menu(im, "PurchaseInvoiceToolStripMenuItem")   ' the Sales Return menu
                                Dim v = Opened(Of voucherForm)()
                                Field(Of TextBox)(v, "origin_invoice_no").Text = sold
                                Using OnShown(Of ReturnForm)(Sub(r)
                                                                 Dim g = Field(Of DataGridView)(r, "DataGridView2")
                                                                 For i = 1 To clicks
                                                                     ' Column 14 of the return grid is the line's "+"
                                                                     ' cell.
                                                                     g.CurrentCell = g.Rows(0).Cells(14)
                                                                     Raise(r, "DataGridView2_CellContentClick", New DataGridViewCellEventArgs(14, 0))
                                                                 Next
                                                                 Field(Of Button)(r, "OK").PerformClick()
                                                             End Sub)
                                    Field(Of Button)(v, "returnVoucherFindBtn").PerformClick()
                                End Using
                                no = Save(v)
                            Next
                        End Sub)
        Assert.Contains(shown, Function(m) m.EndsWith("Qty Exceeded"))
        ' no holds the second return, which must have returned only the one unit left.
        Assert.Equal(1D, CDec(Scalar("SELECT SUM([qty]) FROM [Sales_transaction_return] WHERE [voucher_no] = '" & no & "'")))
    End Sub

    <Fact>
    Public Sub OpeningStockIsShownByTheStockStatusScreen()
        Dim shown As New List(Of String)
        Dim row As DataGridViewRow = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "OS500", "40", "50")
                            ' Saved through the stock maintenance menu with a quantity of 12, as
                            ' the item's opening stock.
                            Save(Voucher(im, "StockMaintainToolStripMenuItem", "OS500", "12"))
                            Save(Voucher(im, "SalesInvoiceToolStripMenuItem", "OS500", Nothing))
                            Menu(im, "ItemStockToolStripMenuItem")
                            Dim s = Opened(Of Stock_status)()
                            Field(Of Control)(s, "BarcodeTxt").Text = "OS500"
                            
                            Field(Of Button)(s, "searchbtn").PerformClick()
                            row = Field(Of DataGridView)(s, "stockGrid").Rows(0)
                        End Sub)
        Assert.Equal("12", CStr(row.Cells("opening_stock").Value))
        Assert.Equal("1", CStr(row.Cells("Sales").Value))
        ' 12 in opening stock less the 1 sold leaves 11.
        Assert.Equal("11", CStr(row.Cells("Stock").Value))
    End Sub

    <Fact>
    Public Sub SavedSalesInvoiceIsPreviewedOnAnA4Printer()
        Dim shown As New List(Of String)
        Dim previewed As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Dim selection As String = Nothing
        Dim no As String = Nothing
        ' this computer's printer settings, as the settings screen keeps them: an A4 printer, no print by default
        UseTestDatabase()
        Dim obj As New Class1
        ' The printer settings row is keyed by this computer's name, so only this machine's row is
        ' replaced.
        obj.cmd.Parameters.AddWithValue("@pc", SystemInformation.ComputerName)
        obj.execon("DELETE FROM [printer_settings] WHERE system_name = @pc")
        ' An A4 printer type, one copy and default print mode Off; the preview comes from
        ' printDisplaycheck, which is ticked below.
        obj.execon("INSERT INTO [printer_settings] ([company], [branch], [system_name], [receipt_printer1], [printer_type], [printing_copy], [default_print_mode]) VALUES (1, 1, @pc, 'A4 Printer', 'A4', '1', 'Off')")
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PR600", "40", "50")
                            Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "PR600", Nothing)
                            Field(Of CheckBox)(v, "printDisplaycheck").Checked = True
                            Using OnShown(Of report)(Sub(r)
                                                         Dim viewer = Field(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(r, "CrystalReportViewer1")
                                                         ' The report handed to the viewer, and its selection
                                                         ' formula, are kept for the checks after the run.
                                                         previewed = CType(viewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                                                         selection = viewer.SelectionFormula
                                                         r.Close()
                                                     End Sub)
                                no = Save(v)
                            End Using
                        End Sub)
        ' This machine's printer row is removed again, so later tests find none.
        obj.execon("DELETE FROM [printer_settings] WHERE system_name = @pc")
        Assert.NotNull(previewed)
        ' The report file must be the English A4 invoice layout, followed by one digit and .rpt.
        Assert.Matches("Invoice_EN_A4_\d\.rpt$", previewed.FileName)
        ' The viewer must be limited to the invoice just saved.
        Assert.Contains("{voucher_invoice_view.voucher_no}='" & no & "'", selection)
    End Sub

    <Fact>
    Public Sub SalesInvoiceEditedAndRefusedOnSaveKeepsWhatWasSaved()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        Dim kept, resaved As Decimal
        SignedIn(shown, Sub(im)
                            NewProduct(im, "ED700", "40", "50")
                            Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "ED700", Nothing)
                            no = Save(v)
                            ' the saved invoice reopened for editing and a second unit added
                            Field(Of TextBox)(v, "Edittxt").Text = no
                            Raise(v, "Edittxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            Field(Of TextBox)(v, "barcode_txt").Text = "ED700"
                            Raise(v, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' the server refuses the edited invoice
                            Exec("ALTER TABLE [Sales_invoice] ADD CONSTRAINT [ck_ed700] CHECK ([voucher_no] <> N'" & no & "' OR [net_amt] < 100)")
                            Try
                                Save(v)
                            Finally
                                Exec("ALTER TABLE [Sales_invoice] DROP CONSTRAINT [ck_ed700]")
                            End Try
                            ' Read after the refused save: the stored lines must still hold only
                            ' the one unit first saved.
                            kept = CDec(Scalar("SELECT SUM([qty]) FROM [Sales_transaction] WHERE [voucher_no] = '" & no & "'"))
                            ' the edit kept on the screen saves once the server takes it
                            Save(v)
                            resaved = CDec(Scalar("SELECT SUM([qty]) FROM [Sales_transaction] WHERE [voucher_no] = '" & no & "'"))
                        End Sub)
        Assert.Contains(shown, Function(m) m.StartsWith("Connection Error"))
        Assert.Equal(1D, kept)
        Assert.Equal(2D, resaved)
        ' 115 is two units of 50 plus 15 % VAT.
        Assert.Equal(115D, CDec(Scalar("SELECT [net_amt] FROM [Sales_invoice] WHERE [voucher_no] = '" & no & "'")))
    End Sub

    <Fact>
    Public Sub SalesInvoiceWhoseHoldIsRefusedStaysOnTheScreen()
        Dim shown As New List(Of String)
        Dim lines As Integer
        SignedIn(shown, Sub(im)
                            NewProduct(im, "HD710", "40", "43.21")
                            Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "HD710", Nothing)
                            ' the server refuses the held invoice (43.21 with 15 % VAT)
                            Exec("ALTER TABLE [holded_invoice] ADD CONSTRAINT [ck_hd710] CHECK ([net_amt] <> 49.69)")
                            Try
                                Click(v, "holdbtn")
                            Finally
                                Exec("ALTER TABLE [holded_invoice] DROP CONSTRAINT [ck_hd710]")
                            End Try
                            ' The refused hold must leave the item on the screen, on exactly one
                            ' line.
                            lines = Field(Of DataGridView)(v, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Count(Function(r) CStr(r.Cells("Barcode").Value) = "HD710")
                        End Sub)
        Assert.Contains(shown, Function(m) m.StartsWith("Connection Error"))
        Assert.Equal(1, lines)
    End Sub
End Class
