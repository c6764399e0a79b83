' Loads machine-specific and company/branch-scoped configuration from the database into this
' form's controls. The constructor first copies the user, language and company/branch ids from
' Class_sharedData. Each loader then queries its table, filtered by GetCompanyBranchFilter and,
' for machine tables, by PcNameSql, and reads only the first row returned. When no row comes back,
' a loader leaves the controls as they were, except getPrinterDetails, which sets defaults.
' screen_security shows or hides the restricted controls based on the super user name, and closing
' the form re-applies the language and shows the POS parent's main button panel again.
Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared query helper: each loader calls obj.gettable and then reads that query's rows from
    ''' obj.dt straight away.
    ''' </summary>
    Dim obj As New Class1
    Public Shadows UserId As String
    Public ReadOnly Property DataSharing As String
        Get
            ' Passes the value through from Class_db_selection and keeps no copy on this form.
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' If CompanyId has been emptied, this re-reads the ids from shared data first so the filter is
    ''' built with current values. The returned text is appended directly after "where" or "and" in
    ''' the queries below, so it must be a complete condition on its own. Every call in this form
    ''' passes an empty alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Field initializers give CompanyId and BranchId "1" before the constructor runs, and
    ''' InitializeSharedData then overwrites them.
    ''' </summary>
    Public CompanyId As String = "1" ' Default for backward compatibility
    Public BranchId As String = "1" ' Default for backward compatibility
    Public compText As String = "Test Company"
    Public product_name As String = "Sample Product"
    Public priceText As String = "123.45"
    Public expire_date_check As Boolean = False
    Public company_name_str As String = ""
    Public company_name_lang_str As String = ""
    Public company_name_length_str As Decimal = 0.00

    ''' <summary>
    ''' Copies identity and scope from Class_sharedData. The constructor calls this before any query
    ''' runs, and GetCompanyBranchFilter calls it again if CompanyId is empty.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        ' A shared company id of 0 or empty falls back to company "1" and branch "1", so the
        ' filter always has an id. Otherwise both ids come from shared data, so for example
        ' company 3 takes its branch from branch_id as given.
        If Class_sharedData.company_id = 0 OrElse String.IsNullOrEmpty(Class_sharedData.company_id) Then
            CompanyId = "1"
            BranchId = "1"
        Else
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id
        End If
    End Sub
    Private Sub Settings_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged

    End Sub

    Private Sub lang_selection()
        ' Only the exact value "AR" selects Arabic; any other value, including empty, falls to
        ' English.
        If language = "AR" Then
            languageAR()
        Else
            languageEN()
        End If
    End Sub
    Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so CompanyId and BranchId are set before any loader
        ' builds its filter.
        Call InitializeSharedData()
    End Sub
    Private Sub Settings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Re-applies the current language on close, then makes the POS parent's main button panel
        ' visible again.
        Call lang_selection()
        ParentForm1_POS.mainBtn_panel.Visible = True
    End Sub
    Private ReadOnly Property PcNameSql As String
        Get
            ' Builds an N-prefixed Unicode SQL literal from the machine name, doubling any single
            ' quote. For example, O'NEIL-PC becomes N'O''NEIL-PC'. Without the doubling, the quote
            ' would end the literal early and break the query.
            Return "N'" & System.Windows.Forms.SystemInformation.ComputerName.Replace("'", "''") & "'"
        End Get
    End Property

    Private Sub computer_settings_get()
        ' Scoped by both this machine and company/branch, so each computer keeps its own row per
        ' company and branch.
        obj.gettable("select * from [Computer_settings] where system_name =" & PcNameSql & " and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            Dim rw As System.Data.DataRow = obj.dt.Rows(0)
            Dim Computer_type As String = rw.Item("Computer_type").ToString
            ' Any Computer_type other than "POS", including empty, selects desktop.
            If Computer_type = "POS" Then
                pos_radio.Checked = True
            Else
                desktop_radio.Checked = True
            End If
            Dim beep_str As String = rw.Item("Beep_sound").ToString
            If beep_str = "No" Then
                Beep_sound_no_radio.Checked = True
            Else
                Beep_sound_yes_radio.Checked = True
            End If
            Dim themes = rw.Item("Themes").ToString
            If themes = "theme2" Then
                theme2_rad.Checked = True
            ElseIf themes = "theme3" Then
                theme3_rad.Checked = True
            ElseIf themes = "theme4" Then
                theme4_rad.Checked = True
            Else
                ' An unknown or empty theme value falls back to theme1. The colour chain below
                ' falls back to ColorTheme1 in the same way.
                theme1_rad.Checked = True
            End If

            Dim colors = rw.Item("ColorTheme").ToString
            If colors = "ColorTheme2" Then
                ColorTheme2.Checked = True
            ElseIf colors = "ColorTheme3" Then
                ColorTheme3.Checked = True
            ElseIf colors = "ColorTheme4" Then
                ColorTheme4.Checked = True
            ElseIf colors = "ColorTheme5" Then
                ColorTheme5.Checked = True
            Else
                ColorTheme1.Checked = True
            End If
        End If
    End Sub
    Private Sub getPrinterDetails()
        obj.gettable("select * from [printer_settings] where system_name =" & PcNameSql & " and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            Dim rw As System.Data.DataRow = obj.dt.Rows(0)
            ' The five receipt printer slots pair by number with the five invoice format combos
            ' below.
            receiptptr1.Text = rw.Item("receipt_printer1").ToString
            receiptptr2.Text = rw.Item("receipt_printer2").ToString
            receiptptr3.Text = rw.Item("receipt_printer3").ToString
            receiptptr4.Text = rw.Item("receipt_printer4").ToString
            receiptptr5.Text = rw.Item("receipt_printer5").ToString
            invoiceFormatPrinter1_combo.Text = rw.Item("invoice_format1").ToString
            invoiceFormatPrinter2_combo.Text = rw.Item("invoice_format2").ToString
            invoiceFormatPrinter3_combo.Text = rw.Item("invoice_format3").ToString
            invoiceFormatPrinter4_combo.Text = rw.Item("invoice_format4").ToString
            invoiceFormatPrinter5_combo.Text = rw.Item("invoice_format5").ToString
            barcodeptr.Text = rw.Item("barcode_printer").ToString
            Dim aditional_Printer = rw.Item("aditional_Printer").ToString
            ' A DBNull column turns into an empty string through ToString, so both branches clear
            ' the combo when there is no value.
            If Not String.IsNullOrEmpty(aditional_Printer) Then
                aditional_printer_comb.Text = aditional_Printer
            Else
                aditional_printer_comb.Text = ""
            End If

            Dim printer_type_string = rw.Item("Printer_type").ToString
            ' Both the older "Reciept" spelling and "Receipt 80mm" select the 80mm radio. A value
            ' matching none of the cases leaves every printer-type radio unchanged.
            If printer_type_string = "Reciept" OrElse printer_type_string = "Receipt 80mm" Then
                recieptprtrradi.Checked = True
            ElseIf printer_type_string = "Receipt 50mm" Then
                Receipt_50mm_rad.Checked = True
            ElseIf printer_type_string = "A4" Then
                A4prtrradi.Checked = True
            End If
            printing_copy_comb.Text = rw.Item("printing_copy").ToString

            printing_mode_comb.Text = rw.Item("Printing_mode").ToString
            ' The Columns.Contains check keeps a table without default_print_mode from throwing. A
            ' missing column or any value other than "Off" selects print on.
            If rw.Table.Columns.Contains("default_print_mode") AndAlso rw.Item("default_print_mode").ToString = "Off" Then
                PrintOffRad.Checked = True
            Else
                PrintOnRad.Checked = True
            End If
        Else
            ' With no printer row for this machine, the form defaults to one copy with printing
            ' on.
            printing_copy_comb.Text = "1"
            PrintOnRad.Checked = True
        End If
    End Sub

    Private Sub screen_security()
        ' Only this exact super user name reveals and enables the tax-mode, shop-type, cloud,
        ' computer-type, country and account-keeping controls. Both branches must list the same
        ' controls, or a control left out keeps whatever state the designer gave it.
        If Class_sharedData.SuperUsername = "superadmin" Then
            shoptypecomp.Visible = True
            Label11.Visible = True
            Label15.Visible = True
            vat_item_comb.Visible = True
            vat_inv_comb.Visible = True
            Inv_Inclusive_tax.Visible = True
            item_Inclusive_tax.Visible = True
            none_vat_comp.Visible = True
            cloud_Database.Enabled = True
            desktop_radio.Visible = True
            pos_radio.Visible = True
            country.Enabled = True
            ac_keeping_check.Visible = True
        Else
            shoptypecomp.Visible = False
            Label11.Visible = False
            Label15.Visible = False
            vat_item_comb.Visible = False
            vat_inv_comb.Visible = False
            Inv_Inclusive_tax.Visible = False
            item_Inclusive_tax.Visible = False
            none_vat_comp.Visible = False
            cloud_Database.Enabled = False
            desktop_radio.Visible = False
            pos_radio.Visible = False
            country.Enabled = False
            ac_keeping_check.Visible = False
        End If

    End Sub
    Private Sub get_settings()
        ' Columns below are read by ordinal, not by name, so the column order of [settings]
        ' matters. Inserting or moving a column shifts values into the wrong controls.
        obj.gettable("select * FROM [settings] where " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            closing_month.Text = obj.dt.Rows(0).Item(0).ToString
            ' Column 1 maps "1" to system date, "0" to manual date and "2" to manual date with
            ' closing. Any other value leaves all three radios as they were.
            If obj.dt.Rows(0).Item(1).ToString = "1" Then
                s_system_date_rad.Checked = True
            ElseIf obj.dt.Rows(0).Item(1).ToString = "0" Then
                s_manual_date_rad.Checked = True
            ElseIf obj.dt.Rows(0).Item(1).ToString = "2" Then
                S_Manual_Date_Closing.Checked = True
            End If
            If obj.dt.Rows(0).Item(2).ToString = "1" Then
                p_system_date_rad.Checked = True
            Else
                p_manual_date_rad.Checked = True
            End If
            shoptypecomp.Text = obj.dt.Rows(0).Item(5).ToString
            Dim vat As String = obj.dt.Rows(0).Item(6).ToString
            ' Only the "Item" mode shows default_vat_group. The other modes never hide it here, so
            ' it keeps its earlier visibility.
            If vat = "Item" Then
                vat_item_comb.Checked = True
                default_vat_group.Visible = True
            ElseIf vat = "Inv" Then
                vat_inv_comb.Checked = True
            ElseIf vat = "Inv_Incl_tax" Then
                Inv_Inclusive_tax.Checked = True
            ElseIf vat = "Item_Incl_tax" Then
                item_Inclusive_tax.Checked = True
            ElseIf vat = "None" Then
                none_vat_comp.Checked = True
            End If
            Item_expire_days.Text = obj.dt.Rows(0).Item(7).ToString
            alert_appear.Text = obj.dt.Rows(0).Item(8).ToString
            langcomb.Text = obj.dt.Rows(0).Item(9).ToString
            Dim weight As String = obj.dt.Rows(0).Item(10).ToString
            If weight = "Yes" Then
                weighing_comp.Checked = True
            Else
                weighing_comp.Checked = False
            End If
            Dim weight_str As String = obj.dt.Rows(0).Item(11).ToString
            If weight_str = "Weight" Then
                read_weight_rad.Checked = True
            ElseIf weight_str = "Price" Then
                read_price_rad.Checked = True
            End If
            Dim auto_batch_no_str As String = obj.dt.Rows(0).Item(12).ToString
            If auto_batch_no_str = "Yes" Then
                auto_batch_no.Checked = True
            Else
                auto_batch_no.Checked = False
            End If
            Dim cloud_database_str As String = obj.dt.Rows(0).Item(13).ToString
            If cloud_database_str = "Yes" Then
                cloud_Database.Checked = True
            Else
                cloud_Database.Checked = False
            End If
            Dim negative_invoice As String = obj.dt.Rows(0).Item(18).ToString
            If negative_invoice = "None" Then
                None_radio.Checked = True
            ElseIf negative_invoice = "by_Purchase_qty" Then
                p_qty_radio.Checked = True
            ElseIf negative_invoice = "by_stock_qty" Then
                Stock_qty_radio.Checked = True
            End If
            Dim Stock_keeping As String = obj.dt.Rows(0).Item(16).ToString
            If Stock_keeping = "Yes" Then
                Stock_keeping_check.Checked = True
            Else
                Stock_keeping_check.Checked = False
            End If
            Dim mini_stock_alert As String = obj.dt.Rows(0).Item(20).ToString
            If mini_stock_alert = "Yes" Then
                mini_stock_alert_check.Checked = True
            Else
                mini_stock_alert_check.Checked = False
            End If
            ' Val gives 0 for non-numeric text. "24" checks return_date and shows 24, while "" or
            ' "abc" unchecks it, yet the raw text is still copied into the hours box.
            If Val(obj.dt.Rows(0).Item(21).ToString) > 0 Then
                return_date.Checked = True
                sales_return_hours.Text = obj.dt.Rows(0).Item(21).ToString
            Else
                return_date.Checked = False
                sales_return_hours.Text = obj.dt.Rows(0).Item(21).ToString
            End If
            Dim stock_status As String = obj.dt.Rows(0).Item(23).ToString
            If stock_status = "Open" Then
                stock_status_open.Checked = True
            Else
                stock_status_all.Checked = True
            End If
            Dim editAllInv As String = obj.dt.Rows(0).Item(24).ToString
            If editAllInv = "Yes" Then
                Edit_all_inv.Checked = True
            Else
                Edit_all_inv.Checked = False
            End If
            Dim stock_taking As String = obj.dt.Rows(0).Item(26).ToString
            ' Anything other than the two named methods, including empty, selects no stock taking.
            If stock_taking = "first_in_first_out" Then
                first_in_first_out.Checked = True
            ElseIf stock_taking = "batch_no_wise" Then
                batch_no_wise.Checked = True
            Else
                Stock_taking_none.Checked = True
            End If
            taxnamecomp.Text = obj.dt.Rows(0).Item(27).ToString
            default_purch_inv_type.Text = obj.dt.Rows(0).Item(28).ToString
            country.Text = obj.dt.Rows(0).Item(29).ToString
            rounding_off.Text = obj.dt.Rows(0).Item(30).ToString
            comp_name_length_txt.Text = obj.dt.Rows(0).Item(31).ToString
            Dim lang_str = obj.dt.Rows(0).Item(32).ToString
            ' Any value other than exactly "English" selects Arabic for the company name language.
            If lang_str = "English" Then
                comp_lang_en_rad.Checked = True
            Else
                comp_lang_ar_rad.Checked = True
            End If
            Dim clients As String = obj.dt.Rows(0).Item(33).ToString
            If clients = "All" Then
                Clients_all_rad.Checked = True
            Else
                Clients_seperate_rad.Checked = True
            End If
            Dim vat_position As String = obj.dt.Rows(0).Item(34).ToString
            If vat_position = "inclusive" Then
                inclusive_vat_rad.Checked = True
            Else
                exclusive_vat_rad.Checked = True
            End If

            Dim buttons_system As String = obj.dt.Rows(0).Item(35).ToString
            If buttons_system = "seperate" Then
                seperate_btn_rad.Checked = True
            Else
                same_btn_rad.Checked = True
            End If

            Dim accountkeeping As String = obj.dt.Rows(0).Item(37).ToString
            If accountkeeping = "Yes" Then
                ac_keeping_check.Checked = True
            Else
                ac_keeping_check.Checked = False
            End If

            Dim temp_table_str As String = obj.dt.Rows(0).Item(39).ToString
            If temp_table_str = "Yes" Then
                temp_table.Checked = True
            Else
                temp_table.Checked = False
            End If
            windows_language_comp.Text = obj.dt.Rows(0).Item(40).ToString
            defaultdecimalpoint_combo.Text = obj.dt.Rows(0).Item(42).ToString
        End If
    End Sub

    Private Sub LoadBarcodeFonts()
        ' Clearing first keeps repeated calls from adding each symbology a second time.
        barcodefont_combo.Items.Clear()
        ' Adds the name of every member of the Limilabs Symbology enum, so the list follows
        ' whatever the library defines.
        For Each barcodeType As Limilabs.Barcode.Symbology In [Enum].GetValues(GetType(Limilabs.Barcode.Symbology))
            barcodefont_combo.Items.Add(barcodeType.ToString())
        Next

        ' Setting Sorted after the loop also sorts the items already added, so the names show
        ' alphabetically instead of in enum order.
        barcodefont_combo.Sorted = True
    End Sub

End Class
