' Writes each filled line of the voucher grid to the database as a transaction row under the
' invoice header with the number in invoicenotxt. Save_Transaction resolves the header id once,
' then walks DataGridView1. For each row it computes the discount, taxes and totals and binds them
' as parameters on the shared obj.cmd. The mode argument chooses the target: "saveBtn" writes
' final transaction rows, and "holdBtn" writes to holded_transaction. When the selected server is
' not the default one, a PostgreSQL-shaped insert is used instead, with barcode and store ids
' looked up by name and cached for the call. The header rows are only read here, never written, so
' the header should be saved before this runs.
Imports System.Runtime.Remoting
Imports CrystalDecisions.CrystalReports.Engine
Imports RALDANO.Base64ImageConverter
Imports RALDANO.BarcodeLibrary
Imports RALDANO.RALDANO_Ai
Imports RALDANO.StockCalculation
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Globalization
Imports System.Web

Partial Public Class voucherForm
    Inherits Form

    ''' <summary>
    ''' Called with "saveBtn" or "holdBtn". Any other mode still runs the per-row calculation and
    ''' parameter binding but writes nothing.
    ''' </summary>
    Private Sub Save_Transaction(ByVal mode As String)

        Dim Item_Id, itemDescription, Barcode As String
        Dim um As String
        Dim qty, price As Decimal
        Dim disc_type As String
        Dim item_discount As Decimal
        Dim vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount, igst_percentage, igst_amount,
            cess_percentage, cess_amount As Decimal
        Dim expDateCell As Object
        ' These caches live only for this call and ignore case in their keys. Each distinct store
        ' name or barcode is queried at most once per save, and names that found nothing are
        ' cached as DBNull.
        Dim pgStoreCache As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Dim pgBarcodeCache As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ' Starts as DBNull, so rows saved without a known header id get a null invoice_no_id.
        Dim invoiceIdNumeric As Object = DBNull.Value
        ' A positive lastSavedInvoiceId from the header save is used as is. Otherwise, on the
        ' default server only, the newest header with this voucher number in the current company
        ' and branch is read, and its id is kept in lastSavedInvoiceId for later calls.
        If lastSavedInvoiceId > 0 Then
            invoiceIdNumeric = lastSavedInvoiceId
        ElseIf Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable($"SELECT TOP 1 id FROM [{InvoiceTableName}] WHERE [voucher_no] = '{invoicenotxt.Text.Replace("'", "''")}' AND {GetCompanyBranchFilter("")} ORDER BY id DESC")
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                invoiceIdNumeric = Val(obj.dt.Rows(0)(0).ToString())
                lastSavedInvoiceId = CLng(Val(invoiceIdNumeric))
            End If
        End If

        For RowIndex = 0 To DataGridView1.RowCount - 1

            ' The grid's placeholder row for new entries holds no data and is never saved.
            If DataGridView1.Rows(RowIndex).IsNewRow Then Continue For
            'we need to exit before processing if anthing is empty for that row

            Item_Id = If(DataGridView1("itemId", RowIndex).Value Is Nothing, "", DataGridView1("itemId", RowIndex).Value.ToString().Trim())
            Barcode = If(DataGridView1("Barcode", RowIndex).Value Is Nothing, "", DataGridView1("Barcode", RowIndex).Value.ToString().Trim())
            itemDescription = If(DataGridView1("Description", RowIndex).Value Is Nothing, "", DataGridView1("Description", RowIndex).Value.ToString().Trim())
            ' A missing Qty cell reads as "0". Val takes only the leading numeric part, so text
            ' that does not start with a number also counts as 0 and the row is skipped.
            Dim qtyStr As String = If(DataGridView1("Qty", RowIndex).Value Is Nothing, "0", DataGridView1("Qty", RowIndex).Value.ToString())
            qty = Val(qtyStr)

            ' A row is saved when it names an item by a positive id, a barcode or a description,
            ' and its quantity is not zero. Negative quantities pass this test.
            If (Val(Item_Id) > 0 OrElse Barcode <> "" OrElse itemDescription <> "") AndAlso qty <> 0 Then

                ' obj.cmd is shared by every row, so its parameters are cleared first; otherwise
                ' the previous row's values would still be on the command.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                obj.cmd.Parameters.AddWithValue("@invoice_no_id", If(invoiceIdNumeric Is Nothing, DBNull.Value, CType(invoiceIdNumeric, Object)))
                obj.cmd.Parameters.AddWithValue("@inv_no", invoicenotxt.Text)

                ' An empty item id is bound as "0". The earlier test may have let such a row
                ' through on its barcode or description alone.
                Item_Id = If(Not String.IsNullOrEmpty(Item_Id), Item_Id, "0")
                obj.cmd.Parameters.AddWithValue("@itemId", Item_Id)

                ' Size and colour cells that are unset or DBNull are stored as empty strings.
                Dim sizeName As String = If(DataGridView1("sizeCombo", RowIndex).Value IsNot Nothing AndAlso Not IsDBNull(DataGridView1("sizeCombo", RowIndex).Value), DataGridView1("sizeCombo", RowIndex).Value.ToString(), "")
                Dim colorName As String = If(DataGridView1("colorCombo", RowIndex).Value IsNot Nothing AndAlso Not IsDBNull(DataGridView1("colorCombo", RowIndex).Value), DataGridView1("colorCombo", RowIndex).Value.ToString(), "")

                um = DataGridView1("Unit", RowIndex).Value 'um - unit of measurement

                ' Qty, Price, the discount and the rate cells are converted to Decimal directly
                ' rather than through Val. A cell holding DBNull or non-numeric text raises an
                ' exception at these lines.
                qty = DataGridView1("Qty", RowIndex).Value
                price = DataGridView1("Price", RowIndex).Value

                disc_type = DataGridView1("disctype", RowIndex).Value
                Dim headerDiscValue As Decimal = DataGridView1("Discount", RowIndex).Value
                Dim headerDiscountedAmount As Decimal
                ' A "%" discount is a percentage of qty * price, and any other type is a flat
                ' amount. Example: qty 2, price 50, discount 10 "%" gives 10, so
                ' headerDiscountedAmount is 100 - 10 = 90.
                item_discount = If(disc_type = "%", (qty * price * headerDiscValue) / 100, headerDiscValue)
                ' A flat discount is subtracted once from the whole line, not once per unit.
                headerDiscountedAmount = Val(qty * price) - item_discount

                vat_cgst_percentage = DataGridView1("vat_cgst_rate", RowIndex).Value
                sgst_percentage = DataGridView1("sgst_rate", RowIndex).Value
                igst_percentage = DataGridView1("igstrate", RowIndex).Value
                cess_percentage = DataGridView1("cessRate", RowIndex).Value

                vat_cgst_amount = 0
                sgst_amount = 0
                igst_amount = 0
                cess_amount = 0
                ' The display values start as the gross figures and are replaced below only when
                ' prices include tax. They are what get stored as price, discount and subtotal.
                Dim displayPrice As Decimal = price
                Dim displayTotal As Decimal = headerDiscountedAmount
                Dim displayDiscount As Decimal = item_discount
                Dim totalInclusiveTaxes As Decimal = 0

                ' When prices include tax, the stored price, discount and subtotal are the pre-tax
                ' parts, and the line total stays gross. Example: qty 1, price 118, no discount,
                ' CGST 9 and SGST 9 give taxRate 18, displayTotal 118 / 1.18 = 100, each tax
                ' amount 118 * 9 / 118 = 9, and totalInclusiveTaxes 118.
                If inclusiveTaxPrice_checkbox.Checked Then
                    Dim taxRate As Decimal = vat_cgst_percentage + sgst_percentage + igst_percentage + cess_percentage
                    ' With all rates at zero nothing is divided, so the display values stay gross
                    ' and every tax amount stays 0.
                    If taxRate > 0D Then
                        displayPrice = price / (1D + (taxRate / 100D))
                        displayTotal = headerDiscountedAmount / (1D + (taxRate / 100D))
                        displayDiscount = item_discount / (1D + (taxRate / 100D))

                        ' Dividing by (100 + taxRate) gives each rate's share of the gross amount,
                        ' so the four amounts add up to headerDiscountedAmount minus displayTotal.
                        vat_cgst_amount = (headerDiscountedAmount * vat_cgst_percentage) / (100 + taxRate)
                        sgst_amount = (headerDiscountedAmount * sgst_percentage) / (100 + taxRate)
                        igst_amount = (headerDiscountedAmount * igst_percentage) / (100 + taxRate)
                        cess_amount = (headerDiscountedAmount * cess_percentage) / (100 + taxRate)
                    End If
                    ' The gross amount already contains the tax, so the discounted amount itself
                    ' is the line total.
                    totalInclusiveTaxes = headerDiscountedAmount
                Else
                    ' Exclusive prices add tax on top of the discounted amount. Example: a
                    ' subtotal of 100 with CGST 9 and SGST 9 gives amounts of 9 and 9 and an
                    ' Item_total of 118.
                    vat_cgst_amount = (headerDiscountedAmount * vat_cgst_percentage) / 100
                    sgst_amount = (headerDiscountedAmount * sgst_percentage) / 100
                    igst_amount = (headerDiscountedAmount * igst_percentage) / 100
                    cess_amount = (headerDiscountedAmount * cess_percentage) / 100
                    displayPrice = price
                    displayTotal = headerDiscountedAmount
                    displayDiscount = item_discount
                    totalInclusiveTaxes = headerDiscountedAmount + vat_cgst_amount + sgst_amount + igst_amount + cess_amount
                End If

                ' The expiry is bound as a database date string. It is an empty string when the
                ' cell is blank or cannot be read as a date.
                expDateCell = DataGridView1("Expiry_Date", RowIndex).Value
                If expDateCell Is Nothing OrElse String.IsNullOrWhiteSpace(expDateCell.ToString()) Then
                    obj.cmd.Parameters.AddWithValue("@EXPIRY", "")
                Else
                    Dim expDateStr As String = expDateCell.ToString().Trim()
                    Dim dateFormats() As String = {"dd/MM/yyyy", "dd/MM/yyyy", "yyyy-MM-dd", "dd-MM-yyyy", "yyyy/MM/dd", "d/M/yyyy", "yyyyMMdd"}
                    Dim tmp As Date
                    ' A cell that already holds a Date is formatted without parsing. Text is tried
                    ' against the fixed formats under the invariant culture, then under
                    ' ClassFormControls.DefaultCulture, then under the current culture, and the
                    ' first success wins.
                    If TypeOf expDateCell Is Date Then
                        obj.cmd.Parameters.AddWithValue("@EXPIRY", ClassFormControls.FormatDbDate(CType(expDateCell, Date)))
                    ElseIf Date.TryParseExact(expDateStr, dateFormats,
                                              System.Globalization.CultureInfo.InvariantCulture,
                                              System.Globalization.DateTimeStyles.None, tmp) Then
                        obj.cmd.Parameters.AddWithValue("@EXPIRY", ClassFormControls.FormatDbDate(tmp))
                    ElseIf Date.TryParse(expDateStr, ClassFormControls.DefaultCulture, System.Globalization.DateTimeStyles.None, tmp) Then
                        obj.cmd.Parameters.AddWithValue("@EXPIRY", ClassFormControls.FormatDbDate(tmp))
                    ElseIf Date.TryParse(expDateStr, tmp) Then
                        obj.cmd.Parameters.AddWithValue("@EXPIRY", ClassFormControls.FormatDbDate(tmp))
                    Else
                        obj.cmd.Parameters.AddWithValue("@EXPIRY", "")
                    End If
                End If

                ' Batch and warehouse are bound here as raw cell values. The PostgreSQL path below
                ' converts the batch to text and resolves the store to an id instead.
                obj.cmd.Parameters.AddWithValue("@batch_no", DataGridView1("Batch_No", RowIndex).Value)
                obj.cmd.Parameters.AddWithValue("@unit", um)
                obj.cmd.Parameters.AddWithValue("@qty", qty)
                obj.cmd.Parameters.AddWithValue("@price", displayPrice)
                obj.cmd.Parameters.AddWithValue("@disc_type", disc_type)
                obj.cmd.Parameters.AddWithValue("@item_discount", displayDiscount)
                obj.cmd.Parameters.AddWithValue("@subtotal", displayTotal)
                obj.cmd.Parameters.AddWithValue("@trans_vat_cgst_rate", vat_cgst_percentage)
                obj.cmd.Parameters.AddWithValue("@trans_vat_cgst_amount", vat_cgst_amount)
                obj.cmd.Parameters.AddWithValue("@trans_sgst_rate", sgst_percentage)
                obj.cmd.Parameters.AddWithValue("@trans_sgst_amount", sgst_amount)
                obj.cmd.Parameters.AddWithValue("@trans_igst_rate", igst_percentage)
                obj.cmd.Parameters.AddWithValue("@trans_igst_amount", igst_amount)
                obj.cmd.Parameters.AddWithValue("@trans_cess_rate", cess_percentage)
                obj.cmd.Parameters.AddWithValue("@trans_cess_amount", cess_amount)
                ' Item_total is bound as text rounded to two decimals, while the other amounts
                ' keep full Decimal precision.
                obj.cmd.Parameters.AddWithValue("@Item_total", Format(totalInclusiveTaxes, "0.00"))
                obj.cmd.Parameters.AddWithValue("@warehouse", DataGridView1("warehouse", RowIndex).Value)
                obj.cmd.Parameters.AddWithValue("@status", 1)
                obj.cmd.Parameters.AddWithValue("@sl_no", DataGridView1("sl", RowIndex).Value)
                obj.cmd.Parameters.AddWithValue("@financial_year", financial_Year)
                obj.cmd.Parameters.AddWithValue("@size", sizeName)
                obj.cmd.Parameters.AddWithValue("@color", colorName)

                obj.cmd.Parameters.AddWithValue("@voucher_type", Parent_Voucher)
                ' A voucherId that is not positive is stored as a null voucher type id.
                If Val(voucherId) > 0 Then
                    obj.cmd.Parameters.AddWithValue("@voucher_type_id", Val(voucherId))
                Else
                    obj.cmd.Parameters.AddWithValue("@voucher_type_id", DBNull.Value)
                End If

                ' For saveBtn, the server comparison chooses between the bracket-quoted table
                ' layout and the PostgreSQL schema.
                If mode = "saveBtn" Then
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then

                        ' @inv_no carries the invoice number text into voucher_no, and
                        ' @invoice_no_id carries the header id resolved before the loop.
                        obj.execon($"insert into [{TransactionTableName}]
                            (
                                 [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount],
                        [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount],
                            [Item_total], [warehouse], [status], [sl_no], [financial_year], [size], [color], [voucher_type_id]
                            )
                            values
                            (
                            @company, @branch, @inv_no, @invoice_no_id, @itemId, @EXPIRY, @batch_no, @unit, @qty, @price, @disc_type, @item_discount, @subtotal, @trans_vat_cgst_rate, @trans_vat_cgst_amount,
                            @trans_sgst_rate, @trans_sgst_amount, @trans_igst_rate, @trans_igst_amount, @trans_cess_rate, @trans_cess_amount, @Item_total, @warehouse, @status,
                            @sl_no, @financial_year, @size, @color, @voucher_type_id)")

                        ' Sales invoices also get a copy of each line in the edit table, tagged
                        ' with editing_Number through @A. That parameter is added only here
                        ' because only this second statement uses it.
                        If Parent_Voucher = "Sales Invoice" Then

                            obj.cmd.Parameters.AddWithValue("@A", editing_Number)

                            obj.execon($"insert into [{TransactionEditTableName}]
                            (
                             [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate],
                          [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate],
                          [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], [size], [color], [voucher_type_id], [edited_no]
                            )
                            values 
                            (
                                @company, @branch, @inv_no, @invoice_no_id, @itemId, @EXPIRY, @batch_no, @unit, @qty, @price, @disc_type, @item_discount, @subtotal, @trans_vat_cgst_rate, @trans_vat_cgst_amount, @trans_sgst_rate, @trans_sgst_amount, @trans_igst_rate, @trans_igst_amount, @trans_cess_rate, @trans_cess_amount, @Item_total, @warehouse, @status, @sl_no, @financial_year, @size, @color, @voucher_type_id, @A)")
                        End If

                    Else
                        ' PostgreSQL schema links the transaction row to the invoice header by its id
                        ' rather than writing the invoice header number into the transaction
                        ' row itself.
                        Dim voucherNoId As Long = lastSavedInvoiceId
                        ' The lookup result is not written back to lastSavedInvoiceId, so it
                        ' repeats for each row while that field stays at zero or below. If no
                        ' header matches, the row is inserted with that non-positive value.
                        If voucherNoId <= 0 Then
                            ' Table names are lower-cased because PostgreSQL folds unquoted
                            ' identifiers to lower case.
                            Dim pgTx As DataTable = obj.gettable($"SELECT id FROM public.{InvoiceTableName.ToLower()} WHERE voucher_no = '{invoicenotxt.Text.Replace("'", "''")}' AND {GetCompanyBranchFilter("")} ORDER BY id DESC LIMIT 1")
                            If pgTx IsNot Nothing AndAlso pgTx.Rows.Count > 0 Then
                                voucherNoId = Convert.ToInt64(pgTx.Rows(0)(0))
                            End If
                        End If

                        ' Resolve barcode_id: the item id, or the product found by its barcode
                        Dim barcodeToInsert As Object = DBNull.Value
                        ' A positive item id is used directly as barcode_id. Only rows without one
                        ' fall back to looking up product_items by the barcode text.
                        If Not String.IsNullOrEmpty(Item_Id) AndAlso Val(Item_Id) > 0 Then
                            barcodeToInsert = Val(Item_Id)
                        Else
                            Dim currentBarcode As String = If(DataGridView1("Barcode", RowIndex).Value Is Nothing, "", DataGridView1("Barcode", RowIndex).Value.ToString().Trim())
                            If Not String.IsNullOrEmpty(currentBarcode) Then
                                If pgBarcodeCache.ContainsKey(currentBarcode) Then
                                    barcodeToInsert = pgBarcodeCache(currentBarcode)
                                Else
                                    Dim dtB As DataTable = obj.gettable("SELECT id FROM public.product_items WHERE barcode = '" & currentBarcode.Replace("'", "''") & "' LIMIT 1")
                                    If dtB IsNot Nothing AndAlso dtB.Rows.Count > 0 Then
                                        barcodeToInsert = dtB.Rows(0)(0)
                                    End If
                                    ' The result is cached even when nothing matched, so a later
                                    ' row with the same unknown barcode skips the query and gets
                                    ' DBNull.
                                    pgBarcodeCache(currentBarcode) = barcodeToInsert
                                End If
                            End If
                        End If

                        ' Resolve store_id from the store name
                        Dim warehouseToInsert As Object = DBNull.Value
                        Dim currentWarehouse As String = If(DataGridView1("warehouse", RowIndex).Value Is Nothing, "", DataGridView1("warehouse", RowIndex).Value.ToString().Trim())
                        If Not String.IsNullOrEmpty(currentWarehouse) Then
                            If pgStoreCache.ContainsKey(currentWarehouse) Then
                                warehouseToInsert = pgStoreCache(currentWarehouse)
                            Else
                                ' A store matches on either its English or its Arabic name, within
                                ' the current company only.
                                Dim dtS As DataTable = obj.gettable("SELECT id FROM public.store_master WHERE (store_name_en = '" & currentWarehouse.Replace("'", "''") & "' OR store_name_ar = '" & currentWarehouse.Replace("'", "''") & "') AND company_name_id = '" & CompanyId & "' LIMIT 1")
                                If dtS IsNot Nothing AndAlso dtS.Rows.Count > 0 Then
                                    warehouseToInsert = dtS.Rows(0)(0)
                                End If
                                pgStoreCache(currentWarehouse) = warehouseToInsert
                            End If
                        End If

                        ' The parameters bound earlier are dropped because this insert uses
                        ' different names and columns. Size, colour, serial number, financial year
                        ' and expiry are not written on this path.
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@voucher_no_id", voucherNoId)
                        obj.cmd.Parameters.AddWithValue("@barcode_id", If(barcodeToInsert IsNot Nothing, barcodeToInsert, DBNull.Value))
                        obj.cmd.Parameters.AddWithValue("@batch_no", If(DataGridView1("Batch_No", RowIndex).Value Is Nothing, "", DataGridView1("Batch_No", RowIndex).Value.ToString()))
                        obj.cmd.Parameters.AddWithValue("@um", um)
                        obj.cmd.Parameters.AddWithValue("@qty", qty)
                        obj.cmd.Parameters.AddWithValue("@price", displayPrice)
                        ' Both total and total_aft_disc receive the discounted pre-tax amount,
                        ' since displayTotal already has the discount applied.
                        obj.cmd.Parameters.AddWithValue("@total", displayTotal)
                        obj.cmd.Parameters.AddWithValue("@disc_type", disc_type)
                        obj.cmd.Parameters.AddWithValue("@item_discount", displayDiscount)
                        obj.cmd.Parameters.AddWithValue("@total_aft_disc", displayTotal)
                        obj.cmd.Parameters.AddWithValue("@vat_cgst_percentage", vat_cgst_percentage)
                        obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", vat_cgst_amount)
                        obj.cmd.Parameters.AddWithValue("@sgst_percentage", sgst_percentage)
                        obj.cmd.Parameters.AddWithValue("@sgst_amount", sgst_amount)
                        obj.cmd.Parameters.AddWithValue("@igst_percentage", igst_percentage)
                        obj.cmd.Parameters.AddWithValue("@igst_amt", igst_amount)
                        obj.cmd.Parameters.AddWithValue("@cess_percentage", cess_percentage)
                        obj.cmd.Parameters.AddWithValue("@cess_amt", cess_amount)
                        obj.cmd.Parameters.AddWithValue("@item_total", totalInclusiveTaxes)
                        obj.cmd.Parameters.AddWithValue("@store_id", If(warehouseToInsert IsNot Nothing, warehouseToInsert, DBNull.Value))
                        obj.cmd.Parameters.AddWithValue("@status", 1)
                        ' Mixed-case columns are double-quoted so PostgreSQL keeps their case. The
                        ' other columns are lower case and left unquoted.
                        obj.cmd.CommandText = $"INSERT INTO public.{TransactionTableName.ToLower()} (
                            voucher_no_id, barcode_id, batch_no, um, qty, price, total,
                            disc_type, item_discount, total_aft_disc,
                            vat_cgst_percentage, vat_cgst_amount, sgst_percentage, sgst_amount,
                            ""IGST_percentage"", ""IGST_amt"", ""CESS_percentage"", ""CESS_amt"",
                            ""Item_total"", store_id, status
                        ) VALUES (
                            @voucher_no_id, @barcode_id, @batch_no, @um, @qty, @price, @total,
                            @disc_type, @item_discount, @total_aft_disc,
                            @vat_cgst_percentage, @vat_cgst_amount, @sgst_percentage, @sgst_amount,
                            @igst_percentage, @igst_amt, @cess_percentage, @cess_amt,
                            @item_total, @store_id, @status
                        )"
                        ' Runs the CommandText set just above with the parameters now on obj.cmd.
                        obj.executecmd()
                    End If

                ElseIf mode = "holdBtn" Then
                    ' Held lines go to holded_transaction whichever server is selected. They use
                    ' the same parameters as the bracket-quoted save and get no edit-table copy.
                    Dim holdRes As String = obj.execon("insert into [holded_transaction]
                        (
                             [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate],
                      [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate],
                      [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], [size], [color], [voucher_type_id]
                        )
                        values
                        (
                        @company, @branch, @inv_no, @invoice_no_id, @itemId, @EXPIRY, @batch_no, @unit, @qty, @price, @disc_type, @item_discount, @subtotal, @trans_vat_cgst_rate, @trans_vat_cgst_amount, @trans_sgst_rate, @trans_sgst_amount, @trans_igst_rate, @trans_igst_amount, @trans_cess_rate, @trans_cess_amount, @Item_total, @warehouse, @status, @sl_no, @financial_year, @size, @color, @voucher_type_id)")
                    ' A held line that is not stored fails the hold, so the invoice stays on screen.
                    If Not IsNumeric(holdRes) Then Throw New Exception(holdRes)
                End If

            End If
        Next

    End Sub

End Class
