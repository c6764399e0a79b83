' Prints fuel sale receipts and moves the form between saved sales by voucher number. Every
' database call goes through the shared obj command and its dt table, so parameters are cleared
' before each query and results are read before the next query replaces them. Each query has two
' forms: one with bracketed table names for the default server, and one with lower-case
' public-schema names for any other selected server. Loading a sale always ends in getData, which
' fills the controls from currentId; clear resets the form to a new entry with a fresh voucher
' number.
Imports System.Drawing.Printing
Partial Public Class PetrolStation_FuelSaleForm
    Inherits System.Windows.Forms.Form

    Private Sub LoadPrinterSettings()
        Try
            ' When a non-default server is selected, printer settings are not read and printing
            ' stays enabled.
            If Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server Then
                Printcheck.Checked = True
                Return
            End If
            obj.cmd.Parameters.Clear()
            obj.gettable("SELECT [receipt_printer1], [default_print_mode] FROM [printer_settings] WHERE system_name = N'" & Windows.Forms.SystemInformation.ComputerName.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)
                ' Only a stored mode of "Off", in any letter case, turns printing off; any other
                ' value enables it, and a missing row or a failed query also enables it.
                Printcheck.Checked = Not row("default_print_mode").ToString().Equals("Off", StringComparison.OrdinalIgnoreCase)
            Else
                Printcheck.Checked = True
            End If
        Catch
            Printcheck.Checked = True
        End Try
    End Sub
    Private Sub PrintFuelReceipt(ByVal vNo As String)
        ' Nothing prints when the print check is off or no voucher number is given.
        If Not Printcheck.Checked OrElse String.IsNullOrEmpty(vNo) Then Return
        Try
            ' The PrintPage handler reads printVoucherNo, so it must be set before Print or the
            ' preview is started.
            printVoucherNo = vNo
            Dim targetPrinter As String = ""
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.cmd.Parameters.Clear()
                obj.gettable("SELECT [receipt_printer1] FROM [printer_settings] WHERE system_name = N'" & Windows.Forms.SystemInformation.ComputerName.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then targetPrinter = obj.dt.Rows(0)("receipt_printer1").ToString().Trim()
            End If
            ' With a named receipt printer the receipt goes straight to it. With no name,
            ' including on a non-default server, a maximized preview is shown and its print action
            ' calls the same document's Print.
            If Not String.IsNullOrEmpty(targetPrinter) Then
                FuelReceiptPrintDoc.PrinterSettings.PrinterName = targetPrinter
                FuelReceiptPrintDoc.Print()
            Else
                Using ppd As New PrintPreviewDialog()
                    ppd.Document = FuelReceiptPrintDoc
                    ppd.WindowState = FormWindowState.Maximized
                    ClassFormControls.HookMonoPreviewPrint(ppd, Sub() FuelReceiptPrintDoc.Print())
                    ppd.ShowDialog(Me)
                End Using
            End If
        Catch ex As Exception
            MsgBox("Printer Error: " & ex.Message, MsgBoxStyle.Exclamation, "Printing Warning")
        End Try
    End Sub

    ''' <summary>
    ''' Runs for each page FuelReceiptPrintDoc produces. It hands the saved voucher number and the
    ''' vehicle number box to the receipt class, which draws onto the page graphics in e.
    ''' </summary>
    Private Sub FuelReceiptPrintDoc_PrintPage(sender As Object, e As PrintPageEventArgs) Handles FuelReceiptPrintDoc.PrintPage
        Try
            Dim printer As New ClassPrintReceipt_PetrolStation()
            printer.VoucherNo = printVoucherNo
            printer.Parent_Voucher = "Sales Invoice"
            printer.VehicleNumber_txt = VehicleNo_txt
            printer.PrintInvoice(e)
        Catch ex As Exception
            MsgBox("Error printing fuel receipt: " & ex.Message, MsgBoxStyle.OkOnly, "Print Error !!")
        End Try
    End Sub

    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        ' A negative index means a header cell was clicked, so there is no record row to load.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name

        If colName = "btn" OrElse colName = "editBtn" Then
            ' If the id cell does not parse, TryParse sets currentId to 0.
            Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), currentId)
            getData()
        End If
    End Sub

    ''' <summary>
    ''' Loads the sale whose Id equals currentId into the form. The row is read by position, so each
    ''' index below must match the SELECT column order: 0 voucher, 1 date, 2 nozzle, 3 pump, 4 fuel
    ''' type, 5 client, 6 quantity, 7 unit price, 10 vehicle.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", currentId)

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT voucher_no, [Date], NozzleID, PumpID, FuelTypeID, clientID, QuantityLiters, UnitPrice, discount_type, discount_amt, vehicle_no FROM [PetrolStation_Sales] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT voucher_no, date, nozzle_id, pump_id, fuel_type_id, client_id, quantity_liters, unit_price, discount_type, discount_amt, vehicle_no FROM public.petrol_station_sales WHERE id = @id AND " & GetCompanyBranchFilter(""))
            End If

            If obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)

                voucherNotxt.Text = If(IsDBNull(row(0)), "", row(0).ToString())

                If Not IsDBNull(row(1)) Then
                    saleDatePicker.Value = Convert.ToDateTime(row(1))
                End If

                ' The fuel type is set first, then the pump, then the nozzle. A null or
                ' non-numeric id falls back to fuel type 0 or the first combo item.
                If Not IsDBNull(row(4)) AndAlso IsNumeric(row(4)) Then
                    SelectFuelType(CInt(row(4)))
                Else
                    SelectFuelType(0)
                End If

                If Not IsDBNull(row(3)) AndAlso IsNumeric(row(3)) Then
                    pumpCombo.SelectedValue = CInt(row(3))
                Else
                    If pumpCombo.Items.Count > 0 Then pumpCombo.SelectedIndex = 0
                End If

                If Not IsDBNull(row(2)) AndAlso IsNumeric(row(2)) Then
                    nozzleCombo.SelectedValue = CInt(row(2))
                Else
                    If nozzleCombo.Items.Count > 0 Then nozzleCombo.SelectedIndex = 0
                End If

                If Not IsDBNull(row(5)) AndAlso IsNumeric(row(5)) Then
                    clientCombo.SelectedValue = CInt(row(5))
                Else
                    ' A sale without a client leaves the client combo with no selection and empty
                    ' text, instead of showing the first client.
                    clientCombo.SelectedIndex = -1
                    clientCombo.Text = ""
                End If

                VehicleNo_txt.Text = If(IsDBNull(row(10)), "", row(10).ToString())
                qtytxt.Text = If(Not IsDBNull(row(6)), Convert.ToDecimal(row(6)).ToString("0.000"), "0.000")
                ' The stored price has no tax. It is kept in currentUnitPriceWithoutTax, and the
                ' box shows the taxed rate from GetRateWithTax to three decimals, so a rate of
                ' 12.5 appears as "12.500".
                Dim unitPriceWithoutTax As Decimal = If(Not IsDBNull(row(7)), Convert.ToDecimal(row(7)), 0D)
                currentUnitPriceWithoutTax = unitPriceWithoutTax
                unitPricetxt.Text = GetRateWithTax(unitPriceWithoutTax).ToString("0.000")

                ' Totals are recalculated from the filled quantity and price boxes, not read from
                ' the database.
                CalculateTotals()
                qtytxt.Focus()
            Else
                ' If no row matches currentId, the form resets to a new entry.
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading fuel sale details: " & ex.Message, MsgBoxStyle.OkOnly, "Data Load Error")
        End Try
    End Sub
    ''' <summary>
    ''' Resets the form to a new, unsaved sale. A currentId of 0 marks it as new, and
    ''' GenerateNextVoucherNo supplies the next voucher number.
    ''' </summary>
    Public Sub clear()
        currentId = 0
        saleDatePicker.Value = DateTime.Now
        GenerateNextVoucherNo()

        If nozzleCombo.Items.Count > 0 Then nozzleCombo.SelectedIndex = 0
        clientCombo.SelectedIndex = -1
        clientCombo.Text = ""
        If pumpCombo.Items.Count > 0 Then pumpCombo.SelectedIndex = 0
        SelectFuelType(0)

        VehicleNo_txt.Text = ""
        qtytxt.Text = "0.000"
        currentUnitPriceWithoutTax = Nothing
        unitPricetxt.Text = "0.000"
        CalculateTotals()
        Me.ActiveControl = pumpCombo
    End Sub

    Private Sub VehicleNo_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles VehicleNo_txt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus to the next control. Otherwise only control keys, digits and a single
    ''' decimal point are accepted: typing "." into "12.5" is rejected.
    ''' </summary>
    Private Sub NumericDecimal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles qtytxt.KeyPress, netAmttxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
            Exit Sub
        End If
        Dim txt As TextBox = DirectCast(sender, TextBox)
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then e.Handled = True
        If e.KeyChar = "."c AndAlso txt.Text.Contains(".") Then e.Handled = True
    End Sub
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        datafetch()
    End Sub
    Private Sub clientSearchbtn_Click(sender As Object, e As EventArgs) Handles clientSearchbtn.Click
        Using frm As New ClientDetailForm()
            frm.ParentGroup_String = "Sundry Debtors"
            frm.to_form = "PetrolFuelSale"
            frm.Owner = Me
            Dim wa As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' The client picker fills the primary screen's working area, inset 5 pixels on the
            ' left and made 15 pixels narrower and 250 pixels shorter.
            frm.SetBounds(wa.Left + 5, wa.Top, wa.Width - 15, wa.Height - 250)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub new_customer_btn_Click(sender As Object, e As EventArgs) Handles new_customer_btn.Click
        accountLedgerForm.ledgerGroup_String = "Sundry Debtors"
        accountLedgerForm.parentGroupCombo.Enabled = False
        accountLedgerForm.Owner = Me
        accountLedgerForm.ShowDialog()
        ' The client combo is reloaded after the ledger dialog closes, so a client created there
        ' can be picked.
        LoadClientsCombo()
    End Sub
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True only when a sale with this voucher number exists in the company/branch filter.
    ''' Its Id is read before getData runs, because getData replaces obj.dt. Any exception is
    ''' swallowed and gives False.
    ''' </summary>
    Private Function LoadByVoucherNo(ByVal vNo As String) As Boolean
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@vno", vNo)
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT Id FROM [PetrolStation_Sales] WHERE voucher_no = @vno AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT id FROM public.petrol_station_sales WHERE voucher_no = @vno AND " & GetCompanyBranchFilter(""))
            End If
            If obj.dt.Rows.Count > 0 Then
                Integer.TryParse(obj.dt.Rows(0)(0).ToString(), currentId)
                getData()
                Return True
            End If
        Catch : End Try
        Return False
    End Function


    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click
        Try
            Dim currentNum As Long
            ' With a prefix, the prefix is removed before Val, so "SI12" with INV_ABR "SI" gives
            ' 12 and the previous voucher is "SI11".
            If INV_ABR <> "" Then currentNum = Val(Replace(voucherNotxt.Text, INV_ABR, ""))
            If INV_ABR <> "" Then
                ' Going back stops at voucher 1.
                If currentNum > 1 Then
                    currentNum -= 1
                    voucherNotxt.Text = INV_ABR & currentNum.ToString()
                    ' If there is no saved sale for the previous number, the form is cleared for a
                    ' new entry. The number is written again afterwards because clear generates
                    ' its own next number.
                    If Not LoadByVoucherNo(voucherNotxt.Text) Then
                        clear()
                        voucherNotxt.Text = INV_ABR & currentNum.ToString()
                    End If
                End If
            Else
                currentNum = Val(voucherNotxt.Text)
                If currentNum > 1 Then
                    currentNum -= 1
                    voucherNotxt.Text = currentNum.ToString()
                    If Not LoadByVoucherNo(voucherNotxt.Text) Then
                        clear()
                        voucherNotxt.Text = currentNum.ToString()
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Steps to the next voucher number, using voucher_no_start of the Sales Invoice voucher type
    ''' as the limit. For example, with a limit of 120, number 118 moves to 119, and number 120
    ''' clears the form for a new entry.
    ''' </summary>
    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click
        Try
            obj.cmd.Parameters.Clear()
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT voucher_no_start FROM [voucher_type_master] WHERE voucher_name = N'Sales Invoice' AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT voucher_no_start FROM public.voucher_type_master WHERE voucher_name = 'Sales Invoice' AND " & GetCompanyBranchFilter(""))
            End If

            Dim startNo As Long = 0
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                startNo = Val(obj.dt.Rows(0)(0).ToString())
            End If


            Dim current_n As Long
            ' Both branches work on the numeric part only, so a prefixed "SI118" and a plain "118"
            ' both give 118.
            If INV_ABR <> "" Then current_n = Val(Replace(voucherNotxt.Text, INV_ABR, "")) Else current_n = Val(voucherNotxt.Text)

            ' Past the limit, nothing changes.
            If current_n > startNo Then Exit Sub
            If current_n = startNo Then
                clear()
            Else
                current_n += 1
                voucherNotxt.Text = INV_ABR & current_n.ToString()
                If Not LoadByVoucherNo(voucherNotxt.Text) Then
                    clear()
                    voucherNotxt.Text = INV_ABR & current_n.ToString()
                End If
            End If
        Catch : End Try
    End Sub
    Private Sub edit_Click(sender As Object, e As EventArgs) Handles edit.Click
        VoucherSerachPanel.BringToFront()
        VoucherSerachPanel.Visible = True
        ' Centers the search panel with integer division: a 1000-pixel client width and a
        ' 400-pixel panel give Left 300.
        VoucherSerachPanel.Left = (Me.ClientSize.Width - VoucherSerachPanel.Width) \ 2
        VoucherSerachPanel.Top = (Me.ClientSize.Height - VoucherSerachPanel.Height) \ 2
        invalid_number_labl.Visible = False
        Edittxt.Text = ""
        Edittxt.Focus()
    End Sub
    ''' <summary>
    ''' Shared by the OK button and Enter in the search box. A found voucher closes the panel; an
    ''' unknown one shows the invalid label and selects the text for retyping.
    ''' </summary>
    Private Sub SearchVoucherByPanel()
        Dim voucherNo As String = Edittxt.Text.Trim()
        If String.IsNullOrEmpty(voucherNo) Then
            MsgBox("Please enter valid number", MsgBoxStyle.Information, "Error")
            Return
        End If
        Dim isFound As Boolean = LoadByVoucherNo(voucherNo)
        If isFound Then
            invalid_number_labl.Visible = False
            VoucherSerachPanel.Visible = False
        Else
            invalid_number_labl.Visible = True
            Edittxt.Focus()
            Edittxt.SelectAll()
        End If
    End Sub

    Private Sub Okbtnpanel_Click(sender As Object, e As EventArgs) Handles Okbtnpanel.Click
        Call SearchVoucherByPanel()
    End Sub
    Private Sub Edittxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Edittxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            SearchVoucherByPanel()
        End If
    End Sub
    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        VoucherSerachPanel.Visible = False
        ' Cancelling the search also resets the form to a new entry.
        Call clear()
    End Sub
End Class
