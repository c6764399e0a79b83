' Handles the food-court form's cart row edits, the two linked discount boxes, stepping between
' saved vouchers by number, and writing the cart to the sales, hold or KOT tables. Every path
' works off the shared CartList and the voucher number in invoicenotxt. Queries go through obj,
' whose dt holds the last result read and whose cmd carries the parameters for each insert.
' Holding a bill runs in a fixed order: hold1 picks a hold number, writes the header, then calls
' Save_Transaction("holdBtn") for the lines, and deletes all three tables' rows for that number if
' the lines fail. The discount handlers share the isCalculatingTxt flag so that one box can update
' the other without looping.
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports System.Math
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Guna.UI.WinForms
Imports Npgsql

Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps a cart line down by one unit. An index outside CartList is ignored. At quantity 1, the
    ''' call goes to DeleteCartRow, which asks for confirmation instead of dropping to zero.
    ''' </summary>
    Private Sub DecrementCartRow(rowIdx As Integer)
        Try

            If rowIdx >= 0 AndAlso rowIdx < CartList.Count Then
                Dim c = CartList(rowIdx)

                ' Decrease quantity if more than 1, else remove row
                If c.Quantity > 1 Then

                    ' Recomputes the line subtotal from unit price times the new quantity, so a
                    ' 2.50 item going from 3 to 2 gets a subtotal of 5.00.
                    c.Quantity -= 1D

                    ' Subtotal update: Price * Quantity
                    c.Subtotal = Format(c.UnitPrice * c.Quantity, "0.00")

                    ' The customer display board is told about the change ("minus") before the
                    ' cart UI is redrawn.
                    If display_board_status_str = "Enable" Then
                        button_clicked_str = "minus"
                        sent_data_to_display_board()
                    End If


                    UpdateCartUI()

                Else
                    DeleteCartRow(rowIdx)
                End If
            End If
        Catch ex As Exception
            ' Any failure here is reported with its source and message, and the cart is left as it
            ' was at that point.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Removes a cart line only after the user answers Yes. An out-of-range index does nothing, and
    ''' exceptions are caught and discarded with no message.
    ''' </summary>
    Private Sub DeleteCartRow(rowIdx As Integer)
        Try
            If rowIdx >= 0 AndAlso rowIdx < CartList.Count Then
                If MsgBox("Remove this item?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    CartList.RemoveAt(rowIdx)

                    If display_board_status_str = "Enable" Then
                        button_clicked_str = "Remove"
                        sent_data_to_display_board()
                    End If

                    UpdateCartUI()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes every CartList item as a line row, and its modifiers as child rows, into tables
    ''' chosen by mode: "saveBtn" uses TransactionTableName with a modifier table picked by
    ''' Parent_Voucher, "holdBtn" uses the hold tables, and "kotBtn" uses the KOT tables. All rows
    ''' are keyed by the voucher number in invoicenotxt. The invoice header row must already exist
    ''' so that its id can be linked.
    ''' </summary>
    Private Sub Save_Transaction(mode As String)
        Try

            ' Falls back to warehouse "1" when no warehouse_master row matches the company/branch
            ' filter; otherwise takes the first row's id.
            Dim warehouseId As String = "1"
            obj.gettable("SELECT id FROM [warehouse_master] WHERE " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                warehouseId = obj.dt.Rows(0)("id").ToString()
            End If

            ' ---- Determine target tables based on mode ----
            Dim targetTransTable As String = ""
            Dim targetModTable As String = ""

            If mode = "saveBtn" Then
                targetTransTable = TransactionTableName ' "Sales_transaction"
                If Parent_Voucher = "Sales Invoice" Then
                    targetModTable = "Sales_transaction_modifier"
                ElseIf Parent_Voucher = "Credit Note" Then
                    targetModTable = "Sales_return_transaction_modifier"
                End If
            ElseIf mode = "holdBtn" Then
                targetTransTable = "holded_transaction"
                targetModTable = "hold_transaction_modifier"
            ElseIf mode = "kotBtn" Then
                targetTransTable = "KOT_transaction"
                targetModTable = "KOT_transaction_modifier"
            End If

            ' Removes any modifier rows already stored under this voucher number in the target
            ' modifier table before new ones are written.
            obj.execon($"delete from [{targetModTable}] where voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

            ' Reset Serial Number Counter for each invoice
            Dim sl_counter As Integer = 1

            ' --- New Query to get InvoiceId ---
            ' Ensure InvoiceTableName matches the mode (holded_invoice for holdBtn)
            Dim invoiceId As Object = DBNull.Value
            ' The header table follows the same mode switch as the line tables, so hold lines link
            ' to holded_invoice and KOT lines link to KOT_invoice.
            Dim targetInvTable As String = If(mode = "holdBtn", "holded_invoice", If(mode = "kotBtn", "KOT_invoice", InvoiceTableName))
            ' Limit to TOP 1 and order by ID desc to ensure we get the latest record if duplicates exist
            obj.gettable($"SELECT TOP 1 id FROM [{targetInvTable}] WHERE [voucher_no] = '{invoicenotxt.Text.Replace("'", "''")}' AND {GetCompanyBranchFilter("")} ORDER BY id DESC")

            ' invoiceId stays DBNull.Value when no header row is found, and the lines are then
            ' inserted with a null invoice_no_id.
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                invoiceId = Val(obj.dt.Rows(0)(0).ToString())
            End If

            ' Each iteration clears and rebuilds obj.cmd's parameters, because the modifier
            ' inserts below reuse the same command with a different parameter set.
            For Each item In CartList

                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                obj.cmd.Parameters.AddWithValue("@invoice_no_id", If(invoiceId Is Nothing, DBNull.Value, invoiceId))
                obj.cmd.Parameters.AddWithValue("@inv_no", invoicenotxt.Text)
                obj.cmd.Parameters.AddWithValue("@itemId", item.ItemId)
                obj.cmd.Parameters.AddWithValue("@EXPIRY", "")
                obj.cmd.Parameters.AddWithValue("@batch_no", "")
                obj.cmd.Parameters.AddWithValue("@unit", item.UnitName)
                obj.cmd.Parameters.AddWithValue("@qty", Val(item.Quantity))
                ' Cart prices are treated as tax-inclusive and split here. With a subtotal of 115
                ' at 15%, subExclTax = 115 / 1.15 = 100 and taxAmount = 115 × 15 / 115 = 15. A
                ' unit price of 57.50 is stored as 50. At 0% the values pass through unchanged
                ' with zero tax.
                Dim pct As Decimal = item.TaxPercentage
                Dim priceExclTax As Decimal = item.UnitPrice
                Dim subExclTax As Decimal = item.Subtotal
                Dim taxAmount As Decimal = 0D
                If pct > 0 Then
                    priceExclTax = item.UnitPrice / (1 + (pct / 100))
                    subExclTax = item.Subtotal / (1 + (pct / 100))
                    taxAmount = (item.Subtotal * pct) / (100 + pct)
                End If
                obj.cmd.Parameters.AddWithValue("@price", priceExclTax)
                obj.cmd.Parameters.AddWithValue("@disc_type", "")
                obj.cmd.Parameters.AddWithValue("@item_discount", 0)
                obj.cmd.Parameters.AddWithValue("@subtotal", subExclTax)
                obj.cmd.Parameters.AddWithValue("@trans_vat_cgst_rate", item.TaxPercentage)
                obj.cmd.Parameters.AddWithValue("@trans_vat_cgst_amount", taxAmount)

                ' Only the vat_cgst columns carry tax. The SGST, IGST and cess columns are always
                ' written as zero.
                obj.cmd.Parameters.AddWithValue("@trans_sgst_rate", 0)
                obj.cmd.Parameters.AddWithValue("@trans_sgst_amount", 0)

                obj.cmd.Parameters.AddWithValue("@trans_igst_rate", 0)
                obj.cmd.Parameters.AddWithValue("@trans_igst_amount", 0)

                obj.cmd.Parameters.AddWithValue("@trans_cess_rate", 0)
                obj.cmd.Parameters.AddWithValue("@trans_cess_amount", 0)
                ' Item_total keeps the tax-inclusive subtotal, while amount gets the tax-exclusive
                ' value, so 115 and 100 in the example above.
                obj.cmd.Parameters.AddWithValue("@Item_total", Format(item.Subtotal, "0.00"))
                obj.cmd.Parameters.AddWithValue("@warehouse", warehouseId)
                obj.cmd.Parameters.AddWithValue("@status", 1)
                obj.cmd.Parameters.AddWithValue("@sl_no", sl_counter)
                obj.cmd.Parameters.AddWithValue("@financial_year", financial_Year)
                obj.cmd.Parameters.AddWithValue("@size", "")
                obj.cmd.Parameters.AddWithValue("@color", "")

                ' A non-numeric or zero voucherId is stored as NULL rather than 0.
                If Val(voucherId) > 0 Then
                    obj.cmd.Parameters.AddWithValue("@voucher_type_id", Val(voucherId))
                Else
                    obj.cmd.Parameters.AddWithValue("@voucher_type_id", DBNull.Value)
                End If
                obj.cmd.Connection = obj.getconn()
                obj.cmd.CommandType = CommandType.Text
                ' The trailing SELECT SCOPE_IDENTITY() makes ExecuteScalar return the new line's
                ' id, which is what links each modifier row to its parent line.
                obj.cmd.CommandText = $"insert into [{targetTransTable}]
                    (
                         [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount],
                         [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount],
                         [Item_total], [warehouse], [status], [sl_no], [financial_year], [size], [color], [voucher_type_id]
                    )
                    values
                    (
                    @company, @branch, @inv_no, @invoice_no_id, @itemId, @EXPIRY, @batch_no, @unit, @qty, @price, @disc_type, @item_discount, @subtotal, @trans_vat_cgst_rate, @trans_vat_cgst_amount,
                    @trans_sgst_rate, @trans_sgst_amount, @trans_igst_rate, @trans_igst_amount, @trans_cess_rate, @trans_cess_amount, @Item_total, @warehouse, @status,
                    @sl_no, @financial_year, @size, @color, @voucher_type_id); SELECT SCOPE_IDENTITY();"
                ' Execute and get the identity value for the newly inserted row
                Dim newTransId As Integer = Convert.ToInt32(obj.cmd.ExecuteScalar())

                ' Only sales-invoice saves also write a copy of the line to the edit table. @A
                ' (editing_Number, stored as edited_no) is added to the same command that still
                ' holds this item's parameters, and this has to happen before the modifier loop
                ' clears them.
                If mode = "saveBtn" AndAlso Parent_Voucher = "Sales Invoice" Then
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

                ' =========================================================
                ' MODIFIER INSERTION (Dynamic Table)
                ' =========================================================
                If item.Modifiers IsNot Nothing Then
                    ' Every modifier on the item gets its own row pointing at newTransId, in the
                    ' modifier table chosen for the mode.
                    For Each modItem As ModifierItem In item.Modifiers
                        obj.cmd.Parameters.Clear()

                        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                        obj.cmd.Parameters.AddWithValue("@voucher_no", invoicenotxt.Text)
                        obj.cmd.Parameters.AddWithValue("@transactionId", newTransId)
                        obj.cmd.Parameters.AddWithValue("@variation", "")
                        obj.cmd.Parameters.AddWithValue("@modifier", modItem.ModifierId)
                        obj.cmd.Parameters.AddWithValue("@price", modItem.Price)

                        ' The user id defaults to 1 when receipt_user_id_str is empty. Non-numeric
                        ' text goes through Val and becomes 0.
                        Dim user_cd As Integer = 1
                        If receipt_user_id_str <> "" Then user_cd = CInt(Val(receipt_user_id_str))
                        obj.cmd.Parameters.AddWithValue("@username", user_cd)
                        obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now)
                        obj.cmd.Parameters.AddWithValue("@date", entrydate.Value)
                        obj.cmd.Parameters.AddWithValue("@status", 1)

                        obj.execon($"insert into [{targetModTable}] 
                            ([company], [branch], [voucher_no], [transactionId], [variation], [modifier], [price], [username], [editeddate], [date], [status])
                            values
                            (@company, @branch, @voucher_no, @transactionId, @variation, @modifier, @price, @username, @editeddate, @date, @status)")
                    Next
                End If

                ' Serial numbers follow cart order starting at 1 for each save, and modifiers do
                ' not advance the counter.
                sl_counter += 1

            Next

        Catch ex As Exception
            ' In hold mode the exception is rethrown so that hold1 can delete the partial hold.
            ' Other modes only show a message, and lines inserted before the failure stay in the
            ' tables.
            If mode = "holdBtn" Then Throw
            MsgBox("Error saving transaction: " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Saving only proceeds when the quantity label shows more than zero. The print mode is set to
    ''' "Sales" before save_btn runs.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        If Val(tot_qty_lbl.Text) > 0 Then

            bill_printing_mode = "Sales"
            save_btn()

        End If

    End Sub

    ''' <summary>
    ''' Turns a discount on the tax-inclusive total into the matching discount on the taxable value,
    ''' by scaling it with net_taxable / t_net. For one line of 115 at 15%, the ratio is 100 / 115,
    ''' so a net discount of 11.50 becomes a gross discount of 10.00.
    ''' </summary>
    Private Sub disc_from_net_txt_TextChanged(sender As Object, e As EventArgs) Handles disc_from_net_txt.TextChanged
        ' The flag stops the two discount handlers from re-entering each other through their
        ' TextChanged events.
        If isCalculatingTxt Then Exit Sub
        isCalculatingTxt = True

        Try

            Dim net_taxable As Decimal = 0D ' Sales Value (Taxable)
            Dim t_net As Decimal = 0D       ' Net Amount (Gross)
            For Each row In CartList
                Dim line_total As Decimal = row.Subtotal
                Dim vat_percent_value As Decimal = row.TaxPercentage
                Dim amount_exclude_vat As Decimal =
               line_total / (1 + (vat_percent_value / 100))
                net_taxable += amount_exclude_vat
                t_net = t_net + line_total
            Next
            Dim gross_discount As Decimal = 0D
            ' With an empty cart t_net is 0, so the gross discount stays 0 and no division is
            ' attempted.
            If t_net > 0 Then
                gross_discount = Val(disc_from_net_txt.Text) * (net_taxable / t_net)
            End If

            ' The flag is released before the gross box is written, on purpose, so that
            ' disc_from_gross_txt_TextChanged runs and recomputes the totals.
            isCalculatingTxt = False
            disc_from_gross_txt.Text = Format(gross_discount, "0.00")

        Catch ex As Exception
            MsgBox("Error in disc_from_net_txt_TextChanged: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            isCalculatingTxt = False
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the taxable amount (gross_amt), the VAT and the net amount from the cart and the
    ''' entered discount. A negative discount leaves the labels untouched, and an empty cart sets
    ''' all three to 0.00.
    ''' </summary>
    Private Sub disc_from_gross_txt_TextChanged(sender As Object, e As EventArgs) Handles disc_from_gross_txt.TextChanged
        If isCalculatingTxt Then Exit Sub
        isCalculatingTxt = True
        Try

            If Val(disc_from_gross_txt.Text) >= 0 Then
                Dim net_taxable As Decimal = 0D  ' Sales Value (Taxable)
                Dim t_net As Decimal = 0D        ' Net Amount (Gross)
                Dim t_tax As Decimal = 0D        ' Total Tax

                For Each row In CartList
                    Dim line_total As Decimal = row.Subtotal
                    Dim vat_percent_value As Decimal = row.TaxPercentage

                    Dim amount_exclude_vat As Decimal = line_total / (1 + (vat_percent_value / 100))
                    Dim vat_amount As Decimal = (line_total * vat_percent_value) / (100 + vat_percent_value)

                    net_taxable += amount_exclude_vat
                    t_tax += vat_amount
                    t_net += line_total
                Next
                If t_net > 0 Then
                    ' When the net box has focus, this handler was triggered from
                    ' disc_from_net_txt_TextChanged, so both entered discounts are used directly.
                    ' In the 115/15% example: gross 100 − 10 = 90.00, net 115 − 11.50 = 103.50,
                    ' and VAT is the difference, 13.50.
                    If disc_from_net_txt.Focused Then

                        Dim discnet As Decimal = Val(disc_from_net_txt.Text)
                        Dim discgross As Decimal = Val(disc_from_gross_txt.Text)
                        gross_amt.Text = Format(net_taxable - discgross, "0.00")
                        net_amt_label.Text = Format(t_net - discnet, "0.00")
                        Dim vatamount As Decimal = Val(net_amt_label.Text) - Val(gross_amt.Text)
                        vattext.Text = Format(vatamount, "0.00")

                    Else
                        ' When the gross discount was typed directly, the tax is scaled by the
                        ' share of the taxable value left over. A discount of 10 on 100 gives a
                        ' ratio of 0.9, VAT 15 × 0.9 = 13.50, and a net of 90 + 13.50 = 103.50.
                        Dim discgross As Decimal = Val(disc_from_gross_txt.Text)
                        Dim ratio As Decimal = 1 - (discgross / net_taxable)
                        gross_amt.Text = Format(net_taxable - discgross, "0.00")
                        Dim vatamount As Decimal = t_tax * ratio
                        vattext.Text = Format(vatamount, "0.00")
                        net_amt_label.Text = Format(Val(gross_amt.Text) + vatamount, "0.00")
                    End If
                Else
                    gross_amt.Text = "0.00"
                    net_amt_label.Text = "0.00"
                    vattext.Text = "0.00"
                End If
            End If

        Catch ex As Exception
            MsgBox("Error in disc_from_gross_txt_TextChanged: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            isCalculatingTxt = False
        End Try

    End Sub

    ''' <summary>
    ''' Loads the previous voucher. Any INV_ABR prefix text is stripped, the number is decremented,
    ''' the prefix is put back and the voucher is fetched in edit mode. With prefix "S", "S12"
    ''' becomes "S11". At 0 or below, nothing happens.
    ''' </summary>
    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click
        If Not INV_ABR = "" Then
            stringToCleanUp = invoicenotxt.Text
            characterToRemove = INV_ABR
            ' Replace removes every occurrence of the prefix text, not just a leading one.
            cleanNumber = Replace(stringToCleanUp, characterToRemove, "")
            inv_number_part = cleanNumber


            If inv_number_part <= 0 Then
            Else
                inv_number_part = inv_number_part - 1
                invoicenotxt.Text = INV_ABR & inv_number_part
                A = invoicenotxt.Text
                DATA_FETCH("Edit", invoicenotxt.Text)
            End If

        Else


            ' Without a prefix, the whole box is treated as a number and stepping stops at 0.
            If invoicenotxt.Text = 0 Then
            Else
                invoicenotxt.Text = Val(invoicenotxt.Text) - 1
                A = invoicenotxt.Text
                DATA_FETCH("Edit", invoicenotxt.Text)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads the next voucher, using voucher_no_start of the current Parent_Voucher type as the
    ''' comparison limit. If no voucher type row matches, Rows(0) throws and the error message is
    ''' shown.
    ''' </summary>
    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click
        Try

            obj.gettable("SELECT voucher_no_start  FROM [voucher_type_master] where [voucher_name]= N'" + Replace(Parent_Voucher, "'", "''") + "' and " + GetCompanyBranchFilter(""))
            If Not INV_ABR = "" Then
                stringToCleanUp = invoicenotxt.Text
                characterToRemove = INV_ABR
                cleanNumber = Replace(stringToCleanUp, characterToRemove, "")
                inv_number_part = cleanNumber
                ' The number advances only while it is not greater than voucher_no_start. With a
                ' start of 20, moving forward from 20 loads 21, and pressing again at 21 does
                ' nothing.
                If inv_number_part > obj.dt.Rows(0)(0) Then
                Else

                    inv_number_part = cleanNumber + 1
                    invoicenotxt.Text = INV_ABR & inv_number_part
                    A = invoicenotxt.Text
                    DATA_FETCH("Edit", invoicenotxt.Text)
                End If


            Else
                If invoicenotxt.Text > obj.dt.Rows(0)(0) Then
                Else

                    invoicenotxt.Text = Val(invoicenotxt.Text) + 1
                    A = invoicenotxt.Text
                    DATA_FETCH("Edit", invoicenotxt.Text)
                End If

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try


    End Sub

    ''' <summary>
    ''' Moves the voucher search panel onto this form if another container owns it, then centres it
    ''' with integer division and clears the entry box. With a client width of 1000 and a panel
    ''' width of 400, Left is 300.
    ''' </summary>
    Private Sub edit_Click(sender As Object, e As EventArgs) Handles edit.Click

        If VoucherSerachPanel.Parent IsNot Nothing AndAlso VoucherSerachPanel.Parent Is Me Then
        Else
            If VoucherSerachPanel.Parent IsNot Nothing Then
                VoucherSerachPanel.Parent.Controls.Remove(VoucherSerachPanel)
            End If
            Me.Controls.Add(VoucherSerachPanel)
        End If

        VoucherSerachPanel.BringToFront()
        VoucherSerachPanel.Left = (Me.ClientSize.Width - VoucherSerachPanel.Width) \ 2
        VoucherSerachPanel.Top = (Me.ClientSize.Height - VoucherSerachPanel.Height) \ 2
        VoucherSerachPanel.Visible = True
        Edittxt.Text = ""

        Edittxt.Focus()
    End Sub

    ''' <summary>
    ''' Loads the voucher typed in the search box in edit mode. Nothing happens when the box is
    ''' empty.
    ''' </summary>
    Private Sub Okbtnpanel_Click(sender As Object, e As EventArgs) Handles Okbtnpanel.Click
        If Len(Edittxt.Text) > 0 Then
            If Edittxt.Text = "" Then
                MsgBox("Pls enter valid number", vbInformation, "Error")
            Else
                A = Edittxt.Text
                DATA_FETCH("Edit", Edittxt.Text)
            End If
        End If
    End Sub

    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        VoucherSerachPanel.Visible = False


    End Sub

    Private Sub Edittxt_TextChanged(sender As Object, e As EventArgs) Handles Edittxt.TextChanged

    End Sub

    ''' <summary>
    ''' Enter in the search box loads that voucher in edit mode and then calls editing_block.
    ''' </summary>
    Private Sub Edittxt_KeyDown(sender As Object, e As KeyEventArgs) Handles Edittxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            A = Edittxt.Text
            DATA_FETCH("Edit", Edittxt.Text)
            editing_block()


        End If
    End Sub

    ''' <summary>
    ''' Sends "Clear" to the customer display board, when it is enabled, before the form closes.
    ''' </summary>
    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        If display_board_status_str = "Enable" Then
            button_clicked_str = "Clear"
            sent_data_to_display_board()
        End If

        Me.Close()

    End Sub

    Private Sub removebtn_Click_1(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Resets the form with clear, assigns a fresh number with newnumber, zeroes the net label, and
    ''' clears the display board.
    ''' </summary>
    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        Try
            clear()
            newnumber()
            net_amt_label.Text = "0.00"

            If display_board_status_str = "Enable" Then
                button_clicked_str = "Clear"
                sent_data_to_display_board()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' An empty cart is rejected with an English/Arabic message. hold1 handles its own errors, so
    ''' newnumber still runs after a cancelled or failed hold.
    ''' </summary>
    Private Sub holdbtn_Click(sender As Object, e As EventArgs) Handles holdbtn.Click
        Try
            If CartList.Count = 0 Then
                ShowValidationMessage("There is no Items", "لا يوجد أي عناصر")
                Exit Sub
            End If
            hold1()
            newnumber()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Parks the current cart as a held bill after confirmation in the UI language. It writes the
    ''' header first and then the lines, and removes everything for that hold number if the lines
    ''' fail.
    ''' </summary>
    Sub hold1()
        Try


            If CartList.Count > 0 Then
                Dim descMsg3 As String
                If language = "AR" Then
                    descMsg3 = "هل تريد عقد هذه الفاتورة"
                Else
                    descMsg3 = "Do you want Hold"
                End If
                If MsgBox(descMsg3, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' The hold number is the highest numeric voucher_no held for this company,
                    ' branch and voucher type, plus one. A max of 7 gives 8, and no rows gives
                    ' "1". It overwrites invoicenotxt, which Save_Transaction then uses as the
                    ' key.
                    obj.gettable("SELECT max(cast([voucher_no] as INT)) FROM holded_invoice where " + GetCompanyBranchFilter("") + " and [voucher_type_id]  ='" + Replace(voucherId, "'", "''") + "'")

                    If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                        invoicenotxt.Text = (CInt(obj.dt.Rows(0)(0)) + 1).ToString()
                    Else
                        invoicenotxt.Text = "1"
                    End If


                    ' insertParameters is called immediately before the header insert, which reads
                    ' the @-named values from the command.
                    insertParameters()
                    obj.execon("insert into [holded_invoice] (
                [company]   ,[branch]   ,[voucher_no]   ,[invoice_type]   ,[client]   ,[walk_in_client]   ,[date]   ,[time]   ,
                [taxable_amt]   ,[nontaxable_amt]   ,[sub_total]   ,[discount]   ,[taxable_disc_amt]   ,[gross_amt] ,[vat_cgst_amount],[sgst_amount] ,[igst_amount],[cess_amount],
                [net_amt]   ,[Return_amt]   ,[freight_amt]   ,[discountFromNet]   ,[rounding_off]   ,[Net_payable]   ,[Paid_amt]  
                ,[Bal_amt]   ,[advance_amt]   ,[client_balanace]   ,
                [originalInvoice_no]   ,[return_trx_no]   ,[quotation_no]   ,[contract_no]   ,[order_no]   ,[refer_no]   ,[dueOrderdate]   ,
                [amount_in_words]   ,[service_ticket_no]   ,[service_item_no]   ,[aditional_terms]   ,[Hijri_date]   ,[financial_year]   ,
                [username]   ,[entryDate]   ,[editDate]   ,[voucher_type_id]


                ) values (
                @company  ,@branch  ,@voucher_no  ,@invoice_type  ,@client  ,@walk_in_client  ,@date  ,@time  ,@taxable_amt  ,@nontaxable_amt  ,
                @sub_total  ,@discount  ,@taxable_disc_amt  ,@gross_amt  ,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount  ,@net_amt  ,@Return_amt  ,@freight_amt  ,@discountFromNet  ,
                @rounding_off  ,@Net_payable  ,@Paid_amt  ,@Bal_amt  ,@advance_amt  ,
                @client_balanace  ,@originalInvoice_no  ,@return_trx_no  ,@quotation_no  ,@contract_no  ,@order_no  ,@refer_no  ,@dueOrderdate  ,
                @amount_in_words  ,@service_ticket_no  ,@service_item_no  ,@aditional_terms  ,@Hijri_date  ,@financial_year  ,@username  ,
                @entryDate  ,@editDate  ,@voucher_type_id )")

                    ' Save_Transaction rethrows in hold mode, so this catch runs on any line
                    ' failure. It deletes modifiers, then lines, then the header for this hold
                    ' number and voucher type, and rethrows to the outer handler's message.
                    Try
                        Save_Transaction("holdBtn")
                    Catch
                        obj.execon("delete from [hold_transaction_modifier] where [transactionId] in (select id from [holded_transaction] where voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " and [voucher_type_id] ='" & Replace(voucherId, "'", "''") & "')")
                        obj.execon("delete from [holded_transaction] where voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " and [voucher_type_id] ='" & Replace(voucherId, "'", "''") & "'")
                        obj.execon("delete from [holded_invoice] where voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " and [voucher_type_id] ='" & Replace(voucherId, "'", "''") & "'")
                        Throw
                    End Try
                    ' The form is cleared only after the header and all lines have been written.
                    clear()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Opens table selection as a modal dialog owned by this form, so control returns here only
    ''' after it closes.
    ''' </summary>
    Private Sub table_sel_btn_Click(sender As Object, e As EventArgs) Handles table_sel_btn.Click
        Try
            Table_selection.Owner = Me
            Table_selection.ShowDialog()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

End Class
