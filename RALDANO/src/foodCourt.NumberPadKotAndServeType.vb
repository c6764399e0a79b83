' Runs the food-court form's number pad, its serve-type buttons and the saving of kitchen orders
' (KOT). Digit keys write into whatever textbox GetTargetTextBox returns. The right-hand column of
' the pad then reads that text and rewrites the quantity, unit price or subtotal of the cart row
' at selectedCartIdx before UpdateCartUI runs. The serve type is held only in button colours:
' whichever of Dine In, Delivery, Parcel or Online is Red counts as chosen, and Online also keeps
' the channel name in paytype_str and its price column in onlinePriceColumn_str.
' GetEffectivePriceSqlExpr and the print-page handler read that shared state. KOT saving numbers
' the next voucher, writes the header and extra-field rows, then saves, prints and clears, in that
' order.
Imports System.Resources

Imports Guna.UI2.WinForms
Imports Guna.UI.WinForms
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.IO
Imports System.Security.Cryptography
Imports System.Drawing.Text
Imports System.ComponentModel

Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the recall dialog modally with this form as owner; any exception is shown in a message
    ''' box rather than thrown out of the click.
    ''' </summary>
    Private Sub order_recall_btn_Click(sender As Object, e As EventArgs) Handles order_recall_btn.Click
        Try
            orderInvoice_recall.Owner = Me
            orderInvoice_recall.ShowDialog()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ' ====== NumberPad Auto-Resize ======
    Private Sub ResizeNumberPad()
        ' Lays the input textbox across the top of the panel and fills the rest with a 3-row by
        ' 5-column button grid. It exits quietly when the panel is missing or has no client area,
        ' for example while the form is minimised, and layout errors are swallowed.
        Try
            If NumberPadPanel Is Nothing OrElse NumberPadPanel.ClientRectangle.Width <= 0 OrElse NumberPadPanel.ClientRectangle.Height <= 0 Then Return

            Const GAP As Integer = 3
            Const MARGIN As Integer = 3
            Dim TEXTBOX_H As Integer = 35

            ' Resize textbox
            If value_txt IsNot Nothing Then
                value_txt.Left = MARGIN
                value_txt.Top = MARGIN
                value_txt.Width = NumberPadPanel.ClientRectangle.Width - (MARGIN * 2)
                value_txt.Height = TEXTBOX_H
            End If

            ' The grid starts one GAP below the textbox. For example, a textbox at Top 3 with
            ' height 35 has Bottom 38, so padTop is 41.
            Dim padTop As Integer = If(value_txt IsNot Nothing, value_txt.Bottom + GAP, MARGIN)
            Dim availH As Integer = NumberPadPanel.ClientRectangle.Height - padTop - MARGIN
            Dim availW As Integer = NumberPadPanel.ClientRectangle.Width - (MARGIN * 2)
            If availH <= 0 OrElse availW <= 0 Then Return

            Const ROWS As Integer = 3
            Const COLS As Integer = 5
            ' Integer division splits the space left after the gaps. For a 400x200 client area,
            ' availW = 394 and btnW = (394 - 12) \ 5 = 76, while availH = 200 - 41 - 3 = 156 and
            ' btnH = (156 - 6) \ 3 = 50.
            Dim btnH As Integer = (availH - GAP * (ROWS - 1)) \ ROWS
            Dim btnW As Integer = (availW - GAP * (COLS - 1)) \ COLS

            ' Screen positions, indexed [row, column]: digits 6–9, 2–5, then back, point, 0 and 1,
            ' with amount, price and quantity in the last column.
            Dim buttons(2, 4) As Control
            buttons(0, 0) = No_6_btn : buttons(0, 1) = No_7_btn : buttons(0, 2) = No_8_btn : buttons(0, 3) = No_9_btn : buttons(0, 4) = amt_mode_btn
            buttons(1, 0) = No_2_btn : buttons(1, 1) = No_3_btn : buttons(1, 2) = No_4_btn : buttons(1, 3) = No_5_btn : buttons(1, 4) = priceBtn
            buttons(2, 0) = No_back_btn : buttons(2, 1) = No_point_btn : buttons(2, 2) = No_0_btn : buttons(2, 3) = No_1_btn : buttons(2, 4) = qty_mode_btn

            For row = 0 To ROWS - 1
                For col = 0 To COLS - 1
                    Dim b As Control = buttons(row, col)
                    ' Grid slots whose control is Nothing are skipped, and the rest of the grid
                    ' still gets laid out.
                    If b Is Nothing Then Continue For
                    b.Left = MARGIN + col * (btnW + GAP)
                    b.Top = padTop + row * (btnH + GAP)
                    ' The last column and last row take whatever integer division left over, so
                    ' the grid ends exactly at the margin. With the numbers above, column 4 gets
                    ' 394 - 4 * 79 = 78 instead of 76, and row 2 gets 156 - 2 * 53 = 50.
                    Dim w As Integer = If(col = COLS - 1, availW - (col * (btnW + GAP)), btnW)
                    Dim h As Integer = If(row = ROWS - 1, availH - (row * (btnH + GAP)), btnH)
                    b.Size = New Drawing.Size(w, h)
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NumberPadPanel_Paint(sender As Object, e As PaintEventArgs) Handles NumberPadPanel.Paint
    End Sub

    ''' <summary>
    ''' The layout is recomputed on every size change of the panel, so the grid follows docking and
    ''' window resizing.
    ''' </summary>
    Private Sub NumberPadPanel_SizeChanged(sender As Object, e As EventArgs) Handles NumberPadPanel.SizeChanged
        ResizeNumberPad()
    End Sub

    ' ====== NumberPad Button Click Handlers (insert into active textbox) ======
    Private Sub No_0_btn_Click(sender As Object, e As EventArgs) Handles No_0_btn.Click
        ' On empty text the first digit replaces the box contents instead of appending to them.
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "0"
        Else
            ' Leading zeros are not removed: pressing 0 then 5 gives "05". Val later reads this as
            ' 5.
            GetTargetTextBox().Text += "0"
        End If
    End Sub
    Private Sub No_1_btn_Click(sender As Object, e As EventArgs) Handles No_1_btn.Click
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "1"
        Else
            GetTargetTextBox().Text += "1"
        End If
    End Sub
    Private Sub No_2_btn_Click(sender As Object, e As EventArgs) Handles No_2_btn.Click
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "2"
        Else
            GetTargetTextBox().Text += "2"
        End If
    End Sub
    Private Sub No_3_btn_Click(sender As Object, e As EventArgs) Handles No_3_btn.Click
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "3"
        Else
            GetTargetTextBox().Text += "3"
        End If
    End Sub
    Private Sub No_4_btn_Click(sender As Object, e As EventArgs) Handles No_4_btn.Click
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "4"
        Else
            GetTargetTextBox().Text += "4"
        End If
    End Sub
    Private Sub No_5_btn_Click(sender As Object, e As EventArgs) Handles No_5_btn.Click
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "5"
        Else
            GetTargetTextBox().Text += "5"
        End If
    End Sub
    Private Sub No_6_btn_Click(sender As Object, e As EventArgs) Handles No_6_btn.Click
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "6"
        Else
            GetTargetTextBox().Text += "6"
        End If
    End Sub
    Private Sub No_7_btn_Click(sender As Object, e As EventArgs) Handles No_7_btn.Click
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "7"
        Else
            GetTargetTextBox().Text += "7"
        End If
    End Sub
    Private Sub No_8_btn_Click(sender As Object, e As EventArgs) Handles No_8_btn.Click
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "8"
        Else
            GetTargetTextBox().Text += "8"
        End If
    End Sub
    Private Sub No_9_btn_Click(sender As Object, e As EventArgs) Handles No_9_btn.Click
        If GetTargetTextBox().Text = "" Then
            GetTargetTextBox().Text = "9"
        Else
            GetTargetTextBox().Text += "9"
        End If
    End Sub
    Private Sub No_point_btn_Click(sender As Object, e As EventArgs) Handles No_point_btn.Click
        ' Only one decimal point is allowed per box. On an empty box this leaves ".", which Val
        ' reads as 0, so the cart-update buttons reject it.
        If Not GetTargetTextBox().Text.Contains(".") Then
            GetTargetTextBox().Text += "."
        End If
    End Sub
    Private Sub No_back_btn_Click(sender As Object, e As EventArgs) Handles No_back_btn.Click
        ' The empty check matters because String.Remove with a start index of -1 would throw.
        If GetTargetTextBox().Text = "" Then
            Return
        End If
        GetTargetTextBox().Text = GetTargetTextBox().Text.Remove(GetTargetTextBox().Text.Length - 1, 1)
    End Sub

    ''' <summary>
    ''' The amount key sets the row subtotal, the price key sets the unit price and the quantity key
    ''' sets the quantity; each works on the selected cart row.
    ''' </summary>
    Private Sub amt_mode_btn_Click(sender As Object, e As EventArgs) Handles amt_mode_btn.Click
        amount_insert_to_cart()
    End Sub

    Private Sub priceBtn_Click(sender As Object, e As EventArgs) Handles priceBtn.Click
        price_data_insert_to_cart()
    End Sub

    Private Sub qty_mode_btn_Click(sender As Object, e As EventArgs) Handles qty_mode_btn.Click
        qty_data_insert_to_cart()
    End Sub
    ''' <summary>
    ''' Replaces the selected row's quantity with the pad value, keeps its unit price and recomputes
    ''' the subtotal rounded to two places. For example, a unit price of 4.50 and an entry of "3"
    ''' give a subtotal of 13.50. After a successful change the input is emptied and lastTextBox is
    ''' set to Nothing; a failed check leaves both untouched.
    ''' </summary>
    Private Sub qty_data_insert_to_cart()
        Dim inputBox As Guna.UI.WinForms.GunaTextBox = GetTargetTextBox()

        ' Validate cart selection
        If selectedCartIdx < 0 OrElse selectedCartIdx >= CartList.Count Then
            ShowValidationMessage("Please select a cart item first", "الرجاء تحديد عنصر من السلة أولاً")
            Return
        End If

        ' Validate input
        If Val(inputBox.Text) <= 0 Then
            ShowValidationMessage("Please enter a quantity", "الرجاء إدخال الكمية")
            Return
        End If

        ' Only quantity changes, price stays
        Dim selectedItem = CartList(selectedCartIdx)
        ' Val returns a Double, so fractional quantities such as "0.5" are accepted.
        selectedItem.Quantity = CDec(Val(inputBox.Text))
        ' Formatting to "0.00" and converting back rounds the product to two decimals. For
        ' example, 3 × 1.333 = 3.999 becomes 4.00.
        selectedItem.Subtotal = CDec(Format(selectedItem.UnitPrice * selectedItem.Quantity, "0.00"))
        inputBox.Text = ""
        lastTextBox = Nothing

        UpdateCartUI()
    End Sub

    ''' <summary>
    ''' Treats the pad value as the row's total and works the unit price back from it. The entered
    ''' subtotal is stored unrounded, and the derived price is rounded. For example, 10 over
    ''' quantity 3 stores a subtotal of 10 and a unit price of 3.33, so UnitPrice × Quantity can
    ''' differ from Subtotal by a cent.
    ''' </summary>
    Private Sub amount_insert_to_cart()
        Dim inputBox As Guna.UI.WinForms.GunaTextBox = GetTargetTextBox()

        ' Validate cart selection
        If selectedCartIdx < 0 OrElse selectedCartIdx >= CartList.Count Then
            ShowValidationMessage("Please select a cart item first", "الرجاء تحديد عنصر من السلة أولاً")
            Return
        End If

        ' Validate input
        If Val(inputBox.Text) <= 0 Then
            ShowValidationMessage("Please enter an amount", "الرجاء إدخال المبلغ")
            Return
        End If

        ' Amount sets the subtotal; unit price is derived from it
        Dim selectedItem = CartList(selectedCartIdx)
        selectedItem.Subtotal = CDec(Val(inputBox.Text))
        ' With quantity 0 there is no division, and the unit price keeps its previous value.
        If selectedItem.Quantity > 0 Then
            selectedItem.UnitPrice = CDec(Format(selectedItem.Subtotal / selectedItem.Quantity, "0.00"))
        End If

        inputBox.Text = ""
        lastTextBox = Nothing

        UpdateCartUI()
    End Sub

    ''' <summary>
    ''' Sets the selected row's unit price from the pad and recomputes the subtotal. For example,
    ''' quantity 2 at price 7.25 gives 14.50.
    ''' </summary>
    Private Sub price_data_insert_to_cart()
        Dim inputBox As Guna.UI.WinForms.GunaTextBox = GetTargetTextBox()

        ' Validate cart selection
        If selectedCartIdx < 0 OrElse selectedCartIdx >= CartList.Count Then
            ShowValidationMessage("Please select a cart item first", "الرجاء تحديد عنصر من السلة أولاً")
            Return
        End If

        ' Validate input
        If Val(inputBox.Text) <= 0 Then
            ShowValidationMessage("Please enter a price", "الرجاء إدخال السعر")
            Return
        End If

        ' Price changes, subtotal is recalculated
        Dim selectedItem = CartList(selectedCartIdx)
        selectedItem.UnitPrice = CDec(Val(inputBox.Text))
        selectedItem.Subtotal = CDec(Format(selectedItem.UnitPrice * selectedItem.Quantity, "0.00"))

        inputBox.Text = ""
        lastTextBox = Nothing

        UpdateCartUI()
    End Sub

    ' ====== KOT Button ======
    Private Sub kot_btn_Click(sender As Object, e As EventArgs) Handles kot_btn.Click
        ' An empty cart stops here with a bilingual message. Otherwise newnumber runs after
        ' KOT_save1 even when the user cancels the save prompt, because KOT_save1 returns no
        ' result.
        Try
            If CartList.Count = 0 Then
                ShowValidationMessage("There is no Items", "لا يوجد أي عناصر")
                Return
            End If
            KOT_save1()
            newnumber()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation in the current language and, only on OK, writes the KOT. The steps run
    ''' in order: next voucher number, parameter set-up, header row, extra-fields row, then
    ''' transaction save, print and clear. Any failure at any step is reported in one message box,
    ''' and steps already done stay done.
    ''' </summary>
    Public Sub KOT_save1()

        Try
            ' The cart is checked again here because this method is public and may be called from
            ' places other than the KOT button.
            If CartList.Count > 0 Then
                Dim msgg As String
                If language = "AR" Then
                    msgg = "هل تريد حفظ KOT؟"
                Else
                    msgg = "Do you want to save KOT?"
                End If

                Dim result As MsgBoxResult = MsgBox(msgg, MsgBoxStyle.OkCancel)
                If result = MsgBoxResult.Ok Then
                    'get the max voucher_no from KOT_invoice
                    obj.gettable("SELECT max(cast([voucher_no] as INT)) FROM KOT_invoice where " & GetCompanyBranchFilter(""))

                    ' The voucher column is cast to INT so that "10" ranks above "9". The next
                    ' number is max + 1, for example 41 gives "42". When this company and branch
                    ' have no KOT yet, MAX returns NULL and numbering starts at "1".
                    If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                        invoicenotxt.Text = (CInt(obj.dt.Rows(0)(0)) + 1).ToString
                    Else
                        invoicenotxt.Text = "1"
                    End If

                    ' Set the parameters
                    insertParameters()

                    ' Insert main invoice
                    obj.execon("insert into [KOT_invoice] (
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

                    ' Insert extra fields including new columns
                    obj.execon("delete from [KOT_ExtraFields] where voucher_no = @voucher_no and " & GetCompanyBranchFilter(""))
                    ' The extra-fields row is deleted and re-inserted so that each voucher for
                    ' this company and branch has a single row. Both statements use @ placeholders
                    ' and depend on insertParameters having run first.
                    obj.execon("insert into [KOT_ExtraFields] (
                    [company], [branch], [voucher_no], [token_no], [serve_type], [report_date], [table_no],
                    [financial_year], [username], [entryDate], [editDate]
                ) values (
                    @company, @branch, @voucher_no, @token_no, @serve_type, @report_date, @table_no,
                    @financial_year, @username, @entryDate, @editDate
                )")
                    ' Both calls get the same "kotBtn" tag. clear runs last so nothing is reset
                    ' before saving and printing have read the current order.
                    Save_Transaction("kotBtn")
                    print("kotBtn")
                    clear()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ' Maps delivery_channel_master.online_price_no to the sale_products column name
    Private Shared Function MapOnlinePriceNoToColumn(onlinePriceNo As String) As String
        ' The label is trimmed and then matched exactly and case-sensitively. Any other label,
        ' including the "" that DataRow.ToString gives for DBNull, maps to "", which means no
        ' online price column.
        Select Case onlinePriceNo.Trim()
            Case "Online Price 1" : Return "online_price_1"
            Case "Online Price 2" : Return "online_price_2"
            Case "Online Price 3" : Return "online_price_3"
            Case "Online Price 4" : Return "online_price_4"
            Case "Online Price 5" : Return "online_price_5"
            Case Else : Return ""
        End Select
    End Function

    ' Returns SQL expression for price column aliased as M price
    Private Function GetEffectivePriceSqlExpr() As String
        ' The online price applies only while the Online button is Red and a column has been
        ' chosen. Only the five known column names reach the concatenated SQL. NULLIF turns a zero
        ' online price into NULL so ISNULL falls back to sale_price: for example, online_price_2 =
        ' 0 with sale_price 12 yields 12.
        If online_btn.BackColor = Color.Red AndAlso Not String.IsNullOrEmpty(onlinePriceColumn_str) Then
            Select Case onlinePriceColumn_str
                Case "online_price_1", "online_price_2", "online_price_3", "online_price_4", "online_price_5"
                    Return "ISNULL(NULLIF(M." & onlinePriceColumn_str & ", 0), M.sale_price)"
                Case Else
            End Select
        End If
        Return "M.sale_price"
    End Function

    ' Resets online button and related state to inactive/blue
    Private Sub ResetOnlineSelection()
        ' Blue on White is the unselected look. Clearing paytype_str and onlinePriceColumn_str
        ' makes pricing go back to sale_price and leaves the printed serve type empty for Online.
        online_btn.BackColor = Color.Blue
        online_btn.ForeColor = Color.White
        paytype_str = ""
        onlinePriceColumn_str = ""
        If language = "AR" Then online_btn.Text = "أونلاين" Else online_btn.Text = "Online"
    End Sub

    ' Restores the serve type UI state when recalling an old order
    Private Sub ApplySavedServeType(serveTypeVal As String)
        ' A Nothing value is treated as empty, and an empty value leaves the current serve-type
        ' buttons as they are. The three fixed types are recognised by either their English or
        ' their Arabic label.
        Dim sv As String = If(serveTypeVal, "").Trim()
        If String.IsNullOrEmpty(sv) Then Return

        If sv = "Dine In" OrElse sv = "محلي" Then
            Delivery_btn.BackColor = Color.Blue : Delivery_btn.ForeColor = Color.White
            Parcel_btn.BackColor = Color.Blue : Parcel_btn.ForeColor = Color.White
            dine_in_btn.BackColor = Color.Red : dine_in_btn.ForeColor = Color.Yellow
            ResetOnlineSelection()
            If Not String.IsNullOrEmpty(A) Then sub_button()
        ElseIf sv = "Delivery" OrElse sv = "توصيل" Then
            Delivery_btn.BackColor = Color.Red : Delivery_btn.ForeColor = Color.Yellow
            Parcel_btn.BackColor = Color.Blue : Parcel_btn.ForeColor = Color.White
            dine_in_btn.BackColor = Color.Blue : dine_in_btn.ForeColor = Color.White
            ResetOnlineSelection()
            If Not String.IsNullOrEmpty(A) Then sub_button()
        ElseIf sv = "Parcel" OrElse sv = "سفري" Then
            Delivery_btn.BackColor = Color.Blue : Delivery_btn.ForeColor = Color.White
            Parcel_btn.BackColor = Color.Red : Parcel_btn.ForeColor = Color.Yellow
            dine_in_btn.BackColor = Color.Blue : dine_in_btn.ForeColor = Color.White
            ResetOnlineSelection()
            If Not String.IsNullOrEmpty(A) Then sub_button()
        Else
            ' Online / delivery channel
            Dim channelName As String = sv
            ' A channel may be saved with an "Online:" prefix (7 characters, any case) or the
            ' Arabic equivalent (8 characters). For example, "Online: ChannelX" becomes
            ' "ChannelX". Text without a prefix is used as the channel name as it stands.
            If channelName.StartsWith("Online:", StringComparison.OrdinalIgnoreCase) Then
                channelName = channelName.Substring(7).Trim()
            ElseIf channelName.StartsWith("أونلاين:") Then
                channelName = channelName.Substring(8).Trim()
            End If

            Delivery_btn.BackColor = Color.Blue : Delivery_btn.ForeColor = Color.White
            Parcel_btn.BackColor = Color.Blue : Parcel_btn.ForeColor = Color.White
            dine_in_btn.BackColor = Color.Blue : dine_in_btn.ForeColor = Color.White
            online_btn.BackColor = Color.Red : online_btn.ForeColor = Color.Yellow
            ' The column is cleared before the lookup, so a failed or empty lookup leaves the base
            ' sale price in effect.
            onlinePriceColumn_str = ""

            ' Load online_price_no to determine which price column to use
            Try
                Dim objPrice As New Class1()
                ' Single quotes are doubled so that a name containing an apostrophe stays inside
                ' the SQL literal. The name may match either the English or the Arabic column
                ' after trimming. Rows with a NULL status count as active.
                Dim safeChannel As String = channelName.Replace("'", "''")
                objPrice.gettable("SELECT TOP 1 [channel_name_en], [channel_name_ar], [online_price_no] FROM [delivery_channel_master] WHERE (LTRIM(RTRIM([channel_name_en])) = N'" & safeChannel & "' OR LTRIM(RTRIM([channel_name_ar])) = N'" & safeChannel & "') AND ISNULL([status], 1) = 1 AND " & GetCompanyBranchFilter(""))
                If objPrice.dt.Rows.Count > 0 Then
                    Dim chEn As String = objPrice.dt.Rows(0)("channel_name_en").ToString().Trim()
                    Dim [chAr] As String = objPrice.dt.Rows(0)("channel_name_ar").ToString().Trim()
                    ' In Arabic mode the Arabic name wins when it is present, otherwise the
                    ' English one. If both are blank, the stripped saved text is kept.
                    Dim resolvedName As String = If(language = "AR" AndAlso Not String.IsNullOrEmpty([chAr]), [chAr], chEn)
                    If Not String.IsNullOrEmpty(resolvedName) Then channelName = resolvedName
                    onlinePriceColumn_str = MapOnlinePriceNoToColumn(objPrice.dt.Rows(0)("online_price_no").ToString())
                End If
            Catch
            End Try

            ' If the lookup threw or found no row, channelName is still the text taken from the
            ' saved value.
            paytype_str = channelName
            ' A bare "Online:" leaves channelName empty, so the button shows the generic Online
            ' label instead.
            online_btn.Text = If(String.IsNullOrEmpty(channelName), If(language = "AR", "أونلاين", "Online"), channelName)
        End If
        ' This runs for every non-empty saved value; the online branch relies on it because it has
        ' no call of its own.
        sub_button()
    End Sub

    ''' <summary>
    ''' Builds a popup of active delivery channels for this company and branch, in id order, below
    ''' the Online button. Picking one stores its name in paytype_str and its price column in
    ''' onlinePriceColumn_str, then calls sub_button. If the query fails or returns no usable rows,
    ''' no menu appears.
    ''' </summary>
    Private Sub ShowOnlineChannelsMenu()
        Dim channelMenu As New ContextMenuStrip()
        Dim onlineChannels As New List(Of Tuple(Of String, String))

        Try
            ' Query active delivery channels (status = 1)
            obj.gettable("SELECT [channel_name_en], [channel_name_ar], [online_price_no] FROM [delivery_channel_master] WHERE ISNULL([status], 1) = 1 AND " & GetCompanyBranchFilter("") & " ORDER BY [id] ASC")

            If obj.dt.Rows.Count > 0 Then
                For Each row As DataRow In obj.dt.Rows
                    Dim channelNameEn As String = row("channel_name_en").ToString().Trim()
                    Dim channelNameAr As String = row("channel_name_ar").ToString().Trim()
                    ' The display name prefers Arabic in Arabic mode and English otherwise, then
                    ' falls back to Arabic if English is blank. Rows with both names blank are
                    ' left out.
                    Dim displayName As String = If(language = "AR" AndAlso Not String.IsNullOrEmpty(channelNameAr), channelNameAr, channelNameEn)

                    If String.IsNullOrEmpty(displayName) Then displayName = channelNameAr
                    If String.IsNullOrEmpty(displayName) Then Continue For

                    Dim priceCol As String = MapOnlinePriceNoToColumn(row("online_price_no").ToString())
                    onlineChannels.Add(Tuple.Create(displayName, priceCol))
                Next
            End If
        Catch ex As Exception
        End Try

        If onlineChannels.Count = 0 Then
            Return
        End If

        ' Add menu items for each channel
        For Each ch As Tuple(Of String, String) In onlineChannels
            ' These locals are declared inside the loop, so each click handler keeps its own
            ' channel name and column.
            Dim chName As String = ch.Item1
            Dim chPriceCol As String = ch.Item2
            Dim menuItem As New ToolStripMenuItem(chName)
            AddHandler menuItem.Click, Sub(sender2 As Object, e2 As EventArgs)
                                           Dim selectedChannel As String = chName
                                           onlinePriceColumn_str = chPriceCol
                                           ' Update UI
                                           If language = "AR" Then
                                               online_btn.Text = selectedChannel
                                           Else
                                               online_btn.Text = selectedChannel
                                           End If

                                           ' Store selection
                                           paytype_str = selectedChannel
                                           sub_button()
                                       End Sub
            channelMenu.Items.Add(menuItem)
        Next

        ' Show menu under the button
        AddHandler channelMenu.Closed, Sub(s3 As Object, e3 As ToolStripDropDownClosedEventArgs) BeginInvoke(New Action(AddressOf channelMenu.Dispose))
        ' The menu opens at the button's bottom-left corner. Its Closed handler queues Dispose
        ' through BeginInvoke, so disposal happens after the close event has finished.
        channelMenu.Show(online_btn, New Point(0, online_btn.Height))
    End Sub

    ''' <summary>
    ''' Online is marked Red before the menu opens. If the menu is dismissed or empty, the button
    ''' stays Red and paytype_str and onlinePriceColumn_str keep their previous values.
    ''' </summary>
    Private Sub online_btn_Click(sender As Object, e As EventArgs) Handles online_btn.Click

        online_btn.BackColor = Color.Red
        online_btn.ForeColor = Color.Yellow
        Delivery_btn.BackColor = Color.Blue
        Delivery_btn.ForeColor = Color.White
        Parcel_btn.BackColor = Color.Blue
        Parcel_btn.ForeColor = Color.White
        dine_in_btn.BackColor = Color.Blue
        dine_in_btn.ForeColor = Color.White

        ShowOnlineChannelsMenu()
    End Sub

    ''' <summary>
    ''' Each fixed serve type makes its button Red on Yellow and turns the other two Blue.
    ''' ResetOnlineSelection then unselects Online and drops any online price column before
    ''' sub_button runs.
    ''' </summary>
    Private Sub dine_in_btn_Click(sender As Object, e As EventArgs) Handles dine_in_btn.Click
        dine_in_btn.BackColor = Color.Red
        dine_in_btn.ForeColor = Color.Yellow
        Delivery_btn.BackColor = Color.Blue
        Delivery_btn.ForeColor = Color.White
        Parcel_btn.BackColor = Color.Blue
        Parcel_btn.ForeColor = Color.White
        ResetOnlineSelection()

        sub_button()
    End Sub

    Private Sub Delivery_btn_Click(sender As Object, e As EventArgs) Handles Delivery_btn.Click
        Delivery_btn.BackColor = Color.Red
        Delivery_btn.ForeColor = Color.Yellow
        Parcel_btn.BackColor = Color.Blue
        Parcel_btn.ForeColor = Color.White
        dine_in_btn.BackColor = Color.Blue
        dine_in_btn.ForeColor = Color.White
        ResetOnlineSelection()

        sub_button()
    End Sub

    Private Sub Parcel_btn_Click(sender As Object, e As EventArgs) Handles Parcel_btn.Click
        Parcel_btn.BackColor = Color.Red
        Parcel_btn.ForeColor = Color.Yellow
        Delivery_btn.BackColor = Color.Blue
        Delivery_btn.ForeColor = Color.White
        dine_in_btn.BackColor = Color.Blue
        dine_in_btn.ForeColor = Color.White
        ResetOnlineSelection()

        sub_button()
    End Sub

    ' Foodcourt receipt printing
    Private Sub Ksa_Sample_1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles Ksa_Sample_1.PrintPage
        ' The serve type printed on the receipt comes from whichever button is Red, checked in the
        ' order Delivery, Parcel, Dine In, Online. Online prints the channel name in paytype_str
        ' rather than the button text, and no Red button gives an empty serve type. Voucher
        ' numbers, table and token labels are passed along with the page event, and errors become
        ' a message box instead of leaving the print handler.
        Try

            '========== table no and token no

            Dim serveType As String = ""
            If Delivery_btn.BackColor = Color.Red Then
                serveType = Delivery_btn.Text
            ElseIf Parcel_btn.BackColor = Color.Red Then
                serveType = Parcel_btn.Text
            ElseIf dine_in_btn.BackColor = Color.Red Then
                serveType = dine_in_btn.Text
            ElseIf online_btn.BackColor = Color.Red Then
                serveType = paytype_str
            End If

            Dim pt As New ClassPrintFoodcourtReciept()
            pt.VoucherNo = VoucherNo
            pt.Parent_Voucher = Parent_Voucher
            pt.serveType = serveType
            pt.TableNo = table_no_lable.Text
            pt.tokenNo = token_no.Text
            pt.PrintInvoice(e)
        Catch ex As Exception
            MsgBox("Error in Ksa_Sample_1_PrintPage: " & ex.Message, MsgBoxStyle.OkOnly, "Print Error !!")
        End Try
    End Sub

End Class
