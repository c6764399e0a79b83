' The POS sales screen and the documents around a sale and a purchase, signed in as admin
' on the SQL Server stand-in and reached from the inventory_management menus, as a person would reach them.
Imports System.Reflection

''' <summary>
''' Drives the sales screens through their menus and event handlers, fills their private controls
''' and raises their handlers directly, then checks what each save left in the database or on
''' screen. Pos, PayInCash, SoldAndReturned and Returned chain together: a sale is scanned on the
''' POS screen, paid in cash in the checkout that its save brings up, and its invoice number is then
''' typed into a return screen whose ReturnForm is answered by the test's own step. Every test runs
''' inside SignedIn and collects shown messages in a list it can assert on. Settings changed for a
''' test are put back in a Finally block, and Journal reads the ledger rows that a voucher posted.
''' </summary>
Public Class PosScreenTests

    ''' <summary>Opens the POS screen from its menu and scans each barcode into it.</summary>
    Private Shared Function Pos(im As inventory_management, ParamArray barcodes As String()) As sales_invoice_POS
        ' The POS screen is opened through the menu item, as a user would, and Opened then finds
        ' the form that this opened.
        Menu(im, "SalesInvoicePOSToolStripMenuItem")
        Dim p = Opened(Of sales_invoice_POS)()
        For Each b In barcodes
            Field(Of TextBox)(p, "Barcode_txt").Text = b
            ' Setting Text alone adds nothing, so the Enter key handler is raised with character
            ' 13 for each barcode, in the order given. With no barcodes the screen is returned
            ' empty, which the Edit lookup in the two-part return test needs.
            Raise(p, "Barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
        Next
        Return p
    End Function

    ''' <summary>Pays the whole sale in cash in the checkout; a checkout that refuses is left through its exit.</summary>
    Private Shared Sub PayInCash(c As Checkout)
        ' The checkout is added to Dialogs before anything is clicked, so that any message it
        ' raises is tied to this dialog.
        Dialogs.Add(c)
        ' Choosing cash through its click handler comes first, because the amount the save button
        ' checks depends on the payment type that is chosen.
        Raise(c, "cash_click_handler", EventArgs.Empty)
        Field(Of Button)(c, "checkout_save_btn").PerformClick()
        ' A checkout that is still visible after the save did not accept the payment. The exit
        ' button then closes it so that the caller's save click can return.
        If c.Visible Then Field(Of Button)(c, "checkout_exit_btn").PerformClick()
    End Sub

    ''' <summary>
    ''' Sells the barcodes on the POS screen in cash, then returns that sale on the POS return screen, its lines
    ''' taken in the return form by take; gives the return's number.
    ''' </summary>
    Private Shared Function SoldAndReturned(im As inventory_management, take As Action(Of ReturnForm), ParamArray barcodes As String()) As String
        Dim p = Pos(im, barcodes)
        ' The invoice number is read before saving, while the screen still shows the sale it is
        ' about to store.
        Dim sold = Field(Of Control)(p, "invoicenotxt").Text
        ' The Using block covers only the save click, which is the step that brings up the
        ' checkout. The checkout is then paid by PayInCash.
        Using OnShown(Of Checkout)(AddressOf PayInCash)
            Field(Of Button)(p, "savebtn").PerformClick()
        End Using
        ' The sale's number is what the return screen looks up, so the sale must be saved before
        ' Returned runs.
        Return Returned(im, sold, take)
    End Function

    ''' <summary>Returns the POS sale sold on the POS return screen, its lines taken in the return form by take; gives the return's number.</summary>
    Private Shared Function Returned(im As inventory_management, sold As String, take As Action(Of ReturnForm)) As String
        ' the POS return button of the parent window opens the same screen as a credit note
        Class_sharedData.ParentVoucher = "Credit Note"
        ' Opening through sales_POS_form_open, and not through the menu, is the path that reads
        ' the ParentVoucher just set.
        im.sales_POS_form_open()
        Dim r = Opened(Of sales_invoice_POS)()
        ' The return's own number is taken when the screen opens, before its save and before the
        ' screen is disposed.
        Dim no = Field(Of Control)(r, "invoicenotxt").Text
        ' The original sale's number goes into origin_invoice_no before the find handler runs,
        ' because that handler looks up the lines of the sale named there.
        Field(Of TextBox)(r, "origin_invoice_no").Text = sold
        Using OnShown(Of ReturnForm)(Sub(rf)
                                         ' The caller's step chooses which lines and quantities go
                                         ' onto the return. OK then closes the ReturnForm so that
                                         ' the find handler can continue.
                                         take(rf)
                                         Field(Of Button)(rf, "OK").PerformClick()
                                     End Sub)
            Raise(r, "returnVoucherFindBtn_Click", EventArgs.Empty)
        End Using
        Using OnShown(Of Checkout)(AddressOf PayInCash)
            ' The return is saved and refunded through the same cash checkout as a sale.
            Field(Of Button)(r, "savebtn").PerformClick()
        End Using
        ' Queued window messages from the save are handled before the screen is disposed.
        Application.DoEvents()
        DisposeScreen(r)
        Return no
    End Function

    ''' <summary>
    ''' Gives one string per voucher, with each ledger row written as "ledger mode debit/credit" and
    ''' joined by "; ". For example, a row for Cash A/c, Dr, 60.87 and 0 becomes "Cash A/c Dr
    ''' 60.87/0.00".
    ''' </summary>
    Private Shared Function Journal(voucherType As Integer, no As String) As String
        Dim obj As New Class1
        ' The ORDER BY on name, mode and both amounts fixes the row order. Without it, equal
        ' strings could still compare as different when rows come back in another order.
        obj.gettable("SELECT l.ledger_name, j.accountsMode, j.debit_amount, j.credit_amount FROM [journal_entry] j INNER JOIN [account_ledger] l ON l.id = j.ledger_name WHERE j.voucher_type = " & voucherType & " AND j.voucher_no = '" & no & "' ORDER BY l.ledger_name, j.accountsMode, j.debit_amount, j.credit_amount")
        ' Amounts are formatted to two decimals, so 39.13 compares the same however the column
        ' stores it.
        Return String.Join("; ", obj.dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString() & " " & r(1).ToString() & " " & Format(r(2), "0.00") & "/" & Format(r(3), "0.00")))
    End Function

    <Fact>
    Public Sub PosSaleSplitBetweenCashAndCardIsPaidByBothAndSentToTheReceiptPrinter()
        ' The shown list collects the messages raised during the test. It is asserted on after
        ' SignedIn returns.
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        Dim pay As New List(Of String)
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PS200", "40", "100")
                            ' a receipt printer named in the printer settings: the screen prints each sale to it
                            Dim pr As New Class1
                            ' A printer_settings row is added for this computer's name, copying
                            ' the company, branch and type from the rows already there, with a
                            ' receipt printer named 'POS-Receipt'.
                            pr.execon("INSERT INTO [printer_settings] ([system_name], [company], [branch], [receipt_printer1], [Printer_type], [printing_copy]) SELECT '" & SystemInformation.ComputerName & "', [company], [branch], 'POS-Receipt', [Printer_type], 1 FROM [printer_settings]")
                            Dim p = Pos(im, "PS200")
                            ' The row is deleted as soon as the screen has opened and scanned, so
                            ' it does not remain for other tests. The print warning asserted later
                            ' comes from the printer the screen took while it opened.
                            pr.execon("DELETE FROM [printer_settings] WHERE [system_name] = '" & SystemInformation.ComputerName & "'")
                            no = Field(Of Control)(p, "invoicenotxt").Text
                            Using OnShown(Of Checkout)(Sub(c)
                                                           Dialogs.Add(c)
                                                           ' Split payment is chosen through its handler, and
                                                           ' this fills paymenttypeGrid with one row per
                                                           ' payment type.
                                                           Raise(c, "split_click_handler", EventArgs.Empty)
                                                           Dim grid = Field(Of DataGridView)(c, "paymenttypeGrid")
                                                           For Each r As DataGridViewRow In grid.Rows
                                                               pay.Add(CStr(r.Cells(1).Value))
                                                               ' Cash is given 70, any type whose name contains
                                                               ' "card" gets 45, and every other row gets 0. 70 +
                                                               ' 45 = 115, which is the whole sale: 100 plus 15 %
                                                               ' VAT.
                                                               Dim amount = If(CStr(r.Cells(1).Value).ToLower() = "cash", 70, If(CStr(r.Cells(1).Value).ToLower().Contains("card"), 45, 0))
                                                               r.Cells(2).Value = amount
                                                               ' Setting a cell's Value in code does not raise
                                                               ' CellEndEdit, so the handler is invoked through
                                                               ' reflection to make the checkout take in each
                                                               ' amount as if it had been typed.
                                                               c.GetType().GetMethod("paymenttypeGrid_CellEndEdit", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {grid, New DataGridViewCellEventArgs(2, r.Index)})
                                                           Next
                                                           Field(Of Button)(c, "checkout_save_btn").PerformClick()
                                                           ' As in PayInCash, a checkout that refused the
                                                           ' payment is left through its exit.
                                                           If c.Visible Then Field(Of Button)(c, "checkout_exit_btn").PerformClick()
                                                       End Sub)
                                Field(Of Button)(p, "savebtn").PerformClick()
                            End Using
                            Application.DoEvents()
                            DisposeScreen(p)
                        End Sub)
        ' no print server runs here: the print fails inside Mono and the screen says so after the save
        Assert.Contains(shown, Function(m) m.StartsWith("Printing Warning: Printer Error"))
        Dim obj As New Class1
        obj.gettable("SELECT payment_type_id, amount FROM [Sales_payment_detail] WHERE voucher_no = '" & no & "' ORDER BY amount")
        ' Ordered by amount, the card part of 45 comes before the cash part of 70. Each part is
        ' written as id:amount.
        Assert.Equal("2:45.00,1:70.00", String.Join(",", obj.dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString() & ":" & Format(r(1), "0.00"))))
        ' the sale and its tax are shared between the cash and bank ledgers as the payment was
        Assert.Equal("Bank Dr 5.87/0.00; Bank Dr 39.13/0.00; Cash A/c Dr 9.13/0.00; Cash A/c Dr 60.87/0.00; Output Tax Cr 0.00/5.87; Output Tax Cr 0.00/9.13; Sales Cr 0.00/39.13; Sales Cr 0.00/60.87", Journal(2, no))
    End Sub

    <Fact>
    Public Sub PosSaleWithVatNoneInSettingsChargesNoVat()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        Dim vat As String = Nothing
        ' The Finally block puts Vat_apply_type back to 'Item' even when the sale or an assertion
        ' inside SignedIn fails, so the setting does not carry over.
        Try
            SignedIn(shown, Sub(im)
                                ' the Settings screen stores its VAT radio None as 'None'
                                Exec("UPDATE [settings] SET [Vat_apply_type] = @p0", "None")
                                NewProduct(im, "PV250", "40", "100")
                                Dim p = Pos(im, "PV250")
                                no = Field(Of Control)(p, "invoicenotxt").Text
                                ' The VAT box is read after scanning and before saving, which is
                                ' the total the screen showed for the sale.
                                vat = Field(Of Control)(p, "vattext").Text
                                Using OnShown(Of Checkout)(AddressOf PayInCash)
                                    Field(Of Button)(p, "savebtn").PerformClick()
                                End Using
                                Application.DoEvents()
                                DisposeScreen(p)
                            End Sub)
        Finally
            Exec("UPDATE [settings] SET [Vat_apply_type] = @p0", "Item")
        End Try
        Assert.Equal("0.00", vat)
        Dim obj As New Class1
        obj.gettable("SELECT [vat_cgst_amount], [net_amt] FROM [sales_invoice] WHERE [voucher_no] = '" & no & "'")
        ' With no VAT the net amount is the bare price of 100, and the stored VAT amount is 0.
        Assert.Equal("0.00/100.00", Format(obj.dt.Rows(0)(0), "0.00") & "/" & Format(obj.dt.Rows(0)(1), "0.00"))
    End Sub

    <Fact>
    Public Sub PosReturnOfASaleBringsTheStockBack()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PS300", "40", "50")
                            ' The add_all_btn step puts every sold line onto the return at its
                            ' full quantity.
                            no = SoldAndReturned(im, Sub(rf) Field(Of Button)(rf, "add_all_btn").PerformClick(), "PS300")
                        End Sub)
        ' The return reverses the sale: 50 back to Sales Return and 7.50, which is 15 % of 50,
        ' back to Output Tax, both credited out of cash.
        Assert.Equal("Cash A/c Cr 0.00/7.50; Cash A/c Cr 0.00/50.00; Output Tax Dr 7.50/0.00; Sales Return Dr 50.00/0.00", Journal(3, no))
        ' SalesReturnQty counts the unit that came back.
        Assert.Equal(1D, CDec(Scalar("SELECT [SalesReturnQty] FROM [STOCK] WHERE [barcode] = 'PS300'")))
        ' One unit went out with the sale and one came back, so CurrentStock ends at 0.
        Assert.Equal(0D, CDec(Scalar("SELECT [CurrentStock] FROM [STOCK] WHERE [barcode] = 'PS300'")))
    End Sub

    <Fact>
    Public Sub PosReturnTakesEachLineByItsPlusButton()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PR310", "40", "50")
                            NewProduct(im, "PR320", "20", "30")
                            no = SoldAndReturned(im, Sub(rf)
                                                         ' the line sold twice is taken by two clicks; a click on a line's "+" cell makes it the current cell and raises CellContentClick
                                                         Dim g = Field(Of DataGridView)(rf, "DataGridView2")
                                                         ' Row 0 is PR310, which was scanned twice and so
                                                         ' sold 2, so it is clicked twice. Row 1 is PR320,
                                                         ' which is clicked once.
                                                         For Each i In {0, 0, 1}
                                                             ' CurrentCell is set first, because the handler
                                                             ' works from the current cell as a real click on the
                                                             ' "+" cell would leave it.
                                                             g.CurrentCell = g.Rows(i).Cells(14)
                                                             Raise(rf, "DataGridView2_CellContentClick", New DataGridViewCellEventArgs(14, i))
                                                         Next
                                                     End Sub, "PR310", "PR310", "PR320")
                        End Sub)
        Dim obj As New Class1
        obj.gettable("SELECT q.[barcode], t.[qty], t.[amount] FROM [Sales_transaction_return] t INNER JOIN [product_master_quick_search] q ON q.itemId = t.itemId WHERE t.voucher_no = '" & no & "' ORDER BY q.[barcode]")
        Assert.DoesNotContain(shown, Function(m) m.StartsWith("Connection Error"))
        ' PR310 comes back as 2 units at 50, giving 100.00, and PR320 as 1 unit at 30.00. The rows
        ' are ordered by barcode so the string is fixed.
        Assert.Equal("PR310 2 100.00; PR320 1 30.00", String.Join("; ", obj.dt.Rows.Cast(Of DataRow)().Select(Function(x) x(0).ToString() & " " & Format(x(1), "0") & " " & Format(x(2), "0.00"))))
    End Sub

    <Fact>
    Public Sub HeldPosSaleIsRecalledIntoTheScreen()
        Dim shown As New List(Of String)
        Dim recalled As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PS400", "40", "50")
                            ' The same barcode is scanned twice, so the held sale has a quantity
                            ' of 2 to bring back.
                            Dim p = Pos(im, "PS400", "PS400")
                            Field(Of Button)(p, "holdbtn").PerformClick()
                            Application.DoEvents()
                            ' Holding the sale empties the grid. The placeholder row for new
                            ' entries is left out of the count.
                            Assert.Equal(0, Field(Of DataGridView)(p, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                            Field(Of Button)(p, "recallbtn").PerformClick()
                            Application.DoEvents()
                            Dim h = Opened(Of holded_sales_invoice)()
                            ' The held sale is picked by raising the held list's double-click, and
                            ' this loads it back into the POS screen p.
                            Raise(h, "DataGridView1_DoubleClick", EventArgs.Empty)
                            Application.DoEvents()
                            Dim line = Field(Of DataGridView)(p, "DataGridView1").Rows(0)
                            ' Both scans are expected back as a single line with Qty 2, not as two
                            ' lines.
                            recalled = CStr(line.Cells("Barcode").Value) & " x " & CStr(line.Cells("Qty").Value)
                            DisposeScreen(p)
                        End Sub)
        Assert.Equal("PS400 x 2", recalled)
    End Sub

    <Fact>
    Public Sub PriceCheckShowsTheLastSalePriceOfAnItem()
        Dim shown As New List(Of String)
        Dim rows As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PC500", "40", "80")
                            Dim p = Pos(im, "PC500")
                            ' The item is sold first, so that the price check has a sale price to
                            ' show.
                            Using OnShown(Of Checkout)(AddressOf PayInCash)
                                Field(Of Button)(p, "savebtn").PerformClick()
                            End Using
                            DisposeScreen(p)
                            Using OnShown(Of PriceCheckForm)(Sub(pc)
                                                                 Field(Of TextBox)(pc, "barcodeTxt").Text = "PC500"
                                                                 ' The price check looks the barcode up on Enter,
                                                                 ' just as the POS screen does.
                                                                 Raise(pc, "barcodeTxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                                                                 Dim g = Field(Of DataGridView)(pc, "PriceDataGrid")
                                                                 ' The grid's cells are joined with "|" within each
                                                                 ' row and the rows with ";", leaving out the row for
                                                                 ' new entries.
                                                                 rows = String.Join(";", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
                                                                 ' The form is closed inside the handler so that the
                                                                 ' click on pricecheckIcon can return.
                                                                 pc.Close()
                                                             End Sub)
                                Item(im, "pricecheckIcon").PerformClick()
                            End Using
                        End Sub)
        ' The price 80 given to NewProduct appears as 92.00, which is 80 plus 15 % VAT. Only the
        ' start of the first row is checked.
        Assert.StartsWith("PC500|Item PC500|92.00", rows)
    End Sub

    <Fact>
    Public Sub SalesOrderIsFetchedIntoASalesInvoice()
        Dim shown As New List(Of String)
        Dim fetched As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "SO600", "40", "50")
                            Menu(im, "SalesOrderToolStripMenuItem")
                            Dim v = Opened(Of voucherForm)()
                            Field(Of TextBox)(v, "barcode_txt").Text = "SO600"
                            Raise(v, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' an order takes the quantity typed into the entry fields and the line added
                            If Field(Of DataGridView)(v, "DataGridView1").Rows.Cast(Of DataGridViewRow)().All(Function(r) r.IsNewRow) Then
                                Field(Of TextBox)(v, "qtytxt").Text = "3"
                                Raise(v, "addbtn_Click", EventArgs.Empty)
                            End If
                            Dim order = Field(Of Control)(v, "invoicenotxt").Text
                            Using OnShown(Of Checkout)(AddressOf PayInCash)
                                Field(Of Button)(v, "savebtn").PerformClick()
                            End Using
                            ' A separate sales invoice screen is opened to fetch the saved order
                            ' by its number.
                            Menu(im, "SalesInvoiceToolStripMenuItem")
                            Dim inv = Opened(Of voucherForm)()
                            Using OnShown(Of OrderConform_Form)(Sub(oc)
                                                                    Field(Of RadioButton)(oc, "SalesOrderRad").Checked = True
                                                                    Field(Of TextBox)(oc, "ordernumberTxt").Text = order
                                                                    ' The order is chosen in the confirm form by its
                                                                    ' radio button and its number, then confirmed, and
                                                                    ' this fills the invoice's lines.
                                                                    Field(Of Button)(oc, "order_confirn_btn").PerformClick()
                                                                End Sub)
                                Field(Of Button)(inv, "orderfetchBtn").PerformClick()
                            End Using
                            Dim line = Field(Of DataGridView)(inv, "DataGridView1").Rows(0)
                            fetched = CStr(line.Cells("Barcode").Value) & " " & CStr(line.Cells("Description").Value) & " x " & CStr(line.Cells("Qty").Value)
                        End Sub)
        ' The fetched line keeps the order's barcode, its description and the quantity of 3.
        Assert.Equal("SO600 Item SO600 x 3", fetched)
    End Sub

    <Fact>
    Public Sub PosItemScannedAgainKeepsItsPercentDiscountAPercentage()
        Dim shown As New List(Of String)
        Dim row As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PD700", "40", "100")
                            Dim p = Pos(im, "PD700")
                            ' a 10 % discount on the line, then the same barcode scanned again
                            Dim line = Field(Of DataGridView)(p, "DataGridView1").Rows(0)
                            ' The discount type is set before the amount, so that the 10 is read
                            ' as a percentage.
                            line.Cells("disctype").Value = "%"
                            line.Cells("Discount").Value = 10
                            Field(Of TextBox)(p, "Barcode_txt").Text = "PD700"
                            Raise(p, "Barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' Qty, Amount, VAT and Item_total are read from the same line object
                            ' after the second scan. The second scan is therefore expected to
                            ' raise that line's quantity and not add a new line.
                            row = CStr(line.Cells("Qty").Value) & " " & CStr(line.Cells("Amount").Value) & " " & CStr(line.Cells("vat_cgst_amount").Value) & " " & CStr(line.Cells("Item_total").Value)
                            DisposeScreen(p)
                        End Sub)
        ' the screen's prices include the 15 % VAT: 2 x 115 less 10 %, with the VAT inside it
        Assert.Equal("2 207.00 27.00 207.00", row)
    End Sub

    <Fact>
    Public Sub PosPromotionTakesTheVatOfEachLineAtItsOwnRate()
        Dim shown As New List(Of String)
        Dim totals As String = Nothing
        ' UseTestDatabase comes first because the promotions setting is read and changed here,
        ' before SignedIn runs.
        UseTestDatabase()
        Dim promotions = Scalar("SELECT [promotions] FROM [settings]")
        ' A promotions value of 10 is set, which the closing comment reads as 10 % off.
        Exec("UPDATE [settings] SET [promotions] = 10")
        Try
            SignedIn(shown, Sub(im)
                                NewProduct(im, "PV480", "40", "100")
                                NewProduct(im, "PZ480", "40", "100")
                                ' the second item zero-rated
                                Exec("UPDATE [Category_master] SET [vat_cgst_tax_id] = (SELECT [id] FROM [tax_master] WHERE [tax_percentage] = 0) WHERE [category_nameEN] = 'Cat PZ480'")
                                Dim p = Pos(im, "PV480", "PZ480")
                                totals = Field(Of Control)(p, "vattext").Text & " " & Field(Of Control)(p, "Netamttxt").Text
                                DisposeScreen(p)
                            End Sub)
        Finally
            ' The old promotions value is written back, or NULL if there was none, through
            ' If(promotions, DBNull.Value).
            Exec("UPDATE [settings] SET [promotions] = @p0", If(promotions, DBNull.Value))
        End Try
        ' 10 % off 200 before VAT leaves 180, and only the first 100 carries 15 % VAT: 13.50
        Assert.Equal("13.50 193.50", totals)
    End Sub

    <Fact>
    Public Sub PosSaleReturnedInTwoPartsIsLockedAsReturned()
        Dim shown As New List(Of String)
        Dim button As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PT810", "40", "50")
                            NewProduct(im, "PT820", "20", "30")
                            Dim p = Pos(im, "PT810", "PT820")
                            Dim sold = Field(Of Control)(p, "invoicenotxt").Text
                            Using OnShown(Of Checkout)(AddressOf PayInCash)
                                Field(Of Button)(p, "savebtn").PerformClick()
                            End Using
                            ' each line returned on a return of its own, by its "+" cell
                            For Each b In {"PT810", "PT820"}
                                ' Each call of Returned makes a separate return that takes only
                                ' the line whose cells hold barcode b. After the two returns, the
                                ' whole sale has been returned.
                                Returned(im, sold, Sub(rf)
                                                       Dim g = Field(Of DataGridView)(rf, "DataGridView2")
                                                       ' The line is found by its barcode and not by its
                                                       ' position, so the row order of the ReturnForm does
                                                       ' not matter.
                                                       Dim r = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) x.Cells.Cast(Of DataGridViewCell)().Any(Function(c) Convert.ToString(c.Value) = b))
                                                       g.CurrentCell = r.Cells(14)
                                                       Raise(rf, "DataGridView2_CellContentClick", New DataGridViewCellEventArgs(14, r.Index))
                                                   End Sub)
                            Next
                            ' the sale opened again through Edit
                            Class_sharedData.ParentVoucher = "Sales Invoice"
                            Dim s = Pos(im)
                            Field(Of TextBox)(s, "Edittxt").Text = sold
                            ' The Enter handler on Edittxt loads the saved sale with that number.
                            Raise(s, "Edittxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            button = Field(Of Button)(s, "savebtn").Text
                            DisposeScreen(s)
                        End Sub)
        ' The save button reads "Print" for the fully returned sale, and this is the lock the test
        ' name refers to.
        Assert.Equal("Print", button)
    End Sub

    <Fact>
    Public Sub PosSaleReturnedInTwoPartsShowsItsLineOnceWithBothReturns()
        Dim shown As New List(Of String)
        Dim lines As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PT830", "40", "50")
                            Dim p = Pos(im, "PT830", "PT830")
                            Dim sold = Field(Of Control)(p, "invoicenotxt").Text
                            Using OnShown(Of Checkout)(AddressOf PayInCash)
                                Field(Of Button)(p, "savebtn").PerformClick()
                            End Using
                            ' one unit on each of two returns, by the line's "+" cell
                            For i = 1 To 2
                                Returned(im, sold, Sub(rf)
                                                       Dim g = Field(Of DataGridView)(rf, "DataGridView2")
                                                       g.CurrentCell = g.Rows(0).Cells(14)
                                                       Raise(rf, "DataGridView2_CellContentClick", New DataGridViewCellEventArgs(14, 0))
                                                   End Sub)
                            Next
                            ' the return form opened for the sale a third time
                            Class_sharedData.ParentVoucher = "Credit Note"
                            im.sales_POS_form_open()
                            Dim r = Opened(Of sales_invoice_POS)()
                            Field(Of TextBox)(r, "origin_invoice_no").Text = sold
                            Using OnShown(Of ReturnForm)(Sub(rf)
                                                             Dim g = Field(Of DataGridView)(rf, "DataGridView2")
                                                             ' Each line is written with its barcode (cell 0),
                                                             ' quantity sold (cell 4) and quantity returned (cell
                                                             ' 13). The ret_status label is added at the end.
                                                             lines = String.Join("; ", g.Rows.Cast(Of DataGridViewRow)().Where(Function(x) Not x.IsNewRow).Select(Function(x) CStr(x.Cells(0).Value) & " sold " & Format(Val(x.Cells(4).Value), "0") & " returned " & Format(Val(x.Cells(13).Value), "0"))) & ", " & Field(Of Label)(rf, "ret_status").Text
                                                             Field(Of Button)(rf, "OK").PerformClick()
                                                         End Sub)
                                ' The third return form is only read and then closed with OK, and
                                ' nothing is saved, so a third return is never made.
                                Raise(r, "returnVoucherFindBtn_Click", EventArgs.Empty)
                            End Using
                            DisposeScreen(r)
                        End Sub)
        ' A single line is expected, showing the combined 2 returned, not one line per return.
        Assert.Equal("PT830 sold 2 returned 2, Fully Returned", lines)
    End Sub

    <Fact>
    Public Sub PosSaleReturnedInPartLeavesOnlyTheRestForTheNextReturn()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PT840", "40", "50")
                            Dim p = Pos(im, "PT840", "PT840")
                            Dim sold = Field(Of Control)(p, "invoicenotxt").Text
                            Using OnShown(Of Checkout)(AddressOf PayInCash)
                                Field(Of Button)(p, "savebtn").PerformClick()
                            End Using
                            Dim plus = Sub(rf As ReturnForm)
                                           Dim g = Field(Of DataGridView)(rf, "DataGridView2")
                                           g.CurrentCell = g.Rows(0).Cells(14)
                                           Raise(rf, "DataGridView2_CellContentClick", New DataGridViewCellEventArgs(14, 0))
                                       End Sub
                            ' one of the two units returned, then the line's "+" cell clicked twice on the next return
                            Returned(im, sold, plus)
                            no = Returned(im, sold, Sub(rf)
                                                        plus(rf)
                                                        ' The second click asks for more than the one unit
                                                        ' left. The screen is expected to refuse it with
                                                        ' "Qty Exceeded" and keep 1.
                                                        plus(rf)
                                                    End Sub)
                        End Sub)
        Assert.Contains(shown, Function(m) m.EndsWith("Qty Exceeded"))
        ' The second return holds only the single unit that was left.
        Assert.Equal(1D, CDec(Scalar("SELECT SUM([qty]) FROM [Sales_transaction_return] WHERE [voucher_no] = '" & no & "'")))
    End Sub

    <Fact>
    Public Sub PosItemReturnedFromALineWithSgstIgstAndCessKeepsThoseRates()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "PT850", "40", "50")
                            Dim p = Pos(im, "PT850")
                            Dim sold = Field(Of Control)(p, "invoicenotxt").Text
                            Using OnShown(Of Checkout)(AddressOf PayInCash)
                                Field(Of Button)(p, "savebtn").PerformClick()
                            End Using
                            ' the sold line's SGST, IGST and cess rates, as a sale of an item taxed with them keeps them
                            Exec("UPDATE [Sales_transaction] SET [sgst_rate] = 5, [igst_rate] = 2, [cess_rate] = 1 WHERE [voucher_no] = @p0", sold)
                            ' the line taken onto the return by its "+" cell
                            no = Returned(im, sold, Sub(rf)
                                                        Dim g = Field(Of DataGridView)(rf, "DataGridView2")
                                                        g.CurrentCell = g.Rows(0).Cells(14)
                                                        Raise(rf, "DataGridView2_CellContentClick", New DataGridViewCellEventArgs(14, 0))
                                                    End Sub)
                        End Sub)
        Dim obj As New Class1
        obj.gettable("SELECT [sgst_rate], [igst_rate], [cess_rate] FROM [Sales_transaction_return] WHERE [voucher_no] = '" & no & "'")
        ' Each stored rate is formatted without decimals, so 5.00 and 5 both compare as 5.
        Assert.Equal("5 2 1", String.Join(" ", obj.dt.Rows(0).ItemArray.Select(Function(x) Format(Val(x.ToString()), "0"))))
    End Sub

    <Fact>
    Public Sub SalesInvoiceLineWithAFixedDiscountReturnedUnitByUnitGivesBackItsWholeDiscount()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "SR495", "40", "50")
                            Dim s = Voucher(im, "SalesInvoiceToolStripMenuItem", "SR495", Nothing)
                            ' Scanning the barcode again after Voucher makes the line two units,
                            ' which is the line that the discount update assumes.
                            Field(Of TextBox)(s, "barcode_txt").Text = "SR495"
                            Raise(s, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            Dim sold = Save(s)
                            ' the two units' line with a fixed discount of 10, as the sales screen keeps it
                            Exec("UPDATE [Sales_transaction] SET [disc_type] = 'Fixed', [item_discount] = 10, [amount] = 90 WHERE [voucher_no] = @p0", sold)
                            ' both units taken onto one sales return by the line's "+" cell
                            Menu(im, "PurchaseInvoiceToolStripMenuItem")   ' the Sales Return menu
                            Dim v = Opened(Of voucherForm)()
                            Field(Of TextBox)(v, "origin_invoice_no").Text = sold
                            Using OnShown(Of ReturnForm)(Sub(r)
                                                             Dim g = Field(Of DataGridView)(r, "DataGridView2")
                                                             For i = 1 To 2
                                                                 g.CurrentCell = g.Rows(0).Cells(14)
                                                                 ' Each click takes one unit, so two clicks put both
                                                                 ' units onto the return.
                                                                 Raise(r, "DataGridView2_CellContentClick", New DataGridViewCellEventArgs(14, 0))
                                                             Next
                                                             Field(Of Button)(r, "OK").PerformClick()
                                                         End Sub)
                                Field(Of Button)(v, "returnVoucherFindBtn").PerformClick()
                            End Using
                            no = Save(v)
                        End Sub)
        Dim obj As New Class1
        obj.gettable("SELECT [qty], [item_discount], [amount] FROM [Sales_transaction_return] WHERE [voucher_no] = '" & no & "'")
        Dim line = obj.dt.Rows(0)
        ' Returned together, the two units bring back the whole fixed discount of 10 and the
        ' discounted amount of 90, with nothing lost to rounding per unit.
        Assert.Equal("2 10.00 90.00", Format(CDec(line(0)), "0") & " " & Format(CDec(line(1)), "0.00") & " " & Format(CDec(line(2)), "0.00"))
    End Sub
End Class
