' Runs the point-of-sale invoice screen's on-screen number pad, barcode entry and item grid. Pad
' buttons write into whichever of three boxes last lost focus. The mode buttons then apply the
' value_txt number to the selected grid row as a quantity or a line amount. Grid edits, unit
' changes, deletions and the tax-inclusive toggle all rewrite row cells and then recompute the row
' amounts, with a stock check for some voucher types. The rest handles receipt printing, the print
' option checkboxes and opening the held-invoice list.
Imports System.Drawing.Printing
Imports System.Drawing
Imports MessagingToolkit.Barcode
Imports System.Globalization
Imports Guna.UI.WinForms
Imports System.Web
Imports Newtonsoft.Json

Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    Dim isCalculatingTxt As Boolean = False
    Dim isLoadingData As Boolean = False
    Dim obj As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim QRcode As String
    ''' <summary>
    ''' Shared across every instance of the form, so all open POS forms see the same value.
    ''' </summary>
    Public Shared saleprint As Boolean
    Dim isVoucherNumberAllocated As Boolean = False
    Dim msg As String
    Dim isSaving As Boolean = False
    Dim journalentry As New ClassJournalEntries
    Dim invoiceprint As New ClassInvoicePrintFields
    Public NameOfForm As String = "POS_Invoice"
    Dim FormLoadClass As New ClassFormLoad
    Dim Barcode_pic As New PictureBox
    Dim taxable_total_str As Decimal = 0.00
    Dim nontaxable_total_str As Decimal = 0.00
    Dim columnVisibility As New Class_column_visibility
    ''' <summary>
    ''' Shared across every instance; the print handler copies it into the receipt object, so it
    ''' must hold the voucher to print before printing starts.
    ''' </summary>
    Public Shared VoucherNo As String
    Dim product_itemId As String = ""
    Dim product_ProductId As String = ""
    Dim clientId As String = ""
    Dim editing_Number As Integer = 0
    Dim searchType As String = ""
    Dim p As Integer = 0
    Dim count As Decimal = 0
    ''' <summary>
    ''' Arabic and British culture objects, kept so text and numbers can be shown in either
    ''' language.
    ''' </summary>
    Dim ar_cultur As New CultureInfo("ar-sa")
    Dim en_cultur As New CultureInfo("en-gb")
    Dim service_item_no As String = ""
    Dim pbQrCodeImg As New PictureBox
    Dim logo As New PictureBox
    Dim stringFormat As System.Drawing.StringFormat = New StringFormat()
    Dim textAlign As StringFormat = New StringFormat()
    Dim checkout_refer_no As String = ""
    Dim checkout_Paid_amt As Decimal = 0
    Dim checkout_Bal_amt As Decimal = 0
    Dim checkout_amount_received As Decimal = 0
    Dim checkout_change_return As Decimal = 0
    Dim ParentGroup As String = ""
    Dim ZatcaIntegrationStatus As String = ""
    Dim ZatcaIntegrationType As String = ""
    Dim zatcafunctionXmlCreation As New ZatcaXmlcreation
    Dim invzatcacode As String = ""
    Dim tax_id As String = ""
    Dim Group_font_style As FontStyle = FontStyle.Regular
    Dim item_font_style As FontStyle = FontStyle.Regular
    Dim voucherId As String = 0
    Dim userPermission As String = ""
    Dim notesBtnDefaultBackColor As Color = Color.FromArgb(100, 88, 255)

    ''' <summary>
    ''' Controls exist only after InitializeComponent runs, so the LostFocus handlers are attached
    ''' after it. The three boxes that get a handler are the only ones the number pad can write
    ''' into.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' Initialize shared data
        InitializeSharedData()

        ' Handle LostFocus for textboxes
        AddHandler value_txt.LostFocus, AddressOf TxtLostFocus
        AddHandler disc_from_net_txt.LostFocus, AddressOf TxtLostFocus
        AddHandler disc_from_gross_txt.LostFocus, AddressOf TxtLostFocus


    End Sub

    ''' <summary>
    ''' Recording the box on LostFocus means the pad edits the box the user was in just before
    ''' pressing a pad button. DirectCast throws unless every box wired here is a GunaTextBox.
    ''' </summary>
    Private Sub TxtLostFocus(sender As Object, e As EventArgs)
        ' Assign lastActiveTextBox only if the sender is a TextBox
        lastTextBox = DirectCast(sender, Guna.UI.WinForms.GunaTextBox)
    End Sub

    Private Sub No_0_btn_Click(sender As Object, e As EventArgs) Handles No_0_btn.Click
        ' An empty box takes the first digit as its text, and later digits are appended.
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "0"
        Else
            lastTextBox.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Same append rule as the 0 button. Leading zeros are kept: 0 then 5 gives "05", which Val
    ''' later reads as 5.
    ''' </summary>
    Private Sub No_1_btn_Click(sender As Object, e As EventArgs) Handles No_1_btn.Click
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "1"
        Else
            lastTextBox.Text = "1"
        End If
    End Sub

    Private Sub No_2_btn_Click(sender As Object, e As EventArgs) Handles No_2_btn.Click
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "2"
        Else
            lastTextBox.Text = "2"
        End If
    End Sub

    Private Sub No_3_btn_Click(sender As Object, e As EventArgs) Handles No_3_btn.Click
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "3"
        Else
            lastTextBox.Text = "3"
        End If
    End Sub

    Private Sub No_4_btn_Click(sender As Object, e As EventArgs) Handles No_4_btn.Click
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "4"
        Else
            lastTextBox.Text = "4"
        End If
    End Sub

    Private Sub No_5_btn_Click(sender As Object, e As EventArgs) Handles No_5_btn.Click
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "5"
        Else
            lastTextBox.Text = "5"
        End If
    End Sub

    Private Sub No_6_btn_Click(sender As Object, e As EventArgs) Handles No_6_btn.Click
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "6"
        Else
            lastTextBox.Text = "6"
        End If
    End Sub

    Private Sub No_7_btn_Click(sender As Object, e As EventArgs) Handles No_7_btn.Click
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "7"
        Else
            lastTextBox.Text = "7"
        End If
    End Sub

    Private Sub No_8_btn_Click(sender As Object, e As EventArgs) Handles No_8_btn.Click
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "8"
        Else
            lastTextBox.Text = "8"
        End If
    End Sub

    Private Sub No_9_btn_Click(sender As Object, e As EventArgs) Handles No_9_btn.Click
        If lastTextBox.Text <> "" Then
            lastTextBox.Text += "9"
        Else
            lastTextBox.Text = "9"
        End If
    End Sub

    ''' <summary>
    ''' An empty box is left alone, because Remove with a start index of -1 would throw. Otherwise
    ''' only the last character is removed, so "12.5" becomes "12.".
    ''' </summary>
    Private Sub No_back_btn_Click(sender As Object, e As EventArgs) Handles No_back_btn.Click
        If lastTextBox.Text = "" Then
            Exit Sub
        Else
            lastTextBox.Text = lastTextBox.Text.Remove(lastTextBox.Text.Length - 1, 1)
        End If
    End Sub

    ''' <summary>
    ''' Allows at most one decimal point per box. A trailing point such as "12." is accepted, and
    ''' Val reads it as 12.
    ''' </summary>
    Private Sub No_point_btn_Click(sender As Object, e As EventArgs) Handles No_point_btn.Click
        If Not lastTextBox.Text.Contains(".") Then
            lastTextBox.Text += "."
        End If
    End Sub

    Private Sub value_txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles value_txt.KeyPress
        Try

            ' Blocks any key that is not a digit, a point or a control key, so Backspace and
            ' similar keys still pass through.
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c Then e.Handled = True
            ' Blocks a second point when the text already has one, matching the pad's own
            ' one-point rule.
            If e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then e.Handled = True

        Catch ex As Exception
            Dim msg1 As String
            msg1 = "Error: " & ex.Source & ": " & ex.Message
            MsgBox(msg1, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub value_txt_TextChanged(sender As Object, e As EventArgs) Handles value_txt.TextChanged

    End Sub


    Private Sub A_number_txt_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Barcode_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Barcode_txt.KeyPress
        ' Character 13 is Enter, which ends a typed or scanned code. product_barcode_str is set
        ' before insert_to_grid is called, and the box is cleared afterwards so the next scan
        ' starts empty.
        If Asc(e.KeyChar) = 13 Then
            product_barcode_str = Barcode_txt.Text
            insert_to_grid()
            Barcode_txt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Writes the value_txt number as the selected row's line total. Zero, negative or non-numeric
    ''' input is ignored, and the text is left in the box in that case.
    ''' </summary>
    Private Sub amount_insert_to_grid()
        'Amount New
        If DataGridView1.RowCount > 0 Then
            Dim row As DataGridViewRow = Nothing
            ' Handle multi-selection or current row
            If DataGridView1.SelectedRows.Count > 0 Then
                ' Use the first selected row if rows are selected
                row = DataGridView1.SelectedRows(0)
            ElseIf DataGridView1.CurrentRow IsNot Nothing Then
                ' Fallback to the current row if no rows are selected
                row = DataGridView1.CurrentRow
            End If
            If row IsNot Nothing Then
                If Val(value_txt.Text) > 0 Then
                    row.Cells("Item_total").Value = Val(value_txt.Text)
                    ' Passes True, the same flag CellEndEdit passes when the Item_total column
                    ' itself was edited, so the row is recomputed from the entered total.
                    recalculate_row_totals(row, True)
                    value_txt.Text = ""
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the value_txt number as the selected row's quantity, after a stock check where one
    ''' applies. A typed "3.5" gives a quantity of 3.5.
    ''' </summary>
    Private Sub qty_data_insert_to_grid()
        If DataGridView1.RowCount > 0 Then
            Dim row As DataGridViewRow = Nothing
            ' Handle multi-selection or current row
            If DataGridView1.SelectedRows.Count > 0 Then
                ' Use the first selected row if rows are selected
                row = DataGridView1.SelectedRows(0)
            ElseIf DataGridView1.CurrentRow IsNot Nothing Then
                ' Fallback to the current row if no rows are selected
                row = DataGridView1.CurrentRow
            End If
            If row IsNot Nothing Then
                If Val(value_txt.Text) > 0 Then
                    Dim voucherqty As Decimal = Val(value_txt.Text)
                    ' stock checking
                    If stock_keeping = "Yes" Then
                        ' True only when Parent_Voucher is "Sales Invoice", "Debit Note" or
                        ' "Damage". For example, "Sales Invoice" gets checked, while any other
                        ' voucher type skips the check.
                        If Not (Parent_Voucher <> "Sales Invoice" AndAlso Parent_Voucher <> "Debit Note") OrElse Parent_Voucher = "Damage" Then
                            Dim barcodeStr As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString(), "")
                            Dim itemIdStr As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString(), "")
                            ' When Balancestock_func returns False, the sub exits before the Qty
                            ' cell is touched, so the row keeps its old quantity and value_txt
                            ' keeps the entered text.
                            If Not Balancestock_func(barcodeStr, voucherqty, itemIdStr) Then
                                Exit Sub
                            End If
                        End If
                    End If
                    row.Cells("Qty").Value = voucherqty
                    recalculate_row_totals(row, False)
                    value_txt.Text = ""
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the quantity path, but the value goes into Price with no stock check, and
    ''' the recalculation flag is False.
    ''' </summary>
    Private Sub price_data_insert_to_grid()
        If DataGridView1.RowCount > 0 Then
            Dim row As DataGridViewRow = Nothing
            ' Handle multi-selection or current row
            If DataGridView1.SelectedRows.Count > 0 Then
                ' Use the first selected row if rows are selected
                row = DataGridView1.SelectedRows(0)
            ElseIf DataGridView1.CurrentRow IsNot Nothing Then
                ' Fallback to the current row if no rows are selected
                row = DataGridView1.CurrentRow
            End If
            If row IsNot Nothing Then
                If Val(value_txt.Text) > 0 Then
                    row.Cells("Price").Value = Val(value_txt.Text)
                    recalculate_row_totals(row, False)
                    value_txt.Text = ""
                End If
            End If
        End If
    End Sub

    Private Sub qty_mode_btn_Click(sender As Object, e As EventArgs) Handles qty_mode_btn.Click
        qty_data_insert_to_grid()
    End Sub

    Private Sub amt_mode_btn_Click(sender As Object, e As EventArgs) Handles amt_mode_btn.Click
        amount_insert_to_grid()
    End Sub

    Private Sub totalqtyLable_Click(sender As Object, e As EventArgs) Handles totalqtyLable.Click

    End Sub

    Private Sub sales_invoice_POS_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub
    Private Sub Barcode_txt_TextChanged(sender As Object, e As EventArgs) Handles Barcode_txt.TextChanged

    End Sub
    ''' <summary>
    ''' Removes a row only when the delete button column was clicked, the row has a barcode, and
    ''' that row's delete cell is not read-only. The read-only flag therefore acts as a per-row lock
    ''' on removal.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        If DataGridView1.RowCount > 0 Then
            If DataGridView1.Columns(e.ColumnIndex).Name = "del_btn" Then
                If DataGridView1.CurrentRow.Cells("barcode").Value <> "" Then
                    If Not DataGridView1.CurrentRow.Cells("del_btn").ReadOnly Then
                        Dim logmsg As String
                        If language = "AR" Then
                            logmsg = "هل تريد إزالة هذا المنتج"
                        Else
                            logmsg = "Do you want Remove this Product"
                        End If
                        Dim response = MsgBox(logmsg, MsgBoxStyle.YesNo) 'determine the user's response
                        If response = MsgBoxResult.Yes Then
                            ' The removal acts on CurrentRow, not on e.RowIndex. netamount runs
                            ' straight after, so anything it works out from the rows no longer
                            ' includes the removed row.
                            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                            netamount()
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Numbers the row headers 1, 2, 3 and so on from the row index. This runs whenever a cell is
    ''' formatted, so the numbers follow the rows again after a deletion once the grid repaints.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        'Assigns rows index to header cell
        DataGridView1.Rows(e.RowIndex).HeaderCell.Value = CStr(e.RowIndex + 1)
    End Sub

    ''' <summary>
    ''' Runs after any cell edit on a row whose first cell is non-empty. A Unit edit first swaps in
    ''' the matching product variant. Every edit then recomputes the row and, for stock-checked
    ''' voucher types, rechecks stock.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Try
            If DataGridView1.Rows.Count > 0 Then
                Dim row = DataGridView1.Rows(e.RowIndex)
                If row.Cells(0).Value IsNot Nothing Then
                    If row.Cells(0).Value.ToString() <> "" Then

                        ' Check if the Unit column was edited
                        If DataGridView1.Columns(e.ColumnIndex).Name = "Unit" Then
                            Dim currentProductId As String = If(row.Cells("productId").Value IsNot Nothing, row.Cells("productId").Value.ToString(), "")
                            Dim currentUnit As String = If(row.Cells("Unit").Value IsNot Nothing, row.Cells("Unit").Value.ToString(), "")
                            If currentProductId <> "" AndAlso currentUnit <> "" Then
                                ' A local Class1 is used here, so the form-level obj and its table
                                ' are left as they were. Single quotes are doubled so the values
                                ' stay inside the SQL literals, and the N prefix makes the unit a
                                ' Unicode literal.
                                Dim obj As New Class1
                                obj.gettable("SELECT [barcode] ,[unit] ,[cost] ,[sale_price] ,[wholesale_price] ,[discount] ,[disc_type],[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[itemId] FROM [product_master_quick_search] WHERE ProductId = '" & currentProductId.Replace("'", "''") & "' AND unit = N'" & currentUnit.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

                                ' When no variant matches the product and unit, the other cells
                                ' are left unchanged, but the row is still recomputed below.
                                If obj.dt.Rows.Count > 0 Then
                                    Dim selectedBarcode As String = obj.dt.Rows(0)("barcode").ToString()
                                    Dim selectedItemId As String = obj.dt.Rows(0)("itemId").ToString()

                                    Dim isDuplicate As Boolean = False
                                    ' Compares itemId across all rows except the edited one. For
                                    ' example, switching a row to a unit whose itemId already sits
                                    ' in row 3 counts as a duplicate.
                                    For i As Integer = 0 To DataGridView1.Rows.Count - 1
                                        If i <> e.RowIndex Then 'Exclude current row
                                            Dim RowItemId As String = If(DataGridView1.Rows(i).Cells("itemId").Value IsNot Nothing,
                                                                                      DataGridView1.Rows(i).Cells("itemId").Value.ToString(), "")
                                            If RowItemId <> "" AndAlso RowItemId = selectedItemId Then
                                                isDuplicate = True
                                                Exit For
                                            End If
                                        End If
                                    Next

                                    If isDuplicate Then
                                        If language = "AR" Then
                                            MessageBox.Show("هذا البند/الوحدة مضاف بالفعل في صف آخر..!!")
                                        Else
                                            MessageBox.Show("This item/unit is already added in another row..!!")
                                        End If
                                        ' Revert the unit change
                                        Dim itemId As String = If(row.Cells("itemId").Value IsNot Nothing,
                                                                         row.Cells("itemId").Value.ToString(), "")
                                        Dim obj1 As New Class1
                                        ' This works because the row's itemId cell still holds the
                                        ' old variant's id at this point. Looking up its unit
                                        ' restores the unit the row had before the edit.
                                        obj1.gettable("SELECT [unit] FROM [product_master_quick_search] WHERE itemId = '" & itemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                                        If obj1.dt.Rows.Count > 0 Then
                                            row.Cells("Unit").Value = obj1.dt.Rows(0)("unit").ToString()
                                        End If
                                        ' Leaving here skips the recalculation and the stock
                                        ' check, because the row has been put back to its previous
                                        ' unit.
                                        Exit Sub
                                    End If

                                    ' Update cell values if not duplicate
                                    row.Cells("Barcode").Value = selectedBarcode
                                    ' Only the first matching row of the lookup is used for the
                                    ' barcode, itemId, prices and rates.
                                    row.Cells("itemId").Value = obj.dt.Rows(0)("itemId").ToString()

                                    Dim cost As Decimal = Val(obj.dt.Rows(0)("cost").ToString())
                                    Dim sale_price As Decimal = Val(obj.dt.Rows(0)("sale_price").ToString())
                                    Dim wholesale_price As Decimal = Val(obj.dt.Rows(0)("wholesale_price").ToString())
                                    Dim final_price As Decimal = 0

                                    ' Voucher types listed in parentVouchers_for_purchase_Price
                                    ' are priced at cost. All others use the wholesale price when
                                    ' wholesale_rad is checked, and the sale price otherwise.
                                    If Class_sharedData.parentVouchers_for_purchase_Price.Contains(Parent_Voucher) Then
                                        final_price = cost
                                    Else
                                        If wholesale_rad.Checked Then
                                            final_price = wholesale_price
                                        Else
                                            final_price = sale_price
                                        End If
                                    End If

                                    row.Cells("disctype").Value = obj.dt.Rows(0)("disc_type").ToString()
                                    row.Cells("Discount").Value = Val(obj.dt.Rows(0)("discount").ToString())
                                    Dim vat_cgst_rate As Decimal = Val(obj.dt.Rows(0)("vat_cgst_rate").ToString())
                                    row.Cells("vat_cgst_rate").Value = vat_cgst_rate
                                    row.Cells("sgst_rate").Value = Val(obj.dt.Rows(0)("sgst_rate").ToString())
                                    row.Cells("igstrate").Value = Val(obj.dt.Rows(0)("igst_rate").ToString())
                                    row.Cells("cessRate").Value = Val(obj.dt.Rows(0)("cess_rate").ToString())
                                    ' For example, a price of 100 at a combined tax rate of 15
                                    ' gives an inclusive price of 115.
                                    Dim totaltax_rate As Decimal = vat_cgst_rate + Val(row.Cells("sgst_rate").Value) + Val(row.Cells("igstrate").Value) + Val(row.Cells("cessRate").Value)
                                    Dim incl_price As Decimal = final_price + (final_price * totaltax_rate / 100)
                                    If inclusiveTaxPrice_checkbox.Checked = True Then
                                        ' In inclusive mode the price is stored as the string
                                        ' returned by Format. In exclusive mode it is stored as
                                        ' the raw Decimal.
                                        row.Cells("Price").Value = Format(Val(incl_price), DecimalPoint)
                                    Else
                                        row.Cells("Price").Value = final_price
                                    End If
                                End If
                            End If
                        End If
                        ' The flag is True only for edits to Item_total, so the recalculation
                        ' knows the total was the value the user changed.
                        Dim isItemTotalColumn As Boolean = DataGridView1.Columns(e.ColumnIndex).Name = "Item_total"
                        recalculate_row_totals(DataGridView1.Rows(e.RowIndex), isItemTotalColumn)

                        ' stock checking
                        If stock_keeping = "Yes" Then
                            If Not (Parent_Voucher <> "Sales Invoice" AndAlso Parent_Voucher <> "Debit Note") OrElse Parent_Voucher = "Damage" Then
                                Dim barcodeStr As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString(), "")
                                Dim itemIdStr As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString(), "")
                                Dim voucherqty As Decimal = Val(If(row.Cells("Qty").Value IsNot Nothing, row.Cells("Qty").Value.ToString(), "0"))
                                Dim mybalancestockBool As Boolean = Balancestock_func(barcodeStr, voucherqty, itemIdStr)
                                ' On a failed stock check the quantity is set to 0 and the row is
                                ' recomputed again, so its amounts match the zero quantity.
                                If Not mybalancestockBool Then
                                    row.Cells("Qty").Value = 0
                                    recalculate_row_totals(DataGridView1.Rows(e.RowIndex), False)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error in CellEndEdit: " & ex.Message, vbOKOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Converts every row's price between tax-exclusive and tax-inclusive, then recomputes the row
    ''' amounts directly instead of through recalculate_row_totals. For example, a price of 100 at a
    ''' total rate of 15 becomes 115.00 when checked, and 115 becomes 100 when unchecked.
    ''' </summary>
    Private Sub inclusiveTaxPrice_checkbox_CheckedChanged(sender As Object, e As EventArgs) Handles inclusiveTaxPrice_checkbox.CheckedChanged
        Try
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.IsNewRow Then Continue For

                ' Get values from the row
                Dim ItemQty As Decimal = 0
                Dim ItemCost As Decimal = 0
                Dim ItemDiscount As Decimal = 0
                Dim ItemDiscType As String = ""

                Decimal.TryParse(Convert.ToString(row.Cells("Qty").Value), ItemQty)
                Decimal.TryParse(Convert.ToString(row.Cells("Price").Value), ItemCost)
                Decimal.TryParse(Convert.ToString(row.Cells("Discount").Value), ItemDiscount)
                If row.Cells("disctype").Value IsNot Nothing Then ItemDiscType = row.Cells("disctype").Value.ToString()

                Dim ItemTaxPer As Decimal = Val(row.Cells("vat_cgst_rate").Value)
                Dim ItemSgstPer As Decimal = Val(row.Cells("sgst_rate").Value)
                Dim ItemIgstPer As Decimal = Val(row.Cells("igstrate").Value)
                Dim ItemCessPer As Decimal = Val(row.Cells("cessRate").Value)
                Dim totaltax_rate As Decimal = ItemTaxPer + ItemSgstPer + ItemIgstPer + ItemCessPer

                ' Calculate new price
                If inclusiveTaxPrice_checkbox.Checked Then
                    ' Include tax
                    ItemCost = CDec(Format(ItemCost * (1 + (totaltax_rate / 100)), DecimalPoint))
                    ' Fixed discounts are converted at the same rate as the price. Percentage
                    ' discounts are left as they are, because a percentage already scales with the
                    ' price.
                    If ItemDiscType <> "%" Then
                        ItemDiscount = CDec(Format(ItemDiscount * (1 + (totaltax_rate / 100)), DecimalPoint))
                    End If
                Else
                    ' Exclude tax
                    ItemCost = ItemCost / (1 + (totaltax_rate / 100))
                    If ItemDiscType <> "%" Then
                        ItemDiscount = ItemDiscount / (1 + (totaltax_rate / 100))
                    End If
                End If

                ' Update price
                row.Cells("Price").Value = ItemCost
                If ItemDiscType <> "%" Then
                    row.Cells("Discount").Value = ItemDiscount
                End If

                ' Discount amount
                Dim Item_gross_total As Decimal = ItemQty * ItemCost
                Dim ItemDiscountAmt As Decimal = 0
                ' A "%" discount is a percentage of the gross. For example, quantity 2 at price 50
                ' with 10% gives a gross of 100, a discount of 10 and a net of 90. Any other
                ' discount type is taken as a fixed amount.
                If ItemDiscType = "%" Then
                    ItemDiscountAmt = (Item_gross_total * ItemDiscount) / 100
                Else
                    ItemDiscountAmt = ItemDiscount
                End If
                Dim ItemNet_total As Decimal = Item_gross_total - ItemDiscountAmt
                row.Cells("Amount").Value = Format(ItemNet_total, DecimalPoint)

                ' Tax amounts
                Dim ItemTaxAmt As Decimal = 0
                Dim ItemSgstAmt As Decimal = 0
                Dim ItemIgstAmt As Decimal = 0
                Dim ItemCessAmt As Decimal = 0
                Dim rowTotal As Decimal = 0

                If inclusiveTaxPrice_checkbox.Checked Then
                    ' Tax-inclusive
                    If totaltax_rate > 0 Then
                        ' Each tax is taken out of an inclusive net in proportion to its own rate.
                        ' For example, a net of 115 with a single rate of 15 gives 115 * 15 / 115
                        ' = 15 tax. With a total rate of 0 all tax amounts stay 0.
                        ItemTaxAmt = (ItemNet_total * ItemTaxPer) / (100 + totaltax_rate)
                        ItemSgstAmt = (ItemNet_total * ItemSgstPer) / (100 + totaltax_rate)
                        ItemIgstAmt = (ItemNet_total * ItemIgstPer) / (100 + totaltax_rate)
                        ItemCessAmt = (ItemNet_total * ItemCessPer) / (100 + totaltax_rate)
                    End If
                    ' In inclusive mode the row total equals the net, because the tax is already
                    ' inside it.
                    rowTotal = ItemNet_total
                Else
                    ' Tax-exclusive
                    ItemTaxAmt = (ItemNet_total * ItemTaxPer) / 100
                    ItemSgstAmt = (ItemNet_total * ItemSgstPer) / 100
                    ItemIgstAmt = (ItemNet_total * ItemIgstPer) / 100
                    ItemCessAmt = (ItemNet_total * ItemCessPer) / 100
                    ' In exclusive mode the taxes are added on top. For example, a net of 100 at
                    ' 15 gives 15 tax and a total of 115.
                    rowTotal = ItemNet_total + ItemTaxAmt + ItemSgstAmt + ItemIgstAmt + ItemCessAmt
                End If

                ' Update row amounts
                row.Cells("vat_cgst_amount").Value = Format(ItemTaxAmt, DecimalPoint)
                row.Cells("sgstAmt").Value = Format(ItemSgstAmt, DecimalPoint)
                row.Cells("IgstAmt").Value = Format(ItemIgstAmt, DecimalPoint)
                row.Cells("cessAmt").Value = Format(ItemCessAmt, DecimalPoint)
                row.Cells("Item_total").Value = Format(rowTotal, DecimalPoint)
            Next
        Catch ex As Exception
            MsgBox("Error in inclusiveTaxPrice_checkbox_CheckedChanged: " & ex.Message, vbOKOnly, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new receipt object on each page event and copies the voucher number, parent
    ''' voucher and vehicle box into it before PrintInvoice draws on the page.
    ''' </summary>
    Private Sub Ksa_Sample_1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles Ksa_Sample_1.PrintPage
        Try
            Dim printObj As New ClassPrintReceipt
            printObj.VoucherNo = VoucherNo
            printObj.Parent_Voucher = Parent_Voucher
            printObj.VehicleNumber_txt = VehicleNumber_txt

            printObj.PrintInvoice(e)

        Catch ex As Exception
            MsgBox("Error in Ksa_Sample_1_PrintPage: " & ex.Message, vbOKOnly, "Print Error !!")
        End Try
    End Sub


    Private Sub A4_check_CheckedChanged(sender As Object, e As EventArgs) Handles A4_check.CheckedChanged
        ' Checking A4 clears Printcheck. That fires Printcheck's handler with Checked False, so
        ' save_pdf_check is left as it was.
        If A4_check.Checked Then
            Printcheck.Checked = False
        End If
    End Sub

    Private Sub Printcheck_CheckedChanged(sender As Object, e As EventArgs) Handles Printcheck.CheckedChanged
        ' Checking Printcheck clears save_pdf_check. Unchecking it changes nothing else.
        If Printcheck.Checked Then
            save_pdf_check.Checked = False
        End If
    End Sub

    Private Sub recallbtn_Click(sender As Object, e As EventArgs) Handles recallbtn.Click
        Try

            ' Opens the held-invoice list as an MDI child of the main form. formName is set only
            ' after Show, so it holds NameOfForm once the list is already on screen.
            holded_sales_invoice.MdiParent = MainFormShared
            holded_sales_invoice.Show()
            holded_sales_invoice.formName = NameOfForm
        Catch ex As Exception
            Dim msg As String
            msg = "Error: " & ex.Source & ": " & ex.Message
            MsgBox(msg, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub client_combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles client_combobox.SelectedIndexChanged

    End Sub
End Class
