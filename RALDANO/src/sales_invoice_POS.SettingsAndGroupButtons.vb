' Loads this company's and branch's configuration for the POS sales form into form fields and then
' builds the category button list. The loaders cover button styling, general and tax settings,
' ZATCA e-invoicing status, the product search mode, voucher table names, printing preferences,
' company details and this workstation's printer. Most loaders query through the shared obj and
' read obj.dt straight after their own query, because the next gettable call replaces that table.
' CreateDynamicButton and both button handlers style buttons from the Group_* fields, which only
' buttonSize fills. denyForCreditNote reads the return duration that settings stores.
Imports System.IO.Ports
Imports System.Math
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Drawing2D
Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    ' Declaration
    '----------------------------------
    '----------------------------------
    '-----------------------------------

    '---------------------------------------------------------------------------------------------------------------------
                                                   '<----Functions--------->
    Private Sub buttonSize()
        ' Columns are read by position: 1 height, 2 width, 3 radius, 4 back colour, 5 font colour,
        ' 6 font name, 7 size, 8 style. When no row matches, every Group_* field keeps its earlier
        ' value.
        obj.gettable("select * FROM [buttonSize] where buttonType='group' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            Group_hieght = obj.dt.Rows(0)(1).ToString()
            Group_width = obj.dt.Rows(0)(2).ToString()
            Group_radius = obj.dt.Rows(0)(3).ToString()
            Dim backgr = obj.dt.Rows(0)(4).ToString()
            Dim fontgr = obj.dt.Rows(0)(5).ToString()

            Group_fontName = obj.dt.Rows(0)(6).ToString()
            ' An empty or non-numeric size leaves the earlier value, so the rest of buttonSize
            ' still loads.
            Dim groupSize As Single
            If Single.TryParse(obj.dt.Rows(0)(7).ToString(), groupSize) Then
                Group_fontsize = groupSize
            End If

            ' Handle font style parsing
            Try
                ' Parsing ignores case, so "bold" works, and Enum.Parse also accepts a comma list
                ' such as "Bold, Italic". If parsing fails, the earlier style stays.
                Group_font_style = CType([Enum].Parse(GetType(FontStyle), obj.dt.Rows(0)(8).ToString(), True), FontStyle)
            Catch ex As Exception
                ' handle parsing error, e.g., set a default value or leave as unassigned
            End Try

            ' Handle background color parsing
            Try
                ' A known name such as "Red" resolves directly. An unknown name gives a colour
                ' whose ARGB is 0, the same as Empty, so the text is then tried as "R,G,B". For
                ' example, "255,128,0" gives FromArgb(255,128,0).
                Group_backcolor = System.Drawing.Color.FromName(backgr)
                If Group_backcolor.ToArgb() = System.Drawing.Color.Empty.ToArgb() Then
                    Dim parts = backgr.Split(","c)
                    If parts.Length = 3 Then
                        ' A non-numeric part, or one outside 0 to 255, throws here and the Catch
                        ' falls back to LightGray.
                        Group_backcolor = System.Drawing.Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
                    Else
                        ' Any other part count stores Empty, which CreateDynamicButton and the
                        ' handlers treat as "keep the button's own colour".
                        Group_backcolor = System.Drawing.Color.Empty
                    End If
                End If
            Catch ex As Exception
                Group_backcolor = System.Drawing.Color.LightGray
            End Try

            ' Handle font color parsing
            Try
                ' Font colour uses the same name, then R,G,B, then LightGray rules as the group
                ' background.
                Group_fontcolor = System.Drawing.Color.FromName(fontgr)
                If Group_fontcolor.ToArgb() = System.Drawing.Color.Empty.ToArgb() Then
                    Dim parts = fontgr.Split(","c)
                    If parts.Length = 3 Then
                        Group_fontcolor = System.Drawing.Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
                    Else
                        Group_fontcolor = System.Drawing.Color.Empty
                    End If
                End If
            Catch ex As Exception
                Group_fontcolor = System.Drawing.Color.LightGray
            End Try

        Else
        End If
        obj.gettable("select * FROM [buttonSize] where buttonType='item' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            item_hieght = obj.dt.Rows(0)(1).ToString()
            item_width = obj.dt.Rows(0)(2).ToString()
            item_radius = obj.dt.Rows(0)(3).ToString()
            Dim backgr1 = obj.dt.Rows(0)(4).ToString()
            Dim fontgr1 = obj.dt.Rows(0)(5).ToString()

            item_fontName = obj.dt.Rows(0)(6).ToString()
            ' Unlike the group size, this conversion is not guarded, so the text in column 7 must
            ' be a number.
            item_fontsize = CSng(obj.dt.Rows(0)(7).ToString())

            ' Handle font style parsing
            Try
                item_font_style = CType([Enum].Parse(GetType(FontStyle), obj.dt.Rows(0)(8).ToString(), True), FontStyle)
            Catch ex As Exception
                ' handle parsing error, e.g., set a default value or leave as unassigned
            End Try

            ' Handle background color parsing
            Try
                item_backcolor = System.Drawing.Color.FromName(backgr1)
                If item_backcolor.ToArgb() = System.Drawing.Color.Empty.ToArgb() Then
                    ' A value that is neither a known name nor three parts keeps the FromName
                    ' result here, rather than being set to Empty as in the group branch.
                    Dim parts = backgr1.Split(","c)
                    If parts.Length = 3 Then
                        item_backcolor = System.Drawing.Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
                    End If
                End If
            Catch ex As Exception
                item_backcolor = System.Drawing.Color.LightGray
            End Try

            ' Handle font color parsing
            Try
                item_fontcolor = System.Drawing.Color.FromName(fontgr1)
                If item_fontcolor.ToArgb() = System.Drawing.Color.Empty.ToArgb() Then
                    Dim parts = fontgr1.Split(","c)
                    If parts.Length = 3 Then
                        item_fontcolor = System.Drawing.Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
                    End If
                End If
            Catch ex As Exception
                item_fontcolor = System.Drawing.Color.LightGray
            End Try
        End If
        ' The itemGrid row's width column is what sets the item grid height. Without a row the
        ' height is 600.
        obj.gettable("select width FROM [buttonSize] where buttonType='itemGrid' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            itemGrid_hieght = obj.dt.Rows(0)(0).ToString()
        Else
            itemGrid_hieght = 600
        End If
    End Sub

    Private Sub settings()
        ' The inner join on the default tax name means a settings row whose tax name has no
        ' tax_master match returns no rows. In that case every field below keeps its earlier
        ' value.
        obj.gettable("SELECT [Weighing_Machine] ,[Weighing_Read_type],accounts_lock_date,stock_keeping,avg_cost_price,Min_qty_alert,edit_all_inv,stock_taking,Rounding_off,cast (b.tax_percentage as int),Country,Vat_apply_type,save_button_type,sales_temp_table,promotions, Auto_batch_no,sales_return_duration,default_price_type ,[default_decimal_point]         FROM [settings] A inner join tax_master B on a.default_Tax_percentage =b.tax_name where " & GetCompanyBranchFilter("a"))
        If obj.dt.Rows.Count > 0 Then
            ' Only Sales Invoice takes the weighing, stock, lock-date and promotion settings.
            ' Every other voucher gets neutral values, for example stock_keeping "No" and
            ' promotions 0.
            If Parent_Voucher = "Sales Invoice" Then
                Weighing_Machine = obj.dt.Rows(0)(0).ToString
                Weighing_Read_type = obj.dt.Rows(0)(1).ToString
                lock_date_picker = obj.dt.Rows(0)(2).ToString
                stock_keeping = obj.dt.Rows(0)(3).ToString
                average_cost_price_by = obj.dt.Rows(0)(4).ToString
                min_qty = obj.dt.Rows(0)(5).ToString
                edit_all_inv_status = obj.dt.Rows(0)(6).ToString
                stock_taking = obj.dt.Rows(0)(7).ToString
                promotions = CDec(obj.dt.Rows(0)(14).ToString)
            Else
                Weighing_Machine = ""
                Weighing_Read_type = ""
                lock_date_picker = ""
                stock_keeping = "No"
                average_cost_price_by = ""
                min_qty = ""
                edit_all_inv_status = ""
                stock_taking = ""
                promotions = CDec("0")
            End If
            rounding_methed = obj.dt.Rows(0)(8).ToString
            ' Column 9 is the default tax percentage, already cast to int in SQL.
            default_tax_perce = CInt(obj.dt.Rows(0)(9).ToString)
            country = obj.dt.Rows(0)(10).ToString
            vat_apply_type = obj.dt.Rows(0)(11).ToString
            tax_status = vat_apply_type
            ' Both hours and sales_return_duration_str come from column 16, the sales return
            ' duration.
            hours = CInt(obj.dt.Rows(0)(16).ToString)
            sales_return_duration_str = CDec(obj.dt.Rows(0)(16).ToString)
            default_decimal_numbers = CInt(obj.dt.Rows(0)(18).ToString)
        End If

        ' This runs even when no settings row was found, using whatever default_decimal_numbers
        ' already held. Only 3 gives three decimals; 2, 4 or 0 all give "0.00".
        If default_decimal_numbers = 3 Then
            DecimalPoint = "0.000"
        Else
            DecimalPoint = "0.00"
        End If
    End Sub
    ''' <summary>
    ''' Reads sales_return_duration_str, so it gives the intended result only after settings has
    ''' run.
    ''' </summary>
    Private Sub denyForCreditNote()
        ' A Credit Note with a positive return duration blocks every way of adding or changing
        ' lines: barcode, search, buttons, number pad, discounts and grid editing. A duration of 0
        ' leaves the form fully editable.
        If Parent_Voucher = "Credit Note" Then
            If sales_return_duration_str > 0 Then
                Barcode_txt.Enabled = False
                productSearchTxt.Enabled = False
                add_btn.Enabled = False
                recallbtn.Enabled = False
                GroupFlowLayoutPanel.Enabled = False
                ItemFlowLayoutPanel.Enabled = False
                NumberPadPanel.Enabled = False
                disc_from_gross_txt.Enabled = False
                disc_from_net_txt.Enabled = False

                DataGridView1.ReadOnly = True
            End If
        End If
    End Sub
    Private Sub zatcaIntegrationsData()
        ' Each of the two queries only overwrites its fields when a row exists. Otherwise the
        ' earlier ZATCA values remain.
        obj.gettable("Select [integrationstatus], [integrationType] FROM [zatcaIntegration] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            ZatcaIntegrationStatus = obj.dt.Rows(0)(0).ToString()
            ZatcaIntegrationType = obj.dt.Rows(0)(1).ToString()
        End If

        obj.gettable("Select [submittype] FROM [zatca_settings] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            invoiceSubmitType = obj.dt.Rows(0)(0).ToString()
        End If
    End Sub
    Private Sub voucherSettingsData()
        Try
            ' When the selected server is the default one, the query goes to SQL Server through
            ' obj. Otherwise it goes to PostgreSQL through a separate connection, using lower-case
            ' public schema names.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable($"
                    SELECT [productSearchBy] FROM [voucherSettings] A 
                                INNER JOIN [voucher_type_master] B ON A.[voucherType] = B.id 
                                WHERE B.[voucher_name] = '{Replace(Parent_Voucher, "'", "''")}' and {GetCompanyBranchFilter("a")} ")

                ' On this path no row leaves productSearchBy unchanged; only the PostgreSQL path
                ' falls back to "TextBox".
                If obj.dt.Rows.Count > 0 Then
                    productSearchBy = obj.dt.Rows(0)(0).ToString()
                End If
            Else
                Dim sub_obj As New Class_postgresqlConnection
                sub_obj.gettable($"
                    SELECT A.productSearchBy FROM public.vouchersettings A 
                    INNER JOIN public.voucher_type_master B ON A.voucherType = B.id 
                    WHERE B.voucher_name = '{Replace(Parent_Voucher, "'", "''")}' and {GetCompanyBranchFilter("A")}")

                If sub_obj.dt.Rows.Count > 0 Then
                    productSearchBy = sub_obj.dt.Rows(0)(0).ToString()
                Else
                    productSearchBy = "TextBox" ' Default if no data found
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub
    Public Sub tableName_fetch()
        ' ClassTableNameData maps Parent_Voucher to the set of invoice, transaction, payment, QR,
        ' edit, temp and vehicle table names, and each is copied into its form field.
        Dim sub_obj As New ClassTableNameData
        sub_obj.TableName(Parent_Voucher)
        InvoiceTableName = sub_obj.InvoiceTable
        TransactionTableName = sub_obj.TransactionTable
        paymentTableName = sub_obj.paymentTable
        InvoiceQRTableName = sub_obj.InvoiceQRTable
        InvoiceEditTableName = sub_obj.InvoiceEditTable
        TransactionEditTableName = sub_obj.TransactionEditTable


        InvoiceTempTableName = sub_obj.InvoiceTempTable
        TransactionTempTableName = sub_obj.TransactionTempTable
        InvoiceQRTempTableName = sub_obj.InvoiceQRTempTable
        vehicleTransTableName = sub_obj.vehicleTransaction


    End Sub
    Private Sub printing_preferances()
        ' Without a row, both line cutoff values stay as they were.
        obj.gettable("SELECT [linecutoff_en], [linecutoff_ar] FROM [printing_preferances] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            line_cuttoff_en = obj.dt.Rows(0)(0).ToString()
            line_cuttoff_ar = obj.dt.Rows(0)(1).ToString()
        End If
    End Sub
    Private Sub company_details()

        ' This local obj hides the form's obj, so the shared obj.dt is left untouched by this
        ' method.
        Dim obj As New ClassCompanyDetails
        obj.Load(CompanyId)

        company_name_str = obj.CompanyName
        company_name_str_en = obj.CompanyNameEN
        company_name_str_ar = obj.CompanyNameAR
        shop_type_EN = obj.GeneralEN
        shop_type_AR = obj.GeneralAR
        country_name_en = obj.Country
        country_name_ar = obj.CountryAR
        state_name_en = obj.StateName
        state_name_ar = obj.StateNameAR
        cityName = obj.CityName
        cityName_ar = obj.CityNameAR
        district = obj.District
        district_ar = obj.DistrictAR
        streenName = obj.StreetName
        streenName_ar = obj.StreetNameAR
        ad_streenName = obj.AdditionalStreetName
        ad_streenName_ar = obj.AdditionalStreetNameAR
        vat_no_str = obj.TaxNo
        CR_No = obj.CRNo
        licenseNo = obj.LicenseNo
        lan_No = obj.LandLineNo
        mobile_No = obj.MobileNo
        ' The logo image is shown directly on the form's logo control.
        logo.Image = obj.Logo
    End Sub
    Private Sub printer_settings()
        ' The row is keyed by this machine's name as well as company and branch, so each
        ' workstation has its own printer configuration.
        obj.gettable("select [receipt_printer1], [invoice_format1], [printing_copy], [Printer_type], [aditional_Printer], [default_print_mode] from [printer_settings] where system_name ='" & SystemInformation.ComputerName & "' and " & GetCompanyBranchFilter("") & " ")

        If obj.dt.Rows.Count > 0 Then
            Dim r = obj.dt.Rows(0)
            Dim printMode As Boolean = True
            ' When the default_print_mode column is absent, printing stays on. Only the text
            ' "Off", in any case, turns it off.
            If r.Table.Columns.Contains("default_print_mode") Then
                If r("default_print_mode").ToString().Equals("Off", StringComparison.OrdinalIgnoreCase) Then
                    printMode = False
                End If
            End If

            ' Printing is ticked only when a receipt printer is named and the print mode is not
            ' Off.
            If r("receipt_printer1").ToString() = "" OrElse printMode = False Then
                Printcheck.Checked = False
            Else
                Printcheck.Checked = True
            End If

            ' With no receipt printer named, the printer name, copies, type and invoice format
            ' keep their earlier values.
            If r("receipt_printer1").ToString() <> "" Then
                reciept_ptr_str = r("receipt_printer1").ToString()
                print_copy_str = r("printing_copy").ToString()
                printer_type_str = r("Printer_type").ToString()
                additional_printer_name_str = r("aditional_Printer").ToString()
                ' A named additional printer shows the A4 option and sets the type flag to "yes".
                ' Otherwise the option is hidden and both fields are blanked.
                If Not String.IsNullOrEmpty(additional_printer_name_str) Then
                    A4_check.Visible = True
                    additional_printer_type_str = "yes"
                Else
                    additional_printer_name_str = ""
                    additional_printer_type_str = ""
                    A4_check.Visible = False
                End If
                invoice_model_str = r("invoice_format1").ToString()

            End If
        Else
            ' No printer row for this machine means printing starts unticked.
            Printcheck.Checked = False
        End If
    End Sub
    Public Sub CreateDynamicButton()
        ' Clearing first lets this be called again without duplicating buttons.
        GroupFlowLayoutPanel.Controls.Clear()
        ' Val gives 0 for empty or non-numeric text, so the designer sizes stay. For a width of
        ' 120, the panel becomes 120 and the first layout column becomes 130.
        If Val(Me.Group_width) > 0 Then
            GroupFlowLayoutPanel.Width = Val(Me.Group_width)
            If Me.mainTableLayoutPanel1 IsNot Nothing AndAlso Me.mainTableLayoutPanel1.ColumnStyles.Count > 0 Then
                Me.mainTableLayoutPanel1.ColumnStyles(0).Width = CSng(Val(Me.Group_width) + 10)
            End If
        End If
        Dim query As String = ""
        If language = "AR" Then
            ' GROUP BY returns one row per distinct category, sorted, in the language the form is
            ' using.
            query = "SELECT [category_ar] FROM [product_master_quick_search] WHERE item_type = 'Button View' AND " & GetCompanyBranchFilter("") & " GROUP BY [category_ar] ORDER BY [category_ar] ASC"
        Else
            query = "SELECT [category_en] FROM [product_master_quick_search] WHERE item_type = 'Button View' AND " & GetCompanyBranchFilter("") & " GROUP BY [category_en] ORDER BY [category_en] ASC"
        End If

        obj.gettable(query)
        If obj.dt.Rows.Count > 0 Then

            ' These settings make a single vertical, scrollable column of buttons.
            GroupFlowLayoutPanel.AutoScroll = True
            GroupFlowLayoutPanel.WrapContents = False
            GroupFlowLayoutPanel.FlowDirection = FlowDirection.TopDown
            For i As Integer = 0 To obj.dt.Rows.Count - 1
                Dim dynamicButton As New Guna.UI.WinForms.GunaButton
                dynamicButton.Name = "a" & i

                dynamicButton.Image = Nothing
                If Val(Me.Group_hieght) > 0 Then
                    dynamicButton.Height = Val(Me.Group_hieght)
                End If
                If Val(Me.Group_width) > 0 Then
                    dynamicButton.Width = Val(Me.Group_width)
                End If
                ' Val never goes below 0 for empty text, so an empty radius still sets the radius
                ' to 0.
                If Val(Me.Group_radius) >= 0 Then
                    dynamicButton.Radius = Val(Me.Group_radius)
                End If
                If Me.Group_backcolor <> System.Drawing.Color.Empty Then
                    dynamicButton.BaseColor = Me.Group_backcolor
                End If
                If Me.Group_fontcolor <> System.Drawing.Color.Empty Then
                    dynamicButton.ForeColor = Me.Group_fontcolor
                End If
                ' Set OnHover colors
                dynamicButton.OnHoverBaseColor = Color.FromArgb(25, 31, 38)
                dynamicButton.OnHoverForeColor = Color.White
                ' The font is replaced only when both a name and a positive size were loaded. The
                ' style is whatever buttonSize last parsed.
                If Not String.IsNullOrEmpty(Me.Group_fontName) AndAlso Me.Group_fontsize > 0 Then
                    dynamicButton.Font = New System.Drawing.Font(Me.Group_fontName, Me.Group_fontsize, Me.Group_font_style)
                End If
                dynamicButton.Text = obj.dt.Rows(i)(0).ToString()
                ' After the loop this holds the text of the last category added.
                dynamiclabel_text = dynamicButton.Text

                AddHandler dynamicButton.LostFocus, AddressOf DynamicButton_LostFocus

                AddHandler dynamicButton.Click, AddressOf DynamicButton_Click
                GroupFlowLayoutPanel.Controls.Add(dynamicButton)

            Next
        End If

    End Sub
    ''' <summary>
    ''' A category click sets the search to "category" with the button text as the search term, then
    ''' calls sub_button.
    ''' </summary>
    Private Sub DynamicButton_Click(sender As Object, e As EventArgs)
        searchType = "category"
        search_item = DirectCast(sender, Guna.UI.WinForms.GunaButton).Text

        ' Reset the BaseColor of all buttons to default
        For Each ctrl As Control In GroupFlowLayoutPanel.Controls
            If TypeOf ctrl Is Guna.UI.WinForms.GunaButton Then
                Dim btn As Guna.UI.WinForms.GunaButton = DirectCast(ctrl, Guna.UI.WinForms.GunaButton)
                If Me.Group_backcolor <> System.Drawing.Color.Empty Then
                    btn.BaseColor = Me.Group_backcolor
                End If
                If Me.Group_fontcolor <> System.Drawing.Color.Empty Then
                    btn.ForeColor = Me.Group_fontcolor
                End If
            End If
        Next

        ' Set the base color of the clicked button to blue
        Dim clickedButton As Guna.UI.WinForms.GunaButton = DirectCast(sender, Guna.UI.WinForms.GunaButton)
        Dim clickedBtnColor As Color = Color.FromArgb(0, 191, 255) ' Default blue

        ' Check if clickedButton has a Tag for a custom color
        If clickedButton.Tag IsNot Nothing AndAlso TypeOf clickedButton.Tag Is System.Drawing.Color Then
            clickedBtnColor = CType(clickedButton.Tag, Color)
        End If

        clickedButton.BaseColor = clickedBtnColor
        clickedButton.ForeColor = Color.White

        ' The border is set to the highlight colour here and reset to light grey by the LostFocus
        ' handler.
        clickedButton.BorderColor = clickedBtnColor

        sub_button()
    End Sub

    ''' <summary>
    ''' Because this restores the configured colours, the highlight from a click lasts only while
    ''' that button keeps focus.
    ''' </summary>
    Private Sub DynamicButton_LostFocus(sender As Object, e As EventArgs)
        ' Reset the button colors when the button loses focus
        Dim dynamicButton As Guna.UI.WinForms.GunaButton = DirectCast(sender, Guna.UI.WinForms.GunaButton)
        If Me.Group_backcolor <> System.Drawing.Color.Empty Then
            dynamicButton.BaseColor = Me.Group_backcolor
        End If
        If Me.Group_fontcolor <> System.Drawing.Color.Empty Then
            dynamicButton.ForeColor = Me.Group_fontcolor
        End If
        dynamicButton.BorderColor = System.Drawing.Color.FromArgb(230, 230, 230)
    End Sub

End Class
