' Builds a stock report from the STOCK source, fills stockGrid with one row per barcode or per
' product, and totals the item count and stock value. On load the form copies session values from
' Class_sharedData, reads the settings and warehouse rows, and fills the category and sub-category
' combos. After that, isLoaded lets combo and checkbox changes rerun data_find. A barcode in
' BarcodeTxt switches data_find to a per-row query; without one, rows are grouped by ProductId
' with quantities scaled by conversion. Typing in ProductNameTxt runs getproductsearch, which
' shows product_grid as a pick list whose Enter or double-click copies the barcode and name back
' into the text boxes.
Imports Newtonsoft.Json.Linq
Imports Guna.UI

Public Class Stock_status

    ''' <summary>
    ''' Runs every query in the form, and each result is read from obj.dt straight after the
    ''' gettable call that produced it.
    ''' </summary>
    Private obj As New Class1
    ''' <summary>
    ''' column_visibility is called once in Load; data_find reads the shared
    ''' StockDependOnOpeningStockAndPurchases_status setting through the class.
    ''' </summary>
    Private columnVisibility As New Class_column_visibility


    ''' <summary>
    ''' Both are filled in Load, from the settings row and from the user's warehouse row.
    ''' </summary>
    Dim stock_display_status As String
    Dim warehouse_name As String
    ''' <summary>
    ''' Copied from Class_sharedData in Load. A language of "AR" picks the Arabic columns, labels
    ''' and sort order throughout, and any other value uses English. CompanyId also scopes the
    ''' sub-category subqueries on a non-default server.
    ''' </summary>
    Dim UserId As String
    Dim UserName As String
    Dim CompanyId As String
    Dim BranchId As String
    Dim language As String


    ''' <summary>
    ''' Guards the SelectedIndexChanged and CheckedChanged handlers. Setting DataSource and
    ''' SelectedIndex during Load raises those events, and without this flag each one would run
    ''' data_find before the form is set up.
    ''' </summary>
    Private isLoaded As Boolean = False

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch WHERE fragment from Class_db_selection; tableAlias qualifies its
    ''' columns inside subqueries, e.g. "pm". Every query in this form appends it except the
    ''' warehouse lookup in Load.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        data_find()
    End Sub

    ''' <summary>
    ''' Clears the grid and picks one of two base queries, depending on whether a barcode is
    ''' entered. It then appends the collected filters after the company filter, adds GROUP BY and
    ''' HAVING only in product mode, sorts by name, runs the query and fills the grid and totals.
    ''' </summary>
    Private Sub data_find()

        ' Totals are reset before the query so that an empty result leaves them at zero.
        stockGrid.Rows.Clear()
        TotalItems_txt.Text = "0"
        TotalStockValue_txt.Text = "0.00"
        Dim qt_itm As String = ""
        ' Barcode mode reads STOCK rows as stored, one per unit, with quantities rounded to
        ' integers. There is no grouping, so the HAVING and MAX clauses below are skipped in this
        ' mode.
        If BarcodeTxt.Text <> "" Then
            qt_itm = "
             SELECT 
                [ProductId],
                [code],
                [product_name_EN],
                [product_name_AR],
                category_en,
                category_ar,
                barcode,
                unit,
                conversion,

                CAST(ROUND(ISNULL(OpeningQty,0),0) AS INT) AS OpeningQty,
                CAST(ROUND(ISNULL(PurchaseQty,0),0) AS INT) AS PurchaseQty,
                CAST(ROUND(ISNULL(PurchaseReturnQty,0),0) AS INT) AS PurchaseReturnQty,
                CAST(ROUND(ISNULL(SalesQty,0),0) AS INT) AS SalesQty,
                CAST(ROUND(ISNULL(SalesReturnQty,0),0) AS INT) AS SalesReturnQty,
                CAST(ROUND(ISNULL(DamageQty,0),0) AS INT) AS DamageQty,
                CAST(ROUND(ISNULL(StockMaintenanceQty,0),0) AS INT) AS StockMaintenanceQty,
                CAST(ROUND(ISNULL(CurrentStock,0),0) AS INT) AS CurrentStock,

                CAST(ROUND(ISNULL(min_stock,0),0) AS INT) AS min_stock,
                CAST(ROUND(ISNULL(max_stock,0),0) AS INT) AS max_stock,

                ISNULL(AvgCost,0) AS AvgCost,
                ISNULL(StockValue_AvgCost,0) AS StockValue_AvgCost

            FROM [STOCK] where " & GetCompanyBranchFilter() & "
