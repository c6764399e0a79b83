' Saves one fuel sale from the form's current entries as a row in the petrol station sales table,
' then runs follow-up steps and resets the form. save2 reads the quantity, price and tax totals
' that other methods left in shared form fields and works out the nozzle, pump, fuel type, client
' and vehicle values. It picks one of two SQL styles by comparing the default and selected
' database servers. In either style, a currentId above zero updates the existing row within the
' company-branch filter, and any other value inserts a new row and then advances the voucher
' number. After a save it prints the receipt, clears the form and reloads data, and any exception
' is shown in a message box.
Imports Guna.UI2.WinForms
Imports Newtonsoft.Json
Partial Public Class PetrolStation_FuelSaleForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Expects currentUnitPriceWithoutTax, currentSubTotal, currentGrossAmt and the vat and net
    ''' labels to be filled in already, because nothing is recalculated here. The follow-up steps
    ''' after the SQL write only run if that write does not throw.
    ''' </summary>
    Sub save2()
        Try
            ' The trimmed voucher number goes into the row and also identifies the sale for the
            ' journal entry and the printed receipt.
            Dim Voucher_No As String = voucherNotxt.Text.Trim()
            Dim quantityLiters As Decimal = 0
            ' If parsing fails, TryParse leaves quantityLiters at 0, so text such as "12.5L" is
            ' saved as 0 litres with no error shown.
            Decimal.TryParse(qtytxt.Text.Trim(), quantityLiters)
            ' These come from class fields set elsewhere. If the pricing logic has not run for the
            ' current entry, they hold whatever values it last set.
            Dim unitPriceExcl As Decimal = currentUnitPriceWithoutTax
            Dim subTtl As Decimal = currentSubTotal
            ' The discount type and amount are fixed at 0, so every saved row has no discount.
            Dim discountType As Decimal = 0
            Dim discountAmt As Decimal = 0
            Dim grossAMT As Decimal = currentGrossAmt
            ' Val reads only the leading numeric part of the label text and stops at the first
            ' character it cannot use. For example, "18.75" gives 18.75, but "1,250.00" gives 1
            ' and "Rs 18" gives 0.
            Dim CGSTAmt As Decimal = CDec(Val(vat_lbl.Text))
            ' The whole tax shown (in India with SGST, IGST and cess) is stored in
            ' vat_cgst_amount. The SGST, IGST and cess columns always receive 0.
            Dim SGSTAmt As Decimal = 0
            Dim IGSTAmt As Decimal = 0
            Dim CESSAmt As Decimal = 0
            ' The net amount is parsed with the same Val rules, so a thousands separator in
            ' netAmttxt cuts the stored value short in the same way.
            Dim NetAMT As Decimal = CDec(Val(netAmttxt.Text))

            ' Petrol station specific fields
            Dim nozzleId = GetSelectedComboId(nozzleCombo)
            Dim pumpId = GetSelectedComboId(pumpCombo)
            ' A fuel type id of zero or less is stored as a database NULL rather than 0. It is
            ' boxed as Object so both branches of If share one type.
            Dim fuelTypeIdValue = If(selectedFuelTypeId > 0, CType(selectedFuelTypeId, Object), DBNull.Value)
            Dim clientLedgerId = GetClientLedgerId()
            ' A blank or whitespace-only vehicle number is saved as NULL. Otherwise the trimmed
            ' text is saved.
            Dim vehicleNoValue = If(Not String.IsNullOrWhiteSpace(VehicleNo_txt.Text), CType(VehicleNo_txt.Text.Trim(), Object), DBNull.Value)

            ' Val takes the leading digits of financialYear, and CInt rounds the result. Text that
            ' does not start with a number becomes 0.
            Dim financial_year As Integer = CInt(Val(financialYear))

            ' When the servers are equal, the SQL uses bracketed table and column names and a
            ' client-side edit timestamp. Otherwise it uses lower-case names in the public schema
            ' with NOW() from the database, and it does not post a journal entry.
            If default_Db_server = selected_Db_server Then

                ''=================================================================================================================================================
                If currentId > 0 Then

                    ' obj.cmd is shared across calls, so earlier parameters must be cleared first.
                    ' If they were not, names already added would clash with or leak into this
                    ' statement.
                    obj.cmd.Parameters.Clear()
                    ' @Id appears only in the WHERE clause. It picks the row being edited and
                    ' never changes its Id.
                    obj.cmd.Parameters.AddWithValue("@Id", currentId)
                    obj.cmd.Parameters.AddWithValue("@voucher_no", Voucher_No)
                    obj.cmd.Parameters.AddWithValue("@Date", saleDatePicker.Value)
                    obj.cmd.Parameters.AddWithValue("@NozzleID", nozzleId)
                    obj.cmd.Parameters.AddWithValue("@PumpID", pumpId)
                    obj.cmd.Parameters.AddWithValue("@FuelTypeID", fuelTypeIdValue)
                    obj.cmd.Parameters.AddWithValue("@clientID", clientLedgerId)
                    obj.cmd.Parameters.AddWithValue("@vehicle_no", vehicleNoValue)
                    obj.cmd.Parameters.AddWithValue("@QuantityLiters", quantityLiters)
                    obj.cmd.Parameters.AddWithValue("@UnitPrice", unitPriceExcl)
                    obj.cmd.Parameters.AddWithValue("@sub_total", subTtl)
                    obj.cmd.Parameters.AddWithValue("@discount_type", discountType)
                    obj.cmd.Parameters.AddWithValue("@discount_amt", discountAmt)
                    obj.cmd.Parameters.AddWithValue("@gross_amt", grossAMT)
                    obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", CGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@sgst_amount", SGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@igst_amount", IGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@cess_amount", CESSAmt)
                    obj.cmd.Parameters.AddWithValue("@net_amt", NetAMT)
                    obj.cmd.Parameters.AddWithValue("@financial_year", financial_year)
                    ' Val turns UserId into a number, so a non-numeric id is saved as 0.
                    obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                    ' The edit time comes from the local machine's clock and is formatted by
                    ' ClassFormControls before it is sent.
                    obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                    ' Company and branch are not in the SET list, so an edit cannot move a sale to
                    ' another company or branch. GetCompanyBranchFilter adds a condition that
                    ' limits which row the Id can match.
                    obj.execon("UPDATE [PetrolStation_Sales] SET " &
                                    "[voucher_no]=@voucher_no, " &
                                    "[Date]=@Date, " &
                                    "[NozzleID]=@NozzleID, " &
                                    "[PumpID]=@PumpID, " &
                                    "[FuelTypeID]=@FuelTypeID, " &
                                    "[clientID]=@clientID, " &
                                    "[vehicle_no]=@vehicle_no, " &
                                    "[QuantityLiters]=@QuantityLiters, " &
                                    "[UnitPrice]=@UnitPrice, " &
                                    "[sub_total]=@sub_total, " &
                                    "[discount_type]=@discount_type, " &
                                    "[discount_amt]=@discount_amt, " &
                                    "[gross_amt]=@gross_amt, " &
                                    "[vat_cgst_amount]=@vat_cgst_amount, " &
                                    "[sgst_amount]=@sgst_amount, " &
                                    "[igst_amount]=@igst_amount, " &
                                    "[cess_amount]=@cess_amount, " &
                                    "[net_amt]=@net_amt, " &
                                    "[financial_year]=@financial_year, " &
                                    "[username]=@username, " &
                                    "[editeddate]=@editeddate " &
        "WHERE [Id]=@Id AND " & GetCompanyBranchFilter(""))
                    ' The journal entry is posted after the row is updated and is keyed only by
                    ' the voucher number, with the "Sales Invoice" and "Credit" arguments.
                    journalentry.JournalEntry(Voucher_No, "Sales Invoice", "Credit")

                    ' The receipt gets the voucher number as an argument, so clearing the form
                    ' afterwards does not affect printing. Only after that does datafetch reload
                    ' data.
                    PrintFuelReceipt(Voucher_No)
                    clear()
                    datafetch()
                Else
                    obj.cmd.Parameters.Clear()

                    ' Company and branch are set only on insert and come from the session values
                    ' through Val, so a non-numeric id becomes 0.
                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    obj.cmd.Parameters.AddWithValue("@voucher_no", Voucher_No)
                    obj.cmd.Parameters.AddWithValue("@Date", saleDatePicker.Value)
                    obj.cmd.Parameters.AddWithValue("@NozzleID", nozzleId)
                    obj.cmd.Parameters.AddWithValue("@PumpID", pumpId)
                    obj.cmd.Parameters.AddWithValue("@FuelTypeID", fuelTypeIdValue)
                    obj.cmd.Parameters.AddWithValue("@clientID", clientLedgerId)
                    obj.cmd.Parameters.AddWithValue("@vehicle_no", vehicleNoValue)
                    obj.cmd.Parameters.AddWithValue("@QuantityLiters", quantityLiters)
                    obj.cmd.Parameters.AddWithValue("@UnitPrice", unitPriceExcl)
                    obj.cmd.Parameters.AddWithValue("@sub_total", subTtl)
                    obj.cmd.Parameters.AddWithValue("@discount_type", discountType)
                    obj.cmd.Parameters.AddWithValue("@discount_amt", discountAmt)
                    obj.cmd.Parameters.AddWithValue("@gross_amt", grossAMT)
                    obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", CGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@sgst_amount", SGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@igst_amount", IGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@cess_amount", CESSAmt)
                    obj.cmd.Parameters.AddWithValue("@net_amt", NetAMT)
                    obj.cmd.Parameters.AddWithValue("@financial_year", financial_year)
                    obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                    obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                    ' The new row gets company, branch and every sale figure. Its editeddate is
                    ' the client-side formatted timestamp, the same as in the update path.
                    obj.execon("INSERT INTO [PetrolStation_Sales] " &
                                   "([company],[branch],[voucher_no],[Date],[NozzleID],[PumpID],[FuelTypeID],[clientID],[vehicle_no]," &
                                   "[QuantityLiters],[UnitPrice],[sub_total],[discount_type],[discount_amt]," &
                                   "[gross_amt],[vat_cgst_amount],[sgst_amount],[igst_amount],[cess_amount]," &
                                   "[net_amt],[financial_year],[username],[editeddate]) " &
                                   "VALUES (@company,@branch,@voucher_no,@Date,@NozzleID,@PumpID,@FuelTypeID,@clientID,@vehicle_no," &
                                   "@QuantityLiters,@UnitPrice,@sub_total,@discount_type,@discount_amt," &
                                   "@gross_amt,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount," &
                                   "@net_amt,@financial_year,@username,@editeddate)")

                    ' The voucher counter moves on only after the insert, so editing a sale never
                    ' uses up a number. If the insert throws, control jumps to Catch and the
                    ' counter stays unchanged.
                    IncrementVoucherMasterNumber()
                    ' The journal entry for a new sale is posted after the voucher number has been
                    ' advanced, using the same voucher number that was just saved.
                    journalentry.JournalEntry(Voucher_No, "Sales Invoice", "Credit")

                    PrintFuelReceipt(Voucher_No)
                    clear()
                    datafetch()
                End If

            Else
                ''=================================================================================================================================================
                If currentId > 0 Then

                    ' The values are the same as in the first update, but the parameter names use
                    ' lower-case snake_case to match this table's columns.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", currentId)
                    obj.cmd.Parameters.AddWithValue("@voucher_no", Voucher_No)
                    obj.cmd.Parameters.AddWithValue("@date", saleDatePicker.Value)
                    obj.cmd.Parameters.AddWithValue("@nozzle_id", nozzleId)
                    obj.cmd.Parameters.AddWithValue("@pump_id", pumpId)
                    obj.cmd.Parameters.AddWithValue("@fuel_type_id", fuelTypeIdValue)
                    obj.cmd.Parameters.AddWithValue("@client_id", clientLedgerId)
                    obj.cmd.Parameters.AddWithValue("@vehicle_no", vehicleNoValue)
                    obj.cmd.Parameters.AddWithValue("@quantity_liters", quantityLiters)
                    obj.cmd.Parameters.AddWithValue("@unit_price", unitPriceExcl)
                    obj.cmd.Parameters.AddWithValue("@sub_total", subTtl)
                    obj.cmd.Parameters.AddWithValue("@discount_type", discountType)
                    obj.cmd.Parameters.AddWithValue("@discount_amt", discountAmt)
                    obj.cmd.Parameters.AddWithValue("@gross_amt", grossAMT)
                    obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", CGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@sgst_amount", SGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@igst_amount", IGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@cess_amount", CESSAmt)
                    obj.cmd.Parameters.AddWithValue("@net_amt", NetAMT)
                    obj.cmd.Parameters.AddWithValue("@financial_year", financial_year)
                    obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                    ' Here editeddate is set with NOW() on the database server instead of a
                    ' parameter, and company and branch again stay unchanged.
                    obj.execon("UPDATE public.petrol_station_sales SET " &
                                   "voucher_no=@voucher_no, date=@date, nozzle_id=@nozzle_id, " &
                                   "pump_id=@pump_id, fuel_type_id=@fuel_type_id, client_id=@client_id, " &
                                   "vehicle_no=@vehicle_no, quantity_liters=@quantity_liters, unit_price=@unit_price, " &
                                   "sub_total=@sub_total, discount_type=@discount_type, discount_amt=@discount_amt, " &
                                   "gross_amt=@gross_amt, vat_cgst_amount=@vat_cgst_amount, sgst_amount=@sgst_amount, " &
                                   "igst_amount=@igst_amount, cess_amount=@cess_amount, net_amt=@net_amt, " &
                                   "financial_year=@financial_year, username=@username, editeddate=NOW() WHERE id=@id AND " & GetCompanyBranchFilter(""))
                    ' Unlike the bracketed update, this path goes straight from the update to
                    ' printing without calling journalentry.
                    PrintFuelReceipt(Voucher_No)
                    clear()
                    datafetch()
                Else
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    obj.cmd.Parameters.AddWithValue("@voucher_no", Voucher_No)
                    obj.cmd.Parameters.AddWithValue("@date", saleDatePicker.Value)
                    obj.cmd.Parameters.AddWithValue("@nozzle_id", nozzleId)
                    obj.cmd.Parameters.AddWithValue("@pump_id", pumpId)
                    obj.cmd.Parameters.AddWithValue("@fuel_type_id", fuelTypeIdValue)
                    obj.cmd.Parameters.AddWithValue("@client_id", clientLedgerId)
                    obj.cmd.Parameters.AddWithValue("@vehicle_no", vehicleNoValue)
                    obj.cmd.Parameters.AddWithValue("@quantity_liters", quantityLiters)
                    obj.cmd.Parameters.AddWithValue("@unit_price", unitPriceExcl)
                    obj.cmd.Parameters.AddWithValue("@sub_total", subTtl)
                    obj.cmd.Parameters.AddWithValue("@discount_type", discountType)
                    obj.cmd.Parameters.AddWithValue("@discount_amt", discountAmt)
                    obj.cmd.Parameters.AddWithValue("@gross_amt", grossAMT)
                    obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", CGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@sgst_amount", SGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@igst_amount", IGSTAmt)
                    obj.cmd.Parameters.AddWithValue("@cess_amount", CESSAmt)
                    obj.cmd.Parameters.AddWithValue("@net_amt", NetAMT)
                    obj.cmd.Parameters.AddWithValue("@financial_year", financial_year)
                    obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                    ' Apart from the lower-case column names, the insert matches the bracketed
                    ' one, but NOW() in the VALUES list sets editeddate.
                    obj.execon("INSERT INTO public.petrol_station_sales " &
                                   "(company,branch,voucher_no,date,nozzle_id,pump_id,fuel_type_id,client_id,vehicle_no," &
                                   "quantity_liters,unit_price,sub_total,discount_type,discount_amt," &
                                   "gross_amt,vat_cgst_amount,sgst_amount,igst_amount,cess_amount," &
                                   "net_amt,financial_year,username,editeddate) " &
                                   "VALUES (@company,@branch,@voucher_no,@date,@nozzle_id,@pump_id,@fuel_type_id,@client_id,@vehicle_no," &
                                   "@quantity_liters,@unit_price,@sub_total,@discount_type,@discount_amt," &
                                   "@gross_amt,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount," &
                                   "@net_amt,@financial_year,@username,NOW())")

                    ' The voucher counter is advanced after the insert, as in the other style. No
                    ' journal entry call follows on this path.
                    IncrementVoucherMasterNumber()
                    PrintFuelReceipt(Voucher_No)
                    clear()
                    datafetch()
                End If

            End If


        Catch ex As Exception
            ' Any exception lands here, including one from the journal, counter, print, clear or
            ' reload steps. So the sale row may already be written when this message appears.
            MsgBox("Error saving fuel sale: " & ex.Message, , "Save Error")
        End Try
    End Sub


End Class
