' Handles editing in the voucher line grid and refreshes unit-dependent prices. When a grid cell
' starts editing, the qty, price, discount and item_total columns get a keystroke filter, and the
' unit combo commits its edit at once. Changing the separate unit combo looks up the product row
' for that unit and rewrites the barcode, item id, VAT and price boxes. Grid key handling checks
' expiry stock for an entered code and confirms row deletion, then recomputes the net amount. Two
' helpers compare a line price with an average from purchase history, or return an item's minimum
' sale price.
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid reuses one editing control across cells, so each handler is removed before it may
    ''' be re-added. Without the RemoveHandler, every edit would add another subscription and the
    ''' handler would run several times per event.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Try
            If TypeOf e.Control Is TextBox Then
                Dim tb As TextBox = CType(e.Control, TextBox)
                RemoveHandler tb.KeyPress, AddressOf tb_KeyPress
                ' The column name is lowercased, so the matches below do not depend on letter
                ' case.
                Dim columnName As String = DataGridView1.CurrentCell.OwningColumn.Name.ToLower()

                If columnName = "qty" OrElse columnName = "price" OrElse columnName = "discount" OrElse columnName = "item_total" Then
                    AddHandler tb.KeyPress, AddressOf tb_KeyPress
                End If

            ElseIf TypeOf e.Control Is ComboBox Then
                Dim cb As ComboBox = CType(e.Control, ComboBox)
                RemoveHandler cb.SelectionChangeCommitted, AddressOf combo_SelectionChangeCommitted
                Dim columnName As String = DataGridView1.CurrentCell.OwningColumn.Name.ToLower()
                ' Only the unit column commits on selection; combos in other columns keep the
                ' grid's normal commit behaviour.
                If columnName = "unit" Then
                    AddHandler cb.SelectionChangeCommitted, AddressOf combo_SelectionChangeCommitted
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Any key that is not a control key, a digit or '.' is swallowed, so a minus sign cannot be
    ''' typed. Example: typing "1a.5." into an empty box leaves "1.5". The 'a' fails the first test,
    ''' and the second '.' fails the second test because the text already holds a dot.
    ''' </summary>
    Private Sub tb_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c Then
            e.Handled = True
        End If
        ' only allow one decimal point
        If e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    Private Sub combo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' BeginInvoke posts EndEdit to run after this event handler has returned. The
            ' selection the user committed is then in place when the grid ends the edit.
            Me.BeginInvoke(Sub()
                               Try
                                   DataGridView1.EndEdit()
                               Catch ex2 As Exception
                               End Try
                           End Sub)
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Runs only in "FullTextBox" search mode and only when both a product id and a unit are
    ''' present.
    ''' </summary>
    Private Sub umcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles umcombo.SelectedIndexChanged
        Try
            If productSearchBy = "FullTextBox" Then
                If product_ProductId <> "" AndAlso umcombo.Text <> "" Then
                    Dim unit As String
                    unit = umcombo.Text
                    Dim dt As New Class1
                    ' Fetches every row for this product and unit within the company and branch
                    ' filter. Single quotes are doubled so the values stay inside their SQL
                    ' literals.
                    dt.gettable("SELECT [barcode] ,[unit] ,[cost] ,[sale_price] ,[wholesale_price] ,[discount] ,[disc_type],[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[itemId] FROM [product_master_quick_search] WHERE ProductId = '" & product_ProductId.Replace("'", "''") & "' AND unit = N'" & unit.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                    If dt.dt.Rows.Count > 0 Then
                        Dim match As DataRow = Nothing
                        ' A row is preferred when its barcode equals the typed barcode or its
                        ' itemId equals the current item id; otherwise the first row is used.
                        ' Example: with rows for barcodes A and B, a barcode box holding B picks
                        ' B. With an empty box and no item id, A is picked.
                        For Each dr As DataRow In dt.dt.Rows
                            If (barcode_txt.Text.Trim() <> "" AndAlso dr("barcode").ToString().Trim() = barcode_txt.Text.Trim()) OrElse (product_itemId <> "" AndAlso dr("itemId").ToString() = product_itemId) Then
                                match = dr
                                Exit For
                            End If
                        Next
                        If match Is Nothing Then match = dt.dt.Rows(0)

                        Dim selectedBarcode As String = match("barcode").ToString()
                        Dim selectedItemId As String = match("itemId").ToString()
                        ' Fields are rewritten only when the chosen row differs from the current
                        ' barcode or item id. Choosing the unit already shown therefore leaves a
                        ' hand-edited price alone.
                        If barcode_txt.Text <> selectedBarcode OrElse product_itemId <> selectedItemId Then
                            barcode_txt.Text = selectedBarcode
                            product_itemId = selectedItemId
                            vattxt.Text = Val(match("vat_cgst_rate").ToString())
                            Dim unitCost As Decimal = CDec(Val(match("cost").ToString()))
                            Dim unitSalePrice As Decimal = CDec(Val(match("sale_price").ToString()))
                            Dim unitWholesalePrice As Decimal = CDec(Val(match("wholesale_price").ToString()))
                            Dim unitPriceBase As Decimal = 0.0

                            ' Parent vouchers listed in the shared purchase-price collection take
                            ' their price from cost. All other vouchers use the wholesale or sale
                            ' price, depending on the wholesale radio button.
                            If Class_sharedData.parentVouchers_for_purchase_Price.Contains(Parent_Voucher) Then
                                unitPriceBase = unitCost
                            Else
                                If wholesale_rad.Checked = True Then unitPriceBase = unitWholesalePrice Else unitPriceBase = unitSalePrice
                            End If
                            Dim vatRate As Decimal = CDec(Val(match("vat_cgst_rate").ToString()))
                            ' Val reads leading numeric text and gives 0 for non-numeric text.
                            ' Example: base 100 and a VAT rate of 15 give 100 + 1500/100 = 115.
                            Dim unitPriceIncl As Decimal = unitPriceBase + ((unitPriceBase * vatRate) / 100)

                            If inclusiveTaxPrice_checkbox.Checked = True Then pricetxt.Text = Format(unitPriceIncl, DecimalPoint) Else pricetxt.Text = Format(unitPriceBase, DecimalPoint)
                            ' For purchase invoices and opening stock, the sale price box is
                            ' filled too, with the same inclusive or exclusive rule as the main
                            ' price.
                            If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Then
                                Dim unitSalePriceIncl As Decimal = unitSalePrice + ((unitSalePrice * vatRate) / 100)
                                If inclusiveTaxPrice_checkbox.Checked = True Then salesPriceTxt.Text = Format(unitSalePriceIncl, DecimalPoint) Else salesPriceTxt.Text = Format(unitSalePrice, DecimalPoint)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' e.RowIndex is the first new row and e.RowCount is how many were added, so each new row gets
    ''' a height of 30.
    ''' </summary>
    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        Try
            For i As Integer = 0 To e.RowCount - 1
                DataGridView1.Rows(e.RowIndex + i).Height = 30
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When exp is 1 and Enter is pressed in column 0 or 1 with a non-empty value, the stock lookup
    ''' runs by barcode with sku_stock &gt; 0, then by sub_barcode. If more than one row matches,
    ''' Enter is suppressed and focus moves to DataGridView3. Both branches query with the value in
    ''' column 0.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        Try
            If exp = 1 Then
                If DataGridView1.CurrentCell.ColumnIndex = 0 Then
                    If e.KeyCode = Keys.Enter Then
                        If DataGridView1.CurrentRow.Cells("barcode").Value = "" Then
                        Else
                            obj.cmd.Parameters.Clear()

                            obj.gettable("SELECT [barcode] FROM [item_expire_view]  where [sku_stock]>0 and barcode =   '" & Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value).Replace("'", "''") & "'")
                            If obj.dt.Rows.Count > 0 Then
                            Else
                                obj.gettable("SELECT [barcode] FROM [item_expire_view]  where [Total_Stock_IN_UPC]>0 and sub_barcode =  '" & Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value).Replace("'", "''") & "'")
                            End If

                            ' The count comes from whichever query ran last. A single match, or
                            ' none, lets Enter move through the grid as usual.
                            If obj.dt.Rows.Count > 1 Then
                                e.SuppressKeyPress = True
                                DataGridView3.Focus()
                            End If

                        End If
                    End If
                ElseIf DataGridView1.CurrentCell.ColumnIndex = 1 Then
                    If e.KeyCode = Keys.Enter Then
                        If DataGridView1.CurrentRow.Cells(1).Value = "" Then
                        Else
                            obj.cmd.Parameters.Clear()
                            obj.gettable("SELECT [barcode] FROM [item_expire_view]  where [sku_stock]>0 and barcode =   '" & Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value).Replace("'", "''") & "'")
                            If obj.dt.Rows.Count > 0 Then
                            Else
                                obj.gettable("SELECT [barcode] FROM [item_expire_view]  where [Total_Stock_IN_UPC]>0 and sub_barcode =  '" & Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value).Replace("'", "''") & "'")
                            End If
                            If obj.dt.Rows.Count > 1 Then
                                e.SuppressKeyPress = True
                                DataGridView3.Focus()
                            End If

                        End If
                    End If


                Else
                End If
            End If

            ' Deletion needs a selected row whose del_btn cell is not read-only. Otherwise the key
            ' is suppressed and the grid removes nothing.
            If e.KeyCode = Keys.Delete Then

                If DataGridView1.SelectedRows.Count > 0 AndAlso DataGridView1.SelectedRows(0).Cells("del_btn").ReadOnly = False Then
                    Dim msg As String
                    If language = "AR" Then
                        msg = "هل تريد إزالة هذا المنتج"
                    Else
                        msg = "Do you want Remove this Product"
                    End If


                    If MsgBox(msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        e.SuppressKeyPress = True
                        If DataGridView1.SelectedRows.Count > 0 Then
                            ' When expire_check is 1, the temp row is deleted, matched by pc_name,
                            ' the current row's barcode and its column 3 value. The grid row
                            ' removed is SelectedRows(0), and netamount then recalculates the
                            ' totals.
                            If expire_check = 1 Then
                                obj.execon("delete Item_temp_data WHERE pc_name='" & Convert.ToString(pc_name).Replace("'", "''") & "' and barcode='" & Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value).Replace("'", "''") & "' and batch_no='" & Convert.ToString(DataGridView1.CurrentRow.Cells(3).Value).Replace("'", "''") & "'")
                            Else
                            End If
                            DataGridView1.Rows.RemoveAt(DataGridView1.SelectedRows(0).Index)
                            netamount()
                            grid_focus()
                        End If
                    Else
                        ' The key is suppressed even when the user answers No, so the grid never
                        ' performs its own row deletion.
                        e.SuppressKeyPress = True
                    End If
                Else
                    e.SuppressKeyPress = True
                End If
            Else

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' Sets a 1-based row number in the row header on every formatting pass, so numbers follow
        ' deletions. Example: after the first of three rows is removed, the others show 1 and 2.
        Me.DataGridView1.Rows(e.RowIndex).HeaderCell.Value = CStr(e.RowIndex + 1)
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Keeps grid data errors, such as a value that does not fit its column, from raising an
        ' exception.
        e.ThrowException = False
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        ' Runs the minimum-quantity check with empty arguments on each selection change.
        CheckMinQtyAlert("", "")
    End Sub

    ''' <summary>
    ''' Stores the current stock for the row's barcode in the stock field, or 0 when there is none.
    ''' It then walks purchase history from the newest voucher back. The running quantity and
    ''' average price are read from columns 5 and 7.
    ''' </summary>
    Private Sub min_sell_price()
        Dim i As Integer
        Dim runningQty As Decimal
        Dim stockQty As Decimal
        Dim last_price As Decimal
        Dim priceFound As Integer = 0

        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT [CurrentStock],conversion,[min_stock],[max_stock]   FROM [STOCK] where barcode = '" & Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value).Replace("'", "''") & "' and  " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            stock = Val(obj.dt.Rows(0)(0).ToString)
        Else
            stock = 0
        End If

        obj.gettable("SELECT ROW_NUMBER() OVER (ORDER BY voucher_no desc) AS RowNum,voucher_no ,barcode,qty,price, SUM(qty) OVER(ORDER BY voucher_no desc) sum_qty,SUM(price) OVER(ORDER BY voucher_no desc) sum_price,SUM(price) OVER(ORDER BY voucher_no desc)/ROW_NUMBER() OVER (ORDER BY voucher_no desc) as Average FROM [purchase_transaction]   WHERE barcode='" & Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value).Replace("'", "''") & "'  ORDER BY voucher_no desc ")

        ' last_price is the running average at the first row where the running quantity reaches
        ' the stock. Example: stock 12 with purchases of 5 at 10 and then 10 at 8 gives running
        ' totals 5 and 15, so last_price is (10+8)/2 = 9. When total purchases stay below stock,
        ' last_price stays 0.
        For i = 0 To obj.dt.Rows.Count - 1
            stockQty = Convert.ToDecimal(stock)
            runningQty = obj.dt.Rows(i)(5).ToString
            If priceFound = 0 Then
                If stockQty > runningQty Then
                Else
                    last_price = obj.dt.Rows(i)(7).ToString
                    priceFound = 1
                End If
            Else
            End If

        Next

        ' A price below last_price shows a message, sends Up, and colours the row tomato.
        ' Otherwise the row style is reset and Home is sent.
        If DataGridView1.CurrentRow.Cells("price").Value < last_price Then
            MessageBox.Show("سعر البيع دون سعر التكلفة")
            SendKeys.Send("{up}")
            DataGridView1.CurrentRow.DefaultCellStyle.BackColor = Color.Tomato

        Else
            DataGridView1.CurrentRow.DefaultCellStyle = Nothing
            SendKeys.Send("{HOME}")

        End If

    End Sub
    ''' <summary>
    ''' itemId takes precedence over barcode, and with both empty no query runs. The result is
    ''' min_sale_price when it is positive, otherwise sale_price. Example: a minimum of 0 and a sale
    ''' price of 25 return 25. A missing row or an exception leaves both at 0, so 0 is returned.
    ''' </summary>
    Private Function GetMinSalePriceForItem(itemId As String, barcode As String) As Decimal
        Dim minSalePrice As Decimal = 0
        Dim salePrice As Decimal = 0
        Try
            Dim sql As String = ""
            If Not String.IsNullOrEmpty(itemId) Then
                sql = "SELECT ISNULL(min_sale_price, 0) AS min_sale_price, ISNULL(sale_price, 0) AS sale_price FROM product_items WHERE itemId = '" & itemId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
            ElseIf Not String.IsNullOrEmpty(barcode) Then
                sql = "SELECT ISNULL(min_sale_price, 0) AS min_sale_price, ISNULL(sale_price, 0) AS sale_price FROM product_items WHERE barcode = '" & barcode.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
            End If

            If sql <> "" Then
                Dim dt As New Class1
                dt.gettable(sql)
                If dt.dt.Rows.Count > 0 Then
                    minSalePrice = CDec(Val(dt.dt.Rows(0)("min_sale_price").ToString()))
                    salePrice = CDec(Val(dt.dt.Rows(0)("sale_price").ToString()))
                End If
            End If
        Catch
        End Try

        If minSalePrice > 0D Then Return minSalePrice
        Return salePrice
    End Function
End Class
