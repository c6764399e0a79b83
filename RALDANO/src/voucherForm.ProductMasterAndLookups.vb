' Handles the product side of voucher entry: new products, price updates, product history, barcode
' numbering and the lookups and dialogs opened from the voucher. ProductMaster_parameters loads
' every value onto the shared obj.cmd, then calls insert_To_product_master, which reads those same
' parameters for its inserts and for the history row. So the parameters must be in place before
' that call, and they are cleared after it. newbarcode only shows the next barcode and
' Update_barcode stores the advanced counter, so the two are used as a pair. The remaining
' handlers run checks against earlier invoices and open the client, return, order and price
' dialogs.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports Guna.UI2.WinForms
Imports Guna.UI2.AnimatorNS
Imports System.Drawing.Drawing2D
Imports Guna.UI2.WinForms.Suite
Imports System.Drawing
Imports System.Drawing.Printing

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts a product entered in the voucher (or handed over by ProductMaster_simpleForm) on
    ''' obj.cmd and writes it through insert_To_product_master: a new barcode becomes a new product
    ''' with one base unit, a known one gets the new prices. Prices entered with tax are stored
    ''' without it, as insert_To_product_master does for a known item.
    ''' </summary>
    Public Sub ProductMaster_parameters(ByVal mode As String, ByVal barcode As String, ByVal description As String, ByVal category As String, ByVal unit As String, ByVal cost As Decimal, ByVal salePrice As Decimal, ByVal taxPercent As Decimal)
        Try
            If inclusiveTaxPrice_checkbox.Checked AndAlso taxPercent > 0 Then
                ' Strips tax from both prices when they were entered tax-inclusive, kept to 5
                ' decimals: a cost of 115 at 15% becomes 115 / 1.15 = 100.
                cost = Math.Round(cost / (1 + (taxPercent / 100)), 5)
                salePrice = Math.Round(salePrice / (1 + (taxPercent / 100)), 5)
            End If

            ' Parameters added from here on stay on obj.cmd through the lookups below and into
            ' insert_To_product_master, so stale ones from earlier queries must go first.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@barcode", barcode)
            obj.cmd.Parameters.AddWithValue("@categoryName", category)
            If language = "AR" Then
                ' The category is matched by its name in the language column the user sees, within
                ' the current company and branch.
                obj.gettable("SELECT [id] FROM [Category_master] WHERE [category_nameAR] = @categoryName and " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT [id] FROM [Category_master] WHERE [category_nameEN] = @categoryName and " & GetCompanyBranchFilter(""))
            End If
            ' With no matching category the product is stored with a null category rather than
            ' failing.
            Dim categoryId As Object = DBNull.Value
            If obj.dt.Rows.Count > 0 Then categoryId = obj.dt.Rows(0)(0)

            ' A new product takes the next ProductId, which is also its code. The history row of a
            ' known item (matched as insert_To_product_master matches it) keeps that item's product.
            obj.gettable("SELECT ISNULL(MAX([ProductId]), 0) + 1 FROM [Product_master]")
            ' An empty Product_master gives 0 + 1 = 1; if the highest ProductId is 41, the new
            ' product gets 42 and the code "42".
            Dim newProductId As Integer = CInt(obj.dt.Rows(0)(0))
            Dim historyProductId As Integer = newProductId
            Dim itemQuery As String = "SELECT [ProductId] FROM [product_items] WHERE [barcode] = @barcode and " & GetCompanyBranchFilter("")
            ' An item id picked earlier narrows the lookup to that exact item, otherwise the
            ' selected unit does. This is the same order insert_To_product_master uses, so both
            ' settle on the same product_items row.
            If Not String.IsNullOrEmpty(product_itemId) Then
                obj.cmd.Parameters.AddWithValue("@lookupItemId", product_itemId)
                itemQuery &= " and itemId = @lookupItemId"
            ElseIf umcombo.Text <> "" Then
                obj.cmd.Parameters.AddWithValue("@lookupUnit", umcombo.Text)
                itemQuery &= " and unit = @lookupUnit"
            End If
            obj.gettable(itemQuery)
            ' With no matching row the history keeps the new ProductId, which is the id the insert
            ' branch gives the product.
            If obj.dt.Rows.Count > 0 Then historyProductId = CInt(obj.dt.Rows(0)(0))

            Dim today As Date = Date.Today
            obj.cmd.Parameters.AddWithValue("@productId", newProductId)
            obj.cmd.Parameters.AddWithValue("@history_productId", historyProductId)
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@code", newProductId.ToString())
            obj.cmd.Parameters.AddWithValue("@product_nameEN", description)
            obj.cmd.Parameters.AddWithValue("@product_nameAR", description)
            obj.cmd.Parameters.AddWithValue("@min_stock", 0)
            obj.cmd.Parameters.AddWithValue("@max_stock", 0)
            ' A Nothing batch number is stored as an empty string.
            obj.cmd.Parameters.AddWithValue("@batchno", If(Batchno, ""))
            obj.cmd.Parameters.AddWithValue("@accounts_type", 1)
            obj.cmd.Parameters.AddWithValue("@taxExemption", "")
            obj.cmd.Parameters.AddWithValue("@notes", "")
            obj.cmd.Parameters.AddWithValue("@description", "")
            obj.cmd.Parameters.AddWithValue("@hsn_code", "")
            obj.cmd.Parameters.AddWithValue("@category", categoryId)
            obj.cmd.Parameters.AddWithValue("@sub_category", DBNull.Value)
            obj.cmd.Parameters.AddWithValue("@brand", DBNull.Value)
            obj.cmd.Parameters.AddWithValue("@store", 1)
            obj.cmd.Parameters.AddWithValue("@location", "")
            obj.cmd.Parameters.AddWithValue("@item_type", "")
            ' Tax status 1: the item takes its category's tax rate.
            obj.cmd.Parameters.AddWithValue("@taxstatus", 1)
            obj.cmd.Parameters.AddWithValue("@status", 1)
            obj.cmd.Parameters.AddWithValue("@line_no", 1)
            obj.cmd.Parameters.AddWithValue("@unit", unit)
            ' A conversion of 1 goes with the "Base Unit" mode: the single unit created here is
            ' the product's base unit.
            obj.cmd.Parameters.AddWithValue("@conversion", 1)
            obj.cmd.Parameters.AddWithValue("@cost", cost)
            obj.cmd.Parameters.AddWithValue("@sale_price", salePrice)
            ' The wholesale price starts out equal to the sale price.
            obj.cmd.Parameters.AddWithValue("@wholesale_price", salePrice)
            obj.cmd.Parameters.AddWithValue("@min_sale_price", 0)
            obj.cmd.Parameters.AddWithValue("@max_sale_price", 0)
            obj.cmd.Parameters.AddWithValue("@discount", 0)
            obj.cmd.Parameters.AddWithValue("@disc_type", "Fixed")
            obj.cmd.Parameters.AddWithValue("@size", "")
            obj.cmd.Parameters.AddWithValue("@color", "")
            obj.cmd.Parameters.AddWithValue("@mode", "Base Unit")
            obj.cmd.Parameters.AddWithValue("@date", today)
            obj.cmd.Parameters.AddWithValue("@editeddate", today)
            obj.cmd.Parameters.AddWithValue("@username", UserId)
            ' The image parameter is given its binary type explicitly, because AddWithValue cannot
            ' infer a SQL type from DBNull and the value must land in a binary column.
            obj.cmd.Parameters.Add("@image", SqlDbType.VarBinary).Value = DBNull.Value

            insert_To_product_master(barcode)
            ' Leaves obj.cmd empty so later queries on the shared object do not pick up these
            ' parameters.
            obj.cmd.Parameters.Clear()
        Catch ex As Exception
            ' Any failure in the lookups or writes ends here as a message box and is not rethrown
            ' to the caller.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the product whose parameters ProductMaster_parameters has set on obj.cmd. If
    ''' product_items already has a matching barcode, only that item's prices are updated. Otherwise
    ''' a master row, a base-unit item row and an empty image row are inserted. Either way a history
    ''' row is added from the same parameters.
    ''' </summary>
    Private Sub insert_To_product_master(Barcode As String)
        ' The lookup uses its own instance, so its query and table do not disturb the parameters
        ' waiting on obj.cmd.
        Dim accessMaster As New Class1

        ' The barcode is placed in the SQL text as a literal, with single quotes doubled so they
        ' stay inside the string.
        Dim selectQuery As String = "select productId, barcode, itemId from product_items where barcode = '" & Replace(Barcode, "'", "''") & "' and " & GetCompanyBranchFilter("") & " "

        ' Narrowing is done by item id first, then by unit, matching the history lookup in
        ' ProductMaster_parameters.
        If Not product_itemId Is Nothing AndAlso Not product_itemId = "" Then
            selectQuery = selectQuery & " and itemId = '" & Replace(product_itemId, "'", "''") & "' "
        ElseIf Not umcombo.Text = "" Then
            selectQuery = selectQuery & " and unit = N'" & umcombo.Text.Replace("'", "''") & "' "
        End If

        accessMaster.gettable(selectQuery)

        ' The first matching row decides the branch: found means a price update, not found means a
        ' new product.
        If accessMaster.dt.Rows.Count > 0 Then

            Dim ItemId As String = accessMaster.dt.Rows(0)("itemId").ToString()
            ' Val reads the leading number of the text: "12.5" gives 12.5 and an empty box gives
            ' 0.
            Dim costPrice As Decimal = Val(pricetxt.Text)
            Dim salePrice As Decimal = Val(salesPriceTxt.Text)
            Dim vatRate As Decimal = Val(vattxt.Text)

            ' Tax is taken from the VAT box here, so "12.65" entered inclusive at 15% is stored as
            ' 11.
            If inclusiveTaxPrice_checkbox.Checked AndAlso vatRate > 0 Then
                costPrice = Math.Round(costPrice / (1 + (vatRate / 100)), 5)
                salePrice = Math.Round(salePrice / (1 + (vatRate / 100)), 5)
            End If

            ' Update
            Dim accessUpdate As New Class1
            accessUpdate.cmd.Parameters.AddWithValue("@costUpdate", costPrice)
            accessUpdate.cmd.Parameters.AddWithValue("@sale_priceUpdate", salePrice)
            accessUpdate.cmd.Parameters.AddWithValue("@targetItemId", ItemId)
            ' Quotations leave stored prices unchanged; every other voucher type overwrites the
            ' item's cost and sale price.
            If Parent_Voucher <> "Quotation" Then
                accessUpdate.execon("update product_items set cost = @costUpdate,sale_price=@sale_priceUpdate where itemId = @targetItemId and " & GetCompanyBranchFilter("") & " ")
            End If


        Else


            ' The three inserts share @productId, so the master, item and image rows all point at
            ' the ProductId that ProductMaster_parameters took as the next free number.
            obj.execon("
        INSERT INTO [Product_master] (
            [ProductId],[company],[branch],[code],[product_name_EN],[product_name_AR],
            [min_stock],[max_stock],[batch_no],[Accounts_type],[taxExemption],
            [notes],[description],[hsn_code],[category],[sub_category],
            [brand],[store],[location],[item_type],
            [date],[edit_date],[username],[tax_status],[status]
        )
        VALUES (
            @productId,@company,@branch,@code,@product_nameEN,@product_nameAR,
            @min_stock,@max_stock,@batchno,@accounts_type,@taxExemption,
            @notes,@description,@hsn_code,@category,@sub_category,
            @brand,@store,@location,@item_type,
            @date,@editeddate,@username,@taxstatus,@status
        )")
            obj.execon("insert into [product_items]
                        (
                          [line_no], [company],[branch], [ProductId] ,[barcode] ,[unit],[conversion] ,[cost] ,[sale_price] ,[wholesale_price],[min_sale_price] ,[max_sale_price]  ,[discount]  ,[disc_type],[size] ,[color] ,[mode], [date],[edit_date],[username]
                        )
                        values
                        (
                       @line_no, @company,@branch, @productId,@barcode,@unit,@conversion,@cost,@sale_price,@wholesale_price,@min_sale_price,@max_sale_price,@discount,@disc_type,@size,@color,@mode,@date,@editeddate,@username)")

            obj.execon("insert into [Product_images]([ProductId] ,[image]) values (@productId,@image)")

        End If

        ' This runs for both branches and records @history_productId, which is the existing
        ' product on an update and the new one on an insert.
        obj.cmd.CommandText = "INSERT INTO [Product_master_history] (
                        [ProductId], [company], [branch], [code], [barcode], [product_name_EN], [product_name_AR],
                        [min_stock], [max_stock], [batch_no], [Accounts_type], [taxExemption], [notes], [description],
                        [hsn_code], [category], [sub_category], [brand], [store], [location], [item_type],
                        [tax_status], [status], [unit], [conversion], [cost], [sale_price], [wholesale_price],
                        [min_sale_price], [max_sale_price], [discount], [disc_type], [size], [color], [mode],
                        [date], [edit_date], [username]
                    ) VALUES (
                        @history_productId, @company, @branch, @code, @barcode, @product_nameEN, @product_nameAR,
                        @min_stock, @max_stock, @batchno, @accounts_type, @taxExemption, @notes, @description,
                        @hsn_code, @category, @sub_category, @brand, @store, @location, @item_type,
                        @taxstatus, @status, @unit, @conversion, @cost, @sale_price, @wholesale_price,
                        @min_sale_price, @max_sale_price, @discount, @disc_type, @size, @color, @mode,
                        @date, @editeddate, @username
                    )"
        ' Runs the history insert set just above, with all the parameters still on obj.cmd.
        obj.executecmd


    End Sub
    ''' <summary>
    ''' Shows the next barcode without reserving it. With prefix "RB" and stored number 1005 the box
    ''' shows "RB1006". A non-numeric stored number reads as 0, giving prefix &amp; "1".
    ''' </summary>
    Private Sub newbarcode()
        Try
            obj.cmd.Parameters.Clear()
            obj.gettable("select [barcodeAbbreviation] ,[barcodeNumberStart] FROM barcodeNumberSettings where " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then

                Dim barcodePrefix As String = obj.dt.Rows(0)(0).ToString()
                Dim nextBarcodeNumber As String = (Val(obj.dt.Rows(0)(1).ToString()) + 1).ToString()

                ' Concatenate the prefix and the next number
                Dim barcode_number1 As String = barcodePrefix & nextBarcodeNumber
                barcode_txt.Text = barcode_number1
                ' Locks the box so the generated barcode is kept as shown, and moves the user on
                ' to the description.
                barcode_txt.Enabled = False
                descrtxt.Focus()

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0 + 0, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Advances the stored counter by one, so calling it after newbarcode saves the number just
    ''' shown. Each extra call moves the counter on again.
    ''' </summary>
    Private Sub Update_barcode()
        Try
            obj.cmd.Parameters.Clear()
            obj.gettable("select [barcodeAbbreviation] ,[barcodeNumberStart] FROM barcodeNumberSettings where " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then

                Dim nextBarcodeNumber As String = (Val(obj.dt.Rows(0)(1).ToString()) + 1).ToString()
                ' The parameter holds only the number; the prefix stays separate in
                ' barcodeAbbreviation.
                obj.cmd.Parameters.AddWithValue("@barcode", nextBarcodeNumber)
                obj.execon("update [barcodeNumberSettings] set [barcodeNumberStart] = @barcode where " & GetCompanyBranchFilter("") & " ")

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0 + 0, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Empties the line-entry fields for the next item. Clearing product_itemId and
    ''' product_ProductId matters: the product lookups narrow by item id whenever it is set.
    ''' </summary>
    Private Sub sub_textboxes_clear()
        barcode_txt.Text = ""
        descrtxt.Text = ""
        Batchno = ""
        qtytxt.Text = ""
        pricetxt.Text = ""
        item_disc_amt.Text = "0"
        discTypeCombo.Text = "Fixed"
        item_net_amt.Text = "0"
        tax_amt_txt.Text = "0"
        itmtottxt.Text = "0.00"
        salesPriceTxt.Text = 0
        expiry_datetPicker.Checked = False
        product_ProductId = ""
        product_itemId = ""
        barcode_number = ""
        ' Reloads the unit list, then returns focus to the barcode box for the next scan.
        loadAllUnits()
        Me.ActiveControl = barcode_txt
    End Sub

    Private Sub descrtxt_KeyUp(sender As Object, e As KeyEventArgs) Handles descrtxt.KeyUp

        ' An empty description hides the suggestion grid and unbinds it; any other text reruns the
        ' product search on each key release.
        If descrtxt.Text = "" Then
            product_grid.Visible = False
            product_grid.DataSource = Nothing
        Else
            getproductsearch()
        End If

    End Sub

    Private Sub pricetxt_KeyUp(sender As Object, e As KeyEventArgs) Handles pricetxt.KeyUp

    End Sub

    Private Sub discTypeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles discTypeCombo.SelectedIndexChanged

    End Sub

    Private Sub discTypeCombo_SelectedValueChanged(sender As Object, e As EventArgs) Handles discTypeCombo.SelectedValueChanged
        ' The item total depends on whether the discount is fixed or a percentage, so it is
        ' recalculated when the type changes.
        item_total_amt()
    End Sub

    Private Sub clientSearchbtn_Click(sender As Object, e As EventArgs) Handles clientSearchbtn.Click
        Dim clientVar As String

        ' Vouchers listed for creditors pick from supplier ledgers; all others pick from customer
        ' ledgers.
        If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
            clientVar = "Sundry Creditors"
        Else
            clientVar = "Sundry Debtors"
        End If

        Using clientsearch As New ClientDetailForm
            clientsearch.ParentGroup_String = clientVar
            clientsearch.Owner = Me  ' sets main form as parent
            Dim WorkingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' The dialog spans the screen's working area, 5 pixels in from the left and 15
            ' narrower, and stops 250 pixels short of the bottom.
            clientsearch.SetBounds(WorkingArea.Left + 5, WorkingArea.Top, WorkingArea.Width - 15, WorkingArea.Height - 250)
            clientsearch.ShowDialog()

            ' Focus goes back to the item grid once the dialog closes.
            grid_focus()
        End Using

    End Sub

    Private Sub pricetxt_GotFocus(sender As Object, e As EventArgs) Handles pricetxt.GotFocus

        ' Earlier purchase prices for the barcode are shown only while entering purchase invoices
        ' or opening stock.
        If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Then

            ' TOP applies after ORDER BY, so this lists the 20 latest price rows. GROUP BY folds
            ' repeats of the same client, date and price into one row.
            obj.gettable("
                SELECT top 20 concat(c.[ledger_name] ,c.[ledger_name_ar]) as client,b.date ,  FORMAT([price], 'N2')  AS price  FROM [purchase_transaction] A 
                    inner join purchase_invoice B on a.[voucher_no]=b.[voucher_no] 
                    inner join [account_ledger] C on c.ID=b.[client]
                    inner join product_master_quick_search D on a.[itemid]=D.[itemid]
                     where D.barcode='" & barcode_txt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("b") & " 
                      group by concat(c.[ledger_name] ,c.[ledger_name_ar]) ,
                      b.date,price order by date desc
                ")
            If obj.dt.Rows.Count > 0 Then
                ' The history grid opens at a fixed spot over the form and is brought in front of
                ' the other controls.
                itemdetailGrid.Location = New Point(50, 100)
                itemdetailGrid.Size = New Size(400, 244)
                itemdetailGrid.Visible = True
                itemdetailGrid.BringToFront()

                ' The grid is unbound and refreshed before being bound to the new table.
                itemdetailGrid.DataSource = Nothing

                itemdetailGrid.Refresh()
                itemdetailGrid.DataSource = obj.dt

            Else
                ' With no earlier purchases the grid is unbound and hidden, so no stale history
                ' stays on screen.
                itemdetailGrid.DataSource = Nothing

                itemdetailGrid.Visible = False
            End If
        End If

    End Sub

    Private Sub refernotxt_TextChanged(sender As Object, e As EventArgs) Handles refernotxt.TextChanged

    End Sub

    Private Sub refernotxt_LostFocus(sender As Object, e As EventArgs) Handles refernotxt.LostFocus
        checkoldPurchaseNumber()
    End Sub


    ''' <summary>
    ''' Returns False only for a purchase invoice or debit note whose reference number already
    ''' appears on another invoice from the same ledger. The current invoice number is excluded, so
    ''' saving an invoice again does not flag itself. An empty reference or any other voucher type
    ''' returns True.
    ''' </summary>
    Private Function checkoldPurchaseNumber() As Boolean
        'CHECKING OLD PURCHASE NUMBER

        If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Debit Note" Then
            If refernotxt.Text <> "" Then

                obj.gettable("select refer_no  from purchase_invoice A inner join [account_ledger] B on a.client =b.ID 
                        where refer_no =N'" & refernotxt.Text.Replace("'", "''") & "' and b.id=N'" & Replace(ledgerId, "'", "''") & "' and voucher_no <> N'" & invoicenotxt.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("a") & " ")
                If obj.dt.Rows.Count > 0 Then
                    ' The box turns red with white text and keeps focus until the number changes.
                    ' A later clean check restores black on white.
                    refernotxt.BackColor = Color.Red
                    refernotxt.ForeColor = Color.White
                    If language = "AR" Then
                        MessageBox.Show("تم إدخال رقم الشراء هذا بالفعل", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("This Purchase Number Already Entered", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    refernotxt.Focus()
                    Return False
                Else
                    refernotxt.BackColor = Color.White
                    refernotxt.ForeColor = Color.Black
                    Return True
                End If
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    Private Sub returnVoucherFindBtn_Click(sender As Object, e As EventArgs) Handles returnVoucherFindBtn.Click
        If Parent_Voucher = "Credit Note" Then
            inv_recall_msg()
        End If
    End Sub
    ''' <summary>
    ''' Opens the return dialog for the invoice named in origin_invoice_no, within the allowed
    ''' return window. The dialog gets the tax-inclusive flag so it can read prices the same way the
    ''' voucher does.
    ''' </summary>
    Private Sub inv_recall_msg()
        Dim returnDeadline As Date
        Dim currentTime As Date
        Dim returnform As New ReturnForm
        returnform.origin_voucherNo = origin_invoice_no.Text
        returnform.inclusiveTaxPrice = inclusiveTaxPrice_checkbox.Checked
        returnform.Owner = Me  ' sets main form as parent

        ' A return duration below 1 opens the dialog at once, without looking up the invoice time.
        If sales_return_duration < 1 Then
            returnform.ShowDialog()
            returnform.Dispose()
            Exit Sub
        End If

        ' The same lookup is written with bracketed names for the default server and with the
        ' public schema otherwise.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT [date], [time] FROM [Sales_invoice] where voucher_no ='" & origin_invoice_no.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
        Else
            obj.gettable("SELECT date, time FROM public.sales_invoice where voucher_no ='" & origin_invoice_no.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
        End If

        ' If the invoice is not found, the dialog is never shown; it is only disposed below.
        If obj.dt.Rows.Count > 0 Then
            ' The invoice moment is built from its date plus its time column. The time is read as
            ' a TimeSpan, as text that parses as a TimeSpan, or as a date-time string whose time
            ' of day is used. If the time column is null, a time already carried by the date is
            ' kept.
            Dim originalDateTime As Date = Convert.ToDateTime(obj.dt.Rows(0)(0))
            Dim datePart As Date = originalDateTime.Date
            If obj.dt.Columns.Count > 1 AndAlso obj.dt.Rows(0)(1) IsNot DBNull.Value Then
                Dim timeValue As Object = obj.dt.Rows(0)(1)
                If TypeOf timeValue Is TimeSpan Then
                    datePart = datePart.Add(CType(timeValue, TimeSpan))
                Else
                    Dim parsedTime As TimeSpan
                    If TimeSpan.TryParse(timeValue.ToString(), parsedTime) Then
                        datePart = datePart.Add(parsedTime)
                    Else
                        Dim timeAsDateTime As Date
                        If Date.TryParse(timeValue.ToString(), timeAsDateTime) Then
                            datePart = datePart.Add(timeAsDateTime.TimeOfDay)
                        End If
                    End If
                End If
            ElseIf originalDateTime.TimeOfDay <> TimeSpan.Zero Then
                datePart = originalDateTime
            End If
            currentTime = Date.Now
            ' The deadline is the invoice moment plus hours: an invoice at 14:30 with hours = 24
            ' can be returned until 14:30 the next day.
            returnDeadline = datePart.AddHours(hours)

            ' Zero or negative hours means no limit is enforced.
            If hours > 0 Then
                If currentTime > returnDeadline Then
                    Dim msg As String
                    If language = "AR" Then
                        msg = "عودة البند غير ممكن بعد   " & hours & "   ساعات --- تاريخ الفاتورة :    " & ClassFormControls.FormatLongDateTime(datePart)
                    Else
                        msg = "Cannot return after " & hours & "   Hours  --- Invoice Date :    " & ClassFormControls.FormatLongDateTime(datePart)
                    End If
                    ' Past the deadline the dialog opens only if the override check returns True;
                    ' otherwise nothing opens.
                    If ClassFormControls.CheckReturnPasswordOverride(Me, msg, GetCompanyBranchFilter(""), language = "AR") Then
                        returnform.ShowDialog()
                    End If
                Else
                    returnform.ShowDialog()
                End If
            Else
                returnform.ShowDialog()
            End If

        End If


        returnform.Dispose()
    End Sub

    Private Sub origin_invoice_no_TextChanged(sender As Object, e As EventArgs) Handles origin_invoice_no.TextChanged

    End Sub

    Private Sub origin_invoice_no_KeyPress(sender As Object, e As KeyPressEventArgs) Handles origin_invoice_no.KeyPress

        ' Pressing Enter (character 13) in the invoice box does the same as the find button for
        ' credit notes.
        If Asc(e.KeyChar) = 13 Then
            If Parent_Voucher = "Credit Note" Then
                inv_recall_msg()
            End If
        End If
    End Sub

    Private Sub orderfetchBtn_Click(sender As Object, e As EventArgs) Handles orderfetchBtn.Click
        Dim orderConformFrm As New OrderConform_Form()
        ' The order dialog is shown borderless and modal, and disposed after closing before focus
        ' returns to the grid.
        orderConformFrm.FormBorderStyle = FormBorderStyle.None
        orderConformFrm.Owner = Me
        orderConformFrm.ShowDialog()
        orderConformFrm.Dispose()

        grid_focus()
    End Sub

    Private Sub priceCheckBtn_Click(sender As Object, e As EventArgs) Handles priceCheckBtn.Click
        Dim barcodeStr As String
        ' The first cell of the current row is passed on as the barcode; with no row or no value
        ' the price check opens with an empty barcode.
        If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Cells.Count > 0 AndAlso DataGridView1.CurrentRow.Cells(0).Value IsNot Nothing Then
            barcodeStr = DataGridView1.CurrentRow.Cells(0).Value.ToString()
        Else
            barcodeStr = ""
        End If
        Dim clientStr As String
        If client_combobox IsNot Nothing AndAlso Not String.IsNullOrEmpty(client_combobox.Text) Then
            clientStr = client_combobox.Text
        Else
            clientStr = ""
        End If
        Using priceCheckFrm As New PriceCheckForm()
            priceCheckFrm.barcodeTxt.Text = barcodeStr
            priceCheckFrm.clientnameTxt.Text = clientStr
            priceCheckFrm.Owner = Me  ' sets main form as parent
            priceCheckFrm.ShowDialog()
            grid_focus()
        End Using

    End Sub

    Private Sub costBtn_Click(sender As Object, e As EventArgs) Handles costBtn.Click
        indivitual_pricecheck()
    End Sub


    ''' <summary>
    ''' Shows the selected item's cost with tax added: cost 100 at rate 15 gives 100 + 15 = 115.00.
    ''' The guard checks the first cell, but the item itself is looked up by the row's itemId cell.
    ''' </summary>
    Private Sub indivitual_pricecheck()
        Try
            If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Cells.Count > 0 AndAlso DataGridView1.CurrentRow.Cells(0).Value IsNot Nothing Then


                obj.gettable("SELECT ([cost] + ([cost]*vat_cgst_rate /100))  AS cost_Price  FROM [product_master_quick_search]	   WHERE itemid='" & DataGridView1.CurrentRow.Cells("itemId").Value.ToString().Replace("'", "''") & "'  and  " & GetCompanyBranchFilter("") & " ")


                If obj.dt.Rows.Count > 0 Then
                    ' Commas are removed first because Val stops at a comma: "1,150.00" would read
                    ' as 1 instead of 1150. When no item row is found the box keeps its previous
                    ' value.
                    costTxt.Text = Format(Val(obj.dt.Rows(0)(0).ToString().Replace(",", "")), "0.00")

                End If
            Else
                ' With no row selected the cost box shows zero.
                costTxt.Text = "0.00"
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0 + 0, "Connection Error !!")
        End Try
    End Sub


End Class
