' Holds the fuel purchase form's voucher numbering, amount totals, record list and save entry
' point. GenerateNextVoucherNo reads the purchase invoice prefix and counter from
' voucher_type_master into shared fields, and IncrementVoucherMasterNumber writes the counter
' back. Each query is built in either SQL Server or PostgreSQL syntax, depending on whether the
' selected server is the default one. Edits to quantity, cost or discount rerun CalculateTotals,
' which fills the amount boxes. Saving validates the inputs and permissions, recalculates, then
' opens a modal Checkout dialog that receives the supplier, net amount, voucher number and voucher
' type id.
Partial Public Class PetrolStation_FuelPurchaseForm
    Inherits System.Windows.Forms.Form

#Region "Next Voucher Number Logic"
    ''' <summary>
    ''' Builds the displayed voucher number as prefix plus stored counter plus one, so prefix "PI"
    ''' with counter 41 gives "PI42". If no row is found or the query throws, it falls back to
    ''' number 1 with an empty prefix and an empty voucherTypeId.
    ''' </summary>
    Private Sub GenerateNextVoucherNo()
        Try
            obj.cmd.Parameters.Clear()
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT [voucher_prefix], [voucher_no_start], [id] FROM [voucher_type_master] WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = N'Purchase Invoice'")
            Else
                obj.gettable("SELECT voucher_prefix, voucher_no_start, id FROM public.voucher_type_master WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = 'Purchase Invoice'")
            End If
            If obj.dt.Rows.Count > 0 Then
                INV_ABR = If(IsDBNull(obj.dt.Rows(0)(0)), "", obj.dt.Rows(0)(0).ToString())
                ' A NULL counter is read as "0", so a fresh voucher type starts at 1.
                nextVoucherNumber = Val(If(IsDBNull(obj.dt.Rows(0)(1)), "0", obj.dt.Rows(0)(1).ToString())) + 1
                voucherTypeId = If(IsDBNull(obj.dt.Rows(0)(2)), "", obj.dt.Rows(0)(2).ToString())
                voucherNotxt.Text = INV_ABR & nextVoucherNumber.ToString()
            Else
                INV_ABR = ""
                nextVoucherNumber = 1
                voucherTypeId = ""
                voucherNotxt.Text = "1"
            End If
        Catch ex As Exception
            INV_ABR = ""
            nextVoucherNumber = 1
            voucherTypeId = ""
            voucherNotxt.Text = "1"
        End Try
    End Sub

    ''' <summary>
    ''' Stores nextVoucherNumber as the new counter, so the next GenerateNextVoucherNo offers that
    ''' value plus one. Exceptions are swallowed, so a failed update gives no message.
    ''' </summary>
    Private Sub IncrementVoucherMasterNumber()
        Try
            obj.cmd.Parameters.Clear()
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.cmd.Parameters.AddWithValue("@nextNo", nextVoucherNumber)
                obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @nextNo WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = N'Purchase Invoice'")
            Else
                obj.execon("UPDATE public.voucher_type_master SET voucher_no_start = " & nextVoucherNumber & " WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = 'Purchase Invoice'")
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Totals Calculation"
    ''' <summary>
    ''' Text that fails Decimal.TryParse leaves its value at 0, so blank or invalid boxes give zero
    ''' totals instead of errors.
    ''' </summary>
    Private Sub CalculateTotals()
        Dim qty As Decimal = 0
        Dim unitCost As Decimal = 0
        Dim disc As Decimal = 0
        Decimal.TryParse(qtytxt.Text.Trim(), qty)
        Decimal.TryParse(unitCosttxt.Text.Trim(), unitCost)
        Decimal.TryParse(discounttxt.Text.Trim(), disc)

        Dim costNoTax As Decimal = GetCostWithoutTax(unitCost)
        Dim subTotal As Decimal = Math.Round(qty * costNoTax, 2)
        ' Index 1 of discTypeCombo means a percentage and any other index means a fixed amount:
        ' with subTotal 200 and disc 5, this gives 10.00 as a percentage or 5.00 as an amount.
        Dim discAmount As Decimal = If(discTypeCombo.SelectedIndex = 1, Math.Round(subTotal * (disc / 100), 2), Math.Round(disc, 2))
        ' The discount is capped at the subtotal, so grossAmt never goes below zero.
        If discAmount > subTotal Then discAmount = subTotal

        Dim grossAmt As Decimal = Math.Round(subTotal - discAmount, 2)
        Dim vatAmt As Decimal = Math.Round(grossAmt * (vatPct / 100), 2)
        ' SGST, IGST and cess are charged only when IsIndia() is true; otherwise they stay at zero
        ' and only VAT applies.
        Dim sgstAmt As Decimal = If(IsIndia(), Math.Round(grossAmt * (sgstPct / 100), 2), 0D)
        Dim igstAmt As Decimal = If(IsIndia(), Math.Round(grossAmt * (igstPct / 100), 2), 0D)
        Dim cessAmt As Decimal = If(IsIndia(), Math.Round(grossAmt * (cessPct / 100), 2), 0D)

        Dim netAmt As Decimal = Math.Round(grossAmt + vatAmt + sgstAmt + igstAmt + cessAmt, 2)

        ' With no discount, outside India and with positive VAT, the unit cost is treated as
        ' VAT-inclusive and the tax is backed out of it. For example, qty 10 at 11.50 with 15% VAT
        ' gives net 115.00, gross 100.00 and VAT 15.00, and subTotal is set equal to gross.
        If discAmount = 0D AndAlso Not IsIndia() AndAlso vatPct > 0D Then
            netAmt = Math.Round(qty * unitCost, 2)
            grossAmt = Math.Round(netAmt / (1 + vatPct / 100), 2)
            subTotal = grossAmt
            vatAmt = Math.Round(netAmt - grossAmt, 2)
        End If

        ' Every amount is shown with exactly two decimals.
        subTotaltxt.Text = subTotal.ToString("0.00")
        grossAmttxt.Text = grossAmt.ToString("0.00")
        vatAmttxt.Text = vatAmt.ToString("0.00")
        sgstAmttxt.Text = sgstAmt.ToString("0.00")
        igstAmttxt.Text = igstAmt.ToString("0.00")
        cessAmttxt.Text = cessAmt.ToString("0.00")
        netAmttxt.Text = netAmt.ToString("0.00")
    End Sub

    ''' <summary>
    ''' Any change to quantity, unit cost, discount value or discount type recalculates all the
    ''' totals straight away.
    ''' </summary>
    Private Sub AmountInputs_TextChanged(sender As Object, e As EventArgs) Handles qtytxt.TextChanged,
                                                                                     unitCosttxt.TextChanged,
                                                                                     discTypeCombo.SelectedIndexChanged,
                                                                                     discounttxt.TextChanged
        CalculateTotals()
    End Sub
#End Region

#Region "Data Fetch"
    ''' <summary>
    ''' Returns the selected value as an Integer only when it is numeric and above zero; otherwise
    ''' it returns DBNull.Value, which callers test with Is. Conversion errors are swallowed, so
    ''' they also give DBNull.Value.
    ''' </summary>
    Private Function GetSelectedComboId(cmb As ComboBox) As Object
        Try
            If cmb.SelectedValue IsNot Nothing AndAlso IsNumeric(cmb.SelectedValue) Then
                Dim id As Integer = CInt(cmb.SelectedValue)
                If id > 0 Then Return id
            End If
        Catch
        End Try
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Fills records_Gridview with this company and branch's purchases, newest id first. The unit
    ''' cost column is net_amt divided by quantity, so net 230 over 100 litres shows 2.300. When
    ''' quantity is 0, NULLIF yields NULL and the stored unit cost is shown instead.
    ''' </summary>
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim query As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Arabic column headers are used only on the SQL Server path; the PostgreSQL query
                ' always returns English headers.
                If language = "AR" Then
                    query = "SELECT A.Id AS [id], A.voucher_no AS [رقم السند], A.[date] AS [التاريخ], ISNULL(L.ledger_name, '') AS [المورد], ISNULL(T.TankName, '') AS [الخزان], ISNULL(A.SupplierInvoiceNo, '') AS [فاتورة المورد], A.QuantityLiters AS [الكمية], CAST(ROUND(ISNULL(A.net_amt / NULLIF(A.QuantityLiters, 0), A.UnitCost), 3) AS DECIMAL(18, 3)) AS [التكلفة], CAST(ROUND(A.net_amt, 2) AS DECIMAL(18, 2)) AS [الصافي] FROM [PetrolStation_FuelPurchases] A LEFT JOIN [account_ledger] L ON A.clientID = L.id LEFT JOIN [PetrolStation_Tanks] T ON A.TankID = T.Id WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.Id DESC"
                Else
                    query = "SELECT A.Id AS [id], A.voucher_no AS [Voucher No], A.[date] AS [Date], ISNULL(L.ledger_name, '') AS [Supplier], ISNULL(T.TankName, '') AS [Tank], ISNULL(A.SupplierInvoiceNo, '') AS [Supplier Inv #], A.QuantityLiters AS [Qty (L)], CAST(ROUND(ISNULL(A.net_amt / NULLIF(A.QuantityLiters, 0), A.UnitCost), 3) AS DECIMAL(18, 3)) AS [Unit Cost], CAST(ROUND(A.net_amt, 2) AS DECIMAL(18, 2)) AS [Net Amount] FROM [PetrolStation_FuelPurchases] A LEFT JOIN [account_ledger] L ON A.clientID = L.id LEFT JOIN [PetrolStation_Tanks] T ON A.TankID = T.Id WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.Id DESC"
                End If
            Else
                query = "SELECT A.id AS id, A.voucher_no AS ""Voucher No"", A.date AS ""Date"", COALESCE(L.ledger_name, '') AS ""Supplier"", COALESCE(T.tank_name, '') AS ""Tank"", COALESCE(A.supplier_invoice_no, '') AS ""Supplier Inv #"", A.quantity_liters AS ""Qty (L)"", ROUND(COALESCE(A.net_amt / NULLIF(A.quantity_liters, 0), A.unit_cost), 3) AS ""Unit Cost"", ROUND(A.net_amt, 2) AS ""Net Amount"" FROM public.petrol_station_fuel_purchases A LEFT JOIN public.account_ledger L ON A.client_id = L.id LEFT JOIN public.petrol_station_tanks T ON A.tank_id = T.id WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.id DESC"
            End If
            obj.gettable(query)
            If obj.dt.Rows.Count > 0 Then
                ' The grid is unbound and refreshed before the new table is bound, and the buttons
                ' and hidden columns are applied only after binding.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
            Else
                ' An empty result clears the grid without adding buttons.
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.OkOnly, "Data Fetch Error")
        End Try
    End Sub
#End Region

#Region "Save"
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            saveButtonFunction()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' The isSaving flag and the disabled button block a second run while one is in progress. The
    ''' Finally block resets both on every exit, including early validation returns.
    ''' </summary>
    Private Sub saveButtonFunction()
        If isSaving Then Return
        isSaving = True
        savebtn.Enabled = False
        Try
            Dim vchNo As String = voucherNotxt.Text.Trim()
            If String.IsNullOrEmpty(vchNo) Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال رقم السند", "Voucher No is required."),
                                "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                voucherNotxt.Focus()
                Return
            End If
            ' A tank must be selected; a missing or non-positive id counts as no selection.
            If GetSelectedComboId(tankCombo) Is DBNull.Value Then
                MessageBox.Show(If(language = "AR", "يرجى اختيار الخزان", "Please select a Tank."),
                                "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                tankCombo.Focus()
                Return
            End If
            Dim qty As Decimal = 0
            ' Quantity must be above zero, while unit cost may be zero but not negative.
            If Decimal.TryParse(qtytxt.Text.Trim(), qty) = False OrElse qty <= 0 Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال كمية صحيحة أكبر من صفر", "Please enter a valid Quantity greater than 0."),
                                "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                qtytxt.Focus()
                Return
            End If
            Dim uc As Decimal = 0
            If Decimal.TryParse(unitCosttxt.Text.Trim(), uc) = False OrElse uc < 0 Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال تكلفة وحدة صحيحة", "Please enter a valid non-negative Unit Cost."),
                                "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                unitCosttxt.Focus()
                Return
            End If

            ' An empty permission counts as full permission, and the check ignores case and
            ' surrounding spaces. A positive currentId means an edit, which "add" rights do not
            ' allow; new records are refused only for "deny" and "read".
            Dim perm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
            If currentId > 0 Then
                If perm = "deny" OrElse perm = "read" OrElse perm = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
            Else
                If perm = "deny" OrElse perm = "read" Then
                    MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
            End If

            ' Totals are recalculated first so netAmttxt matches the validated inputs before it is
            ' handed to Checkout.
            CalculateTotals()
            save1()
        Catch e As Exception
            MsgBox("Error saving fuel purchase: " & e.Message, MsgBoxStyle.OkOnly, "Save Error")
        Finally
            isSaving = False
            savebtn.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Sets the shared parent voucher to "Purchase Invoice", then shows Checkout modally with this
    ''' form as owner. The dialog is disposed when the Using block ends.
    ''' </summary>
    Sub save1()
        Try
            Class_sharedData.ParentVoucher = "Purchase Invoice"
            Using checkoutForm As Checkout = New Checkout()
            checkoutForm.formName = "PetrolFuelPurchase"
            Dim ledId As Object = GetSupplierLedgerId()
            ' When GetSupplierLedgerId returns DBNull.Value, Checkout gets an empty ledger id
            ' string.
            checkoutForm.client_ledger_id = If(ledId Is DBNull.Value, "", ledId.ToString())
            ' The net payable label takes the text already formatted to two decimals by
            ' CalculateTotals.
            checkoutForm.checkout_net_payable_lbl.Text = netAmttxt.Text
            checkoutForm.voucher_no = voucherNotxt.Text.Trim()
            checkoutForm.voucherId = voucherTypeId
            checkoutForm.checkout_save_btn.Focus()
            checkoutForm.Owner = Me
            checkoutForm.ShowDialog()
            End Using
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
#End Region

End Class
