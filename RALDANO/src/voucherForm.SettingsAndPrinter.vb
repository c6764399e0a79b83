' Loads the company and branch settings and this machine's printer settings into form fields, then
' adapts the grids and print controls to them. settings queries the settings and tax tables and
' falls back to fixed defaults when the selected database server is not the default one. It then
' derives the decimal format and relabels the batch and expiry columns by shop type and language.
' grid_settings aligns the numeric columns and sets the VAT headers. printer_settings decides
' whether printing starts checked and whether the A4 option is offered. None of the three returns
' a value; each writes form-level fields and controls.
Imports System.Web
Imports Guna.UI2.WinForms
Imports Microsoft.Win32


Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form


    Private Sub settings()
        Try


            ' The settings table is queried only when the selected server is the default server.
            ' Any other server gets the hard-coded defaults in the Else branch.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' The positional Item(n) reads below depend on this column order. Index 9 is the
                ' tax percentage cast to int, 13 is sales_temp_table, 16 is sales_return_duration
                ' and 18 is default_decimal_point. Because of the inner join, a default tax name
                ' with no matching tax_master row returns no rows.
                obj.gettable("SELECT [Weighing_Machine] ,[Weighing_Read_type],accounts_lock_date,stock_keeping,avg_cost_price,Min_qty_alert,edit_all_inv,stock_taking,Rounding_off,cast (b.tax_percentage as int),Country,Vat_apply_type,save_button_type,sales_temp_table,promotions, Auto_batch_no,sales_return_duration,default_price_type ,[default_decimal_point] FROM [settings] A inner join tax_master B on a.default_Tax_percentage =b.tax_name where  " & GetCompanyBranchFilter("a") & " ")
                ' With no row, none of the fields below are assigned and each keeps its earlier
                ' value.
                If obj.dt.Rows.Count > 0 Then

                    ' The weighing, lock date, stock and promotion values come from the database
                    ' only for Sales Invoice. Every other voucher type gets blank values, with
                    ' stock keeping "No" and promotions "0".
                    If Parent_Voucher = "Sales Invoice" Then
                        Weighing_Machine = obj.dt.Rows(0).Item(0).ToString
                        Weighing_Read_type = obj.dt.Rows(0).Item(1).ToString
                        lock_date_picker = obj.dt.Rows(0).Item(2).ToString
                        stock_keeping = obj.dt.Rows(0).Item(3).ToString
                        average_cost_price_by = obj.dt.Rows(0).Item(4).ToString
                        min_qty = obj.dt.Rows(0).Item(5).ToString
                        edit_all_inv_status = obj.dt.Rows(0).Item(6).ToString
                        stock_taking = obj.dt.Rows(0).Item(7).ToString
                        temp_table = obj.dt.Rows(0).Item(13).ToString
                        promotions = obj.dt.Rows(0).Item(14).ToString
                    Else
                        Weighing_Machine = ""
                        Weighing_Read_type = ""
                        lock_date_picker = ""
                        stock_keeping = "No"
                        average_cost_price_by = ""
                        min_qty = ""
                        edit_all_inv_status = ""
                        stock_taking = ""
                        temp_table = ""
                        promotions = "0"
                    End If

                    ' Column 16 feeds two fields. Val turns it into the numeric hours, so "48"
                    ' gives 48 and "" gives 0, while the raw text goes to sales_return_duration.
                    hours = Val(obj.dt.Rows(0).Item(16).ToString)
                    sales_return_duration = obj.dt.Rows(0).Item(16).ToString
                    save_btn_type = obj.dt.Rows(0).Item(12).ToString
                    rounding_methed = obj.dt.Rows(0).Item(8).ToString
                    default_tax_perce = obj.dt.Rows(0).Item(9).ToString
                    country = obj.dt.Rows(0).Item(10).ToString
                    vat_apply_type = obj.dt.Rows(0).Item(11).ToString
                    Auto_batch_no = obj.dt.Rows(0).Item(15).ToString
                    default_price_type = obj.dt.Rows(0).Item(17).ToString
                    ' Val yields 0 for a blank or non-numeric value, and the format check below
                    ' then treats 0 as two decimals.
                    default_decimal_numbers = Val(obj.dt.Rows(0).Item(18).ToString)


                End If
            Else
                ' These are the defaults for a non-default server: 15 percent tax, "Percentage"
                ' VAT apply type, "exclusive" prices and two decimals.
                Weighing_Machine = ""
                Weighing_Read_type = ""
                lock_date_picker = ""
                stock_keeping = "No"
                average_cost_price_by = ""
                min_qty = ""
                edit_all_inv_status = ""
                stock_taking = ""
                temp_table = ""
                promotions = "0"
                hours = 0
                sales_return_duration = "0"
                save_btn_type = "single"
                rounding_methed = "Normal"
                default_tax_perce = "15"
                country = "Saudi Arabia"
                vat_apply_type = "Percentage"
                Auto_batch_no = ""
                default_price_type = "exclusive"
                default_decimal_numbers = 2

            End If

        Catch ex As Exception

            ' Only the decimal count is reset on failure. Fields assigned before the exception
            ' keep whatever values they had reached.
            default_decimal_numbers = 2
        End Try

        ' Only exactly 3 selects three decimals. For example, 2, 0 or 4 all give "0.00".
        If default_decimal_numbers = 3 Then
            DecimalPoint = "0.000"
        Else
            DecimalPoint = "0.00"
        End If


        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            Try
                ' This second query uses an unaliased branch filter. Only indexes 2, 3 and 4 are
                ' read: shop type, VAT apply type (into tax_status) and product printing.
                obj.gettable("select   [sales_date_system_date],[daily_closing_date],[shop_type],[Vat_apply_type],product_printing FROM [settings] where  " & GetCompanyBranchFilter("") & " ")
                If obj.dt.Rows.Count > 0 Then
                    tax_status = obj.dt.Rows(0).Item(3).ToString
                    shop_type = obj.dt.Rows(0).Item(2).ToString
                    product_printing_str = obj.dt.Rows(0).Item(4).ToString
                End If


            Catch ex As Exception
                ' If the query fails, shop type falls back to the shared value, while tax_status
                ' and product_printing_str keep their previous values.
                shop_type = Class_sharedData.Shoptype

            End Try


        Else
            ' On a non-default server, shop type comes from shared data, tax status is fixed to
            ' "Percentage" and product printing to "1".
            shop_type = Class_sharedData.Shoptype
            tax_status = "Percentage"
            product_printing_str = "1"
        End If

        ' For Mobile Shop, Electronics and Spare Parts, the batch column becomes a model, serial
        ' or part number and expiry becomes warranty. DataGridView3 column 1 is shown with the
        ' same label and column 2 is hidden. Labels are Arabic when language is "AR" and English
        ' otherwise.
        If language = "AR" Then
            If shop_type = "Mobile Shop" Then
                With DataGridView1.Columns("Expiry_Date")
                    .HeaderText = "ضمان"
                End With
                With DataGridView1.Columns("Batch_No")
                    .HeaderText = "رقم الموديل"
                End With
                With DataGridView3.Columns(1)
                    .HeaderText = "رقم الموديل"
                    .Visible = True
                End With
                With DataGridView3.Columns(2)
                    .Visible = False
                End With
            ElseIf shop_type = "Electronics" Then
                With DataGridView1.Columns("Expiry_Date")
                    .HeaderText = "ضمان"
                End With
                With DataGridView1.Columns("Batch_No")
                    .HeaderText = "الرقم التسلسلي"
                End With
                With DataGridView3.Columns(1)
                    .HeaderText = "الرقم التسلسلي"
                    .Visible = True
                End With
                With DataGridView3.Columns(2)
                    .Visible = False
                End With
            ElseIf shop_type = "Spare Parts" Then
                With DataGridView1.Columns("Expiry_Date")
                    .HeaderText = "ضمان"
                End With
                With DataGridView1.Columns("Batch_No")
                    .HeaderText = "رقم القطعة"
                End With
                With DataGridView3.Columns(1)
                    .HeaderText = "رقم القطعة"
                    .Visible = True
                End With
                With DataGridView3.Columns(2)
                    .Visible = False
                End With
            Else
                ' Any other shop type keeps the default column labels and disables the serial
                ' number button instead.
                Serial_no_btn.Enabled = False
            End If

        Else
            If shop_type = "Mobile Shop" Then
                With DataGridView1.Columns("Expiry_Date")
                    .HeaderText = "Warranty"
                End With
                With DataGridView1.Columns("Batch_No")
                    .HeaderText = "Model No"
                End With
                With DataGridView3.Columns(1)
                    .HeaderText = "Model No"
                    .Visible = True
                End With
                With DataGridView3.Columns(2)
                    .Visible = False
                End With
            ElseIf shop_type = "Electronics" Then

                With DataGridView1.Columns("Expiry_Date")
                    .HeaderText = "Warranty"
                End With
                With DataGridView1.Columns("Batch_No")
                    .HeaderText = "Serial No"
                End With
                With DataGridView3.Columns(1)
                    .HeaderText = "Serial No"
                    .Visible = True
                End With
                With DataGridView3.Columns(2)
                    .Visible = False
                End With
            ElseIf shop_type = "Spare Parts" Then

                With DataGridView1.Columns("Expiry_Date")
                    .HeaderText = "Warranty"
                End With
                With DataGridView1.Columns("Batch_No")
                    .HeaderText = "Part No"
                End With
                With DataGridView3.Columns(1)
                    .HeaderText = "Part No"
                    .Visible = True
                End With
                With DataGridView3.Columns(2)
                    .Visible = False
                End With
            Else
                ' This matches the Arabic branch: an unlisted shop type only disables the serial
                ' number button.
                Serial_no_btn.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each column name used here must exist in DataGridView1, or the Columns indexer fails.
    ''' </summary>
    Private Sub grid_settings()

        ' In Arabic the grid's existing alignment is left untouched. Otherwise the price,
        ' discount, tax and total columns are right-aligned.
        If language = "AR" Then

        Else
            DataGridView1.Columns("Price").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("Discount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("Amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("vat_cgst_rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("vat_cgst_amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("sgst_rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("sgstAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("igstrate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("IgstAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("cessRate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("cessAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("Item_total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("salesPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If


        If language = "AR" Then

        Else
            ' The header texts are kept in fields as well as applied to the two VAT columns. In
            ' Arabic, neither the fields nor the headers are set here.
            tax_percetage_header = "Vat%"
            tax_amount_header = "Vat Amt"
            DataGridView1.Columns("vat_cgst_rate").HeaderText = tax_percetage_header
            DataGridView1.Columns("vat_cgst_amount").HeaderText = tax_amount_header
        End If

    End Sub

    ''' <summary>
    ''' Reads the printer row for this computer within the current company and branch, and sets the
    ''' print checkbox and printer fields from it.
    ''' </summary>
    Private Sub printer_settings()
        Try
            ' On a non-default server nothing is read, so Printcheck and the printer fields keep
            ' their current state.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Single quotes in the computer name are doubled so the name stays one SQL string
                ' literal.
                obj.gettable("select [receipt_printer1], [invoice_format1], [printing_copy], [Printer_type], [aditional_Printer], [default_print_mode] from [printer_settings] where system_name ='" & System.Windows.Forms.SystemInformation.ComputerName.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                If obj.dt.Rows.Count > 0 Then
                    Dim row As DataRow = obj.dt.Rows(0)
                    ' Printing is on by default; only an explicit "Off" in default_print_mode, in
                    ' any letter case, turns it off.
                    Dim default_print_mode_enabled As Boolean = True

                    ' The Contains check avoids an error when the result has no default_print_mode
                    ' column.
                    If row.Table.Columns.Contains("default_print_mode") Then
                        If row.Item("default_print_mode").ToString().Equals("Off", StringComparison.OrdinalIgnoreCase) Then
                            default_print_mode_enabled = False
                        End If
                    End If

                    ' An empty receipt printer unchecks printing and skips the other printer
                    ' fields, which then keep their previous values.
                    If row.Item("receipt_printer1").ToString() = "" Then
                        Printcheck.Checked = False
                    Else
                        reciept_ptr_str = row.Item("receipt_printer1").ToString
                        print_copy_str = row.Item("printing_copy").ToString

                        ' For example, a Sales Invoice with mode "off" starts unchecked, while a
                        ' Credit Note with mode "On" or blank starts checked. Every other voucher
                        ' type starts unchecked.
                        If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                            Printcheck.Checked = If(default_print_mode_enabled, True, False)
                        Else
                            Printcheck.Checked = False
                        End If

                        printer_type_str = row.Item("Printer_type").ToString
                        additional_printer_name_str = row.Item("aditional_Printer").ToString

                        ' A named additional printer shows the A4 option and sets the type to
                        ' "yes". Without one, both the name and the type are cleared and the
                        ' option is hidden.
                        If Not String.IsNullOrEmpty(additional_printer_name_str) Then
                            A4_check.Visible = True
                            additional_printer_type_str = "yes"
                        Else
                            additional_printer_name_str = ""
                            additional_printer_type_str = ""
                            A4_check.Visible = False
                        End If

                        ' The invoice format is read only when a receipt printer is configured.
                        invoice_model_str = row.Item("invoice_format1").ToString
                    End If
                Else
                    ' When there is no printer row for this machine, printing starts unchecked and
                    ' the printer fields stay unchanged.
                    Printcheck.Checked = False
                End If

            End If
        Catch ex As Exception
            ' Any failure unchecks printing and shows the exception message in an error box titled
            ' "Printer settings".
            Printcheck.Checked = False
            MessageBox.Show(ex.Message, "Printer settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
