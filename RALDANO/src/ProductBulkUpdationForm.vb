' Lists the current company and branch's products in an editable grid, so the user can change
' purchase price, sale price and the Button View flag beside the current values and then write
' every changed row back in one confirmed batch. On load the form picks one late-bound database
' helper, either SQL Server or PostgreSQL, and every later query goes through that same obj and is
' read back from obj.dt. LoadProducts builds the list query from the category, barcode and name
' filters and can show prices with tax added. It also decides which columns are editable.
' ApplyAllBtn_Click compares each row's New columns with its Current columns and updates only rows
' that differ, turning tax-inclusive input back into net prices before saving. A separate floating
' grid offers name suggestions while the user types in the product name box.
Imports Npgsql
Imports System.Data.SqlClient

Public Class ProductBulkUpdationForm
    ''' <summary>
    ''' Late-bound database helper set in the Load handler from one of the two fields below. Its
    ''' gettable, dt, cmd and execon members are resolved at run time, so both helper classes must
    ''' expose them. It stays Nothing until the form loads, so no query method may run before then.
    ''' </summary>
    Dim obj As Object
    ''' <summary>
    ''' Both helpers are created with the form. The Load handler points obj at one of them and never
    ''' switches it afterwards.
    ''' </summary>
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim Language As String
    Private UserId As String
    Private UserName As String
    Private CompanyId As String
    Private BranchId As String
    Private FormLoadClass As New ClassFormLoad
    ''' <summary>
    ''' Holds the permission text for the product master screen, set by LoadPermission. It starts
    ''' empty, and ApplyAllBtn_Click blocks only deny and read, so an empty or unknown value still
    ''' allows saving.
    ''' </summary>
    Private userPermission As String = ""

    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        ' Copies the logged-in user's ids and language into fields so the queries below can read
        ' them. The Load handler copies them again.
        InitializeSharedData()
    End Sub

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        Language = Class_sharedData.Language
    End Sub

    ''' <summary>
    ''' Returns the company and branch condition that every query in this form splices directly
    ''' after WHERE or AND, so it must be a complete SQL condition on its own. If the company id was
    ''' never filled, shared data is re-read first. The condition itself comes from
    ''' Class_db_selection for the given alias, and every caller here passes an empty alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Function GetPermission(ByVal screenName As String) As String
        Dim permissionClass As Object
        ' Equal default and selected servers mean SQL Server for this form; otherwise the
        ' PostgreSQL variants are used. The same test comes before every query in the file.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            permissionClass = New ClassPermission()
        Else
            permissionClass = New ClassPermissionPostgresql()
        End If
        ' Late-bound call, resolved at run time on whichever permission class was created above.
        Return permissionClass.GetPermission(screenName)
    End Function

    Private Sub LoadPermission()
        ' Uses the Product Master screen's permission rather than one for this form.
        userPermission = GetPermission("Product Master")

        ' Only deny and read disable saving. Modify, full permission and any other value,
        ' including an empty string, leave the button enabled.
        Select Case userPermission
            Case "deny", "read"
                ApplyAllBtn.Enabled = False
            Case "modify", "full permission"
                ApplyAllBtn.Enabled = True
            Case Else
                ApplyAllBtn.Enabled = True
        End Select
    End Sub

    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        LoadProducts()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub inclusiveTaxPrice_checkbox_CheckedChanged(sender As Object, e As EventArgs) Handles inclusiveTaxPrice_checkbox.CheckedChanged
        ' Rebuilds the list because the shown prices switch between net and tax-inclusive values.
        ' The reload rebinds the grid, so unsaved edits in it are discarded.
        LoadProducts()
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleGunaButton(searchbtn, "info")
        ClassThemeManager.StyleGunaButton(ApplyAllBtn, "primary")
        ClassThemeManager.StyleGunaButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)

    End Sub

    Private Sub ProductBulkUpdationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Re-read in case shared data changed between building the form and showing it.
            InitializeSharedData()

            ' obj must be chosen before anything below, because changing the tax checkbox can
            ' already trigger LoadProducts, which queries through obj.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            LoadPermission()
            ' Load price type setting
            FormLoadClass.LoadPriceType()
            ' Setting Checked raises CheckedChanged only when the value actually changes. When it
            ' does, LoadProducts runs here, before the category list is bound, and the explicit
            ' call further down reloads with the final settings.
            If ClassFormLoad.price_type = "inclusive" Then
                inclusiveTaxPrice_checkbox.Checked = True
            Else
                inclusiveTaxPrice_checkbox.Checked = False
            End If

            ' Load Categories
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Category names are bound in the user's language. The PostgreSQL queries alias
                ' their snake_case columns to the SQL Server names, so the same DisplayMember
                ' works in both branches.
                If Language = "AR" Then
                    obj.gettable("select id, category_nameAR FROM [Category_master] where " & GetCompanyBranchFilter("") & " order by category_namear")
                    category_comp.DataSource = obj.dt
                    category_comp.DisplayMember = "category_nameAR"
                    category_comp.ValueMember = "id"
                Else
                    obj.gettable("select id, category_nameEN FROM [Category_master] where " & GetCompanyBranchFilter("") & " order by category_nameEN")
                    category_comp.DataSource = obj.dt
                    category_comp.DisplayMember = "category_nameEN"
                    category_comp.ValueMember = "id"
                End If
            Else
                If Language = "AR" Then
                    obj.gettable("select id, category_name_ar AS category_nameAR FROM public.category_master where " & GetCompanyBranchFilter("") & " order by category_name_ar")
                    category_comp.DataSource = obj.dt
                    category_comp.DisplayMember = "category_nameAR"
                    category_comp.ValueMember = "id"
                Else
                    obj.gettable("select id, category_name_en AS category_nameEN FROM public.category_master where " & GetCompanyBranchFilter("") & " order by category_name_en")
                    category_comp.DataSource = obj.dt
                    category_comp.DisplayMember = "category_nameEN"
                    category_comp.ValueMember = "id"
                End If
            End If
            ' Binding a data source selects the first category by default. Clearing the selection
            ' leaves the product list unfiltered by category until the user picks one.
            category_comp.SelectedIndex = -1

            ' Configure grid
            records_Gridview.AllowUserToResizeColumns = True
            ' Row and header heights are fixed and columns are sized by hand. LoadProducts later
            ' sets widths for single columns and lets the product name column fill the rest.
            records_Gridview.AllowUserToResizeRows = True
            records_Gridview.RowTemplate.Height = 35
            records_Gridview.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            records_Gridview.ColumnHeadersHeight = 35
            records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None


            ' Loads the first list using the tax setting chosen above, with no category selected.
            LoadProducts()
            themes()

        Catch ex As Exception
            MessageBox.Show("Error on form load: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the editable product list from the current filters and binds it to
    ''' records_Gridview. Each price is selected twice, as Current and as New, and the Button View
    ''' flag twice, as Button View and Orig Button View. The copies therefore start equal, and
    ''' ApplyAllBtn_Click finds edits by comparing them. vat_cgst_rate is carried along, hidden, for
    ''' the tax conversions. Errors are reported in a message box rather than thrown.
    ''' </summary>
    Private Sub LoadProducts()
        Try
            Dim query As String = ""

            ' Both dialects return the same column names. Button View is true only when item_type
            ' equals Button View. SQL Server turns any other value, including NULL, into 0, while
            ' PostgreSQL gives NULL for a NULL item_type, and the apply code treats that as false.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' SQL Server query
                query = "SELECT barcode AS [Barcode], itemId AS [Item ID], ProductId AS [Product ID], product_name_EN AS [Product Name], product_name_AR AS [Product Name AR], cost AS [Current Purchase Price], cost AS [New Purchase Price], sale_price AS [Current Sale Price], sale_price AS [New Sale Price], CAST(CASE WHEN item_type = 'Button View' THEN 1 ELSE 0 END AS BIT) AS [Button View], CAST(CASE WHEN item_type = 'Button View' THEN 1 ELSE 0 END AS BIT) AS [Orig Button View], vat_cgst_rate FROM [product_master_quick_search] WHERE " & GetCompanyBranchFilter("")
            Else
                ' PostgreSQL query
                query = "SELECT barcode AS ""Barcode"", itemId AS ""Item ID"", ProductId AS ""Product ID"", product_name_EN AS ""Product Name"", product_name_AR AS ""Product Name AR"", cost AS ""Current Purchase Price"", cost AS ""New Purchase Price"", sale_price AS ""Current Sale Price"", sale_price AS ""New Sale Price"", (item_type = 'Button View') AS ""Button View"", (item_type = 'Button View') AS ""Orig Button View"", vat_cgst_rate FROM public.product_master_quick_search WHERE " & GetCompanyBranchFilter("")
            End If
            ' Apply filters
            If category_comp.SelectedIndex <> -1 Then
                ' The selected category id is appended as it is, so the combo's value member must
                ' stay the numeric id column bound in the Load handler.
                query &= " AND category = " & category_comp.SelectedValue.ToString()
            End If

            If Not String.IsNullOrEmpty(BarcodeTxt.Text) Then
                ' The barcode and name filters are substring matches. Single quotes are doubled so
                ' the typed text stays inside the SQL string literal; for example, O'Neil becomes
                ' O''Neil.
                query &= " AND barcode LIKE '%" & BarcodeTxt.Text.Replace("'", "''") & "%'"
            End If

            If Not String.IsNullOrEmpty(productNameTxt.Text) Then
                If Language = "AR" Then
                    ' The name filter searches only the column for the user's language, and the
                    ' list is sorted by that same column below.
                    query &= " AND product_name_AR LIKE N'%" & productNameTxt.Text.Replace("'", "''") & "%'"
                Else
                    query &= " AND product_name_EN LIKE N'%" & productNameTxt.Text.Replace("'", "''") & "%'"
                End If
            End If

            ' Order by
            If Language = "AR" Then
                query &= " ORDER BY product_name_AR"
            Else
                query &= " ORDER BY product_name_EN"
            End If

            ' Load data
            obj.gettable(query)

            ' Adjust prices for inclusive tax if needed
            If inclusiveTaxPrice_checkbox.Checked Then
                ' For the tax-inclusive view, each price is multiplied by 1 plus the rate percent
                ' and rounded to 4 decimals; cost 100 at rate 15 shows 115 in both purchase
                ' columns. Current and New are scaled the same way, so an untouched row still
                ' compares equal when saving. A rate of 0 leaves the row's prices as they are.
                For Each row As DataRow In obj.dt.Rows
                    Dim taxRate As Decimal = Val(row("vat_cgst_rate"))
                    row("Current Purchase Price") = Math.Round(Val(row("Current Purchase Price")) * (1 + (taxRate / 100)), 4)
                    row("New Purchase Price") = Math.Round(Val(row("New Purchase Price")) * (1 + (taxRate / 100)), 4)
                    row("Current Sale Price") = Math.Round(Val(row("Current Sale Price")) * (1 + (taxRate / 100)), 4)
                    row("New Sale Price") = Math.Round(Val(row("New Sale Price")) * (1 + (taxRate / 100)), 4)
                Next
            End If

            ' Bind to grid
            records_Gridview.DataSource = obj.dt

            ' Configure columns
            If records_Gridview.Columns.Count > 0 Then
                ' Columns are addressed by the alias names from the query above. Renaming an alias
                ' there means changing it here and in ApplyAllBtn_Click too.
                records_Gridview.ReadOnly = False

                ' Make ID columns read-only
                records_Gridview.Columns("Barcode").ReadOnly = True
                records_Gridview.Columns("Barcode").Width = 250
                records_Gridview.Columns("Item ID").ReadOnly = True
                ' Item ID stays in the grid, though hidden, because ApplyAllBtn_Click reads it to
                ' pick the row to update.
                records_Gridview.Columns("Item ID").Visible = False
                If records_Gridview.Columns.Contains("Product ID") Then
                    records_Gridview.Columns("Product ID").ReadOnly = True
                    records_Gridview.Columns("Product ID").Visible = False
                End If

                ' Hide the original Button View column
                If records_Gridview.Columns.Contains("Orig Button View") Then
                    ' Orig Button View keeps the loaded flag for change detection. It is hidden
                    ' and read-only, so the user can change only Button View.
                    records_Gridview.Columns("Orig Button View").ReadOnly = True
                    records_Gridview.Columns("Orig Button View").Visible = False
                End If

                If records_Gridview.Columns.Contains("vat_cgst_rate") Then
                    ' Hidden, but still read for each row by ApplyAllBtn_Click to remove the tax
                    ' when saving.
                    records_Gridview.Columns("vat_cgst_rate").Visible = False
                End If

                ' Set column headers based on language
                If Language = "AR" Then
                    ' Only the name column for the user's language is shown, read-only, and it
                    ' fills the width left by the fixed-width columns.
                    records_Gridview.Columns("Product Name").Visible = False

                    records_Gridview.Columns("Product Name AR").ReadOnly = True
                    records_Gridview.Columns("Product Name AR").Visible = True
                    records_Gridview.Columns("Product Name AR").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    records_Gridview.Columns("Barcode").HeaderText = "الباركود"
                    records_Gridview.Columns("Product Name AR").HeaderText = "اسم المنتج"
                    records_Gridview.Columns("Current Purchase Price").HeaderText = "سعر الشراء الحالي"
                    records_Gridview.Columns("New Purchase Price").HeaderText = "سعر الشراء الجديد"
                    records_Gridview.Columns("Current Sale Price").HeaderText = "سعر البيع الحالي"
                    records_Gridview.Columns("New Sale Price").HeaderText = "سعر البيع الجديد"
                    If records_Gridview.Columns.Contains("Button View") Then
                        records_Gridview.Columns("Button View").HeaderText = "عرض الأزرار"
                    End If
                Else
                    records_Gridview.Columns("Product Name").ReadOnly = True
                    records_Gridview.Columns("Product Name").Visible = True
                    records_Gridview.Columns("Product Name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    records_Gridview.Columns("Product Name AR").Visible = False

                    records_Gridview.Columns("Barcode").HeaderText = "Barcode"
                    records_Gridview.Columns("Product Name").HeaderText = "Product Name"
                    records_Gridview.Columns("Current Purchase Price").HeaderText = "Current Purchase Price"
                    records_Gridview.Columns("New Purchase Price").HeaderText = "New Purchase Price"
                    records_Gridview.Columns("Current Sale Price").HeaderText = "Current Sale Price"
                    records_Gridview.Columns("New Sale Price").HeaderText = "New Sale Price"
                    If records_Gridview.Columns.Contains("Button View") Then
                        records_Gridview.Columns("Button View").HeaderText = "Button View"
                    End If
                End If

                ' Configure Button View column
                If records_Gridview.Columns.Contains("Button View") Then
                    ' The Button View checkbox stays editable; its edits are compared with Orig
                    ' Button View when saving.
                    records_Gridview.Columns("Button View").ReadOnly = False
                    records_Gridview.Columns("Button View").Width = 90
                End If

                ' Make price columns editable with appropriate settings
                ' Current Purchase Price - read only (original)
                records_Gridview.Columns("Current Purchase Price").ReadOnly = True
                records_Gridview.Columns("Current Purchase Price").Width = 100

                ' New Purchase Price - editable (duplicate price)
                records_Gridview.Columns("New Purchase Price").ReadOnly = False
                records_Gridview.Columns("New Purchase Price").Width = 100

                ' Current Sale Price - read only (original)
                records_Gridview.Columns("Current Sale Price").ReadOnly = True
                records_Gridview.Columns("Current Sale Price").Width = 100

                ' New Sale Price - editable (duplicate price)
                records_Gridview.Columns("New Sale Price").ReadOnly = False
                records_Gridview.Columns("New Sale Price").Width = 100

                ' Highlight editable columns with different background color
                Dim readOnlyStyle As New DataGridViewCellStyle()
                readOnlyStyle.BackColor = Color.FromArgb(245, 245, 245)
                readOnlyStyle.ForeColor = Color.DimGray

                Dim editableStyle As New DataGridViewCellStyle()
                editableStyle.BackColor = Color.LightYellow
                editableStyle.ForeColor = Color.Black

                records_Gridview.Columns("Current Purchase Price").DefaultCellStyle = readOnlyStyle
                records_Gridview.Columns("New Purchase Price").DefaultCellStyle = editableStyle
                records_Gridview.Columns("Current Sale Price").DefaultCellStyle = readOnlyStyle
                records_Gridview.Columns("New Sale Price").DefaultCellStyle = editableStyle

                ' Enable editing on keystroke or F2
                records_Gridview.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

            End If


        Catch ex As Exception
            MessageBox.Show("Error loading products: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ApplyAllBtn_Click(sender As Object, e As EventArgs) Handles ApplyAllBtn.Click
        ' Permission check
        If userPermission = "deny" OrElse userPermission = "read" Then
            ' Checked again here because the button's enabled state is set only once, when the
            ' form loads.
            MessageBox.Show("You do not have permission to modify prices.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If records_Gridview.Rows.Count = 0 Then
            Return
        End If

        ' Check if any modification has been made
        Dim hasModifications As Boolean = False

        ' The first pass only decides whether anything changed and stops at the first differing
        ' row, so the user is never asked to confirm a batch with nothing to save.
        For Each row As DataGridViewRow In records_Gridview.Rows
            If row.IsNewRow Then Continue For

            Dim originalPurchasePrice As Decimal = Val(row.Cells("Current Purchase Price").Value)
            Dim newPurchasePrice As Decimal = Val(row.Cells("New Purchase Price").Value)
            Dim originalSalePrice As Decimal = Val(row.Cells("Current Sale Price").Value)
            Dim newSalePrice As Decimal = Val(row.Cells("New Sale Price").Value)

            ' A missing or DBNull flag counts as false, so a NULL item_type loaded from PostgreSQL
            ' compares equal to an unchecked box.
            Dim origButtonView As Boolean = (row.Cells("Orig Button View").Value IsNot Nothing AndAlso
                                         Not IsDBNull(row.Cells("Orig Button View").Value) AndAlso
                                         CBool(row.Cells("Orig Button View").Value))
            Dim newButtonView As Boolean = (row.Cells("Button View").Value IsNot Nothing AndAlso
                                        Not IsDBNull(row.Cells("Button View").Value) AndAlso
                                        CBool(row.Cells("Button View").Value))

            ' Prices are compared as Decimal after Val, so values that parse to the same number,
            ' such as 10 and 10.00, are not a change.
            If originalPurchasePrice <> newPurchasePrice OrElse originalSalePrice <> newSalePrice OrElse origButtonView <> newButtonView Then
                hasModifications = True
                Exit For
            End If
        Next

        If Not hasModifications Then
            MessageBox.Show("No modifications detected.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim result = MessageBox.Show("Are you sure you want to apply all changes to the database?",
                                 "Confirm Apply", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result <> DialogResult.Yes Then
            Return
        End If

        Try
            Dim updatedCount As Integer = 0

            ' The second pass writes each changed row. No transaction wraps this loop in the code
            ' shown, so if an exception stops it, rows written before the failure stay written and
            ' the success count is not shown.
            For Each row As DataGridViewRow In records_Gridview.Rows
                If row.IsNewRow Then Continue For

                ' Item ID picks the product_items row for the price update, and Product ID picks
                ' the product_master row for the Button View update. A DBNull Product ID becomes
                ' an empty string through ToString, which skips the Button View update.
                Dim itemId As String = row.Cells("Item ID").Value.ToString()
                Dim productId As String = If(records_Gridview.Columns.Contains("Product ID") AndAlso row.Cells("Product ID").Value IsNot Nothing,
                                             row.Cells("Product ID").Value.ToString(), "")

                ' Original values
                Dim originalPurchasePrice As Decimal = Val(row.Cells("Current Purchase Price").Value)
                Dim newPurchasePrice As Decimal = Val(row.Cells("New Purchase Price").Value)
                Dim originalSalePrice As Decimal = Val(row.Cells("Current Sale Price").Value)
                Dim newSalePrice As Decimal = Val(row.Cells("New Sale Price").Value)

                ' Get the VAT rate from the hidden column
                Dim vatRate As Decimal = Val(row.Cells("vat_cgst_rate").Value)

                ' Get button view state
                Dim origButtonView As Boolean = (row.Cells("Orig Button View").Value IsNot Nothing AndAlso
                                     Not IsDBNull(row.Cells("Orig Button View").Value) AndAlso
                                     CBool(row.Cells("Orig Button View").Value))
                Dim newButtonView As Boolean = (row.Cells("Button View").Value IsNot Nothing AndAlso
                                   Not IsDBNull(row.Cells("Button View").Value) AndAlso
                                   CBool(row.Cells("Button View").Value))

                ' Track if we need to update this row
                Dim needsPurchasePriceUpdate As Boolean = originalPurchasePrice <> newPurchasePrice OrElse originalSalePrice <> newSalePrice
                ' A Button View change is written only when the row has a product id. A change in
                ' either price column rewrites both cost and sale_price.
                Dim needsButtonViewUpdate As Boolean = origButtonView <> newButtonView AndAlso Not String.IsNullOrEmpty(productId)

                ' Update prices if changed
                If needsPurchasePriceUpdate Then
                    ' When inclusiveTaxPrice is checked, adjust prices to remove tax
                    Dim finalPurchasePrice As Decimal = newPurchasePrice
                    ' When inclusive mode is off, the entered values are saved as they are.
                    Dim finalSalePrice As Decimal = newSalePrice

                    ' Undoes the display scaling: at rate 15, an entered 230 becomes 230 / 1.15 =
                    ' 200 net. This result is not rounded, so 100 entered at rate 15 is stored as
                    ' 86.9565… rather than a 2- or 4-decimal value.
                    If inclusiveTaxPrice_checkbox.Checked Then
                        finalPurchasePrice = newPurchasePrice / (1 + (vatRate / 100))
                        finalSalePrice = newSalePrice / (1 + (vatRate / 100))
                    End If

                    ' Parameters go on the helper's shared command and are cleared before each
                    ' statement, so values from the previous statement or row do not linger.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@cost", finalPurchasePrice)
                    obj.cmd.Parameters.AddWithValue("@sale_price", finalSalePrice)
                    obj.cmd.Parameters.AddWithValue("@itemId", itemId)

                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        obj.execon("UPDATE [product_items] SET cost = @cost, sale_price = @sale_price WHERE itemId = @itemId AND " & GetCompanyBranchFilter(""))
                    Else
                        ' The PostgreSQL statement puts the item id into the text as a number
                        ' through Val, so a non-numeric id becomes 0.
                        obj.execon("UPDATE public.product_items SET cost = @cost, sale_price = @sale_price WHERE id = " & Val(itemId) & " AND " & GetCompanyBranchFilter(""))
                    End If
                End If

                ' Update button views if changed
                If needsButtonViewUpdate Then
                    ' Checking the box stores Button View and unchecking it stores Product.
                    Dim modeStr As String = If(newButtonView, "Button View", "Product")

                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@item_type", modeStr)
                    obj.cmd.Parameters.AddWithValue("@productId", Val(productId))

                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        obj.execon("UPDATE [Product_master] SET item_type = @item_type WHERE ProductId = @productId AND " & GetCompanyBranchFilter(""))
                    Else
                        obj.execon("UPDATE public.product_master SET item_type = @item_type WHERE productid = " & Val(productId) & " AND " & GetCompanyBranchFilter(""))
                    End If
                End If

                ' Counts rows for which an update was issued, not rows the database reported as
                ' changed.
                If needsPurchasePriceUpdate OrElse needsButtonViewUpdate Then
                    updatedCount += 1
                End If
            Next

            MessageBox.Show(String.Format("{0} product(s) updated successfully!", updatedCount), "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Reloading copies the saved values into both the Current and New columns, so the next
            ' Apply sees no pending changes.
            LoadProducts()

        Catch ex As Exception
            MessageBox.Show("Error applying changes: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub BarcodeTxt_TextChanged(sender As Object, e As EventArgs) Handles BarcodeTxt.TextChanged
    End Sub

    Private Sub BarcodeTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles BarcodeTxt.KeyPress
        ' Enter (character code 13) in the barcode box runs the search. Other keys do nothing
        ' here.
        If Asc(e.KeyChar) = 13 Then
            Try
                LoadProducts()
            Catch ex As Exception
                MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
            End Try
        End If
    End Sub

    Private Sub productNameTxt_TextChanged(sender As Object, e As EventArgs) Handles productNameTxt.TextChanged

    End Sub
    Private Sub productNameTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles productNameTxt.KeyDown
        ' The Down arrow moves focus into the suggestion popup so it can be used with the
        ' keyboard.
        If e.KeyCode = Keys.Down Then
            product_grid.Focus()
        End If
    End Sub

    Private Sub productNameTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles productNameTxt.KeyUp
        ' Suggestions refresh on every key release while text is present. Clearing the box hides
        ' and unbinds the popup.
        If productNameTxt.Text = "" Then
            product_grid.Visible = False
            product_grid.DataSource = Nothing
        Else
            getproductsearch()
        End If
    End Sub


    ''' <summary>
    ''' Fills the floating product_grid with up to 100 products whose name, in the user's language,
    ''' contains the typed text, with prices shown including tax at 2 decimals. Column order
    ''' matters: column 0 is the hidden barcode and column 1 is the name, which product_grid_KeyDown
    ''' copies back into the text box. The sizing code below addresses columns 0 to 6 by position.
    ''' </summary>
    Private Sub getproductsearch()
        Dim popupX As Integer
        Dim popupY As Integer

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            If Language = "AR" Then
                ' The SQL Server form uses FORMAT with N2, which returns formatted text with two
                ' decimals. The PostgreSQL form returns numbers rounded to two places and matches
                ' names with ILIKE, which ignores case.
                obj.gettable("
select top 100 barcode, [product_name_AR][وصف], batch_no [رقم القطعة], [unit][وحدة],
FORMAT(([cost])+([cost]*[VAT_CGST_Rate]/100), 'N2') AS [سعر الشراء],
FORMAT(([sale_price])+([sale_price]*[VAT_CGST_Rate]/100), 'N2') AS [سعر البيع],
FORMAT(([wholesale_price])+([wholesale_price]*[VAT_CGST_Rate]/100), 'N2') AS [سعر الجملة]
 from [product_master_quick_search] 
where product_name_ar like N'%" & productNameTxt.Text.Replace("'", "''") & "%' and " & GetCompanyBranchFilter("") & " ")
                ' The Arabic layout places the popup further right.
                popupX = 200 : popupY = 150
            Else
                obj.gettable("
select top 100 barcode, [product_name_EN][Description], batch_no [Part Number], [unit] [UM],
FORMAT(([cost])+([cost]*[VAT_CGST_Rate]/100), 'N2') AS [Purchase Price],
FORMAT(([sale_price])+([sale_price]*[VAT_CGST_Rate]/100), 'N2') AS [Sale Price],
FORMAT(([wholesale_price])+([wholesale_price]*[VAT_CGST_Rate]/100), 'N2') AS [Wholesale Price]
 from [product_master_quick_search] 
where product_name_en like N'%" & productNameTxt.Text.Replace("'", "''") & "%' and " & GetCompanyBranchFilter("") & " ")
                popupX = 20 : popupY = 150
            End If
        Else
            If Language = "AR" Then
                obj.gettable("
SELECT barcode, product_name_AR AS ""وصف"", batch_no AS ""رقم القطعة"", unit AS ""وحدة"",
ROUND((cost + (cost * vat_cgst_rate / 100))::numeric, 2) AS ""سعر الشراء"",
ROUND((sale_price + (sale_price * vat_cgst_rate / 100))::numeric, 2) AS ""سعر البيع"",
ROUND((wholesale_price + (wholesale_price * vat_cgst_rate / 100))::numeric, 2) AS ""سعر الجملة""
 FROM public.product_master_quick_search 
WHERE product_name_ar ILIKE '%" & productNameTxt.Text.Replace("'", "''") & "%' AND " & GetCompanyBranchFilter("") & " LIMIT 100")
                popupX = 200 : popupY = 150
            Else
                obj.gettable("
SELECT barcode, product_name_EN AS ""Description"", batch_no AS ""Part Number"", unit AS ""UM"",
ROUND((cost + (cost * vat_cgst_rate / 100))::numeric, 2) AS ""Purchase Price"",
ROUND((sale_price + (sale_price * vat_cgst_rate / 100))::numeric, 2) AS ""Sale Price"",
ROUND((wholesale_price + (wholesale_price * vat_cgst_rate / 100))::numeric, 2) AS ""Wholesale Price""
 FROM public.product_master_quick_search 
WHERE product_name_en ILIKE '%" & productNameTxt.Text.Replace("'", "''") & "%' AND " & GetCompanyBranchFilter("") & " LIMIT 100")
                popupX = 20 : popupY = 150
            End If
        End If

        If obj.dt.Rows.Count > 0 Then
            ' Position and size are set on every search because the popup floats over the form;
            ' BringToFront keeps it above the main grid.
            product_grid.Location = New Point(popupX, popupY)
            product_grid.Size = New Drawing.Size(1000, 244)
            product_grid.BringToFront()
            product_grid.Visible = True
            product_grid.DataSource = obj.dt
            product_grid.BackgroundColor = Color.LightGray
            product_grid.DefaultCellStyle.BackColor = Color.WhiteSmoke
            product_grid.DefaultCellStyle.SelectionBackColor = Color.LightBlue
            product_grid.GridColor = Color.DarkGray
            product_grid.EnableHeadersVisualStyles = False
            product_grid.ColumnHeadersDefaultCellStyle.BackColor = Color.DarkBlue
            product_grid.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
            product_grid.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            product_grid.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.DarkBlue
            product_grid.ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.White

            product_grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ' Fill weights are relative and add up to 100 across the visible columns. The name
            ' column gets 40 parts, about 40% of the width, subject to the minimum widths below.
            product_grid.Columns(0).Visible = False
            product_grid.Columns(1).FillWeight = 40
            product_grid.Columns(2).FillWeight = 15
            product_grid.Columns(3).FillWeight = 10
            product_grid.Columns(4).FillWeight = 10
            product_grid.Columns(5).FillWeight = 10
            product_grid.Columns(6).FillWeight = 15

            product_grid.Columns(1).MinimumWidth = 200
            product_grid.Columns(2).MinimumWidth = 100
            product_grid.Columns(3).MinimumWidth = 80
            product_grid.Columns(4).MinimumWidth = 80
            product_grid.Columns(5).MinimumWidth = 80
            product_grid.Columns(6).MinimumWidth = 100

        Else
            ' When nothing matches, the popup is hidden and its binding dropped, so an old list is
            ' never left showing.
            product_grid.Visible = False
            product_grid.DataSource = Nothing
        End If
    End Sub


    Private Sub product_grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles product_grid.CellContentClick

    End Sub

    Private Sub product_grid_KeyDown(sender As Object, e As KeyEventArgs) Handles product_grid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If product_grid.CurrentRow IsNot Nothing Then
                    ' Enter copies the chosen name from column 1 into the name box and closes the
                    ' popup. It does not reload the product list. SuppressKeyPress keeps the grid
                    ' from also moving to the next row.
                    productNameTxt.Text = product_grid.CurrentRow.Cells(1).Value.ToString()
                    e.SuppressKeyPress = True
                    e.Handled = True
                    product_grid.Visible = False
                End If
            ElseIf e.KeyCode = Keys.Escape Then
                ' Escape closes the popup and leaves the typed text as it is.
                product_grid.Visible = False
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


    Private Sub product_grid_KeyUp(sender As Object, e As KeyEventArgs) Handles product_grid.KeyUp
        ' Backspace returns focus to the name box and hides the popup so typing can go on.
        If e.KeyCode = Keys.Back Then
            productNameTxt.Focus()
            product_grid.Visible = False
        End If
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick

    End Sub

    Private Sub buttonviewRad_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
End Class
