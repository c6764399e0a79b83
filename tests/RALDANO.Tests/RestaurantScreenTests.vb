' The restaurant sale (foodCourt) as a user reaches it from the restaurant parent: its group, item and
' action buttons laid out inside their containers, and a take-away order sent to the kitchen printer
' (the PDF queue), recalled from the order list and billed.
Imports System.Reflection

''' <summary>
''' Drives the restaurant sale screen (foodCourt) the way a user reaches it after signing in with
''' the shop type set to Restaurant. Item groups and items are first created through their master
''' screens from the parent's buttons. The sale screen is then opened, and its group buttons, item
''' cards, action buttons and cart are checked and clicked. One test sends a take-away order to a
''' kitchen printer that is the PDF queue, reads the printed order back, recalls the order and bills
''' it. The other checks how the variation chooser shows prices and which variation it adds. Both
''' hide the main form and dispose leftover dialogs in Finally.
''' </summary>
Public Class RestaurantScreenTests

    ''' <summary>The control is shown, enabled and lies inside each of its containers up to the form.</summary>
    Private Shared Sub Reachable(form As Form, c As Control)
        Assert.True(c.Visible AndAlso c.Enabled, c.Name & " hidden or disabled")
        Dim x As Control = c
        ' The loop climbs the parent chain until it reaches the form. Each control's Bounds are in
        ' its parent's client coordinates, so the check tests that no container clips the control,
        ' at any level.
        While x IsNot form
            Assert.True(x.Parent.ClientRectangle.Contains(x.Bounds), c.Name & ": " & x.Name & " " & x.Bounds.ToString() & " outside " & x.Parent.Name & " " & x.Parent.ClientRectangle.ToString())
            x = x.Parent
        End While
    End Sub

    ''' <summary>
    ''' Kitchen printer PDF in Settings, two item groups routed to it with an item each, then the sale
    ''' screen: a take-away order of one item clicked together, sent to the kitchen (a PDF with the
    ''' item), recalled from the order list and saved through checkout as a bill of that order.
    ''' </summary>
    <Fact>
    Public Sub TakeAwayOrderIsPrintedForTheKitchenRecalledAndBilled()
        Dim kotNo As String = Nothing, billNo As String = Nothing, kot As String = Nothing
        UseTestDatabase()
        ' The shop type is set before signing in, ahead of any screen being opened.
        Exec("UPDATE [settings] SET [shop_type] = @p0", "Restaurant")
        Dim f As New login()
        Try
            ' Message boxes raised while the screens below save are answered with OK for the whole
            ' run.
            Using AnswerOk()
                SignIn(f)
                Dim p = Class_sharedData.MainForm
                Click(Field(Of Button)(p, "settings_mainBtn"))
                Click(Field(Of Button)(p, "dynamicSettingsBtn4"))
                Dim st = Opened(Of Settings)()
                ' The kitchen printer is the PDF queue, the same name that both groups below give
                ' as their printer.
                Field(Of ComboBox)(st, "receiptptr2").Text = "PDF"
                Click(Field(Of Button)(st, "savebtn"))
                st.Close()
                ' Two groups are created, each with one item at 30 a plate. The button positions 1
                ' and 2 fix the order in which the group buttons are expected below.
                For Each g In {"Grill", "Juice"}
                    Click(Field(Of Button)(p, "itemMaserMainBtn"))
                    Click(Field(Of Button)(p, "dynamicTestBtn2"))
                    Dim gm = Opened(Of ItemGroupMaster)()
                    Field(Of TextBox)(gm, "group_name_en").Text = g & " R6"
                    Field(Of ComboBox)(gm, "vat_cgst_comp").Text = "Tax 15 %"
                    Field(Of ComboBox)(gm, "button_position").Text = If(g = "Grill", "1", "2")
                    Field(Of ComboBox)(gm, "printer_name_comb").Text = "PDF"
                    Click(Field(Of Button)(gm, "savebtn"))
                    gm.Close()
                    Click(Field(Of Button)(p, "itemMaserMainBtn"))
                    Click(Field(Of Button)(p, "dynamicTestBtn1"))
                    Dim im = Opened(Of ItemMaster)()
                    Field(Of TextBox)(im, "item_name_en_txt").Text = If(g = "Grill", "Kebab R6", "Mango R6")
                    Field(Of ComboBox)(im, "groupCombo").Text = g & " R6"
                    Dim row = Field(Of DataGridView)(im, "variationsGrid").Rows(0)
                    row.Cells("unit").Value = "Plate"
                    row.Cells("sale_price").Value = "30"
                    Click(Field(Of Button)(im, "savebtn"))
                    im.Close()
                Next

                Click(Field(Of Button)(p, "saleButton"))
                Dim fc = Opened(Of foodCourt)()
                Dim groups = Field(Of Control)(fc, "SideButtonFlowLayoutPanel").Controls.OfType(Of Button)().ToList()
                ' The side panel must hold exactly these two group buttons, in the order of their
                ' positions.
                Assert.Equal({"Grill R6", "Juice R6"}, groups.Select(Function(b) b.Text))
                For Each b In groups
                    Reachable(fc, b)
                Next
                For Each name In {"Parcel_btn", "order_recall_btn", "kot_btn", "savebtn"}
                    Reachable(fc, Field(Of Control)(fc, name))
                Next
                Click(Field(Of Control)(fc, "Parcel_btn"))
                Click(groups(0))
                ' An item card is the child of itemPanel that holds a control showing the item's
                ' name. First throws if no such card is shown after the Grill group is clicked.
                Dim card = Field(Of Control)(fc, "itemPanel").Controls.Cast(Of Control)().First(Function(c) c.Controls.Cast(Of Control)().Any(Function(l) l.Text = "Kebab R6"))
                Reachable(fc, card)
                Click(card)
                ' A cart no more than 100 pixels tall counts as too low to show its lines.
                Assert.True(Field(Of Control)(fc, "CartPanel").Height > 100, "cart too low to show its lines")

                ' The order number is predicted before sending. It is one more than the largest
                ' numeric KOT voucher number, or 1 on an empty table; for example, a largest
                ' number of 41 gives 42.
                kotNo = CStr(Scalar("SELECT ISNULL(MAX(CAST([voucher_no] AS INT)), 0) + 1 FROM [KOT_invoice]"))
                ' Set one second back, so that a PDF stamped within the second of the click still
                ' counts.
                Dim sent = DateTime.Now.AddSeconds(-1)
                Click(Field(Of Control)(fc, "kot_btn"))
                kot = PrintedPdf(sent, "Kebab R6")
                ' The recall dialog's handler selects the row whose first cell is the predicted
                ' order number and confirms it with Ok.
                Using OnShown(Of orderInvoice_recall)(Sub(r)
                                                          Dim grid = Field(Of DataGridView)(r, "records_Gridview")
                                                          grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = kotNo).Cells(0)
                                                          Click(Field(Of Button)(r, "Ok"))
                                                      End Sub)
                    Click(Field(Of Control)(fc, "order_recall_btn"))
                End Using
                ' The bill number is read from the screen before saving, since the saved
                ' Sales_invoice row is looked up by it below.
                billNo = Field(Of Control)(fc, "invoicenotxt").Text
                Using OnShown(Of Checkout)(Sub(c) Click(Field(Of Button)(c, "checkout_save_btn")))
                    Click(Field(Of Control)(fc, "savebtn"))
                End Using
                fc.Close()
            End Using
        Finally
            DisposeDialogs()
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
        End Try
        Assert.NotNull(kot)
        Assert.Contains("Parcel", kot)
        ' The Parcel button chosen before the item was added must be stored as the order's serve
        ' type.
        Assert.Equal("Parcel", Scalar("SELECT [serve_type] FROM [KOT_ExtraFields] WHERE [voucher_no] = '" & kotNo & "'"))
        ' 34.5 is one 30 plate plus its 15 % tax of 4.50, and the bill must carry the recalled
        ' order's number in order_no.
        Assert.Equal(kotNo, Scalar("SELECT [order_no] FROM [Sales_invoice] WHERE [voucher_no] = '" & billNo & "' AND [net_amt] = 34.5"))
    End Sub

    ''' <summary>
    ''' An item whose variations the sale screen offers in a chooser: the card and the chooser show a price of
    ''' 1,000 and more in full, and the variation tapped in the chooser is the one added to the cart.
    ''' </summary>
    <Fact>
    Public Sub VariationTappedInTheChooserIsAddedAndPricesOfAThousandShowInFull()
        UseTestDatabase()
        Exec("UPDATE [settings] SET [shop_type] = @p0", "Restaurant")
        Dim f As New login()
        Try
            Using AnswerOk()
                SignIn(f)
                Dim p = Class_sharedData.MainForm
                Click(Field(Of Button)(p, "itemMaserMainBtn"))
                Click(Field(Of Button)(p, "dynamicTestBtn2"))
                Dim gm = Opened(Of ItemGroupMaster)()
                Field(Of TextBox)(gm, "group_name_en").Text = "Steaks R7"
                Field(Of ComboBox)(gm, "vat_cgst_comp").Text = "Tax 15 %"
                Click(Field(Of Button)(gm, "savebtn"))
                gm.Close()
                Click(Field(Of Button)(p, "itemMaserMainBtn"))
                Click(Field(Of Button)(p, "dynamicTestBtn1"))
                Dim im = Opened(Of ItemMaster)()
                Field(Of TextBox)(im, "item_name_en_txt").Text = "Steak R7"
                Field(Of ComboBox)(im, "groupCombo").Text = "Steaks R7"
                ' With this box ticked, the sale screen offers the item's variations in a chooser
                ' when its card is clicked.
                Field(Of CheckBox)(im, "variantPopupCheckbox").Checked = True
                Dim grid = Field(Of DataGridView)(im, "variationsGrid")
                ' The grid starts with one row, and Add gives it a second, so Family fills row 0
                ' and Single fills row 1.
                grid.Rows.Add()
                For Each v In {({"Family", "1000"}), ({"Single", "20"})}
                    Dim row = grid.Rows(If(v(0) = "Family", 0, 1))
                    row.Cells("variation").Value = v(0)
                    row.Cells("unit").Value = "Plate"
                    row.Cells("sale_price").Value = v(1)
                Next
                Click(Field(Of Button)(im, "savebtn"))
                im.Close()

                Click(Field(Of Button)(p, "saleButton"))
                Dim fc = Opened(Of foodCourt)()
                Click(Field(Of Control)(fc, "SideButtonFlowLayoutPanel").Controls.OfType(Of Button)().First(Function(b) b.Text = "Steaks R7"))
                Dim card = Field(Of Control)(fc, "itemPanel").Controls.Cast(Of Control)().First(Function(c) c.Controls.Cast(Of Control)().Any(Function(l) l.Text = "Steak R7"))
                ' 1150 is the Family price of 1000 plus 15 % tax, shown on the card in full.
                Assert.Contains(card.Controls.Cast(Of Control)(), Function(l) l.Text = "SR : 1150")
                Click(card)
                ' Collected after the card click, so the labels of the chooser that the click
                ' opened are included.
                Dim labels = Controls(fc).OfType(Of Label)().ToList()
                Assert.Contains(labels, Function(l) l.Text = "SR 1150.00")
                Click(labels.First(Function(l) l.Text = "Single"))
                Click(Controls(fc).OfType(Of Button)().First(Function(b) b.Text.StartsWith("Add to Cart")))
                ' Single costs 20 plus 15 % tax, giving 23.00, so the cart took the tapped
                ' variation rather than Family at 1150.00.
                Assert.Equal("23.00", Field(Of Control)(fc, "net_amt_label").Text)
                fc.Close()
            End Using
        Finally
            ' This cleanup runs even when an assertion fails, and it removes the menu rows before
            ' the item and group they refer to.
            Exec("DELETE FROM [item_menu] WHERE [parrent_item] IN (SELECT [Id] FROM [item_master] WHERE [item_name_EN] = @p0)", "Steak R7")
            Exec("DELETE FROM [item_master] WHERE [item_name_EN] = @p0", "Steak R7")
            Exec("DELETE FROM [Item_group_master] WHERE [Group_name_en] = @p0", "Steaks R7")
            DisposeDialogs()
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
        End Try
    End Sub
End Class
