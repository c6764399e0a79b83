' Drives the fuel-sale screen's fuel choice, pump list, sales-invoice numbering and amount math.
' LoadFuelTypesCombo reads active fuel types with four tax percentages into dtFuelTypes and builds
' one button per row; a click goes through SelectFuelType, which highlights that button, copies
' the row's untaxed price and taxes into form state, reloads the pumps for that fuel, resets
' nozzles and recomputes totals. Amounts run both ways: a typed quantity gives the net in
' CalculateTotals, a typed net gives the quantity in CalculateFromNetAmount, and the shared
' isUpdatingAmounts flag stops each from re-entering the other through TextChanged. Each query has
' two SQL texts, chosen by comparing Class_db_selection.default_Db_server with selected_Db_server.
Imports Microsoft.Win32
Imports BarcodeLib.Barcode.QRCode
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D

Partial Public Class PetrolStation_FuelSaleForm
    Inherits System.Windows.Forms.Form

    ' Database helper object

    ' Guard set while the combos are being loaded

    ' Tax percentages loaded from the selected fuel type row

    ' Amounts from the last calculation

    ' Cached fuel types DataTable (reused by SelectFuelType)

    ' Current voucher number pulled from voucher_type_master

    ' Loads the pumps, optionally only those serving the given fuel type
    Private Sub LoadPumpsCombo(Optional filterFuelTypeId As Integer = 0)
        ' isLoadingCombos stays True until the Finally block, so it is cleared even when the query
        ' or binding throws and the empty Catch swallows the error.
        Try
            isLoadingCombos = True
            ' obj.cmd is reused by every query on this form, so parameters left from an earlier
            ' call must be removed before this one adds its own.
            obj.cmd.Parameters.Clear()
            Dim query As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' A pump matches when its tank holds the fuel or any of its nozzles dispenses it;
                ' DISTINCT removes repeats when several nozzles of one pump match.
                If filterFuelTypeId > 0 Then
                    obj.cmd.Parameters.AddWithValue("@fuelTypeId", filterFuelTypeId)
                    query = "SELECT DISTINCT P.Id, P.PumpName FROM [PetrolStation_Pumps] P " _
                            & "LEFT JOIN [PetrolStation_Tanks] T ON P.TankID = T.Id " _
                            & "LEFT JOIN [PetrolStation_Nozzles] N ON N.PumpID = P.Id " _
                            & "WHERE (T.FuelTypeID = @fuelTypeId OR N.FuelTypeID = @fuelTypeId) AND " & GetCompanyBranchFilter("P") & " ORDER BY P.PumpName"
                Else
                    query = "SELECT Id, PumpName FROM [PetrolStation_Pumps] WHERE " & GetCompanyBranchFilter("") & " ORDER BY PumpName"
                End If
            Else
                If filterFuelTypeId > 0 Then
                    obj.cmd.Parameters.AddWithValue("@fuelTypeId", filterFuelTypeId)
                    ' Quoted aliases give the columns the same names, Id and PumpName, as the
                    ' first branch, so the placeholder row and the binding below work with either
                    ' database.
                    query = "SELECT DISTINCT P.id AS ""Id"", P.pump_name AS ""PumpName"" FROM public.petrol_station_pumps P " _
                            & "LEFT JOIN public.petrol_station_tanks T ON P.tank_id = T.id " _
                            & "LEFT JOIN public.petrol_station_nozzles N ON N.pump_id = P.id " _
                            & "WHERE (T.fuel_type_id = @fuelTypeId OR N.fuel_type_id = @fuelTypeId) AND " & GetCompanyBranchFilter("P") & " ORDER BY P.pump_name"
                Else
                    query = "SELECT id AS ""Id"", pump_name AS ""PumpName"" FROM public.petrol_station_pumps WHERE " & GetCompanyBranchFilter("") & " ORDER BY pump_name"
                End If
            End If

            obj.gettable(query)
            ' The result is copied so the placeholder row is added to a table of its own rather
            ' than to obj.dt, which the next gettable call refills.
            Dim dt As DataTable = obj.dt.Copy()

            ' The placeholder row has Id 0, the value this form treats as nothing chosen;
            ' GetSelectedComboId turns it into DBNull.
            Dim dr As DataRow = dt.NewRow()
            dr("Id") = 0
            dr("PumpName") = If(language = "AR", "-- اختر المضخة --", "-- Select Pump --")
            dt.Rows.InsertAt(dr, 0)

            pumpCombo.DataSource = dt
            pumpCombo.DisplayMember = "PumpName"
            pumpCombo.ValueMember = "Id"
            pumpCombo.SelectedIndex = 0
        Catch
        Finally
            isLoadingCombos = False
        End Try
    End Sub

    Private Sub LoadFuelTypesCombo()
        Try
            isLoadingCombos = True
            obj.cmd.Parameters.Clear()
            Dim query As String

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' LEFT JOINs keep fuels that have no tax id set, and ISNULL turns each missing
                ' percentage into 0; a NULL status counts as active.
                query = "SELECT A.Id, A.FuelName, A.UnitPrice, " _
                    & "ISNULL(B.tax_percentage, 0) AS vat_pct, " _
                    & "ISNULL(C.tax_percentage, 0) AS sgst_pct, " _
                    & "ISNULL(D.tax_percentage, 0) AS igst_pct, " _
                    & "ISNULL(F.tax_percentage, 0) AS cess_pct " _
                    & "FROM [PetrolStation_FuelTypes] A " _
                    & "LEFT JOIN [tax_master] B ON A.vat_cgst_tax_id = B.id " _
                    & "LEFT JOIN [tax_master] C ON A.sgst_tax_id = C.id " _
                    & "LEFT JOIN [tax_master] D ON A.igst_tax_id = D.id " _
                    & "LEFT JOIN [tax_master] F ON A.cess_tax_id = F.id " _
                    & "WHERE ISNULL(A.status, 1) = 1 AND " & GetCompanyBranchFilter("A") & " ORDER BY A.FuelName"
            Else
                query = "SELECT A.id AS ""Id"", A.fuel_name AS ""FuelName"", A.unit_price AS ""UnitPrice"", " _
                    & "COALESCE(B.""Tax_percentage"", 0) AS vat_pct, " _
                    & "COALESCE(C.""Tax_percentage"", 0) AS sgst_pct, " _
                    & "COALESCE(D.""Tax_percentage"", 0) AS igst_pct, " _
                    & "COALESCE(F.""Tax_percentage"", 0) AS cess_pct " _
                    & "FROM public.petrol_station_fuel_types A " _
                    & "LEFT JOIN public.tax_master B ON A.vat_cgst_tax_id = B.id " _
                    & "LEFT JOIN public.tax_master C ON A.sgst_tax_id = C.id " _
                    & "LEFT JOIN public.tax_master D ON A.igst_tax_id = D.id " _
                    & "LEFT JOIN public.tax_master F ON A.cess_tax_id = F.id " _
                    & "WHERE COALESCE(A.status, 1) = 1 AND " & GetCompanyBranchFilter("A") & " ORDER BY A.fuel_name"
            End If

            obj.gettable(query)
            ' Kept as its own copy because SelectFuelType looks rows up in it by Id long after
            ' obj.dt has been reused.
            dtFuelTypes = obj.dt.Copy()

            EnsureFuelTypeFlowPanel()
            fuelTypeFlowPanel.Controls.Clear()
            For Each dr As DataRow In dtFuelTypes.Rows
                Dim fuelId As Integer = 0
                ' If the Id does not parse, the button's tag is 0, which SelectFuelType treats the
                ' same as no selection.
                Integer.TryParse(dr("Id").ToString(), fuelId)
                Dim fuelName As String = If(IsDBNull(dr("FuelName")), "", dr("FuelName").ToString())

                Dim fuelButton As New Button()
                fuelButton.Tag = fuelId
                fuelButton.Text = fuelName
                fuelButton.AutoSize = True
                fuelButton.MinimumSize = New Size(130, 65)
                fuelButton.Height = 65
                fuelButton.Margin = New Padding(0, 4, 8, 4)
                fuelButton.Padding = New Padding(12, 0, 12, 0)
                fuelButton.FlatStyle = FlatStyle.Flat
                fuelButton.FlatAppearance.BorderSize = 1
                fuelButton.FlatAppearance.BorderColor = Color.FromArgb(13, 148, 136)
                fuelButton.Font = New Font("Segoe UI", 10.5F, FontStyle.Bold)
                fuelButton.Cursor = Cursors.Hand
                AddHandler fuelButton.Click, AddressOf FuelTypeButton_Click
                fuelTypeFlowPanel.Controls.Add(fuelButton)
            Next

            ' Starts with no fuel chosen: no button highlighted, price and taxes zeroed and the
            ' pump list loaded without a fuel filter.
            SelectFuelType(0)
        Catch
        Finally
            isLoadingCombos = False
        End Try
    End Sub

    Private Sub FuelTypeButton_Click(sender As Object, e As EventArgs)
        Dim btn As Button = TryCast(sender, Button)
        ' Only a Button with a Tag that parses as an integer leads to a selection; anything else
        ' is ignored.
        If btn Is Nothing OrElse btn.Tag Is Nothing Then Return

        Dim selectedId As Integer = 0
        If Integer.TryParse(btn.Tag.ToString(), selectedId) Then
            SelectFuelType(selectedId)
        End If
    End Sub

    Private Function GetTotalTaxPercent() As Decimal
        ' vatPct always counts; SGST, IGST and cess are added only when IsIndia() is true.
        ' Example: VAT 9 and SGST 9 give 18 in India and 9 elsewhere.
        Return vatPct + (If(IsIndia(), sgstPct + igstPct + cessPct, 0D))
    End Function

    Private Function GetRateWithTax(ByVal rateWithoutTax As Decimal) As Decimal
        Dim totalTaxPercent As Decimal = GetTotalTaxPercent()
        ' With no tax, or with a zero or negative rate, the rate is only rounded, never scaled.
        If totalTaxPercent <= 0D OrElse rateWithoutTax <= 0D Then
            Return Math.Round(rateWithoutTax, 3)
        End If

        ' Rounded to 3 places to match the "0.000" display. Example: 2.000 with 5% gives 2.000 ×
        ' 1.05 = 2.100.
        Return Math.Round(rateWithoutTax * (1D + (totalTaxPercent / 100D)), 3)
    End Function

    Private Sub SelectFuelType(ByVal fuelId As Integer)
        selectedFuelTypeId = fuelId

        If fuelTypeFlowPanel IsNot Nothing Then
            For Each ctrl As Control In fuelTypeFlowPanel.Controls
                Dim btn As Button = TryCast(ctrl, Button)
                If btn Is Nothing Then Continue For

                Dim buttonFuelId As Integer = 0
                ' A button with no Tag is read as 0 instead of throwing.
                Integer.TryParse((If(btn.Tag, "0")).ToString(), buttonFuelId)

                ' The fuelId > 0 test means selecting 0 clears every highlight, even on a button
                ' whose tag fell back to 0.
                If buttonFuelId = fuelId AndAlso fuelId > 0 Then
                    btn.BackColor = Color.FromArgb(13, 148, 136)
                    btn.ForeColor = Color.White
                Else
                    btn.BackColor = Color.FromArgb(240, 244, 248)
                    btn.ForeColor = Color.FromArgb(30, 41, 59)
                End If
            Next
        End If

        If fuelId > 0 AndAlso dtFuelTypes IsNot Nothing Then
            ' The filter text is built from an Integer, so it can hold only a number.
            Dim rows As DataRow() = dtFuelTypes.[Select]("Id = " & fuelId)
            If rows.Length > 0 Then
                Dim selectedRow As DataRow = rows(0)

                Dim fuelRate As Decimal = 0D
                ' UnitPrice is the untaxed price; text that does not parse leaves 0.
                Decimal.TryParse(selectedRow("UnitPrice").ToString(), fuelRate)

                oil_type_lbl.Text = If(IsDBNull(selectedRow("FuelName")), "", selectedRow("FuelName").ToString())

                ' Decimal.TryParse writes 0 into the field when the text does not parse, so a bad
                ' value cannot leave the last fuel's tax behind.
                Decimal.TryParse(selectedRow("vat_pct").ToString(), vatPct)
                Decimal.TryParse(selectedRow("sgst_pct").ToString(), sgstPct)
                Decimal.TryParse(selectedRow("igst_pct").ToString(), igstPct)
                Decimal.TryParse(selectedRow("cess_pct").ToString(), cessPct)

                ' CalculateTotals multiplies the untaxed price kept here, while the textbox shows
                ' the tax-inclusive rate from GetRateWithTax.
                currentUnitPriceWithoutTax = fuelRate
                unitPricetxt.Text = GetRateWithTax(fuelRate).ToString("0.000")

                ' The pumps are narrowed to this fuel, and the nozzle list is reloaded with 0, so
                ' no earlier pump or nozzle stays selected.
                LoadPumpsCombo(fuelId)
                LoadNozzlesCombo(0)
                CalculateTotals()
                Return
            End If
        End If

        ' Reached for fuelId 0, when dtFuelTypes was never loaded, or when the Id is not in it;
        ' everything goes back to the unselected state.
        LoadPumpsCombo(0)
        LoadNozzlesCombo(0)

        currentUnitPriceWithoutTax = 0D
        unitPricetxt.Text = "0.000"
        oil_type_lbl.Text = "FUEL"

        vatPct = 0D
        sgstPct = 0D
        igstPct = 0D
        cessPct = 0D

        CalculateTotals()
    End Sub

    ' Gets the next voucher number and the INV_ABR prefix from voucher_type_master
    Private Sub GenerateNextVoucherNo()
        ' voucher_no_start holds the last number used, so the next one is that value plus one.
        ' Example: prefix INV and start 41 give 42, shown as INV42.
        Try
            obj.cmd.Parameters.Clear()
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT [voucher_prefix], [voucher_no_start], [id] FROM [voucher_type_master] WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = N'Sales Invoice'")
            Else
                obj.gettable("SELECT voucher_prefix, voucher_no_start, id FROM public.voucher_type_master WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = 'Sales Invoice'")
            End If

            If obj.dt.Rows.Count > 0 Then
                INV_ABR = If(IsDBNull(obj.dt.Rows(0)(0)), "", obj.dt.Rows(0)(0).ToString())
                ' Val yields 0 for text that is not numeric, so such a start value gives voucher
                ' number 1.
                nextVoucherNumber = CLng(Val(If(IsDBNull(obj.dt.Rows(0)(1)), "0", obj.dt.Rows(0)(1).ToString()))) + 1
                voucherTypeId = If(IsDBNull(obj.dt.Rows(0)(2)), "", obj.dt.Rows(0)(2).ToString())
                voucherNotxt.Text = INV_ABR + nextVoucherNumber.ToString()
            Else
                INV_ABR = ""
                nextVoucherNumber = 1
                voucherTypeId = ""
                voucherNotxt.Text = "1"
            End If
        Catch
            INV_ABR = ""
            nextVoucherNumber = 1
            voucherTypeId = ""
            voucherNotxt.Text = "1"
        End Try
    End Sub

    ' Stores the current voucher number as voucher_no_start in voucher_type_master
    Private Sub IncrementVoucherMasterNumber()
        ' Writes nextVoucherNumber itself as the new start, so the next GenerateNextVoucherNo call
        ' adds one to it; it relies on GenerateNextVoucherNo having set nextVoucherNumber first.
        Try
            obj.cmd.Parameters.Clear()
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.cmd.Parameters.AddWithValue("@nextNo", nextVoucherNumber)
                obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @nextNo WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = N'Sales Invoice'")
            Else
                obj.execon("UPDATE public.voucher_type_master SET voucher_no_start = " + nextVoucherNumber.ToString() + " WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = 'Sales Invoice'")
            End If
        Catch
        End Try
    End Sub

    Private Sub CalculateTotals()
        ' Returns at once while either calculation is already writing fields, because the text
        ' changes it makes would otherwise call back into it.
        If isUpdatingAmounts Then Exit Sub

        isUpdatingAmounts = True
        Try
            Dim quantity As Decimal = 0D
            Dim unitPriceWithoutTax As Decimal = currentUnitPriceWithoutTax

            ' Text that does not parse counts as 0 litres, which zeroes every amount.
            Decimal.TryParse(qtytxt.Text.Trim(), quantity)

            ' The subtotal is rounded to 2 places first, and the tax is worked out on that rounded
            ' amount.
            Dim subTotal As Decimal = Math.Round(quantity * unitPriceWithoutTax, 2)
            Dim grossAmt As Decimal = subTotal
            ' The same tax as the shown rate: vatPct, plus SGST, IGST and cess in India. Example:
            ' 10 litres at 2.000 with 5% gives 20.00 + 1.00 = 21.00.
            Dim taxVal As Decimal = Math.Round(grossAmt * (GetTotalTaxPercent() / 100D), 2)

            Dim netAmt As Decimal = Math.Round(grossAmt + taxVal, 2)

            currentSubTotal = subTotal
            currentGrossAmt = grossAmt

            ltr_lbl.Text = quantity.ToString("0.000")
            amt_lbl.Text = grossAmt.ToString("0.00")
            vat_lbl.Text = taxVal.ToString("0.00")
            ' Writing netAmttxt raises its TextChanged, but the handler returns early because
            ' isUpdatingAmounts is True and the box is usually not focused.
            netAmttxt.Text = netAmt.ToString("0.00")
            total_lbl.Text = netAmt.ToString("0.00")
        Finally
            isUpdatingAmounts = False
        End Try
    End Sub

    Private Sub CalculateFromNetAmount()
        If isUpdatingAmounts Then Exit Sub

        isUpdatingAmounts = True
        Try
            Dim netAmt As Decimal = 0D
            Decimal.TryParse(netAmttxt.Text.Trim(), netAmt)

            ' A negative net is treated as 0, so no negative quantity or tax is shown.
            If netAmt < 0D Then
                netAmt = 0D
            End If

            ' Quantity divides by the tax-inclusive rate shown to the cashier, and the gross is
            ' backed out with the same tax. Example: net 21.00, rate 2.100 → 10.000 litres; with 5%
            ' VAT the gross is 21.00 / 1.05 = 20.00.
            Dim rateWithTax As Decimal = GetRateWithTax(currentUnitPriceWithoutTax)
            ' A zero rate gives 0 litres instead of a division by zero.
            Dim quantity As Decimal = If(rateWithTax > 0D, Math.Round(netAmt / rateWithTax, 3), 0D)
            Dim totalTaxPct As Decimal = GetTotalTaxPercent()
            Dim grossAmt As Decimal = If(totalTaxPct > 0D, Math.Round(netAmt / (1D + (totalTaxPct / 100D)), 2), Math.Round(netAmt, 2))
            ' Tax is taken as what is left of the net, so gross plus tax always equals the rounded
            ' net exactly.
            Dim taxVal As Decimal = Math.Round(netAmt - grossAmt, 2)

            currentSubTotal = grossAmt
            currentGrossAmt = grossAmt

            ' Writing qtytxt raises its TextChanged, which returns early here, so the net the
            ' cashier typed is not recalculated from the rounded quantity.
            qtytxt.Text = quantity.ToString("0.000")
            ltr_lbl.Text = quantity.ToString("0.000")
            amt_lbl.Text = grossAmt.ToString("0.00")
            vat_lbl.Text = taxVal.ToString("0.00")
            total_lbl.Text = Math.Round(netAmt, 2).ToString("0.00")
        Finally
            isUpdatingAmounts = False
        End Try
    End Sub

    Private Sub qtytxt_TextChanged(sender As Object, e As EventArgs) Handles qtytxt.TextChanged
        If isUpdatingAmounts Then Exit Sub
        CalculateTotals()
    End Sub

    Private Sub netAmttxt_TextChanged(sender As Object, e As EventArgs) Handles netAmttxt.TextChanged
        ' Only a net typed while the box has focus runs the reverse calculation; values written by
        ' CalculateTotals do not.
        If isUpdatingAmounts OrElse Not netAmttxt.Focused Then Exit Sub
        CalculateFromNetAmount()
    End Sub

    ' ── Helper: safely return DBNull or Int from a ComboBox's SelectedValue ──
    Private Function GetSelectedComboId(cmb As ComboBox) As Object
        ' Returns the selected Id as an Integer only when it is numeric and above 0, and DBNull
        ' otherwise, so the placeholder row's 0 and an empty selection both become DBNull; a
        ' failed CInt conversion also ends in DBNull.
        Try
            If cmb.SelectedValue IsNot Nothing AndAlso IsNumeric(cmb.SelectedValue) Then
                Dim v As Integer = CInt(cmb.SelectedValue)
                If v > 0 Then Return v
            End If
        Catch
        End Try
        Return DBNull.Value
    End Function

End Class
