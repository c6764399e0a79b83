''' <summary>
''' Provides a product lookup window for a voucher form. Typing in the filter box, changing the
''' match mode, tax or stock options, or picking a category runs PerformSearch, which builds one SQL
''' query and binds up to 100 rows to the grid. Double-clicking a row, or pressing Enter on it,
''' passes its barcode to the global voucherForm and calls its getProductDetails. Then either focus
''' returns to the filter box, or this window closes and the voucher grid gets focus. Language
''' decides both the label texts and the column aliases that the barcode and stock lookups rely on,
''' and a second bulk query recomputes the displayed stock, shown as cases/pieces when a unit
''' conversion applies.
''' </summary>
Public Class search
    ''' <summary>
    ''' Shared query helper whose dt is replaced by each gettable call; PerformSearch binds that
    ''' table straight to the grid, so the grid always shows the latest search.
    ''' </summary>
    Dim obj As New Class1
    Dim FormLoadClass As New ClassFormLoad
    ''' <summary>
    ''' Set by the opening form. With the shared last-price setting, a Sales Invoice for a non-cash
    ''' client with an id turns on the last-sales-price query. VB string comparison treats a Nothing
    ''' string as equal to "", so an unset clientIdTxt turns it off.
    ''' </summary>
    Public Parent_Voucher, client_combobox, clientIdTxt As String
    Private UserId As String
    Private UserName As String
    Private CompanyId As String
    Private BranchId As String
    Private language As String
    Private MainFormShared As Form
    ''' <summary>
    ''' Keeps the two stock checkboxes exclusive without double searching: while one handler
    ''' unchecks the other box, the other handler sees this flag and returns before running its own
    ''' search.
    ''' </summary>
    Private isSyncingStockCheckboxes As Boolean = False

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property


    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Called from the constructor, again on Load, and lazily from GetCompanyBranchFilter, so
    ''' values placed in Class_sharedData after construction are still picked up.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' The filter text comes from Class_db_selection; the alias targets one table in a join, such
    ''' as "a" or "s_chk", while the empty default serves single-table queries.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure shared company/branch IDs are initialized before building filter
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub search_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Read from shared data on every load, so any Parent_Voucher value the caller set before
        ' showing the form is replaced.
        Parent_Voucher = Class_sharedData.ParentVoucher
        InitializeSharedData()

        ' Focus starts in the filter box so the user can type straight away.
        Me.ActiveControl = filter_txt

        ' Set language-based text labels
        If language = "AR" Then
            inclusiveTaxPrice_checkbox.Text = "السعر شامل الضريبة"
            OnlyStockItems_checkbox.Text = "أصناف متوفرة بالمخزون"
            OnlyBelowStockItems_checkBox.Text = "أصناف أقل من الحد الأدنى"
            Label5.Text = "الفئة"
            Label18.Text = "الفئة الفرعية"
        Else
            inclusiveTaxPrice_checkbox.Text = "Inclusive Tax Price"
            OnlyStockItems_checkbox.Text = "Only Stock Items"
            OnlyBelowStockItems_checkBox.Text = "Only Below Stock Items"
            Label5.Text = "Category"
            Label18.Text = "Sub Category"
        End If

        ' Load category and sub-category dropdowns
        LoadCategories()
        LoadSubCategories()

        ' Set inclusiveTaxPrice_checkbox from sales voucher form if available
        Try
            ' Mirroring the open voucher keeps the listed prices on the same tax basis as the
            ' voucher; if this changes Checked, its handler already runs one search before the
            ' explicit call below.
            If voucherForm IsNot Nothing AndAlso voucherForm.Visible Then
                ' Sales Voucher is open - get its state
                inclusiveTaxPrice_checkbox.Checked = voucherForm.inclusiveTaxPrice_checkbox.Checked
            Else
                ' Sales Voucher not open - load from user restrictions
                FormLoadClass.LoadPriceType()
                ' Any price_type other than "inclusive", including an empty one, shows prices
                ' without tax.
                inclusiveTaxPrice_checkbox.Checked = (ClassFormLoad.price_type = "inclusive")
            End If
        Catch ex As Exception
            ' Fallback: load from user restrictions
            FormLoadClass.LoadPriceType()
            inclusiveTaxPrice_checkbox.Checked = (ClassFormLoad.price_type = "inclusive")
        End Try

        ' With an empty filter the pattern is '%' or '%%', so every product whose name or part no
        ' is not NULL matches, capped at 100 rows.
        PerformSearch()
    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub Exit_btn_Click(sender As Object, e As EventArgs) Handles Exit_btn.Click
        Me.Close()
    End Sub

    Private Sub DataGridView2_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    ''' <summary>
    ''' The cell name must match the alias PerformSearch gave the barcode column: the Arabic alias
    ''' in AR, otherwise the unaliased Barcode column. On an empty grid CurrentRow is Nothing and
    ''' the error lands in the Catch.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick

        Try


            If language = "AR" Then
                voucherForm.barcode_number = DataGridView2.CurrentRow.Cells("الباركود").Value
            Else
                voucherForm.barcode_number = DataGridView2.CurrentRow.Cells("barcode").Value
            End If

            voucherForm.getProductDetails()

            If form_auto_close_checkbox.Checked Then
                ' Set before Activate so it is already true when the voucher form becomes active.
                voucherForm.focusGridOnNextActivate = True
                voucherForm.Activate()
                voucherForm.BringToFront()
                voucherForm.grid_focus()
                Me.Close()
            Else
                filter_txt.Focus()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard counterpart of the double-click handler: Backspace sends the user back to the
    ''' filter box to keep typing, and Enter picks the current row.
    ''' </summary>
    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        Try
            If (e.KeyCode = Keys.Back) Then
                filter_txt.Focus()
            End If
            If e.KeyCode = Keys.Enter Then

                If language = "AR" Then
                    voucherForm.barcode_number = DataGridView2.CurrentRow.Cells("الباركود").Value
                Else
                    voucherForm.barcode_number = DataGridView2.CurrentRow.Cells("barcode").Value
                End If
                ' Suppressing the key stops the grid's own Enter handling, which would move the
                ' selection down one row.
                e.SuppressKeyPress = True
                voucherForm.getProductDetails()
                If form_auto_close_checkbox.Checked Then
                    voucherForm.focusGridOnNextActivate = True
                    voucherForm.Activate()
                    voucherForm.BringToFront()
                    voucherForm.grid_focus()
                    Me.Close()
                Else
                    filter_txt.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub filter_txt_TextChanged(sender As Object, e As EventArgs) Handles filter_txt.TextChanged

    End Sub

    ''' <summary>
    ''' Down arrow moves from the filter box into the results so a row can be picked by keyboard;
    ''' KeyUp skips its search for this key.
    ''' </summary>
    Private Sub filter_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles filter_txt.KeyDown
        If (e.KeyCode = Keys.Down) Then
            DataGridView2.Focus()
        End If
    End Sub

    Private Sub filter_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles filter_txt.KeyUp
        ' Arrow keys must not re-query the database; that would reset the grid selection.
        If e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up Then
            Return
        End If
        ' Every other key release, including Enter, Shift and Backspace, re-runs the full query.
        PerformSearch()
    End Sub

    Private Sub inclusiveTaxPrice_checkbox_CheckedChanged(sender As Object, e As EventArgs) Handles inclusiveTaxPrice_checkbox.CheckedChanged
        ' Only re-query DB to change price columns (includes/excludes VAT)
        PerformSearch()
    End Sub

    ''' <summary>
    ''' Checking this box clears the below-minimum box; unchecking it leaves the other box unchanged
    ''' and searches again without the stock filter.
    ''' </summary>
    Private Sub OnlyStockItems_checkbox_CheckedChanged(sender As Object, e As EventArgs) Handles OnlyStockItems_checkbox.CheckedChanged
        If isSyncingStockCheckboxes Then Return

        If OnlyStockItems_checkbox.Checked Then
            isSyncingStockCheckboxes = True
            OnlyBelowStockItems_checkBox.Checked = False
            isSyncingStockCheckboxes = False
        End If

        PerformSearch()
    End Sub

    Private Sub OnlyBelowStockItems_checkBox_CheckedChanged(sender As Object, e As EventArgs) Handles OnlyBelowStockItems_checkBox.CheckedChanged
        If isSyncingStockCheckboxes Then Return

        If OnlyBelowStockItems_checkBox.Checked Then
            isSyncingStockCheckboxes = True
            OnlyStockItems_checkbox.Checked = False
            isSyncingStockCheckboxes = False
        End If

        PerformSearch()
    End Sub

    ''' <summary>
    ''' All three match-mode buttons share this handler. A switch fires CheckedChanged on both the
    ''' old and the new button, and only the newly checked one searches, so each switch runs one
    ''' query.
    ''' </summary>
    Private Sub searchRad_CheckedChanged(sender As Object, e As EventArgs) Handles startSearchRad.CheckedChanged, contentSearchRad.CheckedChanged, endSearchRad.CheckedChanged
        Dim senderRadioButton = TryCast(sender, RadioButton)
        If senderRadioButton IsNot Nothing AndAlso senderRadioButton.Checked Then
            PerformSearch()
        End If
    End Sub

    ''' <summary>
    ''' Builds the filter pattern, tax-aware price columns and the stock and category conditions,
    ''' then runs one of two query shapes depending on whether last sales prices apply. It then
    ''' rewrites the Stock column and lays out the grid. Any failure shows a message box and leaves
    ''' the previous grid contents in place.
    ''' </summary>
    Public Sub PerformSearch()
        Try
            Dim sql As String = ""
            ' Doubling single quotes keeps the typed text inside the N'...' literal; e.g. O'Neil
            ' becomes O''Neil.
            Dim InputTxt As String = filter_txt.Text.Trim().Replace("'", "''")
            Dim ComparisonString As String = ""

            ' For input abc: content gives LIKE N'%abc%', start gives LIKE N'abc%', end gives LIKE
            ' N'%abc'. With no button checked, content matching is used.
            If contentSearchRad.Checked = True Then
                ComparisonString = "LIKE N'%" & InputTxt & "%'"
            ElseIf startSearchRad.Checked = True Then
                ComparisonString = "LIKE N'" & InputTxt & "%'"
            ElseIf endSearchRad.Checked = True Then
                ComparisonString = "LIKE N'%" & InputTxt & "'"
            Else
                ComparisonString = "LIKE N'%" & InputTxt & "%'"
            End If

            ' Last Sales Price: only for a Sales Invoice with a selected non-cash client
            Dim LastSalesPrice As Boolean = False

            If Product_Last_SalesPrice_For_Customer_status = "Yes" And
                   Parent_Voucher = "Sales Invoice" And client_combobox <> "Cash A/c" And clientIdTxt <> "" Then
                LastSalesPrice = True
            End If
            ' These aliases become the DataTable column names, so the Arabic ones must match the
            ' names later looked up for the barcode and stock columns.
            Dim productNameField As String
            Dim productNameAlias As String
            Dim partNoAlias As String
            Dim UMAlias As String
            Dim PurchasePriceAlias As String
            Dim SalePriceAlias As String
            Dim WholesalePriceAlias As String
            Dim StockAlias As String
            Dim MinStockAlias As String
            If language = "AR" Then
                productNameField = "a.product_name_AR"
                productNameAlias = "[وصف]"
                partNoAlias = "[رقم القطعة]"
                UMAlias = "[وحدة]"
                PurchasePriceAlias = "[سعر الشراء]"
                SalePriceAlias = "[سعر البيع]"
                WholesalePriceAlias = "[سعر بالجملة]"
                StockAlias = "[المخزون]"
                MinStockAlias = "[الحد الأدنى]"
            Else
                productNameField = "a.product_name_EN"
                productNameAlias = "[Product Name]"
                partNoAlias = "[Part no]"
                UMAlias = "[UM]"
                PurchasePriceAlias = "[Purchase Price]"
                SalePriceAlias = "[Sale Price]"
                WholesalePriceAlias = "[Wholesale Price]"
                StockAlias = "[Stock]"
                MinStockAlias = "[Min Stock]"
            End If

            ' Define Stock and MinStock columns to use directly from stock table
            Dim stockMinStockColumns As String =
                 ", FORMAT(ISNULL(stk.CurrentStock, 0), 'N2') AS " & StockAlias &
                 ", FORMAT(ISNULL(a.min_stock, 0), 'N2') AS " & MinStockAlias &
                 ", a.ProductId, ISNULL(a.conversion, 1) AS conversion "

            ' Check if inclusive tax is enabled
            Dim includeTax As Boolean = inclusiveTaxPrice_checkbox.Checked

            ' Join stock table on item, company and branch
            Dim stockJoin As String = " LEFT OUTER JOIN [STOCK] stk ON a.itemId = stk.itemId AND stk.company = a.company AND stk.branch = a.branch "

            ' Optional stock filters
            Dim stockFilters As New List(Of String)

            ' The EXISTS branch also admits products whose joined stock row is missing or zero but
            ' that have positive stock under another row with the same ProductId within the
            ' company/branch filter.
            If OnlyStockItems_checkbox.Checked = True Then
                ' Items with positive stock in the joined row or in any stock row of the company/branch
                stockFilters.Add("(ISNULL(stk.CurrentStock, 0) > 0 OR EXISTS (SELECT 1 FROM [STOCK] s_chk WHERE s_chk.ProductId = a.ProductId AND " & GetCompanyBranchFilter("s_chk") & " AND ISNULL(s_chk.CurrentStock, 0) > 0))")
            End If

            ' A product with no joined stock row counts as 0, so it passes whenever min_stock is 0
            ' or more; e.g. no stock row and a NULL min_stock gives 0 <= 0.
            If OnlyBelowStockItems_checkBox.Checked = True Then
                ' Only items with stock below or equal to minimum stock
                stockFilters.Add("ISNULL(stk.CurrentStock, 0) <= ISNULL(a.min_stock, 0)")
            End If

            Dim stockFilterSql As String = ""
            If stockFilters.Count > 0 Then
                ' Add AND prefix when appending to existing WHERE clause
                stockFilterSql = " AND " & String.Join(" AND ", stockFilters)
            End If

            ' Apply category and sub-category filters
            Dim categoryFilterSql As String = ""
            ' The numeric check skips values that are not yet ids while the combo is binding; id 0
            ' is the "All" row from LoadCategories and adds no filter.
            If categcombo.SelectedValue IsNot Nothing AndAlso IsNumeric(categcombo.SelectedValue) Then
                Dim selectedCategoryId As Integer = Convert.ToInt32(categcombo.SelectedValue)
                If selectedCategoryId > 0 Then
                    ' The id is an Integer converted from the combo value, so only digits enter
                    ' the SQL text.
                    categoryFilterSql = " AND a.category = " & selectedCategoryId & " "
                End If
            End If

            Dim subCategoryFilterSql As String = ""
            ' Same rules as the category filter: a non-numeric value or the "All" row with id 0
            ' adds no condition.
            If subCategorycomboBox.SelectedValue IsNot Nothing AndAlso IsNumeric(subCategorycomboBox.SelectedValue) Then
                Dim selectedSubCategoryId As Integer = Convert.ToInt32(subCategorycomboBox.SelectedValue)
                If selectedSubCategoryId > 0 Then
                    ' Filter by sub_category in Product_master for SQL Server, or in product_master for PostgreSQL
                    If default_Db_server = selected_Db_server Then
                        ' SQL Server: join to Product_master to filter by sub_category
                        subCategoryFilterSql = " AND EXISTS (SELECT 1 FROM [Product_master] pm_sub WHERE pm_sub.ProductId = a.ProductId AND pm_sub.sub_category = " & selectedSubCategoryId & ") "
                    Else
                        ' PostgreSQL: join to public.product_master to filter by sub_category_id
                        subCategoryFilterSql = " AND EXISTS (SELECT 1 FROM public.product_master pm_sub WHERE pm_sub.id = a.ProductId AND pm_sub.sub_category_id = " & selectedSubCategoryId & ") "
                    End If
                End If
            End If

            ' Build price columns based on whether tax is included
            If LastSalesPrice = True Then
                ' Same tax arithmetic as the other branch, but the sale price is the client's last
                ' price: e.g. a last price of 200 at VAT 15 shows 230.00. With no earlier sale,
                ' sale_price is used, then 0.
                Dim costColumn As String
                Dim lastPriceColumn As String
                Dim wholesaleColumn As String

                If includeTax Then
                    costColumn = "FORMAT(ISNULL(a.cost, 0) + (ISNULL(a.cost, 0) * ISNULL(a.VAT_CGST_Rate, 0) / 100), 'N2')"
                    lastPriceColumn = "FORMAT(COALESCE(lp.[price], a.sale_price, 0) + (COALESCE(lp.[price], a.sale_price, 0) * ISNULL(a.VAT_CGST_Rate, 0) / 100), 'N2')"
                    wholesaleColumn = "FORMAT(ISNULL(a.wholesale_price, 0) + (ISNULL(a.wholesale_price, 0) * ISNULL(a.VAT_CGST_Rate, 0) / 100), 'N2')"
                Else
                    costColumn = "FORMAT(ISNULL(a.cost, 0), 'N2')"
                    lastPriceColumn = "FORMAT(COALESCE(lp.[price], a.sale_price, 0), 'N2')"
                    wholesaleColumn = "FORMAT(ISNULL(a.wholesale_price, 0), 'N2')"
                End If

                ' For each product, OUTER APPLY takes the price from this client's newest sales
                ' invoice line for that itemId, ordered by invoice date and then Id to break
                ' same-day ties. Products with no such line get a NULL lp.price. Barcode is
                ' aliased only in Arabic, matching the name the row handlers look up.
                sql = "SELECT TOP 100 a.Barcode" & If(language = "AR", " AS [الباركود]", "") & ", " & productNameField & " AS " & productNameAlias & ", a.batch_no AS " & partNoAlias & ", a.unit AS " & UMAlias & ", " & costColumn & " AS " & PurchasePriceAlias & ", " & lastPriceColumn & " AS " & SalePriceAlias & ", " & wholesaleColumn & " AS " & WholesalePriceAlias & " " & stockMinStockColumns & "FROM [Product_master_quick_search] a " &
                        "OUTER APPLY (" &
                        "SELECT TOP 1 b.[price] FROM [Sales_transaction] b " &
                        "INNER JOIN [sales_invoice] c ON b.[voucher_no] = c.[voucher_no] " &
                        "WHERE b.[itemId] = a.[itemId] AND c.[client] = '" & clientIdTxt.Replace("'", "''") & "' " &
                        "ORDER BY c.[date] DESC, c.[Id] DESC" &
                        ") lp " &
                        stockJoin &
                        " WHERE " & GetCompanyBranchFilter("a") & " and (" & productNameField & " " & ComparisonString & " OR a.batch_no " & ComparisonString & ") " & stockFilterSql & categoryFilterSql & subCategoryFilterSql
                obj.gettable(sql)
            End If

            If LastSalesPrice = False Then
                Dim costColumn As String
                Dim salePriceColumn As String
                Dim wholesaleColumn As String

                If includeTax Then
                    ' Include VAT in calculated prices
                    costColumn = "FORMAT(ISNULL(a.cost, 0) + (ISNULL(a.cost, 0) * ISNULL(a.VAT_CGST_Rate, 0) / 100), 'N2')"
                    ' Example: sale_price 100 with VAT_CGST_Rate 15 gives 100 + 100*15/100 =
                    ' 115.00; a NULL rate counts as 0 and leaves 100.00.
                    salePriceColumn = "FORMAT(ISNULL(a.sale_price, 0) + (ISNULL(a.sale_price, 0) * ISNULL(a.VAT_CGST_Rate, 0) / 100), 'N2')"
                    wholesaleColumn = "FORMAT(ISNULL(a.wholesale_price, 0) + (ISNULL(a.wholesale_price, 0) * ISNULL(a.VAT_CGST_Rate, 0) / 100), 'N2')"
                Else
                    ' Exclude VAT
                    costColumn = "FORMAT(ISNULL(a.cost, 0), 'N2')"
                    salePriceColumn = "FORMAT(ISNULL(a.sale_price, 0), 'N2')"
                    wholesaleColumn = "FORMAT(ISNULL(a.wholesale_price, 0), 'N2')"
                End If

                ' These two queries spell out the same aliases and column order as the variables
                ' above, which the grid layout below depends on.
                If language = "AR" Then
                    ' NOTE: a.Barcode, a.product_name_AR, etc. are on the "a" alias 
                    sql = "SELECT TOP 100 a.Barcode AS [الباركود], a.product_name_AR AS [وصف], a.batch_no AS [رقم القطعة], a.unit AS [وحدة], " & costColumn & " AS [سعر الشراء], " & salePriceColumn & " AS [سعر البيع], " & wholesaleColumn & " AS [سعر بالجملة] " & stockMinStockColumns & "FROM Product_master_quick_search a " & stockJoin & " WHERE " & GetCompanyBranchFilter("a") & " and (a.product_name_ar " & ComparisonString & " OR a.batch_no " & ComparisonString & ") " & stockFilterSql & categoryFilterSql & subCategoryFilterSql
                Else
                    sql = "SELECT TOP 100 a.Barcode, a.product_name_EN AS [Product Name], a.batch_no AS [Part no], a.unit AS [UM], " & costColumn & " AS [Purchase Price], " & salePriceColumn & " AS [Sale Price], " & wholesaleColumn & " AS [Wholesale Price] " & stockMinStockColumns & "FROM Product_master_quick_search a " & stockJoin & " WHERE " & GetCompanyBranchFilter("a") & " and (a.product_name_en " & ComparisonString & " OR a.batch_no " & ComparisonString & ") " & stockFilterSql & categoryFilterSql & subCategoryFilterSql

                End If

                obj.gettable(sql)

            End If

            ' The Stock text from the main query, taken from the single joined row, is replaced
            ' below with a per-product total over all stock rows in the company/branch.
            If obj.dt.Rows.Count > 0 Then
                Dim stockColumnName As String = If(language = "AR", "المخزون", "Stock")

                If obj.dt.Columns.Contains(stockColumnName) Then
                    ' Made writable because each row's formatted value is overwritten below.
                    obj.dt.Columns(stockColumnName).ReadOnly = False

                    ' Collect product IDs for bulk stock lookup (avoid N+1 queries)
                    Dim productIdList As New List(Of String)
                    ' Only non-empty numeric ids are kept, because they are joined unquoted into
                    ' the IN list; duplicates are dropped.
                    For Each row As DataRow In obj.dt.Rows
                        If row("ProductId") IsNot DBNull.Value Then
                            Dim pid As String = row("ProductId").ToString().Trim()
                            If pid <> "" AndAlso IsNumeric(pid) AndAlso Not productIdList.Contains(pid) Then
                                productIdList.Add(pid)
                            End If
                        End If
                    Next

                    ' Bulk query: get stock in pcs for all products in one call
                    Dim stockMap As New Dictionary(Of String, Decimal)
                    If productIdList.Count > 0 Then
                        Dim stockCheck As New Class1
                        Dim bulkStockSql As String
                        If default_Db_server = selected_Db_server Then
                            ' Each stock row is converted to pieces by multiplying CurrentStock by
                            ' its conversion before summing, then rounded to a whole number; e.g.
                            ' rows of 2 at conversion 12 and 5 at 1 give 29.
                            bulkStockSql = "SELECT ProductId, CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) AS CurrentStock " &
                                          "FROM [STOCK] WHERE ProductId IN (" & String.Join(",", productIdList) & ") AND " & GetCompanyBranchFilter() & " GROUP BY ProductId"
                        Else
                            bulkStockSql = "SELECT ProductId, CAST(ROUND(COALESCE(SUM(CurrentStock * COALESCE(conversion,1)),0),0) AS INTEGER) AS CurrentStock " &
                                          "FROM stock WHERE ProductId IN (" & String.Join(",", productIdList) & ") AND " & GetCompanyBranchFilter() & " GROUP BY ProductId"
                        End If
                        stockCheck.gettable(bulkStockSql)
                        If stockCheck.dt IsNot Nothing AndAlso stockCheck.dt.Rows.Count > 0 Then
                            For Each sRow As DataRow In stockCheck.dt.Rows
                                ' Keys are trimmed text so they match the trimmed ProductId text
                                ' read in the assignment loop.
                                Dim pid As String = sRow(0).ToString().Trim()
                                Dim qty As Decimal = CDec(Val(sRow(1).ToString()))
                                stockMap(pid) = qty
                            Next
                        End If
                    End If

                    ' Assign stock quantity to each row using conversion
                    For Each row As DataRow In obj.dt.Rows
                        Dim pid As String = If(row("ProductId") IsNot DBNull.Value, row("ProductId").ToString().Trim(), "")
                        ' Products missing from the bulk result, or with a non-numeric id, show 0.
                        Dim qtyInPcs As Decimal = If(stockMap.ContainsKey(pid), stockMap(pid), 0D)
                        Dim conv As Decimal = 1D
                        If obj.dt.Columns.Contains("conversion") AndAlso row("conversion") IsNot DBNull.Value Then
                            conv = CDec(Val(row("conversion").ToString()))
                        End If
                        ' A zero, negative or unparsable conversion falls back to 1, so the
                        ' division below never divides by zero.
                        If conv <= 0 Then conv = 1D
                        If conv = 1D Then
                            row(stockColumnName) = qtyInPcs.ToString()
                        Else
                            ' Cases/pieces display: 30 pieces at conversion 12 truncates 30/12 to
                            ' 2 cases, and 30 Mod 12 leaves 6, giving "2/6". For -30 the result is
                            ' "-2/6", with the sign applying to the whole amount.
                            Dim negSign As String = If(qtyInPcs < 0, "-", "")
                            Dim absQty As Decimal = Math.Abs(qtyInPcs)
                            Dim qtyInCaseInt As Integer = Convert.ToInt32(Math.Truncate(absQty / conv))
                            Dim qtyInPcsRemainder As Integer = Convert.ToInt32(absQty Mod conv)
                            row(stockColumnName) = negSign & qtyInCaseInt & "/" & qtyInPcsRemainder
                        End If
                    Next
                End If

                ' Rebinding rebuilds the grid columns, so hiding, widths and alignment are applied
                ' again after every search.
                DataGridView2.DataSource = obj.dt

                Dim hiddenColumns As String() = {"ProductId", "conversion"}
                For Each colName As String In hiddenColumns
                    If DataGridView2.Columns.Contains(colName) Then
                        DataGridView2.Columns(colName).Visible = False
                    End If
                Next

                ' The entries follow the query's column order: barcode, name, part no, unit, three
                ' prices, stock and min stock. ProductId and conversion fall past the end and are
                ' hidden instead.
                Dim columnWidths As Single() = {13, 34, 10, 6, 9, 9, 9, 8, 8} ' Including Stock and Min Stock
                Dim minWidths As Integer() = {110, 200, 70, 45, 75, 75, 75, 65, 65}

                DataGridView2.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

                ' Math.Min stops the loop at whichever is shorter, the grid's columns or the width
                ' arrays.
                For colIndex As Integer = 0 To Math.Min(DataGridView2.Columns.Count, columnWidths.Length) - 1
                    DataGridView2.Columns(colIndex).MinimumWidth = minWidths(colIndex)
                    DataGridView2.Columns(colIndex).FillWeight = columnWidths(colIndex)
                    ' Columns from index 4 onward hold prices and stock values, so they are
                    ' right-aligned like numbers.
                    If colIndex >= 4 Then
                        DataGridView2.Columns(colIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        DataGridView2.Columns(colIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next

            Else
                ' With no matches, the grid is cleared instead of keeping the previous results.
                DataGridView2.DataSource = Nothing
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close, whether from Exit, a window close or the auto-close after a pick, so
    ''' focus always returns to the voucher grid.
    ''' </summary>
    Private Sub search_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        voucherForm.focusGridOnNextActivate = True
        voucherForm.Activate()
        voucherForm.BringToFront()
        voucherForm.grid_focus()

    End Sub

    ''' <summary>
    ''' Runs only for changes after binding; LoadCategories detaches this handler while it sets the
    ''' list.
    ''' </summary>
    Private Sub categcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles categcombo.SelectedIndexChanged
        PerformSearch()
    End Sub

    Private Sub subCategorycomboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles subCategorycomboBox.SelectedIndexChanged
        PerformSearch()
    End Sub

    ''' <summary>
    ''' Builds a local table with an "All" row of id 0 first, then adds the categories of the
    ''' current company/branch plus those with no company. Any error is swallowed, leaving the combo
    ''' unbound.
    ''' </summary>
    Private Sub LoadCategories()
        Try
            Dim dtCategory As New DataTable()
            dtCategory.Columns.Add("id", GetType(Integer))
            dtCategory.Columns.Add("name", GetType(String))

            ' Add "All" option with id = 0
            Dim allRow As DataRow = dtCategory.NewRow()
            allRow("id") = 0
            allRow("name") = If(language = "AR", "الكل", "All")
            dtCategory.Rows.Add(allRow)

            Dim itemCategorySql As String = ""
            If default_Db_server = selected_Db_server Then
                Dim txtCateg As String = If(language = "AR", "category_nameAR", "category_nameEN")
                itemCategorySql = "SELECT id, " & txtCateg & " AS name FROM [Category_master] WHERE (" & GetCompanyBranchFilter() & ") OR company IS NULL OR company = '' ORDER BY " & txtCateg
            Else
                Dim txtCateg As String = If(language = "AR", "category_name_ar", "category_name_en")
                itemCategorySql = "SELECT id, " & txtCateg & " AS name FROM public.category_master WHERE (" & GetCompanyBranchFilter() & ") OR company_name_id IS NULL ORDER BY " & txtCateg
            End If

            ' Typed as Object, so gettable and dt resolve at run time on whichever connection
            ' class matches the selected server.
            Dim c = If(default_Db_server = selected_Db_server, CType(New Class1, Object), CType(New Class_postgresqlConnection, Object))
            c.gettable(itemCategorySql)

            If c.dt IsNot Nothing AndAlso c.dt.Rows.Count > 0 Then
                For Each row As DataRow In c.dt.Rows
                    Dim newRow As DataRow = dtCategory.NewRow()
                    ' Copied into the local table so the "All" row and the database rows share one
                    ' Integer id column, which PerformSearch's numeric check relies on.
                    newRow("id") = Convert.ToInt32(row("id"))
                    newRow("name") = row("name").ToString()
                    dtCategory.Rows.Add(newRow)
                Next
            End If

            ' Detached while binding, because setting DataSource and SelectedIndex raises
            ' SelectedIndexChanged, which would search before Load has set the tax option.
            RemoveHandler categcombo.SelectedIndexChanged, AddressOf categcombo_SelectedIndexChanged

            categcombo.DataSource = dtCategory
            categcombo.DisplayMember = "name"
            categcombo.ValueMember = "id"
            categcombo.SelectedIndex = 0

            AddHandler categcombo.SelectedIndexChanged, AddressOf categcombo_SelectedIndexChanged

        Catch ex As Exception
            ' Silently fail if categories load error
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as LoadCategories for sub-categories; the list is not narrowed by the chosen
    ''' category.
    ''' </summary>
    Private Sub LoadSubCategories()
        Try
            Dim dtSubCategory As New DataTable()
            dtSubCategory.Columns.Add("id", GetType(Integer))
            dtSubCategory.Columns.Add("name", GetType(String))

            ' Add "All" option with id = 0
            Dim allRow As DataRow = dtSubCategory.NewRow()
            allRow("id") = 0
            allRow("name") = If(language = "AR", "الكل", "All")
            dtSubCategory.Rows.Add(allRow)

            Dim itemSubCategorySql As String = ""
            If default_Db_server = selected_Db_server Then
                Dim txtSubCateg As String = If(language = "AR", "Sub_category_nameAR", "Sub_category_nameEN")
                itemSubCategorySql = "SELECT id, " & txtSubCateg & " AS name FROM [Sub_Category_master] WHERE (" & GetCompanyBranchFilter() & ") OR company IS NULL OR company = '' ORDER BY " & txtSubCateg
            Else
                Dim txtSubCateg As String = If(language = "AR", "sub_category_name_ar", "sub_category_name_en")
                itemSubCategorySql = "SELECT id, " & txtSubCateg & " AS name FROM public.sub_category_master WHERE (" & GetCompanyBranchFilter() & ") OR company_name_id IS NULL ORDER BY " & txtSubCateg
            End If

            Dim c = If(default_Db_server = selected_Db_server, CType(New Class1, Object), CType(New Class_postgresqlConnection, Object))
            c.gettable(itemSubCategorySql)

            If c.dt IsNot Nothing AndAlso c.dt.Rows.Count > 0 Then
                For Each row As DataRow In c.dt.Rows
                    Dim newRow As DataRow = dtSubCategory.NewRow()
                    newRow("id") = Convert.ToInt32(row("id"))
                    newRow("name") = row("name").ToString()
                    dtSubCategory.Rows.Add(newRow)
                Next
            End If

            ' Prevent event firing during re-bind
            RemoveHandler subCategorycomboBox.SelectedIndexChanged, AddressOf subCategorycomboBox_SelectedIndexChanged

            subCategorycomboBox.DataSource = dtSubCategory
            subCategorycomboBox.DisplayMember = "name"
            subCategorycomboBox.ValueMember = "id"
            subCategorycomboBox.SelectedIndex = 0 ' Set to "All"

            ' Re-enable event handler
            AddHandler subCategorycomboBox.SelectedIndexChanged, AddressOf subCategorycomboBox_SelectedIndexChanged

        Catch ex As Exception
            ' Silently fail if sub-categories load error
        End Try
    End Sub

End Class
