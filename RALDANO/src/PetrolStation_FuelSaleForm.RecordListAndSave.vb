' Lists recorded fuel sales in a grid and saves a new or edited sale by passing it to a modal
' Checkout dialog. datafetch builds one of three listing queries: SQL Server with Arabic headers,
' SQL Server with English headers, or PostgreSQL. It binds the result, and ArrangeGridColumns then
' sizes the columns by position. A save runs savebtn_Click, then saveButtonFunction for
' validation, permissions and totals, then save1, which resolves a client ledger through
' GetClientLedgerId and opens Checkout. Every query goes through obj.cmd, so parameters are
' cleared before each one, and the isSaving flag blocks a second save while one is running.
Partial Public Class PetrolStation_FuelSaleForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an Object: the combo's selected id, else a ledger whose English or Arabic name
    ''' matches the typed text exactly, else a cash ledger, else DBNull.Value, so callers must test
    ''' against DBNull rather than Nothing or 0.
    ''' </summary>
    Private Function GetClientLedgerId()
        Dim selected = GetSelectedComboId(clientCombo)
        ' If selected is a valid ID, return it
        If selected IsNot DBNull.Value Then
            Return selected
        End If

        Try
            ' Fallback: Search by text if ID is NULL
            Dim ledgerName = clientCombo.Text.Trim()
            If Not String.IsNullOrEmpty(ledgerName) Then
                ' obj.cmd is reused across queries, so leftover parameters from an earlier call
                ' are removed before @name is added.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@name", ledgerName)

                ' When the default server equals the selected one, the SQL Server form is used
                ' (TOP 1, bracketed names); otherwise the PostgreSQL form (public schema, LIMIT
                ' 1).
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    obj.gettable("SELECT TOP 1 id FROM [account_ledger] WHERE (ledger_name = @name OR ledger_name_ar = @name) AND " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT id FROM public.account_ledger WHERE (ledger_name = @name OR ledger_name_ar = @name) AND " & GetCompanyBranchFilter("") & " LIMIT 1")
                End If

                If obj.dt.Rows.Count > 0 Then
                    ' Only a numeric id above zero is accepted here; a zero or non-numeric value
                    ' falls through to the cash-ledger lookup below.
                    If IsNumeric(obj.dt.Rows(0)(0)) Then
                        Dim id = CInt(obj.dt.Rows(0)(0))
                        If id > 0 Then Return id
                    End If
                End If
            End If

            ' Final fallback: Try "Cash A/c" for walk-in sales
            obj.cmd.Parameters.Clear()
            ' The two lookups differ: SQL Server matches the exact name 'Cash A/c' under the
            ' branch filter, while PostgreSQL matches any name containing "Cash"
            ' case-insensitively within the company, comparing the company id as text.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT id FROM [account_ledger] WHERE ledger_name = N'Cash A/c' AND " & GetCompanyBranchFilter(""))
            Else
                obj.cmd.Parameters.AddWithValue("@companyId", CompanyId)
                obj.gettable("SELECT id FROM public.account_ledger WHERE ledger_name ILIKE '%Cash%' AND CAST(company_name_id AS TEXT) = @companyId LIMIT 1")
            End If

            ' The first row is taken; any exception raised by either lookup is swallowed and the
            ' method ends at the DBNull return.
            If obj.dt.Rows.Count > 0 Then
                If IsNumeric(obj.dt.Rows(0)(0)) Then
                    Return CInt(obj.dt.Rows(0)(0))
                End If
            End If
        Catch
            ' Silent fallback
        End Try

        ' DBNull means no ledger was found; save1 turns it into an empty string for Checkout.
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Unit Price is derived as net_amt / quantity, and NULLIF turns a zero quantity into NULL so
    ''' it falls back to the stored unit price, e.g. net 105.50 over 25 L gives 4.220, while 0 L
    ''' shows UnitPrice.
    ''' </summary>
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim query As String
            ' Arabic headers are chosen only on the SQL Server path; the PostgreSQL query always
            ' uses English headers.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If language = "AR" Then
                    query = "SELECT A.Id AS [id], A.voucher_no AS [رقم السند], A.[Date] AS [التاريخ], " &
                        "ISNULL(A.vehicle_no, '') AS [رقم المركبة], ISNULL(N.NozzleName, '') AS [الفوهة], " &
                        "ISNULL(P.PumpName, '') AS [المضخة], ISNULL(F.FuelName, '') AS [نوع الوقود], " &
                        "A.QuantityLiters AS [الكمية], " &
                        "CAST(ROUND(ISNULL(A.net_amt / NULLIF(A.QuantityLiters, 0), A.UnitPrice), 3) AS DECIMAL(18, 3)) AS [السعر], " &
                        "CAST(ROUND(A.net_amt, 2) AS DECIMAL(18, 2)) AS [الصافي] " &
                        "FROM [PetrolStation_Sales] A " &
                        "LEFT JOIN [PetrolStation_Nozzles] N ON A.NozzleID = N.Id " &
                        "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id " &
                        "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id " &
                        "WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.Id DESC"
                Else
                    query = "SELECT A.Id AS [id], A.voucher_no AS [Voucher No], A.[Date] AS [Date], " &
                        "ISNULL(A.vehicle_no, '') AS [Vehicle No], ISNULL(N.NozzleName, '') AS [Nozzle], " &
                        "ISNULL(P.PumpName, '') AS [Pump], ISNULL(F.FuelName, '') AS [Fuel Type], " &
                        "A.QuantityLiters AS [Qty (L)], " &
                        "CAST(ROUND(ISNULL(A.net_amt / NULLIF(A.QuantityLiters, 0), A.UnitPrice), 3) AS DECIMAL(18, 3)) AS [Unit Price], " &
                        "CAST(ROUND(A.net_amt, 2) AS DECIMAL(18, 2)) AS [Net Amount] " &
                        "FROM [PetrolStation_Sales] A " &
                        "LEFT JOIN [PetrolStation_Nozzles] N ON A.NozzleID = N.Id " &
                        "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id " &
                        "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id " &
                        "WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.Id DESC"
                End If
            Else
                query = "SELECT A.id AS id, A.voucher_no AS ""Voucher No"", A.date AS ""Date"", " &
                    "COALESCE(A.vehicle_no, '') AS ""Vehicle No"", COALESCE(N.nozzle_name, '') AS ""Nozzle"", " &
                    "COALESCE(P.pump_name, '') AS ""Pump"", COALESCE(F.fuel_name, '') AS ""Fuel Type"", " &
                    "A.quantity_liters AS ""Qty (L)"", " &
                    "ROUND(COALESCE(A.net_amt / NULLIF(A.quantity_liters, 0), A.unit_price), 3) AS ""Unit Price"", " &
                    "ROUND(A.net_amt, 2) AS ""Net Amount"" " &
                    "FROM public.petrol_station_sales A " &
                    "LEFT JOIN public.petrol_station_nozzles N ON A.nozzle_id = N.id " &
                    "LEFT JOIN public.petrol_station_pumps P ON A.pump_id = P.id " &
                    "LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id " &
                    "WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.id DESC"
            End If
            obj.gettable(query)
            If obj.dt.Rows.Count > 0 Then
                ' The old binding is dropped and the grid refreshed before the new table is bound,
                ' so no columns from the previous result linger.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt
                ' Button columns are added after binding, and a "delBtn" column, if present, is
                ' hidden.
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
                If records_Gridview.Columns.Contains("delBtn") Then records_Gridview.Columns("delBtn").Visible = False

                ' Arrange columns
                ArrangeGridColumns()
            Else
                ' An empty result clears the grid and skips column arrangement.
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, vbOKOnly, "Data Fetch Error")
        End Try
    End Sub

    ''' <summary>
    ''' Weights are keyed by column index, not name, so they follow the select list's order with id
    ''' at index 0. Fill weights are relative, e.g. Fuel Type at 110 against Qty at 85 is about 1.3
    ''' times as wide.
    ''' </summary>
    Private Sub ArrangeGridColumns()
        ' Set the grid to fill mode so percentage weights work
        records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        ' Give the "btn" column a fixed size
        If records_Gridview.Columns.Contains("btn") Then
            records_Gridview.Columns("btn").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            records_Gridview.Columns("btn").Width = 75
        End If

        ' Relative fill weights of the data columns
        Dim weights As New Dictionary(Of Integer, Single) From {
            {1, 95.0F},  ' رقم السند
            {2, 105.0F}, ' التاريخ
            {3, 100.0F}, ' رقم المركبة
            {4, 95.0F},  ' الفوهة
            {5, 95.0F},  ' المضخة
            {6, 110.0F}, ' نوع الوقود
            {7, 85.0F},  ' الكمية
            {8, 85.0F},  ' السعر
            {9, 105.0F}  ' الصافي
        }

        For Each pair In weights
            ' The index check avoids an out-of-range access when the grid has fewer columns, and
            ' hidden columns keep their weight.
            If pair.Key < records_Gridview.Columns.Count Then
                If records_Gridview.Columns(pair.Key).Visible Then
                    records_Gridview.Columns(pair.Key).FillWeight = pair.Value
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Catches anything that escapes saveButtonFunction's own handler, such as an exception raised
    ''' from its Finally block.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            saveButtonFunction()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub saveButtonFunction()
        ' ── Re-entry guard: prevent double-click saves ─────────────
        If isSaving Then Return
        isSaving = True
        savebtn.Enabled = False

        Try
            ' ── 1. Required-field validation ─────────────────────────
            Dim voucherNo = voucherNotxt.Text.Trim()
            If String.IsNullOrEmpty(voucherNo) Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال رقم السند", "Voucher No is required."),
                            "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                voucherNotxt.Focus()
                Exit Sub
            End If

            ' A value of zero or below means no fuel type has been chosen; focus moves to the
            ' first control in the fuel type panel, if there is one.
            If selectedFuelTypeId <= 0 Then
                MessageBox.Show(If(language = "AR", "يرجى اختيار نوع الوقود", "Please select a Fuel Type."),
                            "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                If fuelTypeFlowPanel IsNot Nothing AndAlso fuelTypeFlowPanel.Controls.Count > 0 Then
                    fuelTypeFlowPanel.Controls(0).Focus()
                End If
                Exit Sub
            End If

            Dim qty As Decimal = 0
            ' Rejects text that does not parse under the current culture, as well as zero and
            ' negative quantities.
            If Not Decimal.TryParse(qtytxt.Text.Trim(), qty) OrElse qty <= 0 Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال كمية صحيحة أكبر من صفر", "Please enter a valid Quantity greater than 0."),
                            "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                qtytxt.Focus()
                Exit Sub
            End If

            ' The price is read from the currentUnitPriceWithoutTax field, not from unitPricetxt's
            ' text, and zero is accepted.
            Dim unitPriceWithoutTax = currentUnitPriceWithoutTax
            If unitPriceWithoutTax < 0 Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال سعر وحدة صحيح", "Please enter a valid non-negative Unit Price."),
                            "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                unitPricetxt.Focus()
                Exit Sub
            End If

            ' ── 2. Permission check ──────────────────────────────────
            Dim perm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
            If currentId > 0 Then
                If perm = "deny" OrElse perm = "read" OrElse perm = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                If perm = "deny" OrElse perm = "read" Then
                    MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            ' ── 3. Recalculate & save ────────────────────────────────
            CalculateTotals()
            save1()

        Catch ex As Exception
            MsgBox("Error saving fuel sale: " & ex.Message, vbOKOnly, "Save Error")
        Finally
            ' ALWAYS reset the guard — even when Checkout form is cancelled
            isSaving = False
            savebtn.Enabled = True
        End Try
    End Sub

    Public Sub save1()
        Try
            ' ParentVoucher is set in the shared data before the Checkout form is created.
            Class_sharedData.ParentVoucher = "Sales Invoice"
            Using form = New Checkout()
            form.formName = "PetrolFuelSale"
            Dim clientLedgerId = GetClientLedgerId()
            ' Checkout receives an empty string when no ledger was resolved.
            form.client_ledger_id = If(clientLedgerId Is DBNull.Value, "", clientLedgerId.ToString())
            form.checkout_net_payable_lbl.Text = netAmttxt.Text
            form.voucher_no = voucherNotxt.Text.Trim()
            form.voucherId = voucherTypeId

            form.checkout_save_btn.Focus()
            ' ShowDialog blocks until Checkout closes, and its result is not checked, so a
            ' cancelled checkout simply returns; Using disposes the form afterwards.
            form.Owner = Me
            form.ShowDialog()
            End Using

        Catch e As Exception
            MsgBox("Error: " & e.Source & ": " & e.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

End Class
