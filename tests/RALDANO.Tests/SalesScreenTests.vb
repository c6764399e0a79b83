' The sales screens as a person uses them under Mono: a saved invoice opened again, a split payment
' with decimals, a held invoice recalled by double-click, item history, price check and the user type list,
' signed in as admin on the SQL Server stand-in and reached from the inventory_management menus.
Imports System.Reflection

Public Class SalesScreenTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ''' <summary>Types text into the amount cell of a payment row as the grid's own editing box takes it.</summary>
    Private Shared Sub TypeAmount(grid As DataGridView, row As Integer, text As String)
        ' Cell index 2 is the column these tests use as a payment row's amount. The cell is made
        ' current first because BeginEdit opens an editor only on the current cell.
        grid.CurrentCell = grid.Rows(row).Cells(2)
        grid.BeginEdit(True)
        ' The text goes into EditingControl rather than the cell's Value, so EndEdit commits it
        ' through the grid's own parsing, as a typed "16.80" would be.
        grid.EditingControl.Text = text
        grid.EndEdit()
    End Sub

    ''' <summary>
    ''' Saves one invoice and forces its stored time to 23:58:11. It then steps back with backbtn on
    ''' both the plain and POS sales screens. Each reading is "voucher time", so one assertion
    ''' compares both screens against the saved number.
    ''' </summary>
    <Fact>
    Public Sub SavedInvoiceOpensAgainWithItsTimeInBothSalesScreens()
        Dim shown As New List(Of String)
        Dim times As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "ST100", "20", "32")
                            Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "ST100", Nothing)
                            ' Save's result is kept outside the lambda for the UPDATE below and
                            ' for the final assertion.
                            no = Save(v)
                            ' the time as the database keeps it, late in the day
                            Exec("UPDATE [Sales_invoice] SET [time] = @p0 WHERE voucher_no = @p1", "23:58:11", no)
                            Click(v, "backbtn")
                            ' "HH" is the 24-hour pattern, so the forced time reads 23:58:11 and
                            ' not 11:58:11.
                            times.Add(Field(Of Control)(v, "invoicenotxt").Text & " " & Field(Of DateTimePicker)(v, "entryTime").Value.ToString("HH:mm:ss"))
                            Menu(im, "SalesInvoicePOSToolStripMenuItem")
                            ' The POS screen is opened fresh from the menu. The assertion expects
                            ' its backbtn to land on the same voucher saved on the other screen.
                            Dim p = Opened(Of sales_invoice_POS)()
                            Click(p, "backbtn")
                            times.Add(Field(Of Control)(p, "invoicenotxt").Text & " " & Field(Of DateTimePicker)(p, "entryTime").Value.ToString("HH:mm:ss"))
                            DisposeScreen(p)
                        End Sub)
        ' shown is filled during SignedIn. No entry mentioning DateTime means neither screen
        ' reported a date conversion message while loading the late time.
        Assert.DoesNotContain(shown, Function(m) m.Contains("DateTime"))
        Assert.Equal({no & " 23:58:11", no & " 23:58:11"}, times)
    End Sub

    ''' <summary>
    ''' Builds a product whose second price argument is 1000, saves one invoice of it and reopens
    ''' it. The reopened line's sale price must come back as one full number, not cut at a thousands
    ''' separator.
    ''' </summary>
    <Fact>
    Public Sub ReopenedInvoiceShowsASalePriceWithTaxOfAThousandOrMore()
        Dim no As String = Nothing
        Dim reopened As String = Nothing
        Dim price As Double
        SignedIn(New List(Of String), Sub(im)
                                          NewProduct(im, "ST150", "900", "1000")
                                          Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "ST150", Nothing)
                                          no = Save(v)
                                          Click(v, "backbtn")
                                          reopened = Field(Of Control)(v, "invoicenotxt").Text
                                          ' Value is turned into text before Val, so the check
                                          ' covers the cell whether it holds a number or a
                                          ' formatted string.
                                          price = Val(Field(Of DataGridView)(v, "DataGridView1").Rows(0).Cells("salesPrice").Value.ToString())
                                      End Sub)
        Assert.Equal(no, reopened)
        ' 1000 with 15 % VAT, not 1 (Val stops at the comma of "1,150.00")
        Assert.Equal(1150.0, price)
    End Sub

    ''' <summary>
    ''' Chooses split payment and types 20 and 16.80 into the first two payment rows. The two
    ''' amounts total 36.80, which is 32 plus 15 %, the same rate the thousand test expects. The
    ''' stored payment rows must keep the decimals.
    ''' </summary>
    <Fact>
    Public Sub SplitPaymentTakesDecimalAmountsTypedIntoTheGrid()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "ST200", "20", "32")
                            Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "ST200", Nothing)
                            ' The number is read before saving, while the box still shows this
                            ' invoice, so the later query looks up the right voucher.
                            no = Field(Of Control)(v, "invoicenotxt").Text
                            ' OnShown drives Checkout when it appears. The handler is tied to this
                            ' Using block, which disposes what OnShown returns once savebtn's
                            ' click has run.
                            Using OnShown(Of Checkout)(Sub(c)
                                                           ' The split label is not a Button, so its click is
                                                           ' raised through OnClick via Clicked.
                                                           Clicked(Field(Of Control)(c, "split_Label_1"))
                                                           Dim grid = Field(Of DataGridView)(c, "paymenttypeGrid")
                                                           TypeAmount(grid, 0, "20")
                                                           TypeAmount(grid, 1, "16.80")
                                                           Field(Of Button)(c, "checkout_save_btn").PerformClick()
                                                           ' Exit is pressed only when the checkout is still
                                                           ' visible after saving, so savebtn's click can
                                                           ' return.
                                                           If c.Visible Then Field(Of Button)(c, "checkout_exit_btn").PerformClick()
                                                       End Sub)
                                Field(Of Button)(v, "savebtn").PerformClick()
                            End Using
                        End Sub)
        Dim obj As New Class1
        ' Rows are ordered by payment_type_id, so the first typed amount pairs with type 1 and the
        ' second with type 2. Formatting "0.00" makes 16.8 read as 16.80 and 20 as 20.00.
        obj.gettable("SELECT payment_type_id, amount FROM [Sales_payment_detail] WHERE voucher_no = '" & no & "' ORDER BY payment_type_id")
        Assert.Equal("1:20.00,2:16.80", String.Join(",", obj.dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString() & ":" & Format(r(1), "0.00"))))
    End Sub

    <Fact>
    Public Sub HeldInvoiceIsRecalledByDoubleClickingItsRow()
        Dim shown As New List(Of String)
        Dim recalled As String = Nothing
        Dim enabled As Boolean
        SignedIn(shown, Sub(im)
                            NewProduct(im, "ST300", "20", "32")
                            Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "ST300", Nothing)
                            Click(v, "holdbtn")
                            Click(v, "recallbtn")
                            Dim h = Opened(Of holded_sales_invoice)()
                            Dim held = Field(Of DataGridView)(h, "DataGridView1")
                            ' The first row becomes current so the double-click has a held invoice
                            ' to act on.
                            held.CurrentCell = held.Rows(0).Cells(0)
                            ' a double-click on the row, as the grid raises it
                            GetType(DataGridView).GetMethod("OnDoubleClick", Flags).Invoke(held, {EventArgs.Empty})
                            ' DoEvents lets messages queued by the double-click run before the
                            ' sales grid and the held screen are read.
                            Application.DoEvents()
                            ' IsDisposed being True shows the held-invoice screen closed itself
                            ' after handing the invoice back.
                            recalled = CStr(Field(Of DataGridView)(v, "DataGridView1").Rows(0).Cells("Barcode").Value) & " " & h.IsDisposed
                            ' Both windows must still be enabled, which shows the recall left
                            ' neither blocked behind a closed dialog.
                            enabled = im.Enabled AndAlso v.Enabled
                        End Sub)
        Assert.Equal("ST300 True", recalled)
        Assert.True(enabled)
    End Sub

    <Fact>
    Public Sub ItemHistoryTakesTheTypedBarcodeAndListsItsSale()
        Dim shown As New List(Of String)
        Dim focused As Boolean
        Dim rows As String = Nothing
        SignedIn(shown, Sub(im)
                            NewProduct(im, "ST400", "20", "32")
                            Dim v = Voucher(im, "SalesInvoiceToolStripMenuItem", "ST400", Nothing)
                            ' The checkout handler here presses save only, so the sale is paid
                            ' with whatever the checkout offers by default.
                            Using OnShown(Of Checkout)(Sub(c) Field(Of Button)(c, "checkout_save_btn").PerformClick())
                                Field(Of Button)(v, "savebtn").PerformClick()
                            End Using
                            Menu(im, "ItemHistoryToolStripMenuItem1")
                            Dim ph = Opened(Of Product_history)()
                            Dim box = Field(Of TextBox)(ph, "item_txt")
                            box.Focus()
                            ' DoEvents lets the focus change be processed before ContainsFocus is
                            ' read.
                            Application.DoEvents()
                            ' the keyboard's focus is inside the screen, so what is typed reaches its box
                            focused = ph.ContainsFocus
                            box.Text = "ST400"
                            Click(ph, "searchbtn")
                            ' The grid's blank new-entry row is skipped. qty is formatted "0", so
                            ' a stored 1.00 reads as 1.
                            rows = String.Join(";", Field(Of DataGridView)(ph, "records_Gridview").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("barcode").Value) & " " & Format(r.Cells("qty").Value, "0")))
                        End Sub)
        Assert.True(focused)
        Assert.Equal("ST400 1", rows)
    End Sub

    <Fact>
    Public Sub PriceCheckExitLeavesTheMainWindowInUse()
        Dim shown As New List(Of String)
        Dim enabled As Boolean
        SignedIn(shown, Sub(im)
                            ' The price check is closed with its exit button as soon as it shows,
                            ' so the menu click below can return.
                            Using OnShown(Of PriceCheckForm)(Sub(pc) Field(Of Button)(pc, "exitbtn").PerformClick())
                                Item(im, "pricecheckIcon").PerformClick()
                            End Using
                            ' Pending messages from the closing form are run first, so Enabled
                            ' reflects the state after exit.
                            Application.DoEvents()
                            enabled = im.Enabled
                        End Sub)
        Assert.True(enabled)
    End Sub

    <Fact>
    Public Sub ServiceCenterUserTypeIsOfferedAndSavedAsTheServiceScreenLooksItUp()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "UserManagementToolStripMenuItem1")
                            Dim um = Opened(Of user_master)()
                            Field(Of TextBox)(um, "usernametxt").Text = "tech1"
                            Field(Of TextBox)(um, "passwordtxt1").Text = "1"
                            Field(Of TextBox)(um, "passwordtxt2").Text = "1"
                            Field(Of TextBox)(um, "USERIDTXT").Text = "2"
                            ' The group and warehouse are picked by position, index 1 and index 0.
                            Field(Of ComboBox)(um, "usrgrpcomb").SelectedIndex = 1
                            Field(Of ComboBox)(um, "warehouse_comp").SelectedIndex = 0
                            Dim type = Field(Of ComboBox)(um, "usr_type_comb")
                            ' IndexOf returns -1 if "Service Center" is not listed, which leaves
                            ' no type selected and the lookup below would find no user.
                            type.SelectedIndex = type.Items.IndexOf("Service Center")
                            Click(um, "savebtn")
                        End Sub)
        ' customer_services lists its technicians with this condition
        Assert.Equal("tech1", Scalar("SELECT [Username] FROM [user_master] WHERE status='Yes' AND user_type LIKE 'Service Center'"))
    End Sub

    ''' <summary>Scans barcode into the POS screen and pays the sale in cash in its checkout.</summary>
    Private Shared Sub SellOnPos(p As sales_invoice_POS, barcode As String)
        Field(Of TextBox)(p, "Barcode_txt").Text = barcode
        ' ChrW(13) is Enter. The barcode box's KeyPress handler is raised by name, as a typed
        ' Enter would trigger it.
        Raise(p, "Barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
        Using OnShown(Of Checkout)(Sub(c)
                                       ' The cash handler is raised directly, choosing cash
                                       ' without locating the control it is wired to.
                                       Raise(c, "cash_click_handler", EventArgs.Empty)
                                       Field(Of Button)(c, "checkout_save_btn").PerformClick()
                                       If c.Visible Then Field(Of Button)(c, "checkout_exit_btn").PerformClick()
                                   End Sub)
            Field(Of Button)(p, "savebtn").PerformClick()
        End Using
        ' Queued messages from the save run before the caller reads the screen or the database.
        Application.DoEvents()
    End Sub

    ''' <summary>A POS invoice opened again and saved after the signed-in user was renamed elsewhere keeps the saved invoice.</summary>
    <Fact>
    Public Sub PosInvoiceSavedAgainWhenTheSaveFailsKeepsTheSavedInvoice()
        Dim no As String = Nothing
        SignedIn(New List(Of String), Sub(im)
                                          NewProduct(im, "ST500", "20", "32")
                                          Menu(im, "SalesInvoicePOSToolStripMenuItem")
                                          Dim p = Opened(Of sales_invoice_POS)()
                                          SellOnPos(p, "ST500")
                                          Click(p, "backbtn")
                                          ' After backbtn the box shows the POS invoice just
                                          ' saved. Its number is used for both counts below.
                                          no = Field(Of Control)(p, "invoicenotxt").Text
                                          Try
                                              ' Renaming admin while signed in as admin makes the
                                              ' next save fail. Finally restores the name even if
                                              ' SellOnPos throws, so later tests can still sign
                                              ' in.
                                              Exec("UPDATE [user_master] SET [Username] = @p0 WHERE [Username] = @p1", "admin renamed", "admin")
                                              SellOnPos(p, "ST500")
                                          Finally
                                              Exec("UPDATE [user_master] SET [Username] = @p0 WHERE [Username] = @p1", "admin", "admin renamed")
                                          End Try
                                          DisposeScreen(p)
                                      End Sub)
        ' A count of 1 in both tables means the failed second save neither duplicated nor removed
        ' the invoice header or its single line.
        Assert.Equal("1 1", Scalar("SELECT COUNT(*) FROM [Sales_invoice] WHERE voucher_no = '" & no & "'").ToString() & " " & Scalar("SELECT COUNT(*) FROM [Sales_transaction] WHERE voucher_no = '" & no & "'").ToString())
    End Sub

    ''' <summary>A POS sale whose save fails, the signed-in user renamed elsewhere, leaves no lines stored and stays on the screen.</summary>
    <Fact>
    Public Sub PosSaleWhoseSaveFailsStoresNoLinesAndStaysOnScreen()
        Dim lines As Integer
        Dim kept As String = Nothing
        SignedIn(New List(Of String), Sub(im)
                                          NewProduct(im, "ST600", "20", "32")
                                          Menu(im, "SalesInvoicePOSToolStripMenuItem")
                                          Dim p = Opened(Of sales_invoice_POS)()
                                          ' The line count taken before the sale lets the
                                          ' difference below isolate what this sale stored.
                                          lines = CInt(Scalar("SELECT COUNT(*) FROM [Sales_transaction]"))
                                          Try
                                              Exec("UPDATE [user_master] SET [Username] = @p0 WHERE [Username] = @p1", "admin renamed", "admin")
                                              SellOnPos(p, "ST600")
                                          Finally
                                              Exec("UPDATE [user_master] SET [Username] = @p0 WHERE [Username] = @p1", "admin", "admin renamed")
                                          End Try
                                          lines = CInt(Scalar("SELECT COUNT(*) FROM [Sales_transaction]")) - lines
                                          ' The grid still listing ST600 shows the screen kept the
                                          ' unsaved sale after the failure.
                                          kept = String.Join(",", Field(Of DataGridView)(p, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Barcode").Value)))
                                          DisposeScreen(p)
                                      End Sub)
        Assert.Equal("ST600 0", kept & " " & lines)
    End Sub

    ''' <summary>A mouse click on a control, as the control raises it.</summary>
    Private Shared Sub Clicked(c As Control)
        ' OnClick is not public, so it is found with Flags and invoked by reflection. DoEvents
        ' then runs whatever the click handler queued.
        GetType(Control).GetMethod("OnClick", Flags).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub
End Class
