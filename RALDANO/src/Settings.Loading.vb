' Loads the Settings form's screen and the shared barcode-label fields from the database, and
' adjusts the form to the shop type, user role and permission. Settings_Load drives everything. It
' first picks the printer format lists and hides tabs, applies the theme, and reads barcode
' details. Then, inside one Try block, it calls the remaining loaders in a fixed order. Every
' loader issues a query through obj.gettable and reads obj.dt right after, so each line reads the
' result of the query just before it. Most queries are limited to the current company and branch
' by GetCompanyBranchFilter(""). When a query returns no row, the controls and fields it would
' fill keep their current values.
Imports System.Drawing.Text
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class Settings
    Inherits Form


    ''' <summary>
    ''' Fills the shared label-layout fields (company name text, locations, fonts, label size) that
    ''' the barcode preview and print code read. The company name is cut to a configured length. The
    ''' per-field location and font come from barcode_settings, from either the arabic_ or english_
    ''' columns depending on language. Only the first row of each query is used.
    ''' </summary>
    Private Sub barcodeDetails()
        imgPath = Path.Combine(Application.StartupPath, "sr_symbol.png")
        ' currency_symbol is replaced only when sr_symbol.png exists in the startup folder.
        ' Otherwise it keeps whatever image it already held.
        If File.Exists(imgPath) Then currency_symbol = Image.FromFile(imgPath)
        obj.gettable("select company_name_length,company_name_Language FROM [settings]    where " & GetCompanyBranchFilter("") & " ")
        ' With no settings row, company_name_length_str and company_name_lang_str keep their
        ' earlier values. An empty length column falls back to 31. A non-empty value goes through
        ' Val, so leading digits are taken and other text yields 0.
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "" Then
                company_name_length_str = 31
            Else
                company_name_length_str = Val(obj.dt.Rows(0).Item(0).ToString)
            End If
            company_name_lang_str = obj.dt.Rows(0).Item(1).ToString
        End If

        ' Arabic mode always uses company_name_ar. The other branch chooses between the Arabic and
        ' English names using the stored company name language.
        If language = "AR" Then
            obj.gettable("select company_name_ar FROM [company_profile]  where  id  ='" & CompanyId & "' ")
            If obj.dt.Rows.Count > 0 Then
                company_name_str = obj.dt.Rows(0).Item(0).ToString
                ' The name is cut to the configured length. Example: with length 31, a
                ' 40-character name becomes its first 31 characters, while a 20-character name is
                ' used unchanged. A name exactly 31 long takes the Substring path and stays whole.
                If Len(company_name_str) >= company_name_length_str Then
                    compText = company_name_str.Substring(0, Convert.ToInt32(company_name_length_str))
                Else
                    compText = company_name_str
                End If

            End If
            ' Each label field is looked up by its fields value. Only this company-name query also
            ' reads lebel_size into label_size_text.
            obj.gettable("select arabic_location,arabic_fonts,lebel_size FROM [barcode_settings]  where fields = 'company name'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                comp_name_location = obj.dt.Rows(0).Item(0).ToString
                comp_name_font = obj.dt.Rows(0).Item(1).ToString
                label_size_text = obj.dt.Rows(0).Item(2).ToString
            End If
            obj.gettable("select arabic_location,arabic_fonts FROM [barcode_settings]  where fields = 'price'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                price_location = obj.dt.Rows(0).Item(0).ToString
                price_font = obj.dt.Rows(0).Item(1).ToString
            End If
            obj.gettable("select arabic_location,arabic_fonts FROM [barcode_settings]  where fields = 'barcode number'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                barcode_no_location = obj.dt.Rows(0).Item(0).ToString
                barcode_no_font = obj.dt.Rows(0).Item(1).ToString
            End If
            obj.gettable("select arabic_location,arabic_fonts FROM [barcode_settings]  where fields = 'product name'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                product_name_location = obj.dt.Rows(0).Item(0).ToString
                product_name_font = obj.dt.Rows(0).Item(1).ToString
            End If
            ' The expire-date field reads english_location and english_fonts in both language
            ' branches.
            obj.gettable("select english_location,english_fonts FROM [barcode_settings]  where fields = 'Expire_date'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                expire_location = obj.dt.Rows(0).Item(0).ToString
                expire_font = obj.dt.Rows(0).Item(1).ToString
            End If
            ' The barcode image itself has only a location stored, no font.
            obj.gettable("select arabic_location FROM [barcode_settings]  where fields = 'barcode'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                barcode_location = obj.dt.Rows(0).Item(0).ToString
            End If
        Else
            ' Both name columns are fetched, and the stored language setting picks one. When
            ' company_name_lang_str equals the literal below, column 0 (company_name_ar) is used;
            ' any other value uses column 1 (company_name_EN).
            obj.gettable("select company_name_ar,company_name_EN FROM [company_profile]  where  id  ='" & CompanyId & "' ")
            If obj.dt.Rows.Count > 0 Then
                If company_name_lang_str = "????" Then
                    company_name_str = obj.dt.Rows(0).Item(0).ToString
                Else
                    company_name_str = obj.dt.Rows(0).Item(1).ToString
                End If
                If Len(company_name_str) >= company_name_length_str Then
                    compText = company_name_str.Substring(0, Convert.ToInt32(company_name_length_str))
                Else
                    compText = company_name_str
                End If
            End If
            ' Mirrors the Arabic branch field by field, but reads the english_location and
            ' english_fonts columns.
            obj.gettable("select english_location,english_fonts,lebel_size FROM [barcode_settings]  where fields = 'company name'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                comp_name_location = obj.dt.Rows(0).Item(0).ToString
                comp_name_font = obj.dt.Rows(0).Item(1).ToString
                label_size_text = obj.dt.Rows(0).Item(2).ToString
            End If
            obj.gettable("select english_location,english_fonts FROM [barcode_settings]  where fields = 'price'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                price_location = obj.dt.Rows(0).Item(0).ToString
                price_font = obj.dt.Rows(0).Item(1).ToString
            End If
            obj.gettable("select english_location,english_fonts FROM [barcode_settings]  where fields = 'barcode number'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                barcode_no_location = obj.dt.Rows(0).Item(0).ToString
                barcode_no_font = obj.dt.Rows(0).Item(1).ToString
            End If
            obj.gettable("select english_location,english_fonts FROM [barcode_settings]  where fields = 'product name'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                product_name_location = obj.dt.Rows(0).Item(0).ToString
                product_name_font = obj.dt.Rows(0).Item(1).ToString
            End If
            obj.gettable("select english_location,english_fonts FROM [barcode_settings]  where fields = 'Expire_date'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                expire_location = obj.dt.Rows(0).Item(0).ToString
                expire_font = obj.dt.Rows(0).Item(1).ToString
            End If
            obj.gettable("select english_location FROM [barcode_settings]  where fields = 'barcode'  and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                barcode_location = obj.dt.Rows(0).Item(0).ToString
            End If

        End If
    End Sub
    ''' <summary>
    ''' Enables or disables the save buttons from the role string that ClassPermission returns for
    ''' the "settings" screen.
    ''' </summary>
    Private Sub LoadPermission()
        Dim ca As New ClassPermission
        userPermission = ca.GetPermission("settings")
        ' "deny" and "read" disable all three buttons. "modify" and "full permission" enable the
        ' two save buttons but leave unlock_btn as it was. Any other string changes nothing, so
        ' the designer's Enabled values stay.
        Select Case userPermission
            Case "deny"
                savebtn.Enabled = False
                unlock_btn.Enabled = False
                clientsSaveBtn.Enabled = False
            Case "read"
                savebtn.Enabled = False
                unlock_btn.Enabled = False
                clientsSaveBtn.Enabled = False
            Case "modify"
                savebtn.Enabled = True
                clientsSaveBtn.Enabled = True
            Case "full permission"
                savebtn.Enabled = True
                clientsSaveBtn.Enabled = True

        End Select
    End Sub

    ''' <summary>
    ''' Applies the shared theme styles to the buttons, the record grid and the form header.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(EXITBTN, "exit")
        ClassThemeManager.StyleButton(clientsSaveBtn, "primary")

        ClassThemeManager.StyleGrid(RecordGrid)

        ClassThemeManager.StyleForm(Me, Headerlabel)

    End Sub
    ''' <summary>
    ''' Runs once when the form opens. The steps before the Try block (shared data, format lists,
    ''' tab removal, theming, barcode details) are not covered by its handler. An error in them
    ''' leaves the Load handler instead of showing the message box below.
    ''' </summary>
    Private Sub Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        ClassFormControls.ApplyDateFormat(DateTimePicker1, "date")

        ' The shop type for the format lists comes from the settings row first.
        ' Class_sharedData.Shoptype is used only when no row matches the company and branch
        ' filter.
        Dim spType As String = ""
        obj.gettable("SELECT [shop_type] FROM [settings] WHERE " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            spType = obj.dt.Rows(0)("shop_type").ToString()
        Else
            spType = Class_sharedData.Shoptype
        End If

        ' Only the first format combo is cleared before filling. The other four receive their six
        ' formats on top of any items they already hold.
        invoiceFormatPrinter1_combo.Items.Clear()
        ' Restaurants and coffee shops get six invoice formats on all five printer combos. Every
        ' other shop type gets just "Format 1" on the first combo.
        If spType = "Restaurant" OrElse spType = "Coffee Shop" Then

            invoiceFormatPrinter1_combo.Items.AddRange(New Object() {"Format 1", "Format 2", "Format 3", "Format 4", "Format 5", "Format 6"})
            invoiceFormatPrinter2_combo.Items.AddRange(New Object() {"Format 1", "Format 2", "Format 3", "Format 4", "Format 5", "Format 6"})
            invoiceFormatPrinter3_combo.Items.AddRange(New Object() {"Format 1", "Format 2", "Format 3", "Format 4", "Format 5", "Format 6"})
            invoiceFormatPrinter4_combo.Items.AddRange(New Object() {"Format 1", "Format 2", "Format 3", "Format 4", "Format 5", "Format 6"})
            invoiceFormatPrinter5_combo.Items.AddRange(New Object() {"Format 1", "Format 2", "Format 3", "Format 4", "Format 5", "Format 6"})
        Else
            invoiceFormatPrinter1_combo.Items.AddRange(New Object() {"Format 1"})
        End If
        ' TabPage3 and TabPage8 are removed for every shop type. Later branches only remove
        ' further pages.
        TabControl1.TabPages.Remove(TabPage3)
        TabControl1.TabPages.Remove(TabPage8)

        SambleBarcodeNumberTxt.Text = "12345678"
        themes()

        ' LoadBarcodeFonts runs before barcodeDetails, and both finish before any of the loaders
        ' inside the Try block.
        LoadBarcodeFonts()
        barcodeDetails()

        ' Shoptype tab visibility
        If Class_sharedData.Shoptype = "Restaurant" Or Class_sharedData.Shoptype = "Coffee Shop" Then
            ' These visibility branches test Class_sharedData.Shoptype, not spType read from the
            ' database. The two can differ when the settings row holds another value.
            printertypepanel.Visible = False
            addPrinterPanel.Visible = False
            TabControl1.TabPages.Remove(TabPage4)
            TabControl1.TabPages.Remove(TabPage12)
        ElseIf Class_sharedData.Shoptype = "Travels" Then
            ' Travels keeps the fewest tabs. It hides the restaurant printer panel and removes
            ' seven more pages.
            restaurant_printerSettings_panel.Visible = False
            TabControl1.TabPages.Remove(TabPage2)
            TabControl1.TabPages.Remove(TabPage3)
            TabControl1.TabPages.Remove(TabPage4)
            TabControl1.TabPages.Remove(TabPage5)
            TabControl1.TabPages.Remove(TabPage6)
            TabControl1.TabPages.Remove(TabPage12)
            TabControl1.TabPages.Remove(TabPage14)
        Else
            ' All remaining shop types keep their tabs and only hide the restaurant printer panel.
            restaurant_printerSettings_panel.Visible = False
        End If

        ' Any exception from here on stops the rest of the loading steps. It is reported as a
        ' "Connection Error !!" message box showing the exception's Source and Message.
        Try
            ' ----- Superuser clients tab -----
            If Class_sharedData.SuperUsername = "superadmin" Then
                ' Only the "superadmin" user name shows the clients tab and group boxes. TabPage7
                ' is re-added only if absent, so it is not duplicated, and the clients grid is
                ' loaded only in this case.
                GroupBox1.Visible = True
                temp_table.Visible = True
                If Not TabControl1.TabPages.Contains(TabPage7) Then TabControl1.TabPages.Add(TabPage7)
                Call load_clients_grid()
            Else
                TabControl1.TabPages.Remove(TabPage7)
            End If

            screen_security()

            LoadPermission()
            Call lang_selection()

            getPrinterList()

            Call get_settings()
            Call computer_settings_get()

            ' Device options are read by column position for this computer name. Column 1 drives
            ' the cash drawer and column 2 the LED display. Exactly "Yes" checks a box and
            ' anything else clears it. With no row, both boxes keep their designer state.
            obj.gettable("select  * from [device_settings] where system_name =" & PcNameSql)
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0).Item(1).ToString = "Yes" Then
                    cash_drawer_comp.Checked = True
                Else
                    cash_drawer_comp.Checked = False
                End If

                If obj.dt.Rows(0).Item(2).ToString = "Yes" Then
                    led_display_comp.Checked = True
                Else
                    led_display_comp.Checked = False
                End If
            Else
            End If

            ' The weighing controls (scale checkbox, read-weight and read-price options, picture)
            ' show only for "Super Market". "Mobile Shop" and "ERP" also hide the expiry-days and
            ' alert controls. Any other type hides only the weighing controls.
            obj.gettable("select [shop_type] FROM [settings]  where " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then

                If obj.dt.Rows(0).Item(0).ToString = "Super Market" Then
                    weighing_comp.Visible = True
                    read_weight_rad.Visible = True
                    read_price_rad.Visible = True
                    PictureBox2.Visible = True

                ElseIf obj.dt.Rows(0).Item(0).ToString = "Mobile Shop" Then
                    weighing_comp.Visible = False
                    read_weight_rad.Visible = False
                    read_price_rad.Visible = False
                    PictureBox2.Visible = False
                    Label16.Visible = False
                    Label17.Visible = False
                    Item_expire_days.Visible = False
                    alert_appear.Visible = False
                ElseIf obj.dt.Rows(0).Item(0).ToString = "ERP" Then
                    weighing_comp.Visible = False
                    read_weight_rad.Visible = False
                    read_price_rad.Visible = False
                    PictureBox2.Visible = False
                    Label16.Visible = False
                    Label17.Visible = False
                    Item_expire_days.Visible = False
                    alert_appear.Visible = False

                Else
                    weighing_comp.Visible = False
                    read_weight_rad.Visible = False
                    read_price_rad.Visible = False
                    PictureBox2.Visible = False

                End If

            End If
            ' The saved label size is normalized before it is assigned. If that text does not
            ' select an item, the loop compares normalized item texts and selects the first one
            ' that matches.
            obj.gettable("select lebel_size FROM [barcode_settings]  where " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                Dim savedSize As String = NormalizeLabelSize(obj.dt.Rows(0).Item(0).ToString)
                lebel_size_comb.Text = savedSize
                If lebel_size_comb.SelectedIndex < 0 AndAlso lebel_size_comb.Items.Count > 0 Then
                    For i As Integer = 0 To lebel_size_comb.Items.Count - 1
                        If NormalizeLabelSize(lebel_size_comb.Items(i).ToString()) = savedSize Then
                            lebel_size_comb.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
            End If

            ' Each screen_license flag is in column 1. "1" checks its box and any other value
            ' clears it. With no row, the box keeps its current state.
            obj.gettable("select  * from [screen_license] where screen_name ='min_sell_price_alert'")
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0).Item(1).ToString = "1" Then
                    Min_Sell_Price_Alert_check.Checked = True
                Else
                    Min_Sell_Price_Alert_check.Checked = False
                End If
            End If

            obj.gettable("select  * from [screen_license] where screen_name ='expire_check'")
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0).Item(1).ToString = "1" Then


                    expire_check.Checked = True
                Else
                    expire_check.Checked = False
                End If
            End If
            ' The expiry settings group follows the final state of expire_check, including when no
            ' license row was found.
            If expire_check.Checked = False Then
                GroupBox11.Enabled = False
            Else
                GroupBox11.Enabled = True
            End If
            ' The average-price option uses the same "1" rule as the license flags above.
            obj.gettable("select  * from [screen_license] where screen_name ='avg_price_in_purchase_inv'")
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0).Item(1).ToString = "1" Then


                    avg_purchase_screen.Checked = True
                Else
                    avg_purchase_screen.Checked = False
                End If
            End If
            ' The tax combo is bound with tax_Name as both display and value. The default tax read
            ' next is assigned as Text, so it selects the tax with that name.
            obj.gettable("SELECT  [tax_Name] FROM [tax_master]  where " & GetCompanyBranchFilter("") & " ")

            taxnamecomp.DataSource = obj.dt
            taxnamecomp.DisplayMember = "tax_Name"
            taxnamecomp.ValueMember = "tax_Name"
            obj.gettable("SELECT accounts_lock_date,default_Tax_percentage FROM [settings]  where " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then

                ' Assigning the text to a Date property converts it implicitly. An empty or null
                ' lock date is not assigned, so the picker keeps its current value.
                If obj.dt.Rows(0).Item(0).ToString <> "" Then
                    DateTimePicker1.Value = obj.dt.Rows(0).Item(0).ToString
                End If
                ' Column 1 (default_Tax_percentage) is applied to the combo text whether or not a
                ' lock date was present.
                taxnamecomp.Text = obj.dt.Rows(0).Item(1).ToString

            End If
            ' SMS settings are read from the first row of sms_settings by column position, with no
            ' company or branch filter.
            obj.gettable("select * FROM [sms_settings]")
            If obj.dt.Rows.Count > 0 Then
                APIUrltxt.Text = obj.dt.Rows(0).Item(0).ToString
                APIkeytxt.Text = obj.dt.Rows(0).Item(1).ToString
                Senderidtxt.Text = obj.dt.Rows(0).Item(2).ToString
                default_msg_txt1.Text = obj.dt.Rows(0).Item(3).ToString
                default_msg_txt2.Text = obj.dt.Rows(0).Item(4).ToString
                default_msg_txt3.Text = obj.dt.Rows(0).Item(5).ToString
                purchase_msg_txt.Text = obj.dt.Rows(0).Item(6).ToString
                sales_msg_txt.Text = obj.dt.Rows(0).Item(7).ToString
                Mobileno_txt.Text = obj.dt.Rows(0).Item(8).ToString
                ' A status of "1" checks the enable option and "0" checks the disable option. Any
                ' other value leaves both options as they were. The same rule applies to default
                ' sending below.
                If obj.dt.Rows(0).Item(9).ToString = "1" Then
                    sms_service_enable.Checked = True
                ElseIf obj.dt.Rows(0).Item(9).ToString = "0" Then
                    sms_service_desable.Checked = True

                End If
                If obj.dt.Rows(0).Item(10).ToString = "1" Then
                    default_sending_enable.Checked = True
                ElseIf obj.dt.Rows(0).Item(10).ToString = "0" Then
                    default_sending_desable.Checked = True

                End If

            End If
            ' Fills the column-visibility grid. It runs only once here, which matches its reliance
            ' on an empty grid.
            column_visibility()

            obj.gettable("SELECT Computer_type FROM [Computer_settings] where system_name =" & PcNameSql & " and " & GetCompanyBranchFilter("") & " ")
            ' With no Computer_settings row for this computer the theme check is skipped and
            ' loading continues.
            If obj.dt.Rows.Count > 0 AndAlso obj.dt.Rows(0).Item(0).ToString = "POS" Then
                ' A computer registered as "POS" cannot choose the first theme option.
                theme1_rad.Enabled = False

            End If

            ' The footer, invoice, printer and button loaders each overwrite their own controls
            ' and share nothing except obj.
            get_pageFooter_data()
            get_InvoiceSettings_data()
            getPrinterDetails()

            get_buttonSettings()

            get_return_password()

        Catch mm As Exception
            ' Shows the error and returns. Controls loaded before the failing step keep their
            ' values; later ones keep designer defaults.
            MsgBox("Error: " & mm.Source & ": " & mm.Message, , "Connection Error !!")

        End Try

    End Sub
    ''' <summary>
    ''' Fills every printer combo with the installed printer names in the order the system reports
    ''' them. receiptptr1 is filled without clearing, so it keeps any items it already had.
    ''' </summary>
    Private Sub getPrinterList()
        For Each pk As String In PrinterSettings.InstalledPrinters
            receiptptr1.Items.Add(pk)

        Next
        receiptptr2.Items.Clear()
        For Each pk As String In PrinterSettings.InstalledPrinters
            receiptptr2.Items.Add(pk)

        Next
        receiptptr3.Items.Clear()
        For Each pk As String In PrinterSettings.InstalledPrinters
            receiptptr3.Items.Add(pk)

        Next
        receiptptr4.Items.Clear()
        For Each pk As String In PrinterSettings.InstalledPrinters
            receiptptr4.Items.Add(pk)

        Next
        receiptptr5.Items.Clear()
        For Each pk As String In PrinterSettings.InstalledPrinters
            receiptptr5.Items.Add(pk)

        Next

        barcodeptr.Items.Clear()
        For Each pk As String In PrinterSettings.InstalledPrinters
            barcodeptr.Items.Add(pk)

        Next
        aditional_printer_comb.Items.Clear()
        For Each pk As String In PrinterSettings.InstalledPrinters
            aditional_printer_comb.Items.Add(pk)
        Next
    End Sub
    ''' <summary>
    ''' Builds the font, color and style choice lists for group and item buttons, then loads the
    ''' saved button sizes. The lists are filled before the saved values are assigned, so each
    ''' assigned text can match an existing entry.
    ''' </summary>
    Private Sub get_buttonSettings()

        Dim fontsCollection As New InstalledFontCollection

        For Each family As FontFamily In fontsCollection.Families
            GroupfontListCombo.Items.Add(family.Name)
        Next

        ' Reflection over Color's public static properties keeps only those whose type is Color.
        ' This yields the named colors such as Red or Transparent as item text.
        For Each prop_info As System.Reflection.PropertyInfo In GetType(Color).GetProperties(System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public)
            Dim color_obj As Object = prop_info.PropertyType
            If color_obj Is GetType(Color) Then groupBackColorCombo.Items.Add(prop_info.Name)
        Next

        For Each prop_info As System.Reflection.PropertyInfo In GetType(Color).GetProperties(System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public)
            Dim color_obj As Object = prop_info.PropertyType
            If color_obj Is GetType(Color) Then groupFontColorCombo.Items.Add(prop_info.Name)
        Next

        ' FontStyle's enum values give the style names Regular, Bold, Italic, Underline and
        ' Strikeout.
        For Each styleValue As FontStyle In [Enum].GetValues(GetType(FontStyle))
            groupFontStyle_combo.Items.Add(styleValue.ToString())
        Next styleValue

        ' Setting Sorted after filling sorts the color names already added. The font and style
        ' lists keep their insertion order.
        groupBackColorCombo.Sorted = True
        groupFontColorCombo.Sorted = True

        For Each family As FontFamily In fontsCollection.Families
            itemfontListCombo.Items.Add(family.Name)
        Next

        For Each prop_info As System.Reflection.PropertyInfo In GetType(Color).GetProperties(System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public)
            Dim color_obj As Object = prop_info.PropertyType
            If color_obj Is GetType(Color) Then itemBackColorCombo.Items.Add(prop_info.Name)
        Next

        For Each prop_info As System.Reflection.PropertyInfo In GetType(Color).GetProperties(System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public)
            Dim color_obj As Object = prop_info.PropertyType
            If color_obj Is GetType(Color) Then itemFontColorCombo.Items.Add(prop_info.Name)
        Next

        For Each styleValue As FontStyle In [Enum].GetValues(GetType(FontStyle))
            itemFontStyle_combo.Items.Add(styleValue.ToString())
        Next styleValue


        itemBackColorCombo.Sorted = True
        itemFontColorCombo.Sorted = True

        ' The columns are read by position in the order selected: height, width, radius, back
        ' color, font color, font, size and style. Group and item rows share this layout.
        obj.gettable("SELECT [hieght] ,[width] ,[radius],[backcolor],[fontcolor],[font],[fontsize] ,[font_style] FROM [buttonSize] where [buttonType] ='group'  and " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            g_hieght.Text = obj.dt.Rows(0).Item(0).ToString
            g_width.Text = obj.dt.Rows(0).Item(1).ToString
            g_radius.Text = obj.dt.Rows(0).Item(2).ToString
            groupBackColorCombo.Text = obj.dt.Rows(0).Item(3).ToString
            groupFontColorCombo.Text = obj.dt.Rows(0).Item(4).ToString
            GroupfontListCombo.Text = obj.dt.Rows(0).Item(5).ToString
            g_fontSize.Text = obj.dt.Rows(0).Item(6).ToString
            groupFontStyle_combo.Text = obj.dt.Rows(0).Item(7).ToString
        End If

        obj.gettable("SELECT [hieght] ,[width] ,[radius],[backcolor],[fontcolor],[font],[fontsize] ,[font_style] FROM [buttonSize] where [buttonType] ='item'  and " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            i_hieght.Text = obj.dt.Rows(0).Item(0).ToString
            i_width.Text = obj.dt.Rows(0).Item(1).ToString
            i_radius.Text = obj.dt.Rows(0).Item(2).ToString
            itemBackColorCombo.Text = obj.dt.Rows(0).Item(3).ToString
            itemFontColorCombo.Text = obj.dt.Rows(0).Item(4).ToString
            itemfontListCombo.Text = obj.dt.Rows(0).Item(5).ToString
            i_fontSize.Text = obj.dt.Rows(0).Item(6).ToString
            itemFontStyle_combo.Text = obj.dt.Rows(0).Item(7).ToString
        End If

        ' Only the width is stored for the item grid.
        obj.gettable("SELECT [width]  FROM [buttonSize] where [buttonType] ='itemGrid'  and " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            ItemGridWidthTxt.Text = obj.dt.Rows(0).Item(0).ToString


        End If
    End Sub
    ''' <summary>
    ''' Loads the three footer lines from the first matching pagefooter row, leaving the boxes
    ''' unchanged when there is none.
    ''' </summary>
    Private Sub get_pageFooter_data()
        obj.gettable("SELECT    [pagefooterLine1]  ,[pagefooterLine2]   ,[pagefooterLine3]  " &
            "FROM [pagefooter]  where " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            pagefooter_line1.Text = obj.dt.Rows(0).Item(0).ToString
            pagefooter_line2.Text = obj.dt.Rows(0).Item(1).ToString
            pagefooter_line3.Text = obj.dt.Rows(0).Item(2).ToString
        End If
    End Sub
    ''' <summary>
    ''' Appends one grid row per stored column, ordered by column_name. The two check values are
    ''' always opposite. For example, "Yes" gives True and False, while "No" or an empty value gives
    ''' False and True.
    ''' </summary>
    Private Sub column_visibility()
        obj.gettable("SELECT [column_name] ,[visible_Status]  FROM [coulmn_visible_master]  where " & GetCompanyBranchFilter("") & " order by column_name ")
        If obj.dt.Rows.Count > 0 Then
            For r = 0 To obj.dt.Rows.Count - 1
                Dim visible As Boolean
                Dim visible2 As Boolean
                If obj.dt.Rows(r).Item(1).ToString = "Yes" Then
                    visible = True
                    visible2 = False
                Else
                    visible = False
                    visible2 = True
                End If
                DataGridView4.Rows.Add(
                                     obj.dt.Rows(r).Item(0).ToString,
                                      visible, visible2)
                ' Rows(r) addresses the row just added only while the grid started empty. Each new
                ' row is then given a height of 40.
                DataGridView4.Rows(r).Height = 40
            Next

        End If
    End Sub

End Class
