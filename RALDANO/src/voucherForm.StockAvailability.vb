' Checks, before a quantity is accepted on the voucher grid, whether enough stock exists for the
' product behind an item id or barcode, and tells whether an item is a service item.
' Balancestock_func resolves the product id and conversion factor, sums stock in base units, adds
' back what the voucher being edited already holds, then totals every grid row of the same product
' plus the pending quantity and compares the two. Each query chooses SQL Server or PostgreSQL
' syntax by comparing the default and selected database servers. Each result is read from the dt
' table of a freshly created connection object after gettable runs. A shortfall shows a localized
' message box and returns False.
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when stock covers the request. All amounts are compared in base units: grid and
    ''' pending quantities are multiplied by their conversion factor, and stock rows by their own
    ''' conversion column. No stock check is made, and True is returned, when no product is found or
    ''' the item type is service. A specialQty above zero switches from adding a new pending
    ''' quantity to re-checking one existing row with a new quantity.
    ''' </summary>
    Private Function Balancestock_func(ByVal stockBarcode As String, Optional ByVal specialQty As Decimal = 0, Optional ByVal stockItemId As String = "") As Boolean
        Dim RequiredProductId As String = ""
        ' Starts at 1 so quantities stay unscaled when no factor is found; it also splits the
        ' available stock in the warning text.
        Dim RequiredConversion As Decimal = 1
        ' Base units on hand, raised in edit mode by the quantities already saved on this voucher.
        Dim AvailableQty As Decimal = 0
        Dim AllocatedQty As Decimal = 0
        ' If stockItemId item is available
        ' OR if stockBarcode product_type is "Service", Then stocklimit Function No Need
        Dim db As Object = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection(), New Class1())
        ' The item id lookup runs first, and the barcode is tried only when it returned no row.
        ' Each key queries product_master_quick_search first and falls back to product_items
        ' joined to Product_master, always with the company/branch filter.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' Default server - Check by ItemId first (target item) to get the conversion factor
            If Not String.IsNullOrEmpty(stockItemId) Then
                db.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion], ISNULL(item_type, '') AS [item_type] FROM product_master_quick_search WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                If db.dt.Rows.Count = 0 Then
                    ' The LEFT JOIN keeps an item that has no master row, in which case item_type
                    ' comes back as an empty string.
                    db.gettable("SELECT pi.ProductId, ISNULL(pi.conversion,1) AS [conversion], ISNULL(pm.item_type, '') AS [item_type] FROM product_items pi LEFT JOIN Product_master pm ON pi.ProductId = pm.ProductId WHERE pi.itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("pi") & " ")
                End If
            End If
            If db.dt.Rows.Count = 0 AndAlso Not String.IsNullOrEmpty(stockBarcode) Then
                db.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion], ISNULL(item_type, '') AS [item_type] FROM product_master_quick_search WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                If db.dt.Rows.Count = 0 Then
                    db.gettable("SELECT pi.ProductId, ISNULL(pi.conversion,1) AS [conversion], ISNULL(pm.item_type, '') AS [item_type] FROM product_items pi LEFT JOIN Product_master pm ON pi.ProductId = pm.ProductId WHERE pi.barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("pi") & " ")
                End If
            End If
        Else
            ' For PostgreSQL
            ' Priority 1: Try to find ProductId using stockItemId (most reliable)
            If Not String.IsNullOrEmpty(stockItemId) Then
                ' Same order as on SQL Server, with COALESCE in place of ISNULL.
                db.gettable("SELECT ProductId, COALESCE(conversion, 1) AS conversion, COALESCE(item_type, '') AS item_type FROM product_master_quick_search WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                If db.dt.Rows.Count = 0 Then
                    db.gettable("SELECT pi.ProductId, COALESCE(pi.conversion, 1) AS conversion, COALESCE(pm.item_type, '') AS item_type FROM product_items pi LEFT JOIN Product_master pm ON pi.ProductId = pm.ProductId WHERE pi.itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("pi"))
                End If
            End If

            ' Priority 2: Try barcode if itemId didn't work
            If db.dt.Rows.Count = 0 AndAlso Not String.IsNullOrEmpty(stockBarcode) Then
                db.gettable("SELECT ProductId, COALESCE(conversion, 1) AS conversion, COALESCE(item_type, '') AS item_type FROM product_master_quick_search WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                If db.dt.Rows.Count = 0 Then
                    db.gettable("SELECT pi.ProductId, COALESCE(pi.conversion, 1) AS conversion, COALESCE(pm.item_type, '') AS item_type FROM product_items pi LEFT JOIN Product_master pm ON pi.ProductId = pm.ProductId WHERE pi.barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("pi"))
                End If
            End If
        End If


        ' When no product row is found the stock limit cannot be applied, so the Else branch lets
        ' the item through.
        If db.dt.Rows.Count > 0 Then
            Dim itemType As String = If(db.dt.Columns.Contains("item_type"), db.dt.Rows(0)("item_type").ToString(), "")
            If itemType.Equals("service", StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
            ' Reading columns 0 and 1 by position depends on every lookup above selecting
            ' ProductId first and conversion second.
            RequiredProductId = db.dt.Rows(0)(0).ToString()
            ' Get conversion factor: _conv or 1
            RequiredConversion = Val(db.dt.Rows(0)(1).ToString())
            ' Val yields 0 for a non-numeric value; resetting any factor of zero or below to 1
            ' keeps the requested quantity from being zeroed or made negative.
            If RequiredConversion <= 0 Then
                RequiredConversion = 1
            End If
        Else
            Return True
        End If

        ' Stock rows of the product are summed as CurrentStock times their own conversion and
        ' rounded to a whole number. For example, 2 at factor 12 plus 6 at factor 1 gives 30. On
        ' SQL Server a product with no stock rows gives NULL, which the IsDBNull check leaves at
        ' 0; PostgreSQL wraps the sum in COALESCE instead.
        Dim db1 As Object = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection(), New Class1())
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            db1.gettable("SELECT CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) FROM [STOCK] WHERE ProductId = '" & RequiredProductId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
        Else
            ' For PostgreSQL - Convert stock to base units
            db1.gettable("SELECT CAST(ROUND(COALESCE(SUM(CurrentStock * COALESCE(conversion, 1)), 0), 0) AS INTEGER) FROM stock WHERE ProductId = '" & RequiredProductId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
        End If
        If db1.dt.Rows.Count > 0 AndAlso Not IsDBNull(db1.dt.Rows(0)(0)) Then
            AvailableQty = Val(db1.dt.Rows(0)(0).ToString())
        End If
        ' Only while editing a saved voucher with a known number and transaction table. The
        ' quantity this voucher already recorded for the product is added to the available stock.
        ' The grid still holds those quantities and counts them below, so the voucher is not
        ' charged twice for them.
        If Editing_Label.Visible AndAlso Not String.IsNullOrWhiteSpace(invoicenotxt.Text) AndAlso Not String.IsNullOrWhiteSpace(TransactionTableName) Then

            Dim db_1 As Object
            If Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server Then
                db_1 = New Class_postgresqlConnection()
            Else
                db_1 = New Class1()
            End If

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                Dim voucherTypeFilter As String = ""
                ' When a voucher type is set, lines of that type or with no type are accepted.
                If Not String.IsNullOrWhiteSpace(voucherId) Then
                    voucherTypeFilter = " AND (A.[voucher_type_id] = '" & voucherId.Replace("'", "''") & "' OR A.[voucher_type_id] IS NULL)"
                End If
                db_1.gettable("SELECT CAST(ROUND(ISNULL(SUM(ISNULL(A.[qty], 0) * ISNULL(B.[conversion], 1)), 0), 0) AS INT) FROM [" & TransactionTableName & "] A INNER JOIN [product_items] B ON A.[itemid] = B.[itemId] AND " & GetCompanyBranchFilter("B") & " WHERE A.[voucher_no] = '" & invoicenotxt.Text.Replace("'", "''") & "'" & voucherTypeFilter & " AND B.[ProductId] = '" & RequiredProductId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("A"))
            Else
                ' PostgreSQL reaches the voucher number through the invoice table by voucher_no_id
                ' and matches the product through product_items.product_name_id, with the branch
                ' filter applied to the invoice alias.
                db_1.gettable("SELECT CAST(ROUND(COALESCE(SUM(COALESCE(A.qty, 0) * COALESCE(PI.conversion, 1)), 0), 0) AS INTEGER) FROM public." & TransactionTableName.ToLower() & " A INNER JOIN public." & InvoiceTableName.ToLower() & " INV ON A.voucher_no_id = INV.id INNER JOIN public.product_items PI ON A.barcode_id = PI.id WHERE INV.voucher_no = '" & invoicenotxt.Text.Replace("'", "''") & "' AND PI.product_name_id = '" & RequiredProductId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("INV"))
            End If

            ' Unlike the earlier reads, dt is also checked for Nothing here before the saved
            ' quantity is added.
            If db_1.dt IsNot Nothing AndAlso db_1.dt.Rows.Count > 0 AndAlso Not IsDBNull(db_1.dt.Rows(0)(0)) Then
                AvailableQty += Val(db_1.dt.Rows(0)(0).ToString())
            End If
        End If


        ' If specialQty is provided, it means we're checking a specific row's quantity
        ' Calculate total allocated quantity from all OTHER rows with the same product/item
        If specialQty > 0 Then
            ' Track whether we've already counted the specific row's quantity
            Dim specificRowCounted As Boolean = False

            ' The row being edited still shows its old Qty in the grid. So the first row that
            ' matches by item id, or by barcode, is counted as specialQty times the required
            ' factor instead. Every other row is counted with its own Qty when it resolves to the
            ' same product.
            For Each Row As DataGridViewRow In DataGridView1.Rows
                If Not Row.IsNewRow Then
                    Dim RowProductId As String = If(Row.Cells("productId").Value IsNot Nothing, Row.Cells("productId").Value.ToString(), "")
                    Dim RowItemId As String = If(Row.Cells("itemId").Value IsNot Nothing, Row.Cells("itemId").Value.ToString(), "")
                    Dim RowBarcode As String = If(Row.Cells("Barcode").Value IsNot Nothing, Row.Cells("Barcode").Value.ToString(), "")

                    ' Check if this row matches the specific row we're checking
                    Dim isSpecificRow As Boolean = False
                    ' The item id test wins; a row is matched by barcode only when no item id was
                    ' passed or the item id does not match.
                    If Not String.IsNullOrEmpty(stockItemId) AndAlso RowItemId = stockItemId Then
                        isSpecificRow = True
                    ElseIf Not String.IsNullOrEmpty(stockBarcode) AndAlso RowBarcode = stockBarcode Then
                        isSpecificRow = True
                    End If

                    ' The first specific row counts specialQty instead of its own quantity
                    If isSpecificRow AndAlso Not specificRowCounted Then
                        ' Only the first matching row is replaced. Later rows with the same item
                        ' id fall through to product matching, so duplicates still count with
                        ' their own Qty.
                        AllocatedQty += (specialQty * RequiredConversion)
                        specificRowCounted = True
                    Else
                        ' Check if Row matches the required product
                        ' First try using row's ProductId
                        Dim rowMatches As Boolean = False
                        Dim rowConversion As Decimal = 1

                        ' When the stored productId is empty or different, the product is resolved
                        ' from the row's item id or barcode through GetItemProductIdAndConversion.
                        ' The row counts only if that call returns True and the looked-up id
                        ' equals the required product.
                        If Not String.IsNullOrEmpty(RowProductId) AndAlso RowProductId = RequiredProductId Then
                            ' Row has ProductId and it matches
                            rowMatches = True
                            ' Get conversion for this row's ProductId/ItemId/Barcode
                            GetItemProductIdAndConversion(RowItemId, RowBarcode, RowProductId, rowConversion)
                        Else
                            ' Row doesn't have ProductId or it doesn't match - look it up from ItemId or Barcode
                            Dim lookedUpProductId As String = ""
                            If GetItemProductIdAndConversion(RowItemId, RowBarcode, lookedUpProductId, rowConversion) Then
                                If lookedUpProductId = RequiredProductId Then
                                    rowMatches = True
                                End If
                            End If
                        End If

                        If rowMatches Then
                            ' Convert Row quantity to base units using its conversion factor
                            AllocatedQty += (Val(Row.Cells("Qty").Value) * rowConversion)
                        End If
                    End If
                End If
            Next

            ' If no row matched the specific row, count its quantity here
            If Not specificRowCounted Then
                ' Covers a row not yet in the grid, so specialQty is always counted exactly once.
                AllocatedQty += (specialQty * RequiredConversion)
            End If
        Else
            ' Not a special row check - calculate total allocated quantity from all rows
            For Each Row As DataGridViewRow In DataGridView1.Rows
                ' Without specialQty, every grid row of the product counts with its Qty, and the
                ' quantity about to be added is counted on top after the loop.
                If Not Row.IsNewRow Then
                    Dim RowProductId As String = If(Row.Cells("productId").Value IsNot Nothing, Row.Cells("productId").Value.ToString(), "")
                    Dim RowItemId As String = If(Row.Cells("itemId").Value IsNot Nothing, Row.Cells("itemId").Value.ToString(), "")
                    Dim RowBarcode As String = If(Row.Cells("Barcode").Value IsNot Nothing, Row.Cells("Barcode").Value.ToString(), "")

                    ' Check if Row matches the required product
                    ' First try using row's ProductId
                    Dim rowMatches As Boolean = False
                    Dim rowConversion As Decimal = 1

                    If Not String.IsNullOrEmpty(RowProductId) AndAlso RowProductId = RequiredProductId Then
                        ' Row has ProductId and it matches
                        rowMatches = True
                        ' Get conversion for this row's ProductId/ItemId/Barcode
                        GetItemProductIdAndConversion(RowItemId, RowBarcode, RowProductId, rowConversion)
                    Else
                        ' Row doesn't have ProductId or it doesn't match - look it up from ItemId or Barcode
                        Dim lookedUpProductId As String = ""
                        If GetItemProductIdAndConversion(RowItemId, RowBarcode, lookedUpProductId, rowConversion) Then
                            If lookedUpProductId = RequiredProductId Then
                                rowMatches = True
                            End If
                        End If
                    End If

                    If rowMatches Then
                        ' Convert Row quantity to base units using its conversion factor
                        AllocatedQty += (Val(Row.Cells("Qty").Value) * rowConversion)
                    End If
                End If
            Next

            ' Normal behavior: add the quantity from search box or qtytxt (converted to base units)
            Dim searchQty As Decimal = 1
            ' The pending quantity is 1 unless the search mode is FullTextBox. In that mode it
            ' comes from qtytxt, falling back to 1 for text that is empty, non-numeric or not
            ' positive.
            If productSearchBy = "FullTextBox" Then
                searchQty = Val(qtytxt.Text)
                If searchQty <= 0 Then
                    searchQty = 1
                End If
            End If

            ' Example: one grid row with Qty 2 at factor 12 gives 24, and a pending 1 at factor 12
            ' adds 12, so AllocatedQty is 36. Against 30 available the check fails.
            AllocatedQty += (searchQty * RequiredConversion)
        End If

        ' Check if requested quantity is more than available quantity
        If AvailableQty >= AllocatedQty Then
            ' Equal amounts pass, so 36 allocated against 36 available is accepted.
            Return True
        Else
            Dim requiredDisplay As String
            Dim availableDisplay As String

            ' For factors above 1 the available base units are also shown as whole units and
            ' leftover pieces. For 30 at factor 12, Floor(30/12) is 2 and 30 Mod 12 is 6, shown as
            ' [2/6].
            If RequiredConversion > 1 Then
                ' Show available stock as volume and pieces for multiple conversion products
                Dim availableVolume As Integer = CInt(Math.Floor(AvailableQty / RequiredConversion))
                Dim availablePieces As Integer = CInt(AvailableQty Mod RequiredConversion)
                requiredDisplay = If(language = "AR", "الكمية المطلوبة: ", "Required Qty: ") & AllocatedQty & If(language = "AR", " (الوحدة الأساسية)", " (Base Units)")
                availableDisplay = If(language = "AR", "الرصيد المتاح: ", "Available Qty: ") & AvailableQty & If(language = "AR", " (الوحدة الأساسية)", " (Base Units)") & String.Format(" [{0}/{1}]", availableVolume, availablePieces)
            Else
                requiredDisplay = If(language = "AR", "الكمية المطلوبة: ", "Required Qty: ") & AllocatedQty
                availableDisplay = If(language = "AR", "الرصيد المتاح: ", "Available Qty: ") & AvailableQty
            End If

            Dim msg As String = If(language = "AR", "تنبيه المخزون", "Stock Warning")
            ' Labels are Arabic when language is "AR", otherwise English. The message is modal, so
            ' False is returned only after the user closes it.
            MsgBox(requiredDisplay & vbNewLine & availableDisplay, MsgBoxStyle.Critical, msg)
            Return False
        End If
    End Function


    ' Check if item is a service type
    Private Function IsServiceItem(Optional ByVal stockBarcode As String = "", Optional ByVal stockItemId As String = "") As Boolean
        ' The item id is preferred over the barcode. When both are empty no query runs and the
        ' result is False.
        Try
            Dim db As Object = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection(), New Class1())
            Dim itemTypeQuery As String = ""

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If Not String.IsNullOrEmpty(stockItemId) Then
                    itemTypeQuery = "SELECT ISNULL(item_type, '') FROM product_master_quick_search WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
                ElseIf Not String.IsNullOrEmpty(stockBarcode) Then
                    itemTypeQuery = "SELECT ISNULL(item_type, '') FROM product_master_quick_search WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
                End If
            Else
                If Not String.IsNullOrEmpty(stockItemId) Then
                    itemTypeQuery = "SELECT COALESCE(item_type, '') FROM product_master_quick_search WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
                ElseIf Not String.IsNullOrEmpty(stockBarcode) Then
                    itemTypeQuery = "SELECT COALESCE(item_type, '') FROM product_master_quick_search WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
                End If
            End If

            If Not String.IsNullOrEmpty(itemTypeQuery) Then
                db.gettable(itemTypeQuery)
                If db.dt.Rows.Count > 0 Then
                    Dim itemType As String = db.dt.Rows(0)(0).ToString()
                    If itemType.Equals("service", StringComparison.OrdinalIgnoreCase) Then
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            ' If there's an error, default to false (check stock normally)
        End Try
        ' Reached when nothing was found or the type is not service, and also after any exception
        ' is swallowed, so a failed lookup treats the item as stock-tracked.
        Return False
    End Function

End Class
