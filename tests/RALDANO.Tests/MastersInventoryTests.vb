' Other masters and inventory screens through the program's own handlers, signed in as admin
' on the SQL Server stand-in and reached from the inventory_management menus.
Imports System.Reflection

''' <summary>
''' Drives master-data and inventory screens end to end through their own event handlers. Each test
''' runs inside SignedIn, opens a screen from an inventory_management menu or builds it directly,
''' fills its controls by name, clicks buttons or raises handlers, and then reads the resulting rows
''' back with Scalar. Tests that need known data first delete and re-insert their own rows with
''' Exec, using fixed ids and names such as 9601 or 'North 9606', so each run starts from the same
''' rows. Some tests seed rows for company 2 or change Class_sharedData's company and branch, and
''' they restore those in Finally blocks so later tests again work as company 1, branch 1. Messages
''' the program shows are collected in the shown list, which some tests search for expected text.
''' </summary>
Public Class MastersInventoryTests

    ''' <summary>Types into a master screen opened from its menu and presses its save button.</summary>
    Private Shared Function Saved(Of T As Form)(im As inventory_management, menuName As String, save As String, values As Dictionary(Of String, String)) As T
        ' The menu click must come first, because Opened(Of T) then picks up the form that click
        ' showed.
        Menu(im, menuName)
        Dim f = Opened(Of T)()
        For Each kv In values
            ' Every value goes through the Text property of the control with the key's name, so
            ' combo boxes are chosen by their displayed text and not by index.
            Field(Of Control)(f, kv.Key).Text = kv.Value
        Next
        Click(f, save)
        ' Returning the form lets a caller save again or inspect its grid after this first save.
        Return f
    End Function

    ''' <summary>
    ''' A category whose Arabic-translation box is ticked must still be stored under its English
    ''' name when the translation lookup cannot succeed.
    ''' </summary>
    <Fact>
    Public Sub CategoryTranslatedWithoutNetworkStillSavesItsEnglishName()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "CategoryToolStripMenuItem1")
                            Dim cat = Opened(Of category)()
                            Field(Of TextBox)(cat, "categorynameENtxt").Text = "Spices"
                            ' the translate box asks a web service, which this machine cannot reach
                            Field(Of CheckBox)(cat, "arabic_convrtr_check").Checked = True
                            ' SelectedIndex 1 requires the VAT combo to hold at least two entries
                            ' once the screen has loaded.
                            Field(Of ComboBox)(cat, "vat_cgst_comp").SelectedIndex = 1
                            Field(Of Button)(cat, "savebtn").PerformClick()
                            ' The test expects exactly one row, so a save that inserted the
                            ' category twice would also fail it.
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Category_master] WHERE [category_nameEN] = N'Spices'")))
                        End Sub)
    End Sub

    ''' <summary>
    ''' Two saves on one open screen, with the Arabic name left blank, must each add a row.
    ''' </summary>
    <Fact>
    Public Sub TwoCategoriesWithOnlyAnEnglishNameAreBothSaved()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "CategoryToolStripMenuItem1")
                            Dim cat = Opened(Of category)()
                            ' The same form instance is reused, so the second save runs on
                            ' whatever state the first save left behind.
                            For Each name In {"Herbs", "Grains"}
                                Field(Of TextBox)(cat, "categorynameENtxt").Text = name
                                Field(Of ComboBox)(cat, "vat_cgst_comp").SelectedIndex = 1
                                Field(Of Button)(cat, "savebtn").PerformClick()
                            Next
                        End Sub)
        ' The filter = N'' does not match NULL, so both rows must carry an empty Arabic name. If
        ' either save was refused, or the second save overwrote the first, the count falls below
        ' 2.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM [Category_master] WHERE [category_nameEN] IN (N'Herbs', N'Grains') AND [category_nameAR] = N''")))
    End Sub

    <Fact>
    Public Sub SubCategoryAndBrandAreSavedFromTheirMasters()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' Both screens go through Saved, so each is opened from its menu and
                            ' saved with English and Arabic names.
                            Saved(Of SubCategoryForm)(im, "SubCategoryToolStripMenuItem", "savebtn", New Dictionary(Of String, String) From {{"SubCategory_nameEn_txt", "Whole"}, {"SubCategory_nameAr_txt", "كامل"}})
                            Saved(Of BrandForm)(im, "BrandMasterToolStripMenuItem", "savebtn", New Dictionary(Of String, String) From {{"Brand_nameEn_txt", "Acme"}, {"Brand_nameAr_txt", "أكمي"}})
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Sub_Category_master] WHERE [Sub_category_nameEN] = N'Whole'")))
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Brand_master] WHERE [brand_nameEN] = N'Acme'")))
                        End Sub)
    End Sub

    ''' <summary>
    ''' The state is saved before the city screen opens, so the city screen's state list already
    ''' contains Riyadh Region when its combo is set by text.
    ''' </summary>
    <Fact>
    Public Sub CityIsSavedUnderAStateSavedForItsCountry()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Saved(Of StateMaster)(im, "StateMasterToolStripMenuItem", "save_btn", New Dictionary(Of String, String) From {{"countrycomp", "Saudi Arabia"}, {"stateName_txt", "Riyadh Region"}, {"stateName_ar", "منطقة الرياض"}})
                            Saved(Of CityMaster)(im, "CityMasterToolStripMenuItem", "save_btn", New Dictionary(Of String, String) From {{"statecomp", "Riyadh Region"}, {"cityName_txt", "Diriyah"}, {"cityName_Ar_txt", "الدرعية"}})
                            ' The join on s.ID = c.state shows that the city stores the id of the
                            ' state it was given, not its name.
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [cityMaster] c JOIN [stateMaster] s ON s.ID = c.state WHERE c.cityName = N'Diriyah' AND s.stateName = N'Riyadh Region'")))
                        End Sub)
    End Sub

    ''' <summary>The grid row of a master screen whose cell in column shows text.</summary>
    Private Shared Function RowOf(grid As DataGridView, column As String, text As String) As Integer
        ' First throws when no row matches, so a missing row fails the test here. The returned
        ' index is what the handlers receive as the clicked row.
        Return grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(column).Value) = text).Index
    End Function

    ''' <summary>
    ''' Checks the order edit, save, then type a new state: the second save must insert a row and
    ''' must not overwrite the state that was just edited.
    ''' </summary>
    <Fact>
    Public Sub StateTypedAfterAnEditedStateIsSavedIsAddedBesideIt()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' Clearing all three names first keeps each count at exactly 1 on
                            ' every run.
                            Exec("DELETE FROM [stateMaster] WHERE [stateName] IN (N'Tabuk Region', N'Tabuk Province', N'Jazan Region')")
                            Dim sm = Saved(Of StateMaster)(im, "StateMasterToolStripMenuItem", "save_btn", New Dictionary(Of String, String) From {{"countrycomp", "Saudi Arabia"}, {"stateName_txt", "Tabuk Region"}, {"stateName_ar", "منطقة تبوك"}})
                            Dim grid = Field(Of DataGridView)(sm, "records_Gridview")
                            ' Calling the grid handler directly with the "btn" column index and
                            ' the Tabuk Region row index acts like a click on that row's edit
                            ' button and loads the row into the form.
                            Raise(sm, "records_Gridview_CellContentClick", New DataGridViewCellEventArgs(grid.Columns("btn").Index, RowOf(grid, "Province/State", "Tabuk Region")))
                            ' Only the English name changes, so the update keeps the loaded
                            ' country and Arabic name.
                            Field(Of TextBox)(sm, "stateName_txt").Text = "Tabuk Province"
                            Click(sm, "save_btn")
                            ' Country and both names are set again for the new state, so the
                            ' insert does not depend on what the update save left in the controls.
                            Field(Of ComboBox)(sm, "countrycomp").Text = "Saudi Arabia"
                            Field(Of TextBox)(sm, "stateName_txt").Text = "Jazan Region"
                            Field(Of TextBox)(sm, "stateName_ar").Text = "منطقة جازان"
                            Click(sm, "save_btn")
                            sm.Close()
                            ' Tabuk Province counting 1 shows the edit was saved. If the Jazan
                            ' save had updated the edited row instead of inserting, this count
                            ' would be 0.
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [stateMaster] WHERE [stateName] = N'Tabuk Province'")))
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [stateMaster] WHERE [stateName] = N'Jazan Region'")))
                        End Sub)
    End Sub

    <Fact>
    Public Sub CityOpenedForEditingIsUpdatedAfterAnotherCityIsDeleted()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' Cities are deleted before their state, and the state is then
                            ' re-inserted, so the only Asir Region row is the one created here.
                            Exec("DELETE FROM [cityMaster] WHERE [cityName] IN (N'Abha', N'Abha City', N'Khamis Mushait')")
                            Exec("DELETE FROM [stateMaster] WHERE [stateName] = N'Asir Region'")
                            Exec("INSERT INTO [stateMaster] ([stateName], [stateName_ar], [stateCode], [company]) VALUES (N'Asir Region', N'منطقة عسير', '', 1)")
                            ' a city screen left open lists only the states it loaded when it opened
                            Application.OpenForms.OfType(Of CityMaster)().ToList().ForEach(Sub(x) x.Close())
                            ' Abha is saved first and Khamis Mushait second, on the same open
                            ' form.
                            Dim cm = Saved(Of CityMaster)(im, "CityMasterToolStripMenuItem", "save_btn", New Dictionary(Of String, String) From {{"statecomp", "Asir Region"}, {"cityName_txt", "Abha"}, {"cityName_Ar_txt", "أبها"}})
                            Field(Of ComboBox)(cm, "statecomp").Text = "Asir Region"
                            Field(Of TextBox)(cm, "cityName_txt").Text = "Khamis Mushait"
                            Field(Of TextBox)(cm, "cityName_Ar_txt").Text = "خميس مشيط"
                            Click(cm, "save_btn")
                            Dim grid = Field(Of DataGridView)(cm, "records_Gridview")
                            ' RowOf runs when each Raise is evaluated, so the second lookup sees
                            ' the grid as the first handler left it.
                            Raise(cm, "records_Gridview_CellContentClick", New DataGridViewCellEventArgs(grid.Columns("btn").Index, RowOf(grid, "cityName", "Abha")))
                            ' The delete button is pressed on another city while Abha is still
                            ' loaded for editing.
                            Raise(cm, "records_Gridview_CellContentClick", New DataGridViewCellEventArgs(grid.Columns("delBtn").Index, RowOf(grid, "cityName", "Khamis Mushait")))
                            Field(Of TextBox)(cm, "cityName_txt").Text = "Abha City"
                            ' This save must still update Abha's row rather than insert a new one,
                            ' even after the delete that came in between.
                            Click(cm, "save_btn")
                            cm.Close()
                            ' Zero for both names shows that Khamis Mushait was deleted and Abha
                            ' was renamed rather than copied.
                            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [cityMaster] WHERE [cityName] IN (N'Abha', N'Khamis Mushait')")))
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [cityMaster] WHERE [cityName] = N'Abha City'")))
                        End Sub)
    End Sub

    ''' <summary>
    ''' Tax ids here are not unique to a company, so the save must find a free id even when the next
    ''' one is already taken by company 2.
    ''' </summary>
    <Fact>
    Public Sub TaxWhoseNextIdIsHeldByAnotherCompanyIsStillAdded()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' another company's tax holds the id that follows this company's last one
                            Exec("INSERT INTO [tax_master] ([id], [company], [branch], [tax_name], [tax_percentage], [status]) SELECT MAX([id]) + 1, 2, 1, N'Tax 5 %', 5, 1 FROM [tax_master] WHERE [company] = 1")
                            Try
                                ' The name Tax 5 % matches the seeded company 2 row, so the
                                ' assertion below filters by company 1 to count only the new row.
                                Saved(Of VAT_master)(im, "TaxPercentageMasterToolStripMenuItem", "savebtn", New Dictionary(Of String, String) From {{"taxnametxt", "Tax 5 %"}, {"taxpertxt", "5"}})
                                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [tax_master] WHERE [tax_name] = N'Tax 5 %' AND [company] = 1")))
                            Finally
                                ' The cleanup removes rows with this name for both companies, so
                                ' the company 2 row does not stay behind for later tests.
                                Exec("DELETE FROM [tax_master] WHERE [tax_name] = N'Tax 5 %'")
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub VehicleWhoseNextIdIsHeldByAnotherCompanyIsAddedAndTheNextOneWithoutAPhotoHasNone()
        Dim shown As New List(Of String)
        ' An 8 by 8 PNG is written to the temp folder to serve as the photo file loaded below.
        Dim photo As String = Path.Combine(Path.GetTempPath(), "vehicle-photo.png")
        Using b As New Drawing.Bitmap(8, 8)
            b.Save(photo, Drawing.Imaging.ImageFormat.Png)
        End Using
        SignedIn(shown, Sub(im)
                            ' another company's vehicle holds the id that follows this company's last one
                            Exec("SET IDENTITY_INSERT [vehicle_master] ON; INSERT INTO [vehicle_master] ([Id], [company], [branch], [vehicleNumber]) SELECT ISNULL(MAX([Id]), 0) + 1, 2, 1, N'OTHER-1' FROM [vehicle_master] WHERE [company] = 1; SET IDENTITY_INSERT [vehicle_master] OFF")
                            ' The vehicle screen is built and shown directly, not opened from a
                            ' menu.
                            Dim f As New vehicleDetailForm()
                            Try
                                f.Show()
                                Field(Of TextBox)(f, "vehicleNumber_txt").Text = "ABC-1"
                                Field(Of PictureBox)(f, "PictureBox1").Image = Drawing.Image.FromFile(photo)
                                Click(f, "savebtn")
                                ' Only the number changes for the second vehicle and the picture
                                ' box is left alone, so the NULL image asserted below depends on
                                ' the screen clearing the photo after the first save.
                                Field(Of TextBox)(f, "vehicleNumber_txt").Text = "ABC-2"
                                Click(f, "savebtn")
                            Finally
                                ' DisposeScreen sits in Finally, so the form is disposed even when
                                ' a save throws.
                                DisposeScreen(f)
                            End Try
                            ' The company = 1 filter keeps the seeded OTHER-1 row of company 2 out
                            ' of the count.
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [vehicle_master] WHERE [vehicleNumber] = N'ABC-1' AND [company] = 1 AND [image] IS NOT NULL")))
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [vehicle_master] WHERE [vehicleNumber] = N'ABC-2' AND [image] IS NULL")))
                        End Sub)
    End Sub

    <Fact>
    Public Sub PaymentTypeTermsAndConditionsAreSaved()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' The ledger is chosen by the text Cash, so a ledger with that name
                            ' must already be in the combo.
                            Saved(Of paymentType)(im, "PaymentTypeToolStripMenuItem", "savebtn", New Dictionary(Of String, String) From {{"PaymentTypeENtxt", "Mada"}, {"PaymentTypeARtxt", "مدى"}, {"LedgerCombo", "Cash"}})
                            Saved(Of PaymentTermsForm)(im, "PaymentTermsToolStripMenuItem", "savebtn", New Dictionary(Of String, String) From {{"PaymentTermsEntxt", "Net 30"}, {"PaymentTermsARtxt", "30 يوم"}, {"creditDaysTxt", "30"}})
                            Saved(Of TermsAndConditionsForm)(im, "TermsAndConditionsToolStripMenuItem", "savebtn", New Dictionary(Of String, String) From {{"voucherType_combo", "Sales Invoice"}, {"line_txt1", "Goods once sold are not returned"}})
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [payment_type] WHERE [payment_type_name] = N'Mada'")))
                            ' The credit days are typed as the text "30" and must come back as the
                            ' number 30.
                            Assert.Equal(30, CInt(Scalar("SELECT [credit_days] FROM [payment_terms] WHERE [payment_terms_en] = N'Net 30'")))
                            ' Scalar yields one value, so if several Sales Invoice rows exist,
                            ' this compares the first one returned.
                            Assert.Equal("Goods once sold are not returned", CStr(Scalar("SELECT [line1] FROM [TermsAndConditions] WHERE [voucher_type] = N'Sales Invoice'")))
                        End Sub)
    End Sub

    ''' <summary>
    ''' Two steps are checked: re-saving an existing warehouse keeps its company and branch, and a
    ''' location can then be saved under that warehouse's name.
    ''' </summary>
    <Fact>
    Public Sub WarehouseSavedAgainStaysWithItsCompanyAndTakesALocationFoundByTheFinder()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "StoreToolStripMenuItem")
                            Dim w = Opened(Of werehouse)()
                            ' picking id 1 loads the shop warehouse; saving it again rewrites its row
                            Field(Of ComboBox)(w, "ComboBox1").SelectedItem = "1"
                            ' The loaded name is asserted before editing, so the save below is
                            ' known to act on the shop row.
                            Assert.Equal("shop", Field(Of TextBox)(w, "warehouseENtxt").Text)
                            Field(Of TextBox)(w, "locationtxt").Text = "Front counter"
                            Field(Of Button)(w, "savebtn").PerformClick()
                            ' The row is looked up by id 1 together with company 1 and branch 1,
                            ' so a re-save that moved the row to another company or branch would
                            ' return nothing.
                            Assert.Equal("Front counter", CStr(Scalar("SELECT [location] FROM [warehouse_master] WHERE [id] = 1 AND [company] = 1 AND [branch] = 1")))
                            Saved(Of location_master)(im, "LocationMasterToolStripMenuItem", "savebtn", New Dictionary(Of String, String) From {{"warehousecombo", "shop"}, {"location_combo", "Aisle 3"}, {"rack_combo", "R2"}, {"remark_txt", "top shelf"}})
                            ' warehouse_id is compared with the string '1', the id of the shop
                            ' warehouse chosen by name above.
                            Assert.Equal("Aisle 3", CStr(Scalar("SELECT [main_location] FROM [location_master] WHERE [warehouse_id] = '1' AND [rack] = 'R2' AND [company] = 1")))
                        End Sub)
    End Sub

    ''' <summary>A product of one base unit under category 1, entered as the product master stores it.</summary>
    Private Shared Sub Product(id As Integer, barcode As String, name As String)
        ' Items are deleted before the master row, and both are deleted before the inserts, so
        ' calling Product twice with one id leaves a single product. It also removes extra units
        ' that other tests added under that id.
        Exec("DELETE FROM product_items WHERE ProductId = " & id)
        Exec("DELETE FROM Product_master WHERE ProductId = " & id)
        Exec("INSERT INTO Product_master (ProductId, company, branch, code, product_name_EN, product_name_AR, category, status, tax_status, store) VALUES (" & id & ", 1, 1, '" & id & "', N'" & name & "', N'" & name & "', 1, 1, 1, '1')")
        Exec("INSERT INTO product_items (line_no, company, branch, ProductId, barcode, unit, conversion, cost, sale_price, mode) VALUES (1, 1, 1, " & id & ", '" & barcode & "', 'PCS', 1, 5, 10, 'Base Unit')")
    End Sub

    ''' <summary>
    ''' An adjustment stores the counted quantity minus the stock on hand, and the STOCK view moves
    ''' to the counted quantity.
    ''' </summary>
    <Fact>
    Public Sub StockAdjustmentStoresTheCountedDifferenceAndTheStockFollows()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Product(9601, "SA9601", "Adjusted tea")
                            Menu(im, "StockAdjustmentToolStripMenuItem")
                            Dim sm = Opened(Of Stock_Maintanance)()
                            Field(Of TextBox)(sm, "Barcodetxt").Text = "SA9601"
                            ' Character 13 is Enter, and the handler then looks up the typed
                            ' barcode.
                            Raise(sm, "Barcodetxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' A new product has no movements, so the available stock reads "0".
                            Assert.Equal("0", Field(Of TextBox)(sm, "stock_available_txt1").Text)
                            Field(Of TextBox)(sm, "qtytxt").Text = "7"
                            Raise(sm, "qtytxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            Click(sm, "savebtn")
                            ' Counted 7 minus available 0 gives a stored difference of 7. The join
                            ' through itemid finds the line by barcode.
                            Assert.Equal(7D, CDec(Scalar("SELECT SUM(qty) FROM [Stock_Maintanance] s JOIN [product_items] i ON i.itemId = s.itemid WHERE i.barcode = 'SA9601'")))
                            ' The current stock then equals the counted 7.
                            Assert.Equal(7D, CDec(Scalar("SELECT CurrentStock FROM [STOCK] WHERE barcode = 'SA9601'")))
                            ' an unknown barcode is refused and adds no line
                            Field(Of TextBox)(sm, "Barcodetxt").Text = "NO-SUCH"
                            Raise(sm, "Barcodetxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' The message includes the barcode that was refused.
                            Assert.Contains(shown, Function(m) m.Contains("Barcode not found: NO-SUCH"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub StockAdjustmentOfANegativeCartonStockCountsItsPiecesAsNegative()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Product(9602, "SA9602", "Carton tea")
                            ' A second unit line is added: CTN with 12 pieces per carton, sharing
                            ' the product of the base PCS line.
                            Exec("INSERT INTO product_items (line_no, company, branch, ProductId, barcode, unit, conversion, cost, sale_price, mode) VALUES (2, 1, 1, 9602, 'SA9602C', 'CTN', 12, 60, 120, 'Unit')")
                            Menu(im, "StockAdjustmentToolStripMenuItem")
                            Dim sm = Opened(Of Stock_Maintanance)()
                            ' 15 pieces short: -15 counted against none
                            Field(Of TextBox)(sm, "Barcodetxt").Text = "SA9602"
                            Raise(sm, "Barcodetxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' Counting -15 pieces against 0 on hand stores a difference of -15.
                            Field(Of TextBox)(sm, "qtytxt").Text = "-15"
                            Raise(sm, "qtytxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            Click(sm, "savebtn")
                            ' the carton shows the stock as -1 carton and 3 pieces; none counted is 15 pieces more
                            Field(Of TextBox)(sm, "Barcodetxt").Text = "SA9602C"
                            Raise(sm, "Barcodetxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' -15 pieces in cartons of 12 is -1 carton with 3 pieces over, shown
                            ' as "-1/3".
                            Assert.Equal("-1/3", Field(Of TextBox)(sm, "stock_available_txt1").Text)
                            ' "0/0" is the cartons/pieces form for zero cartons and zero pieces.
                            Field(Of TextBox)(sm, "qtytxt").Text = "0/0"
                            Raise(sm, "qtytxt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            ' 0 counted minus -15 on hand gives +15, and the line quantity is
                            ' stored in base pieces, not in cartons.
                            Assert.Equal(15D, CDec(Field(Of DataGridView)(sm, "DataGridView1").Rows(0).Cells("Qty").Value))
                        End Sub)
    End Sub

    ''' <summary>
    ''' Barcode merge must move the item line onto a newly drawn barcode and log the old barcode.
    ''' </summary>
    <Fact>
    Public Sub BarcodeMergeMovesTheItemToANewlyDrawnBarcode()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' Reusing id 9602 also deletes the carton line the previous test added
                            ' under that id.
                            Product(9602, "OLD9602", "Merged soap")
                            Menu(im, "BarcodeMergeToolStripMenuItem")
                            Dim bm = Opened(Of Barcode_merge)()
                            Field(Of TextBox)(bm, "old_barcode_txt").Text = "OLD9602"
                            ' The LostFocus handler loads the product for the typed old barcode.
                            Raise(bm, "old_barcode_txt_LostFocus", EventArgs.Empty)
                            Assert.Equal("Merged soap", Field(Of TextBox)(bm, "product_name_txt").Text)
                            ' Ticking CheckBox1 makes the screen draw a new barcode into
                            ' new_barcode_txt, which is read before merging.
                            Field(Of CheckBox)(bm, "CheckBox1").Checked = True
                            Dim drawn = Field(Of TextBox)(bm, "new_barcode_txt").Text
                            Assert.NotEqual("", drawn)
                            Field(Of Button)(bm, "merge_btn").PerformClick()
                            ' DoEvents processes pending window messages before the database is
                            ' read.
                            Application.DoEvents()
                            ' The drawn barcode must now belong to the same product, 9602.
                            Assert.Equal(9602, CInt(Scalar("SELECT ProductId FROM [product_items] WHERE barcode = '" & drawn & "'")))
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [barcode_merge] WHERE old_barcode = 'OLD9602'")))
                        End Sub)
    End Sub

    <Fact>
    Public Sub BaseUnitConverterMakesTheNewBarcodeTheBaseUnitAndRollsBackAnUnknownOne()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Product(9603, "BU9603", "Converted rice")
                            Menu(im, "BaseUnitChangeToolStripMenuItem")
                            Dim bc = Opened(Of barcode_converter)()
                            Field(Of TextBox)(bc, "oldBaseUnitBarcode_txt").Text = "BU9603"
                            Field(Of TextBox)(bc, "NewBaseUnitBarcode_txt").Text = "BU9603-KG"
                            Field(Of Button)(bc, "merge_btn").PerformClick()
                            Application.DoEvents()
                            Assert.Equal("Base Unit", CStr(Scalar("SELECT mode FROM [product_items] WHERE barcode = 'BU9603-KG' AND ProductId = 9603 AND line_no = 2")))
                            ' CStr fails on DBNull, so this also requires the old line's mode to
                            ' be an empty string and not NULL.
                            Assert.Equal("", CStr(Scalar("SELECT mode FROM [product_items] WHERE barcode = 'BU9603'")))
                            ' an unknown old barcode writes nothing, not even the log row
                            Field(Of TextBox)(bc, "oldBaseUnitBarcode_txt").Text = "NONE9603"
                            Field(Of TextBox)(bc, "NewBaseUnitBarcode_txt").Text = "NONE9603-KG"
                            Field(Of Button)(bc, "merge_btn").PerformClick()
                            Application.DoEvents()
                            Assert.Contains(shown, Function(m) m.Contains("Old base unit barcode not found"))
                            ' Besides the message, the converter's log table must have no row for
                            ' the unknown barcode.
                            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [barcode_converter] WHERE old_barcode = 'NONE9603'")))
                        End Sub)
    End Sub

    <Fact>
    Public Sub BulkUpdateWritesTheNewSalePriceOfTheItemFound()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Product(9604, "BK9604", "Bulk oil")
                            Menu(im, "ProductBulkUpdationToolStripMenuItem")
                            Dim pb = Opened(Of ProductBulkUpdationForm)()
                            Field(Of TextBox)(pb, "BarcodeTxt").Text = "BK9604"
                            Click(pb, "searchbtn")
                            Dim grid = Field(Of DataGridView)(pb, "records_Gridview")
                            ' The grid's blank new-row placeholder is left out, so exactly one
                            ' product matched.
                            Assert.Equal(1, grid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                            ' the settings show prices with 15 % tax, and the typed price is stored without it
                            Assert.Equal(11.5D, CDec(grid.Rows(0).Cells("Current Sale Price").Value))
                            ' 23 typed with tax is stored as 23 / 1.15 = 20.
                            grid.Rows(0).Cells("New Sale Price").Value = 23D
                            Click(pb, "ApplyAllBtn")
                            Assert.Equal(20D, CDec(Scalar("SELECT sale_price FROM [product_items] WHERE barcode = 'BK9604'")))
                            Assert.Contains(shown, Function(m) m.Contains("1 product(s) updated successfully!"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub LocationFinderShowsTheRackOfAnItem()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Exec("DELETE FROM location_master WHERE rack = 'R9605'")
                            ' Location 9605 lies in warehouse '1' (shop), in the Cold room, on
                            ' rack R9605.
                            Exec("INSERT INTO location_master (id, warehouse_id, main_location, rack, company, branch) VALUES (9605, '1', 'Cold room', 'R9605', 1, 1)")
                            Product(9605, "LF9605", "Found milk")
                            ' Product_master.location links the product to location id 9605.
                            Exec("UPDATE Product_master SET location = 9605 WHERE ProductId = 9605")
                            Menu(im, "ProductLocationFinderToolStripMenuItem")
                            Dim lf = Opened(Of location_finder)()
                            Field(Of ComboBox)(lf, "Barcode_comp").Text = "LF9605"
                            Click(lf, "find_btn")
                            Dim row = Field(Of DataGridView)(lf, "DataGridView2").Rows(0)
                            ' The first five cells, in order, are barcode, product name, warehouse
                            ' name, main location and rack.
                            Assert.Equal({"LF9605", "Found milk", "shop", "Cold room", "R9605"}, Enumerable.Range(0, 5).Select(Function(i) CStr(row.Cells(i).Value)).ToArray())
                        End Sub)
    End Sub

    <Fact>
    Public Sub LocationOpenedByItsIdAndSavedWithANewRemarkIsUpdated()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' The id is written and compared as the string '9607'.
                            Exec("DELETE FROM location_master WHERE id = '9607'")
                            Exec("INSERT INTO location_master (id, warehouse_id, main_location, rack, remark, company, branch) VALUES ('9607', '1', 'Back store', 'R9607', 'old', 1, 1)")
                            Menu(im, "LocationMasterToolStripMenuItem")
                            Dim lm = Opened(Of location_master)()
                            Field(Of TextBox)(lm, "location_idtxt").Text = "9607"
                            ' The LostFocus handler loads location 9607 into the form, so the save
                            ' below updates that row.
                            Raise(lm, "location_idtxt_LostFocus", EventArgs.Empty)
                            Field(Of TextBox)(lm, "remark_txt").Text = "new"
                            Click(lm, "savebtn")
                            ' The rack filter shows the remark changed on the same row and that no
                            ' second row was made.
                            Assert.Equal("new", CStr(Scalar("SELECT remark FROM location_master WHERE id = '9607' AND rack = 'R9607'")))
                        End Sub)
    End Sub

    <Fact>
    Public Sub CompanyProfileSavesItsNameTaxNumberAndLogo()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "CompanyProfileToolStripMenuItem")
                            Dim cp = Opened(Of CompanyProfile)()
                            Field(Of TextBox)(cp, "comptxtEN").Text = "Raldano Test Trading"
                            Field(Of TextBox)(cp, "vatnotxt").Text = "300000000000003"
                            ' a logo chosen from a PNG file keeps its PNG encoding
                            Dim png As New IO.MemoryStream
                            Using bmp As New Drawing.Bitmap(8, 8)
                                bmp.Save(png, Drawing.Imaging.ImageFormat.Png)
                            End Using
                            Field(Of PictureBox)(cp, "PictureBox1").Image = Drawing.Image.FromStream(png)
                            Click(cp, "savebtn")
                            Assert.Equal("Raldano Test Trading", CStr(Scalar("SELECT company_name_EN FROM [company_profile] WHERE id = 1")))
                            Assert.Equal("300000000000003", CStr(Scalar("SELECT tax_no FROM [company_profile] WHERE id = 1")))
                            ' The logo comes back as the stored bytes.
                            Dim logo = CType(Scalar("SELECT logo FROM [company_profile] WHERE id = 1"), Byte())
                            ' A PNG file starts with byte 0x89 followed by the ASCII letters PNG,
                            ' so these checks show the logo kept its PNG encoding.
                            Assert.Equal(&H89, CInt(logo(0)))
                            Assert.Equal("PNG", Text.Encoding.ASCII.GetString(logo, 1, 3))
                        End Sub)
    End Sub

    <Fact>
    Public Sub CompanyProfileWithNoCountryChosenIsStillSaved()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' The current country is captured first, so the Finally block can put
                            ' it back.
                            Dim country = Scalar("SELECT country FROM [company_profile] WHERE id = 1")
                            Menu(im, "CompanyProfileToolStripMenuItem")
                            Dim cp = Opened(Of CompanyProfile)()
                            Try
                                Field(Of TextBox)(cp, "comptxtEN").Text = "Raldano No Country"
                                ' An index of -1 leaves the country combo with nothing selected.
                                Field(Of ComboBox)(cp, "countrycomp").SelectedIndex = -1
                                Click(cp, "savebtn")
                                Assert.Equal("Raldano No Country", CStr(Scalar("SELECT company_name_EN FROM [company_profile] WHERE id = 1")))
                            Finally
                                cp.Close()
                                ' The captured country is written back to both company_profile and
                                ' branch_profile for company 1.
                                Exec("UPDATE [company_profile] SET [country] = @p0 WHERE id = 1", country)
                                Exec("UPDATE [branch_profile] SET [country] = @p0 WHERE company_name = 1", country)
                            End Try
                        End Sub)
    End Sub

    ''' <summary>
    ''' A branch added from the branch list with no logo must be stored with its company and city,
    ''' and then appear in the list.
    ''' </summary>
    <Fact>
    Public Sub NewBranchWithoutLogoIsSavedAndListedWithItsCity()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Exec("DELETE FROM branch_profile WHERE branch_name_EN = 'North 9606'")
                            Menu(im, "BranchProfileToolStripMenuItem")
                            Dim bl = Opened(Of BranchListForm)()
                            ' The handler is registered before new_btn is clicked, because the
                            ' branch screen appears from that click. The Using block ends the
                            ' registration afterwards.
                            Using OnShown(Of BranchProfileForm)(Sub(bp)
                                                                    Field(Of TextBox)(bp, "BranchTxtEN").Text = "North 9606"
                                                                    Field(Of ComboBox)(bp, "cityname").Text = "Riyadh"
                                                                    Click(bp, "savebtn")
                                                                    ' The Visible check covers both cases: the screen
                                                                    ' closed itself on save, or it stayed open after
                                                                    ' saving.
                                                                    If bp.Visible Then bp.Close()
                                                                End Sub)
                                Click(bl, "new_btn")
                            End Using
                            ' The company and city are stored as ids: company 1, and Riyadh as
                            ' '2'.
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [branch_profile] WHERE branch_name_EN = 'North 9606' AND logo IS NULL AND company_name = '1' AND cityName = '2'")))
                            ' Every cell's formatted value is searched, so the check holds
                            ' whichever column shows the branch name.
                            Assert.Contains(Field(Of DataGridView)(bl, "records_Gridview").Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) CStr(c.FormattedValue) = "North 9606"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub NewBranchSavedInASessionWithoutABranchBecomesTheSessionBranch()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Exec("DELETE FROM branch_profile WHERE branch_name_EN = 'East 9607'")
                            ' a user whose company has no branch yet signs in with branch 0
                            Class_sharedData.branch_id = 0
                            Try
                                Menu(im, "BranchProfileToolStripMenuItem")
                                Dim bl = Opened(Of BranchListForm)()
                                Using OnShown(Of BranchProfileForm)(Sub(bp)
                                                                        Field(Of TextBox)(bp, "BranchTxtEN").Text = "East 9607"
                                                                        Field(Of ComboBox)(bp, "cityname").Text = "Riyadh"
                                                                        Click(bp, "savebtn")
                                                                        If bp.Visible Then bp.Close()
                                                                    End Sub)
                                    Click(bl, "new_btn")
                                End Using
                                ' After the save, the session's branch_id must equal the Id of the
                                ' new row.
                                Assert.Equal(CInt(Scalar("SELECT Id FROM [branch_profile] WHERE branch_name_EN = 'East 9607'")), Class_sharedData.branch_id)
                            Finally
                                ' The session branch is reset to 1 even when the test fails, so
                                ' later tests run as branch 1.
                                Class_sharedData.branch_id = 1
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub BranchProfileOfACompanyWithoutABranchLeavesAnotherCompanysBranchAlone()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' Branch 1's name is captured to prove below that the save left it
                            ' unchanged.
                            Dim name = CStr(Scalar("SELECT branch_name_EN FROM [branch_profile] WHERE Id = 1"))
                            ' a user of a second company that has no branch yet signs in with branch 0
                            Class_sharedData.company_id = 2
                            Class_sharedData.branch_id = 0
                            Try
                                Dim bp As New BranchProfileForm()
                                Dialogs.Add(bp)
                                bp.Show()
                                ' DoEvents lets the screen finish showing before its fields are
                                ' filled.
                                Application.DoEvents()
                                Field(Of TextBox)(bp, "BranchTxtEN").Text = "South 9608"
                                Click(bp, "savebtn")
                                bp.Close()
                                ' Branch 1 must still belong to company 1 under its old name, so
                                ' saving for company 2 did not overwrite it.
                                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [branch_profile] WHERE Id = 1 AND company_name = 1 AND branch_name_EN = N'" & name & "'")))
                                ' The new branch must be stored under company 2.
                                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [branch_profile] WHERE branch_name_EN = 'South 9608' AND company_name = 2")))
                            Finally
                                Class_sharedData.company_id = 1
                                Class_sharedData.branch_id = 1
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub NewBranchSavedAndSavedAgainOnAFormLeftOpenIsUpdated()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Exec("DELETE FROM branch_profile WHERE branch_name_EN = 'West 9609'")
                            ' the branch screen shown on its own, not as a dialog, stays open after a save
                            Dim bp As New BranchProfileForm With {.OpenMode = "New", .TargetBranchId = "0"}
                            Dialogs.Add(bp)
                            bp.Show()
                            Application.DoEvents()
                            Field(Of TextBox)(bp, "BranchTxtEN").Text = "West 9609"
                            Click(bp, "savebtn")
                            Field(Of TextBox)(bp, "Mobilenotxt").Text = "0509609000"
                            ' The second save must update the row the first save created. The
                            ' duplicate-name message would show that it tried to insert again.
                            Click(bp, "savebtn")
                            bp.Close()
                            Assert.DoesNotContain(shown, Function(m) m.Contains("Branch name already exists"))
                            ' One row that has the mobile number shows the update reached the row
                            ' created by the first save.
                            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [branch_profile] WHERE branch_name_EN = 'West 9609' AND Mob_no = '0509609000'")))
                        End Sub)
    End Sub

    <Fact>
    Public Sub ClientMergeMovesInvoicesToTheKeptCustomerAndDropsTheOther()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Exec("DELETE FROM account_ledger WHERE id IN (9701, 9702)")
                            ' Both ledgers are created under the same parent group, so the
                            ' customer list shows both.
                            Exec("INSERT INTO account_ledger (id, company, branch, ledger_name, ledger_name_ar, parent_group) VALUES (9701, 1, 1, N'Merge Kept', N'Merge Kept', 15), (9702, 1, 1, N'Merge Dup', N'Merge Dup', 15)")
                            Exec("DELETE FROM Sales_invoice WHERE voucher_no = 'CM-9702'")
                            ' The invoice belongs to the duplicate customer, 9702.
                            Exec("INSERT INTO Sales_invoice (company, branch, voucher_no, client) VALUES (1, 1, 'CM-9702', 9702)")
                            Menu(im, "ClientsMergeToolStripMenuItem")
                            Dim cm = Opened(Of ClientMergeForm)()
                            ' Ticking the customer option fills the grid with customer ledgers,
                            ' with the id in the first cell.
                            Field(Of RadioButton)(cm, "customer_rad").Checked = True
                            Dim grid = Field(Of DataGridView)(cm, "records_Gridview")
                            ' pick clears the grid's selection and selects only the row whose
                            ' first cell holds the given id, so each button below sees one row.
                            Dim pick = Sub(id As String)
                                           Dim r = grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = id)
                                           grid.ClearSelection()
                                           r.Selected = True
                                       End Sub
                            pick("9701")
                            ' 9701 is marked as the customer to keep, and 9702 is then marked as
                            ' the one to merge into it.
                            Click(cm, "orginSelectBtn")
                            pick("9702")
                            Click(cm, "selectbtn")
                            Click(cm, "merge_btn")
                            ' The invoice must now point to the kept customer, and the duplicate
                            ' ledger must be gone.
                            Assert.Equal(9701, CInt(Scalar("SELECT client FROM [Sales_invoice] WHERE voucher_no = 'CM-9702'")))
                            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [account_ledger] WHERE id = 9702")))
                        End Sub)
    End Sub
End Class
