' Builds and shows the product lookup popup for the voucher form, and handles what happens when a
' row in it is chosen. getproductsearch turns the description box text into a LIKE pattern, runs
' one of four queries (two SQL dialects, each with or without a last-price lookup), fills a stock
' column, and binds the result to product_grid. The grid's Enter key copies the hidden barcode,
' itemId and ProductId cells into form fields before getProductDetails runs. Those hidden columns
' stay bound to the grid for that reason. The quantity box handler recomputes the line totals
' under a re-entrancy flag.
Imports System.ComponentModel
Partial Public Class voucherForm
    Inherits Form

    ''' <summary>
    ''' Searches products by name or batch number and shows up to 100 matches in product_grid; with
    ''' no matches it hides and unbinds the grid instead.
    ''' </summary>
    Private Sub getproductsearch()
        Dim popupLeft As Integer
        Dim popupTop As Integer
        ' The popup's top-left corner depends on the UI language: 200,10 for Arabic and 20,10
        ' otherwise.
        If language = "AR" Then
            popupLeft = 200
            popupTop = 10
        Else
            popupLeft = 20
            popupTop = 10
        End If
        Dim query As String = ""
        ' Single quotes are doubled so the typed text can sit inside a quoted SQL literal.
        Dim itmname As String = descrtxt.Text.Trim().Replace("'", "''")
        Dim normalizedSearch As String = ""
        ' The radio buttons choose where the wildcard goes. With the text "bolt", contains gives
        ' LIKE N'%bolt%', starts-with gives LIKE N'bolt%' and ends-with gives LIKE N'%bolt'. When
        ' none is checked it falls back to contains.
        If contentSearchRad.Checked = True Then
            normalizedSearch = "LIKE N'%" & itmname & "%'"
        ElseIf startSearchRad.Checked = True Then
            normalizedSearch = "LIKE N'" & itmname & "%'"
        ElseIf endSearchRad.Checked = True Then
            normalizedSearch = "LIKE N'%" & itmname & "'"
        Else
            normalizedSearch = "LIKE N'%" & itmname & "%'"
        End If
        ' The customer's last sale price replaces the master sale price only when the setting is
        ' "Yes", the voucher is a Sales Invoice, the client is not the cash account, and a client
        ' id is present.
        Dim showLastSalesPriceForCustomer As Boolean = (Class_column_visibility.Product_Last_SalesPrice_For_Customer_status = "Yes" And Parent_Voucher = "Sales Invoice" And client_combobox.Text <> "Cash A/c" And clientIdTxt.Text <> "")
        Dim productNameColStartSales As String
        Dim colDescriptionStartSales As String
        Dim colPartNumberStartSales As String
        Dim colUnitStartSales As String
        Dim colPurchasePriceStartSales As String
        Dim colSalesPriceStartSales As String
        Dim colWholesalePriceStartSales As String
        Dim colStockStartSales As String
        Dim stockColumnStartSales As String

        ' Column aliases follow the UI language and are bracketed for SQL Server; they become the
        ' DataTable column names used later by findColumn.
        If language = "AR" Then
            productNameColStartSales = "product_name_AR"
            colDescriptionStartSales = "[وصف]"
            colPartNumberStartSales = "[رقم القطعة]"
            colUnitStartSales = "[وحدة]"
            colPurchasePriceStartSales = "[سعر الشراء]"
            colSalesPriceStartSales = "[سعر البيع]"
            colWholesalePriceStartSales = "[سعر الجملة]"
            colStockStartSales = "[المخزون]"
            ' Double-quoted identifier for the stock column in the non-SQL Server query, where
            ' brackets are not used.
            stockColumnStartSales = """المخزون"""
        Else
            productNameColStartSales = "product_name_EN"
            colDescriptionStartSales = "[Description]"
            colPartNumberStartSales = "[Part Number]"
            colUnitStartSales = "[Unit]"
            colPurchasePriceStartSales = "[Purchase Price]"
            colSalesPriceStartSales = "[Sale Price]"
            colWholesalePriceStartSales = "[Wholesale Price]"
            colStockStartSales = "[Stock]"
            stockColumnStartSales = """Stock"""
        End If

        ' Names for the non-SQL Server dialect use double-quoted identifiers instead of brackets.
        Dim pgProductNameColumn As String = If(language = "AR", "product_name_AR", "product_name_EN")
        ' Rewrites the predicate built above into a case-insensitive ILIKE. This works because
        ' every branch of normalizedSearch starts with LIKE N'. For example, LIKE N'%bolt%'
        ' becomes ILIKE '%bolt%'.
        Dim pgSearch As String = normalizedSearch.Replace("LIKE N'", "ILIKE '")
        Dim pgColDescription As String = If(language = "AR", """وصف""", """Description""")
        Dim pgColPartNumber As String = If(language = "AR", """رقم القطعة""", """Part Number""")
        Dim pgColUnit As String = If(language = "AR", """وحدة""", """Unit""")
        Dim pgColPurchasePrice As String = If(language = "AR", """سعر الشراء""", """Purchase Price""")
        Dim pgColSalesPrice As String = If(language = "AR", """سعر البيع""", """Sale Price""")
        Dim pgColWholesalePrice As String = If(language = "AR", """سعر الجملة""", """Wholesale Price""")

        ' When the selected server is the default one, the SQL Server form is used (TOP, FORMAT,
        ' OUTER APPLY, brackets); otherwise the LIMIT, TO_CHAR and LATERAL form is used.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            If showLastSalesPriceForCustomer Then
                ' Prices are shown with VAT added: a cost of 100 at a rate of 5 shows as 105.00.
                ' OUTER APPLY takes this client's most recent sale price of the item, latest date
                ' first and then highest Id. COALESCE falls back to the master sale price when the
                ' client never bought it. Stock is emitted as a formatted 0 placeholder that is
                ' overwritten below.
                query = "
        SELECT TOP 100
            a.barcode,
            a." & productNameColStartSales & " AS " & colDescriptionStartSales & ",
            a.batch_no AS " & colPartNumberStartSales & ",
            a.unit AS " & colUnitStartSales & ",
            FORMAT((a.[cost])+(a.[cost]*a.[vat_cgst_rate]/100),'N2') AS " & colPurchasePriceStartSales & ",
            FORMAT((COALESCE(lp.[price], a.[sale_price]))+(COALESCE(lp.[price], a.[sale_price])*a.[vat_cgst_rate]/100),'N2') AS " & colSalesPriceStartSales & ",
            FORMAT((a.[wholesale_price])+(a.[wholesale_price]*a.[vat_cgst_rate]/100),'N2') AS " & colWholesalePriceStartSales & " " & If(StockShowInItemSearch, ", FORMAT(0, 'N2') AS " & colStockStartSales, "") & ",
            a.[ProductId], a.[code], a.[itemId], ISNULL(a.[conversion], 1) AS [conversion]
        FROM [product_master_quick_search] a
        OUTER APPLY (
            SELECT TOP 1 b.[price]
            FROM [Sales_transaction] b
            INNER JOIN [sales_invoice] c ON b.[voucher_no] = c.[voucher_no]
            WHERE b.[itemId] = a.[itemId]
              AND c.[client] = '" & clientIdTxt.Text.Replace("'", "''") & "'
            ORDER BY c.[date] DESC, c.[Id] DESC
        ) lp
        WHERE a.status=1 and " & GetCompanyBranchFilter("a") & " and 
        (
            a." & productNameColStartSales & " " & normalizedSearch & "
            OR a.batch_no " & normalizedSearch & "
        )"
                ' obj.gettable leaves its result in obj.dt, which the rest of this method reads
                ' and binds.
                obj.gettable(query)
            Else
                ' Same columns as the last-price query, but the sale price comes straight from the
                ' product master.
                query = "
        SELECT TOP 100
            a.barcode,
            a." & productNameColStartSales & " AS " & colDescriptionStartSales & ",
            a.batch_no AS " & colPartNumberStartSales & ",
            a.unit AS " & colUnitStartSales & ",
            FORMAT((a.[cost])+(a.[cost]*a.[vat_cgst_rate]/100),'N2') AS " & colPurchasePriceStartSales & ",
            FORMAT((a.[sale_price])+(a.[sale_price]*a.[vat_cgst_rate]/100),'N2') AS " & colSalesPriceStartSales & ",
            FORMAT((a.[wholesale_price])+(a.[wholesale_price]*a.[vat_cgst_rate]/100),'N2') AS " & colWholesalePriceStartSales & " " & If(StockShowInItemSearch, ", FORMAT(0, 'N2') AS " & colStockStartSales, "") & ",
            a.[ProductId], a.[code], a.[itemId], ISNULL(a.[conversion], 1) AS [conversion]
        FROM [product_master_quick_search] a " & "
        WHERE a.status=1 and " & GetCompanyBranchFilter("a") & " and 
        (
            a." & productNameColStartSales & " " & normalizedSearch & "
            OR a.batch_no " & normalizedSearch & "
        )"
                obj.gettable(query)
            End If
        Else
            If showLastSalesPriceForCustomer Then
                ' LEFT JOIN LATERAL ... ON TRUE keeps products with no prior sale to the client,
                ' so COALESCE falls back to the master sale price. The stock column and its
                ' trailing comma are inserted only when StockShowInItemSearch is set.
                query = "SELECT a.barcode, a." & pgProductNameColumn & " AS " & pgColDescription & ", COALESCE(a.batch_no, '') AS " & pgColPartNumber & ", a.unit AS " & pgColUnit & ", TO_CHAR(a.cost + a.cost * COALESCE(a.vat_cgst_rate, 0) / 100, 'FM999999990.00') AS " & pgColPurchasePrice & ", TO_CHAR(COALESCE(lp.price, a.sale_price) + COALESCE(lp.price, a.sale_price) * COALESCE(a.vat_cgst_rate, 0) / 100, 'FM999999990.00') AS " & pgColSalesPrice & ", TO_CHAR(a.wholesale_price + a.wholesale_price * COALESCE(a.vat_cgst_rate, 0) / 100, 'FM999999990.00') AS " & pgColWholesalePrice & ", " & If(StockShowInItemSearch, "TO_CHAR(0, 'FM999999990.00') AS " & stockColumnStartSales & ", ", "") & "a.ProductId, a.code, a.itemId, COALESCE(a.conversion, 1) AS conversion FROM product_master_quick_search a LEFT JOIN LATERAL (SELECT b.price FROM sales_transaction b INNER JOIN sales_invoice c ON b.voucher_no = c.voucher_no WHERE b.barcode_id = a.itemId AND c.client = '" & clientIdTxt.Text.Replace("'", "''") & "' ORDER BY c.date DESC, c.id DESC LIMIT 1) lp ON TRUE WHERE " & GetCompanyBranchFilter("a") & " AND (a." & pgProductNameColumn & " " & pgSearch & " OR COALESCE(a.batch_no,'') " & pgSearch & ") LIMIT 100"
                obj.gettable(query)
            Else
                query = "SELECT a.barcode, a." & pgProductNameColumn & " AS " & pgColDescription & ", COALESCE(a.batch_no, '') AS " & pgColPartNumber & ", a.unit AS " & pgColUnit & ", TO_CHAR(a.cost + a.cost * COALESCE(a.vat_cgst_rate, 0) / 100, 'FM999999990.00') AS " & pgColPurchasePrice & ", TO_CHAR(a.sale_price + a.sale_price * COALESCE(a.vat_cgst_rate, 0) / 100, 'FM999999990.00') AS " & pgColSalesPrice & ", TO_CHAR(a.wholesale_price + a.wholesale_price * COALESCE(a.vat_cgst_rate, 0) / 100, 'FM999999990.00') AS " & pgColWholesalePrice & ", " & If(StockShowInItemSearch, "TO_CHAR(0, 'FM999999990.00') AS " & stockColumnStartSales & ", ", "") & "a.ProductId, a.code, a.itemId, COALESCE(a.conversion, 1) AS conversion FROM product_master_quick_search a " & "WHERE " & GetCompanyBranchFilter("a") & " AND (" & pgProductNameColumn & " " & pgSearch & " OR COALESCE(a.batch_no,'') " & pgSearch & ") LIMIT 100"
                obj.gettable(query)
            End If
        End If
        ' An empty result skips all grid setup and goes to hiding the popup.
        If obj.dt.Rows.Count > 0 Then
            If StockShowInItemSearch = True Then
                Dim stockHeader As String = If(language = "AR", "المخزون", "Stock")
                If obj.dt.Columns.Contains(stockHeader) Then
                    ' The placeholder column must be writable before the real stock text is stored
                    ' in it.
                    obj.dt.Columns(stockHeader).ReadOnly = False
                    ' Collects distinct numeric ProductIds so that a single grouped stock query
                    ' can cover every row. Non-numeric or blank ids are skipped because the ids
                    ' are joined unquoted into an IN list.
                    Dim productIds As New List(Of String)()
                    For Each dr As DataRow In obj.dt.Rows
                        If Not dr("ProductId") Is DBNull.Value Then
                            Dim productIdValue As String = dr("ProductId").ToString().Trim()
                            If productIdValue <> "" AndAlso IsNumeric(productIdValue) Then
                                If Not productIds.Contains(productIdValue) Then
                                    productIds.Add(productIdValue)
                                End If
                            End If
                        End If
                    Next
                    Dim stockMap As New Dictionary(Of String, Decimal)()
                    ' With no usable ids no stock query runs, and every row falls back to 0 below.
                    If productIds.Count > 0 Then
                        Dim stockObj As New Class1()
                        Dim stockQuery As String = ""
                        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                            ' Stock is summed per product in base units (CurrentStock times
                            ' conversion, nulls treated as 0 and 1) and rounded to a whole number.
                            ' The company and branch filter is applied without a table alias.
                            stockQuery = "SELECT ProductId, CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) AS CurrentStock FROM [STOCK] WHERE ProductId IN (" & String.Join(",", productIds) & ") AND " & GetCompanyBranchFilter("") & " GROUP BY ProductId"
                        Else
                            stockQuery = "SELECT ProductId, CAST(ROUND(COALESCE(SUM(CurrentStock * COALESCE(conversion,1)),0),0) AS INTEGER) AS CurrentStock FROM stock WHERE ProductId IN (" & String.Join(",", productIds) & ") AND " & GetCompanyBranchFilter("") & " GROUP BY ProductId"
                        End If
                        stockObj.gettable(stockQuery)
                        If Not stockObj.dt Is Nothing AndAlso stockObj.dt.Rows.Count > 0 Then
                            For Each row As DataRow In stockObj.dt.Rows
                                ' Columns are read by position: ProductId first, CurrentStock
                                ' second. GROUP BY gives one row per product, so each key is set
                                ' once.
                                Dim productIdKey As String = row(0).ToString().Trim()
                                Dim stockValue As Decimal = CDec(Val(row(1).ToString()))
                                stockMap(productIdKey) = stockValue
                            Next
                        End If
                    End If
                    For Each dr As DataRow In obj.dt.Rows
                        ' Keys are trimmed the same way as the map keys so the lookup matches.
                        ' Products missing from the stock result show 0.
                        Dim productIdKey As String = If(Not dr("ProductId") Is DBNull.Value, dr("ProductId").ToString().Trim(), "")
                        Dim baseStock As Decimal = If(stockMap.ContainsKey(productIdKey), stockMap(productIdKey), 0D)
                        Dim conversionValue As Decimal = 1D
                        If obj.dt.Columns.Contains("conversion") AndAlso dr("conversion") IsNot DBNull.Value Then
                            conversionValue = CDec(Val(dr("conversion").ToString()))
                        End If
                        ' A zero or negative conversion is treated as 1, which also keeps the
                        ' division below from failing.
                        If conversionValue <= 0D Then
                            conversionValue = 1D
                        End If
                        ' Items sold in packs show stock as packs/loose units. For example, a base
                        ' stock of 25 with a conversion of 12 shows as 2/1, and -25 shows as -2/1;
                        ' a conversion of 1 shows the plain number.
                        If conversionValue = 1D Then
                            dr(stockHeader) = baseStock.ToString()
                        Else
                            Dim negativeSign As String = If(baseStock < 0, "-", "")
                            Dim absStock As Decimal = Math.Abs(baseStock)
                            Dim quotient As Integer = Convert.ToInt32(Math.Truncate(absStock / conversionValue))
                            Dim remainder As Integer = Convert.ToInt32(absStock Mod conversionValue)
                            dr(stockHeader) = negativeSign & quotient & "/" & remainder
                        End If
                    Next
                End If
            End If
            ' The grid is positioned and brought to the front each time so it floats over the
            ' voucher entry controls as a popup.
            product_grid.Location = New Point(popupLeft, popupTop)
            product_grid.Size = New Size(1000, 244)
            product_grid.Visible = True
            product_grid.BringToFront()
            product_grid.DataSource = obj.dt
            product_grid.BackgroundColor = Color.LightGray
            product_grid.DefaultCellStyle.BackColor = Color.WhiteSmoke
            product_grid.DefaultCellStyle.SelectionBackColor = Color.LightBlue
            product_grid.GridColor = Color.DarkGray
            product_grid.EnableHeadersVisualStyles = False
            product_grid.ColumnHeadersDefaultCellStyle.BackColor = Color.DarkBlue
            product_grid.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
            product_grid.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            ' In Fill mode the FillWeight values set below are relative shares of the grid width,
            ' limited by each MinimumWidth.
            product_grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ' Looks a column up by its plain header and then by its bracketed form, returning
            ' Nothing when neither exists so the styling steps below can skip absent columns.
            Dim findColumn As Func(Of String, DataGridViewColumn) =
                Function(targetName As String)
                    If product_grid.Columns.Contains(targetName) Then Return product_grid.Columns(targetName)
                    Dim cleaned As String = "[" & targetName & "]"
                    If product_grid.Columns.Contains(cleaned) Then Return product_grid.Columns(cleaned)
                    Return Nothing
                End Function

            ' These key columns are hidden rather than removed, because the Enter key handler
            ' reads barcode, itemId and ProductId from the current row.
            For Each hiddenColumnName In {"barcode", "ProductId", "code", "itemId", "conversion"}
                Dim hiddenColumn = findColumn(hiddenColumnName)
                If hiddenColumn IsNot Nothing Then hiddenColumn.Visible = False
            Next
            Dim descriptionHeader As String = If(language = "AR", "وصف", "Description")
            Dim partNumberHeader As String = If(language = "AR", "رقم القطعة", "Part Number")
            Dim unitHeader As String = If(language = "AR", "وحدة", "Unit")
            Dim purchasePriceHeader As String = If(language = "AR", "سعر الشراء", "Purchase Price")
            Dim salePriceHeader As String = If(language = "AR", "سعر البيع", "Sale Price")
            Dim wholesalePriceHeader As String = If(language = "AR", "سعر الجملة", "Wholesale Price")

            Dim stockHeader2Sales As String = If(language = "AR", "المخزون", "Stock")

            Dim descriptionColumn = findColumn(descriptionHeader)
            If descriptionColumn IsNot Nothing Then
                descriptionColumn.FillWeight = 35 ' description wider
                descriptionColumn.MinimumWidth = 200 ' description wider
            End If

            Dim partNumberColumn = findColumn(partNumberHeader)
            If partNumberColumn IsNot Nothing Then
                partNumberColumn.FillWeight = 15
                partNumberColumn.MinimumWidth = 100
                ' Part numbers come from batch_no, so the column is hidden when the batch number
                ' column is turned off.
                If Class_column_visibility.Batch_No_column_type_str = "No" Then
                    partNumberColumn.Visible = False
                End If
            End If

            Dim unitColumn = findColumn(unitHeader)
            If unitColumn IsNot Nothing Then
                unitColumn.FillWeight = 10
                unitColumn.MinimumWidth = 80
            End If

            Dim purchasePriceColumn = findColumn(purchasePriceHeader)
            If purchasePriceColumn IsNot Nothing Then
                purchasePriceColumn.FillWeight = 10
                purchasePriceColumn.MinimumWidth = 80
                purchasePriceColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' On sales-side vouchers (Sales Invoice, Credit Note, Quotation), the purchase
                ' price is hidden when purchasePriceInSales_itemSearch is "No".
                If (Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Credit Note" OrElse Parent_Voucher = "Quotation") Then
                    If Class_column_visibility.purchasePriceInSales_itemSearch = "No" Then
                        purchasePriceColumn.Visible = False
                    End If
                End If
            End If

            Dim salePriceColumn = findColumn(salePriceHeader)
            If salePriceColumn IsNot Nothing Then
                salePriceColumn.FillWeight = 10
                salePriceColumn.MinimumWidth = 80
                salePriceColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If

            Dim wholesalePriceColumn = findColumn(wholesalePriceHeader)
            If wholesalePriceColumn IsNot Nothing Then
                wholesalePriceColumn.FillWeight = 10
                wholesalePriceColumn.MinimumWidth = 100
                wholesalePriceColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Wholesale price is governed by the same purchasePriceInSales_itemSearch setting
                ' as the purchase price.
                If (Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Credit Note" OrElse Parent_Voucher = "Quotation") Then
                    If Class_column_visibility.purchasePriceInSales_itemSearch = "No" Then
                        wholesalePriceColumn.Visible = False
                    End If
                End If
            End If

            ' The stock column only exists when StockShowInItemSearch was set for the query, so
            ' the visibility check here matters only if that flag changed in between.
            Dim stockHeaderSales = findColumn(stockHeader2Sales)
            If stockHeaderSales IsNot Nothing Then
                stockHeaderSales.FillWeight = 10
                stockHeaderSales.MinimumWidth = 80
                stockHeaderSales.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If Not StockShowInItemSearch Then
                    stockHeaderSales.Visible = False
                End If
            End If
        Else
            ' Clearing DataSource stops a stale earlier result from reappearing the next time the
            ' grid is shown.
            product_grid.Visible = False
            product_grid.DataSource = Nothing
        End If
    End Sub
    Private Sub product_grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles product_grid.CellContentClick

    End Sub

    ''' <summary>
    ''' Enter picks the highlighted product and Escape closes the popup; any exception is shown in a
    ''' message box instead of being raised.
    ''' </summary>
    Private Sub product_grid_KeyDown(sender As Object, e As KeyEventArgs) Handles product_grid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If product_grid.CurrentRow IsNot Nothing Then
                    ' Copies the hidden key cells into the form fields that getProductDetails
                    ' reads, with empty strings when a cell value is Nothing.
                    barcode_number = If(product_grid.CurrentRow.Cells("barcode").Value IsNot Nothing, product_grid.CurrentRow.Cells("barcode").Value.ToString(), "")
                    product_itemId = If(product_grid.CurrentRow.Cells("itemId").Value IsNot Nothing, product_grid.CurrentRow.Cells("itemId").Value.ToString(), "")
                    If Not product_grid.CurrentRow.Cells("ProductId").Value Is Nothing Then
                        product_ProductId = product_grid.CurrentRow.Cells("ProductId").Value.ToString
                    Else
                        product_ProductId = ""
                    End If
                    ' In FullTextBox mode the description box is kept and the cursor moves on to
                    ' quantity. Otherwise the search box is cleared and refocused for the next
                    ' item.
                    If productSearchBy = "FullTextBox" Then
                        getProductDetails()
                        qtytxt.Focus()
                    Else
                        descrtxt.Text = ""
                        getProductDetails()
                        descrtxt.Focus()
                    End If
                    ' Suppressing the key keeps the grid from also moving its selection down a row
                    ' after the product is taken.
                    e.SuppressKeyPress = True
                    e.Handled = True
                    product_grid.Visible = False
                End If
            ElseIf e.KeyCode = Keys.Escape Then
                product_grid.Visible = False
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product master as a modal dialog owned by this form, then returns focus to the
    ''' entry grid through grid_focus.
    ''' </summary>
    Private Sub product_addBtn_Click(sender As Object, e As EventArgs) Handles product_addBtn.Click
        Product_Master.Owner = Me
        Product_Master.ShowDialog()
        grid_focus()
    End Sub

    Private Sub barcode_txt_TextChanged(sender As Object, e As EventArgs) Handles barcode_txt.TextChanged

    End Sub

    Private Sub barcode_txt_LostFocus(sender As Object, e As EventArgs) Handles barcode_txt.LostFocus
        ' When automatic barcode checking is on, leaving the box does nothing here.
        If autoBarcodeCheck.Checked = True Then
            Exit Sub
        End If

        If productSearchBy = "FullTextBox" Then
            If barcode_txt.Text <> "" Then
                ' In FullTextBox mode, a typed barcode is resolved to an item id and its details
                ' are loaded. Focus moves to quantity only when get_Item_Id found an item, leaving
                ' the cursor in place for a bad barcode.
                barcode_number = barcode_txt.Text
                get_Item_Id()
                Call getProductDetails()
                If product_itemId <> "" Then
                    qtytxt.Focus()
                End If
            End If
        End If


    End Sub
    Private Sub average_cost()

    End Sub
    ''' <summary>
    ''' Recalculates line amounts whenever the quantity changes, except while data is loading or a
    ''' calculation is already in progress.
    ''' </summary>
    Private Sub qtytxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qtytxt.TextChanged
        If isLoadingData Then Exit Sub
        If isCalculatingTxt Then Exit Sub
        isCalculatingTxt = True
        Try
            ' A blank quantity or a blank price zeroes the line total, net amount and tax amount
            ' instead of calculating.
            If qtytxt.Text = "" Then
                itmtottxt.Text = "0"
                item_net_amt.Text = 0
                tax_amt_txt.Text = 0
            Else
                If pricetxt.Text = "" Then
                    itmtottxt.Text = "0"
                    item_net_amt.Text = 0
                    tax_amt_txt.Text = 0
                Else
                    ' The flag is cleared so item_total_amt runs with isCalculatingTxt False, then
                    ' raised again so later text changes in this call stay blocked until Finally.
                    isCalculatingTxt = False
                    item_total_amt()
                    isCalculatingTxt = True
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        Finally
            ' Finally always releases the guard, even after an error, so later quantity edits are
            ' not ignored.
            isCalculatingTxt = False
        End Try
    End Sub
End Class
