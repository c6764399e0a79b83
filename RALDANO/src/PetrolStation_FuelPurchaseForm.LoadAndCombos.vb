' Sets up the fuel purchase form and loads its supplier and tank lists. On Load it copies session
' values from Class_sharedData into form fields, picks the SQL Server or PostgreSQL data object,
' applies permission, theme and language, fills both combos, then calls datafetch and clear. Every
' query builder tests the same default-versus-selected server condition and runs on the shared obj
' after clearing its parameters. Choosing a tank copies its cost and tax percentages into vatPct,
' sgstPct, igstPct and cessPct, which GetCostWithTax and GetCostWithoutTax read afterwards. The
' isLoadingCombos flag keeps the tank handler silent while the combo is being rebound.
Imports System.Data
Imports Npgsql

Partial Public Class PetrolStation_FuelPurchaseForm
    Inherits System.Windows.Forms.Form

#Region "Company/Branch Helper"
    ''' <summary>
    ''' An empty CompanyId is taken to mean the session fields have not been copied yet, so they are
    ''' filled first; the WHERE fragment itself comes from Class_db_selection, given only the table
    ''' alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure shared data is initialized before using helper
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
#End Region

    ''' <summary>
    ''' Ids are converted to strings here because the PostgreSQL queries splice CompanyId and
    ''' BranchId straight into their SQL text.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = CStr(Class_sharedData.UserId)
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = CStr(Class_sharedData.company_id)
        BranchId = CStr(Class_sharedData.branch_id)
    End Sub

    Private Sub PetrolStation_FuelPurchaseForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()

            ' When the default and selected servers match, the SQL Server Express object is used;
            ' otherwise the PostgreSQL one is. Every query builder below repeats this same test.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            ' obj must be assigned before this point because the combo loaders and datafetch query
            ' through it. The loaders also read language, which InitializeSharedData set above, to
            ' choose name columns and placeholder text.
            LoadPermission()
            themes()
            ApplyLocalization()
            LoadSuppliersCombo()
            LoadTanksCombo()
            datafetch()
            clear()

        Catch ex As Exception
            ' An exception at any step skips all the remaining steps, so a failed permission check
            ' also leaves the combos unloaded.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


    ' ================================================================
    ' COMBO LOADERS
    ' ================================================================

    Private Sub LoadPermission()
        ' Declared as Object so either permission class can be assigned; GetPermission is then
        ' resolved at run time.
        Dim objPerm As Object
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            objPerm = New ClassPermission()
        Else
            objPerm = New ClassPermissionPostgresql()
        End If
        userPermission = objPerm.GetPermission("Fuel Purchase")
        ' Only "deny" and "read" disable saving. Any other value, including an empty or
        ' unrecognised string, leaves Save enabled.
        Select Case userPermission
            Case "deny", "read" : savebtn.Enabled = False
            Case Else : savebtn.Enabled = True
        End Select
    End Sub

    Private Function IsIndia() As Boolean
        ' The value is trimmed and compared without regard to case, so " india " counts. A Nothing
        ' country returns False instead of throwing.
        Return Class_sharedData.company_country IsNot Nothing AndAlso Class_sharedData.company_country.Trim().Equals("India", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub SetupTaxVisibility()
        Dim showIndianTaxes As Boolean = IsIndia()
        lblSgst.Visible = showIndianTaxes
        sgstAmttxt.Visible = showIndianTaxes
        lblIgst.Visible = showIndianTaxes
        igstAmttxt.Visible = showIndianTaxes
        lblCess.Visible = showIndianTaxes
        cessAmttxt.Visible = showIndianTaxes
        ' In India the first tax slot is captioned CGST and the SGST, IGST and Cess fields are
        ' shown. Elsewhere those fields are hidden and the caption is VAT or its Arabic form.
        lblVatTax.Text = If(showIndianTaxes, "CGST", If(language = "AR", "الضريبة", "VAT"))
    End Sub

    Private Sub ApplyLocalization()
        If language = "AR" Then
            ' RightToLeftLayout mirrors the form only when RightToLeft is Yes, so both are set
            ' together, and the else branch resets both.
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "مشتريات الوقود"
            Headerlabel.Text = "مشتريات الوقود"

            ' Txn fields
            lblVoucherNo.Text = "رقم السند"
            lblDate.Text = "التاريخ"
            lblSupplier.Text = "المورد"
            lblTank.Text = "الخزان"
            lblSupplierInv.Text = "فاتورة المورد"
            lblDeliveryNote.Text = "إذن التسليم"
            lblVehicleNo.Text = "رقم المركبة"
            lblDriverName.Text = "اسم السائق"

            ' Entry bar
            lblQty.Text = "الكمية (لتر)"
            lblUnitCost.Text = "تكلفة الوحدة"
            lblSubTotal.Text = "المجموع الفرعي"
            lblDiscount.Text = "الخصم"
            lblGrossAmt.Text = "الإجمالي"
            lblNotes.Text = "ملاحظات"
            lblNetAmt.Text = "صافي المبلغ"

            ' Buttons
            savebtn.Text = "حفظ"
            clearbtn.Text = "مسح"
            exitbtn.Text = "إغلاق"

        Else
            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Fuel Purchase"
            Headerlabel.Text = "Fuel Purchase"

            ' Txn fields
            lblVoucherNo.Text = "Voucher No"
            lblDate.Text = "Date"
            lblSupplier.Text = "Supplier"
            lblTank.Text = "Tank"
            lblSupplierInv.Text = "Supplier Inv #"
            lblDeliveryNote.Text = "Delivery Note"
            lblVehicleNo.Text = "Vehicle No"
            lblDriverName.Text = "Driver Name"

            ' Entry bar
            lblQty.Text = "Qty (L)"
            lblUnitCost.Text = "Unit Cost"
            lblSubTotal.Text = "Sub Total"
            lblDiscount.Text = "Discount"
            lblGrossAmt.Text = "Gross Amt"
            lblNotes.Text = "Notes"
            lblNetAmt.Text = "Net Amount"

            ' Buttons
            savebtn.Text = "Save"
            clearbtn.Text = "Clear"
            exitbtn.Text = "Close"
        End If

        ' Called after both branches because the tax caption depends on country as well as
        ' language.
        SetupTaxVisibility()
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(clearbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    Public Sub LoadSuppliersCombo()
        Try
            ' obj.cmd is reused across queries, so parameters from an earlier call are removed
            ' before this one runs.
            obj.cmd.Parameters.Clear()
            Dim query As String
            Dim nameField As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                nameField = If(language = "AR", "A.[ledger_name_ar]", "A.[ledger_name]")
                ' The OR sits inside the parentheses, so "Cash A/c" is listed only for the current
                ' company and branch with an active status. Grouping by name with MIN(id) shows ledgers that
                ' share a name only once.
                query = "SELECT MIN(A.id) AS Id, " & nameField & " AS SupplierName " &
                        "FROM [account_ledger] A " &
                        "INNER JOIN [account_group] B ON A.[parent_group] = B.Id " &
                        "WHERE " & GetCompanyBranchFilter("A") & " " &
                        "AND A.status = '1' " &
                        "AND (B.[account_group_name] = 'Sundry Creditors' " &
                        "OR A.ledger_name LIKE 'Cash A/c') " &
                        "GROUP BY " & nameField & " " &
                        "ORDER BY " & nameField
            Else
                ' In the PostgreSQL branch the branch comes from the link table. The LEFT JOIN
                ' with IS NULL also lists ledgers that have no branch link, and ILIKE '%Cash%'
                ' matches any ledger whose name contains "cash" in any case. That is wider than
                ' the exact 'Cash A/c' match used for SQL Server.
                nameField = If(language = "AR", "A.ledger_name_ar", "A.ledger_name")
                query = "SELECT MIN(A.id) AS ""Id"", " & nameField & " AS ""SupplierName"" FROM public.account_ledger A " &
                        "INNER JOIN public.account_group B ON A.parent_group_id = B.id " &
                        "LEFT JOIN public.account_ledger_branch_name ALB ON A.id = ALB.account_ledger_id " &
                        "WHERE A.company_name_id = '" & CompanyId & "' " &
                        "AND (ALB.branch_profile_id = '" & BranchId & "' OR ALB.branch_profile_id IS NULL) " &
                        "AND A.status = TRUE " &
                        "AND (B.account_group_name = 'Sundry Creditors' OR A.ledger_name ILIKE '%Cash%') " &
                        "GROUP BY " & nameField & " " &
                        "ORDER BY " & nameField
            End If
            obj.gettable(query)

            supplierCombo.DataSource = obj.dt
            supplierCombo.DisplayMember = "SupplierName"
            supplierCombo.ValueMember = "Id"
            ' Binding selects the first row automatically, so resetting to -1 leaves no supplier
            ' chosen until the user picks one. In that state GetSupplierLedgerId falls back to its
            ' name and Cash lookups.
            supplierCombo.SelectedIndex = -1 ' Start with no selection
        Catch ex As Exception
            MsgBox("Error loading suppliers: " & ex.Message, , "Supplier Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' Robustly resolve the supplier's LEDGER id.
    ''' Handles two cases:
    '''   (a) Combo properly linked by ValueMember — GetSelectedComboId works.
    '''   (b) Combo displays the name but the Id hidden field is missing.
    ''' </summary>
    Private Function GetSupplierLedgerId() As Object
        ' Primary: read the selected combo id
        Dim idVal = GetSelectedComboId(supplierCombo)
        ' Any value other than DBNull.Value is returned as it is; only DBNull sends control on to
        ' the name lookups.
        If idVal IsNot DBNull.Value Then
            Return idVal
        End If

        ' Fallback: map name -> id via ledger table
        Try
            ' The typed text is matched against both the English and the Arabic ledger name, so
            ' the lookup works whichever language the combo displays.
            Dim supplierName = supplierCombo.Text.Trim()
            If Not String.IsNullOrEmpty(supplierName) Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@name", supplierName)
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    obj.gettable("SELECT TOP 1 id FROM [account_ledger] WHERE (ledger_name = @name OR ledger_name_ar = @name) AND " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT id FROM public.account_ledger WHERE (ledger_name = @name OR ledger_name_ar = @name) AND " & GetCompanyBranchFilter("") & " LIMIT 1")
                End If
                ' The first column must be numeric and greater than zero. A zero or negative id
                ' falls through to the Cash lookup.
                If obj.dt.Rows.Count > 0 AndAlso IsNumeric(obj.dt.Rows(0)(0)) Then
                    Dim resId = CInt(obj.dt.Rows(0)(0))
                    If resId > 0 Then Return resId
                End If
            End If

            ' Final fallback: Cash A/c by ledger_name
            obj.cmd.Parameters.Clear()
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT id FROM [account_ledger] WHERE ledger_name = N'Cash A/c' AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT id FROM public.account_ledger WHERE ledger_name ILIKE '%Cash%' AND company_name_id = '" & CompanyId & "' LIMIT 1")
            End If
            If obj.dt.Rows.Count > 0 AndAlso IsNumeric(obj.dt.Rows(0)(0)) Then
                Return CInt(obj.dt.Rows(0)(0))
            End If
        Catch
        End Try

        ' Reached when every lookup finds nothing or an exception is swallowed above.
        Return DBNull.Value
    End Function

    Private Sub LoadTanksCombo()
        Try
            ' The flag is set before binding so the SelectedIndexChanged events raised by
            ' DataSource and SelectedIndex are ignored. Finally clears it even if the query fails.
            isLoadingCombos = True
            obj.cmd.Parameters.Clear()
            Dim query As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Each fuel type points at up to four tax_master rows. The LEFT JOINs with ISNULL
                ' or COALESCE turn a missing fuel type or tax into 0, so every tank row carries
                ' numeric cost and percentage columns.
                query = "SELECT T.Id, T.TankName, ISNULL(F.CostPrice, 0) AS CostPrice, " &
                        "ISNULL(B.tax_percentage, 0) AS vat_pct, " &
                        "ISNULL(C.tax_percentage, 0) AS sgst_pct, " &
                        "ISNULL(D.tax_percentage, 0) AS igst_pct, " &
                        "ISNULL(E.tax_percentage, 0) AS cess_pct " &
                        "FROM [PetrolStation_Tanks] T " &
                        "LEFT JOIN [PetrolStation_FuelTypes] F ON T.FuelTypeID = F.Id " &
                        "LEFT JOIN [tax_master] B ON F.vat_cgst_tax_id = B.id " &
                        "LEFT JOIN [tax_master] C ON F.sgst_tax_id = C.id " &
                        "LEFT JOIN [tax_master] D ON F.igst_tax_id = D.id " &
                        "LEFT JOIN [tax_master] E ON F.cess_tax_id = E.id " &
                        "WHERE " & GetCompanyBranchFilter("T") & " " &
                        "ORDER BY T.TankName"
            Else
                query = "SELECT T.id AS ""Id"", T.tank_name AS ""TankName"", COALESCE(F.cost_price, 0) AS ""CostPrice"", " &
                        "COALESCE(B.""Tax_percentage"", 0) AS vat_pct, " &
                        "COALESCE(C.""Tax_percentage"", 0) AS sgst_pct, " &
                        "COALESCE(D.""Tax_percentage"", 0) AS igst_pct, " &
                        "COALESCE(E.""Tax_percentage"", 0) AS cess_pct " &
                        "FROM public.petrol_station_tanks T " &
                        "LEFT JOIN public.petrol_station_fuel_types F ON T.fuel_type_id = F.id " &
                        "LEFT JOIN public.tax_master B ON F.vat_cgst_tax_id = B.id " &
                        "LEFT JOIN public.tax_master C ON F.sgst_tax_id = C.id " &
                        "LEFT JOIN public.tax_master D ON F.igst_tax_id = D.id " &
                        "LEFT JOIN public.tax_master E ON F.cess_tax_id = E.id " &
                        "WHERE " & GetCompanyBranchFilter("T") & " " &
                        "ORDER BY T.tank_name"
            End If
            obj.gettable(query)

            ' Insert blank/placeholder row (always reset to index 0)
            Dim dtCopy As DataTable = CType(obj.dt.Copy(), DataTable)
            Dim blank = dtCopy.NewRow()
            blank("Id") = 0
            blank("TankName") = If(language = "AR", "-- اختر الخزان --", "-- Select Tank --")
            blank("CostPrice") = 0D
            blank("vat_pct") = 0D
            blank("sgst_pct") = 0D
            blank("igst_pct") = 0D
            blank("cess_pct") = 0D
            ' The placeholder has Id 0 and zero rates, so selecting it later sets the unit cost to
            ' 0.000.
            dtCopy.Rows.InsertAt(blank, 0)

            tankCombo.DataSource = dtCopy
            tankCombo.DisplayMember = "TankName"
            tankCombo.ValueMember = "Id"
            ' This selection happens while isLoadingCombos is still True, so the handler skips it
            ' and vatPct and the other rates keep their previous values.
            tankCombo.SelectedIndex = 0
        Catch ex As Exception
            MsgBox("Error loading tanks: " & ex.Message, , "Tank Load Error")
        Finally
            isLoadingCombos = False
        End Try
    End Sub

    ' Unit cost including the fuel's tax rates
    Private Function GetCostWithTax(costWithoutTax As Decimal) As Decimal
        ' SGST, IGST and Cess are added only for India. For example, VAT 9 and SGST 9 give 18, so
        ' a cost of 100 becomes 100 × 1.18 = 118.000. Outside India with VAT 5, a cost of 2
        ' becomes 2.100.
        Dim totalTax As Decimal = vatPct + If(IsIndia(), (sgstPct + igstPct + cessPct), 0)
        ' With no positive tax, or a non-positive cost, the cost is returned unchanged apart from
        ' rounding to 3 decimals.
        If totalTax <= 0 OrElse costWithoutTax <= 0 Then Return Math.Round(costWithoutTax, 3)
        Return Math.Round(costWithoutTax * (1 + totalTax / 100), 3)
    End Function

    ''' <summary>
    ''' This is the inverse of GetCostWithTax using the same total rate: 118 at 18% gives 118 / 1.18
    ''' = 100. Unlike GetCostWithTax, the result is not rounded.
    ''' </summary>
    Private Function GetCostWithoutTax(costWithTax As Decimal) As Decimal
        Dim totalTax As Decimal = vatPct + If(IsIndia(), (sgstPct + igstPct + cessPct), 0)
        If totalTax <= 0 OrElse costWithTax <= 0 Then Return costWithTax
        Return costWithTax / (1 + totalTax / 100)
    End Function

    Private Sub tankCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tankCombo.SelectedIndexChanged
        ' Skips events raised while LoadTanksCombo is rebinding the list.
        If isLoadingCombos Then Return
        Try
            ' The placeholder row is also a DataRowView, so picking it resets every rate to 0
            ' instead of leaving the previous tank's rates in place.
            If tankCombo.SelectedItem IsNot Nothing AndAlso TypeOf tankCombo.SelectedItem Is DataRowView Then
                Dim row = DirectCast(tankCombo.SelectedItem, DataRowView)
                ' Extract tax and cost rates
                Dim rawCost As Decimal = 0D
                ' A failed TryParse sets its output to 0, so a missing or non-numeric value counts
                ' as zero cost or zero tax.
                Decimal.TryParse(row("CostPrice").ToString(), rawCost)
                Decimal.TryParse(row("vat_pct").ToString(), vatPct)
                Decimal.TryParse(row("sgst_pct").ToString(), sgstPct)
                Decimal.TryParse(row("igst_pct").ToString(), igstPct)
                Decimal.TryParse(row("cess_pct").ToString(), cessPct)

                ' Calculate total cost with tax and set to unit cost entry
                unitCosttxt.Text = GetCostWithTax(rawCost).ToString("0.000")
                CalculateTotals()
            End If
        Catch
        End Try
    End Sub

End Class
