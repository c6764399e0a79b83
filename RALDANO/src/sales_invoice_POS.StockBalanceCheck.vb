Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    ' Checks if enough stock exists, considering current grid entries for the same product and stock item ID
    ' specialQty: if > 0, indicates editing a row, so use this quantity for current product instead of summing
    ' NOTE: This function works with COMBINED product stock (all items sharing same ProductId)
    Private Function Balancestock_func(stockBarcode As String, Optional specialQty As Decimal = 0, Optional stockItemId As String = "") As Boolean
        ' Returns True when the item may be added, and False after warning the user. Quantities
        ' are compared in base units: each item's quantity times its conversion, summed over all
        ' items sharing the scanned item's ProductId.
        Dim stockProductId As String = ""
        Dim stockConversion As Decimal = 1
        Dim totalStockQty As Decimal = 0

        ' Either connection object is used late-bound through gettable and dt, so both must expose
        ' those members with the same behaviour.
        Dim getData As Object = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection, New Class1)

        'Getting the product ID, conversion and item_type for the scanned item
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' Priority 1: Search by itemId first (if provided)
            If Not String.IsNullOrEmpty(stockItemId) Then
                ' The quick-search view is tried first. product_items is queried only when the
                ' view returns no row, and its LEFT JOIN keeps items whose product master row is
                ' missing, giving an empty item_type.
                getData.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion], ISNULL(item_type, '') AS [item_type] FROM product_master_quick_search WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                If getData.dt.Rows.Count = 0 Then
                    getData.gettable("SELECT pi.ProductId, ISNULL(pi.conversion,1) AS [conversion], ISNULL(pm.item_type, '') AS [item_type] FROM product_items pi LEFT JOIN Product_master pm ON pi.ProductId = pm.ProductId WHERE pi.itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("pi"))
                End If
            End If

            ' Fallback: Search by barcode if itemId search failed or not provided
            If getData.dt.Rows.Count = 0 AndAlso Not String.IsNullOrEmpty(stockBarcode) Then
                getData.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion], ISNULL(item_type, '') AS [item_type] FROM product_master_quick_search WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                If getData.dt.Rows.Count = 0 Then
                    getData.gettable("SELECT pi.ProductId, ISNULL(pi.conversion,1) AS [conversion], ISNULL(pm.item_type, '') AS [item_type] FROM product_items pi LEFT JOIN Product_master pm ON pi.ProductId = pm.ProductId WHERE pi.barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("pi"))
                End If
            End If
        Else
            ' PostgreSQL
            ' Priority 1: Search by itemId first (if provided)
            If Not String.IsNullOrEmpty(stockItemId) Then
                getData.gettable("SELECT ProductId, COALESCE(conversion, 1) AS conversion, COALESCE(item_type, '') AS item_type FROM product_master_quick_search WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                If getData.dt.Rows.Count = 0 Then
                    getData.gettable("SELECT pi.ProductId, COALESCE(pi.conversion, 1) AS conversion, COALESCE(pm.item_type, '') AS item_type FROM product_items pi LEFT JOIN Product_master pm ON pi.ProductId = pm.ProductId WHERE pi.itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("pi"))
                End If
            End If

            ' Fallback: Search by barcode if itemId search failed or not provided
            If getData.dt.Rows.Count = 0 AndAlso Not String.IsNullOrEmpty(stockBarcode) Then
                getData.gettable("SELECT ProductId, COALESCE(conversion, 1) AS conversion, COALESCE(item_type, '') AS item_type FROM product_master_quick_search WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                If getData.dt.Rows.Count = 0 Then
                    getData.gettable("SELECT pi.ProductId, COALESCE(pi.conversion, 1) AS conversion, COALESCE(pm.item_type, '') AS item_type FROM product_items pi LEFT JOIN Product_master pm ON pi.ProductId = pm.ProductId WHERE pi.barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("pi"))
                End If
            End If
        End If

        ' Only the first matching row is used; its columns are read by position, so ProductId must
        ' stay first and conversion second in every lookup query.
        If getData.dt.Rows.Count > 0 Then
            'Check if item_type is Service
            Dim itemType As String = If(getData.dt.Columns.Contains("item_type"), getData.dt.Rows(0)("item_type").ToString(), "")
            ' Service items hold no stock, so they always pass without any stock or grid check.
            If itemType.Equals("service", StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If

            stockProductId = getData.dt.Rows(0)(0).ToString()
            stockConversion = Val(getData.dt.Rows(0)(1).ToString())
            ' A missing, zero, negative or non-numeric conversion (Val returns 0) is treated as 1,
            ' so a single unit is never counted as zero base units.
            If stockConversion <= 0 Then stockConversion = 1
        Else
            ' An item that neither lookup finds is not blocked here.
            Return True
        End If

        'Getting the total stock quantity for the product (all items with same ProductId share stock)
        Dim getStock As Object = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection, New Class1)

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' Stock rows of every unit size are converted to base units before summing and rounded
            ' to a whole number. For example, 10 boxes at conversion 12 plus 5 pieces at
            ' conversion 1 give 125.
            getStock.gettable("SELECT CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) FROM [STOCK] WHERE ProductId = '" & stockProductId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
        Else
            getStock.gettable("SELECT CAST(ROUND(COALESCE(SUM(CurrentStock * COALESCE(conversion, 1)), 0), 0) AS INTEGER) FROM stock WHERE ProductId = '" & stockProductId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
        End If

        If getStock.dt.Rows.Count > 0 AndAlso Not IsDBNull(getStock.dt.Rows(0)(0)) Then
            totalStockQty = Val(getStock.dt.Rows(0)(0).ToString())
        End If

        'Getting quantity from current invoice - IDENTIFIED BY INVOICE NUMBER for cross-branch transfer support
        ' Filter by both VoucherId AND invoice number so branch transfers work correctly
        ' Filter by branch to ensure correct branch gets reduced, not other branches with same VoucherId

        If Editing_Label.Visible AndAlso Not String.IsNullOrWhiteSpace(invoicenotxt.Text) AndAlso Not String.IsNullOrWhiteSpace(TransactionTableName) Then
            Dim getQty As Object = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection, New Class1)

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' SQL Server: Query existing stock by Invoice Number AND Branch, IDENTIFIED BY INVOICE NUMBER
                ' Filter TransactionTable.branch_id to correctly reduce stock from the original branch (after transfer)
                ' TransactionTable.branch_id = Receiving Branch ID (after transfer, items are in Branch B)
                Dim voucherFilter As String = ""
                If Not String.IsNullOrWhiteSpace(voucherId) Then
                    ' Rows with no voucher type also match, so they are counted together with rows
                    ' of this voucher type.
                    voucherFilter = " AND (A.[voucher_type_id] = '" & voucherId.Replace("'", "''") & "' OR A.[voucher_type_id] IS NULL)"
                End If
                getQty.gettable("SELECT CAST(ROUND(ISNULL(SUM(ISNULL(A.[qty], 0) * ISNULL(B.[conversion], 1)), 0), 0) AS INT) FROM [" & TransactionTableName & "] A INNER JOIN [product_items] B ON A.[itemid] = B.[itemId] AND " & GetCompanyBranchFilter("B") & " WHERE A.[voucher_no] = '" & invoicenotxt.Text.Replace("'", "''") & "'" & voucherFilter & " AND B.[ProductId] = '" & stockProductId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("A"))
            Else
                ' PostgreSQL: Query existing stock by Invoice Number AND Branch, IDENTIFIED BY INVOICE NUMBER
                ' Filter by the invoice's branch
                getQty.gettable("SELECT CAST(ROUND(COALESCE(SUM(COALESCE(A.qty, 0) * COALESCE(PI.conversion, 1)), 0), 0) AS INTEGER) FROM public." & TransactionTableName.ToLower() & " A INNER JOIN public." & InvoiceTableName.ToLower() & " INV ON A.voucher_no_id = INV.id INNER JOIN public.product_items PI ON A.barcode_id = PI.id WHERE INV.voucher_no = '" & invoicenotxt.Text.Replace("'", "''") & "' AND PI.product_name_id = '" & stockProductId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("INV"))
            End If

            If getQty.dt IsNot Nothing AndAlso getQty.dt.Rows.Count > 0 AndAlso Not IsDBNull(getQty.dt.Rows(0)(0)) Then
                totalStockQty += Val(getQty.dt.Rows(0)(0).ToString())
            End If
        End If

        Dim currentGridQty As Decimal = 0

        ' If specialQty is provided (> 0), we're editing a row - use specialQty for current product instead of summing
        If specialQty > 0 Then
            ' For edit case: Calculate total from DataGridView, but skip the row being edited
            ' because specialQty already includes that value
            Dim editingRowFound As Boolean = False
            For Each row As DataGridViewRow In DataGridView1.Rows
                If Not row.IsNewRow Then
                    Dim rowStockProdId As String = If(row.Cells("productId").Value IsNot Nothing, row.Cells("productId").Value.ToString(), "")
                    Dim rowStockItemId As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString(), "")
                    Dim rowBarcode As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString(), "")

                    ' Check if this is the row being edited (matching by itemId or barcode)
                    Dim isEditingRow As Boolean = False
                    ' The row being edited is matched by itemId when one is given, otherwise by
                    ' barcode. Only the first match is replaced by specialQty; a later row with
                    ' the same item counts its own grid quantity.
                    If Not String.IsNullOrEmpty(stockItemId) AndAlso rowStockItemId = stockItemId Then
                        isEditingRow = True
                    ElseIf Not String.IsNullOrEmpty(stockBarcode) AndAlso rowBarcode = stockBarcode Then
                        isEditingRow = True
                    End If

                    ' If this is the row being edited AND we haven't found the product yet, use specialQty
                    If isEditingRow AndAlso Not editingRowFound Then
                        ' specialQty is in units of the edited item, so it is scaled by that
                        ' item's conversion.
                        currentGridQty += specialQty * stockConversion
                        editingRowFound = True
                    Else
                        ' Check if this row matches by productId (for other rows or if we haven't identified the editing row yet)
                        Dim rowMatches As Boolean = False
                        Dim rowConversion As Decimal = 1

                        If rowStockProdId <> "" AndAlso rowStockProdId = stockProductId Then
                            rowMatches = True
                            ' The productId is already known here; the call is needed only to fill
                            ' rowConversion for this row.
                            GetItemProductIdAndConversion(rowStockItemId, rowBarcode, rowStockProdId, rowConversion)
                        Else
                            Dim rowProductId As String = ""
                            If GetItemProductIdAndConversion(rowStockItemId, rowBarcode, rowProductId, rowConversion) Then
                                If rowProductId = stockProductId Then
                                    rowMatches = True
                                End If
                            End If
                        End If

                        If rowMatches Then
                            ' A non-numeric or empty Qty cell counts as 0.
                            currentGridQty += Val(row.Cells("Qty").Value) * rowConversion
                        End If
                    End If
                End If
            Next

            ' Safety: If we didn't find the editing row in the grid, add specialQty anyway
            If Not editingRowFound Then
                ' The edited quantity is still counted when no grid row matched, so the check
                ' never ignores it.
                currentGridQty += specialQty * stockConversion
            End If
        Else
            ' Not editing - sum all rows in DataGridView for this product (COMBINED stock)
            For Each row As DataGridViewRow In DataGridView1.Rows
                If Not row.IsNewRow Then
                    Dim rowStockProdId As String = If(row.Cells("productId").Value IsNot Nothing, row.Cells("productId").Value.ToString(), "")
                    Dim rowStockItemId As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString(), "")
                    Dim rowBarcode As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString(), "")

                    ' Check if this row belongs to the same product (combined stock)
                    Dim rowMatches As Boolean = False
                    Dim rowConversion As Decimal = 1

                    ' Try to match by productId first
                    If rowStockProdId <> "" AndAlso rowStockProdId = stockProductId Then
                        rowMatches = True
                        ' Get conversion for this item
                        GetItemProductIdAndConversion(rowStockItemId, rowBarcode, rowStockProdId, rowConversion)
                    Else
                        ' Otherwise, get the product from itemId or barcode
                        Dim rowProductId As String = ""
                        If GetItemProductIdAndConversion(rowStockItemId, rowBarcode, rowProductId, rowConversion) Then
                            If rowProductId = stockProductId Then
                                rowMatches = True
                            End If
                        End If
                    End If

                    If rowMatches Then
                        ' For new entry: Use the quantity from each row * its conversion
                        currentGridQty += Val(row.Cells("Qty").Value) * rowConversion
                    End If
                End If
            Next

            ' Add the item being entered (one unit of its conversion)
            Dim newItemQty As Decimal = 1
            ' A new scan adds one unit of the scanned item. At conversion 12 that is 12 base units
            ' on top of the grid total.
            currentGridQty += newItemQty * stockConversion
        End If

        'Check if sufficient stock is available (using COMBINED stock - all items sharing same product)
        Dim checkEnoughStock As Boolean = False

        ' Equal quantities pass, so the last unit in stock can be sold.
        checkEnoughStock = (totalStockQty >= currentGridQty)

        If checkEnoughStock Then
            Return True
        Else
            ' Show appropriate error message based on language
            Dim enteredQtyMsg, availableQtyMsg, title As String

            ' When conversion > 1, add the available stock as boxes/pieces (e.g., "5 boxes + 3 pieces" = [5/3])
            If stockConversion > 1 Then
                ' The available stock is split into whole units of the scanned size plus a
                ' remainder. For example, 125 base units at conversion 12 give [10/5].
                Dim avlBoxes As Integer = CInt(Math.Floor(totalStockQty / stockConversion))
                Dim avlPieces As Integer = CInt(totalStockQty Mod stockConversion)

                ' Arabic text is used only when language is exactly "AR"; any other value shows
                ' English.
                enteredQtyMsg = If(language = "AR", "الكمية المطلوبة: ", "Required Qty: ") & currentGridQty & If(language = "AR", " (الوحدة الأساسية)", " (Base Units)")
                availableQtyMsg = If(language = "AR", "الرصيد المتاح: ", "Available Qty: ") & totalStockQty & If(language = "AR", " (الوحدة الأساسية)", " (Base Units)") & String.Format(" [{0}/{1}]", avlBoxes, avlPieces)
            Else
                enteredQtyMsg = If(language = "AR", "الكمية المطلوبة: ", "Required Qty: ") & currentGridQty
                availableQtyMsg = If(language = "AR", "الرصيد المتاح: ", "Available Qty: ") & totalStockQty
            End If

            title = If(language = "AR", "تنبيه المخزون", "Stock Warning")
            MsgBox(enteredQtyMsg & vbCrLf & availableQtyMsg, MsgBoxStyle.Critical, title)

            Return False
        End If
    End Function


End Class