"
        Else
            ' Product mode collapses all unit rows of a ProductId into one row. Each quantity is
            ' multiplied by its row's conversion before summing, so 2 boxes at conversion 12 plus
            ' 5 pieces at conversion 1 gives 29 base units. Barcode and unit come only from the
            ' 'Base Unit' row. AvgCost sums AvgCost divided by conversion, and StockValue_AvgCost
            ' sums every row's value.
            qt_itm = "
                   SELECT 
            ProductId,
            MAX(code) AS code,
	        MAX(CASE WHEN mode = 'Base Unit' THEN barcode END) AS barcode,
	        MAX(product_name_EN) AS product_name_EN,
            MAX(product_name_AR) AS product_name_AR,
            MAX(category_en) AS category_en,
            MAX(category_ar) AS category_ar,
	        MAX(CASE WHEN mode = 'Base Unit' THEN unit END) AS unit,
            CAST(ROUND(SUM(ISNULL(OpeningQty,0) * ISNULL(conversion,1)),0) AS INT) AS OpeningQty,
            CAST(ROUND(SUM(ISNULL(PurchaseQty,0) * ISNULL(conversion,1)),0) AS INT) AS PurchaseQty,
            CAST(ROUND(SUM(ISNULL(PurchaseReturnQty,0) * ISNULL(conversion,1)),0) AS INT) AS PurchaseReturnQty,
            CAST(ROUND(SUM(ISNULL(SalesQty,0) * ISNULL(conversion,1)),0) AS INT) AS SalesQty,
            CAST(ROUND(SUM(ISNULL(SalesReturnQty,0) * ISNULL(conversion,1)),0) AS INT) AS SalesReturnQty,
            CAST(ROUND(SUM(ISNULL(DamageQty,0) * ISNULL(conversion,1)),0) AS INT) AS DamageQty,
            CAST(ROUND(SUM(ISNULL(StockMaintenanceQty,0) * ISNULL(conversion,1)),0) AS INT) AS StockMaintenanceQty,
            CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) AS CurrentStock,
            MAX(ISNULL(min_stock,0)) AS min_stock,
            MAX(ISNULL(max_stock,0)) AS max_stock,
	        sum([AvgCost]/ [conversion])AS AvgCost,
	        sum( [StockValue_AvgCost]) AS StockValue_AvgCost
	        FROM [STOCK] where " & GetCompanyBranchFilter() & "
                "
        End If
        ' The setting is on for "Yes" or "True". When on, only products with an opening or
        ' purchase quantity above zero are shown; this is enforced in SQL and again in the row
        ' loop below.
        Dim useOpeningQtyFilter As Boolean = (Class_column_visibility.StockDependOnOpeningStockAndPurchases_status = "Yes" OrElse Class_column_visibility.StockDependOnOpeningStockAndPurchases_status = "True")
        ' Each entry is a complete condition with no leading AND, because the entries are joined
        ' with " AND " and appended after the company filter.
        Dim filterParts As New List(Of String)
        If BarcodeTxt.Text <> "" Then
            ' Single quotes are doubled so the text stays inside the SQL literal. This is an exact
            ' match, not a LIKE.
            filterParts.Add("barcode = '" & Replace(BarcodeTxt.Text, "'", "''") & "'")
            If useOpeningQtyFilter Then
                filterParts.Add("(ISNULL(OpeningQty,0) > 0 OR ISNULL(PurchaseQty,0) > 0)")
            End If

            ' In barcode mode the min/max checks go into WHERE against the row's own values, while
            ' product mode applies them later in HAVING. A min_stock or max_stock of 0 never
            ' matches, and Below takes priority over Above if both are checked.
            If BelowMinQty_checkbox.Checked Then
                filterParts.Add("ISNULL(min_stock,0) > 0 AND ISNULL(CurrentStock,0) <= ISNULL(min_stock,0)")
            ElseIf AboveMaxQty_checkbox.Checked Then
                filterParts.Add("ISNULL(max_stock,0) > 0 AND ISNULL(CurrentStock,0) >= ISNULL(max_stock,0)")
            End If
        End If
        ' The category is matched as a substring with LIKE, using the N prefix for Unicode text,
        ' against the column for the current language.
        If category_comp.Text <> "" Then
            If language = "AR" Then
                filterParts.Add("category_ar  like N'%" & category_comp.Text.Trim.Replace("'", "''") & "%'")
            Else
                filterParts.Add("category_en  like N'%" & category_comp.Text.Trim.Replace("'", "''") & "%'")
            End If
        End If

        ' Narrows results through a ProductId subquery into the product master, whose table and
        ' column names differ by server.
        If SubCategory_combo.Text.Trim() <> "" Then

            Dim subCatSearch As String = SubCategory_combo.Text.Trim().Replace("'", "''")


            ' On the default server the bracketed names are used, along with the company/branch
            ' filter under alias pm. Otherwise the query uses the public schema and ILIKE, which
            ' is PostgreSQL syntax, and is scoped only by company_name_id.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then

                ' A numeric SelectedValue above zero means a list item was picked, so the match is
                ' by id. Typed text with no selection falls back to a name LIKE search; Val
                ' returns 0 for non-numeric text, which also sends it down the name path.
                If SubCategory_combo.SelectedValue IsNot Nothing AndAlso IsNumeric(SubCategory_combo.SelectedValue) AndAlso Val(SubCategory_combo.SelectedValue) > 0 Then
                    Dim subCatId As String = Val(SubCategory_combo.SelectedValue).ToString()
                    filterParts.Add("ProductId IN (SELECT pm.ProductId FROM [Product_master] pm WHERE pm.sub_category = " & subCatId & " AND " & GetCompanyBranchFilter("pm") & ")")
                Else
                    Dim subCatColumn As String = If(language = "AR", "sc.Sub_category_nameAR", "sc.Sub_category_nameEN")
                    filterParts.Add("ProductId IN (SELECT pm.ProductId FROM [Product_master] pm " &
                                    "INNER JOIN [Sub_Category_master] sc ON pm.sub_category = sc.id " &
                                    "WHERE " & subCatColumn & " LIKE N'%" & subCatSearch & "%' AND " & GetCompanyBranchFilter("pm") & ")")
                End If
            Else

                If SubCategory_combo.SelectedValue IsNot Nothing AndAlso IsNumeric(SubCategory_combo.SelectedValue) AndAlso Val(SubCategory_combo.SelectedValue) > 0 Then
                    Dim subCatId As String = Val(SubCategory_combo.SelectedValue).ToString()
                    filterParts.Add("ProductId IN (SELECT pm.id FROM public.product_master pm WHERE pm.sub_category_id = " & subCatId & " AND pm.company_name_id = '" & Replace(CompanyId, "'", "''") & "')")
                Else
                    Dim subCatColumn As String = If(language = "AR", "sc.sub_category_name_ar", "sc.sub_category_name_en")
                    filterParts.Add("ProductId IN (SELECT pm.id FROM public.product_master pm " &
                                    "INNER JOIN public.sub_category_master sc ON pm.sub_category_id = sc.id " &
                                    "WHERE " & subCatColumn & " ILIKE '%" & subCatSearch & "%' AND pm.company_name_id = '" & Replace(CompanyId, "'", "''") & "')")
                End If
            End If
        End If

        ' The product name must equal the stored name exactly, so a partial name returns no rows.
        ' Picking from getproductsearch's list fills in the exact name.
        If ProductNameTxt.Text <> "" Then
            If language = "AR" Then
                filterParts.Add("product_name_ar = N'" & ProductNameTxt.Text.Trim.Replace("'", "''") & "'")
            Else
                filterParts.Add("product_name_EN = N'" & ProductNameTxt.Text.Trim.Replace("'", "''") & "'")
            End If

        End If
        If filterParts.Count > 0 Then
            qt_itm &= " AND " & String.Join(" AND ", filterParts)
        End If

        ' Barcode mode has no GROUP BY, so this whole block applies only to product mode.
        If BarcodeTxt.Text <> "" Then
        Else
            qt_itm &= " GROUP BY ProductId"
            ' Compares the summed base-unit CurrentStock with MAX(min_stock). For example, with a
            ' minimum of 10 and stock of 0.5 box at conversion 12 plus 3 pieces, the sum is 9, so
            ' the product is kept. The opening/purchase test is ANDed on when the setting is on.
            If BelowMinQty_checkbox.Checked Then
                qt_itm &= " HAVING MAX(ISNULL(min_stock,0)) > 0 AND SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)) <= MAX(ISNULL(min_stock,0)) "
                If useOpeningQtyFilter Then
                    qt_itm &= " AND (SUM(ISNULL(OpeningQty,0) * ISNULL(conversion,1)) > 0 OR SUM(ISNULL(PurchaseQty,0) * ISNULL(conversion,1)) > 0) "
                End If
            ElseIf AboveMaxQty_checkbox.Checked Then
                qt_itm &= " HAVING MAX(ISNULL(max_stock,0)) > 0 AND SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)) >= MAX(ISNULL(max_stock,0)) "
                If useOpeningQtyFilter Then
                    qt_itm &= " AND (SUM(ISNULL(OpeningQty,0) * ISNULL(conversion,1)) > 0 OR SUM(ISNULL(PurchaseQty,0) * ISNULL(conversion,1)) > 0) "
                End If
            Else
                ' With no min/max filter, HAVING hides products with no movement. With the setting
                ' on, only opening or purchase quantities count. Otherwise any positive movement
                ' quantity keeps the product, or a nonzero maintenance quantity, which may be
                ' negative.
                If useOpeningQtyFilter Then
                    qt_itm &= " HAVING 
        SUM(ISNULL(OpeningQty,0) * ISNULL(conversion,1)) > 0 OR
        SUM(ISNULL(PurchaseQty,0) * ISNULL(conversion,1)) > 0 "
                Else
                    qt_itm &= " HAVING 
        SUM(ISNULL(OpeningQty,0) * ISNULL(conversion,1)) > 0 OR
        SUM(ISNULL(PurchaseQty,0) * ISNULL(conversion,1)) > 0 OR
        SUM(ISNULL(PurchaseReturnQty,0) * ISNULL(conversion,1)) > 0 OR
        SUM(ISNULL(SalesQty,0) * ISNULL(conversion,1)) > 0 OR
        SUM(ISNULL(SalesReturnQty,0) * ISNULL(conversion,1)) > 0 OR
        SUM(ISNULL(DamageQty,0) * ISNULL(conversion,1)) > 0 OR
        SUM(ISNULL(StockMaintenanceQty,0) * ISNULL(conversion,1)) <> 0 "
                End If
            End If
        End If

        ' Product mode must sort on MAX(name) because the plain column is not in GROUP BY; barcode
        ' mode sorts on the column directly.
        If language = "AR" Then
            If BarcodeTxt.Text <> "" Then
                qt_itm &= " ORDER BY [product_name_AR] ASC"
            Else
                qt_itm &= " ORDER BY MAX([product_name_AR]) ASC"
            End If
        Else
            If BarcodeTxt.Text <> "" Then
                qt_itm &= " ORDER BY [product_name_EN] ASC"
            Else
                qt_itm &= " ORDER BY MAX([product_name_EN]) ASC"
            End If
        End If

        ' On an empty result the message is shown but the loop simply runs zero times, so the
        ' totals end at a count of 0 and a value of 0.00.
        obj.gettable(qt_itm)
        If obj.dt.Rows.Count > 0 Then
        Else
            MessageBox.Show("This Item Not Available..!!")
        End If
        ' Accumulates only the rows actually added to the grid.
        Dim totalStockValueAll As Decimal = 0D
        For i As Integer = 0 To obj.dt.Rows.Count - 1

            Dim productIdValue As String = obj.dt.Rows(i)("ProductId").ToString()
            Dim code As String = obj.dt.Rows(i)("code").ToString()
            Dim barcodeValue As String = obj.dt.Rows(i)("barcode").ToString()
            Dim Description_EN As String = obj.dt.Rows(i)("product_name_EN").ToString()
            Dim Description_AR As String = obj.dt.Rows(i)("product_name_AR").ToString()
            ' The shown description and category follow the current language.
            Dim Description_search As String
            Dim category_en As String = obj.dt.Rows(i)("category_en").ToString()
            Dim category_ar As String = obj.dt.Rows(i)("category_ar").ToString()
            Dim category_search As String
            If language = "AR" Then
                Description_search = Description_AR
                category_search = category_ar
            Else
                Description_search = Description_EN
                category_search = category_en
            End If
            Dim unit As String = obj.dt.Rows(i)("unit").ToString()
            Dim OpeningQty As String = obj.dt.Rows(i)("OpeningQty").ToString()
            Dim PurchaseQty As String = obj.dt.Rows(i)("PurchaseQty").ToString()
            Dim PurchaseReturnQty As String = obj.dt.Rows(i)("PurchaseReturnQty").ToString()
            Dim SalesQty As String = obj.dt.Rows(i)("SalesQty").ToString()
            Dim SalesReturnQty As String = obj.dt.Rows(i)("SalesReturnQty").ToString()
            Dim DamageQty As String = obj.dt.Rows(i)("DamageQty").ToString()
            Dim StockMaintenanceQty As String = obj.dt.Rows(i)("StockMaintenanceQty").ToString()
            Dim CurrentStock As String = obj.dt.Rows(i)("CurrentStock").ToString()
            ' Falls back to "0" when the column is absent or the value is DBNull; the same applies
            ' to max_stock below.
            Dim min_stock As String =
    If(obj.dt.Columns.Contains("min_stock") AndAlso
       Not IsDBNull(obj.dt.Rows(i)("min_stock")),
       obj.dt.Rows(i)("min_stock").ToString(),
       "0")

            Dim max_stock As String =
    If(obj.dt.Columns.Contains("max_stock") AndAlso
       Not IsDBNull(obj.dt.Rows(i)("max_stock")),
       obj.dt.Rows(i)("max_stock").ToString(),
       "0")

            Dim AvgCost As String = obj.dt.Rows(i)("AvgCost").ToString()
            Dim StockValue_AvgCost As String = obj.dt.Rows(i)("StockValue_AvgCost").ToString()
            ' The StockValue_AvgCost string is what the grid shows; this decimal is what feeds
            ' totalStockValueAll.
            Dim Stock_value_total As Decimal = 0D

            ' Try to convert the string to decimal safely.
            ' If conversion fails (e.g. empty / null), Stock_value_total stays 0.
            If Not IsDBNull(obj.dt.Rows(i)("StockValue_AvgCost")) Then
                Decimal.TryParse(obj.dt.Rows(i)("StockValue_AvgCost").ToString(), Stock_value_total)

                ' Fallback: if TryParse fails but the value is numeric-looking.
                If Stock_value_total = 0D Then
                    ' Val reads digits up to the first character it cannot parse, e.g. "12.5"
                    ' gives 12.5.
                    Stock_value_total = Val(obj.dt.Rows(i)("StockValue_AvgCost").ToString())
                End If
            End If

            ' Rows skipped by this check are added neither to the grid nor to totalStockValueAll.
            Dim opening_decimal As Decimal = Val(OpeningQty)
            Dim purchase_decimal As Decimal = Val(PurchaseQty)
            If useOpeningQtyFilter Then
                If opening_decimal <= 0 AndAlso purchase_decimal <= 0 Then
                    Continue For
                End If
            End If
            totalStockValueAll += Stock_value_total
            ' The argument order must match the grid's column order. ProductId must stay first
            ' because stockGrid_CellContentClick reads it back as Cells(0).
            Dim rowIndex As Integer = stockGrid.Rows.Add(productIdValue, barcodeValue, Description_search, category_search, unit, OpeningQty, PurchaseQty, PurchaseReturnQty, SalesQty, SalesReturnQty, DamageQty, StockMaintenanceQty, CurrentStock, min_stock, max_stock, StockValue_AvgCost)

            ' Val of a non-numeric string gives 0, so such a row gets the yellow zero-stock style.
            Dim stockValueDec As Decimal = Val(CurrentStock)
            If stockValueDec < 0 Then
                stockGrid.Rows(rowIndex).Cells("Stock").Style.BackColor = Color.Red
                stockGrid.Rows(rowIndex).Cells("Stock").Style.ForeColor = Color.White
            ElseIf stockValueDec > 0 Then
                stockGrid.Rows(rowIndex).Cells("Stock").Style.BackColor = Color.Green
                stockGrid.Rows(rowIndex).Cells("Stock").Style.ForeColor = Color.White
            Else
                stockGrid.Rows(rowIndex).Cells("Stock").Style.BackColor = Color.Yellow
                stockGrid.Rows(rowIndex).Cells("Stock").Style.ForeColor = Color.Black
            End If

        Next
        ' The item count is taken from the grid, so rows skipped in the loop are not counted.
        TotalItems_txt.Text = stockGrid.Rows.Count.ToString()
        TotalStockValue_txt.Text = totalStockValueAll.ToString("N2")
    End Sub

    ''' <summary>
    ''' Adds one column per string, using that string as both the column name and the header text.
    ''' </summary>
    Sub AddColumns(_column As System.Windows.Forms.DataGridViewColumnCollection, ParamArray columns() As String)
        For Each _vis_column As String In columns
            _column.Add(_vis_column, _vis_column)
        Next
    End Sub

    ''' <summary>
    ''' Removes each named column that exists and skips absent names, so callers can pass names
    ''' whether or not they are present.
    ''' </summary>
    Sub RemoveColumns(ByVal column As System.Windows.Forms.DataGridViewColumnCollection, ParamArray columns() As String)
        For Each _vis_column As String In columns
            If column.Contains(_vis_column) Then
                column.Remove(_vis_column)
            End If
        Next
    End Sub
    Private Sub Stock_status_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    ''' <summary>
    ''' Applies the shared theme to the buttons, the grid and the form header; Load calls it after
    ''' column_visibility.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleButton(searchbtn, "primary")
        ClassThemeManager.StyleButton(Exitbtn, "exit")
        ClassThemeManager.StyleGrid(stockGrid)
        ClassThemeManager.StyleForm(Me, Headerlabel)

    End Sub

    ''' <summary>
    ''' The language has to be set first because every later step branches on it. isLoaded is set
    ''' last, so the combo and checkbox events raised here do not run a search.
    ''' </summary>
    Private Sub Stock_status_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language

        columnVisibility.column_visibility()
        themes()
        obj.gettable("select  Stock_display from [settings] where " & GetCompanyBranchFilter())
        ' Expects the settings query to return at least one row for the current company and
        ' branch, since Rows(0) is read without a count check.
        stock_display_status = obj.dt.Rows(0)(0).ToString()

        ' The full outer join is filtered by USERID IS NOT NULL, which keeps only user rows. A
        ' user with no warehouse still returns a row with null names; column 0 is Arabic and
        ' column 1 is English.
        obj.gettable("SELECT b.warehouseAR,b.warehouseEN  FROM [user_master] A full outer join [warehouse_master] B on A.warehouse =b.ID WHERE USERID IS NOT NULL AND a.username='" & Replace(UserName, "'", "''") & "'")

        If language = "AR" Then

            ' A null warehouse name leaves warehouse_name unchanged.
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then

            Else
                warehouse_name = obj.dt.Rows(0)(0).ToString
            End If
        Else
            If obj.dt.Rows(0)(1).ToString = DBNull.Value.ToString Then

            Else
                warehouse_name = obj.dt.Rows(0)(1).ToString
            End If

        End If

        ' Grouping by name gives distinct names. The name serves as both display and value because
        ' data_find filters by category text, not by id.
        If language = "AR" Then
            obj.gettable("SELECT [category_nameAR]  FROM [Category_master] where " & GetCompanyBranchFilter() & " group by category_nameAR ")
            category_comp.DataSource = obj.dt
            category_comp.DisplayMember = "category_nameAR"
            category_comp.ValueMember = "category_nameAR"

        Else
            obj.gettable("SELECT [category_nameEN]  FROM [Category_master] where " & GetCompanyBranchFilter() & " group by category_nameEN ")
            category_comp.DataSource = obj.dt
            category_comp.DisplayMember = "category_nameEN"
            category_comp.ValueMember = "category_nameEN"
        End If
        ' -1 clears the selection so no category filter applies; isLoaded is still False, so no
        ' search runs.
        category_comp.SelectedIndex = -1
        LoadSubCategories()

        If language = "AR" Then

            GunaLabel3.Text = "الفئة الفرعية"



            BelowMinQty_checkbox.Text = "تحت الحد الأدنى من الكمية"
            AboveMaxQty_checkbox.Text = "فوق الحد الأقصى للكمية"


            Min_stock_col.HeaderText = "الحد الأدنى"
            Max_stock_col.HeaderText = "الحد الأقصى"
            Label5.Text = "إجمالي قيمة المخزون"
            Label6.Text = "إجمالي الأصناف"
        Else

            GunaLabel3.Text = "Sub Category"


            BelowMinQty_checkbox.Text = "Below Min Qty"
            AboveMaxQty_checkbox.Text = "Above Max Qty"


            Min_stock_col.HeaderText = "Min Stock"
            Max_stock_col.HeaderText = "Max Stock"
            Label5.Text = "Total Stock Value"
            Label6.Text = "Total Items"
        End If
        ' Totals start at zero until the first search.
        TotalItems_txt.Text = "0"
        TotalStockValue_txt.Text = "0.00"

        ' From here on, combo and checkbox changes run data_find.
        isLoaded = True


    End Sub

    ''' <summary>
    ''' Binds id as ValueMember because data_find's id path reads SelectedValue. On the other server
    ''' the names are aliased to the same column names so DisplayMember works either way. Any
    ''' exception ends the load silently, leaving the combo as it was.
    ''' </summary>
    Private Sub LoadSubCategories()
        Try
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If language = "AR" Then
                    obj.gettable("SELECT id, [Sub_category_nameAR] FROM [Sub_Category_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY Sub_category_nameAR")
                    SubCategory_combo.DataSource = obj.dt
                    SubCategory_combo.DisplayMember = "Sub_category_nameAR"
                    SubCategory_combo.ValueMember = "id"
                Else
                    obj.gettable("SELECT id, [Sub_category_nameEN] FROM [Sub_Category_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY Sub_category_nameEN")
                    SubCategory_combo.DataSource = obj.dt
                    SubCategory_combo.DisplayMember = "Sub_category_nameEN"
                    SubCategory_combo.ValueMember = "id"
                End If
            Else
                If language = "AR" Then
                    obj.gettable("SELECT id, sub_category_name_ar AS Sub_category_nameAR FROM public.sub_category_master WHERE " & GetCompanyBranchFilter() & " ORDER BY sub_category_name_ar")
                    SubCategory_combo.DataSource = obj.dt
                    SubCategory_combo.DisplayMember = "Sub_category_nameAR"
                    SubCategory_combo.ValueMember = "id"
                Else
                    obj.gettable("SELECT id, sub_category_name_en AS Sub_category_nameEN FROM public.sub_category_master WHERE " & GetCompanyBranchFilter() & " ORDER BY sub_category_name_en")
                    SubCategory_combo.DataSource = obj.dt
                    SubCategory_combo.DisplayMember = "Sub_category_nameEN"
                    SubCategory_combo.ValueMember = "id"
                End If
            End If
            ' Starts with no selection, so no sub-category filter applies until the user picks
            ' one.
            SubCategory_combo.SelectedIndex = -1
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Searches product names by substring, shows up to 100 matches in product_grid below the name
    ''' box, and moves the grid left or right by language. The query returns barcode as column 0 and
    ''' the name as column 1, and the selection handlers depend on that order.
    ''' </summary>
    Private Sub getproductsearch()
        Try
            Dim leftOffset As Integer
            Dim topOffset As Integer = 100


            Dim searchValue As String = ProductNameTxt.Text.Trim().Replace("'", "''")


            Dim columnName As String
            Dim displayColumnName As String
            If language = "AR" Then
                leftOffset = 200
                columnName = "product_name_AR"
                ' The bracketed alias becomes the grid's column header.
                displayColumnName = "[وصف]"
            Else

                leftOffset = 20
                columnName = "product_name_EN"
                displayColumnName = "[Description]"
            End If

            Dim selectQuery As String = "
            SELECT TOP (100)
                barcode,
                " & columnName & " AS " & displayColumnName & "
            FROM product_master_quick_search
            WHERE " & GetCompanyBranchFilter() & "
              AND " & columnName & " LIKE N'%" & searchValue & "%'
            ORDER BY " & columnName


            obj.gettable(selectQuery)

            ' An empty result hides and unbinds the pick list instead of leaving stale matches on
            ' screen.
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                With product_grid
                    .Location = New Point(leftOffset, topOffset)
                    .Size = New Size(500, 244)
                    .Visible = True
                    .BringToFront()
                    .DataSource = obj.dt

                    .BackgroundColor = Color.LightGray
                    .DefaultCellStyle.BackColor = Color.WhiteSmoke
                    .DefaultCellStyle.SelectionBackColor = Color.LightBlue
                    .DefaultCellStyle.ForeColor = Color.Black
                    .GridColor = Color.DarkGray

                    .EnableHeadersVisualStyles = False
                    .ColumnHeadersDefaultCellStyle.BackColor = Color.DarkBlue
                    .ColumnHeadersDefaultCellStyle.ForeColor = Color.White
                    .ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)

                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

                    ' Hidden rather than removed, because the Enter and double-click handlers
                    ' still read the barcode cell.
                    If .Columns.Contains("barcode") Then
                        .Columns("barcode").Visible = False
                    End If

                End With
            Else
                product_grid.Visible = False
                product_grid.DataSource = Nothing
            End If

        Catch ex As Exception
            MsgBox("Error in getproductsearch: " & ex.Message, vbOKOnly, "Search Error !!")
        End Try
    End Sub


    ''' <summary>
    ''' Clicking the view column opens StockDetailsForm modally with the ProductId from cell 0. CInt
    ''' throws on a non-numeric value, and that error is caught and shown.
    ''' </summary>
    Private Sub stockGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles stockGrid.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

            If stockGrid.Columns(e.ColumnIndex).Name = "view" Then
                Try

                    StockDetailsForm.ProductId = CInt(stockGrid.Rows(e.RowIndex).Cells(0).Value)

                    StockDetailsForm.Owner = Me
                    StockDetailsForm.ShowDialog()

                Catch ex As Exception

                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub Exitbtn_Click(sender As Object, e As EventArgs) Handles Exitbtn.Click
        Me.Close()
    End Sub

    Private Sub product_grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles product_grid.CellContentClick

    End Sub


    ''' <summary>
    ''' Enter copies the current row back into the text boxes, and SuppressKeyPress stops the grid
    ''' from also moving to the next row. Escape closes the list and returns focus to the name box.
    ''' </summary>
    Private Sub product_grid_KeyDown(sender As Object, e As KeyEventArgs) Handles product_grid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If product_grid.CurrentRow IsNot Nothing Then
                    If product_grid.Columns.Contains("barcode") AndAlso product_grid.CurrentRow.Cells("barcode").Value IsNot Nothing Then
                        BarcodeTxt.Text = product_grid.CurrentRow.Cells("barcode").Value.ToString()
                    End If

                    ' Cells(1) is the name column, because getproductsearch selects barcode first.
                    If product_grid.CurrentRow.Cells(1).Value IsNot Nothing Then
                        ProductNameTxt.Text = product_grid.CurrentRow.Cells(1).Value.ToString()
                    End If
                    product_grid.Visible = False
                    e.SuppressKeyPress = True
                    e.Handled = True
                End If

            ElseIf e.KeyCode = Keys.Escape Then

                product_grid.Visible = False
                ProductNameTxt.Focus()
                e.SuppressKeyPress = True
                e.Handled = True
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Selection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Does the same copy as Enter in product_grid_KeyDown, for mouse users; it does not run a
    ''' search.
    ''' </summary>
    Private Sub product_grid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles product_grid.CellDoubleClick
        Try
            If product_grid.CurrentRow IsNot Nothing Then

                If product_grid.Columns.Contains("barcode") AndAlso product_grid.CurrentRow.Cells("barcode").Value IsNot Nothing Then
                    BarcodeTxt.Text = product_grid.CurrentRow.Cells("barcode").Value.ToString()
                End If


                If product_grid.CurrentRow.Cells(1).Value IsNot Nothing Then
                    ProductNameTxt.Text = product_grid.CurrentRow.Cells(1).Value.ToString()
                End If
                product_grid.Visible = False
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Selection Error !!")
        End Try
    End Sub


    ''' <summary>
    ''' Backspace in the list hands focus back to the name box so the user can keep editing.
    ''' </summary>
    Private Sub product_grid_KeyUp(sender As Object, e As KeyEventArgs) Handles product_grid.KeyUp
        If e.KeyCode = Keys.Back Then
            ProductNameTxt.Focus()
            product_grid.Visible = False
        End If
    End Sub
    Private Sub ProductNameTxt_TextChanged(sender As Object, e As EventArgs) Handles ProductNameTxt.TextChanged
    End Sub

    ''' <summary>
    ''' Runs on every key release while the box is non-empty; clearing the box hides and unbinds the
    ''' list.
    ''' </summary>
    Private Sub ProductNameTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles ProductNameTxt.KeyUp
        If ProductNameTxt.Text = "" Then
            product_grid.Visible = False
            product_grid.DataSource = Nothing
        Else
            getproductsearch()
        End If
    End Sub

    ''' <summary>
    ''' Down arrow moves focus into the pick list so it can be navigated from the keyboard.
    ''' </summary>
    Private Sub ProductNameTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles ProductNameTxt.KeyDown
        Try
            If e.KeyCode = Keys.Down Then
                product_grid.Focus()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub BarcodeTxt_TextChanged(sender As Object, e As EventArgs) Handles BarcodeTxt.TextChanged
    End Sub

    Private Sub BarcodeTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles BarcodeTxt.KeyPress
        ' Character 13 is Enter, so pressing Enter in the barcode box runs the search.
        If Asc(e.KeyChar) = 13 Then
            data_find()
        End If
    End Sub

    ''' <summary>
    ''' Reruns the search when the sub-category selection changes after load.
    ''' </summary>
    Private Sub SubCategory_combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SubCategory_combo.SelectedIndexChanged
        If isLoaded = False Then Return
        data_find()
    End Sub

    ''' <summary>
    ''' Enter reruns the search on typed text, which then goes down data_find's name-match path.
    ''' </summary>
    Private Sub SubCategory_combo_KeyDown(sender As Object, e As KeyEventArgs) Handles SubCategory_combo.KeyDown
        If e.KeyCode = Keys.Enter Then
            data_find()
        End If
    End Sub

    Private Sub category_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles category_comp.SelectedIndexChanged
        If isLoaded = False Then Return
        data_find()
    End Sub

    ''' <summary>
    ''' Checking one box unchecks the other. If the other box was checked, that change raises its
    ''' handler, which also runs data_find, so a single click can run two searches.
    ''' </summary>
    Private Sub BelowMinQty_checkbox_CheckedChanged(sender As Object, e As EventArgs) Handles BelowMinQty_checkbox.CheckedChanged
        If isLoaded = False Then Return
        If BelowMinQty_checkbox.Checked Then
            AboveMaxQty_checkbox.Checked = False
        End If
        data_find()
    End Sub

    Private Sub AboveMaxQty_checkbox_CheckedChanged(sender As Object, e As EventArgs) Handles AboveMaxQty_checkbox.CheckedChanged
        If isLoaded = False Then Return
        If AboveMaxQty_checkbox.Checked Then
            BelowMinQty_checkbox.Checked = False
        End If
        data_find()
    End Sub
End Class
