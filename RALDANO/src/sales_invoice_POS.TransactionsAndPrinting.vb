' Saves the lines of a POS sale and prints the saved invoice. Save_Transaction walks the item grid
' and works out each line's discount and tax, with or without tax-inclusive prices. It inserts
' each line into the transaction table (plus an edit copy for sales invoices) or into the held
' tables, depending on mode. saveTopihTable replaces the voucher's row in pihTable using
' parameters it expects to find already on obj.cmd. print routes output either to the A4 report
' through reportshow or to the Ksa_Sample_1 receipt printer or PDF file. The lookup functions at
' the end return an item's product id, conversion factor, minimum sale price and stock in whole
' packs.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Math
Imports System.Runtime.InteropServices.ComTypes
Imports CrystalDecisions.Shared
Imports RALDANO.My.Resources

Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' mode must be "saveBtn" or "holdBtn". Any other value still builds every row's parameters but
    ''' inserts nothing. For holds, holdedInvoiceId, when given, replaces the invoice number text as
    ''' the stored voucher_no.
    ''' </summary>
    Private Sub Save_Transaction(mode As String, Optional holdedInvoiceId As String = "")
        Dim expirydate As New DateTime


        '''' save transactions'''

        Dim _invoice_no_id As Object = DBNull.Value

        ' Finds the header id that every line row links to. A numeric holdedInvoiceId is used
        ' directly. Otherwise the newest header with this voucher number in the current company
        ' and branch is used. If no header is found, the id stays DBNull, so the header row must
        ' already be saved for the link to be set.
        If mode = "holdBtn" Then
            If Not String.IsNullOrEmpty(holdedInvoiceId) AndAlso IsNumeric(holdedInvoiceId) Then
                _invoice_no_id = Val(holdedInvoiceId)
            Else
                obj.gettable("SELECT TOP 1 id FROM [holded_invoice] WHERE [voucher_no] = '" & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " ORDER BY id DESC")
                If obj.dt.Rows.Count > 0 Then
                    If Not IsDBNull(obj.dt.Rows(0)(0)) Then
                        _invoice_no_id = Val(obj.dt.Rows(0)(0).ToString())
                    End If
                End If
            End If
        Else
            obj.gettable("SELECT TOP 1 id FROM [" & InvoiceTableName & "] WHERE [voucher_no] = '" & invoicenotxt.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " ORDER BY id DESC")
            If obj.dt.Rows.Count > 0 Then
                If Not IsDBNull(obj.dt.Rows(0)(0)) Then
                    _invoice_no_id = Val(obj.dt.Rows(0)(0).ToString())
                End If
            End If
        End If

        For p = 0 To DataGridView1.RowCount - 1
            ' In VB, Nothing compares equal to an empty string, so the grid's blank new row and
            ' any row with an empty first cell are skipped.
            If DataGridView1.Item(0, p).Value <> "" Then

                ' obj.cmd is shared by every row. Clearing it first keeps the previous row's
                ' parameters from being sent again under the same names.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                obj.cmd.Parameters.AddWithValue("@invoice_no_id", If(_invoice_no_id Is Nothing, DBNull.Value, _invoice_no_id))
                Dim EffectiveInvoiceNo As String = invoicenotxt.Text
                ' A hold that carries an id stores that id as the voucher number of its lines, not
                ' the number shown in invoicenotxt.
                If mode = "holdBtn" AndAlso Not String.IsNullOrEmpty(holdedInvoiceId) Then
                    EffectiveInvoiceNo = holdedInvoiceId
                End If
                obj.cmd.Parameters.AddWithValue("@inv_no", EffectiveInvoiceNo)
                Dim _itemId As String = DataGridView1.Rows(p).Cells("itemId").Value
                obj.cmd.Parameters.AddWithValue("@itemId", _itemId)
                Dim _sizeCombo = If(
                   DataGridView1.Rows(p).Cells("sizeCombo").Value IsNot Nothing AndAlso Not IsDBNull(DataGridView1.Rows(p).Cells("sizeCombo").Value),
                   DataGridView1.Rows(p).Cells("sizeCombo").Value.ToString(),
                   ""
)

                Dim _colorCombo = If(
   DataGridView1.Rows(p).Cells("colorCombo").Value IsNot Nothing AndAlso Not IsDBNull(DataGridView1.Rows(p).Cells("colorCombo").Value),
  DataGridView1.Rows(p).Cells("colorCombo").Value.ToString(),
  ""
)
                Dim _unit As String = (DataGridView1.Rows(p).Cells("Unit").Value)


                Dim grid_Qty As Decimal = DataGridView1.Rows(p).Cells("Qty").Value
                Dim grid_Price As Decimal = DataGridView1.Rows(p).Cells("Price").Value
                Dim grid_DiscType As String = DataGridView1.Rows(p).Cells("disctype").Value
                Dim grid_Discount As Decimal = DataGridView1.Rows(p).Cells("Discount").Value
                ' A "%" discount is a share of the line's gross amount; any other type is a flat
                ' amount. Example: qty 2 at price 50 with 10 "%" gives a discount of 10 and a line
                ' total of 90; a flat discount of 5 gives 95.
                Dim totalgriddiscount As Decimal = If(grid_DiscType = "%", grid_Qty * grid_Price * grid_Discount / 100, grid_Discount)
                Dim grid_ItemTotal As Decimal = Val(grid_Qty * grid_Price) - totalgriddiscount
                Dim grid_VatPer As Decimal = DataGridView1.Rows(p).Cells("vat_cgst_rate").Value
                Dim grid_SgstPer As Decimal = DataGridView1.Rows(p).Cells("sgst_rate").Value
                Dim grid_IgstPer As Decimal = DataGridView1.Rows(p).Cells("igstrate").Value
                Dim grid_CessPer As Decimal = DataGridView1.Rows(p).Cells("cessRate").Value
                ' Initialize tax and total variables with zeros
                Dim grid_VatAmo As Decimal = 0D
                Dim grid_SgstAmo As Decimal = 0D
                Dim grid_IgstAmo As Decimal = 0D
                Dim grid_cessAmo As Decimal = 0D
                Dim _Item_total As Decimal = 0D

                ' Set initial values for variables
                Dim grid_PriceUsed = grid_Price
                Dim grid_ItemTotalUsed = grid_ItemTotal
                Dim grid_DiscountUsed = totalgriddiscount

                ' Update tax values and item total if "inclusiveTaxPrice_checkbox" is checked
                If inclusiveTaxPrice_checkbox.Checked Then
                    ' With tax-inclusive prices, the grid price already contains every tax. Price,
                    ' total and discount are divided by (1 + rate/100) to get net values, and each
                    ' tax is its share of the gross. Example: total 115 with VAT 15 and no other
                    ' tax gives a net of 100, VAT of 115*15/115 = 15, and a stored Item_total of
                    ' 115. When all rates are zero, the tax amounts stay 0 and the gross values
                    ' are stored unchanged.
                    Dim totalTax As Decimal = grid_VatPer + grid_SgstPer + grid_IgstPer + grid_CessPer
                    If totalTax > 0 Then
                        grid_PriceUsed = grid_Price / (1 + (totalTax / 100))
                        grid_ItemTotalUsed = grid_ItemTotal / (1 + (totalTax / 100))
                        grid_DiscountUsed = totalgriddiscount / (1 + (totalTax / 100))

                        ' Calculate tax amounts
                        grid_VatAmo = (grid_ItemTotal * grid_VatPer) / (100 + totalTax)
                        grid_SgstAmo = (grid_ItemTotal * grid_SgstPer) / (100 + totalTax)
                        grid_IgstAmo = (grid_ItemTotal * grid_IgstPer) / (100 + totalTax)
                        grid_cessAmo = (grid_ItemTotal * grid_CessPer) / (100 + totalTax)
                    End If
                    _Item_total = grid_ItemTotal
                Else
                    ' Calculate tax amounts based on original grid_ItemTotal
                    grid_VatAmo = (grid_ItemTotal * grid_VatPer) / 100
                    grid_SgstAmo = (grid_ItemTotal * grid_SgstPer) / 100
                    grid_IgstAmo = (grid_ItemTotal * grid_IgstPer) / 100
                    grid_cessAmo = (grid_ItemTotal * grid_CessPer) / 100
                    grid_PriceUsed = grid_Price ' Use original grid_Price
                    grid_ItemTotalUsed = grid_ItemTotal ' Use original grid_ItemTotal
                    grid_DiscountUsed = totalgriddiscount
                    ' Calculate _Item_total using the original grid_ItemTotal
                    _Item_total = grid_ItemTotal + grid_VatAmo + grid_SgstAmo + grid_IgstAmo + grid_cessAmo
                End If


                ' An empty expiry cell is stored as an empty string. Otherwise the cell text is
                ' converted to a DateTime and sent as yyyy-MM-dd formatted with en_cultur, so the
                ' stored text does not depend on the user's culture.
                If DataGridView1.Rows(p).Cells("Expiry_Date").Value.ToString = "" Then
                    obj.cmd.Parameters.AddWithValue("@EXPIRY", "")
                Else
                    expirydate = DataGridView1.Rows(p).Cells("Expiry_Date").Value.ToString

                    obj.cmd.Parameters.AddWithValue("@EXPIRY", expirydate.ToString("yyyy-MM-dd", en_cultur))

                End If

                obj.cmd.Parameters.AddWithValue("@batch_no", DataGridView1.Rows(p).Cells("Batch_No").Value)
                obj.cmd.Parameters.AddWithValue("@unit", _unit)
                obj.cmd.Parameters.AddWithValue("@qty", grid_Qty)
                obj.cmd.Parameters.AddWithValue("@price", grid_PriceUsed)
                obj.cmd.Parameters.AddWithValue("@disc_type", grid_DiscType)
                obj.cmd.Parameters.AddWithValue("@item_discount", grid_DiscountUsed)
                obj.cmd.Parameters.AddWithValue("@subtotal", grid_ItemTotalUsed)
                obj.cmd.Parameters.AddWithValue("@trans_vat_cgst_rate", grid_VatPer)
                obj.cmd.Parameters.AddWithValue("@trans_vat_cgst_amount", grid_VatAmo)
                obj.cmd.Parameters.AddWithValue("@trans_sgst_rate", grid_SgstPer)
                obj.cmd.Parameters.AddWithValue("@trans_sgst_amount", grid_SgstAmo)
                obj.cmd.Parameters.AddWithValue("@trans_igst_rate", grid_IgstPer)
                obj.cmd.Parameters.AddWithValue("@trans_igst_amount", grid_IgstAmo)
                obj.cmd.Parameters.AddWithValue("@trans_cess_rate", grid_CessPer)
                obj.cmd.Parameters.AddWithValue("@trans_cess_amount", grid_cessAmo)
                ' Item_total goes in as text rounded to two decimals. The other amounts are sent
                ' as unrounded decimals.
                obj.cmd.Parameters.AddWithValue("@Item_total", Format(_Item_total, "0.00"))
                obj.cmd.Parameters.AddWithValue("@warehouse", DataGridView1.Rows(p).Cells("warehouse").Value)
                obj.cmd.Parameters.AddWithValue("@status", 1)

                obj.cmd.Parameters.AddWithValue("@sl_no", DataGridView1.Rows(p).Cells("sl").Value)
                obj.cmd.Parameters.AddWithValue("@financial_year", financial_Year)
                obj.cmd.Parameters.AddWithValue("@size", _sizeCombo)
                obj.cmd.Parameters.AddWithValue("@color", _colorCombo)

                ' A voucherId that is zero or not numeric stores a null voucher type rather than
                ' 0.
                If Val(voucherId) > 0 Then
                    obj.cmd.Parameters.AddWithValue("@voucher_type_id", Val(voucherId))
                Else
                    obj.cmd.Parameters.AddWithValue("@voucher_type_id", DBNull.Value)
                End If

                If mode = "saveBtn" Then

                    ' A failed line throws to save, which rolls the whole save back.
                    Dim res As String = obj.execon("insert into [" & TransactionTableName & "]
                        (
                             [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount],
                    [vat_cgst_rate], [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate], [cess_amount],
                        [Item_total], [warehouse], [status], [sl_no], [financial_year], [size], [color], [voucher_type_id]
                        )
                        values
                        (
                        @company, @branch, @inv_no, @invoice_no_id, @itemId, @EXPIRY, @batch_no, @unit, @qty, @price, @disc_type, @item_discount, @subtotal, @trans_vat_cgst_rate, @trans_vat_cgst_amount,
                        @trans_sgst_rate, @trans_sgst_amount, @trans_igst_rate, @trans_igst_amount, @trans_cess_rate, @trans_cess_amount, @Item_total, @warehouse, @status,
                        @sl_no, @financial_year, @size, @color, @voucher_type_id)")
                    If Not IsNumeric(res) Then Throw New Exception(res)

                    ' Sales invoices also get a copy of each line in the edit table. It reuses
                    ' every parameter of the main insert and adds @A for editing_Number, so it
                    ' must run after the main insert and before the next row clears the
                    ' parameters.
                    If Parent_Voucher = "Sales Invoice" Then
                        obj.cmd.Parameters.AddWithValue("@A", editing_Number)
                        res = obj.execon("insert into [" & TransactionEditTableName & "]
                        (
                         [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate],
                      [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate],
                      [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], [size], [color], [voucher_type_id], [edited_no]
                        )
                        values 
                        (
                            @company, @branch, @inv_no, @invoice_no_id, @itemId, @EXPIRY, @batch_no, @unit, @qty, @price, @disc_type, @item_discount, @subtotal, @trans_vat_cgst_rate, @trans_vat_cgst_amount, @trans_sgst_rate, @trans_sgst_amount, @trans_igst_rate, @trans_igst_amount, @trans_cess_rate, @trans_cess_amount, @Item_total, @warehouse, @status, @sl_no, @financial_year, @size, @color, @voucher_type_id, @A)")
                        If Not IsNumeric(res) Then Throw New Exception(res)

                    End If
                ElseIf mode = "holdBtn" Then
                    ' The result of the held insert is not checked, so the loop goes on to the
                    ' next row whatever execon returns.
                    obj.execon("insert into [holded_transaction]
                        (
                             [company], [branch], [voucher_no], [invoice_no_id], [itemid], [exp_date], [batch_no], [um], [qty], [price], [disc_type], [item_discount], [amount], [vat_cgst_rate],
                      [vat_cgst_amount], [sgst_rate], [sgst_amount], [igst_rate], [igst_amount], [cess_rate],
                      [cess_amount], [Item_total], [warehouse], [status], [sl_no], [financial_year], [size], [color], [voucher_type_id]
                        )
                        values
                        (
                        @company, @branch, @inv_no, @invoice_no_id, @itemId, @EXPIRY, @batch_no, @unit, @qty, @price, @disc_type, @item_discount, @subtotal, @trans_vat_cgst_rate, @trans_vat_cgst_amount, @trans_sgst_rate, @trans_sgst_amount, @trans_igst_rate, @trans_igst_amount, @trans_cess_rate, @trans_cess_amount, @Item_total, @warehouse, @status, @sl_no, @financial_year, @size, @color, @voucher_type_id)")
                End If
            End If

        Next

    End Sub

    ' Function to save data into pihTable


    Private Sub saveTopihTable()
        ' Determine invoiceType based on the value of tax_id
        Dim invoiceTypeid = ""
        Dim invoiceType = ""

        ' The type depends on Parent_Voucher and on whether tax_id is empty. A non-empty tax_id
        ' gives the "Standard" name with one code; an empty tax_id gives the "Simplified" name
        ' with the other code. Any Parent_Voucher other than the three listed leaves both values
        ' empty.
        If Parent_Voucher = "Sales Invoice" Then
            If tax_id <> "" Then
                invoiceTypeid = "0100000"
                invoiceType = "Standard Invoice"

            Else
                invoiceTypeid = "0200000"
                invoiceType = "Simplified Invoice"


            End If

        ElseIf Parent_Voucher = "Credit Note" Then

            If tax_id <> "" Then
                invoiceTypeid = "0100000"
                invoiceType = "Standard Credit Note"

            Else
                invoiceTypeid = "0200000"
                invoiceType = "Simplified Credit Note"

            End If
        ElseIf Parent_Voucher = "Debit Note" Then
            If tax_id <> "" Then
                invoiceTypeid = "0100000"
                invoiceType = "Standard Debit Note"

            Else
                invoiceTypeid = "0200000"
                invoiceType = "Simplified Debit Note"

            End If
        End If

        ' Only the type and status parameters are added here. @company, @branch, @voucher_no,
        ' @client and the other values in the insert must already be on obj.cmd, and nothing here
        ' clears it first.
        obj.cmd.Parameters.AddWithValue("@invoiceType", invoiceType)
        obj.cmd.Parameters.AddWithValue("@invoiceTypeid", invoiceTypeid)

        obj.cmd.Parameters.AddWithValue("@invoicezatcacode", invzatcacode)
        obj.cmd.Parameters.AddWithValue("@zatcastatus", "Pending")
        ' Any existing row for the same voucher number and invzatcacode in this company and branch
        ' is deleted first, so saving again replaces the row instead of duplicating it. A Nothing
        ' invzatcacode is matched as an empty string.
        obj.gettable("SELECT voucher_no FROM [pihTable] WHERE voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and invoicezatcacode ='" & If(invzatcacode, "").Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            obj.execon("delete [pihTable] WHERE voucher_no='" & invoicenotxt.Text.Replace("'", "''") & "' and invoicezatcacode ='" & If(invzatcacode, "").Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
        End If
        obj.execon("
            INSERT INTO [pihTable]
                ([company],
                 [branch],
                 [invoiceType],
                 [invoiceTypeid],
                 [invoicezatcacode],
                 [voucher_no],
                 [client],
                 [walkin_client],
               
                 [username],
                 [editeddate],
                 [date],
                 [time],
                  [inv_type],
                  [sub_total],
                  [discount],
                  [tax_amt],
                  [net_amt],
                  [status]

)
            VALUES
                (@company,
                 @branch,
                 @invoiceType,
                 @invoiceTypeid,
                 @invoicezatcacode,
                 @voucher_no,
                 @client,
                 @walk_in_client,
         
                 @username,
                 @entryDate,
                 @date  ,
                  @time,
                @invoice_type, 
                @sub_total  ,
                @discount  ,
                @vat_cgst_amount  ,
                @net_amt ,
                @zatcastatus)")


    End Sub
    ''' <summary>
    ''' Builds the QR code and barcode images from the values shown on the form. A voucherId that is
    ''' not positive is passed as 0.
    ''' </summary>
    Private Sub qrcodeGen()
        ClassQrCodeGenerate.GenerateAndSaveQRCodeAndBarcode(
       pbQrCodeImg, Barcode_pic, company_name_str, vat_no_str, entrydate.Text,
       entryTime.Text, Netamttxt.Text, vattext.Text, invoicenotxt.Text, InvoiceQRTableName, If(Val(voucherId) > 0, Val(voucherId), 0))

    End Sub

    ''' <summary>
    ''' For an A4 printer type, any of the four output boxes sends the invoice to the A4 report. For
    ''' other printer types, A4_check still uses the report. Otherwise Printcheck prints the
    ''' receipt, or else save_pdf_check saves a PDF. printDisplaycheck alone does nothing on a
    ''' non-A4 printer. Any exception is shown in a message box rather than raised.
    ''' </summary>
    Private Sub print()
        Try

            If printer_type_str = "A4" Then
                If Printcheck.Checked = True Or save_pdf_check.Checked = True Or printDisplaycheck.Checked = True Or A4_check.Checked = True Then
                    ' The formula picks the report rows for this voucher number and voucher name.
                    ' When DataSharing is "No" it also filters by branch; otherwise it filters by
                    ' company only.
                    Dim selectionFormula As String =
                        "{voucher_invoice_view.voucher_no}='" & invoicenotxt.Text & "' and {voucher_invoice_view.voucherName}='" & Parent_Voucher & "' "

                    If DataSharing = "No" Then
                        selectionFormula &= " and {voucher_invoice_view.company} = " & Val(CompanyId) & " and {voucher_invoice_view.branch} = " & Val(BranchId) & ""
                    Else
                        selectionFormula &= " and {voucher_invoice_view.company} = " & Val(CompanyId) & ""
                    End If

                    report.CrystalReportViewer1.SelectionFormula = selectionFormula

                    reportshow()
                End If

            Else
                ' Same selection as the A4 branch, used when A4 output is ticked on a receipt
                ' printer.
                If A4_check.Checked = True Then
                    Dim selectionFormula As String =
                        "{voucher_invoice_view.voucher_no}='" & invoicenotxt.Text & "' and {voucher_invoice_view.voucherName}='" & Parent_Voucher & "' "

                    If DataSharing = "No" Then
                        selectionFormula &= " and {voucher_invoice_view.company} = " & Val(CompanyId) & " and {voucher_invoice_view.branch} = " & Val(BranchId) & ""
                    Else
                        selectionFormula &= " and {voucher_invoice_view.company} = " & Val(CompanyId) & ""
                    End If

                    report.CrystalReportViewer1.SelectionFormula = selectionFormula

                    reportshow()
                Else
                    If Printcheck.Checked = True Then
                        ' VoucherNo, qty_total and total_items_count are set from the form before
                        ' the receipt document prints.
                        VoucherNo = invoicenotxt.Text
                        qty_total = item_count.Text
                        total_items_count = total_item.Text
                        ksa_Print_sample_1()
                    ElseIf save_pdf_check.Checked = True Then
                        ' VoucherNo is not set on this path, so the PDF file name uses whatever
                        ' VoucherNo already holds.
                        SaveInvoiceAsPDF() ' Save the PDF file
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub




    Private Sub SaveInvoiceAsPDF()
        ' The file goes in the invoice folder under the application's startup folder and is named
        ' Parent_Voucher-VoucherNo.pdf. An existing file of the same name is the target again on
        ' the next save.
        Dim filePath As String = Application.StartupPath & "\invoice\" & Parent_Voucher & "-" & VoucherNo & ".pdf"

        ' Set the printer name to "Microsoft Print to PDF"
        Ksa_Sample_1.PrinterSettings.PrinterName = "Microsoft Print to PDF"

        ' Set the output file path for the PDF
        Ksa_Sample_1.PrinterSettings.PrintToFile = True
        ' The printer is pointed at the named PDF printer with PrintToFile on, so Print writes to
        ' filePath instead of paper. These settings stay on Ksa_Sample_1 until something changes
        ' them.
        Ksa_Sample_1.PrinterSettings.PrintFileName = filePath

        ' Print to generate the PDF
        Ksa_Sample_1.Print()
    End Sub


    Private Sub ksa_Print_sample_1()
        Try
            ' With no receipt printer configured, nothing prints and no message is shown. Print
            ' errors produce a warning box instead of an exception.
            If Len(reciept_ptr_str) > 0 Then
                ' Set the printer name
                Ksa_Sample_1.PrinterSettings.PrinterName = reciept_ptr_str
                Ksa_Sample_1.Print()

            End If

        Catch ex As Exception
            MsgBox("Printer Error: " & ex.Message, MsgBoxStyle.Exclamation, "Printing Warning")
        End Try
    End Sub

    Public Sub reportshow()
        Dim _print As String = ""

        ' The checkboxes are checked in priority order: Print (including A4_check) wins over Pdf,
        ' which wins over Display. If none is ticked, the mode is an empty string.
        If Printcheck.Checked = True Or A4_check.Checked = True Then
            _print = "Print"
        ElseIf save_pdf_check.Checked = True Then
            _print = "Pdf"
        ElseIf printDisplaycheck.Checked = True Then
            _print = "Display"
        End If

        ' Each call creates a new ClassPrintA4Invoice and copies in the form's printer type, mode,
        ' client, voucher number and voucher name. This form is passed as its owner before
        ' A4_InvoicePrint runs.
        Dim printClass As New ClassPrintA4Invoice()
        printClass.printer_type_str = printer_type_str
        printClass.PrintMode = _print
        printClass.clientIdTxt = clientId
        printClass.OwnerForm = Me
        printClass.VoucherNo = VoucherNo
        printClass.Parent_Voucher = Parent_Voucher
        printClass.A4_InvoicePrint()
    End Sub


    Private Sub entrydate_ValueChanged(sender As Object, e As EventArgs) Handles entrydate.ValueChanged

        ' hijri_date_str is always formatted with ar_cultur. For Arabic, the result is also passed
        ' through TranslateNumerals.
        If language = "AR" Then


            hijri_date_str = TranslateNumerals(entrydate.Value.ToString("yyyy/MM/dd", ar_cultur))
        Else
            hijri_date_str = entrydate.Value.ToString("yyyy/MM/dd", ar_cultur)

        End If
    End Sub
    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    ''' <summary>Minimum sale price used for POS sales (does not use purchase price).</summary>
    Private Function GetMinSalePriceForItem(itemId As String, barcode As String) As Decimal
        ' The query looks the item up by itemId when one is given, otherwise by barcode. If both
        ' are empty, or nothing matches, the result is 0. The result is min_sale_price when it is
        ' above zero, otherwise sale_price. Example: min 0 and sale 12.5 returns 12.5.
        Dim minSalePrice As Decimal = 0
        Dim salePrice As Decimal = 0
        ' Errors while querying are swallowed, and any prices already read are still used in the
        ' return value.
        Try
            Dim sql As String = ""
            If Not String.IsNullOrEmpty(itemId) Then
                sql = "SELECT ISNULL(min_sale_price, 0) AS min_sale_price, ISNULL(sale_price, 0) AS sale_price FROM product_items WHERE itemId = '" & itemId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
            ElseIf Not String.IsNullOrEmpty(barcode) Then
                sql = "SELECT ISNULL(min_sale_price, 0) AS min_sale_price, ISNULL(sale_price, 0) AS sale_price FROM product_items WHERE barcode = '" & barcode.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
            End If
            If sql <> "" Then
                Dim c As New Class1()
                c.gettable(sql)
                If c.dt.Rows.Count > 0 Then
                    minSalePrice = CDec(Val(c.dt.Rows(0)("min_sale_price").ToString()))
                    salePrice = CDec(Val(c.dt.Rows(0)("sale_price").ToString()))
                End If
            End If
        Catch ex As Exception
            ' On error, keep the prices read so far
        End Try
        Return If(minSalePrice > 0, minSalePrice, salePrice)
    End Function

    ''' <summary>
    ''' Fills outProductId and outConversion and returns True when found. It searches
    ''' product_master_quick_search first and falls back to product_items only when the first query
    ''' returns no rows. The lookup uses itemId if given, otherwise barcode. On failure the outputs
    ''' stay "" and 1, and it returns False.
    ''' </summary>
    Private Function GetItemProductIdAndConversion(pItemId As String, pBarcode As String, ByRef outProductId As String, ByRef outConversion As Decimal) As Boolean
        outProductId = ""
        outConversion = 1
        Dim sql As String = ""
        If Not String.IsNullOrEmpty(pItemId) Then
            sql = "SELECT ProductId, ISNULL(conversion, 1) AS [conversion] FROM product_master_quick_search WHERE itemId = '" & pItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
        ElseIf Not String.IsNullOrEmpty(pBarcode) Then
            sql = "SELECT ProductId, ISNULL(conversion, 1) AS [conversion] FROM product_master_quick_search WHERE barcode = '" & pBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
        End If
        If sql <> "" Then
            Dim c As New Class1
            c.gettable(sql)
            If c.dt.Rows.Count = 0 Then
                If Not String.IsNullOrEmpty(pItemId) Then
                    c.gettable("SELECT ProductId, ISNULL(conversion, 1) AS [conversion] FROM product_items WHERE itemId = '" & pItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                ElseIf Not String.IsNullOrEmpty(pBarcode) Then
                    c.gettable("SELECT ProductId, ISNULL(conversion, 1) AS [conversion] FROM product_items WHERE barcode = '" & pBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                End If
            End If
            If c.dt.Rows.Count > 0 Then
                outProductId = c.dt.Rows(0)(0).ToString()
                outConversion = CDec(Val(c.dt.Rows(0)(1).ToString()))
                ' A conversion of zero or less is reset to 1, so later divisions by it stay valid.
                If outConversion <= 0 Then outConversion = 1
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns stock for the item as whole packs of its conversion size. The product is looked up
    ''' by itemId first (quick search, then product_items) and by barcode only when the itemId
    ''' lookup found nothing. An item that cannot be found returns 0.
    ''' </summary>
    Private Function currentstock(Optional stockBarcode As String = "", Optional stockItemId As String = "") As Decimal
        Dim productid As String = String.Empty
        Dim total_stock As Decimal = 0D
        Dim itemConversion As Decimal = 1D      ' Conversion factor (e.g. 20 if per carton = 20 items)
        Dim baseStockQty As Decimal = 0D       ' STOCK.CurrentStock is always in base-unit count
        Dim cartonStockQty As Decimal = 0D     ' Number of full cartons

        ' GET ProductId from product_master_quick_search or product_items by barcode or itemid
        ' Try product_master_quick_search first
        Dim objCurQty As New Class1
        If Not String.IsNullOrEmpty(stockItemId) Then
            objCurQty.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion] FROM product_master_quick_search WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

            If objCurQty.dt.Rows.Count = 0 Then
                objCurQty.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion] FROM product_items WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
            End If
        End If

        If objCurQty.dt.Rows.Count = 0 Then
            If Not String.IsNullOrEmpty(stockBarcode) Then
                objCurQty.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion] FROM product_master_quick_search WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

                If objCurQty.dt.Rows.Count = 0 Then
                    objCurQty.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion] FROM product_items WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                End If
            End If
        End If

        If objCurQty.dt.Rows.Count = 0 Then
            Return 0
        End If

        productid = objCurQty.dt.Rows(0)(0).ToString()
        ' A conversion of zero or less is treated as 1.
        itemConversion = CDec(Val(objCurQty.dt.Rows(0)(1).ToString))
        If itemConversion <= 0 Then itemConversion = 1

        ' GET TOTAL CurrentStock from STOCK table and convert from base units to cartons/packs
        objCurQty.gettable("
        SELECT 
        CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) 
        FROM [STOCK] 
        WHERE ProductId = '" & productid & "' and " & GetCompanyBranchFilter("") & " ")

        If objCurQty.dt.Rows.Count > 0 AndAlso Not IsDBNull(objCurQty.dt.Rows(0)(0)) Then
            baseStockQty = CDec(Val(objCurQty.dt.Rows(0)(0).ToString))
        End If

        ' Always return full cartons only (integer count)
        If itemConversion <= 1 Then
            cartonStockQty = baseStockQty
        Else
            cartonStockQty = Math.Floor(baseStockQty / itemConversion)
        End If

        total_stock = cartonStockQty

        Return total_stock
    End Function

End Class
