' Saves one fuel purchase from the form's fields as a row in the fuel purchases table, inserting a
' new row or updating the one identified by currentId. save2 first reads and normalises every
' input into locals. It then picks one of two SQL dialects by comparing the default and selected
' database servers, and within each dialect chooses between update and insert. Every write goes
' through the shared obj.cmd parameter collection and obj.execon. After the write the form is
' reset with clear() and reloaded with datafetch(); inserts also advance the voucher master
' number, and only the default-server path calls journalentry.JournalEntry.
Partial Public Class PetrolStation_FuelPurchaseForm
    Inherits Form
#Region "Functions"

    ''' <summary>
    ''' Reads all inputs before any branch runs, so the same values feed whichever of the four
    ''' statements is executed. Any exception from reading, the SQL call or the follow-up steps
    ''' jumps to the Catch, and later steps such as clear() are then skipped. No transaction is
    ''' opened here, so a write that has already run is not undone if a later step throws.
    ''' </summary>
    Sub save2()
        Try
            ' The voucher number is captured once into a local, so the row and the journal entry
            ' use the same value however later calls change the form.
            Dim vchrno As String = voucherNotxt.Text.Trim()

            Dim qty As Decimal = 0
            ' If the text does not parse, TryParse leaves qty at 0, and the purchase is saved with
            ' zero litres rather than raising an error.
            Decimal.TryParse(qtytxt.Text.Trim(), qty)

            Dim costPrice As Decimal = 0
            Decimal.TryParse(unitCosttxt.Text.Trim(), costPrice)
            ' Takes the entered cost, which also falls back to 0 when it won't parse, and passes
            ' it through GetCostWithoutTax. The result is rounded to three decimals with
            ' Math.Round's default to-even rule: 95.12345 becomes 95.123, and a midpoint such as
            ' 2.0005 becomes 2.000.
            Dim unitCost As Decimal = Math.Round(GetCostWithoutTax(costPrice), 3)

            ' Val reads only the leading numeric part of the text and returns 0 for empty text.
            ' "1200abc" gives 1200 and "" gives 0, so bad input becomes a number instead of an
            ' error.
            Dim sub_tot As Decimal = Val(subTotaltxt.Text)
            ' Only SelectedIndex 1 stores discount type 1; index 0 and no selection (-1) both
            ' store 0.
            Dim disc_type As Decimal = If(discTypeCombo.SelectedIndex = 1, 1, 0)
            ' The discount is not read from its own field but derived as subtotal minus gross. For
            ' example, 1000 and 950 give 50. If the gross box is empty, Val gives 0 and the whole
            ' subtotal is stored as the discount.
            Dim disc As Decimal = Val(subTotaltxt.Text) - Val(grossAmttxt.Text)
            Dim gross_amnt As Decimal = Val(grossAmttxt.Text)
            Dim vat_amnt As Decimal = Val(vatAmttxt.Text)
            Dim sgst_amnt As Decimal = Val(sgstAmttxt.Text)
            Dim igst_amnt As Decimal = Val(igstAmttxt.Text)
            Dim cess_amnt As Decimal = Val(cessAmttxt.Text)
            Dim net_amnt As Decimal = Val(netAmttxt.Text)
            ' The supplier and tank ids are kept as Object, so whatever these helpers return is
            ' passed to the parameters unchanged.
            Dim client As Object = GetSupplierLedgerId()
            Dim tank As Object = GetSelectedComboId(tankCombo)
            ' The shared financial year is parsed with Val and narrowed to Integer.
            Dim finyr As Integer = Val(Class_sharedData.financialYear)
            ' Blank optional text fields become DBNull.Value, so the column stores NULL rather
            ' than an empty string. The cast gives both branches of If the type Object, which lets
            ' one variable hold either a String or DBNull.
            Dim supplierInvoice As Object = If(String.IsNullOrWhiteSpace(supplierInvtxt.Text), CType(DBNull.Value, Object), supplierInvtxt.Text.Trim())
            Dim deliveryNote As Object = If(String.IsNullOrWhiteSpace(deliveryNotetxt.Text), CType(DBNull.Value, Object), deliveryNotetxt.Text.Trim())
            Dim vehicleNo As Object = If(String.IsNullOrWhiteSpace(vehicleNotxt.Text), CType(DBNull.Value, Object), vehicleNotxt.Text.Trim())
            Dim driver As Object = If(String.IsNullOrWhiteSpace(driverNametxt.Text), CType(DBNull.Value, Object), driverNametxt.Text.Trim())
            Dim note As Object = If(String.IsNullOrWhiteSpace(notestxt.Text), CType(DBNull.Value, Object), notestxt.Text.Trim())
            ' The first branch uses bracketed identifiers and passes editeddate as a formatted
            ' parameter. The second branch uses schema-qualified lowercase names and sets
            ' editeddate with the server's NOW(). Column and parameter names differ between the
            ' two, so a field added in one branch must be added in the other too.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' A positive currentId means an existing record is being edited. Zero or a
                ' negative value means a new record.
                If currentId > 0 Then
                    ' obj.cmd is shared, so parameters left from an earlier command must be
                    ' removed before these are added.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@Id", currentId)
                    obj.cmd.Parameters.AddWithValue("@voucher_no", vchrno)
                    obj.cmd.Parameters.AddWithValue("@date", purchaseDatePicker.Value)
                    obj.cmd.Parameters.AddWithValue("@clientID", client)
                    obj.cmd.Parameters.AddWithValue("@TankID", tank)
                    obj.cmd.Parameters.AddWithValue("@SupplierInvoiceNo", supplierInvoice)
                    obj.cmd.Parameters.AddWithValue("@DeliveryNoteNo", deliveryNote)
                    obj.cmd.Parameters.AddWithValue("@VehicleNumber", vehicleNo)
                    obj.cmd.Parameters.AddWithValue("@DriverName", driver)
                    obj.cmd.Parameters.AddWithValue("@QuantityLiters", qty)
                    obj.cmd.Parameters.AddWithValue("@UnitCost", unitCost)
                    obj.cmd.Parameters.AddWithValue("@sub_total", sub_tot)
                    obj.cmd.Parameters.AddWithValue("@discount_type", disc_type)
                    obj.cmd.Parameters.AddWithValue("@discount_amt", disc)
                    obj.cmd.Parameters.AddWithValue("@gross_amt", gross_amnt)
                    obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", vat_amnt)
                    obj.cmd.Parameters.AddWithValue("@sgst_amount", sgst_amnt)
                    obj.cmd.Parameters.AddWithValue("@igst_amount", igst_amnt)
                    obj.cmd.Parameters.AddWithValue("@cess_amount", cess_amnt)
                    obj.cmd.Parameters.AddWithValue("@net_amt", net_amnt)
                    ' The same user id is stored both as ReceivedBy and as username.
                    obj.cmd.Parameters.AddWithValue("@ReceivedBy", Val(UserId))
                    obj.cmd.Parameters.AddWithValue("@Notes", note)
                    obj.cmd.Parameters.AddWithValue("@financial_year", finyr)
                    obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                    ' editeddate is taken from the client clock and formatted by
                    ' ClassFormControls.FormatDbDateTime, not by the database server.
                    obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))

                    ' Company and branch are not set on update. Instead the WHERE clause adds the
                    ' company and branch filter, so the row is changed only when both its Id and
                    ' that filter match.
                    obj.execon("UPDATE [PetrolStation_FuelPurchases] SET [voucher_no]=@voucher_no, [date]=@date, [clientID]=@clientID, [TankID]=@TankID, [SupplierInvoiceNo]=@SupplierInvoiceNo, [DeliveryNoteNo]=@DeliveryNoteNo, [VehicleNumber]=@VehicleNumber, [DriverName]=@DriverName, [QuantityLiters]=@QuantityLiters, [UnitCost]=@UnitCost, [sub_total]=@sub_total, [discount_type]=@discount_type, [discount_amt]=@discount_amt, [gross_amt]=@gross_amt, [vat_cgst_amount]=@vat_cgst_amount, [sgst_amount]=@sgst_amount, [igst_amount]=@igst_amount, [cess_amount]=@cess_amount, [net_amt]=@net_amt, [ReceivedBy]=@ReceivedBy, [Notes]=@Notes, [financial_year]=@financial_year, [username]=@username, [editeddate]=@editeddate WHERE [Id]=@Id AND " & GetCompanyBranchFilter(""))
                    ' The journal call comes after the row is written and receives the voucher
                    ' number captured at the start.
                    journalentry.JournalEntry(vchrno, "Purchase Invoice", "Credit")
                    clear()
                    datafetch()
                Else
                    ' The insert adds company and branch as parameters, since a new row has no
                    ' filter to match against.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    obj.cmd.Parameters.AddWithValue("@voucher_no", vchrno)
                    obj.cmd.Parameters.AddWithValue("@date", purchaseDatePicker.Value)
                    obj.cmd.Parameters.AddWithValue("@clientID", client)
                    obj.cmd.Parameters.AddWithValue("@TankID", tank)
                    obj.cmd.Parameters.AddWithValue("@SupplierInvoiceNo", supplierInvoice)
                    obj.cmd.Parameters.AddWithValue("@DeliveryNoteNo", deliveryNote)
                    obj.cmd.Parameters.AddWithValue("@VehicleNumber", vehicleNo)
                    obj.cmd.Parameters.AddWithValue("@DriverName", driver)
                    obj.cmd.Parameters.AddWithValue("@QuantityLiters", qty)
                    obj.cmd.Parameters.AddWithValue("@UnitCost", unitCost)
                    obj.cmd.Parameters.AddWithValue("@sub_total", sub_tot)
                    obj.cmd.Parameters.AddWithValue("@discount_type", disc_type)
                    obj.cmd.Parameters.AddWithValue("@discount_amt", disc)
                    obj.cmd.Parameters.AddWithValue("@gross_amt", gross_amnt)
                    obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", vat_amnt)
                    obj.cmd.Parameters.AddWithValue("@sgst_amount", sgst_amnt)
                    obj.cmd.Parameters.AddWithValue("@igst_amount", igst_amnt)
                    obj.cmd.Parameters.AddWithValue("@cess_amount", cess_amnt)
                    obj.cmd.Parameters.AddWithValue("@net_amt", net_amnt)
                    obj.cmd.Parameters.AddWithValue("@ReceivedBy", Val(UserId))
                    obj.cmd.Parameters.AddWithValue("@Notes", note)
                    obj.cmd.Parameters.AddWithValue("@financial_year", finyr)
                    obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                    obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))

                    ' The column list and VALUES list must stay in the same order; each column
                    ' pairs with the parameter in the same position.
                    obj.execon("INSERT INTO [PetrolStation_FuelPurchases] ([company],[branch],[voucher_no],[date],[clientID],[TankID],[SupplierInvoiceNo],[DeliveryNoteNo],[VehicleNumber],[DriverName],[QuantityLiters],[UnitCost],[sub_total],[discount_type],[discount_amt],[gross_amt],[vat_cgst_amount],[sgst_amount],[igst_amount],[cess_amount],[net_amt],[ReceivedBy],[Notes],[financial_year],[username],[editeddate]) VALUES (@company,@branch,@voucher_no,@date,@clientID,@TankID,@SupplierInvoiceNo,@DeliveryNoteNo,@VehicleNumber,@DriverName,@QuantityLiters,@UnitCost,@sub_total,@discount_type,@discount_amt,@gross_amt,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount,@net_amt,@ReceivedBy,@Notes,@financial_year,@username,@editeddate)")
                    ' The voucher master number is incremented only after an insert, so editing a
                    ' record never consumes a new number.
                    IncrementVoucherMasterNumber()
                    journalentry.JournalEntry(vchrno, "Purchase Invoice", "Credit")
                    clear()
                    datafetch()
                End If
            Else
                ' This branch mirrors the first but with snake_case column and parameter names. It
                ' does not call journalentry.JournalEntry on update or insert.
                If currentId > 0 Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", currentId)
                    obj.cmd.Parameters.AddWithValue("@voucher_no", vchrno)
                    obj.cmd.Parameters.AddWithValue("@date", purchaseDatePicker.Value)
                    obj.cmd.Parameters.AddWithValue("@client_id", client)
                    obj.cmd.Parameters.AddWithValue("@tank_id", tank)
                    obj.cmd.Parameters.AddWithValue("@supplier_invoice_no", supplierInvoice)
                    obj.cmd.Parameters.AddWithValue("@delivery_note_no", deliveryNote)
                    obj.cmd.Parameters.AddWithValue("@vehicle_number", vehicleNo)
                    obj.cmd.Parameters.AddWithValue("@driver_name", driver)
                    obj.cmd.Parameters.AddWithValue("@quantity_liters", qty)
                    obj.cmd.Parameters.AddWithValue("@unit_cost", unitCost)
                    obj.cmd.Parameters.AddWithValue("@sub_total", sub_tot)
                    obj.cmd.Parameters.AddWithValue("@discount_type", disc_type)
                    obj.cmd.Parameters.AddWithValue("@discount_amt", disc)
                    obj.cmd.Parameters.AddWithValue("@gross_amt", gross_amnt)
                    obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", vat_amnt)
                    obj.cmd.Parameters.AddWithValue("@sgst_amount", sgst_amnt)
                    obj.cmd.Parameters.AddWithValue("@igst_amount", igst_amnt)
                    obj.cmd.Parameters.AddWithValue("@cess_amount", cess_amnt)
                    obj.cmd.Parameters.AddWithValue("@net_amt", net_amnt)
                    obj.cmd.Parameters.AddWithValue("@received_by", Val(UserId))
                    obj.cmd.Parameters.AddWithValue("@notes", note)
                    obj.cmd.Parameters.AddWithValue("@financial_year", finyr)
                    obj.cmd.Parameters.AddWithValue("@username", Val(UserId))

                    ' editeddate is set by NOW() inside the statement, so no @editeddate parameter
                    ' is added here. The update is limited by id and the company and branch
                    ' filter, as in the first branch.
                    obj.execon("UPDATE public.petrol_station_fuel_purchases SET voucher_no=@voucher_no, date=@date, client_id=@client_id, tank_id=@tank_id, supplier_invoice_no=@supplier_invoice_no, delivery_note_no=@delivery_note_no, vehicle_number=@vehicle_number, driver_name=@driver_name, quantity_liters=@quantity_liters, unit_cost=@unit_cost, sub_total=@sub_total, discount_type=@discount_type, discount_amt=@discount_amt, gross_amt=@gross_amt, vat_cgst_amount=@vat_cgst_amount, sgst_amount=@sgst_amount, igst_amount=@igst_amount, cess_amount=@cess_amount, net_amt=@net_amt, received_by=@received_by, notes=@notes, financial_year=@financial_year, username=@username, editeddate=NOW() WHERE id=@id AND " & GetCompanyBranchFilter(""))
                    clear()
                    datafetch()
                Else
                    ' As with the first insert, company and branch come from the current ids.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    obj.cmd.Parameters.AddWithValue("@voucher_no", vchrno)
                    obj.cmd.Parameters.AddWithValue("@date", purchaseDatePicker.Value)
                    obj.cmd.Parameters.AddWithValue("@client_id", client)
                    obj.cmd.Parameters.AddWithValue("@tank_id", tank)
                    obj.cmd.Parameters.AddWithValue("@supplier_invoice_no", supplierInvoice)
                    obj.cmd.Parameters.AddWithValue("@delivery_note_no", deliveryNote)
                    obj.cmd.Parameters.AddWithValue("@vehicle_number", vehicleNo)
                    obj.cmd.Parameters.AddWithValue("@driver_name", driver)
                    obj.cmd.Parameters.AddWithValue("@quantity_liters", qty)
                    obj.cmd.Parameters.AddWithValue("@unit_cost", unitCost)
                    obj.cmd.Parameters.AddWithValue("@sub_total", sub_tot)
                    obj.cmd.Parameters.AddWithValue("@discount_type", disc_type)
                    obj.cmd.Parameters.AddWithValue("@discount_amt", disc)
                    obj.cmd.Parameters.AddWithValue("@gross_amt", gross_amnt)
                    obj.cmd.Parameters.AddWithValue("@vat_cgst_amount", vat_amnt)
                    obj.cmd.Parameters.AddWithValue("@sgst_amount", sgst_amnt)
                    obj.cmd.Parameters.AddWithValue("@igst_amount", igst_amnt)
                    obj.cmd.Parameters.AddWithValue("@cess_amount", cess_amnt)
                    obj.cmd.Parameters.AddWithValue("@net_amt", net_amnt)
                    obj.cmd.Parameters.AddWithValue("@received_by", Val(UserId))
                    obj.cmd.Parameters.AddWithValue("@notes", note)
                    obj.cmd.Parameters.AddWithValue("@financial_year", finyr)
                    obj.cmd.Parameters.AddWithValue("@username", Val(UserId))

                    ' editeddate is filled by NOW() in VALUES, which keeps the column list one
                    ' longer than the parameter list above.
                    obj.execon("INSERT INTO public.petrol_station_fuel_purchases (company,branch,voucher_no,date,client_id,tank_id,supplier_invoice_no,delivery_note_no,vehicle_number,driver_name,quantity_liters,unit_cost,sub_total,discount_type,discount_amt,gross_amt,vat_cgst_amount,sgst_amount,igst_amount,cess_amount,net_amt,received_by,notes,financial_year,username,editeddate) VALUES (@company,@branch,@voucher_no,@date,@client_id,@tank_id,@supplier_invoice_no,@delivery_note_no,@vehicle_number,@driver_name,@quantity_liters,@unit_cost,@sub_total,@discount_type,@discount_amt,@gross_amt,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount,@net_amt,@received_by,@notes,@financial_year,@username,NOW())")
                    ' The voucher number advances only when this insert path runs.
                    IncrementVoucherMasterNumber()
                    clear()
                    datafetch()
                End If
            End If
        Catch ex As Exception
            ' Every failure is reported in one message box with the exception text, and the
            ' exception is not rethrown.
            MsgBox("Error saving fuel purchase: " & ex.Message, MsgBoxStyle.OkOnly, "Save Error")
        End Try
    End Sub

#End Region
End Class
