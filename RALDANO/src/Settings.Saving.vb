' Saves the Settings form: each helper reads the form's radio buttons, check boxes and text
' fields, turns them into parameters on the shared obj.cmd command, and writes them to one
' settings table. savebtn_Click asks for confirmation and then runs the helpers in a fixed order.
' An exception stops the helpers that have not yet run and is shown in a message box. Several
' helpers follow the same pattern: a gettable lookup fills obj.dt, and the row count picks UPDATE
' or INSERT. Rows are matched by the string from GetCompanyBranchFilter, and the per-machine
' tables are also matched by SystemInformation.ComputerName.
Imports Guna.UI2.WinForms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports System.Drawing.Printing
Imports System.Runtime.CompilerServices

Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one parameter for each general option and then writes each column with its own UPDATE
    ''' on the [settings] rows matched by the company/branch filter. No INSERT is issued, so only
    ''' rows that already exist are changed.
    ''' </summary>
    Private Sub general_settings()

        ' Starts from an empty collection, so only the values added below are bound to the UPDATE
        ' statements at the end of the method.
        obj.cmd.Parameters.Clear()

        ' Sales date mode is stored as a code string: "1" for the system-date radio, "0" for
        ' manual, "2" for manual with closing. If none is checked, no @s_system_date parameter is
        ' added.
        If s_system_date_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@s_system_date", "1")
        ElseIf s_manual_date_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@s_system_date", "0")
        ElseIf S_Manual_Date_Closing.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@s_system_date", "2")
        End If


        ' Purchase date has only two states: "1" when the system-date radio is checked, otherwise
        ' "0".
        If p_system_date_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@p_system_date", "1")
        Else

            obj.cmd.Parameters.AddWithValue("@p_system_date", "0")
        End If

        obj.cmd.Parameters.AddWithValue("@closing_month", closing_month.Text)

        ' The stored username is whatever text is currently shown in the status label of
        ' inventory_management.
        obj.cmd.Parameters.AddWithValue("@user", inventory_management.ToolStripStatusLabel3.Text)

        obj.cmd.Parameters.AddWithValue("@shoptype", shoptypecomp.Text)

        ' vatApplyType holds the value stored in Vat_apply_type: Item, Inv, Inv_Incl_tax,
        ' Item_Incl_tax or None.
        If vat_item_comb.Checked = True Then
            vatApplyType = "Item"
        ElseIf vat_inv_comb.Checked = True Then
            vatApplyType = "Inv"
        ElseIf Inv_Inclusive_tax.Checked = True Then
            vatApplyType = "Inv_Incl_tax"
        ElseIf item_Inclusive_tax.Checked = True Then
            vatApplyType = "Item_Incl_tax"

        ElseIf none_vat_comp.Checked = True Then

            vatApplyType = "None"
        End If

        ' vatApplyType is not declared in this method. If none of the five options is checked, it
        ' keeps whatever value it held before this call.
        obj.cmd.Parameters.AddWithValue("@vat_apply_type", vatApplyType)
        obj.cmd.Parameters.AddWithValue("@expire_duration", Item_expire_days.Text)
        obj.cmd.Parameters.AddWithValue("@alert_appear", alert_appear.Text)
        obj.cmd.Parameters.AddWithValue("@Language", langcomb.Text)

        ' The check boxes in this method are all stored as the strings "Yes"/"No", not as
        ' booleans.
        If weighing_comp.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@weighing_machine", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@weighing_machine", "No")
        End If



        ' Weighing read type is "Weight" or "Price". When neither radio is checked, no @read
        ' parameter is added.
        If read_weight_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@read", "Weight")
        ElseIf read_price_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@read", "Price")
        End If


        If auto_batch_no.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@auto_batch_no", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@auto_batch_no", "No")
        End If

        If cloud_Database.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@Cloud_database", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@Cloud_database", "No")
        End If

        ' Average cost price mode is stored as one of "None", "by_Purchase_qty" or "by_stock_qty",
        ' depending on which radio is checked.
        If None_radio.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@avg_cost_price_check", "None")
        ElseIf p_qty_radio.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@avg_cost_price_check", "by_Purchase_qty")
        ElseIf Stock_qty_radio.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@avg_cost_price_check", "by_stock_qty")
        End If

        If Stock_keeping_check.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@Stock_keeping_check", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@Stock_keeping_check", "No")
        End If


        If mini_stock_alert_check.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@mini_stock_alert_check", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@mini_stock_alert_check", "No")
        End If


        ' Return duration is taken from the hours box only when return_date is checked. For
        ' example, checked with "48" stores "48", checked with an empty box stores 0, and
        ' unchecked stores "0".
        If return_date.Checked = True Then
            If sales_return_hours.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@sales_return_duration", 0)
            Else
                obj.cmd.Parameters.AddWithValue("@sales_return_duration", sales_return_hours.Text)
            End If

        Else
            obj.cmd.Parameters.AddWithValue("@sales_return_duration", "0")
        End If

        ' Stock display is "All" when stock_status_all is checked. Every other state is written as
        ' "Open".
        If stock_status_all.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@Stock_status", "All")
        Else
            obj.cmd.Parameters.AddWithValue("@Stock_status", "Open")
        End If

        If Edit_all_inv.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@Edit_all_inv", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@Edit_all_inv", "No")
        End If

        ' Stock taking method falls back to "None" when neither the FIFO radio nor the
        ' batch-number radio is checked.
        If first_in_first_out.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@stock_taking", "first_in_first_out")
        ElseIf batch_no_wise.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@stock_taking", "batch_no_wise")

        Else
            obj.cmd.Parameters.AddWithValue("@stock_taking", "None")
        End If

        obj.cmd.Parameters.AddWithValue("@default_tax", taxnamecomp.Text)
        obj.cmd.Parameters.AddWithValue("@default_purch_inv_type", default_purch_inv_type.Text)

        obj.cmd.Parameters.AddWithValue("@Country", country.Text)

        obj.cmd.Parameters.AddWithValue("@Rounding_off", rounding_off.Text)

        ' An empty length box is stored as "31". Any other text, for example "40", is passed
        ' through as typed, without conversion.
        If comp_name_length_txt.Text = "" Then
            obj.cmd.Parameters.AddWithValue("@comp_name_length", "31")
        Else
            obj.cmd.Parameters.AddWithValue("@comp_name_length", comp_name_length_txt.Text)

        End If

        ' Stores the radio button's own caption text, not a fixed code, so the stored value
        ' follows whatever Text the Arabic or English radio shows.
        If comp_lang_ar_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@comp_name_lang", comp_lang_ar_rad.Text)
        Else
            obj.cmd.Parameters.AddWithValue("@comp_name_lang", comp_lang_en_rad.Text)

        End If

        If Clients_all_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@clients_data", "All")
        Else
            obj.cmd.Parameters.AddWithValue("@clients_data", "Seperate")
        End If

        ' Price type is "inclusive" only when item-level VAT is chosen and the inclusive radio is
        ' checked. For example, invoice-level VAT with inclusive checked still stores "exclusive".
        If vat_item_comb.Checked = True Then
            If inclusive_vat_rad.Checked = True Then
                obj.cmd.Parameters.AddWithValue("@price_type", "inclusive")
            Else
                obj.cmd.Parameters.AddWithValue("@price_type", "exclusive")
            End If
        Else
            obj.cmd.Parameters.AddWithValue("@price_type", "exclusive")
        End If


        If seperate_btn_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@save_btn_type", "seperate")
        Else
            obj.cmd.Parameters.AddWithValue("@save_btn_type", "same")
        End If

        If ac_keeping_check.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@ac_keeping_status", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@ac_keeping_status", "No")
        End If
        If temp_table.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@temp_table", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@temp_table", "No")
        End If
        obj.cmd.Parameters.AddWithValue("@windows_language", windows_language_comp.Text)
        obj.cmd.Parameters.AddWithValue("@defaultdecimalpoint", defaultdecimalpoint_combo.Text)

        ' Each column gets its own statement. All of them reuse the parameters bound above and the
        ' filter string from GetCompanyBranchFilter, so the order of these UPDATEs does not affect
        ' the result.
        obj.execon("update [settings] set closing_month = @closing_month WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [sales_date_system_date] = @s_system_date WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [purchase_date_system_date] = @p_system_date WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set username = @user WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set shop_type = @shoptype WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set Vat_apply_type = @vat_apply_type WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set exipre_calc_duration = @expire_duration WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [alert_appear] = @alert_appear WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Language] = @Language WHERE " & GetCompanyBranchFilter("") & " ")

        obj.execon("update [settings] set [Weighing_Machine] = @weighing_machine WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Weighing_Read_type] = @read WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Auto_batch_no] = @auto_batch_no WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Cloud_database] = @Cloud_database WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [avg_cost_price] = @avg_cost_price_check WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Stock_keeping] = @Stock_keeping_check WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Min_qty_alert] = @mini_stock_alert_check WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [sales_return_duration] = @sales_return_duration WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Stock_display] = @stock_status WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [edit_all_inv] = @Edit_all_inv WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Stock_taking] = @stock_taking WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [default_Tax_percentage] = @default_tax WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [default_purch_inv_type] = @default_purch_inv_type WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Country] = @Country WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Rounding_off] = @Rounding_off WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [company_name_length] = @comp_name_length WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [company_name_Language] = @comp_name_lang WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [Clients_data] = @clients_data WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [default_price_type] = @price_type WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [save_button_type] = @save_btn_type WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [accounts_keeping_status] = @ac_keeping_status WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [sales_temp_table] = @temp_table WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [windows_display_language] = @windows_language WHERE " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [settings] set [default_decimal_point] = @defaultdecimalpoint WHERE " & GetCompanyBranchFilter("") & " ")

    End Sub


    ''' <summary>
    ''' Saves per-machine options keyed by the Windows computer name. Display options go to
    ''' [Computer_settings], scoped by company/branch, and device options go to [device_settings].
    ''' </summary>
    Private Sub computer_settings()

        obj.cmd.Parameters.Clear()

        Dim pc_name As String
        ' The computer name is the key for both tables, so each workstation keeps its own row.
        pc_name = SystemInformation.ComputerName

        obj.cmd.Parameters.AddWithValue("@pc_name", pc_name)

        ' Computer type is "POS" only when the POS radio is checked, otherwise "Desktop".
        If pos_radio.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@computer_type", "POS")
        Else
            obj.cmd.Parameters.AddWithValue("@computer_type", "Desktop")
        End If

        If Beep_sound_yes_radio.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@beep_sound", "yes")
        Else
            obj.cmd.Parameters.AddWithValue("@beep_sound", "No")
        End If

        ' Layout theme falls back to "theme1" when none of the theme2 to theme4 radios is checked.
        If theme2_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@theme", "theme2")
        ElseIf theme3_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@theme", "theme3")
        ElseIf theme4_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@theme", "theme4")
        Else
            obj.cmd.Parameters.AddWithValue("@theme", "theme1")
        End If
        ' Colour theme falls back to "ColorTheme1" when none of the ColorTheme2 to ColorTheme5
        ' options is checked.
        If ColorTheme2.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@ColorTheme", "ColorTheme2")
        ElseIf ColorTheme3.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@ColorTheme", "ColorTheme3")
        ElseIf ColorTheme4.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@ColorTheme", "ColorTheme4")
        ElseIf ColorTheme5.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@ColorTheme", "ColorTheme5")
        Else
            obj.cmd.Parameters.AddWithValue("@ColorTheme", "ColorTheme1")
        End If

        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        ' Both timestamps are bound as formatted strings such as "yyyy-MM-dd HH:mm:ss". @date is
        ' used only by the INSERT, and @editeddate by both branches.
        obj.cmd.Parameters.AddWithValue("@date", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@username", UserId)

        ' The name is concatenated into the SELECT as a literal, so single quotes are doubled. The
        ' resulting obj.dt row count chooses between updating the existing row and inserting a new
        ' one.
        obj.gettable("select system_name FROM [Computer_settings] where system_name= '" & pc_name.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            obj.execon("update [Computer_settings] set [Computer_type]=@computer_type, [Beep_sound]=@beep_sound, [Themes]=@theme, [ColorTheme]=@ColorTheme, [edit_date]=@editeddate, [username]=@username where system_name=@pc_name and " & GetCompanyBranchFilter(""))
        Else
            obj.execon("insert into [Computer_settings] ([system_name], [Computer_type], [Beep_sound], [Themes], [ColorTheme], [company], [branch], [date], [edit_date], [username]) values (@pc_name, @computer_type, @beep_sound, @theme, @ColorTheme, @company, @branch, @date, @editeddate, @username)")
        End If

        ' The collection is not cleared here, so @pc_name from above stays bound for the
        ' [device_settings] statements. @cash_drawer and @Led_display are appended to it.
        If cash_drawer_comp.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@cash_drawer", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@cash_drawer", "No")
        End If

        If led_display_comp.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@Led_display", "Yes")
        Else
            obj.cmd.Parameters.AddWithValue("@Led_display", "No")
        End If

        ' [device_settings] is matched by system name alone, with no company/branch filter, so one
        ' row per computer is shared across companies and branches.
        obj.gettable("select system_name FROM [device_settings] where system_name= '" & pc_name.Replace("'", "''") & "'")
        If obj.dt.Rows.Count > 0 Then
            obj.execon("update [device_settings] set [cash_drawer]=@cash_drawer, [Led_display]=@Led_display where system_name=@pc_name")
        Else
            obj.execon("insert into [device_settings] ([system_name], [cash_drawer], [Led_display]) values (@pc_name, @cash_drawer, @Led_display)")
        End If

    End Sub

    ''' <summary>
    ''' Upserts the printer setup for this computer and company/branch into [printer_settings]. It
    ''' binds five receipt printer/format pairs, the barcode printer, the printer type, the copy
    ''' count, the mode and the default print mode.
    ''' </summary>
    Private Sub Printer_settings()
        Dim pc_name As String
        pc_name = SystemInformation.ComputerName

        ' Printer type defaults to "Receipt 80mm" and is replaced only by the 50mm or A4 radio.
        ' For example, with neither checked, "Receipt 80mm" is stored.
        Dim PrinterType As String = "Receipt 80mm"

        If Receipt_50mm_rad.Checked = True Then
            PrinterType = "Receipt 50mm"
        ElseIf A4prtrradi.Checked = True Then
            PrinterType = "A4"
        End If

        ' Clearing happens after the local values are computed, so nothing above depends on
        ' earlier parameters.
        obj.cmd.Parameters.Clear()

        obj.cmd.Parameters.AddWithValue("@pc_name", pc_name)
        obj.cmd.Parameters.AddWithValue("@receipt_printer1", receiptptr1.Text)
        obj.cmd.Parameters.AddWithValue("@invoice_format1", invoiceFormatPrinter1_combo.Text)
        obj.cmd.Parameters.AddWithValue("@receipt_printer2", receiptptr2.Text)
        obj.cmd.Parameters.AddWithValue("@invoice_format2", invoiceFormatPrinter2_combo.Text)
        obj.cmd.Parameters.AddWithValue("@receipt_printer3", receiptptr3.Text)
        obj.cmd.Parameters.AddWithValue("@invoice_format3", invoiceFormatPrinter3_combo.Text)
        obj.cmd.Parameters.AddWithValue("@receipt_printer4", receiptptr4.Text)
        obj.cmd.Parameters.AddWithValue("@invoice_format4", invoiceFormatPrinter4_combo.Text)
        obj.cmd.Parameters.AddWithValue("@receipt_printer5", receiptptr5.Text)
        obj.cmd.Parameters.AddWithValue("@invoice_format5", invoiceFormatPrinter5_combo.Text)
        obj.cmd.Parameters.AddWithValue("@barcode_printer", barcodeptr.Text)
        ' The barcode format and the additional printer's invoice format are always written as
        ' database NULL.
        obj.cmd.Parameters.AddWithValue("@barcode_format", DBNull.Value)

        ' The additional printer is kept only for the 80mm and 50mm receipt layouts. With A4
        ' selected, an empty string is stored.
        If recieptprtrradi.Checked = True OrElse Receipt_50mm_rad.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@aditional_Printer", aditional_printer_comb.Text)
        Else
            obj.cmd.Parameters.AddWithValue("@aditional_Printer", "")
        End If

        obj.cmd.Parameters.AddWithValue("@aditional_Printer_invoice_format", DBNull.Value)
        obj.cmd.Parameters.AddWithValue("@Printer_type", PrinterType)
        obj.cmd.Parameters.AddWithValue("@printing_copy", printing_copy_comb.Text)
        obj.cmd.Parameters.AddWithValue("@Printing_mode", printing_mode_comb.Text)

        Dim default_print_mode As String
        ' Default print mode is "Off" only when PrintOffRad is checked, otherwise "On".
        If PrintOffRad.Checked Then
            default_print_mode = "Off"
        Else
            default_print_mode = "On"
        End If
        obj.cmd.Parameters.AddWithValue("@default_print_mode", default_print_mode)

        ' Shared company/branch parameters
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        obj.cmd.Parameters.AddWithValue("@date", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        obj.cmd.Parameters.AddWithValue("@username", UserId)


        ' Same lookup-then-upsert pattern as the computer settings: the quote-doubled computer
        ' name plus the company/branch filter decide between UPDATE and INSERT.
        obj.gettable("select system_name FROM [printer_settings] where system_name= '" & pc_name.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            obj.execon("UPDATE [printer_settings] SET [receipt_printer1] = @receipt_printer1, [invoice_format1] = @invoice_format1, [receipt_printer2] = @receipt_printer2, [invoice_format2] = @invoice_format2, [receipt_printer3] = @receipt_printer3, [invoice_format3] = @invoice_format3, [receipt_printer4] = @receipt_printer4, [invoice_format4] = @invoice_format4, [receipt_printer5] = @receipt_printer5, [invoice_format5] = @invoice_format5, [barcode_printer] = @barcode_printer, [barcode_format] = @barcode_format, [aditional_Printer] = @aditional_Printer, [aditional_Printer_invoice_format] = @aditional_Printer_invoice_format, [Printer_type] = @Printer_type, [printing_copy] = @printing_copy, [Printing_mode] = @Printing_mode, [default_print_mode] = @default_print_mode, [edit_date] = @editeddate, [username] = @username WHERE [system_name] = @pc_name AND " & GetCompanyBranchFilter(""))
        Else
            obj.execon("INSERT INTO [printer_settings] ([company], [branch], [system_name], [receipt_printer1], [invoice_format1], [receipt_printer2], [invoice_format2], [receipt_printer3], [invoice_format3], [receipt_printer4], [invoice_format4], [receipt_printer5], [invoice_format5], [barcode_printer], [barcode_format], [aditional_Printer], [aditional_Printer_invoice_format], [Printer_type], [printing_copy], [Printing_mode], [default_print_mode], [date], [edit_date], [username]) VALUES (@company, @branch, @pc_name, @receipt_printer1, @invoice_format1, @receipt_printer2, @invoice_format2, @receipt_printer3, @invoice_format3, @receipt_printer4, @invoice_format4, @receipt_printer5, @invoice_format5, @barcode_printer, @barcode_format, @aditional_Printer, @aditional_Printer_invoice_format, @Printer_type, @printing_copy, @Printing_mode, @default_print_mode, @date, @editeddate, @username)")
        End If

    End Sub
    ''' <summary>
    ''' Writes three feature switches into [screen_license], each as 1 or 0 on the row with a fixed
    ''' screen_name. Only existing rows are updated.
    ''' </summary>
    Private Sub screen_licence()

        obj.cmd.Parameters.Clear()

        'min_sell_price_alert
        If Min_Sell_Price_Alert_check.Checked = True Then
            ' The three parameters accumulate without clearing in between. Each UPDATE references
            ' only its own name, so the extra parameters do not change its result.
            obj.cmd.Parameters.AddWithValue("@min_sell_price_alert", 1)
        Else
            obj.cmd.Parameters.AddWithValue("@min_sell_price_alert", 0)
        End If
        obj.execon("update [screen_license] set [license] = @min_sell_price_alert where screen_name='min_sell_price_alert' ")


        'expire_check
        If expire_check.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@expire_check", 1)
        Else
            obj.cmd.Parameters.AddWithValue("@expire_check", 0)
        End If
        obj.execon("update [screen_license] set [license] = @expire_check where screen_name='expire_check' ")


        'avg_purchase_screen
        If avg_purchase_screen.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@avg_purchase_screen", 1)
        Else
            obj.cmd.Parameters.AddWithValue("@avg_purchase_screen", 0)
        End If
        ' The check box avg_purchase_screen maps to the row named 'avg_price_in_purchase_inv', not
        ' to a row of the same name.
        obj.execon("update [screen_license] set [license] = @avg_purchase_screen where screen_name='avg_price_in_purchase_inv' ")


    End Sub

    ''' <summary>
    ''' Keeps one page-footer row per company/branch, holding three text lines. It updates that row
    ''' when it exists and inserts it otherwise.
    ''' </summary>
    Private Sub savePageFooter()

        obj.cmd.Parameters.Clear()

        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        obj.cmd.Parameters.AddWithValue("@username", UserId)

        obj.cmd.Parameters.AddWithValue("@pagefooterline_txt1", pagefooter_line1.Text)
        obj.cmd.Parameters.AddWithValue("@pagefooterline_txt2", pagefooter_line2.Text)
        obj.cmd.Parameters.AddWithValue("@pagefooterline_txt3", pagefooter_line3.Text)

        ' Only the row count of this SELECT is used. The column values it returns are not read.
        obj.gettable("SELECT [pagefooterLine1], [pagefooterLine2], [pagefooterLine3] FROM [pagefooter] WHERE " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            obj.execon("UPDATE [pagefooter] SET [pagefooterLine1] = @pagefooterline_txt1, [pagefooterLine2] = @pagefooterline_txt2, [pagefooterLine3] = @pagefooterline_txt3 WHERE " & GetCompanyBranchFilter("") & " ")

        Else
            obj.execon("INSERT INTO [pagefooter] ([company], [branch], [username], [pagefooterLine1], [pagefooterLine2], [pagefooterLine3]) VALUES (@company, @branch, @username, @pagefooterline_txt1, @pagefooterline_txt2, @pagefooterline_txt3)")

        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole [SMS_settings] content: every row is deleted, then a single row is
    ''' inserted from the form.
    ''' </summary>
    Private Sub sms_settings()

        obj.cmd.Parameters.Clear()
        ' The delete runs before any value is bound. If the later INSERT throws, the table is left
        ' with no rows.
        obj.execon("delete [SMS_settings]  ")

        obj.cmd.Parameters.AddWithValue("@APIUrl", APIUrltxt.Text)
        obj.cmd.Parameters.AddWithValue("@APIKey", APIkeytxt.Text)
        obj.cmd.Parameters.AddWithValue("@SenterID", Senderidtxt.Text)
        obj.cmd.Parameters.AddWithValue("@DefaultMsgText1", default_msg_txt1.Text)
        obj.cmd.Parameters.AddWithValue("@DefaultMsgText2", default_msg_txt2.Text)
        obj.cmd.Parameters.AddWithValue("@DefaultMsgText3", default_msg_txt3.Text)
        obj.cmd.Parameters.AddWithValue("@purchase_msg_caption", purchase_msg_txt.Text)
        obj.cmd.Parameters.AddWithValue("@sales_msg_caption", sales_msg_txt.Text)
        obj.cmd.Parameters.AddWithValue("@Mobileno", Mobileno_txt.Text)
        ' Status is 1 for enable and 0 for disable. If neither radio is checked, the parameter is
        ' not added at all.
        If sms_service_enable.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@sms_service_status", 1)
        Else
            If sms_service_desable.Checked = True Then
                obj.cmd.Parameters.AddWithValue("@sms_service_status", 0)
            End If
        End If
        If default_sending_enable.Checked = True Then
            obj.cmd.Parameters.AddWithValue("@default_sending_status", 1)
        Else
            If default_sending_desable.Checked = True Then
                obj.cmd.Parameters.AddWithValue("@default_sending_status", 0)
            End If
        End If

        ' The INSERT has no column list, so the eleven values must match the table's column order
        ' exactly.
        obj.execon("insert into [sms_settings] values (@APIUrl,@APIKey,@SenterID,@DefaultMsgText1,@DefaultMsgText2,@DefaultMsgText3,@purchase_msg_caption,@sales_msg_caption,@Mobileno,@sms_service_status,@default_sending_status)")

    End Sub
    ''' <summary>
    ''' Runs every save helper in sequence after the user confirms.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As System.EventArgs) Handles savebtn.Click

        Try

            If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then

                ' These five parameters are in the collection when barcode_settings runs. The
                ' later helpers shown here clear the collection and add their own.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
                obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
                obj.cmd.Parameters.AddWithValue("@username", Class_sharedData.UserId)
                obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                obj.cmd.Parameters.AddWithValue("@date", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))

                ' Helpers run in this order. An exception in one skips all that follow, while the
                ' writes of earlier helpers are not undone here.
                barcode_settings()
                general_settings()
                computer_settings()
                screen_licence()
                sms_settings()
                save_column_visibility()
                savePageFooter()
                SaveOrUpdateInvoiceSettings()
                Printer_settings()
                saveButtonsSettings()
                return_password()
            End If

        Catch ex As Exception
            ' Any failure from the helpers is reported with the exception's Source and Message
            ' under a fixed caption.
            MsgBox("Error: " & ex.Source & ": " & ex.Message,, "Connection Error !!")

        End Try

    End Sub

    ''' <summary>
    ''' Stores the trimmed return password as one row per company/branch, inserting that row when
    ''' the COUNT finds none.
    ''' </summary>
    Private Sub return_password()

        ' Ensure shared company/branch variables are set from global
        If String.IsNullOrEmpty(CompanyId) Then
            ' Shared company/branch values are loaded when CompanyId is null or empty, before the
            ' filter and the parameters below read them.
            InitializeSharedData()
        End If

        obj.gettable("SELECT COUNT(*) FROM [return_password] WHERE " & GetCompanyBranchFilter(""))
        ' COUNT(*) returns one row holding the count. For example, "1" gives Val 1 > 0, so the
        ' existing row is updated, and "0" leads to an INSERT.
        Dim hasExists As Boolean = (obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 AndAlso Val(obj.dt.Rows(0)(0).ToString()) > 0)

        ' Clearing happens after the lookup, because only the write statements need these
        ' parameters.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@password", return_pass_txt.Text.Trim())
        ' Val reads the leading number of the text, so "12" becomes 12 and an empty or non-numeric
        ' id becomes 0 before CInt.
        obj.cmd.Parameters.AddWithValue("@company", CInt(Val(CompanyId)))
        obj.cmd.Parameters.AddWithValue("@branch", CInt(Val(BranchId)))
        obj.cmd.Parameters.AddWithValue("@username", CInt(Val(UserId)))

        If hasExists Then
            ' The dates come from the database server's GETDATE(), not from the client clock used
            ' elsewhere in this class.
            obj.execon("UPDATE [return_password] SET [password] = @password, [edit_date] = GETDATE(), [username] = @username WHERE " & GetCompanyBranchFilter(""))
        Else
            obj.execon("INSERT INTO [return_password] ([password], [company], [branch], [date], [edit_date], [username]) VALUES (@password, @company, @branch, GETDATE(), GETDATE(), @username)")
        End If
    End Sub

    ''' <summary>
    ''' Loads the company/branch return password into the text box, or empties the box when no row
    ''' is found.
    ''' </summary>
    Private Sub get_return_password()

        ' Ensure shared company/branch variables are set from global
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        obj.gettable("SELECT [password] FROM [return_password] WHERE " & GetCompanyBranchFilter(""))
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
            return_pass_txt.Text = obj.dt.Rows(0)(0).ToString()
        Else
            return_pass_txt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Updates the button appearance rows in [buttonSize]: the 'group' and 'item' rows get full
    ''' styling, and the 'itemGrid' row gets only its width. Only existing rows are changed.
    ''' </summary>
    Private Sub saveButtonsSettings()

        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@hieght", g_hieght.Text)
        obj.cmd.Parameters.AddWithValue("@width", g_width.Text)
        obj.cmd.Parameters.AddWithValue("@radius", g_radius.Text)
        obj.cmd.Parameters.AddWithValue("@backcolor", groupBackColorCombo.Text)
        obj.cmd.Parameters.AddWithValue("@fontcolor", groupFontColorCombo.Text)
        obj.cmd.Parameters.AddWithValue("@font", GroupfontListCombo.Text)
        obj.cmd.Parameters.AddWithValue("@fontsize", g_fontSize.Text)
        obj.cmd.Parameters.AddWithValue("@font_style", groupFontStyle_combo.Text)
        ' All values are passed as raw control text. No number or colour is checked before the
        ' UPDATE.
        obj.execon("update [buttonSize] set " & vbCrLf &
                   "          [hieght]=@hieght" & vbCrLf &
                   "      ,[width]=@width" & vbCrLf &
                   "      ,[radius]=@radius" & vbCrLf &
                   "      ,[backcolor]=@backcolor" & vbCrLf &
                   "      ,[fontcolor]=@fontcolor" & vbCrLf &
                   "      ,[font]=@font" & vbCrLf &
                   "      ,[fontsize]=@fontsize" & vbCrLf &
                   "      ,[font_style]=@font_style" & vbCrLf &
                   vbCrLf &
                   "            where buttonType = 'group'  and " & GetCompanyBranchFilter("") & " ")

        ' The item parameters use an i_ prefix because the group parameters stay in the uncleared
        ' collection, so reused names would clash.
        obj.cmd.Parameters.AddWithValue("@i_hieght", i_hieght.Text)
        obj.cmd.Parameters.AddWithValue("@i_width", i_width.Text)
        obj.cmd.Parameters.AddWithValue("@i_radius", i_radius.Text)
        obj.cmd.Parameters.AddWithValue("@i_backcolor", itemBackColorCombo.Text)
        obj.cmd.Parameters.AddWithValue("@i_fontcolor", itemFontColorCombo.Text)
        obj.cmd.Parameters.AddWithValue("@i_font", itemfontListCombo.Text)
        obj.cmd.Parameters.AddWithValue("@i_fontsize", i_fontSize.Text)
        obj.cmd.Parameters.AddWithValue("@i_font_style", itemFontStyle_combo.Text)
        obj.execon("update [buttonSize] set " & vbCrLf &
                   "          [hieght]=@i_hieght" & vbCrLf &
                   "      ,[width]=@i_width" & vbCrLf &
                   "      ,[radius]=@i_radius" & vbCrLf &
                   "      ,[backcolor]=@i_backcolor" & vbCrLf &
                   "      ,[fontcolor]=@i_fontcolor" & vbCrLf &
                   "      ,[font]=@i_font" & vbCrLf &
                   "      ,[fontsize]=@i_fontsize" & vbCrLf &
                   "      ,[font_style]=@i_font_style" & vbCrLf &
                   vbCrLf &
                   "where buttonType = 'item'  and " & GetCompanyBranchFilter("") & " ")


        ' The 'itemGrid' row stores only a width, taken from ItemGridWidthTxt. Its other columns
        ' are left as they are.
        obj.cmd.Parameters.AddWithValue("@itemgrid_width", ItemGridWidthTxt.Text)
        obj.execon("UPDATE [buttonSize] " & vbCrLf &
                   "            SET [width] = @itemgrid_width " & vbCrLf &
                   "            WHERE buttonType = 'itemGrid'  and " & GetCompanyBranchFilter("") & " ")


    End Sub

End Class
