' Loads, deletes, clears and steps through fuel purchase records on the form, and filters
' keystrokes in its input boxes. A grid click, a voucher search or the back and forward buttons
' each end in getData, which fills the controls from one row chosen by currentId. Every query
' shares the parameter collection on obj.cmd and the result table obj.dt, so parameters are
' cleared and re-added before each call and obj.dt is read right after it. Each statement is
' written twice: bracketed names when default_Db_server equals selected_Db_server, otherwise the
' public schema with snake_case columns.
Imports Npgsql

Partial Public Class PetrolStation_FuelPurchaseForm
    Inherits System.Windows.Forms.Form

#Region "Delete Record"
    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        ' Negative indexes come from header clicks, so those clicks do nothing.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim columnName As String = records_Gridview.Columns(e.ColumnIndex).Name
            ' A missing or empty permission is treated as "full permission", so it passes the
            ' delete check below.
            Dim currentPermission As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

            ' ================== EDIT BUTTON ==================
            If columnName = "editBtn" Then
                ' If parsing fails, TryParse leaves currentId at 0 before getData runs.
                Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), currentId)
                getData()

                ' ================== DELETE BUTTON ==================
            ElseIf columnName = "delBtn" Then
                ' Only these four levels block deletion; any other value, including the default
                ' "full permission", goes on to the delete.
                If currentPermission = "deny" OrElse
                    currentPermission = "read" OrElse
                    currentPermission = "add" OrElse
                    currentPermission = "modify" Then
                    MessageBox.Show(DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                Try
                    Dim deleteId As Integer = 0
                    Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), deleteId)

                    If MsgBox(DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' The command object is shared, so old parameters are removed before @id
                        ' is bound.
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", deleteId)

                        ' Delete from database
                        If default_Db_server = selected_Db_server Then
                            ' The condition from GetCompanyBranchFilter is ANDed on, so the id
                            ' alone does not decide which rows are removed.
                            obj.execon("DELETE FROM [PetrolStation_FuelPurchases] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
                        Else
                            obj.execon("DELETE FROM public.petrol_station_fuel_purchases WHERE id = @id AND " & GetCompanyBranchFilter(""))
                        End If

                        ' The form is reset before datafetch runs, so a deleted record does not
                        ' stay in the input fields.
                        clear()
                        datafetch()
                    End If
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub
#End Region

#Region "Get Record Based On ID"
    Private Sub getData()
        Try
            'get record based on id
            obj.cmd.Parameters.Clear()
            ' The record is chosen by currentId, which the grid click or LoadByVoucherNo sets
            ' beforehand.
            obj.cmd.Parameters.AddWithValue("@id", currentId)
            If default_Db_server = selected_Db_server Then
                obj.gettable("SELECT voucher_no, [date], clientID, TankID, SupplierInvoiceNo, DeliveryNoteNo, VehicleNumber, DriverName, QuantityLiters, UnitCost, discount_type, discount_amt, Notes FROM [PetrolStation_FuelPurchases] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT voucher_no, date, client_id, tank_id, supplier_invoice_no, delivery_note_no, vehicle_number, driver_name, quantity_liters, unit_cost, discount_type, discount_amt, notes FROM public.petrol_station_fuel_purchases WHERE id = @id AND " & GetCompanyBranchFilter(""))
            End If

            ' Columns are read by position 0 to 12, so both SELECT lists must keep the same column
            ' order.
            If obj.dt.Rows.Count > 0 Then

                With obj.dt.Rows(0)
                    voucherNotxt.Text = If(Not IsDBNull(.Item(0)), .Item(0).ToString(), "")
                    ' A null date leaves the picker at its current value.
                    If Not IsDBNull(.Item(1)) Then purchaseDatePicker.Value = Convert.ToDateTime(.Item(1))
                    If Not IsDBNull(.Item(2)) AndAlso IsNumeric(.Item(2)) Then
                        ' The supplier is matched by its numeric id; a null or non-numeric value
                        ' leaves no supplier selected.
                        supplierCombo.SelectedValue = CInt(.Item(2))
                    Else
                        supplierCombo.SelectedIndex = -1
                        supplierCombo.Text = ""
                    End If
                    If Not IsDBNull(.Item(3)) AndAlso IsNumeric(.Item(3)) Then
                        tankCombo.SelectedValue = CInt(.Item(3))
                    ElseIf tankCombo.Items.Count > 0 Then
                        tankCombo.SelectedIndex = 0
                    End If
                    supplierInvtxt.Text = If(Not IsDBNull(.Item(4)), .Item(4).ToString(), "")
                    deliveryNotetxt.Text = If(Not IsDBNull(.Item(5)), .Item(5).ToString(), "")
                    vehicleNotxt.Text = If(Not IsDBNull(.Item(6)), .Item(6).ToString(), "")
                    driverNametxt.Text = If(Not IsDBNull(.Item(7)), .Item(7).ToString(), "")
                    qtytxt.Text = If(Not IsDBNull(.Item(8)), Convert.ToDecimal(.Item(8)).ToString("0.00"), "0.00")
                    Dim uCost As Decimal = If(Not IsDBNull(.Item(9)), Convert.ToDecimal(.Item(9)), 0)
                    ' The stored cost is displayed through GetCostWithTax with three decimals, not
                    ' as the raw column value.
                    unitCosttxt.Text = GetCostWithTax(uCost).ToString("0.000")
                    ' Val turns the text into a number; only 1 selects index 1, so "1" gives 1
                    ' while 0, 2 or null give 0.
                    Dim discType As Integer = If(Not IsDBNull(.Item(10)), Val(.Item(10).ToString()), 0)
                    discTypeCombo.SelectedIndex = If(discType = 1, 1, 0)
                    discounttxt.Text = If(Not IsDBNull(.Item(11)), Convert.ToDecimal(.Item(11)).ToString("0.00"), "0.00")
                    notestxt.Text = If(Not IsDBNull(.Item(12)), .Item(12).ToString(), "")

                    ' Totals are recalculated only after every field is filled, so they match the
                    ' loaded values.
                    CalculateTotals()
                    qtytxt.Focus()
                End With
            Else
                ' When no row matches, clear resets the form and sets currentId back to 0.
                clear()
            End If
        Catch ex As Exception
            MsgBox($"Error loading fuel purchase details: {ex.Message}", MsgBoxStyle.OkOnly, "Data Load Error")
        End Try
    End Sub
#End Region

#Region "Clear"
    Public Sub clear()
        ' A currentId of 0 means no stored record is loaded.
        currentId = 0

        ' clear texboxds / combos
        purchaseDatePicker.Value = DateTime.Now
        ' Fills the voucher box with a new number, which overwrites any number the navigation
        ' buttons set earlier.
        GenerateNextVoucherNo()
        supplierCombo.SelectedIndex = -1
        supplierCombo.Text = ""
        If tankCombo.Items.Count > 0 Then tankCombo.SelectedIndex = 0
        supplierInvtxt.Text = ""
        deliveryNotetxt.Text = ""
        vehicleNotxt.Text = ""
        driverNametxt.Text = ""
        notestxt.Text = ""
        discTypeCombo.SelectedIndex = 0
        qtytxt.Text = "0.00"
        unitCosttxt.Text = "0.000"
        discounttxt.Text = "0.00"
        ' Totals are recalculated after quantity, cost and discount are reset to zero.
        CalculateTotals()

        Me.ActiveControl = supplierCombo
    End Sub
#End Region

#Region "Numeric Field 2 Decimal Places Validation"
    ''' <summary>
    ''' Enter moves focus to the next control. Otherwise only digits, control keys such as
    ''' Backspace, and a single decimal point get through, so minus signs and letters are blocked.
    ''' </summary>
    Private Sub NumericDecimal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles qtytxt.KeyPress, unitCosttxt.KeyPress, discounttxt.KeyPress
        ' 1. Allow 'Enter' key to move forward
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ' The arguments mean forward, tab stops only, nested controls included, and wrap
            ' around at the end.
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
            Return
        End If

        ' 2. Validate allowed characters
        Dim txt As TextBox = CType(sender, TextBox)

        ' Check if character is a Control (Backspace) or Digit
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            ' Allow Decimal Point only if it doesn't already exist
            If e.KeyChar = "." Then
                ' A second point is rejected by checking the text already in the box.
                If txt.Text.Contains(".") Then
                    e.Handled = True
                End If
            Else
                ' Block everything else (Letters, Symbols)
                e.Handled = True
            End If
        End If
    End Sub
#End Region

#Region "All texts Fields Validation"
    Private Sub TextField_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles _
        voucherNotxt.KeyPress, supplierInvtxt.KeyPress, deliveryNotetxt.KeyPress,
        vehicleNotxt.KeyPress, driverNametxt.KeyPress, notestxt.KeyPress

        ' Enter moves focus to the next control; every other key reaches the box unchanged.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub
#End Region

#Region "Buttons"
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        datafetch()
    End Sub

    Private Sub supplierSearchbtn_Click(sender As Object, e As EventArgs) Handles supplierSearchbtn.Click
        ' Using disposes the lookup form once its modal dialog closes. With a 1920×1040 working
        ' area at 0,0, the bounds become 5, 0, 1905, 790.
        Using detailForm As New ClientDetailForm()
            detailForm.ParentGroup_String = "Sundry Creditors"
            detailForm.to_form = "PetrolFuelPurchase"
            detailForm.Owner = Me
            ' Calculate custom bounds: x, y, width, height
            Dim screenBounds As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' X: Left + 5
            ' Y: Top (0)
            ' Width: Screen Width - 15
            ' Height: Screen Height - 250
            detailForm.SetBounds(screenBounds.Left + 5, screenBounds.Top, screenBounds.Width - 15, screenBounds.Height - 250)
            detailForm.ShowDialog()
        End Using

    End Sub

    Private Sub new_supplier_btn_Click(sender As Object, e As EventArgs) Handles new_supplier_btn.Click
        accountLedgerForm.ledgerGroup_String = "Sundry Creditors"
        accountLedgerForm.parentGroupCombo.Enabled = False
        accountLedgerForm.Owner = Me
        accountLedgerForm.ShowDialog()
        ' Suppliers are reloaded after the dialog closes, so the combo reflects changes made
        ' there.
        LoadSuppliersCombo()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when a row with this voucher number is found and handed to getData. If
    ''' several rows match, the first one is used. Any exception is swallowed and gives False.
    ''' </summary>
    Private Function LoadByVoucherNo(vNo As String) As Boolean
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@vno", vNo)

            If default_Db_server = selected_Db_server Then
                obj.gettable("SELECT Id FROM [PetrolStation_FuelPurchases] WHERE voucher_no = @vno AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT id FROM public.petrol_station_fuel_purchases WHERE voucher_no = @vno AND " & GetCompanyBranchFilter(""))
            End If

            If obj.dt.Rows.Count > 0 Then
                Integer.TryParse(obj.dt.Rows(0).Item(0).ToString(), currentId)
                getData()
                Return True
            End If
        Catch
        End Try
        Return False

    End Function

    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click
        Try
            Dim newVoucherNo As Long
            If INV_ABR <> "" Then
                ' Removes the prefix, then Val reads the leading number. For example, if the
                ' prefix were "PI", "PI12" gives 12, which becomes "PI11".
                newVoucherNo = Val(Replace(voucherNotxt.Text, INV_ABR, ""))
                ' Numbers of 1 or less are not decremented, so going back stops at voucher 1.
                If newVoucherNo > 1 Then
                    newVoucherNo -= 1
                    voucherNotxt.Text = INV_ABR & newVoucherNo.ToString()
                    If Not LoadByVoucherNo(voucherNotxt.Text) Then
                        clear()
                        ' clear regenerates the voucher number, so the number being stepped to is
                        ' written back after it.
                        voucherNotxt.Text = INV_ABR & newVoucherNo.ToString()
                    End If
                End If
            Else
                newVoucherNo = Val(voucherNotxt.Text)
                If newVoucherNo > 1 Then
                    newVoucherNo -= 1
                    voucherNotxt.Text = newVoucherNo.ToString()
                    If Not LoadByVoucherNo(voucherNotxt.Text) Then
                        clear()
                        voucherNotxt.Text = newVoucherNo.ToString()
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click
        Try
            ' The query below takes no parameters, so stale ones are removed first.
            obj.cmd.Parameters.Clear()
            ' Get max voucher no
            If default_Db_server = selected_Db_server Then
                ' voucher_no_start for 'Purchase Invoice' is treated as the highest number
                ' reachable by stepping forward.
                obj.gettable("SELECT voucher_no_start FROM [voucher_type_master] WHERE voucher_name = N'Purchase Invoice' AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT voucher_no_start FROM public.voucher_type_master WHERE voucher_name = 'Purchase Invoice' AND " & GetCompanyBranchFilter(""))
            End If

            Dim maxVoucherNo As Long = 0
            ' If there is no row or the value is null, the limit stays 0, so any positive voucher
            ' number returns without moving.
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                maxVoucherNo = Val(obj.dt.Rows(0)(0).ToString())
            End If

            Dim newVoucherNo As Long
            If INV_ABR <> "" Then
                newVoucherNo = Val(Replace(voucherNotxt.Text, INV_ABR, ""))
            Else
                newVoucherNo = Val(voucherNotxt.Text)
            End If

            ' With a limit of 20: a current 25 does nothing, 20 clears to a new voucher, and 7
            ' moves to 8.
            If newVoucherNo > maxVoucherNo Then Return
            If newVoucherNo = maxVoucherNo Then
                clear()
            Else
                newVoucherNo += 1
                ' When INV_ABR is empty, this concatenation produces the plain number.
                voucherNotxt.Text = INV_ABR & newVoucherNo.ToString()
                If Not LoadByVoucherNo(voucherNotxt.Text) Then
                    clear()
                    ' Writes the stepped number back after clear overwrote it with a generated
                    ' one.
                    voucherNotxt.Text = INV_ABR & newVoucherNo.ToString()
                End If
            End If
        Catch
        End Try

    End Sub

    Private Sub edit_Click(sender As Object, e As EventArgs) Handles edit.Click
        VoucherSerachPanel.BringToFront()
        VoucherSerachPanel.Visible = True
        ' Integer division centers the panel in the client area.
        VoucherSerachPanel.Left = (Me.ClientSize.Width - VoucherSerachPanel.Width) \ 2
        VoucherSerachPanel.Top = (Me.ClientSize.Height - VoucherSerachPanel.Height) \ 2
        invalid_number_labl.Visible = False
        Edittxt.Text = ""
        Edittxt.Focus()
    End Sub

    Private Sub SearchVoucherByPanel()
        Dim vNo As String = Edittxt.Text.Trim()

        ' Empty or whitespace-only input is rejected before any query runs.
        If String.IsNullOrEmpty(vNo) Then
            MsgBox("Please enter valid number", MsgBoxStyle.Information, "Error")
            Return
        End If

        ' On success the panel hides. On failure the text is selected so a new number can be typed
        ' straight over it.
        If LoadByVoucherNo(vNo) Then
            invalid_number_labl.Visible = False
            VoucherSerachPanel.Visible = False
        Else
            invalid_number_labl.Visible = True
            Edittxt.Focus()
            Edittxt.SelectAll()
        End If
    End Sub

    Private Sub Okbtnpanel_Click(sender As Object, e As EventArgs) Handles Okbtnpanel.Click
        SearchVoucherByPanel()
    End Sub

    Private Sub Edittxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Edittxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            SearchVoucherByPanel()
        End If
    End Sub

    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        VoucherSerachPanel.Visible = False
        ' Closing the search panel also resets the form to a new record.
        clear()
    End Sub
#End Region

End Class
