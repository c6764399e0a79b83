' Validates a food-court sale before handing it to the checkout dialog, and runs the item-modifier
' popup that feeds the in-memory cart. save_btn works through a chain of checks: client ledger,
' customer tax data for sales invoices and credit notes, cart lines, voucher number and totals.
' Only when all pass does it call save1, which opens Checkout modally with the net amount, voucher
' and client ledger id. ShowModifierPopup and AddToCartDirect both end by adding to or editing
' CartList, then rebuild the cart view through UpdateCartUI and optionally push to the display
' board. Database lookups go through the shared obj helper, so each check reads obj.dt right after
' its own gettable call.
Imports System.Drawing.Printing
Imports MessagingToolkit.QRCode.Codec
Imports System.Data.SqlClient
Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form


    Private Sub save_btn()

        ' isSaving is a re-entry guard, so a second click while a save is running returns at once.
        ' The rejecting Exit Sub statements below sit inside the Try, so the Finally block still
        ' resets the flag and re-enables the button on every one of those paths.
        If isSaving Then Exit Sub
        isSaving = True
        savebtn.Enabled = False

        Try

            Dim status As Boolean = True

            ' ---------- LEDGER CHECK ----------
            If client_ledger_radio_button.Checked = True And Len(client_combobox.Text) > 0 Then

                ' This runs only when the client-ledger option is chosen and a name is typed. It
                ' looks the name up in the Arabic or English name column according to language,
                ' within the company/branch filter, and refuses the save when no row matches.
                ' Single quotes are doubled so a name containing an apostrophe still forms a valid
                ' SQL literal.
                Dim sql As String

                If language = "AR" Then
                    sql = "select  id from [account_ledger] where ledger_name_ar = N'" & Replace(client_combobox.Text, "'", "''") & "' and " & GetCompanyBranchFilter("")
                    obj.gettable(sql)

                    ' obj.dt holds the result of the most recent gettable call, so this count
                    ' reflects the lookup just above.
                    If obj.dt.Rows.Count <= 0 Then

                        MessageBox.Show("أدخل عميل صالح..!!", "Validation Error",
            MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub
                    End If
                Else
                    sql = "select  id from [account_ledger] where ledger_name = N'" & Replace(client_combobox.Text, "'", "''") & "' and " & GetCompanyBranchFilter("")
                    obj.gettable(sql)

                    If obj.dt.Rows.Count <= 0 Then

                        MessageBox.Show("Enter A valid Client..!!", "Validation Error",
            MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub
                    End If
                End If
            End If

            ' ---------- ZATCA VALIDATIONS ----------
            If ZatcaIntegrationStatus = "1" _
       And (Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note") Then

                ' These checks apply only when the integration flag is "1" and the voucher is a
                ' Sales Invoice or Credit Note; every other voucher type goes straight to the
                ' voucher number check.
                Dim query As String = ""
                Dim crCode As String = ""

                ' Left joins to the country, state and city masters still return a ledger that
                ' lacks any of them. The inner join on account_group limits the result to active
                ' ledgers under ParentGroup.
                query = "
                  SELECT  a.id,[ledger_name] ,[ledger_name_ar]   ,[tax_no]   ,[cr_no]    ,c.[country],c.country_ar  ,d.[stateName]  ,d.stateName_ar    ,e.[cityName]  ,e.cityName_ar  ,[district],[district_ar] ,[StreetName], [StreetName_ar],[Additional_StreetName],[Additional_StreetName_ar]   ,[building_no]    ,[PlotIdentification]   ,[pincode]
                          FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id left outer join [countryMaster]C on A.country=c.id left outer join [stateMaster]D on A.state=D.id  left outer join [cityMaster]E on A.cityName=E.id  
                 
                        where status='1' and B.[account_group_name]=N'" & Replace(ParentGroup, "'", "''") & "' and " & GetCompanyBranchFilter("a")

                ' conditions always receives exactly one name filter, chosen by language, so the
                ' Count test below always appends it with AND.
                Dim conditions As New List(Of String)

                If language = "AR" Then
                    conditions.Add("ledger_name_ar=N'" & Replace(client_combobox.Text, "'", "''") & "'")
                Else
                    conditions.Add("ledger_name=N'" & Replace(client_combobox.Text, "'", "''") & "'")
                End If

                If conditions.Count > 0 Then
                    query += " AND " & String.Join(" AND ", conditions)
                End If

                obj.gettable(query)

                ' Only the first matching row is read. When nothing matches, tax_id is cleared and
                ' every customer-field check is skipped, so a name that is not under ParentGroup
                ' passes this block.
                If obj.dt.Rows.Count > 0 Then

                    Dim row As DataRow = obj.dt.Rows(0)
                    ' tax_id is not declared in this method, so the value read here stays set on
                    ' the form after it returns.
                    tax_id = row("tax_no").ToString()
                    crCode = row("cr_no").ToString()

                    ' Each length check below only rejects a value that is present and too short,
                    ' except the tax number, which must be exactly 15 long. An empty value passes.
                    ' The full-address check further down is what catches missing fields.
                    If tax_id <> "" AndAlso tax_id.Length <> 15 Then

                        ' Example: a 14-character tax number is refused here. An empty one also
                        ' skips the full-address check further down.
                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون الرقم الضريبي من 15 رقمًا.", "Validation Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Tax Number Should be 15 Digit.", "Validation Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        Exit Sub
                    End If

                    ' The CR number has only a minimum length. "12345" is refused, while a
                    ' 13-character value is accepted.
                    If crCode <> "" AndAlso crCode.Length < 10 Then

                        If language = "AR" Then
                            MessageBox.Show("يجب أن يكون رقم السجل التجاري مكونًا من 10 أرقام", "Validation Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("CR Number Should be 10 Digit.", "Validation Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        Exit Sub
                    End If

                    ' BUILDING NUMBER
                    Dim buildingNo As String = row("building_no").ToString().Trim()
                    ' The value is trimmed before measuring, so "  12 " counts as 2 characters and
                    ' is refused.
                    If buildingNo <> "" AndAlso buildingNo.Length < 4 Then

                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون رقم المبنى من 4 أرقام.", "Validation Error",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Building Number Should be 4 Digit.", "Validation Error",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        Exit Sub
                    End If

                    ' PLOT IDENTIFICATION
                    Dim plotNo As String = row("PlotIdentification").ToString().Trim()
                    If plotNo <> "" AndAlso plotNo.Length < 4 Then

                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون رقم القطعة من 4 أرقام.", "Validation Error",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Secondary Number Should be 4 Digit.", "Validation Error",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        Exit Sub
                    End If

                    ' PIN CODE
                    Dim pincode As String = row("pincode").ToString().Trim()
                    If pincode <> "" AndAlso pincode.Length < 5 Then

                        If language = "AR" Then
                            MessageBox.Show("يجب أن يتكون الرمز البريدي من 5 أرقام.", "Validation Error",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Postal Code Should be 5 Digit.", "Validation Error",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        Exit Sub
                    End If

                    ' Address completeness is tied to the tax number. A customer with one must
                    ' have state, city, district, street, building number, plot identification and
                    ' postal code, while one without a tax number needs none of them.
                    If tax_id.Length > 0 Then
                        ' Each localized field prefers the Arabic column and falls back to the
                        ' English one only when the Arabic value is blank, so either language
                        ' satisfies the check.
                        Dim state = If(String.IsNullOrWhiteSpace(row("stateName_ar").ToString()), row("stateName").ToString(), row("stateName_ar").ToString())

                        Dim city = If(String.IsNullOrWhiteSpace(row("cityName_ar").ToString()), row("cityName").ToString(), row("cityName_ar").ToString())

                        Dim districtName = If(String.IsNullOrWhiteSpace(row("district_ar").ToString()), row("district").ToString(), row("district_ar").ToString())

                        Dim street = If(String.IsNullOrWhiteSpace(row("StreetName_ar").ToString()), row("StreetName").ToString(), row("StreetName_ar").ToString())

                        ' The pincode test sits outside the negated group but is joined by OrElse,
                        ' so a blank postal code fails exactly like any blank field inside it.
                        If Not (
                            Not String.IsNullOrWhiteSpace(state) AndAlso
                            Not String.IsNullOrWhiteSpace(city) AndAlso
                            Not String.IsNullOrWhiteSpace(districtName) AndAlso
                            Not String.IsNullOrWhiteSpace(street) AndAlso
                            Not String.IsNullOrWhiteSpace(row("building_no").ToString()) AndAlso
                            Not String.IsNullOrWhiteSpace(row("PlotIdentification").ToString())
                        ) OrElse String.IsNullOrWhiteSpace(row("pincode").ToString()) Then

                            If language = "AR" Then
                                MessageBox.Show("تفاصيل العميل مفقودة", "Validation Error",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Customer Details Missing", "Validation Error",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                            Exit Sub
                        End If
                    End If

                Else
                    ' With no customer row, no tax number from an earlier lookup stays set for
                    ' this save.
                    tax_id = ""
                End If


                ' A credit note must name its original sales voucher. Focus moves to that box so
                ' the user can fill it in.
                If Parent_Voucher = "Credit Note" AndAlso
   String.IsNullOrWhiteSpace(origin_invoice_no.Text) Then

                    If language = "AR" Then
                        MessageBox.Show("لا يمكن الإرجاع بدون رقم قسيمة المبيعات", "Validation Error",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Cannot return Without Sales Voucher Number", "Validation Error",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    origin_invoice_no.Focus()
                    Exit Sub
                End If

                ' Every cart line needs a positive quantity, a positive unit price and a non-blank
                ' unit name, and the first failing line stops the save. These line checks run only
                ' inside the integration block.
                For Each line As CartItem In CartList
                    If line.Quantity <= 0 Then

                        ShowValidationMessage("Quantity Should be greater than 0", "الكمية يجب أن تكون أكبر من 0")
                        Exit Sub
                    End If

                    If line.UnitPrice <= 0 Then

                        ShowValidationMessage("Amount Should be greater than 0", "السعر يجب أن يكون أكبر من 0")
                        Exit Sub
                    End If

                    If String.IsNullOrWhiteSpace(line.UnitName) Then

                        ShowValidationMessage("Unit Should be greater than 0", "الوحدة يجب أن تكون أكبر من 0")
                        Exit Sub
                    End If

                Next

            End If


            ' ---------- INVOICE NUMBER CHECK ----------
            If String.IsNullOrWhiteSpace(invoicenotxt.Text) Then

                ShowValidationMessage("Voucher No Missing", "القسيمة لا يوجد مفقود")

                invoicenotxt.Focus()
                Exit Sub
            End If


            ' ---------- QUANTITY CHECK ----------
            If CStr(tot_qty_lbl.Text) = "0" Then

                ' The label text is compared with the exact string "0", so the save is blocked
                ' only when the total quantity label shows that text.
                ShowValidationMessage("There is no Items", "لا يوجد أي عناصر")
                Exit Sub
            End If


            ' ---------- AMOUNT CHECK ----------
            If Val(gross_amt.Text) > 99999999 Then

                ' Val reads the leading number of the label text and gives 0 for non-numeric text.
                ' Gross totals above 99,999,999 are refused.
                ShowValidationMessage("Net amount is huge", "المبلغ الإجمالي مرتفع للغاية")
                Exit Sub
            End If


            ' ---------- NET AMOUNT CHECK ----------
            If Parent_Voucher <> "Opening Stock" Then

                ' Opening Stock vouchers may carry a zero or negative net amount, while every
                ' other voucher type needs a positive one.
                If Val(net_amt_label.Text) <= 0 Then

                    ShowValidationMessage("Net amount Should be greater than 0", "يجب أن يكون المبلغ الصافي أكبر من 0")
                    Exit Sub
                End If

            End If

            If Parent_Voucher = "Sales Invoice" Then

            End If


            ' save1 shows the checkout dialog modally while isSaving is still True, so the save
            ' button stays disabled until that dialog closes.
            save1()

        Catch ex As Exception
            ' Any exception, including a database error from gettable, is reported under a
            ' connection-error title, and the Finally block still unlocks the button.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        Finally
            isSaving = False
            savebtn.Enabled = True
        End Try

    End Sub
    ''' <summary>
    ''' Fills a new Checkout from the form's current state and shows it modally. The call returns
    ''' only after the dialog closes, and the form is then disposed.
    ''' </summary>
    Sub save1()
        Try
            Dim frm_checkout As New Checkout
            frm_checkout.formName = "foodcourt"
            ' An empty client box clears ledgerId, so Checkout receives no client rather than the
            ' ledger found by an earlier client_search.
            If client_combobox.Text = "" Then
                ledgerId = ""
            End If
            frm_checkout.client_ledger_id = ledgerId
            frm_checkout.checkout_net_payable_lbl.Text = net_amt_label.Text
            frm_checkout.voucher_no = invoicenotxt.Text
            frm_checkout.voucherId = voucherId
            ' A red online button marks the order as online. Only then are the button text and,
            ' when set, paytype_str passed on as the default payment type.
            If online_btn.BackColor = Color.Red Then
                frm_checkout.isOnlineOrder = True
                frm_checkout.onlineButtonText = online_btn.Text
                If Not String.IsNullOrEmpty(paytype_str) Then
                    frm_checkout.defaultPaymentTypeName = paytype_str
                End If
            End If
            frm_checkout.checkout_save_btn.Focus()
            frm_checkout.Owner = Me
            ' Owner is set before ShowDialog, so the checkout form stays above this form and can
            ' reach it through its Owner property.
            frm_checkout.ShowDialog()
            frm_checkout.Dispose()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub qrcodeGen()
        ' Val(voucherId) is 0 for empty or non-numeric text, so a voucher without a positive
        ' numeric id is passed as 0. The date, time, totals and voucher number come from the
        ' form's controls.
        ClassQrCodeGenerate.GenerateAndSaveQRCodeAndBarcode(pbQrCodeImg, Barcode_pic, company_name_str, vat_no_str, entrydate.Text, entryTime.Text, net_amt_label.Text, vattext.Text, invoicenotxt.Text, InvoiceQRTableName, If(Val(voucherId) > 0, Val(voucherId), 0))
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Keeps the entry time picker at the current clock time on every tick.
        entryTime.Value = DateTime.Now
    End Sub

    Private Sub pass_ok_btn_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub pass_cancel_btn_Click(sender As Object, e As EventArgs)
        Me.GunaLinePanel8.Visible = False
    End Sub
    ''' <summary>
    ''' Shrinks the font one point at a time until the measured text fits maxWidth or the size is no
    ''' longer above 10. Example: a 14pt base whose text first fits at 12pt returns a new 12pt font,
    ''' and the 13pt font is disposed along the way. baseFont itself is never disposed and may be
    ''' returned unchanged, so a caller that disposes the result should first check it is not
    ''' baseFont.
    ''' </summary>
    Private Function GetAutoFontSize(e As PrintPageEventArgs, text As String, maxWidth As Integer, baseFont As Font) As Font
        Dim fontSize As Font = baseFont
        Dim stringSize As SizeF = e.Graphics.MeasureString(text, fontSize)

        ' Decrease font size if text exceeds maxWidth
        Do While stringSize.Width > maxWidth AndAlso fontSize.Size > 10
            Dim previousFont As Font = fontSize
            fontSize = New Font(previousFont.FontFamily, previousFont.Size - 1, previousFont.Style)
            If previousFont IsNot baseFont Then previousFont.Dispose()
            stringSize = e.Graphics.MeasureString(text, fontSize)
        Loop

        Return fontSize
    End Function
    Private Sub foodCourt_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the form closes any open variant popup and shows the main POS button panel
        ' again.
        CloseVariantPopup()
        My.Forms.ParentForm1_POS.mainBtn_panel.Visible = True
    End Sub

    Private Sub qty_data_insert_to_grid()
    End Sub
    Private Sub itemPanel_Paint(sender As Object, e As PaintEventArgs)
    End Sub

    Private Sub client_combobox_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub client_combobox_SelectedValueChanged(sender As Object, e As EventArgs)
        ' Choosing a client looks it up and fills ClientDetails and ledgerId, which save1 later
        ' passes to Checkout.
        client_search(Me.client_combobox.Text)
    End Sub
    ''' <summary>
    ''' Finds an active ledger under the Sundry Debtors group by its Arabic or English name,
    ''' depending on language, within the company/branch filter. The Arabic query also requires a
    ''' non-empty Arabic name. The left join to vehicle_master can return one row per vehicle, and
    ''' only the first row is read.
    ''' </summary>
    Private Sub client_search(ByVal clientcombobox As String)
        If language = "AR" Then
            obj.gettable("
             SELECT  a.id,[ledger_name_ar]   ,[tax_no]   ,[cr_no]   ,[license_no]   ,[Lan_no]  ,[Mob_no]  ,c.country_ar   ,d.stateName_ar   ,e.cityName_ar  ,[StreetName]    ,[building_no]    ,[PlotIdentification]  ,[CitySubdivisionName] ,[pincode],a.id ,[vehicleNumber] 
                  FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id left outer join [countryMaster]C on A.country=c.id left outer join [stateMaster]D on A.state=D.id  left outer join [cityMaster]E on A.cityName=E.id  
                 	 left outer join [vehicle_master]F on a.id=F.client_id
                where a.status='1' and [ledger_name_ar] <> '' and B.[account_group_name]=N'Sundry Debtors' and ledger_name_ar=N'" & Replace(clientcombobox, "'", "''") & "'  and " & GetCompanyBranchFilter("a"))
        Else
            obj.gettable("
                 SELECT  a.id,[ledger_name]  ,[tax_no]   ,[cr_no]   ,[license_no]   ,[Lan_no]  ,[Mob_no]  ,c.[country]   ,d.[stateName]    ,e.[cityName]   ,[StreetName]    ,[building_no]    ,[PlotIdentification]  ,[CitySubdivisionName] ,[pincode],a.id ,[vehicleNumber] 
                  FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id left outer join [countryMaster]C on A.country=c.id left outer join [stateMaster]D on A.state=D.id  left outer join [cityMaster]E on A.cityName=E.id  
                 	 left outer join [vehicle_master]F on a.id=F.client_id
		          where A.status='1' and B.[account_group_name]=N'Sundry Debtors' and ledger_name=N'" & Replace(clientcombobox, "'", "''") & "'  and " & GetCompanyBranchFilter("a"))
        End If
        If obj.dt.Rows.Count > 0 Then
            ' Columns 2 to 7 are tax number, CR number, license number, landline, mobile and
            ' country, joined with commas, and column 0 is the ledger id. Empty values keep their
            ' commas, so a client with only a tax number shows it followed by five commas.
            ClientDetails.Text = obj.dt.Rows(0).Item(2).ToString() & "," & obj.dt.Rows(0).Item(3).ToString() & "," & obj.dt.Rows(0).Item(4).ToString() & "," & obj.dt.Rows(0).Item(5).ToString() & "," & obj.dt.Rows(0).Item(6).ToString() & "," & obj.dt.Rows(0).Item(7).ToString()
            ledgerId = obj.dt.Rows(0).Item(0).ToString()
        Else
            ' With no match both values are cleared, so no earlier ledger id is carried into
            ' checkout.
            ClientDetails.Text = ""
            ledgerId = ""
        End If
    End Sub

    Private Sub SideButtonFlowLayoutPanel_Paint(sender As Object, e As PaintEventArgs) Handles SideButtonFlowLayoutPanel.Paint
    End Sub
    ' =========================================================
    '  MODIFIER POPUP
    ' =========================================================
    Private Sub ShowModifierPopup(itemName As String, unitPrice As Decimal, itemId As String, taxPct As Decimal, unitName As String, modifierGroupId As String, Optional editCartIdx As Integer = -1)
        ' Lists a modifier group as checkboxes in a centered popup. In add mode (editCartIdx -1)
        ' the chosen modifiers go into a new cart line. In edit mode they replace the modifiers of
        ' CartList(editCartIdx) and the line is repriced.
        Try
            Dim dt As New Class1()
            ' A modifier is listed when its group row has modifier_group_id equal to the given id,
            ' or when its group name matches the name of the group row whose id is the given id.
            ' Both branches are limited by the company/branch filter on G.
            dt.gettable("SELECT G.id, M.id As modifier_id, M.modifier_name, M.price FROM [Item_modifier_group_master] G INNER JOIN [Item_modifier_master] M ON G.modifier_name = M.id WHERE (G.modifier_group_id = '" & Replace(modifierGroupId, "'", "''") & "' OR G.modifier_group_name IN ( " &
            " SELECT modifier_group_name FROM [Item_modifier_group_master] " &
            " WHERE id = '" & Replace(modifierGroupId, "'", "''") & "')) AND " & GetCompanyBranchFilter("G"))


            ' ------ No modifiers: add directly to cart ------
            If dt.dt.Rows.Count = 0 Then
                ' With no modifiers, a new item is added to the cart at once without a modifier
                ' list. An edit request in that case changes nothing and shows no popup.
                If editCartIdx < 0 Then
                    ' Direct add  no modifiers
                    AddToCartDirect(itemName, unitPrice, itemId, taxPct, unitName, "", Nothing, modifierGroupId)
                End If
                Exit Sub
            End If

            ' The height estimate allows 52 for the header, 34 per modifier and 52 for the
            ' buttons, capped at 480; for example, 3 modifiers give 206. The shadow size and both
            ' centered positions are derived from this estimate.
            Dim popupH As Integer = Math.Min(52 + (dt.dt.Rows.Count * 34) + 52, 480)

            ' ------ SHADOW PANEL (offset behind popup) ------
            Dim shadow As New Panel()
            ' The shadow is offset 4 pixels right and down and is brought to front before the
            ' popup. The popup therefore sits on top, and the semi-transparent black shows past
            ' its right and bottom edges.
            shadow.Width = 326
            shadow.Height = popupH + 4
            shadow.BackColor = Color.FromArgb(120, 0, 0, 0)
            shadow.Location = New Point(((Me.ClientSize.Width - 320) \ 2) + 4, ((Me.ClientSize.Height - popupH) \ 2) + 4)
            Me.Controls.Add(shadow)
            shadow.BringToFront()

            ' ------ OVERLAY POPUP PANEL ------
            Dim pnl As New Panel()
            pnl.Width = 320
            pnl.Height = popupH
            pnl.BackColor = Color.White
            pnl.Location = New Point((Me.ClientSize.Width - pnl.Width) \ 2, (Me.ClientSize.Height - popupH) \ 2)
            pnl.BorderStyle = BorderStyle.FixedSingle
            Me.Controls.Add(pnl)
            pnl.BringToFront()

            ' Header bar
            Dim hdr As New Panel()
            hdr.Dock = DockStyle.Top
            hdr.Height = 40
            hdr.BackColor = Color.FromArgb(60, 60, 160)
            pnl.Controls.Add(hdr)

            Dim lblHdr As New Label()
            lblHdr.Text = If(editCartIdx >= 0, "  Edit Modifiers", "  Select Modifiers")
            lblHdr.Font = New Font("Segoe UI", 10, FontStyle.Bold)
            lblHdr.ForeColor = Color.White
            lblHdr.Dock = DockStyle.Fill
            lblHdr.TextAlign = ContentAlignment.MiddleLeft
            hdr.Controls.Add(lblHdr)

            ' Item name sub-label
            Dim lblItem As New Label()
            lblItem.Text = itemName
            lblItem.Font = New Font("Segoe UI", 9)
            lblItem.ForeColor = Color.FromArgb(60, 60, 80)
            lblItem.Location = New Point(10, 44)
            lblItem.Width = pnl.Width - 20
            lblItem.Height = 18
            pnl.Controls.Add(lblItem)

            ' Checkboxes for each modifier
            Dim checks As New List(Of CheckBox)
            ' Checkboxes start at y 66, below the 40-pixel header and the item label at 44, and
            ' each one takes 32 pixels.
            Dim yPos As Integer = 66

            For Each dr As DataRow In dt.dt.Rows
                Dim cb As New CheckBox()
                cb.Text = dr("modifier_name").ToString()

                Dim mi As New ModifierItem()
                ' Convert.ToInt32 and Convert.ToDecimal throw on DBNull, so a row with a null id
                ' or price ends in the catch below with a "Modifier Error" message.
                mi.ModifierId = Convert.ToInt32(dr("modifier_id"))
                mi.ModifierName = dr("modifier_name").ToString()
                mi.Price = Convert.ToDecimal(dr("price"))
                ' The Add handler reads the ModifierItem back from Tag, so the checkbox text is
                ' only for display.
                cb.Tag = mi

                cb.Font = New Font("Segoe UI", 10)
                cb.Location = New Point(15, yPos)
                cb.Width = pnl.Width - 30
                cb.Height = 28
                cb.ForeColor = Color.FromArgb(40, 40, 40)

                ' Pre-check modifiers already on item being edited
                If editCartIdx >= 0 Then
                    ' In edit mode a box starts checked when the line already carries a modifier
                    ' with the same id.
                    Dim editLine = CartList(editCartIdx)
                    If editLine.Modifiers IsNot Nothing Then
                        If editLine.Modifiers.Any(Function(m) m.ModifierId = mi.ModifierId) Then
                            cb.Checked = True
                        End If
                    End If
                End If

                pnl.Controls.Add(cb)
                checks.Add(cb)
                yPos += 32
            Next

            ' ======================================================
            ' BUTTONS: Add to Cart  &  Cancel
            ' ======================================================
            Dim btnAdd As New Button()
            ' The button text depends on mode and language, while the Cancel text is the same in
            ' both languages.
            btnAdd.Text = If(editCartIdx >= 0, If(language = "AR", "تحديث الطلب  ✓", "Update Cart  ✓"), If(language = "AR", "إضافة للطلب  ✓", "Add to Cart  ✓"))
            btnAdd.Font = New Font("Segoe UI", 10, FontStyle.Bold)
            btnAdd.BackColor = Color.FromArgb(60, 60, 160)
            btnAdd.ForeColor = Color.White
            btnAdd.FlatStyle = FlatStyle.Flat
            btnAdd.FlatAppearance.BorderSize = 0
            btnAdd.Width = 145
            btnAdd.Height = 34
            btnAdd.Location = New Point(10, yPos + 6)
            pnl.Controls.Add(btnAdd)

            Dim btnCancel As New Button()
            btnCancel.Text = "Cancel"
            btnCancel.Font = New Font("Segoe UI", 10)
            btnCancel.BackColor = Color.FromArgb(230, 230, 230)
            btnCancel.ForeColor = Color.FromArgb(60, 60, 60)
            btnCancel.FlatStyle = FlatStyle.Flat
            btnCancel.FlatAppearance.BorderSize = 0
            btnCancel.Width = 90
            btnCancel.Height = 34
            btnCancel.Location = New Point(165, yPos + 6)
            pnl.Controls.Add(btnCancel)

            ' Adjust panel height
            pnl.Height = yPos + 50

            ' ------ CLOSE POPUP HELPER ------
            Dim closePopup As Action = Sub()
                                           ' Both button handlers call this to remove the two
                                           ' panels from the form and dispose them.
                                           If shadow IsNot Nothing AndAlso Me.Controls.Contains(shadow) Then Me.Controls.Remove(shadow)
                                           If Me.Controls.Contains(pnl) Then Me.Controls.Remove(pnl)
                                           shadow.Dispose()
                                           pnl.Dispose()
                                       End Sub

            AddHandler btnCancel.Click, Sub(s, ev)
                                            closePopup()
                                            ' Cancel leaves the cart untouched but still refreshes
                                            ' the display board, whatever display_board_status_str
                                            ' holds.
                                            sent_data_to_display_board()
                                        End Sub

            AddHandler btnAdd.Click, Sub(s, ev)
                                         ' Gather checked modifiers
                                         Dim selectedMods As New List(Of ModifierItem)
                                         ' Checked boxes are gathered before closePopup runs,
                                         ' because closePopup disposes the panel that holds them.
                                         ' Only boxes whose Tag is a ModifierItem are taken, in
                                         ' query order.
                                         For Each cb In checks
                                             If cb.Checked AndAlso TypeOf cb.Tag Is ModifierItem Then
                                                 selectedMods.Add(CType(cb.Tag, ModifierItem))
                                             End If
                                         Next

                                         closePopup()

                                         If editCartIdx >= 0 Then
                                             ' ================================================
                                             '  UPDATE EXISTING CART LINE  (Modifier Edit Mode)
                                             ' ================================================
                                             Dim line As CartItem = CartList(editCartIdx)
                                             ' The line's modifier list is replaced wholesale, so
                                             ' unchecking a box drops that modifier.
                                             line.Modifiers = selectedMods

                                             ' Recalculate unit price = base item price + modifier total
                                             Dim modAdd As Decimal = selectedMods.Sum(Function(m) m.Price)
                                             ' Repricing starts from BaseUnitPrice, so earlier
                                             ' modifier charges are not counted twice. Example:
                                             ' base 10 with modifiers of 2 and 1.5 gives 13.5, and
                                             ' a quantity of 2 gives a subtotal of 27.
                                             line.UnitPrice = line.BaseUnitPrice + modAdd
                                             line.Subtotal = line.UnitPrice * line.Quantity

                                             UpdateCartUI()
                                             If display_board_status_str = "Enable" Then
                                                 button_clicked_str = "New Item"
                                                 sent_data_to_display_board()
                                             End If
                                         Else
                                             ' ================================================
                                             '  ADD NEW ITEM WITH MODIFIERS TO CART
                                             ' ================================================
                                             Dim modNames As String = ""
                                             ' modNames stays empty here; the selected modifiers
                                             ' travel in selectedMods instead.
                                             AddToCartDirect(itemName, unitPrice, itemId, taxPct, unitName, modNames, selectedMods, modifierGroupId)
                                         End If
                                     End Sub

        Catch ex As Exception
            MsgBox("Modifier Error: " & ex.Message)
        End Try
    End Sub

    ' =========================================================
    '  ADD TO CART DIRECTLY
    ' =========================================================
    Private Sub AddToCartDirect(itemName As String, unitPrice As Decimal, itemId As String, taxPct As Decimal, unitName As String, modNotes As String, selectedMods As List(Of ModifierItem), modifierGroupId As String)
        ' Builds a new cart line with quantity 1, so its subtotal equals its unit price. The line
        ' is always appended and never merged with an existing line for the same item.
        Dim newItem As New CartItem()
        newItem.ItemName = itemName
        newItem.Quantity = 1

        ' Apply modifiers pricing
        Dim modAdd As Decimal = 0
        If selectedMods IsNot Nothing Then
            ' Unit price is the base price plus the sum of modifier prices, for example 8 + 1 +
            ' 0.5 = 9.5. BaseUnitPrice keeps the 8 so a later edit can reprice from it.
            modAdd = selectedMods.Sum(Function(m) m.Price)
        End If
        newItem.BaseUnitPrice = unitPrice
        newItem.UnitPrice = unitPrice + modAdd
        newItem.Subtotal = unitPrice + modAdd
        newItem.ItemId = itemId
        newItem.TaxPercentage = taxPct
        newItem.UnitName = unitName

        ' Set Modifiers for split-bill support
        If selectedMods IsNot Nothing Then
            ' Without selected modifiers, Modifiers keeps whatever value a new CartItem starts
            ' with, and the edit path checks it for Nothing.
            newItem.Modifiers = selectedMods
        End If

        ' Set ModifierGroupId for editing support
        newItem.ModifierGroupId = modifierGroupId

        CartList.Add(newItem)
        ' The new line becomes the selected one, which UpdateSelectionUI then highlights.
        selectedCartIdx = CartList.Count - 1

        UpdateCartUI()

        ' The display board is updated only when it is enabled, and button_clicked_str is set to
        ' "New Item" first.
        If display_board_status_str = "Enable" Then
            button_clicked_str = "New Item"
            sent_data_to_display_board()
        End If
    End Sub

    Private Sub InitializeCartUI()
        ' Create CartFlowLayoutPanel if it does not exist yet
        Try
            ' The flow panel is created once and added to CartPanel, and later calls only rebuild
            ' its contents. Top-down flow with no wrapping and auto-scroll gives a single
            ' scrolling column of cart lines.
            If CartFlowLayoutPanel Is Nothing Then
                CartFlowLayoutPanel = New FlowLayoutPanel()
                CartFlowLayoutPanel.Dock = DockStyle.Fill
                CartFlowLayoutPanel.AutoScroll = True
                CartFlowLayoutPanel.FlowDirection = FlowDirection.TopDown
                CartFlowLayoutPanel.WrapContents = False
                CartFlowLayoutPanel.BackColor = Color.White
                CartPanel.Controls.Add(CartFlowLayoutPanel)
                CartFlowLayoutPanel.BringToFront()
            End If

            UpdateCartUI() ' Ensure initial rebuild
        Catch ex As Exception
            MsgBox("Cart Error: " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_RowsChanged(sender As Object, e As EventArgs)
        UpdateCartUI()
    End Sub

    ''' <summary>
    ''' Recolors existing cart line panels without rebuilding them. Line i is the child at index i +
    ''' 1, so child 0 is not a line. Missing or non-Panel children are skipped, and the selected
    ''' line turns light blue while the rest turn white.
    ''' </summary>
    Private Sub UpdateSelectionUI()
        If CartFlowLayoutPanel Is Nothing Then Exit Sub
        For i As Integer = 0 To CartList.Count - 1
            Dim idx As Integer = i + 1
            If CartFlowLayoutPanel.Controls.Count > idx Then
                Dim p = TryCast(CartFlowLayoutPanel.Controls(idx), Panel)
                If p IsNot Nothing Then
                    p.BackColor = If(i = selectedCartIdx, Color.FromArgb(219, 234, 254), Color.White)
                End If
            End If
        Next
    End Sub



End Class
