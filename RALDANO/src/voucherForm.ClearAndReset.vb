' Resets the voucher entry form to a blank state for the next voucher and loads the settings and
' lookup data that state depends on. clear is the central routine. It blanks text boxes, the grid,
' totals and the checkout and shared payment values, and chooses the client mode from
' Parent_Voucher. It then re-enables input through resetFields, rechecks the license through
' registration_data, preloads units, and ends with denyForCreditNote so Credit Note restrictions
' override the re-enabling. Most queries go through the shared obj helper, whose dt holds only the
' latest result, so each result is read before the next gettable call. Branches split on whether
' default_Db_server equals selected_Db_server: when equal, bracketed table names are used;
' otherwise, lower-case public schema names.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ChilkatDotNet47

Partial Public Class voucherForm
    Inherits Form


    ''' <summary>
    ''' Runs four queries, each of which replaces obj.dt, so every result is read right after its
    ''' own query. Off the default server, or on any exception, fixed values apply: late_billing
    ''' "1", expire_check "0", min_sell_price_alert empty and item_image_string "0".
    ''' </summary>
    Private Sub screen_license()
        Try
            If default_Db_server = selected_Db_server Then
                obj.gettable("SELECT [license] FROM [screen_license] where screen_name ='late_billing'")
                ' With no license row, late_billing keeps whatever value it already had;
                ' item_image_string below behaves the same way.
                If obj.dt.Rows.Count > 0 Then
                    late_billing = obj.dt.Rows(0)(0).ToString
                End If
                obj.gettable("SELECT [license] FROM [screen_license] where screen_name ='expire_check'")
                ' expire_check and min_sell_price_alert are honoured only for Sales Invoice; every
                ' other voucher type gets "0" and an empty alert even when a license row exists.
                If Parent_Voucher = "Sales Invoice" AndAlso obj.dt.Rows.Count > 0 Then
                    expire_check = obj.dt.Rows(0)(0).ToString
                Else
                    expire_check = "0"
                End If

                obj.gettable("SELECT [license] FROM [screen_license] where screen_name ='min_sell_price_alert'")
                If Parent_Voucher = "Sales Invoice" AndAlso obj.dt.Rows.Count > 0 Then
                    min_sell_price_alert = obj.dt.Rows(0)(0).ToString
                Else
                    min_sell_price_alert = ""
                End If
                obj.gettable("SELECT [license] FROM [screen_license] where screen_name ='item_image'")
                If obj.dt.Rows.Count > 0 Then
                    item_image_string = obj.dt.Rows(0)(0).ToString
                End If
            Else
                Me.late_billing = "1"
                expire_check = "0"
                min_sell_price_alert = ""
                item_image_string = "0"


            End If
        Catch ex As Exception
            Me.late_billing = "1"
            expire_check = "0"
            min_sell_price_alert = ""
            item_image_string = "0"

        End Try
    End Sub

    'Clear Button
    Private Sub Clearbtn_Click(sender As Object, e As EventArgs) Handles Clearbtn.Click
        ' clear sets new_number back to 0, so newnumber, which runs next, can assign a fresh
        ' voucher number before focus returns to the grid.
        Try
            clear()
            newnumber()
            grid_focus()
            ' clear resets the other summary panel labels but not total_label, so the clear button
            ' resets it here.
            voucherSummaryPanelForm.total_label.Text = "0.00"
        Catch ex As Exception
            ' Any exception from the three calls above is reported under the same Connection Error
            ' title, whatever its cause.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Shows the current time on a 12-hour clock, for example "02:05:09 PM"; clear starts this
        ' timer.
        entryTime.Text = DateTime.Now.ToString("hh:mm:ss tt")
    End Sub


    ' Check Registration Data and Clear

    Private Sub resetFields()
        ' Re-enables the item entry and discount controls unconditionally; the client search
        ' controls follow whichever client radio button is checked when this runs.
        DataGridView1.Enabled = True
        barcode_txt.Enabled = True
        descrtxt.Enabled = True
        Search_btn.Enabled = True
        disc_from_net_txt.Enabled = True
        disc_from_gross_txt.Enabled = True
        addbtn.Enabled = True
        If client_ledger_radio_button.Checked = True Then
            clientSearchbtn.Enabled = True
            client_combobox.Enabled = True
            clientIdTxt.ReadOnly = False
        Else
            clientSearchbtn.Enabled = False
            client_combobox.Enabled = False
            clientIdTxt.ReadOnly = True
        End If

        client_ledger_radio_button.Enabled = True
        walk_in_client_radio_button.Enabled = True
        ' Restores the save button's image and F8 caption, in Arabic when language is "AR".
        savebtn.Image = My.Resources.save10
        If language = "AR" Then
            savebtn.Text = "حفظ (F8)"
        Else

            savebtn.Text = "Save (F8)"

        End If
    End Sub
    ''' <summary>
    ''' Only on the default server, this asks ClassLicenseManager whether the license for the
    ''' current Parent_Voucher has expired. Because clear calls it, every clear repeats the check.
    ''' </summary>
    Private Sub registration_data()
        If default_Db_server = selected_Db_server Then
            ' Create an instance of ClassLicenseManager
            Dim licenseManager As New ClassLicenseManager()

            Dim isExpired As Boolean = licenseManager.CheckExpired(Parent_Voucher)

            If isExpired Then
                MessageBox.Show("Software has expired on . Pls contact System Administrator..!! 0500000000 or 0000-0000000000 Or support@vendor.example",
                               "License Expired",
                               MessageBoxButtons.OK,
                               MessageBoxIcon.Error)

                ' Application.Exit returns to its caller, so the remaining steps of clear still
                ' run before the forms close.
                Application.Exit()
            Else

            End If
        Else


        End If


    End Sub


    ' Final Clear Sub

    Sub clear()
        Try
            notes_richtext.Text = ""
            UpdateNotesButtonColor()
            lastSavedInvoiceId = 0
            new_number = 0 ' Reset new_number to ensure newnumber is called
            ' Together with new_number at 0, this marks the form as holding no reserved voucher
            ' number.
            isVoucherNumberAllocated = False
            ServiceChargeStatus_checkBox.Checked = False
            product_ProductId = ""
            product_itemId = ""
            ' Blanks the form's text boxes first; the fields that need a default such as "0.00" or
            ' "0" are assigned afterwards, so those assignments must stay below this call.
            Class_clearText.ClearTextBoxes(Me)
            tableName_fetch()
            resetFields()
            registration_data()

            ' Purchase-side and sales-side voucher types both start in client ledger mode with no
            ' client selected. Any other type, for example Quotation, starts as walk-in with the
            ' client inputs disabled.
            If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Debit Note" Or Parent_Voucher = "Damage" Or Parent_Voucher = "Opening Stock" Or Parent_Voucher = "Purchase Order" Then
                client_ledger_radio_button.Checked = True
                client_combobox.SelectedIndex = -1
                client_combobox.Text = ""
                client_combobox.Enabled = True

                clientIdTxt.Enabled = True
            ElseIf Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                client_ledger_radio_button.Checked = True
                client_combobox.SelectedIndex = -1
                client_combobox.Text = ""
                client_combobox.Enabled = True

                clientIdTxt.Enabled = True
            Else
                walk_in_client_radio_button.Checked = True
                client_combobox.SelectedIndex = -1
                client_combobox.Text = ""
                client_combobox.Enabled = False
                clientIdTxt.Enabled = False
            End If


            DataGridView1.Rows.Clear()
            autoBarcodeCheck.Checked = False
            Timer1.Start()
            product_grid.Visible = False

            origin_invoice_no.ReadOnly = False
            freight_amt_txt.ReadOnly = False

            ' Every new voucher starts with retail pricing selected.
            retail_rad.Checked = True

            below_min_qty.Visible = False
            refernotxt.Text = ""
            stock_counttxt.Text = "0"
            origin_invoice_no.Text = ""
            disc_from_gross_txt.Text = "0.00"
            taxable_total_val = 0
            nontaxable_total_val = 0
            freight_amt_txt.Text = "0.00"
            Round_off_txt.Text = "0.00"
            Paidtxt.Text = "0.00"
            SubTotal_txt.Text = "0.00"
            Netamttxt.Text = "0.00"
            return_amt.Text = "0.00"
            SgstTotalAmountTxt.Text = "0.00"
            IgstTotalAmountTxt.Text = "0.00"
            CessTotalAmountTxt.Text = "0.00"
            vattext.Text = "0.00"
            net_amt_label.Text = "0.00"
            gross_amt_2.Text = "0.00"
            barcode_txt.Text = ""
            costTxt.Text = "0"
            item_count.Text = "0"
            total_item.Text = "0"
            Editing_Label.Visible = False
            balancetxt.Text = "0.00"
            Try
                ' The null-conditional call skips clearing when the box does not exist, and any
                ' error is ignored so the rest of the reset still runs.
                PaymentTypes_richText?.Clear()
            Catch ex As Exception

            End Try
            ' Both the checkout_ and shared_ payment values are zeroed, so none of the previous
            ' voucher's paid, balance, received or change amounts remain.
            checkout_Paid_amt = 0.0D
            checkout_Bal_amt = 0.0D
            checkout_refer_no = ""
            checkout_amount_received = 0.0D
            checkout_change_return = 0.0D
            shared_paidAmount = 0.0D
            shared_BalanceAmount = 0.0D
            shared_reference_no = ""
            shared_amount_received = 0.0D
            shared_change_return = 0.0D
            orderDatePicker.Checked = False
            PaymentTermsCombo.SelectedIndex = -1

            Try
                PaymentTermsCombo.Text = ""
            Catch ex As Exception

            End Try

            ' The separate item entry boxes are cleared only when products are not searched
            ' through the grid.
            If productSearchBy <> "Grid" Then
                sub_textboxes_clear()
            End If


            disc_from_net_txt.Text = ""
            userlabel.Text = UserName

            voucherSummaryPanelForm.productname_taxt.Text = ""
            voucherSummaryPanelForm.qty_label.Text = ""
            voucherSummaryPanelForm.price_label.Text = ""
            voucherSummaryPanelForm.item_total_label.Text = ""
            voucherSummaryPanelForm.addional_Panel_sutotal_txt.Text = "0.00"
            voucherSummaryPanelForm.addional_disc_from_net_txt.Text = "0.00"
            voucherSummaryPanelForm.addional_Panel_vattext.Text = "0.00"

            ' --- Preload dependent tables to speed up item selection ---
            clientData()
            ' Loads the unit list, which is reused from cache while CompanyId is unchanged.
            masterData()
            ' --- Fetch sales_date_system_date and daily_closing_date settings ---
            If default_Db_server = selected_Db_server Then
                Try
                    obj.gettable("select   [sales_date_system_date],[daily_closing_date],[shop_type] FROM [settings] where  " & GetCompanyBranchFilter("") & " ")
                Catch ex As Exception

                End Try

            End If
            ' CDbl needs expire_check to hold numeric text; text that does not convert throws, and
            ' the outer handler then skips every step below. When the flag is 1, this PC's rows in
            ' Item_temp_data are deleted, and any failure is ignored.
            If default_Db_server = selected_Db_server AndAlso CDbl(expire_check) = 1 Then
                Try
                    obj.execon("delete Item_temp_data WHERE pc_name='" & pc_name & "'")
                Catch
                End Try
            End If

            notification.Hide()
            ' For these three voucher types, category names are loaded in the current language. If
            ' exactly one category exists, the combo is fixed to it and its VAT rate is fetched at
            ' once; with zero or several categories, the user chooses.
            If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Or Parent_Voucher = "Quotation" Then
                If default_Db_server = selected_Db_server Then
                    If language = "AR" Then
                        obj.gettable("SELECT [category_namear] FROM [Category_master] where  " & GetCompanyBranchFilter("") & " ")
                    Else

                        obj.gettable("SELECT [category_nameEN] FROM [Category_master] where  " & GetCompanyBranchFilter("") & " ")
                    End If
                Else
                    Dim columnName As String = If(language = "AR", "category_name_ar", "category_name_en")
                    obj.gettable("SELECT " & columnName & " FROM public.category_master WHERE " & GetCompanyBranchFilter(""))
                End If
                If obj.dt.Rows.Count = 1 Then
                    categcombo.Text = obj.dt.Rows(0)(0).ToString()
                    categcombo.Enabled = False
                    vat_percentage_calculation()
                Else
                    categcombo.Enabled = True
                End If
            End If
            ' Runs after every control has been reset, so denyForCreditNote has the last word on
            ' what stays enabled.
            get_zatcasettings()
            denyForCreditNote()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' When sales_return_duration is above zero, a Credit Note cannot add items, recall, change
    ''' discounts or edit grid rows. This runs last in clear, after resetFields has enabled the same
    ''' controls.
    ''' </summary>
    Private Sub denyForCreditNote()
        If Parent_Voucher = "Credit Note" Then
            ' A duration of zero or below leaves the controls as resetFields set them.
            If sales_return_duration > 0 Then
                barcode_txt.Enabled = False
                descrtxt.Enabled = False
                addbtn.Enabled = False
                Search_btn.Enabled = False
                recallbtn.Enabled = False
                disc_from_gross_txt.Enabled = False
                disc_from_net_txt.Enabled = False
                DataGridView1.ReadOnly = True
            End If
        End If
    End Sub

    ' Category Master Data
    Private Sub vat_percentage_calculation()
        ' Looks up the tax percentage of the category named in categcombo, joining through its
        ' VAT_CGST_Tax_Id. For example, a category linked to a 15 percent tax row puts "15" in
        ' vattxt. Single quotes in the name are doubled so the text stays one SQL literal.
        Try
            obj.cmd.Parameters.Clear()
            ' A tax_status of "None" sets the rate to 0 without running any query.
            If tax_status = "None" Then
                vattxt.Text = "0"
            Else
                If default_Db_server = selected_Db_server Then
                    If language = "AR" Then
                        obj.gettable("SELECT b.[tax_percentage]  FROM [Category_master] A inner join  tax_master B on b.id=a.VAT_CGST_Tax_Id where a.category_nameAR = N'" & categcombo.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("a") & " ")
                    Else
                        obj.gettable("SELECT b.[tax_percentage]  FROM [Category_master] A inner join  tax_master B on b.id=a.VAT_CGST_Tax_Id where a.category_nameEN = N'" & categcombo.Text.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("a") & " ")

                    End If

                Else
                    Dim columnName As String = If(language = "AR", "a.category_name_ar", "a.category_name_en")
                    obj.gettable("SELECT b.""Tax_percentage"" FROM public.category_master A INNER JOIN public.tax_master B ON b.id = a.vat_cgst_tax_id_id WHERE " & columnName & " = '" & categcombo.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("a"))

                End If

                If obj.dt.Rows.Count > 0 Then
                    ' A null tax percentage matches this comparison and shows 0 instead of being
                    ' left blank.
                    If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                        vattxt.Text = 0
                    Else
                        vattxt.Text = obj.dt.Rows(0)(0).ToString
                    End If

                Else
                    ' When the category name has no match, the rate falls back to 0.
                    vattxt.Text = "0"
                End If
                obj.cmd.Parameters.Clear()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Holds the unit list together with the CompanyId it was loaded for, so reopening the form for
    ''' the same company skips the query.
    ''' </summary>
    Private _cachedUnitsTable As DataTable
    Private _cachedUnitsCompanyId As String

    Private Sub loadAllUnits()
        Try
            ' The table is reloaded only when nothing is cached yet or the company has changed
            ' since the last load.
            If _cachedUnitsTable Is Nothing OrElse _cachedUnitsCompanyId <> CompanyId Then
                ' Uses its own connection object rather than obj, with late-bound gettable and dt
                ' calls, so the same code works with either connection class.
                Dim objConnection As Object
                If default_Db_server <> selected_Db_server Then
                    objConnection = New Class_postgresqlConnection()
                Else
                    objConnection = New Class1()
                End If
                If default_Db_server = selected_Db_server Then
                    objConnection.gettable("select [Unit_name_EN] FROM [unit_master] where  " & GetCompanyBranchFilter("") & " order by id asc ")
                Else
                    ' The alias gives this column the same Unit_name_EN name the other server
                    ' returns, so the DisplayMember and ValueMember settings below work for both
                    ' servers.
                    objConnection.gettable("SELECT unit_name AS ""Unit_name_EN"" FROM public.unit_master WHERE company_name_id = '" & CompanyId & "' ORDER BY id ASC")
                End If
                _cachedUnitsTable = objConnection.dt
                _cachedUnitsCompanyId = CompanyId
            End If
            umcombo.DataSource = _cachedUnitsTable
            umcombo.DisplayMember = "Unit_name_EN"
            umcombo.ValueMember = "Unit_name_EN"
            ' No unit is preselected; the empty catch leaves the combo unchanged if loading fails.
            umcombo.SelectedIndex = -1
        Catch ex As Exception
        End Try
    End Sub


    'Unit master data
    Private Sub masterData()
        ' Unit data is the only master data loaded here, and it goes through the cache in
        ' loadAllUnits.
        loadAllUnits()
    End Sub

End Class
