' The parents chosen by shop type and theme, and the restaurant, petrol-station and travels jobs, signed
' in as admin on the SQL Server stand-in, as a person would reach them.
Imports System.Reflection

''' <summary>
''' Each test signs in through SignedIn, or Screens.SignedIn in one case. It drives the program's
''' screens by the names of their controls inside the job it passes, and copies what it needs into
''' locals. It checks the database with Scalar only after sign-in has ended and the settings are set
''' back. Names carry a suffix such as FC1 or TR2, or the tag from NewTag, so each test's rows can
''' be picked out by name on the shared database.
''' </summary>
Public Class PosPetrolTravelTests

    ''' <summary>The button whose caption (its first line) is text.</summary>
    Private Shared Function ButtonCaptioned(root As Control, text As String) As Control
        ' The caption is the text before the first CR or LF, trimmed. A button reading "Grill
        ' FC1", then a line break, then a price, matches "Grill FC1". First throws when no button
        ' matches, so a missing caption fails the test at this lookup. The search covers every
        ' button Controls yields under root, so a caption must be unique there.
        Return Controls(root).OfType(Of Button)().First(Function(b) b.Text.Split(ChrW(13), ChrW(10))(0).Trim() = text)
    End Function

    Private Shared Function PayInCheckout() As IDisposable
        ' Meant to wrap a save click in a Using block. While it is in force, a Checkout that is
        ' shown gets checkout_save_btn pressed, which is how these tests pay in cash. The Using
        ' block limits that answer to the one click.
        Return OnShown(Of Checkout)(Sub(c) Field(Of Button)(c, "checkout_save_btn").PerformClick())
    End Function

    ''' <summary>
    ''' Signs in as admin through login with the shop type in settings and this computer's theme, and
    ''' runs job on the parent that sign-in opens. The shop type and theme go
    ''' back afterwards, for the other tests sign in on the same database.
    ''' </summary>
    Private Shared Sub SignedIn(shopType As String, theme As String, job As Action(Of Form))
        ' Must come first: the two updates below and the sign-in all work on the database chosen
        ' here.
        UseTestDatabase()
        ' Exec binds its extra arguments to @p0, @p1 in order. This update has no WHERE, so every
        ' settings row gets the shop type.
        Exec("UPDATE [settings] SET [shop_type] = @p0", shopType)
        ' Only this computer's row is changed, as the theme is kept per system_name.
        Exec("UPDATE [Computer_settings] SET [Themes] = @p0 WHERE [system_name] = @p1", theme, SystemInformation.ComputerName)
        ' a new login reads the theme on load, as a start of the program does
        Dim f As New login()
        ' The Finally runs even when job throws an assertion, so a later test still starts from
        ' Super Market and theme1.
        Try
            ' AnswerOk covers both the sign-in and the job, so message boxes raised in either are
            ' answered OK.
            Using AnswerOk()
                SignIn(f)
                ' The parent is read from Class_sharedData.MainForm after SignIn, so job gets
                ' whichever parent the shop type and theme chose.
                job(Class_sharedData.MainForm)
            End Using
        Finally
            ' Dialogs the job left open are disposed before the parent is hidden.
            DisposeDialogs()
            ' closing a parent ends the process (End), so it is only hidden
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            ' Set back to the fixed values Super Market and theme1, not to what the rows held
            ' before the test.
            Exec("UPDATE [settings] SET [shop_type] = @p0", "Super Market")
            Exec("UPDATE [Computer_settings] SET [Themes] = @p0 WHERE [system_name] = @p1", "theme1", SystemInformation.ComputerName)
        End Try
    End Sub

    ''' <summary>
    ''' Each case gives the shop type, the theme, the parent's type name expected after sign-in, the
    ''' button field on that parent, and the type name of the MDI child it should open. Super Market
    ''' picks its parent by theme: theme2 gives parentForm1, theme3 ParentForm3 and theme4
    ''' ParentForm2.
    ''' </summary>
    <Theory>
    <InlineData("Restaurant", "theme1", "ParentForm1_POS", "saleButton", "foodCourt")>
    <InlineData("Travels", "theme1", "parentForm_travels", "saleButton", "sales_travel_service")>
    <InlineData("Petrol Station", "theme1", "ParentForm_PetrolStation", "dashboard_btn", "PetrolStation_DashboardForm")>
    <InlineData("Super Market", "theme2", "parentForm1", "dashboard_Btn", "DashBoard")>
    <InlineData("Super Market", "theme3", "ParentForm3", "dashboard_Btn", "DashBoard")>
    <InlineData("Super Market", "theme4", "ParentForm2", "stock_addition_btn", "Stock_status")>
    Public Sub SignInOpensTheParentOfTheShopTypeAndItsButtonOpensItsScreen(shopType As String, theme As String, parent As String, button As String, screen As String)
        ' Filled inside the job and checked only after SignedIn returns, so the settings are
        ' already restored when the assertion runs.
        Dim opened As String = Nothing
        SignedIn(shopType, theme, Sub(p)
                                      Assert.Equal(parent, p.GetType().Name)
                                      Assert.True(p.Visible)
                                      ' Any copy of the screen already open is closed first.
                                      ' Otherwise a leftover copy would let the lookup below pass
                                      ' without the button opening anything. ToList copies the
                                      ' children because closing them changes MdiChildren.
                                      For Each child In p.MdiChildren.Where(Function(c) c.GetType().Name = screen).ToList()
                                          child.Close()
                                      Next
                                      Click(Field(Of Button)(p, button))
                                      ' Nothing when no child of that type is open after the
                                      ' click, and the Assert.Equal after SignedIn then fails.
                                      opened = p.MdiChildren.Select(Function(c) c.GetType().Name).FirstOrDefault(Function(n) n = screen)
                                      ' Every child is closed so the hidden parent keeps no open
                                      ' screens once the test ends.
                                      For Each child In p.MdiChildren.ToList()
                                          child.Close()
                                      Next
                                  End Sub)
        ' Checked here rather than inside the job, after the shop type and theme are set back.
        Assert.Equal(screen, opened)
    End Sub

    <Fact>
    Public Sub ScreenOpenedAgainFromTheMenuOfTheTheme4ParentStaysOpen()
        ' Holds the report screen found after the second opening.
        Dim shown As Form = Nothing
        SignedIn("Super Market", "theme4", Sub(p)
                                               ' GunaButton10 then subBtn_2 is the path through the
                                               ' theme4 parent's menu. It is taken twice so that
                                               ' the second pass meets the screen already open.
                                               For i = 1 To 2
                                                   Click(Field(Of Control)(p, "GunaButton10"))
                                                   Click(p.Controls.Find("subBtn_2", True).Single())
                                               Next
                                               ' The screen must still be among the MDI children
                                               ' after the second opening.
                                               shown = p.MdiChildren.FirstOrDefault(Function(c) TypeOf c Is ZatcaSubmissionReportForm)
                                               Assert.NotNull(shown)
                                               ' Visible as well as present: being reopened must
                                               ' leave it shown.
                                               Assert.True(shown.Visible)
                                               For Each child In p.MdiChildren.ToList()
                                                   child.Close()
                                               Next
                                           End Sub)
    End Sub

    ''' <summary>
    ''' Dine-in: an item group and a food item from the restaurant parent's item screens, a table from
    ''' its table master, the order sent to the kitchen for that table, then recalled at the table and
    ''' billed; the bill is saved under the number the screen showed and the next number is offered.
    ''' </summary>
    <Fact>
    Public Sub DineInOrderSentToTheKitchenIsBilledUnderTheShownNumber()
        ' Filled in the job. The database checks at the end run after sign-in is over.
        Dim billNo As String = Nothing, nextNo As String = Nothing, kotNo As String = Nothing
        SignedIn("Restaurant", "theme1", Sub(p)
                                             ' itemMaserMainBtn then dynamicTestBtn2 opens
                                             ' ItemGroupMaster. The group must exist before the
                                             ' item that names it in groupCombo.
                                             Click(Field(Of Button)(p, "itemMaserMainBtn"))
                                             Click(Field(Of Button)(p, "dynamicTestBtn2"))
                                             Dim g = Opened(Of ItemGroupMaster)()
                                             Field(Of TextBox)(g, "group_name_en").Text = "Grill FC1"
                                             ' This 15 % is the tax behind the 46.00 checked
                                             ' below.
                                             Field(Of ComboBox)(g, "vat_cgst_comp").Text = "Tax 15 %"
                                             Field(Of Control)(g, "button_position").Text = "1"
                                             Click(Field(Of Button)(g, "savebtn"))
                                             g.Close()
                                             Click(Field(Of Button)(p, "itemMaserMainBtn"))
                                             Click(Field(Of Button)(p, "dynamicTestBtn1"))
                                             ' itemMaserMainBtn then dynamicTestBtn1 opens
                                             ' ItemMaster.
                                             Dim im = Opened(Of ItemMaster)()
                                             Field(Of TextBox)(im, "item_name_en_txt").Text = "Tikka FC1"
                                             Field(Of ComboBox)(im, "groupCombo").Text = "Grill FC1"
                                             ' The first row of variationsGrid carries the unit
                                             ' and the price. 20 per plate is the price the bill
                                             ' total rests on.
                                             Dim row = Field(Of DataGridView)(im, "variationsGrid").Rows(0)
                                             row.Cells("unit").Value = "Plate"
                                             row.Cells("sale_price").Value = "20"
                                             Click(Field(Of Button)(im, "savebtn"))
                                             im.Close()
                                             Click(Field(Of Button)(p, "masterMainBtn"))
                                             Click(Field(Of Button)(p, "dynamicMasterBtn14"))
                                             ' masterMainBtn then dynamicMasterBtn14 opens
                                             ' TableMaster.
                                             Dim tm = Opened(Of TableMaster)()
                                             ' The table number is taken as the screen proposes
                                             ' it, and the table button's caption is built from it
                                             ' below.
                                             Dim tableNo = Field(Of TextBox)(tm, "tableNoTxt").Text
                                             Field(Of TextBox)(tm, "table_name_txt").Text = "Window FC1"
                                             Click(Field(Of Button)(tm, "savebtn"))
                                             tm.Close()

                                             Click(Field(Of Button)(p, "saleButton"))
                                             Dim fc = Opened(Of foodCourt)()
                                             ' order picks the table through Table_selection. With
                                             ' addItem True it also opens the group from the side
                                             ' panel and clicks the item card twice, for a
                                             ' quantity of 2. With False it only picks the table
                                             ' again, which is how the order sent to the kitchen
                                             ' is recalled.
                                             Dim order = Sub(addItem As Boolean)
                                                             ' The handler clicks the button captioned table
                                                             ' number, " - ", table name, on the Table_selection
                                                             ' that table_sel_btn shows.
                                                             Using OnShown(Of Table_selection)(Sub(t) Click(ButtonCaptioned(t, tableNo & " - Window FC1")))
                                                                 Click(Field(Of Button)(fc, "table_sel_btn"))
                                                             End Using
                                                             If addItem Then
                                                                 Click(ButtonCaptioned(Field(Of Control)(fc, "SideButtonFlowLayoutPanel"), "Grill FC1"))
                                                                 ' The card is the child of itemPanel that holds a
                                                                 ' control whose text is the item name.
                                                                 Dim card = Field(Of Control)(fc, "itemPanel").Controls.Cast(Of Control)().First(Function(c) c.Controls.Cast(Of Control)().Any(Function(l) l.Text = "Tikka FC1"))
                                                                 Click(card)
                                                                 Click(card)
                                                             End If
                                                         End Sub
                                             order(True)
                                             ' The number the KOT is expected to get, read before
                                             ' kot_btn saves it. It is the largest voucher_no as
                                             ' an integer plus 1, so a table topping out at 12
                                             ' gives 13. On an empty table ISNULL turns the NULL
                                             ' MAX into 0, giving 1.
                                             kotNo = CStr(Scalar("SELECT ISNULL(MAX(CAST([voucher_no] AS INT)), 0) + 1 FROM [KOT_invoice]"))
                                             Click(Field(Of Button)(fc, "kot_btn"))
                                             ' The table is recalled with nothing added, so the
                                             ' amount shown comes from the kitchen order alone.
                                             ' Two plates at 20.00 make 40.00, plus 15 % tax of
                                             ' 6.00, giving 46.00.
                                             order(False)
                                             Assert.Equal("46.00", Field(Of Control)(fc, "net_amt_label").Text)
                                             ' Read before saving: this is the number the bill is
                                             ' expected under, and after the save the screen
                                             ' offers the next one.
                                             billNo = Field(Of Control)(fc, "invoicenotxt").Text
                                             ' Checkout's save is pressed for this save click
                                             ' only.
                                             Using PayInCheckout()
                                                 Click(Field(Of Button)(fc, "savebtn"))
                                             End Using
                                             nextNo = Field(Of Control)(fc, "invoicenotxt").Text
                                             fc.Close()
                                         End Sub)
        ' The KOT is kept as Dine In against the table named Window FC1.
        Assert.Equal("Window FC1", Scalar("SELECT t.[table_name] FROM [KOT_ExtraFields] k INNER JOIN [table_master] t ON t.[table_no] = k.[table_no] WHERE k.[voucher_no] = '" & kotNo & "' AND k.[serve_type] = 'Dine In'"))
        ' The bill saved under the shown number has net 46 and carries the KOT number as order_no,
        ' linking the bill to the kitchen order.
        Assert.Equal(kotNo, Scalar("SELECT [order_no] FROM [Sales_invoice] WHERE [voucher_no] = '" & billNo & "' AND [net_amt] = 46"))
        ' The two clicks on the card give a quantity of 2 on the bill.
        Assert.Equal(2D, CDec(Scalar("SELECT SUM(t.[qty]) FROM [sales_transaction] t WHERE t.[voucher_no] = '" & billNo & "'")))
        ' The next number offered is the bill's plus one, so 57 is followed by 58.
        Assert.Equal(CInt(billNo) + 1, CInt(nextNo))
    End Sub

    ''' <summary>Opens a screen of the petrol parent's side menu section.</summary>
    Private Shared Function Menu(Of T As Form)(p As Form, section As String, item As String) As T
        ' The section button shows the section's entries, then the entry is found by caption
        ' anywhere under the parent.
        Click(Field(Of Button)(p, section))
        Click(ButtonCaptioned(p, item))
        ' Opened gives the screen of type T that the entry opened.
        Return Opened(Of T)()
    End Function

    ''' <summary>
    ''' On the open fuel sale screen: 10 L of the tag's diesel on its pump and nozzle, paid in cash through
    ''' checkout, sold to a new customer "Fleet tag" when newCustomer. Gives the sale's number.
    ''' </summary>
    Private Shared Function SoldTenLitres(s As Form, tag As String, newCustomer As Boolean) As String
        ' For a new customer, accountLedgerForm is answered inside the Using: the ledger name is
        ' filled and saved. The customer is then chosen by that name in clientCombo. Without a new
        ' customer the screen's own client choice is kept.
        If newCustomer Then
            Using OnShown(Of accountLedgerForm)(Sub(l)
                                                    Field(Of TextBox)(l, "ledger_name_txt").Text = "Fleet " & tag
                                                    Click(Field(Of Button)(l, "savebtn"))
                                                End Sub)
                Click(Field(Of Button)(s, "new_customer_btn"))
            End Using
            Field(Of ComboBox)(s, "clientCombo").Text = "Fleet " & tag
        End If
        ' The fuel button, pump and nozzle names come from FuelMasters with the same tag.
        Click(ButtonCaptioned(Field(Of Control)(s, "FuelTypePanel"), "Diesel " & tag))
        Field(Of ComboBox)(s, "pumpCombo").Text = "Pump " & tag
        Field(Of ComboBox)(s, "nozzleCombo").Text = "Nozzle " & tag
        ' 10 litres. At the 2.53 set by the price update this makes 25.30.
        Field(Of TextBox)(s, "qtytxt").Text = "10"
        ' Printing is turned off for the save.
        Field(Of CheckBox)(s, "Printcheck").Checked = False
        ' Read before the save, as the number the sale is saved under.
        Dim voucherNo As String = Field(Of TextBox)(s, "voucherNotxt").Text
        Using PayInCheckout()
            Click(Field(Of Button)(s, "savebtn"))
        End Using
        Return voucherNo
    End Function

    ''' <summary>A fuel type (tag, 2.30 with 15 % VAT), its tank of 10000 L, a pump and a nozzle, each from the Fuel Master menu.</summary>
    Private Shared Sub FuelMasters(p As Form, tag As String)
        ' The order matters. The tank names the fuel type, the pump names the tank, and the nozzle
        ' names both the pump and the fuel type, so each must be saved before the next.
        Dim ft = Menu(Of PetrolStation_FuelTypeForm)(p, "Fuel_master_main_btn", "FUEL TYPE MASTER")
        Field(Of TextBox)(ft, "fuelCodetxt").Text = tag
        Field(Of TextBox)(ft, "fuelNametxt").Text = "Diesel " & tag
        Field(Of TextBox)(ft, "unitPricetxt").Text = "2.30"
        ' The cost price is below the 2.30 unit price.
        Field(Of TextBox)(ft, "costPricetxt").Text = "2.07"
        Field(Of ComboBox)(ft, "vat_cgst_comp").Text = "Tax 15 %"
        Click(Field(Of Button)(ft, "savebtn"))
        ft.Close()
        Dim tk = Menu(Of PetrolStation_TankForm)(p, "Fuel_master_main_btn", "TANK MASTER")
        Field(Of TextBox)(tk, "tankCodetxt").Text = tag
        Field(Of TextBox)(tk, "tankNametxt").Text = "Tank " & tag
        Field(Of ComboBox)(tk, "fuelTypeCombo").Text = "Diesel " & tag
        Field(Of TextBox)(tk, "capacitytxt").Text = "20000"
        ' A current level of 10000 L is the stock. A 10 L sale takes it to 9990, and the dip
        ' screen reads it as the system level.
        Field(Of TextBox)(tk, "currentLeveltxt").Text = "10000"
        Field(Of TextBox)(tk, "minThresholdtxt").Text = "1000"
        Click(Field(Of Button)(tk, "savebtn"))
        tk.Close()
        Dim pm = Menu(Of PetrolStation_PumpForm)(p, "Fuel_master_main_btn", "PUMP MASTER")
        Field(Of TextBox)(pm, "pumpCodetxt").Text = tag
        Field(Of TextBox)(pm, "pumpNametxt").Text = "Pump " & tag
        Field(Of ComboBox)(pm, "tankCombo").Text = "Tank " & tag
        ' Meter readings start at 0 on both the pump and the nozzle.
        Field(Of TextBox)(pm, "meterReadingtxt").Text = "0"
        Click(Field(Of Button)(pm, "savebtn"))
        pm.Close()
        Dim nz = Menu(Of PetrolStation_NozzleForm)(p, "Fuel_master_main_btn", "NOZZLE MASTER")
        Field(Of TextBox)(nz, "nozzleCodetxt").Text = tag
        Field(Of TextBox)(nz, "nozzleNametxt").Text = "Nozzle " & tag
        Field(Of ComboBox)(nz, "pumpCombo").Text = "Pump " & tag
        Field(Of ComboBox)(nz, "fuelTypeCombo").Text = "Diesel " & tag
        Field(Of TextBox)(nz, "meterReadingtxt").Text = "0"
        Click(Field(Of Button)(nz, "savebtn"))
        nz.Close()
    End Sub

    Private Shared Function NewTag() As String
        ' The row count plus one: with 4 fuel types the tag is "PS5". It follows the count at that
        ' moment, not the largest code in use.
        Return "PS" & CInt(Scalar("SELECT COUNT(*) FROM [PetrolStation_FuelTypes]")) + 1
    End Function

    ''' <summary>
    ''' Masters, a price change to 2.53, then a sale of 10 L on the fuel's nozzle to a new customer paid
    ''' in cash through checkout: the sale keeps its pump and nozzle, the tank's stock falls by 10 L and
    ''' the cash is received from the customer under the sale's number.
    ''' </summary>
    <Fact>
    Public Sub FuelSaleOnANozzleTakesItsTankStockAndPostsTheCustomersReceipt()
        ' Filled in the job and used by the checks after sign-in.
        Dim tag As String = Nothing, voucherNo As String = Nothing
        SignedIn("Petrol Station", "theme1", Sub(p)
                                                 tag = NewTag()
                                                 FuelMasters(p, tag)
                                                 ' FUEL PRICE UPDATE lists every fuel type with its
                                                 ' price in fuelPrices_grid.
                                                 Dim pr = Menu(Of PetrolStation_Fuel_PriceForm)(p, "Fuel_master_main_btn", "FUEL PRICE UPDATE")
                                                 ' The row is found by fuel name, and its Unit Price
                                                 ' is set to 2.53 before saving.
                                                 Field(Of DataGridView)(pr, "fuelPrices_grid").Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Fuel Name").Value) = "Diesel " & tag).Cells("Unit Price").Value = "2.53"
                                                 Click(Field(Of Button)(pr, "savebtn"))
                                                 pr.Close()

                                                 Click(Field(Of Button)(p, "sales_main_btn"))
                                                 Dim s = Opened(Of PetrolStation_FuelSaleForm)()
                                                 ' Sold to a new customer, whose ledger the receipt
                                                 ' below credits.
                                                 voucherNo = SoldTenLitres(s, tag, True)
                                                 s.Close()
                                             End Sub)
        ' One string joins the nozzle, the pump and the net amount. The amount is cast to
        ' DECIMAL(10, 2) so 25.3 reads 25.30, which is 10 L at 2.53.
        Assert.Equal("Nozzle " & tag & " Pump " & tag & " 25.30", Scalar("SELECT n.[NozzleName] + ' ' + p.[PumpName] + ' ' + CAST(CAST(s.[net_amt] AS DECIMAL(10, 2)) AS NVARCHAR(20)) FROM [PetrolStation_Sales] s INNER JOIN [PetrolStation_Nozzles] n ON n.[Id] = s.[NozzleID] INNER JOIN [PetrolStation_Pumps] p ON p.[Id] = s.[PumpID] WHERE s.[voucher_no] = '" & voucherNo & "'"))
        ' The tank started at 10000 L, and 10000 - 10 = 9990.
        Assert.Equal(9990D, CDec(Scalar("SELECT [CurrentStockLiters] FROM [petrol_station_stock] WHERE [TankName] = 'Tank " & tag & "'")))
        Dim obj As New Class1
        ' Receipt rows posted from the Sales Invoice with this number, joined to their ledger
        ' names. ORDER BY accountsMode DESC puts the Dr row before the Cr row.
        obj.gettable("SELECT l.[ledger_name], r.[accountsMode], r.[debit_amount], r.[credit_amount] FROM [receipt_voucher] r INNER JOIN [account_ledger] l ON l.[id] = r.[ledger_name] INNER JOIN [voucher_type_master] v ON v.[id] = r.[entry_from] AND v.[voucher_name] = 'Sales Invoice' WHERE r.[entry_from_no] = '" & voucherNo & "' ORDER BY r.[accountsMode] DESC")
        ' Cash is debited 25.30 and the new customer credited 25.30.
        Assert.Equal("Cash A/c Dr 25.30 0.00; Fleet " & tag & " Cr 0.00 25.30", String.Join("; ", obj.dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString() & " " & r(1).ToString() & " " & Format(r(2), "0.00") & " " & Format(r(3), "0.00"))))
    End Sub

    ''' <summary>
    ''' A fuel sale by admin, then the sales report previewed for another user: the print finds none of
    ''' admin's sales, as the grid shows none for that user.
    ''' </summary>
    <Fact>
    Public Sub SalesReportPreviewedForAnotherUserLeavesOutTheAdminsSale()
        ' Messages gathered by Screens.SignedIn, searched at the end.
        Dim shown As New List(Of String)
        Dim previewed As Boolean = False
        UseTestDatabase()
        ' Deleted first so the insert with the fixed userID 81 also works when the row is already
        ' there.
        Exec("DELETE FROM [user_master] WHERE [userID] = 81")
        ' The password is stored through user_master.Encrypt, as user_master keeps passwords.
        Exec("INSERT INTO [user_master] ([userID], [Username], [Password], [group_name], [status], [company], [branch]) VALUES (81, N'pump clerk', @p0, N'Standard', N'Yes', 1, 1)", user_master.Encrypt("Pump-81"))
        ' This SignedIn takes the list shown, in which the messages raised during the job are
        ' gathered.
        Screens.SignedIn("Petrol Station", "theme1", shown, Sub(p)
                                                             Dim tag = NewTag()
                                                             FuelMasters(p, tag)
                                                             Click(Field(Of Button)(p, "sales_main_btn"))
                                                             Dim s = Opened(Of PetrolStation_FuelSaleForm)()
                                                             ' No new customer is made; the sale's number is not
                                                             ' needed here.
                                                             SoldTenLitres(s, tag, False)
                                                             s.Close()
                                                             ' REPORTS > SALES REPORT for today, the user chosen is the clerk
                                                             Dim r = Menu(Of PetrolStation_salesReportForm)(p, "reports_main_btn", "SALES REPORT")
                                                             ' SelectedValue 81 picks the clerk by user id, not
                                                             ' by name.
                                                             Field(Of ComboBox)(r, "userCombo").SelectedValue = 81
                                                             ' previewed is set only when a PrintPreviewDialog is
                                                             ' shown; the dialog is then closed.
                                                             Using OnShown(Of PrintPreviewDialog)(Sub(ppd)
                                                                                                      previewed = True
                                                                                                      ppd.Close()
                                                                                                  End Sub)
                                                                 Click(Field(Of Button)(r, "previewbtn"))
                                                             End Using
                                                             r.Close()
                                                         End Sub)
        ' No preview opened, as the report found nothing for the clerk.
        Assert.False(previewed)
        ' The report's message for no rows was shown instead.
        Assert.Contains(shown, Function(m) m.Contains("No records found to display."))
    End Sub

    ''' <summary>
    ''' With the Receipt voucher type prefixed "RV", the cash received on a fuel sale is posted under RV and
    ''' the next receipt number, and the Receipt count moves on to that number for the next receipt.
    ''' </summary>
    <Fact>
    Public Sub FuelSaleReceiptUnderAPrefixMovesTheReceiptCountOn()
        Dim tag As String = Nothing, voucherNo As String = Nothing
        UseTestDatabase()
        ' Read before anything is saved, so the expected numbers follow from it. With a start of 7
        ' the receipt is RV8 and the count moves to 8.
        Dim start = CInt(Scalar("SELECT [voucher_no_start] FROM [voucher_type_master] WHERE [voucher_name] = 'Receipt'"))
        ' Only the Receipt voucher type gets the prefix.
        Exec("UPDATE [voucher_type_master] SET [voucher_prefix] = 'RV' WHERE [voucher_name] = 'Receipt'")
        ' The Finally clears the prefix even when sign-in or the job throws.
        Try
            SignedIn("Petrol Station", "theme1", Sub(p)
                                                     tag = NewTag()
                                                     FuelMasters(p, tag)
                                                     Click(Field(Of Button)(p, "sales_main_btn"))
                                                     Dim s = Opened(Of PetrolStation_FuelSaleForm)()
                                                     voucherNo = SoldTenLitres(s, tag, True)
                                                     s.Close()
                                                 End Sub)
        Finally
            ' Cleared to NULL.
            Exec("UPDATE [voucher_type_master] SET [voucher_prefix] = NULL WHERE [voucher_name] = 'Receipt'")
        End Try
        ' MIN because one sale posts more than one receipt row under its number, as the Dr and Cr
        ' rows above show.
        Assert.Equal("RV" & (start + 1), Scalar("SELECT MIN(r.[voucher_no]) FROM [receipt_voucher] r INNER JOIN [voucher_type_master] v ON v.[id] = r.[entry_from] AND v.[voucher_name] = 'Sales Invoice' WHERE r.[entry_from_no] = '" & voucherNo & "'"))
        ' The Receipt count now stands at the number used.
        Assert.Equal(start + 1, CInt(Scalar("SELECT [voucher_no_start] FROM [voucher_type_master] WHERE [voucher_name] = 'Receipt'")))
    End Sub

    ''' <summary>
    ''' With the sales numbers set to go on after 5 unused ones, a fuel sale is saved; stepping back past it
    ''' onto an unused number and saving there leaves the sale under its own number.
    ''' </summary>
    <Fact>
    Public Sub SteppingBackOntoAnUnusedFuelSaleNumberLeavesTheSaleBeforeIt()
        Dim tag As String = Nothing, voucherNo As String = Nothing
        UseTestDatabase()
        ' The Sales Invoice count is moved 5 ahead, leaving numbers without a sale.
        Exec("UPDATE [voucher_type_master] SET [voucher_no_start] = [voucher_no_start] + 5 WHERE [voucher_name] = 'Sales Invoice'")
        SignedIn("Petrol Station", "theme1", Sub(p)
                                                 tag = NewTag()
                                                 FuelMasters(p, tag)
                                                 Click(Field(Of Button)(p, "sales_main_btn"))
                                                 Dim s = Opened(Of PetrolStation_FuelSaleForm)()
                                                 voucherNo = SoldTenLitres(s, tag, False)
                                                 ' Two steps back from the number offered after the
                                                 ' sale.
                                                 Click(Field(Of Button)(s, "backbtn"))
                                                 Click(Field(Of Button)(s, "backbtn"))
                                                 ' Printing is turned off again for the second save.
                                                 Field(Of CheckBox)(s, "Printcheck").Checked = False
                                                 Using PayInCheckout()
                                                     Click(Field(Of Button)(s, "savebtn"))
                                                 End Using
                                                 s.Close()
                                             End Sub)
        ' Exactly one row holds the first sale's number with 10 L, so the second save did not
        ' replace it.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [PetrolStation_Sales] WHERE [voucher_no] = '" & voucherNo & "' AND [QuantityLiters] = 10")))
    End Sub

    ''' <summary>A pump whose delete is cancelled stays as it is when a new pump is then entered and saved.</summary>
    <Fact>
    Public Sub CancelledPumpDeleteLeavesThePumpAndTheNextSaveAddsANewOne()
        Dim tag As String = Nothing
        ' The masters are made through sign-in, then the pump screen is opened on its own below.
        SignedIn("Petrol Station", "theme1", Sub(p)
                                                 tag = NewTag()
                                                 FuelMasters(p, tag)
                                             End Sub)
        ' the delete is answered Cancel, so the pump screen is used outside the OK answers of SignedIn
        Dim pm As New PetrolStation_PumpForm()
        Try
            ' Shown and pumped with DoEvents so the screen loads and fills records_Gridview before
            ' it is read.
            pm.Show()
            Application.DoEvents()
            Dim grid = Field(Of DataGridView)(pm, "records_Gridview")
            ' The row is found by pump name.
            Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Pump Name").Value) = "Pump " & tag)
            ' The delete's question is answered Cancel here, as the comment above says. The list
            ' receives the captions.
            Using AnswerMessageBoxes(New List(Of String))
                ' Raise calls the handler by name with the delBtn column's index, as a click on
                ' the row's delete cell.
                Raise(pm, "records_Gridview_CellClick", New DataGridViewCellEventArgs(grid.Columns("delBtn").Index, row.Index))
            End Using
            ' A second pump on the same tank, named with a B suffix.
            Field(Of TextBox)(pm, "pumpCodetxt").Text = tag & "B"
            Field(Of TextBox)(pm, "pumpNametxt").Text = "Pump " & tag & "B"
            Field(Of ComboBox)(pm, "tankCombo").Text = "Tank " & tag
            Field(Of TextBox)(pm, "meterReadingtxt").Text = "0"
            ' The save's messages are answered OK.
            Using AnswerOk()
                Click(Field(Of Button)(pm, "savebtn"))
            End Using
        Finally
            ' Runs even when a lookup above throws.
            DisposeScreen(pm)
        End Try
        ' The cancelled delete left the first pump in place.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [PetrolStation_Pumps] WHERE [PumpName] = 'Pump " & tag & "'")))
        ' The save added the new pump as a row of its own.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [PetrolStation_Pumps] WHERE [PumpName] = 'Pump " & tag & "B'")))
    End Sub

    ''' <summary>A nozzle edited and saved after its fuel type was made inactive keeps its fuel type.</summary>
    <Fact>
    Public Sub NozzleSavedAfterItsFuelTypeWasMadeInactiveKeepsTheFuelType()
        Dim tag As String = Nothing
        SignedIn("Petrol Station", "theme1", Sub(p)
                                                 tag = NewTag()
                                                 FuelMasters(p, tag)
                                                 ' the fuel type made inactive, as its master's Active box unticked keeps it
                                                 Exec("UPDATE [PetrolStation_FuelTypes] SET [status] = 0 WHERE [FuelName] = @p0", "Diesel " & tag)
                                                 Dim nz = Menu(Of PetrolStation_NozzleForm)(p, "Fuel_master_main_btn", "NOZZLE MASTER")
                                                 Dim grid = Field(Of DataGridView)(nz, "records_Gridview")
                                                 Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Nozzle Name").Value) = "Nozzle " & tag)
                                                 ' Raise with the btn column's index, as a click that
                                                 ' loads the row into the fields for editing.
                                                 Raise(nz, "records_Gridview_CellClick", New DataGridViewCellEventArgs(grid.Columns("btn").Index, row.Index))
                                                 ' The meter reading is changed so the save is an
                                                 ' edit of the loaded nozzle.
                                                 Field(Of TextBox)(nz, "meterReadingtxt").Text = "150"
                                                 Click(Field(Of Button)(nz, "savebtn"))
                                                 nz.Close()
                                             End Sub)
        ' LEFT JOIN and ISNULL: a nozzle that lost its fuel type reads "150.00 " and fails the
        ' comparison, rather than giving no row.
        Assert.Equal("150.00 Diesel " & tag, Scalar("SELECT CAST(CAST(n.[CurrentMeterReading] AS DECIMAL(10, 2)) AS NVARCHAR(20)) + ' ' + ISNULL(f.[FuelName], '') FROM [PetrolStation_Nozzles] n LEFT JOIN [PetrolStation_FuelTypes] f ON f.[Id] = n.[FuelTypeID] WHERE n.[NozzleName] = 'Nozzle " & tag & "'"))
    End Sub

    ''' <summary>A tank edited and saved after its fuel type was made inactive keeps its fuel type.</summary>
    <Fact>
    Public Sub TankSavedAfterItsFuelTypeWasMadeInactiveKeepsTheFuelType()
        Dim tag As String = Nothing
        SignedIn("Petrol Station", "theme1", Sub(p)
                                                 tag = NewTag()
                                                 FuelMasters(p, tag)
                                                 ' The fuel type is made inactive as in the nozzle
                                                 ' test.
                                                 Exec("UPDATE [PetrolStation_FuelTypes] SET [status] = 0 WHERE [FuelName] = @p0", "Diesel " & tag)
                                                 Dim tk = Menu(Of PetrolStation_TankForm)(p, "Fuel_master_main_btn", "TANK MASTER")
                                                 Dim grid = Field(Of DataGridView)(tk, "records_Gridview")
                                                 Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Tank Name").Value) = "Tank " & tag)
                                                 ' The btn cell loads the tank into the fields.
                                                 Raise(tk, "records_Gridview_CellClick", New DataGridViewCellEventArgs(grid.Columns("btn").Index, row.Index))
                                                 ' Only the minimum threshold changes, from 1000 to
                                                 ' 1500.
                                                 Field(Of TextBox)(tk, "minThresholdtxt").Text = "1500"
                                                 Click(Field(Of Button)(tk, "savebtn"))
                                                 tk.Close()
                                             End Sub)
        ' The same LEFT JOIN check as for the nozzle.
        Assert.Equal("1500.00 Diesel " & tag, Scalar("SELECT CAST(CAST(t.[MinThresholdLiters] AS DECIMAL(10, 2)) AS NVARCHAR(20)) + ' ' + ISNULL(f.[FuelName], '') FROM [PetrolStation_Tanks] t LEFT JOIN [PetrolStation_FuelTypes] f ON f.[Id] = t.[FuelTypeID] WHERE t.[TankName] = 'Tank " & tag & "'"))
    End Sub

    ''' <summary>A dip of 9985 L in a full 10000 L tank is kept with its -15 L variance, and Tank Stock then shows the dip.</summary>
    <Fact>
    Public Sub TankDipReadingKeepsTheVarianceAndSetsTheTankToTheDip()
        Dim tag As String = Nothing, system As String = Nothing, variance As String = Nothing, stock As Decimal
        SignedIn("Petrol Station", "theme1", Sub(p)
                                                 tag = NewTag()
                                                 FuelMasters(p, tag)
                                                 ' TANK DIP READING is under the purchase section.
                                                 Dim r = Menu(Of PetrolStation_TankReadingForm)(p, "purchase_main_btn", "TANK DIP READING")
                                                 Field(Of ComboBox)(r, "tankCombo").Text = "Tank " & tag
                                                 ' The system level the screen shows for the tank,
                                                 ' the 10000 L set in FuelMasters.
                                                 system = Field(Of TextBox)(r, "systemLeveltxt").Text
                                                 Field(Of TextBox)(r, "diptxt").Text = "9985"
                                                 ' Read after the dip is typed: 9985 - 10000 = -15.
                                                 variance = Field(Of TextBox)(r, "variancetxt").Text
                                                 Click(Field(Of Button)(r, "savebtn"))
                                                 r.Close()
                                                 Dim st = Menu(Of PetrolStation_TankStockForm)(p, "purchase_main_btn", "TANK STOCK")
                                                 ' The Current Stock cell of this tank's row, or 0
                                                 ' when the row is missing, since FirstOrDefault of
                                                 ' Decimal gives 0.
                                                 stock = Field(Of DataGridView)(st, "records_Gridview").Rows.Cast(Of DataGridViewRow)().Where(Function(x) CStr(x.Cells("Tank Name").Value) = "Tank " & tag).Select(Function(x) CDec(x.Cells("Current Stock (L)").Value)).FirstOrDefault()
                                                 st.Close()
                                             End Sub)
        ' The screen took the system level from the tank's current stock.
        Assert.Equal(10000D, CDec(system))
        Assert.Equal(-15D, CDec(variance))
        ' The saved reading keeps the same -15 L.
        Assert.Equal(-15D, CDec(Scalar("SELECT d.[VarianceLiters] FROM [PetrolStation_TankDipReadings] d INNER JOIN [PetrolStation_Tanks] t ON t.[Id] = d.[TankID] WHERE t.[TankName] = 'Tank " & tag & "'")))
        ' the Tank Stock screen shows the tank at the dip
        Assert.Equal(9985D, stock)
    End Sub

    ''' <summary>
    ''' In India, 10 L of a fuel with 15 % SGST beside its 15 % VAT are charged both taxes of the rate the sale
    ''' screen shows, and that net amount typed back into the screen gives the same litres, amount and tax.
    ''' </summary>
    <Fact>
    Public Sub IndianFuelSaleChargesEveryTaxOfTheShownRate()
        Dim tag As String = Nothing, voucherNo As String = Nothing, reverse As String = Nothing
        ' Kept so the Finally can put it back.
        Dim country = Class_sharedData.company_country
        Try
            SignedIn("Petrol Station", "theme1", Sub(p)
                                                     tag = NewTag()
                                                     FuelMasters(p, tag)
                                                     ' the SGST as the fuel type master keeps it for a company in India
                                                     Exec("UPDATE [PetrolStation_FuelTypes] SET [sgst_tax_id] = (SELECT MIN([id]) FROM [tax_master] WHERE [tax_percentage] = 15) WHERE [FuelName] = @p0", "Diesel " & tag)
                                                     ' Set while signed in, just before the sale screen
                                                     ' is opened.
                                                     Class_sharedData.company_country = "India"
                                                     Click(Field(Of Button)(p, "sales_main_btn"))
                                                     Dim s = Opened(Of PetrolStation_FuelSaleForm)()
                                                     ' With 2.30 including 15 % VAT, the base price is
                                                     ' 2.00 a litre. 10 L gives 20.00, and 15 % VAT plus
                                                     ' 15 % SGST gives 6.00, for 26.00.
                                                     voucherNo = SoldTenLitres(s, tag, False)
                                                     ' the net amount typed by the cashier on the next sale
                                                     Click(ButtonCaptioned(Field(Of Control)(s, "FuelTypePanel"), "Diesel " & tag))
                                                     Field(Of TextBox)(s, "netAmttxt").Text = "26.00"
                                                     ' CalculateFromNetAmount is a non-public instance
                                                     ' method, reached by reflection. GetMethod gives
                                                     ' Nothing if the name no longer matches, and Invoke
                                                     ' then throws.
                                                     s.GetType().GetMethod("CalculateFromNetAmount", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(s, Nothing)
                                                     ' The unit price, quantity, amount and tax label,
                                                     ' joined with spaces.
                                                     reverse = Field(Of Control)(s, "unitPricetxt").Text & " " & Field(Of TextBox)(s, "qtytxt").Text & " " & Field(Of Control)(s, "amt_lbl").Text & " " & Field(Of Control)(s, "vat_lbl").Text
                                                     s.Close()
                                                 End Sub)
        Finally
            ' Put back even when the sale throws.
            Class_sharedData.company_country = country
        End Try
        ' 10 L at 2.00 before tax (2.30 with its VAT) is 20.00, with 15 % VAT and 15 % SGST 6.00
        Assert.Equal(26D, CDec(Scalar("SELECT [net_amt] FROM [PetrolStation_Sales] WHERE [voucher_no] = '" & voucherNo & "'")))
        ' 26.00 over 10 L is 2.600 a litre with both taxes, giving back 20.00 before tax and 6.00
        ' tax.
        Assert.Equal("2.600 10.000 20.00 6.00", reverse)
    End Sub

    ''' <summary>
    ''' A ticket entered on the travel service invoice is saved under the invoice with the passenger and
    ''' the totals, and saving the invoice stores its QR code and exports it as PDF under the invoice number.
    ''' </summary>
    <Fact>
    Public Sub TravelTicketIsSavedOnTheInvoiceAndTheInvoiceExportedAsPdf()
        Dim inv As String = Nothing, total As String = Nothing
        SignedIn("Travels", "theme1", Sub(p)
                                          Click(Field(Of Button)(p, "saleButton"))
                                          Dim f = Opened(Of sales_travel_service)()
                                          ' Read before saving: the invoice is saved under this
                                          ' number and the PDF is named after it.
                                          inv = Field(Of TextBox)(f, "invoicenotxt").Text
                                          Field(Of ComboBox)(f, "suppliercombo").Text = "Saudia TR1"
                                          Field(Of ComboBox)(f, "travel_from_comb").Text = "RUH"
                                          Field(Of ComboBox)(f, "travel_to_comb").Text = "JED"
                                          Field(Of TextBox)(f, "ticket_no_txt").Text = "065-TR1"
                                          Field(Of ComboBox)(f, "customercombo").Text = "Omar TR1"
                                          Field(Of ComboBox)(f, "Passenger_name_txt").Text = "Khalid TR1"
                                          ' the amounts are worked out as they are typed
                                          For Each a In {"airline_gross_amt|400", "airlines_tax_amt|50", "service_amt_txt|100"}
                                              ' Each entry is field name and value joined by |.
                                              ' Typed is used so the screen works out the amounts
                                              ' as they are typed.
                                              Typed(Field(Of TextBox)(f, a.Split("|"c)(0)), a.Split("|"c)(1))
                                          Next
                                          ' save_btn adds the ticket line to the invoice. savebtn
                                          ' further down saves the invoice itself.
                                          Click(Field(Of Button)(f, "save_btn"))
                                          ' 400 + 50 + 100 is 550, plus 15 % of the 100 service
                                          ' amount, 15, makes 565.00.
                                          total = Field(Of Control)(f, "total_net_amt").Text
                                          ' The folder is made if missing and any old PDF is
                                          ' removed, so the file found at the end comes from this
                                          ' save.
                                          Directory.CreateDirectory(Path.Combine(Application.StartupPath, "invoice"))
                                          File.Delete(Path.Combine(Application.StartupPath, "invoice", "Sales-" & inv & ".pdf"))
                                          ' The PDF is exported only with save_pdf_check ticked.
                                          Field(Of CheckBox)(f, "save_pdf_check").Checked = True
                                          Click(Field(Of Button)(f, "savebtn"))
                                          f.Close()
                                      End Sub)
        Assert.Equal("565.00", total)
        ' The ticket is kept under the invoice with the passenger's name and the net 565.00.
        Assert.Equal("Khalid TR1 565.00", Scalar("SELECT c.[passenger_name_EN] + ' ' + CAST(CAST(a.[sale_net_amt] AS DECIMAL(10, 2)) AS NVARCHAR(20)) FROM [sales_travel_agency] a INNER JOIN [passenger_master] c ON c.[passenger_id] = a.[Passenger_id] WHERE a.[Bill_no] = '" & inv & "' AND a.[ticket_no] = '065-TR1'"))
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "invoice", "Sales-" & inv & ".pdf")))
        ' the invoice's QR code is stored for the printed invoice
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [inv_QR_code] WHERE [voucher_no] = '" & inv & "'")))
    End Sub

    ''' <summary>A saved travel invoice reopened through Edit shows its ticket row, and a click on the row loads the ticket (its issuing date, departure and arrival times).</summary>
    <Fact>
    Public Sub SavedTravelInvoiceIsReopenedWithItsTicket()
        Dim row As String = Nothing, ticket As String = Nothing
        SignedIn("Travels", "theme1", Sub(p)
                                          Click(Field(Of Button)(p, "saleButton"))
                                          Dim f = Opened(Of sales_travel_service)()
                                          Dim inv = Field(Of TextBox)(f, "invoicenotxt").Text
                                          Field(Of ComboBox)(f, "suppliercombo").Text = "Saudia TR2"
                                          Field(Of ComboBox)(f, "travel_from_comb").Text = "RUH"
                                          Field(Of ComboBox)(f, "travel_to_comb").Text = "DXB"
                                          Field(Of TextBox)(f, "ticket_no_txt").Text = "065-TR2"
                                          Field(Of ComboBox)(f, "Passenger_name_txt").Text = "Khalid TR2"
                                          ' Both pickers are checked so the ticket carries
                                          ' departure and arrival dates.
                                          Field(Of DateTimePicker)(f, "departure_date").Checked = True
                                          Field(Of DateTimePicker)(f, "arival_date").Checked = True
                                          For Each a In {"airline_gross_amt|400", "airlines_tax_amt|50", "service_amt_txt|100"}
                                              Typed(Field(Of TextBox)(f, a.Split("|"c)(0)), a.Split("|"c)(1))
                                          Next
                                          Click(Field(Of Button)(f, "save_btn"))
                                          Click(Field(Of Button)(f, "savebtn"))
                                          ' Edit: the invoice number typed and OK pressed
                                          Click(Field(Of Button)(f, "edit"))
                                          Field(Of TextBox)(f, "Edittxt").Text = inv
                                          Click(Field(Of Button)(f, "Okbtnpanel"))
                                          Dim grid = Field(Of DataGridView)(f, "DataGridView1")
                                          ' The first nine cells of the first row are joined with
                                          ' spaces. An empty cell gives the double space in the
                                          ' expected text, between the ticket number and 550.00.
                                          row = String.Join(" ", grid.Rows(0).Cells.Cast(Of DataGridViewCell)().Take(9).Select(Function(c) c.Value))
                                          ' A click on the first cell loads the ticket into the
                                          ' entry fields.
                                          Raise(f, "DataGridView1_CellClick", New DataGridViewCellEventArgs(0, 0))
                                          ticket = Field(Of Control)(f, "ticket_no_txt").Text & " " & Field(Of Control)(f, "travel_to_comb").Text & " " & Field(Of Control)(f, "net_amt_txt").Text
                                          f.Close()
                                      End Sub)
        ' 550.00 is 400 + 50 + 100, 15.00 is 15 % of the 100 service amount, and 565.00 is their
        ' sum.
        Assert.Equal("Saudia TR2 Khalid TR2 RUH DXB 065-TR2  550.00 15.00 565.00", row)
        ' The loaded ticket shows its number, destination and net amount.
        Assert.Equal("065-TR2 DXB 565.00", ticket)
    End Sub

    ''' <summary>A ticket removed from a travel invoice leaves the ticket of another invoice with the same reference number.</summary>
    <Fact>
    Public Sub TicketRemovedFromATravelInvoiceLeavesOtherInvoicesTickets()
        ' The first invoice's number, checked at the end.
        Dim first As String = Nothing
        SignedIn("Travels", "theme1", Sub(p)
                                          Click(Field(Of Button)(p, "saleButton"))
                                          Dim f = Opened(Of sales_travel_service)()
                                          ' two invoices, each with a ticket under the same booking reference; the second has one more ticket
                                          For Each t In {"065-TR3A", "065-TR3B", "065-TR3C"}
                                              ' Captured once, before the first ticket is added.
                                              If first Is Nothing Then first = Field(Of TextBox)(f, "invoicenotxt").Text
                                              Field(Of ComboBox)(f, "suppliercombo").Text = "Saudia TR3"
                                              Field(Of ComboBox)(f, "travel_from_comb").Text = "RUH"
                                              Field(Of ComboBox)(f, "travel_to_comb").Text = "JED"
                                              Field(Of TextBox)(f, "ticket_no_txt").Text = t
                                              ' A and B share PNR-TR3. C has its own reference and
                                              ' passenger.
                                              Field(Of TextBox)(f, "ref_no_txt").Text = If(t.EndsWith("C"), "PNR-TR3C", "PNR-TR3")
                                              Field(Of ComboBox)(f, "Passenger_name_txt").Text = If(t.EndsWith("C"), "Saad TR3", "Khalid TR3")
                                              For Each a In {"airline_gross_amt|400", "airlines_tax_amt|50", "service_amt_txt|100"}
                                                  Typed(Field(Of TextBox)(f, a.Split("|"c)(0)), a.Split("|"c)(1))
                                              Next
                                              Click(Field(Of Button)(f, "save_btn"))
                                              ' The invoice is saved only after A, so A stays on
                                              ' the first invoice while B and C go on the second,
                                              ' which is left open on the screen.
                                              If t.EndsWith("A") Then Click(Field(Of Button)(f, "savebtn"))
                                          Next
                                          ' the second invoice's ticket is removed through the row's delete cell
                                          Dim grid = Field(Of DataGridView)(f, "DataGridView1")
                                          ' Cells(4) is the ticket number, the fifth value of the
                                          ' row layout checked in the reopen test.
                                          Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(4).Value) = "065-TR3B")
                                          ' The current cell and the selection are set on the row
                                          ' first, as a click would leave them.
                                          grid.CurrentCell = row.Cells(0)
                                          row.Selected = True
                                          ' Column 9 is the row's delete cell.
                                          Raise(f, "DataGridView1_CellContentClick", New DataGridViewCellEventArgs(9, row.Index))
                                          f.Close()
                                      End Sub)
        ' The first invoice still has its ticket despite the shared reference.
        Assert.Equal("065-TR3A", Scalar("SELECT [ticket_no] FROM [sales_travel_agency] WHERE [Bill_no] = '" & first & "'"))
        ' Only the removed ticket is gone.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [sales_travel_agency] WHERE [ticket_no] = '065-TR3B'")))
    End Sub

    ''' <summary>A passenger's ticket saved again on its invoice after the signed-in user was renamed elsewhere keeps the saved ticket.</summary>
    <Fact>
    Public Sub TicketUpdateThatFailsKeepsTheSavedTicket()
        Dim inv As String = Nothing
        SignedIn("Travels", "theme1", Sub(p)
                                          Click(Field(Of Button)(p, "saleButton"))
                                          Dim f = Opened(Of sales_travel_service)()
                                          inv = Field(Of TextBox)(f, "invoicenotxt").Text
                                          ' The same passenger on two passes: the first saves
                                          ' 065-TR4, and the second changes the user label before
                                          ' saving 065-TR4X.
                                          For Each t In {"065-TR4", "065-TR4X"}
                                              Field(Of ComboBox)(f, "suppliercombo").Text = "Saudia TR4"
                                              Field(Of ComboBox)(f, "travel_from_comb").Text = "RUH"
                                              Field(Of ComboBox)(f, "travel_to_comb").Text = "JED"
                                              Field(Of TextBox)(f, "ticket_no_txt").Text = t
                                              Field(Of ComboBox)(f, "Passenger_name_txt").Text = "Khalid TR4"
                                              For Each a In {"airline_gross_amt|400", "airlines_tax_amt|50", "service_amt_txt|100"}
                                                  Typed(Field(Of TextBox)(f, a.Split("|"c)(0)), a.Split("|"c)(1))
                                              Next
                                              ' the passenger's line saved again after the signed-in user was renamed
                                              If t.EndsWith("X") Then Field(Of Label)(f, "userlabel").Text = "admin renamed"
                                              ' On the second pass the line is saved with
                                              ' userlabel changed, a save the test expects to
                                              ' fail.
                                              Click(Field(Of Button)(f, "save_btn"))
                                          Next
                                          f.Close()
                                      End Sub)
        ' The invoice's ticket is still 065-TR4.
        Assert.Equal("065-TR4", Scalar("SELECT [ticket_no] FROM [sales_travel_agency] WHERE [Bill_no] = '" & inv & "'"))
    End Sub
End Class
