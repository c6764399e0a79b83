' Stock transfer between branches, goods transfer and bill entry: the screens read
' the views and tables the create code makes for them, on masters and stock entered through the program's
' own screens, signed in as admin and reached from the inventory_management menus and toolbar.
Public Class TransferViewsTests

    ''' <summary>A product with stock: its masters, then an opening stock voucher of qty.</summary>
    Private Shared Sub ProductInStock(im As inventory_management, barcode As String, qty As String)
        ' The product's masters come first, with "40" and "50" as its price texts.
        NewProduct(im, barcode, "40", "50")
        Menu(im, "StockMaintainToolStripMenuItem")
        ' The stock voucher opened by the menu.
        Dim v = Opened(Of voucherForm)()
        Field(Of TextBox)(v, "barcode_txt").Text = barcode
        ' A KeyPress of ChrW(13) (Enter) on the barcode box makes the screen look the product up
        ' before qty is typed.
        Raise(v, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
        Field(Of TextBox)(v, "qtytxt").Text = qty
        Raise(v, "addbtn_Click", EventArgs.Empty)
        ' While the Using lasts, the Checkout screen that savebtn opens has its own save clicked,
        ' completing the opening stock.
        Using OnShown(Of Checkout)(Sub(c) Field(Of Button)(c, "checkout_save_btn").PerformClick())
            Field(Of Button)(v, "savebtn").PerformClick()
        End Using
        v.Close()
    End Sub

    ''' <summary>A customer or supplier ledger, saved from the client list that menuName opens.</summary>
    Private Shared Sub NewClient(im As inventory_management, menuName As String, name As String)
        ' The outer handler waits for the client list opened by menuName. Inside it, the inner
        ' handler waits for the ledger form that newbtn opens, fills in the name, and saves.
        Using OnShown(Of ClientDetailForm)(Sub(list)
                                               Using OnShown(Of accountLedgerForm)(Sub(ledger)
                                                                                       Field(Of TextBox)(ledger, "ledger_name_txt").Text = name
                                                                                       Field(Of Button)(ledger, "savebtn").PerformClick()
                                                                                   End Sub)
                                                   Field(Of Button)(list, "newbtn").PerformClick()
                                               End Using
                                               ' The list is closed once the ledger is saved, so
                                               ' the menu call returns with no screen left open.
                                               list.Close()
                                           End Sub)
            ' The menu is clicked inside the outer Using, after its handler is in place.
            Menu(im, menuName)
        End Using
    End Sub

    Private Shared Function Stock(barcode As String, warehouse As String) As Decimal
        ' ISNULL returns 0 when the product has no row in that warehouse. The barcode and
        ' warehouse are written into the query text.
        Return CDec(Scalar("SELECT ISNULL(SUM(sku_stock), 0) FROM [ITEM_STOCK_STATUS] WHERE barcode = '" & barcode & "' AND Warehouse_EN = '" & warehouse & "'"))
    End Function

    <Fact>
    Public Sub StockTransferToASecondBranchSavesAndTakesTheStock()
        Dim shown As New List(Of String)
        Dim available As Decimal
        SignedIn(shown, Sub(im)
                            ' 10 units in stock before anything is transferred.
                            ProductInStock(im, "ST610", "10")
                            Menu(im, "BranchProfileToolStripMenuItem")
                            Dim bl = Opened(Of BranchListForm)()
                            Using OnShown(Of BranchProfileForm)(Sub(bp)
                                                                    Field(Of TextBox)(bp, "BranchTxtEN").Text = "Branch ST"
                                                                    Field(Of ComboBox)(bp, "cityname").Text = "Riyadh"
                                                                    ' The target branch is created through the branch
                                                                    ' list. The profile is closed only if saving left it
                                                                    ' open.
                                                                    Click(bp, "savebtn")
                                                                    If bp.Visible Then bp.Close()
                                                                End Sub)
                                Click(bl, "new_btn")
                            End Using
                            bl.Close()
                            Menu(im, "StockTransferToolStripMenuItem")
                            Dim st = Opened(Of Stock_transfer)()
                            Field(Of Control)(st, "barcodetxt").Text = "ST610"
                            ' Losing focus on the barcode loads the product and its available
                            ' stock.
                            Raise(st, "barcodetxt_LostFocus", EventArgs.Empty)
                            Assert.Equal(10D, CDec(Field(Of Control)(st, "stock_available_txt").Text))
                            Field(Of Control)(st, "qtytxt").Text = "4"
                            ' Enter on qty adds the line of 4.
                            Raise(st, "qtytxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            Field(Of ComboBox)(st, "branch_comp").Text = "Branch ST"
                            Click(st, "savebtn")
                            ' the product looked up again shows what is left
                            Field(Of Control)(st, "barcodetxt").Text = "ST610"
                            Raise(st, "barcodetxt_LostFocus", EventArgs.Empty)
                            available = CDec(Field(Of Control)(st, "stock_available_txt").Text)
                        End Sub)
        Assert.DoesNotContain(shown, Function(m) m.StartsWith("Connection Error"))
        Assert.Equal(6D, available)
        ' The transfer must be stored as number 1, to Branch ST, by admin, with one line of 4
        ' ST610.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [stock_tranfer_invoice] i INNER JOIN [branch_profile] b ON b.Id = i.Branch INNER JOIN [stock_tranfer_transaction] t ON t.transfer_no = i.transfer_no WHERE i.transfer_no = 1 AND b.branch_name_EN = 'Branch ST' AND i.username = 'admin' AND t.barcode = 'ST610' AND t.qty = 4")))
        ' The transfer counter must also stand at 1.
        Assert.Equal(1, CInt(Scalar("SELECT stock_transfer_no FROM [invoice_no_master]")))
    End Sub

    <Fact>
    Public Sub StockTransferDiscountLeavesTheVatInTheNet()
        Dim shown As New List(Of String)
        Dim gross, vat, net As Decimal
        SignedIn(shown, Sub(im)
                            ProductInStock(im, "ST630", "10")
                            Menu(im, "StockTransferToolStripMenuItem")
                            Dim st = Opened(Of Stock_transfer)()
                            Field(Of Control)(st, "barcodetxt").Text = "ST630"
                            Raise(st, "barcodetxt_LostFocus", EventArgs.Empty)
                            Field(Of Control)(st, "qtytxt").Text = "4"
                            Raise(st, "qtytxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' Gross and VAT are read before the discount is typed. Net is read
                            ' after, so it is recomputed from the discount box's text.
                            gross = CDec(Field(Of Control)(st, "gross_amttxt").Text)
                            vat = CDec(Field(Of Control)(st, "vattottxt").Text)
                            Field(Of Control)(st, "Discounttxt").Text = "10"
                            net = CDec(Field(Of Control)(st, "Netamttxt").Text)
                        End Sub)
        Assert.True(vat > 0)
        ' The discount comes off after VAT: net = gross + VAT − 10, with the VAT left whole.
        Assert.Equal(gross + vat - 10D, net)
    End Sub

    <Fact>
    Public Sub StockTransferResavedWithALineWithoutExpiryKeepsTheTransfer()
        Dim shown As New List(Of String)
        Dim headers, lines As Integer
        SignedIn(shown, Sub(im)
                            ProductInStock(im, "ST660", "10")
                            ' a saved transfer whose line has no expiry
                            Exec("DELETE FROM [stock_tranfer_invoice] WHERE [transfer_no] = 9601")
                            Exec("DELETE FROM [stock_tranfer_transaction] WHERE [transfer_no] = 9601")
                            Exec("INSERT INTO [stock_tranfer_invoice] ([transfer_no], [invoice_type], [refer_no], [supplier], [date], [discount], [Gross_amt], [Vat_amt], [net_amt], [username], [Branch]) VALUES (9601, 'Cash', '', 1, @p0, 0, 160, 24, 184, 'admin', 1)", Date.Today)
                            Exec("INSERT INTO [stock_tranfer_transaction] ([transfer_no], [barcode], [exp_date], [batch_no], [oum], [qty], [price], [amount], [vat_percetage], [Item_total]) VALUES (9601, 'ST660', NULL, '', 'PCS', 4, 40, 160, 15, 184)")
                            Menu(im, "StockTransferToolStripMenuItem")
                            Dim st = Opened(Of Stock_transfer)()
                            ' the transfer loaded by its number and saved again
                            Click(st, "Editbtn")
                            Field(Of Control)(st, "Edittxt").Text = "9601"
                            Click(st, "Okbtnpanel")
                            Click(st, "savebtn")
                            ' Counts are taken before the rows are deleted below.
                            headers = CInt(Scalar("SELECT COUNT(*) FROM [stock_tranfer_invoice] WHERE [transfer_no] = 9601"))
                            lines = CInt(Scalar("SELECT COUNT(*) FROM [stock_tranfer_transaction] WHERE [transfer_no] = 9601 AND [barcode] = 'ST660' AND [qty] = 4"))
                            Exec("DELETE FROM [stock_tranfer_invoice] WHERE [transfer_no] = 9601")
                            Exec("DELETE FROM [stock_tranfer_transaction] WHERE [transfer_no] = 9601")
                        End Sub)
        ' A Connection Error message is expected here, yet the header and its line must each still
        ' be there once.
        Assert.Contains(shown, Function(m) m.StartsWith("Connection Error"))
        Assert.Equal(1, headers)
        Assert.Equal(1, lines)
    End Sub

    <Fact>
    Public Sub GoodsTransferTakesTheStockAndPrintsItsNote()
        Dim shown As New List(Of String)
        Dim formula As String = Nothing
        SignedIn(shown, Sub(im)
                            ProductInStock(im, "GT620", "10")
                            NewClient(im, "CustomerMasterToolStripMenuItem", "Site Customer GT")
                            Menu(im, "GoodsTransferToolStripMenuItem")
                            Dim gt = Opened(Of Warehouse_transfer)()
                            ' The screen opens with "shop" as its from-warehouse.
                            Assert.Equal("shop", Field(Of Control)(gt, "from_warehouse").Text)
                            Field(Of Control)(gt, "customercombo").Text = "Site Customer GT"
                            Field(Of Control)(gt, "Barcodetxt").Text = "GT620"
                            Raise(gt, "Barcodetxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' The 10 units are shown as available after Enter on the barcode.
                            Assert.Equal(10D, CDec(Field(Of Control)(gt, "stock_available_txt1").Text))
                            Field(Of Control)(gt, "qtytxt").Text = "3"
                            Raise(gt, "qtytxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' With Printcheck on, saving opens the report screen. Its viewer's
                            ' SelectionFormula names the saved transaction.
                            Field(Of CheckBox)(gt, "Printcheck").Checked = True
                            Click(gt, "savebtn")
                            formula = Field(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(Screen(Of report)(), "CrystalReportViewer1").SelectionFormula
                        End Sub)
        Assert.DoesNotContain(shown, Function(m) m.StartsWith("Connection Error"))
        ' The note is filtered to transaction 1, the first goods transfer.
        Assert.Equal("{goods_transfer.Transaction_no}=1 ", formula)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [goods_transfer] WHERE Transaction_no = 1 AND barcode = 'GT620' AND Qty = 3 AND [From Warehouse EN] = 'shop' AND customer_name_EN = 'Site Customer GT' AND product_name_EN = 'Item GT620'")))
        ' Three units leave shop: 10 − 3 = 7.
        Assert.Equal(7D, Stock("GT620", "shop"))
    End Sub

    <Fact>
    Public Sub GoodsTransferResavedWhileItsUserIsGoneKeepsTheTransfer()
        Dim shown As New List(Of String)
        Dim kept, resaved As Integer
        SignedIn(shown, Sub(im)
                            ProductInStock(im, "GT640", "10")
                            NewClient(im, "CustomerMasterToolStripMenuItem", "Site Customer GR")
                            ' A stored transfer 9201 of 3 GT640 from warehouse 1 is placed
                            ' directly, after clearing any leftover.
                            Exec("DELETE FROM [Warehouse_stock] WHERE [Transaction_no] = 9201")
                            Exec("INSERT INTO [Warehouse_stock] ([Transaction_no], [barcode], [date], [Qty], [From_warehouse], [status]) VALUES (9201, 'GT640', @p0, 3, 1, 'Open')", Date.Today)
                            Menu(im, "GoodsTransferToolStripMenuItem")
                            Dim gt = Opened(Of Warehouse_transfer)()
                            ' the same number saved again with another qty after the signed-in user was renamed elsewhere
                            Field(Of Control)(gt, "Trxnotxt").Text = "9201"
                            Field(Of Control)(gt, "customercombo").Text = "Site Customer GR"
                            Field(Of Control)(gt, "Barcodetxt").Text = "GT640"
                            Raise(gt, "Barcodetxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            Field(Of Control)(gt, "qtytxt").Text = "5"
                            Raise(gt, "qtytxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' ToolStripStatusLabel3 is changed to a name with no user, so the save
                            ' cannot find its user. Finally puts the real text back for the steps
                            ' below and for later tests.
                            Dim label = Item(Screen(Of inventory_management)(), "ToolStripStatusLabel3")
                            Dim user = label.Text
                            label.Text = "admin renamed"
                            Try
                                Click(gt, "savebtn")
                            Finally
                                label.Text = user
                            End Try
                            ' The failed save must leave the original row of 3 in place.
                            kept = CInt(Scalar("SELECT COUNT(*) FROM [Warehouse_stock] WHERE [Transaction_no] = 9201 AND [barcode] = 'GT640' AND [Qty] = 3"))
                            ' the grid kept after the failure saves once the user is found
                            Click(gt, "savebtn")
                            ' The sum is 5, not 3 + 5 = 8, so the new line replaced the old one.
                            resaved = CInt(Scalar("SELECT ISNULL(SUM([Qty]), 0) FROM [Warehouse_stock] WHERE [Transaction_no] = 9201"))
                            Exec("DELETE FROM [Warehouse_stock] WHERE [Transaction_no] = 9201")
                        End Sub)
        ' At least one Connection Error message must have been shown during the failed save.
        Assert.Contains(shown, Function(m) m.StartsWith("Connection Error"))
        Assert.Equal(1, kept)
        Assert.Equal(5, resaved)
    End Sub

    <Fact>
    Public Sub GoodsTransferReturnResavedWhileItsUserIsGoneKeepsTheReturn()
        Dim shown As New List(Of String)
        Dim kept As Integer
        SignedIn(shown, Sub(im)
                            ' A stored return 9202 of 2 GR650 is placed directly, after clearing
                            ' any leftover.
                            Exec("DELETE FROM [Warehouse_stock_return] WHERE [Transaction_no] = 9202")
                            Exec("INSERT INTO [Warehouse_stock_return] ([Transaction_no], [barcode], [date], [Qty], [status]) VALUES (9202, 'GR650', @p0, 2, 'Open')", Date.Today)
                            ' The return screen opens from the toolbar button, not a menu.
                            Menu(im, "ToolStripButton13")
                            Dim gr = Opened(Of Warehouse_transfer_return)()
                            ' the same number saved again with another qty after the signed-in user was renamed elsewhere
                            Field(Of Control)(gr, "Trxnotxt").Text = "9202"
                            ' The line is put straight into the grid with qty "4" in its fifth
                            ' column. item_count is then set to 1 by hand to match.
                            Field(Of DataGridView)(gr, "DataGridView1").Rows.Add("GR650", "Item GR650", "", "", "4")
                            Field(Of Control)(gr, "item_count").Text = "1"
                            Dim label = Item(Screen(Of inventory_management)(), "ToolStripStatusLabel3")
                            Dim user = label.Text
                            label.Text = "admin renamed"
                            Try
                                Click(gr, "savebtn")
                            Finally
                                label.Text = user
                            End Try
                            ' The failed save must leave the original row of 2 in place.
                            kept = CInt(Scalar("SELECT COUNT(*) FROM [Warehouse_stock_return] WHERE [Transaction_no] = 9202 AND [barcode] = 'GR650' AND [Qty] = 2"))
                            Exec("DELETE FROM [Warehouse_stock_return] WHERE [Transaction_no] = 9202")
                        End Sub)
        Assert.Contains(shown, Function(m) m.StartsWith("Connection Error"))
        Assert.Equal(1, kept)
    End Sub

    <Fact>
    Public Sub BillEntrySavesTheChosenSupplier()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            NewClient(im, "SupplierMasterToolStripMenuItem", "Bill Supplier BE")
                            Menu(im, "BillEntryToolStripMenuItem")
                            Dim be = Opened(Of bill_entry)()
                            Dim supplier = Field(Of ComboBox)(be, "suppliercombo")
                            ' FindStringExact gives −1 when the name is absent, which would leave
                            ' no supplier chosen.
                            supplier.SelectedIndex = supplier.FindStringExact("Bill Supplier BE")
                            Field(Of Control)(be, "gross_amt_txt").Text = "100"
                            Field(Of Control)(be, "net_amt_txt").Text = "115"
                            Click(be, "save_btn")
                        End Sub)
        Assert.DoesNotContain(shown, Function(m) m.StartsWith("Connection Error"))
        ' supplier_name stores the ledger id, so the bill is matched by joining on id.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [bill_entry] b INNER JOIN [account_ledger] l ON l.id = b.supplier_name WHERE l.ledger_name = 'Bill Supplier BE' AND b.net_amt = 115")))
    End Sub

    <Fact>
    Public Sub BillEntryUpdateWhoseSupplierIsGoneKeepsTheBill()
        Dim shown As New List(Of String)
        Dim trx As Integer
        SignedIn(shown, Sub(im)
                            NewClient(im, "SupplierMasterToolStripMenuItem", "Bill Supplier BK")
                            Menu(im, "BillEntryToolStripMenuItem")
                            Dim be = Opened(Of bill_entry)()
                            Dim supplier = Field(Of ComboBox)(be, "suppliercombo")
                            supplier.SelectedIndex = supplier.FindStringExact("Bill Supplier BK")
                            Field(Of Control)(be, "gross_amt_txt").Text = "200"
                            Field(Of Control)(be, "net_amt_txt").Text = "230"
                            Click(be, "save_btn")
                            ' The bill just saved has the highest trx_no.
                            trx = CInt(Scalar("SELECT MAX(trx_no) FROM [bill_entry]"))
                            ' the same number saved again after the chosen supplier was renamed elsewhere
                            Field(Of Control)(be, "trxnotxt").Text = CStr(trx)
                            supplier.SelectedIndex = supplier.FindStringExact("Bill Supplier BK")
                            ' The supplier is renamed in the database while the combo still shows
                            ' the old name.
                            Exec("UPDATE [account_ledger] SET ledger_name = @p0 WHERE ledger_name = @p1", "Bill Supplier BK renamed", "Bill Supplier BK")
                            Field(Of Control)(be, "gross_amt_txt").Text = "300"
                            Field(Of Control)(be, "net_amt_txt").Text = "345"
                            Click(be, "save_btn")
                            be.Close()
                        End Sub)
        ' Exactly one bill must remain with this number, still at the first save's 230. Its
        ' supplier id must now carry the renamed ledger.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [bill_entry] b INNER JOIN [account_ledger] l ON l.id = b.supplier_name WHERE b.trx_no = " & trx & " AND l.ledger_name = 'Bill Supplier BK renamed' AND b.net_amt = 230")))
    End Sub
End Class
