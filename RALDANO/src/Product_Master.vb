''' <summary>
''' Full item master: one Product_master row with its units and prices in product_items (the first
''' unit row is the 'Base Unit'). ProductId is the key of the whole table without IDENTITY, so a new
''' product takes MAX(ProductId)+1. Every save adds the product's units to Product_master_history.
''' </summary>
Public Class Product_Master
    ''' <summary>
    ''' One Class1 instance runs every query and command that uses parameters. Each use clears
    ''' obj.cmd.Parameters first, so parameters from the previous statement never reach the next
    ''' one. Results are read from obj.dt right after each gettable call.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim language As String
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' add_buttons puts the action buttons on records_Gridview. records_Gridview_CellContentClick
    ''' tells them apart by the column names btn and delBtn.
    ''' </summary>
    Dim buttonsClass As New Class_buttons
    ''' <summary>
    ''' Stays "" until LoadPermission runs. The code checks only the values "deny", "read" and
    ''' "modify". Any other value, including "", allows save, edit and delete.
    ''' </summary>
    Dim userPermission As String = ""

    ' "" while the fields hold a new product.
    Dim id_number As String = ""

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' The returned text is joined into SQL after WHERE or AND, so it must form a whole condition.
    ''' Callers pass the alias of the table whose company and branch columns are meant, or "" when
    ''' the query names a single table.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session values that the SQL filters and saves use. CompanyId and BranchId go into
    ''' every new Product_master and product_items row.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(newbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleGrid(unitsGrid)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Save is disabled only for "deny" and "read". The delete rule is stricter and is checked at
    ''' click time in records_Gridview_CellContentClick.
    ''' </summary>
    Private Sub LoadPermission()
        userPermission = New ClassPermission().GetPermission("Product Master")
        savebtn.Enabled = Not (userPermission = "deny" OrElse userPermission = "read")
    End Sub

    ''' <summary>
    ''' The order matters. Language must be read before labels and combos are set. master_lists must
    ''' run before clear, because clear picks the first store and the only category. unit_columns
    ''' must also run before clear, because clear adds a unit row by column position. A failure at
    ''' any step shows one message and skips the steps after it.
    ''' </summary>
    Private Sub Product_Master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ' Only Arabic replaces texts. Any other value keeps the texts set in the designer.
            If language = "AR" Then
                Headerlabel.Text = "بيانات المنتجات"
                savebtn.Text = "حفظ"
                newbtn.Text = "جديد"
                exitbtn.Text = "خروج"
                searchLabel.Text = "بحث"
            End If
            themes()
            LoadPermission()
            master_lists()
            unit_columns()
            clear()
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Uses its own Class1 instance, so obj's parameters and result are not touched. SelectedIndex
    ''' -1 starts the combo with nothing chosen, which is how savebtn_Click detects a missing
    ''' category.
    ''' </summary>
    Private Sub bind_combo(combo As ComboBox, query As String, idColumn As String, nameEn As String, nameAr As String)
        combo.DataSource = New Class1().gettable(query)
        combo.DisplayMember = If(language = "AR", nameAr, nameEn)
        combo.ValueMember = idColumn
        combo.SelectedIndex = -1
    End Sub

    Private Sub master_lists()
        bind_combo(categoryCombo, "SELECT id, category_nameEN, category_nameAR FROM [Category_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY category_nameEN", "id", "category_nameEN", "category_nameAR")
        bind_combo(subCategoryCombo, "SELECT id, Sub_category_nameEN, Sub_category_nameAR FROM [Sub_Category_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY Sub_category_nameEN", "id", "Sub_category_nameEN", "Sub_category_nameAR")
        bind_combo(brandCombo, "SELECT id, brand_nameEN, brand_nameAR FROM [Brand_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY brand_nameEN", "id", "brand_nameEN", "brand_nameAR")
        ' Stores are ordered by ID, so clear's SelectedIndex 0 picks the store with the lowest ID.
        bind_combo(storeCombo, "SELECT ID, warehouseEN, warehouseAR FROM [warehouse_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY ID", "ID", "warehouseEN", "warehouseAR")
        ' The item types are the same English words in both languages, because getData sets the
        ' combo's Text from item_type and save stores Text back.
        itemTypeCombo.Items.Clear()
        itemTypeCombo.Items.AddRange(New String() {"Product", "Service", "Button View"})
        ' tax_status 1 takes the category's VAT, 2 and 3 sell without it.
        taxStatusCombo.Items.Clear()
        ' The position of each entry is the stored number: index 0, 1, 2 is saved as tax_status 1,
        ' 2, 3. getData turns the number back into an index by subtracting 1, so the entries must
        ' keep this order.
        If language = "AR" Then
            taxStatusCombo.Items.AddRange(New String() {"خاضع للضريبة", "نسبة صفرية", "معفى"})
        Else
            taxStatusCombo.Items.AddRange(New String() {"Taxable", "Zero Rated", "Exempt"})
        End If
    End Sub

    ''' <summary>
    ''' clear and getData add rows by position in this column order: itemId, barcode, unit,
    ''' conversion, cost, sale, wholesale, min, max. Reordering the columns would put values in the
    ''' wrong cells.
    ''' </summary>
    Private Sub unit_columns()
        unitsGrid.Columns.Clear()
        unitsGrid.Columns.Add("itemId", "itemId")
        unitsGrid.Columns("itemId").Visible = False
        unitsGrid.Columns.Add("barcode", If(language = "AR", "الباركود", "Barcode"))
        Dim unitColumn As New DataGridViewComboBoxColumn With {.Name = "unit", .HeaderText = If(language = "AR", "الوحدة", "Unit"), .FlatStyle = FlatStyle.Flat}
        ' Only English unit names become choices in either language, and that text is what gets
        ' saved. The Contains check shows a name that appears twice only once.
        For Each row As DataRow In New Class1().gettable("SELECT [Unit_name_EN] FROM [unit_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY id ASC").Rows
            If Not unitColumn.Items.Contains(row(0).ToString()) Then unitColumn.Items.Add(row(0).ToString())
        Next
        unitsGrid.Columns.Add(unitColumn)
        unitsGrid.Columns.Add("conversion", If(language = "AR", "التحويل", "Conversion"))
        unitsGrid.Columns.Add("cost", If(language = "AR", "سعر الشراء", "Cost"))
        unitsGrid.Columns.Add("sale_price", If(language = "AR", "سعر البيع", "Sale Price"))
        unitsGrid.Columns.Add("wholesale_price", If(language = "AR", "سعر الجملة", "Wholesale Price"))
        unitsGrid.Columns.Add("min_sale_price", If(language = "AR", "أدنى سعر", "Min Sale Price"))
        unitsGrid.Columns.Add("max_sale_price", If(language = "AR", "أعلى سعر", "Max Sale Price"))
        unitsGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
    End Sub

    ''' <summary>
    ''' Val reads the text of the maximum, so a maximum of 41 gives 42. An empty table returns NULL,
    ''' which gives 1.
    ''' </summary>
    Private Function new_code() As Integer
        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT MAX(ProductId) FROM [Product_master]")
        If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
            Return CInt(Val(obj.dt.Rows(0)(0).ToString())) + 1
        End If
        Return 1
    End Function

    ''' <summary>
    ''' The LEFT JOIN gives one row per unit, and a product with no units still shows once with
    ''' blank unit columns. The category filter sits in the ON clause, so a category that fails it
    ''' only blanks the category name and does not drop the product.
    ''' </summary>
    Public Sub datafetch()
        obj.cmd.Parameters.Clear()
        Dim qr As String = "SELECT pm.ProductId, pm.company, pm.branch, pi.barcode, pm.product_name_EN, pm.product_name_AR, c.category_nameEN, c.category_nameAR, pi.unit, pi.cost, pi.sale_price, pm.status " &
                           "FROM [Product_master] pm LEFT OUTER JOIN [product_items] pi ON pm.ProductId = pi.ProductId LEFT OUTER JOIN [Category_master] c ON pm.category = c.id AND " & GetCompanyBranchFilter("c") &
                           " WHERE " & GetCompanyBranchFilter("pm")
        ' The trimmed text is wrapped in %, so "cola" becomes "%cola%". It matches anywhere in
        ' either name or in a unit barcode. Because it is passed as a parameter, quotes need no
        ' escaping.
        If searchTxt.Text.Trim() <> "" Then
            obj.cmd.Parameters.AddWithValue("@search", "%" & searchTxt.Text.Trim() & "%")
            qr &= " AND (pm.product_name_EN LIKE @search OR pm.product_name_AR LIKE @search OR pi.barcode LIKE @search)"
        End If
        ' Newest codes come first, and each product's units follow in their saved line order.
        obj.gettable(qr & " ORDER BY pm.ProductId DESC, pi.line_no")
        records_Gridview.DataSource = Nothing
        If obj.dt.Rows.Count > 0 Then
            records_Gridview.DataSource = obj.dt
            ' Each entry holds the English header at index 0 and the Arabic header at index 1.
            Dim headers As New Dictionary(Of String, String()) From {
                {"ProductId", {"Code", "الرمز"}}, {"barcode", {"Barcode", "الباركود"}}, {"product_name_EN", {"Product Name (En)", "اسم المنتج (إنجليزي)"}},
                {"product_name_AR", {"Product Name (Ar)", "اسم المنتج (عربي)"}}, {"category_nameEN", {"Category", "الفئة"}}, {"category_nameAR", {"Category", "الفئة"}},
                {"unit", {"Unit", "الوحدة"}}, {"cost", {"Cost", "سعر الشراء"}}, {"sale_price", {"Sale Price", "سعر البيع"}}}
            For Each h In headers
                records_Gridview.Columns(h.Key).HeaderText = If(language = "AR", h.Value(1), h.Value(0))
            Next
            ' Hides the category column of the other language, so a single "Category" column is
            ' shown.
            records_Gridview.Columns(If(language = "AR", "category_nameEN", "category_nameAR")).Visible = False
            records_Gridview.Columns("product_name_EN").Width = 220
            records_Gridview.Columns("product_name_AR").Width = 220
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        End If
    End Sub

    ''' <summary>
    ''' The code shown here is only a preview. Saving a new product calls new_code again rather than
    ''' reading code_txt.
    ''' </summary>
    Private Sub clear()
        Class_clearText.ClearTextBoxes(detailsPanel)
        id_number = ""
        code_txt.Text = new_code().ToString()
        statuscheckbox.Checked = True
        itemTypeCombo.SelectedIndex = 0
        taxStatusCombo.SelectedIndex = 0
        min_stock_txt.Text = "0"
        max_stock_txt.Text = "0"
        If storeCombo.Items.Count > 0 Then storeCombo.SelectedIndex = 0
        ' A single category is taken as it is.
        If categoryCombo.Items.Count = 1 Then categoryCombo.SelectedIndex = 0
        unitsGrid.Rows.Clear()
        ' A blank first unit with conversion 1 and zero prices. Its empty itemId makes save insert
        ' it instead of updating.
        unitsGrid.Rows.Add("", "", Nothing, "1", "0", "0", "0", "0", "0")
        Me.ActiveControl = If(language = "AR", name_ar_txt, name_en_txt)
    End Sub

    ''' <summary>
    ''' If the product is missing or fails the company/branch filter, the method exits and leaves
    ''' the fields as they were. id_number is set only when a row is found, and that is what
    ''' switches save to UPDATE.
    ''' </summary>
    Private Sub getData(productId As String)
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@id", Val(productId))
        obj.gettable("SELECT * FROM [Product_master] WHERE ProductId = @id AND " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count = 0 Then Exit Sub
        Dim r As DataRow = obj.dt.Rows(0)
        id_number = r("ProductId").ToString()
        code_txt.Text = id_number
        name_en_txt.Text = r("product_name_EN").ToString()
        name_ar_txt.Text = r("product_name_AR").ToString()
        description_txt.Text = r("description").ToString()
        hsn_txt.Text = r("hsn_code").ToString()
        location_txt.Text = r("location").ToString()
        min_stock_txt.Text = r("min_stock").ToString()
        max_stock_txt.Text = r("max_stock").ToString()
        categoryCombo.SelectedValue = If(IsDBNull(r("category")), 0, r("category"))
        subCategoryCombo.SelectedValue = If(IsDBNull(r("sub_category")), 0, r("sub_category"))
        brandCombo.SelectedValue = If(IsDBNull(r("brand")), 0, r("brand"))
        storeCombo.SelectedValue = If(IsDBNull(r("store")), 0, r("store"))
        itemTypeCombo.Text = If(r("item_type").ToString() = "", "Product", r("item_type").ToString())
        ' Stored 1, 2, 3 become index 0, 1, 2. A value of 0 or empty gives Max(0, -1) = 0, which
        ' is the first entry.
        taxStatusCombo.SelectedIndex = Math.Max(0, CInt(Val(r("tax_status").ToString())) - 1)
        ' Any value other than "0", including empty, counts as active.
        statuscheckbox.Checked = (r("status").ToString() <> "0")

        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@id", Val(productId))
        ' Sorting by line_no puts the base unit first again. Save marks the first row as "Base
        ' Unit".
        obj.gettable("SELECT itemId, barcode, unit, conversion, cost, sale_price, wholesale_price, min_sale_price, max_sale_price FROM [product_items] WHERE ProductId = @id ORDER BY line_no, itemId")
        unitsGrid.Rows.Clear()
        Dim unitColumn As DataGridViewComboBoxColumn = CType(unitsGrid.Columns("unit"), DataGridViewComboBoxColumn)
        For Each row As DataRow In obj.dt.Rows
            ' A unit no longer in unit_master is still shown.
            If row("unit").ToString() <> "" AndAlso Not unitColumn.Items.Contains(row("unit").ToString()) Then unitColumn.Items.Add(row("unit").ToString())
            ' Val turns each stored number's text into a Double. An empty cell's text gives 0.
            unitsGrid.Rows.Add(row("itemId").ToString(), row("barcode").ToString(), If(row("unit").ToString() = "", Nothing, row("unit").ToString()),
                               Val(row("conversion").ToString()), Val(row("cost").ToString()), Val(row("sale_price").ToString()),
                               Val(row("wholesale_price").ToString()), Val(row("min_sale_price").ToString()), Val(row("max_sale_price").ToString()))
        Next
    End Sub

    ''' <summary>
    ''' An unset cell reads as "", and every other value is trimmed. The validation, barcode and
    ''' save steps all rely on this.
    ''' </summary>
    Private Function CellText(row As DataGridViewRow, column As String) As String
        Return If(row.Cells(column).Value Is Nothing, "", row.Cells(column).Value.ToString().Trim())
    End Function

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Commits the cell still being edited, so its typed value is included in the checks
            ' and the save.
            unitsGrid.EndEdit()
            ' One name is enough. The missing one is filled from the other when the parameters are
            ' built.
            If name_en_txt.Text.Trim() = "" AndAlso name_ar_txt.Text.Trim() = "" Then
                MessageBox.Show(If(language = "AR", "اسم المنتج مفقود..!!", "Product Name Missing..!!"), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                name_en_txt.Focus()
                Exit Sub
            End If
            If categoryCombo.SelectedIndex < 0 Then
                MessageBox.Show(If(language = "AR", "اسم الفئة مفقود..!!", "Category Name Missing..!!"), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                categoryCombo.Focus()
                Exit Sub
            End If
            ' Rows without a unit are left out entirely, even if they hold a barcode or prices.
            ' IsNewRow skips the grid's empty entry row.
            Dim rows As New List(Of DataGridViewRow)
            For Each row As DataGridViewRow In unitsGrid.Rows
                If Not row.IsNewRow AndAlso CellText(row, "unit") <> "" Then rows.Add(row)
            Next
            If rows.Count = 0 Then
                MessageBox.Show(If(language = "AR", "اسم الوحدة مفقود..!!", "Unit Missing..!!"), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                unitsGrid.Focus()
                Exit Sub
            End If

            Dim productId As Integer = If(id_number = "", new_code(), CInt(Val(id_number)))
            ' An empty barcode becomes the product code, and code-2, code-3 ... for further units.
            Dim barcodes As New List(Of String)
            ' Blank barcodes are filled and checked before anything is written. For example,
            ' product 42 with three blank units gets 42, 42-2 and 42-3. The value is written back
            ' into the cell because the save loop reads the barcode from the grid.
            For i As Integer = 0 To rows.Count - 1
                Dim barcode As String = CellText(rows(i), "barcode")
                If barcode = "" Then barcode = If(i = 0, productId.ToString(), productId & "-" & (i + 1))
                rows(i).Cells("barcode").Value = barcode
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@barcode", barcode)
                obj.cmd.Parameters.AddWithValue("@id", productId)
                ' ProductId <> @id lets a product keep its own barcodes when it is saved again.
                ' The barcodes list catches the same code typed twice in one save. Either clash
                ' exits before the confirmation, so nothing is written.
                obj.gettable("SELECT itemId FROM [product_items] WHERE barcode = @barcode AND ProductId <> @id AND " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 OrElse barcodes.Contains(barcode) Then
                    MessageBox.Show(If(language = "AR", "الباركود موجود بالفعل: ", "Barcode Already Exists: ") & barcode, "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                barcodes.Add(barcode)
            Next
            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Exit Sub

            ' One timestamp is used for every row in this save, so the master, its units and the
            ' history snapshot share it.
            Dim today As String = ClassFormControls.FormatDbDate(DateTime.Now)
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@productId", productId)
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@code", productId.ToString())
            obj.cmd.Parameters.AddWithValue("@product_nameEN", If(name_en_txt.Text.Trim() = "", name_ar_txt.Text.Trim(), name_en_txt.Text.Trim()))
            obj.cmd.Parameters.AddWithValue("@product_nameAR", If(name_ar_txt.Text.Trim() = "", name_en_txt.Text.Trim(), name_ar_txt.Text.Trim()))
            obj.cmd.Parameters.AddWithValue("@min_stock", CInt(Val(min_stock_txt.Text)))
            obj.cmd.Parameters.AddWithValue("@max_stock", CInt(Val(max_stock_txt.Text)))
            obj.cmd.Parameters.AddWithValue("@description", description_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@hsn_code", hsn_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@category", categoryCombo.SelectedValue)
            ' Sub-category and brand may be empty and are saved as NULL. Store falls back to 1.
            ' Category is never empty here because of the earlier check.
            obj.cmd.Parameters.AddWithValue("@sub_category", If(subCategoryCombo.SelectedIndex < 0, DBNull.Value, subCategoryCombo.SelectedValue))
            obj.cmd.Parameters.AddWithValue("@brand", If(brandCombo.SelectedIndex < 0, DBNull.Value, brandCombo.SelectedValue))
            obj.cmd.Parameters.AddWithValue("@store", If(storeCombo.SelectedIndex < 0, 1, storeCombo.SelectedValue))
            obj.cmd.Parameters.AddWithValue("@location", location_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@item_type", If(itemTypeCombo.Text = "", "Product", itemTypeCombo.Text))
            obj.cmd.Parameters.AddWithValue("@taxstatus", taxStatusCombo.SelectedIndex + 1)
            obj.cmd.Parameters.AddWithValue("@status", If(statuscheckbox.Checked, 1, 0))
            obj.cmd.Parameters.AddWithValue("@date", today)
            obj.cmd.Parameters.AddWithValue("@username", UserId)
            ' A new product gets the same date for date and edit_date, and its code is the
            ' ProductId text. The UPDATE leaves company, branch, code and date unchanged.
            If id_number = "" Then
                obj.execon("INSERT INTO [Product_master] ([ProductId], [company], [branch], [code], [product_name_EN], [product_name_AR], [min_stock], [max_stock], [description], [hsn_code], [category], [sub_category], [brand], [store], [location], [item_type], [date], [edit_date], [username], [tax_status], [status]) " &
                           "VALUES (@productId, @company, @branch, @code, @product_nameEN, @product_nameAR, @min_stock, @max_stock, @description, @hsn_code, @category, @sub_category, @brand, @store, @location, @item_type, @date, @date, @username, @taxstatus, @status)")
            Else
                obj.execon("UPDATE [Product_master] SET [product_name_EN] = @product_nameEN, [product_name_AR] = @product_nameAR, [min_stock] = @min_stock, [max_stock] = @max_stock, [description] = @description, [hsn_code] = @hsn_code, [category] = @category, [sub_category] = @sub_category, [brand] = @brand, [store] = @store, [location] = @location, [item_type] = @item_type, [edit_date] = @date, [username] = @username, [tax_status] = @taxstatus, [status] = @status WHERE ProductId = @productId AND " & GetCompanyBranchFilter(""))
            End If

            ' line_no records the grid order that getData sorts by, so the first row saved stays
            ' the base unit.
            For i As Integer = 0 To rows.Count - 1
                Dim row As DataGridViewRow = rows(i)
                obj.cmd.Parameters.Clear()
                ' New rows have an empty itemId, which gives 0. Only the UPDATE branch uses this
                ' value.
                obj.cmd.Parameters.AddWithValue("@itemId", Val(CellText(row, "itemId")))
                obj.cmd.Parameters.AddWithValue("@line_no", i + 1)
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                obj.cmd.Parameters.AddWithValue("@productId", productId)
                obj.cmd.Parameters.AddWithValue("@barcode", CellText(row, "barcode"))
                obj.cmd.Parameters.AddWithValue("@unit", CellText(row, "unit"))
                ' A blank, zero or negative conversion is saved as 1.
                obj.cmd.Parameters.AddWithValue("@conversion", If(Val(CellText(row, "conversion")) <= 0, 1, Val(CellText(row, "conversion"))))
                obj.cmd.Parameters.AddWithValue("@cost", Val(CellText(row, "cost")))
                obj.cmd.Parameters.AddWithValue("@sale_price", Val(CellText(row, "sale_price")))
                obj.cmd.Parameters.AddWithValue("@wholesale_price", Val(CellText(row, "wholesale_price")))
                obj.cmd.Parameters.AddWithValue("@min_sale_price", Val(CellText(row, "min_sale_price")))
                obj.cmd.Parameters.AddWithValue("@max_sale_price", Val(CellText(row, "max_sale_price")))
                ' The first unit is the base unit that stock is counted in.
                obj.cmd.Parameters.AddWithValue("@mode", If(i = 0, "Base Unit", ""))
                obj.cmd.Parameters.AddWithValue("@date", today)
                obj.cmd.Parameters.AddWithValue("@username", UserId)
                ' Inserted units get discount 0, disc_type 'Fixed' and blank size and color. Later
                ' updates do not change these columns.
                If CellText(row, "itemId") = "" Then
                    obj.execon("INSERT INTO [product_items] ([line_no], [company], [branch], [ProductId], [barcode], [unit], [conversion], [cost], [sale_price], [wholesale_price], [min_sale_price], [max_sale_price], [discount], [disc_type], [size], [color], [mode], [date], [edit_date], [username]) " &
                               "VALUES (@line_no, @company, @branch, @productId, @barcode, @unit, @conversion, @cost, @sale_price, @wholesale_price, @min_sale_price, @max_sale_price, 0, 'Fixed', '', '', @mode, @date, @date, @username)")
                Else
                    obj.execon("UPDATE [product_items] SET [line_no] = @line_no, [barcode] = @barcode, [unit] = @unit, [conversion] = @conversion, [cost] = @cost, [sale_price] = @sale_price, [wholesale_price] = @wholesale_price, [min_sale_price] = @min_sale_price, [max_sale_price] = @max_sale_price, [mode] = @mode, [edit_date] = @date, [username] = @username WHERE itemId = @itemId AND ProductId = @productId")
                End If
            Next

            ' Runs after the master and units are written, so each product_items row of the
            ' product is copied with its saved values. PriceCheckForm's catalogue search reads
            ' these history rows.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@productId", productId)
            obj.execon("INSERT INTO [Product_master_history] ([ProductId], [company], [branch], [code], [barcode], [product_name_EN], [product_name_AR], [min_stock], [max_stock], [batch_no], [Accounts_type], [taxExemption], [notes], [description], [hsn_code], [category], [sub_category], [brand], [store], [location], [item_type], [tax_status], [status], [unit], [conversion], [cost], [sale_price], [wholesale_price], [min_sale_price], [max_sale_price], [discount], [disc_type], [size], [color], [mode], [date], [edit_date], [username]) " &
                       "SELECT pm.[ProductId], pm.[company], pm.[branch], pm.[code], pi.[barcode], pm.[product_name_EN], pm.[product_name_AR], pm.[min_stock], pm.[max_stock], pm.[batch_no], pm.[Accounts_type], pm.[taxExemption], pm.[notes], pm.[description], pm.[hsn_code], pm.[category], pm.[sub_category], pm.[brand], pm.[store], pm.[location], pm.[item_type], pm.[tax_status], pm.[status], pi.[unit], pi.[conversion], pi.[cost], pi.[sale_price], pi.[wholesale_price], pi.[min_sale_price], pi.[max_sale_price], pi.[discount], pi.[disc_type], pi.[size], pi.[color], pi.[mode], pi.[date], pi.[edit_date], pi.[username] " &
                       "FROM [Product_master] pm INNER JOIN [product_items] pi ON pm.ProductId = pi.ProductId WHERE pm.ProductId = @productId")
            ' Resets the fields to a new product and refreshes the list, so the next save cannot
            ' reuse the old id_number.
            clear()
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' A header click gives a row or column index of -1.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim productId As String = records_Gridview.Rows(e.RowIndex).Cells("ProductId").Value.ToString()
        Try
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                If userPermission = "deny" OrElse userPermission = "read" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                    Exit Sub
                End If
                getData(productId)
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                ' Delete needs more than edit: "modify" may edit but not delete.
                If userPermission = "deny" OrElse userPermission = "read" OrElse userPermission = "modify" Then
                    MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                    Exit Sub
                End If
                ' A product that any voucher line uses is kept.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", Val(productId))
                ' The product is checked through every one of its units, so a voucher line on any
                ' unit blocks the delete.
                obj.gettable("SELECT TOP 1 T.itemid FROM [voucher_transaction_view] T INNER JOIN [product_items] pi ON T.itemid = pi.itemId WHERE pi.ProductId = @id")
                If obj.dt.Rows.Count > 0 Then
                    MessageBox.Show(If(language = "AR", "لا يمكن حذف منتج مستخدم في الفواتير", "This product is used in vouchers and cannot be deleted"), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", Val(productId))
                    ' Units are deleted before the master row. Product_master_history rows are
                    ' kept.
                    obj.execon("DELETE FROM [product_items] WHERE ProductId = @id AND " & GetCompanyBranchFilter(""))
                    obj.execon("DELETE FROM [Product_master] WHERE ProductId = @id AND " & GetCompanyBranchFilter(""))
                    clear()
                    datafetch()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub unitsGrid_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles unitsGrid.UserDeletingRow
        ' A saved unit may be on vouchers, so only rows not yet saved can be removed.
        If CellText(e.Row, "itemId") <> "" Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Stops the grid from throwing when it cannot show or commit a cell value. Typed text is then
    ''' parsed by Val at save, so "12abc" gives 12 and "abc" gives 0.
    ''' </summary>
    Private Sub unitsGrid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles unitsGrid.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Each key release reloads the list with the current search text.
    ''' </summary>
    Private Sub searchTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles searchTxt.KeyUp
        datafetch()
    End Sub

    Private Sub newbtn_Click(sender As Object, e As EventArgs) Handles newbtn.Click
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
