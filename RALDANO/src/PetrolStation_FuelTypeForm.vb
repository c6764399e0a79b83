' Maintains the fuel-type list for the current company and branch: it lists, creates, edits and
' deletes rows against SQL Server or PostgreSQL, chosen once at load by comparing the default and
' selected servers. Prices are stored without tax but are shown in the grid and typed in the form
' with tax included, and the tax total is read from the percentage boxes beside the tax combos.
' SGST, IGST and CESS count only when the company country is India. The form shares its state
' through currentId (0 means a new record), originalUnitPrice and the command parameters of obj,
' which every method clears before building its own query. getData must select the tax combos
' before it converts prices, because the conversion reads the percentage boxes those selections
' fill.
Imports System.Data.SqlClient
Imports Npgsql

Public Class PetrolStation_FuelTypeForm

    ''' <summary>
    ''' Late-bound connection wrapper, set at load to obj_sqlExpress or obj_postgres; every query
    ''' goes through its gettable or execon and its shared cmd parameters, so each caller clears the
    ''' parameters first.
    ''' </summary>
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim UserId As String
    Dim UserName As String
    Dim language As String
    Dim MainFormShared As Form
    ''' <summary>
    ''' Held as strings and turned into numbers with Val when inserted, so an empty or non-numeric
    ''' value is written as 0.
    ''' </summary>
    Dim CompanyId, BranchId As String
    Dim buttonsClass As New Class_buttons
    ''' <summary>
    ''' 0 means the form holds a new record and the next save inserts; a positive value is the id
    ''' loaded from the grid's edit button, and the next save updates that row.
    ''' </summary>
    Dim currentId As Integer = 0
    ''' <summary>
    ''' -1 means no stored record is loaded. getData sets it to the stored tax-free unit price, and
    ''' the SQL Server update compares against it to decide whether to write a price history row.
    ''' </summary>
    Dim originalUnitPrice As Decimal = -1
    ''' <summary>
    ''' Filled by LoadPermission. Save and delete lower-case and trim it, and treat an empty value
    ''' as "full permission".
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' Loads the session data first if CompanyId is still empty, so the filter can be used before
    ''' Load has run; the returned fragment is appended after WHERE or AND in the queries below.
    ''' </summary>
    Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session values into fields; it runs at load and again lazily from
    ''' GetCompanyBranchFilter.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub PetrolStation_FuelTypeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Must run before the server choice and the queries, because the filter, the labels
            ' and the inserts read these fields.
            InitializeSharedData()

            ' When the default and selected servers are equal the SQL Server wrapper is used,
            ' otherwise the PostgreSQL one; the same test picks the SQL dialect throughout the
            ' form.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            LoadPermission()
            themes()
            ApplyLocalization()
            ' The tax combos are bound before clear, which selects the first entry of each combo
            ' and so needs the items already loaded.
            LoadTaxCombos()
            datafetch()
            clear()

        Catch ex As Exception
            ' Any failure in the load steps ends up here, and the steps after the failing one do
            ' not run.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the access level for the "Fuel Type Master" screen from the permission class that
    ''' matches the server. "deny" and "read" disable Save; any other value, including an empty one,
    ''' enables it.
    ''' </summary>
    Private Sub LoadPermission()
        Dim perm As Object
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            perm = New ClassPermission()
        Else
            perm = New ClassPermissionPostgresql()
        End If
        userPermission = perm.GetPermission("Fuel Type Master")
        Select Case userPermission
            Case "deny", "read"
                Me.savebtn.Enabled = False
            Case Else
                Me.savebtn.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' The check is null-safe, trims spaces and ignores case, so " india " counts as India. It is
    ''' evaluated on every call, so the tax logic follows the current shared country.
    ''' </summary>
    Private Function IsIndia() As Boolean
        Return Class_sharedData.company_country IsNot Nothing AndAlso
               Class_sharedData.company_country.Trim().Equals("India", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Outside India only the first tax row is shown, and it is labelled VAT, or the Arabic label
    ''' when the language is "AR". In India all four rows show and the first is labelled CGST.
    ''' Hidden combos later give DBNull ids because GetSelectedTaxId checks Visible.
    ''' </summary>
    Private Sub SetupTaxVisibility()
        Dim india = IsIndia()
        lblSgst.Visible = india : sgstcombo.Visible = india : lblSgstPct.Visible = india : sgstPercentage.Visible = india
        lblIgst.Visible = india : Igstcombo.Visible = india : lblIgstPct.Visible = india : IgstPercentage.Visible = india
        lblCess.Visible = india : cesscombo.Visible = india : lblCessPct.Visible = india : cessPercentage.Visible = india

        If india Then
            lblVatCgst.Text = "CGST"
        Else
            lblVatCgst.Text = If(language = "AR", "الضريبة", "VAT")
        End If
    End Sub

    ''' <summary>
    ''' Only the exact value "AR" switches to right-to-left layout and Arabic captions; any other
    ''' language value gets English.
    ''' </summary>
    Private Sub ApplyLocalization()
        If language = "AR" Then
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "أنواع الوقود"
            Headerlabel.Text = "أنواع الوقود"
            lblFuelCode.Text = "رمز الوقود"
            lblFuelName.Text = "اسم الوقود"
            lblFuelGrade.Text = "درجة الوقود"
            lblUnitPrice.Text = "سعر البيع"
            lblCostPrice.Text = "سعر التكلفة"
            statuscheckbox.Text = "نشط"
            savebtn.Text = "حفظ"
            clearbtn.Text = "مسح"
            exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Fuel Type Master"
            Headerlabel.Text = "Fuel Type Master"
            lblFuelCode.Text = "Fuel Code"
            lblFuelName.Text = "Fuel Name"
            lblFuelGrade.Text = "Fuel Grade"
            lblUnitPrice.Text = "Unit Price"
            lblCostPrice.Text = "Cost Price"
            statuscheckbox.Text = "Active"
            savebtn.Text = "Save"
            clearbtn.Text = "Clear"
            exitbtn.Text = "Close"
        End If
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(clearbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
        SetupTaxVisibility()
    End Sub

    ''' <summary>
    ''' Runs one tax query and binds its rows to the first tax combo, and to the three India-only
    ''' combos when the country is India. Both dialects alias the columns to tax_Name and
    ''' tax_percentage, because PopulateTaxCombo and UpdatePercentage look them up by those names.
    ''' PostgreSQL needs the quoted mixed-case column names.
    ''' </summary>
    Private Sub LoadTaxCombos()
        Try
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT id, [tax_Name] AS tax_Name, [tax_percentage] AS tax_percentage FROM [tax_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY id"
            Else
                sql = "SELECT id, ""Tax_name"" AS tax_Name, ""Tax_percentage"" AS tax_percentage FROM public.tax_master WHERE " & GetCompanyBranchFilter() & " ORDER BY id"
            End If
            obj.gettable(sql)
            ' Kept in a local because the next query through obj replaces the wrapper's table.
            Dim dtRef As DataTable = obj.dt

            PopulateTaxCombo(vat_cgst_comp, dtRef)
            ' Outside India these combos stay unbound, so clear and getData skip them as well.
            If IsIndia() Then
                PopulateTaxCombo(sgstcombo, dtRef)
                PopulateTaxCombo(Igstcombo, dtRef)
                PopulateTaxCombo(cesscombo, dtRef)
            End If
        Catch ex As Exception
            MsgBox("Error loading taxes: " & ex.Message, MsgBoxStyle.OkOnly, "Tax Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' Each combo gets its own copy of the table. Combos bound to one table would share one
    ''' currency position in WinForms, so picking a tax in one combo would change the others.
    ''' Binding fires SelectedIndexChanged, so the matching percentage box updates as soon as a row
    ''' is selected.
    ''' </summary>
    Private Sub PopulateTaxCombo(cmb As ComboBox, dtSource As DataTable)
        If cmb Is Nothing OrElse dtSource Is Nothing Then Exit Sub
        Dim dtCopy As DataTable = dtSource.Copy()
        cmb.DataSource = dtCopy
        cmb.DisplayMember = "tax_Name"
        cmb.ValueMember = "id"
        If dtCopy.Rows.Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' These four handlers keep each percentage box in step with its combo. The boxes are what
    ''' GetTotalTaxPercentage reads, so all the tax arithmetic follows the displayed text.
    ''' </summary>
    Private Sub vat_cgst_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles vat_cgst_comp.SelectedIndexChanged
        UpdatePercentage(vat_cgst_comp, vat_cgstPercentage)
    End Sub

    Private Sub sgstcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles sgstcombo.SelectedIndexChanged
        UpdatePercentage(sgstcombo, sgstPercentage)
    End Sub

    Private Sub Igstcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Igstcombo.SelectedIndexChanged
        UpdatePercentage(Igstcombo, IgstPercentage)
    End Sub

    Private Sub cesscombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cesscombo.SelectedIndexChanged
        UpdatePercentage(cesscombo, cessPercentage)
    End Sub

    ''' <summary>
    ''' Copies the selected row's tax_percentage as text, for example "5.00". It writes "0.00" when
    ''' nothing is selected, the item is not a data row, the column is missing, the value is NULL or
    ''' reading fails.
    ''' </summary>
    Private Sub UpdatePercentage(cmb As ComboBox, txt As TextBox)
        If cmb Is Nothing OrElse txt Is Nothing Then Exit Sub
        Try
            If cmb.SelectedItem IsNot Nothing AndAlso TypeOf cmb.SelectedItem Is DataRowView Then
                Dim drv As DataRowView = cmb.SelectedItem
                If drv.Row.Table.Columns.Contains("tax_percentage") AndAlso Not IsDBNull(drv("tax_percentage")) Then
                    txt.Text = drv("tax_percentage").ToString()
                    Exit Sub
                End If
            End If
            txt.Text = "0.00"
        Catch
            txt.Text = "0.00"
        End Try
    End Sub

    ''' <summary>
    ''' Returns the selected tax id as an Integer, or DBNull when the combo is missing, hidden, has
    ''' no selection or holds a non-numeric value, so the save writes NULL for unused tax slots.
    ''' </summary>
    Private Function GetSelectedTaxId(cmb As ComboBox) As Object
        Try
            If cmb IsNot Nothing AndAlso cmb.Visible AndAlso cmb.SelectedValue IsNot Nothing AndAlso IsNumeric(cmb.SelectedValue) Then
                Return CInt(cmb.SelectedValue)
            End If
        Catch
        End Try
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Adds up the parsed percentage boxes and skips any box whose text is not a number. Example:
    ''' VAT "5.00" outside India gives 5; in India, CGST 9 + SGST 9 + IGST 0 + CESS 0 gives 18.
    ''' </summary>
    Private Function GetTotalTaxPercentage() As Decimal
        Dim total As Decimal = 0D
        Dim pct As Decimal = 0D

        If vat_cgstPercentage IsNot Nothing AndAlso Decimal.TryParse(vat_cgstPercentage.Text.Trim(), pct) Then
            total += pct
        End If

        If IsIndia() Then
            If sgstPercentage IsNot Nothing AndAlso Decimal.TryParse(sgstPercentage.Text.Trim(), pct) Then total += pct
            If IgstPercentage IsNot Nothing AndAlso Decimal.TryParse(IgstPercentage.Text.Trim(), pct) Then total += pct
            If cessPercentage IsNot Nothing AndAlso Decimal.TryParse(cessPercentage.Text.Trim(), pct) Then total += pct
        End If

        Return total
    End Function

    ''' <summary>
    ''' Turns a tax-inclusive price into the stored base price. Example: 105 with 5% gives 105 /
    ''' 1.05 = 100.000000. Six decimals let AddTaxToRate rebuild the typed price: 100 at 18% is
    ''' stored as 84.745763, and 84.745763 × 1.18 rounds back to 100.000. A total of zero or less
    ''' leaves the price as it is.
    ''' </summary>
    Private Function StripTaxFromRate(rateWithTax As Decimal) As Decimal
        Dim totalPct As Decimal = GetTotalTaxPercentage()
        If totalPct <= 0 OrElse rateWithTax = 0 Then Return Math.Round(rateWithTax, 6)
        Return Math.Round(rateWithTax / (1 + (totalPct / 100)), 6)
    End Function

    ''' <summary>
    ''' Inverse of StripTaxFromRate, rounded to three decimals for display. Example: 100 with 5%
    ''' gives 105.000.
    ''' </summary>
    Private Function AddTaxToRate(rateWithoutTax As Decimal) As Decimal
        Dim totalPct As Decimal = GetTotalTaxPercentage()
        If totalPct <= 0 OrElse rateWithoutTax = 0 Then Return Math.Round(rateWithoutTax, 3)
        Return Math.Round(rateWithoutTax * (1 + (totalPct / 100)), 3)
    End Function

    ''' <summary>
    ''' Builds the grid query with headers for the UI language (SQL Server has Arabic and English
    ''' headers, PostgreSQL English only). LEFT JOINs turn a missing tax id into 0 and a NULL status
    ''' into Active. The loop then adds tax to the prices in memory by column position: 4 and 5 are
    ''' the prices and 6 to 9 the tax percentages. Changing the SELECT order would break that loop.
    ''' </summary>
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim sql As String

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If language = "AR" Then
                    sql = "SELECT A.Id AS [id], " &
                          "A.FuelCode AS [رمز الوقود], " &
                          "A.FuelName AS [اسم الوقود], " &
                          "ISNULL(A.FuelGrade, '') AS [درجة الوقود], " &
                          "A.UnitPrice AS [سعر البيع], " &
                          "A.CostPrice AS [سعر التكلفة], " &
                          "ISNULL(B.tax_percentage, 0.00) AS [ضريبة %], " &
                          "ISNULL(C.tax_percentage, 0.00) AS [SGST %], " &
                          "ISNULL(D.tax_percentage, 0.00) AS [IGST %], " &
                          "ISNULL(F.tax_percentage, 0.00) AS [CESS %], " &
                          "CASE WHEN ISNULL(A.status, 1) = 1 THEN N'نشط' ELSE N'غير نشط' END AS [الحالة] " &
                          "FROM [PetrolStation_FuelTypes] A " &
                          "LEFT JOIN [tax_master] B ON A.vat_cgst_tax_id = B.id " &
                          "LEFT JOIN [tax_master] C ON A.sgst_tax_id = C.id " &
                          "LEFT JOIN [tax_master] D ON A.igst_tax_id = D.id " &
                          "LEFT JOIN [tax_master] F ON A.cess_tax_id = F.id " &
                          "WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.Id"
                Else
                    sql = "SELECT A.Id AS [id], " &
                          "A.FuelCode AS [Fuel Code], " &
                          "A.FuelName AS [Fuel Name], " &
                          "ISNULL(A.FuelGrade, '') AS [Fuel Grade], " &
                          "A.UnitPrice AS [Unit Price], " &
                          "A.CostPrice AS [Cost Price], " &
                          "ISNULL(B.tax_percentage, 0.00) AS [VAT %], " &
                          "ISNULL(C.tax_percentage, 0.00) AS [SGST %], " &
                          "ISNULL(D.tax_percentage, 0.00) AS [IGST %], " &
                          "ISNULL(F.tax_percentage, 0.00) AS [CESS %], " &
                          "CASE WHEN ISNULL(A.status, 1) = 1 THEN 'Active' ELSE 'Inactive' END AS [Status] " &
                          "FROM [PetrolStation_FuelTypes] A " &
                          "LEFT JOIN [tax_master] B ON A.vat_cgst_tax_id = B.id " &
                          "LEFT JOIN [tax_master] C ON A.sgst_tax_id = C.id " &
                          "LEFT JOIN [tax_master] D ON A.igst_tax_id = D.id " &
                          "LEFT JOIN [tax_master] F ON A.cess_tax_id = F.id " &
                          "WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.Id"
                End If
            Else
                ' Values are parsed from their text form below, so the percentage columns work
                ' whether they come back as numbers or text.
                sql = "SELECT A.id AS id, " &
                      "A.fuel_code AS ""Fuel Code"", " &
                      "A.fuel_name AS ""Fuel Name"", " &
                      "COALESCE(A.fuel_grade, '') AS ""Fuel Grade"", " &
                      "A.unit_price AS ""Unit Price"", " &
                      "A.cost_price AS ""Cost Price"", " &
                      "COALESCE(B.""Tax_percentage"", '0.00') AS ""VAT %"", " &
                      "COALESCE(C.""Tax_percentage"", '0.00') AS ""SGST %"", " &
                      "COALESCE(D.""Tax_percentage"", '0.00') AS ""IGST %"", " &
                      "COALESCE(F.""Tax_percentage"", '0.00') AS ""CESS %"", " &
                      "CASE WHEN COALESCE(A.status, 1) = 1 THEN 'Active' ELSE 'Inactive' END AS ""Status"" " &
                      "FROM public.petrol_station_fuel_types A " &
                      "LEFT JOIN public.tax_master B ON A.vat_cgst_tax_id = B.id " &
                      "LEFT JOIN public.tax_master C ON A.sgst_tax_id = C.id " &
                      "LEFT JOIN public.tax_master D ON A.igst_tax_id = D.id " &
                      "LEFT JOIN public.tax_master F ON A.cess_tax_id = F.id " &
                      "WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.id"
            End If

            obj.gettable(sql)
            If obj.dt.Rows.Count > 0 Then
                ' Example: a stored unit price of 100 with VAT 5 is shown as 105.000, the same
                ' figure the user typed when saving.
                For Each row As DataRow In obj.dt.Rows
                    Dim taxSum As Decimal = 0D
                    Dim tv As Decimal = 0D
                    If Not IsDBNull(row(6)) AndAlso Decimal.TryParse(row(6).ToString(), tv) Then taxSum += tv
                    ' Outside India only the first tax column counts, even if a row stores SGST,
                    ' IGST or CESS ids.
                    If IsIndia() Then
                        If Not IsDBNull(row(7)) AndAlso Decimal.TryParse(row(7).ToString(), tv) Then taxSum += tv
                        If Not IsDBNull(row(8)) AndAlso Decimal.TryParse(row(8).ToString(), tv) Then taxSum += tv
                        If Not IsDBNull(row(9)) AndAlso Decimal.TryParse(row(9).ToString(), tv) Then taxSum += tv
                    End If

                    If taxSum > 0 Then
                        Dim unitPriceDb As Decimal = 0D
                        If Not IsDBNull(row(4)) AndAlso Decimal.TryParse(row(4).ToString(), unitPriceDb) Then
                            row(4) = Math.Round(unitPriceDb * (1 + (taxSum / 100)), 3)
                        End If

                        Dim costPriceDb As Decimal = 0D
                        If Not IsDBNull(row(5)) AndAlso Decimal.TryParse(row(5).ToString(), costPriceDb) Then
                            row(5) = Math.Round(costPriceDb * (1 + (taxSum / 100)), 3)
                        End If
                    End If
                Next
                ' Clearing the binding and refreshing before rebinding makes the grid rebuild its
                ' columns from the new table.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt

                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
                ' The India-only percentage columns are hidden but stay in the table, so the
                ' column positions used above do not change.
                If Not IsIndia() Then
                    If records_Gridview.Columns.Contains("SGST %") Then records_Gridview.Columns("SGST %").Visible = False
                    If records_Gridview.Columns.Contains("IGST %") Then records_Gridview.Columns("IGST %").Visible = False
                    If records_Gridview.Columns.Contains("CESS %") Then records_Gridview.Columns("CESS %").Visible = False
                End If
                ' Runs last, so the widths apply to the final set of columns, including those
                ' added by buttonsClass.
                ArrangeGridColumns()
            Else
                records_Gridview.DataSource = Nothing
            End If

        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.OkOnly, "Data Fetch Error")
        End Try
    End Sub

    ''' <summary>
    ''' The columns named btn and delBtn get a fixed 70-pixel width, and the other visible columns
    ''' share the rest. A fill weight of 160 against the default of 100 gives the fuel name column
    ''' about 1.6 times the share of the others, under either its English or its Arabic header.
    ''' </summary>
    Private Sub ArrangeGridColumns()
        records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        For Each col As DataGridViewColumn In records_Gridview.Columns

            If col.Name = "btn" OrElse col.Name = "delBtn" Then
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                col.Width = 70
            ElseIf col.Visible Then
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        Next

        If records_Gridview.Columns.Contains("Fuel Name") Then
            records_Gridview.Columns("Fuel Name").FillWeight = 160

        ElseIf records_Gridview.Columns.Contains("اسم الوقود") Then

            records_Gridview.Columns("اسم الوقود").FillWeight = 160
        End If


    End Sub

    ''' <summary>
    ''' Checks the inputs, turns the typed tax-inclusive prices into base prices, collects the tax
    ''' ids, then on the active server checks for a duplicate code and updates or inserts depending
    ''' on currentId. Each write waits for the user's OK, and afterwards clear and datafetch run so
    ''' the form returns to new-record mode with a fresh grid.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            Dim fuelCode As String = fuelCodetxt.Text.Trim()
            Dim fuelName As String = fuelNametxt.Text.Trim()
            Dim fuelGrade As String = fuelGradetxt.Text.Trim()

            Dim unitPriceTax As Decimal, costPriceTax As Decimal
            Dim unitPriceBase As Decimal, costPriceBase As Decimal

            If String.IsNullOrEmpty(fuelCode) Then
                Dim msg As String

                If language <> "AR" Then
                    msg = "Fuel Code is required."
                Else
                    msg = "يرجى إدخال رمز الوقود"
                End If
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                fuelCodetxt.Focus()
                Exit Sub
            End If

            If String.IsNullOrEmpty(fuelName) Then
                Dim msg As String

                If language <> "AR" Then
                    msg = "Fuel Name is required."
                Else
                    msg = "يرجى إدخال اسم الوقود"
                End If
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                fuelNametxt.Focus()
                Exit Sub
            End If

            ' An empty box, text such as "abc" or a value such as "-1" stops the save here and
            ' puts the cursor back in the price box.
            If Not Decimal.TryParse(unitPricetxt.Text.Trim(), unitPriceTax) OrElse unitPriceTax < 0 Then
                Dim msg As String

                If language <> "AR" Then
                    msg = "Please enter a valid non-negative Unit Price."
                Else
                    msg = "يرجى إدخال سعر بيع صحيح"
                End If
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                unitPricetxt.Focus()
                Exit Sub
            End If

            If Not Decimal.TryParse(costPricetxt.Text.Trim(), costPriceTax) OrElse costPriceTax < 0 Then
                Dim msg As String

                If language <> "AR" Then
                    msg = "Please enter a valid non-negative Cost Price."
                Else
                    msg = "يرجى إدخال سعر تكلفة صحيح"
                End If
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                costPricetxt.Focus()
                Exit Sub
            End If

            ' The base is worked out from the tax percentages shown at the moment of saving.
            ' Typing 105 with VAT 5 stores 100, but the same 105 with no tax stores 105.
            unitPriceBase = StripTaxFromRate(unitPriceTax)
            costPriceBase = StripTaxFromRate(costPriceTax)


            Dim vatTaxId As Object = GetSelectedTaxId(vat_cgst_comp)
            ' Outside India the three extra tax slots are always written as NULL, whatever the
            ' hidden combos hold.
            Dim sgstTaxId As Object = If(IsIndia(), GetSelectedTaxId(sgstcombo), DBNull.Value)
            Dim igstTaxId As Object = If(IsIndia(), GetSelectedTaxId(Igstcombo), DBNull.Value)
            Dim cessTaxId As Object = If(IsIndia(), GetSelectedTaxId(cesscombo), DBNull.Value)
            Dim statusValue As Integer = If(statuscheckbox.Checked, 1, 0)
            ' Editing is blocked for deny, read and add; inserting only for deny and read;
            ' deleting in CellClick also for modify.
            Dim permission As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@FuelCode", fuelCode)
                obj.cmd.Parameters.AddWithValue("@currentId", currentId)
                ' Excluding the current id lets an edit keep its own code; for a new record
                ' currentId is 0, which excludes nothing. The check is not limited by the
                ' company/branch filter, so a code used anywhere in the table blocks the save.
                obj.gettable("SELECT Id FROM [PetrolStation_FuelTypes] WHERE FuelCode = @FuelCode AND Id <> @currentId")

                If obj.dt.Rows.Count > 0 Then
                    Dim msg As String

                    If language <> "AR" Then
                        msg = "Fuel Code already exists."
                    Else
                        msg = "رمز الوقود موجود بالفعل"
                    End If
                    MessageBox.Show(msg, "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    fuelCodetxt.Focus()
                    Exit Sub
                End If

                If currentId > 0 Then
                    If permission = "deny" OrElse permission = "read" OrElse permission = "add" Then
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    ' Cancel leaves the form and the record unchanged.
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@Id", currentId)
                        obj.cmd.Parameters.AddWithValue("@FuelCode", fuelCode)
                        obj.cmd.Parameters.AddWithValue("@FuelName", fuelName)
                        ' An empty grade is stored as NULL, not as an empty string.
                        obj.cmd.Parameters.AddWithValue("@FuelGrade", If(String.IsNullOrEmpty(fuelGrade), DBNull.Value, CObj(fuelGrade)))
                        obj.cmd.Parameters.AddWithValue("@UnitPrice", unitPriceBase)
                        obj.cmd.Parameters.AddWithValue("@CostPrice", costPriceBase)
                        obj.cmd.Parameters.AddWithValue("@vat_cgst_tax_id", vatTaxId)
                        obj.cmd.Parameters.AddWithValue("@sgst_tax_id", sgstTaxId)
                        obj.cmd.Parameters.AddWithValue("@igst_tax_id", igstTaxId)
                        obj.cmd.Parameters.AddWithValue("@cess_tax_id", cessTaxId)
                        obj.cmd.Parameters.AddWithValue("@status", statusValue)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(Date.Now))
                        ' The filter limits the update to the current company and branch.
                        obj.execon("UPDATE [PetrolStation_FuelTypes] SET [FuelCode] = @FuelCode, [FuelName] = @FuelName, " &
                                   "[FuelGrade] = @FuelGrade, [UnitPrice] = @UnitPrice, [CostPrice] = @CostPrice, " &
                                   "[vat_cgst_tax_id] = @vat_cgst_tax_id, [sgst_tax_id] = @sgst_tax_id, [igst_tax_id] = @igst_tax_id, " &
                                   "[cess_tax_id] = @cess_tax_id, [status] = @status, [username] = @username, [editeddate] = @editeddate " &
                                   "WHERE [Id] = @Id AND " & GetCompanyBranchFilter())
                        ' A history row is written only when the stored base price changes.
                        ' Example: a record loaded at 100 and saved at 100 adds none; changing
                        ' only the tax combos with the same typed price changes the base and adds
                        ' one.
                        If originalUnitPrice <> unitPriceBase Then InsertFuelPriceHistory(currentId, fuelName, unitPriceBase)
                        ' clear resets currentId before the refresh, so the next save inserts
                        ' rather than updates the same id.
                        clear()
                        datafetch()
                    End If
                Else
                    If permission = "deny" OrElse permission = "read" Then
                        MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@FuelCode", fuelCode)
                        obj.cmd.Parameters.AddWithValue("@FuelName", fuelName)
                        obj.cmd.Parameters.AddWithValue("@FuelGrade", If(String.IsNullOrEmpty(fuelGrade), DBNull.Value, CObj(fuelGrade)))
                        obj.cmd.Parameters.AddWithValue("@UnitPrice", unitPriceBase)
                        obj.cmd.Parameters.AddWithValue("@CostPrice", costPriceBase)
                        obj.cmd.Parameters.AddWithValue("@vat_cgst_tax_id", vatTaxId)
                        obj.cmd.Parameters.AddWithValue("@sgst_tax_id", sgstTaxId)
                        obj.cmd.Parameters.AddWithValue("@igst_tax_id", igstTaxId)
                        obj.cmd.Parameters.AddWithValue("@cess_tax_id", cessTaxId)
                        obj.cmd.Parameters.AddWithValue("@status", statusValue)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(Date.Now))
                        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(Date.Now))
                        obj.execon("INSERT INTO [PetrolStation_FuelTypes] ([company], [branch], [FuelCode], [FuelName], [FuelGrade], [UnitPrice], [CostPrice], [vat_cgst_tax_id], [sgst_tax_id], [igst_tax_id], [cess_tax_id], [status], [username], [editeddate], [date]) VALUES (@company, @branch, @FuelCode, @FuelName, @FuelGrade, @UnitPrice, @CostPrice, @vat_cgst_tax_id, @sgst_tax_id, @igst_tax_id, @cess_tax_id, @status, @username, @editeddate, @date)")
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@FuelCode", fuelCode)
                        ' The new row's id is read back by its fuel code, which the duplicate
                        ' check above has already found unused, and the starting price is logged
                        ' against it.
                        obj.gettable("SELECT Id FROM [PetrolStation_FuelTypes] WHERE FuelCode = @FuelCode")
                        If obj.dt.Rows.Count > 0 Then
                            Dim newId As Integer = 0
                            If Integer.TryParse(obj.dt.Rows(0)(0).ToString(), newId) AndAlso newId > 0 Then
                                InsertFuelPriceHistory(newId, fuelName, unitPriceBase)
                            End If
                        End If
                        clear()
                        datafetch()
                    End If
                End If
            Else
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@fuel_code", fuelCode)
                obj.cmd.Parameters.AddWithValue("@currentId", currentId)
                ' LOWER on both sides makes this check ignore case, so "P95" clashes with an
                ' existing "p95".
                obj.gettable("SELECT id FROM public.petrol_station_fuel_types WHERE LOWER(fuel_code) = LOWER(@fuel_code) AND id <> @currentId")

                If obj.dt.Rows.Count > 0 Then
                    Dim msg As String

                    If language <> "AR" Then
                        msg = "Fuel Code already exists."
                    Else
                        msg = "رمز الوقود موجود بالفعل"
                    End If
                    MessageBox.Show(msg, "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    fuelCodetxt.Focus()
                    Exit Sub
                End If

                If currentId > 0 Then
                    If permission = "deny" OrElse permission = "read" OrElse permission = "add" Then
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", currentId)
                        obj.cmd.Parameters.AddWithValue("@fuel_code", fuelCode)
                        obj.cmd.Parameters.AddWithValue("@fuel_name", fuelName)
                        obj.cmd.Parameters.AddWithValue("@fuel_grade", If(String.IsNullOrEmpty(fuelGrade), DBNull.Value, CObj(fuelGrade)))
                        obj.cmd.Parameters.AddWithValue("@unit_price", unitPriceBase)
                        obj.cmd.Parameters.AddWithValue("@cost_price", costPriceBase)
                        obj.cmd.Parameters.AddWithValue("@vat_cgst_tax_id", vatTaxId)
                        obj.cmd.Parameters.AddWithValue("@sgst_tax_id", sgstTaxId)
                        obj.cmd.Parameters.AddWithValue("@igst_tax_id", igstTaxId)
                        obj.cmd.Parameters.AddWithValue("@cess_tax_id", cessTaxId)
                        obj.cmd.Parameters.AddWithValue("@status", statusValue)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        ' editeddate is set with the server's NOW(), so no date parameter is
                        ' passed on this path. This path writes no price history row.
                        obj.execon("UPDATE public.petrol_station_fuel_types SET fuel_code = @fuel_code, fuel_name = @fuel_name, " &
                                   "fuel_grade = @fuel_grade, unit_price = @unit_price, cost_price = @cost_price, " &
                                   "vat_cgst_tax_id = @vat_cgst_tax_id, sgst_tax_id = @sgst_tax_id, igst_tax_id = @igst_tax_id, " &
                                   "cess_tax_id = @cess_tax_id, status = @status, username = @username, editeddate = NOW() " &
                                   "WHERE id = @id AND " & GetCompanyBranchFilter())
                        clear()
                        datafetch()
                    End If
                Else
                    If permission = "deny" OrElse permission = "read" Then
                        MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@fuel_code", fuelCode)
                        obj.cmd.Parameters.AddWithValue("@fuel_name", fuelName)
                        obj.cmd.Parameters.AddWithValue("@fuel_grade", If(String.IsNullOrEmpty(fuelGrade), DBNull.Value, CObj(fuelGrade)))
                        obj.cmd.Parameters.AddWithValue("@unit_price", unitPriceBase)
                        obj.cmd.Parameters.AddWithValue("@cost_price", costPriceBase)
                        obj.cmd.Parameters.AddWithValue("@vat_cgst_tax_id", vatTaxId)
                        obj.cmd.Parameters.AddWithValue("@sgst_tax_id", sgstTaxId)
                        obj.cmd.Parameters.AddWithValue("@igst_tax_id", igstTaxId)
                        obj.cmd.Parameters.AddWithValue("@cess_tax_id", cessTaxId)
                        obj.cmd.Parameters.AddWithValue("@status", statusValue)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        ' Both dates come from NOW(), so they are equal on insert.
                        obj.execon("INSERT INTO public.petrol_station_fuel_types " &
                                   "(company, branch, fuel_code, fuel_name, fuel_grade, unit_price, cost_price, vat_cgst_tax_id, sgst_tax_id, igst_tax_id, cess_tax_id, status, username, editeddate, date) " &
                                   "VALUES (@company, @branch, @fuel_code, @fuel_name, @fuel_grade, @unit_price, @cost_price, @vat_cgst_tax_id, @sgst_tax_id, @igst_tax_id, @cess_tax_id, @status, @username, NOW(), NOW())")
                        clear()
                        datafetch()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any database or conversion error ends the save here, and the form keeps what the
            ' user typed.
            MsgBox("Error saving record: " & ex.Message, MsgBoxStyle.OkOnly, "Save Error")
        End Try
    End Sub

    ''' <summary>
    ''' Header clicks (row index -1) are ignored. The btn column loads the row for editing, and
    ''' delBtn deletes it after the permission check and a confirmation. The id comes from the
    ''' hidden "id" column; if it does not parse, TryParse leaves 0, getData finds nothing and the
    ''' form is cleared.
    ''' </summary>
    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
        Dim permission As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

        If colName = "btn" Then
            Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), currentId)
            getData()

        ElseIf colName = "delBtn" Then

            ' Deleting needs a higher level than editing; "modify" can save changes but cannot
            ' delete.
            If permission = "deny" OrElse permission = "read" OrElse permission = "add" OrElse permission = "modify" Then
                MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Try
                Dim deleteId As Integer = 0
                Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), deleteId)

                If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", deleteId)
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        ' The filter limits the delete to rows of the current company and branch.
                        obj.execon("DELETE FROM [PetrolStation_FuelTypes] WHERE Id = @id AND " & GetCompanyBranchFilter())
                    Else
                        obj.execon("DELETE FROM public.petrol_station_fuel_types WHERE id = @id AND " & GetCompanyBranchFilter())
                    End If
                    ' clear also drops the record from the form if it was the one being edited.
                    clear()
                    datafetch()
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("Error: {0}", ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reads the record for currentId by column position (0–2 text, 3–4 prices, 5–8 tax ids, 9
    ''' status) and fills the form. If no row matches, the form is cleared back to new-record mode.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", currentId)
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT FuelCode, FuelName, FuelGrade, UnitPrice, CostPrice, vat_cgst_tax_id, sgst_tax_id, " &
                             "igst_tax_id, cess_tax_id, status FROM [PetrolStation_FuelTypes] WHERE Id = @id AND " & GetCompanyBranchFilter())
            Else
                obj.gettable("SELECT fuel_code, fuel_name, fuel_grade, unit_price, cost_price, vat_cgst_tax_id, sgst_tax_id, " &
                             "igst_tax_id, cess_tax_id, status FROM public.petrol_station_fuel_types WHERE id = @id AND " & GetCompanyBranchFilter())
            End If

            If obj.dt.Rows.Count > 0 Then
                With obj.dt.Rows(0)
                    fuelCodetxt.Text = If(IsDBNull(.Item(0)), "", .Item(0).ToString())

                    fuelNametxt.Text = If(IsDBNull(.Item(1)), "", .Item(1).ToString())

                    fuelGradetxt.Text = If(IsDBNull(.Item(2)), "", .Item(2).ToString())


                    ' The combos must be set before the prices are converted below. Selecting a
                    ' tax fires UpdatePercentage, and AddTaxToRate reads the percentage boxes it
                    ' fills.
                    SelectTaxComboById(vat_cgst_comp, .Item(5))
                    If IsIndia() Then
                        SelectTaxComboById(sgstcombo, .Item(6))
                        SelectTaxComboById(Igstcombo, .Item(7))
                        SelectTaxComboById(cesscombo, .Item(8))
                    End If


                    Dim dbUnitPrice As Decimal = If(IsDBNull(.Item(3)), 0D, Convert.ToDecimal(.Item(3)))
                    Dim dbCostPrice As Decimal = If(IsDBNull(.Item(4)), 0D, Convert.ToDecimal(.Item(4)))
                    ' Stores the tax-free value as held in the database, which is what the update
                    ' compares against unitPriceBase.
                    originalUnitPrice = dbUnitPrice


                    ' Example: a stored 100 with VAT 5 is shown as "105.000", so saving without
                    ' edits strips it back to 100.
                    unitPricetxt.Text = AddTaxToRate(dbUnitPrice).ToString("0.000")
                    costPricetxt.Text = AddTaxToRate(dbCostPrice).ToString("0.000")

                    If Not IsDBNull(.Item(9)) Then
                        ' "1" or "true" in any case means active, and any other value means
                        ' inactive. A NULL status is shown as active, matching the grid query.
                        statuscheckbox.Checked = (.Item(9).ToString() = "1" OrElse .Item(9).ToString().ToLower() = "true")
                    Else
                        statuscheckbox.Checked = True
                    End If
                    Me.fuelCodetxt.Focus() : fuelCodetxt.SelectAll()
                End With
            Else
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading fuel type details: " & ex.Message, MsgBoxStyle.OkOnly, "Data Load Error")
        End Try
    End Sub
    ''' <summary>
    ''' A null id clears the selection. A non-numeric or non-positive id leaves the combo on whatever
    ''' it already shows. Errors from setting SelectedValue are ignored.
    ''' </summary>
    Private Sub SelectTaxComboById(cmb As ComboBox, taxIdObj As Object)
        If cmb Is Nothing Then Exit Sub
        If IsDBNull(taxIdObj) Then
            ' With no selection, UpdatePercentage sets the box to "0.00", so this tax no longer
            ' counts in the total.
            cmb.SelectedIndex = -1
            Exit Sub
        End If
        Try
            Dim taxId As Integer = 0
            If Integer.TryParse(taxIdObj.ToString(), taxId) AndAlso taxId > 0 Then cmb.SelectedValue = taxId
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Logs the base price together with the tax ids selected at the moment of the call. Errors are
    ''' swallowed, so a failed history insert does not stop the caller from clearing and refreshing.
    ''' The table syntax here is SQL Server's, and it is called only from that path.
    ''' </summary>
    Private Sub InsertFuelPriceHistory(fuelId As Integer, fuelName As String, unitPrice As Decimal)
        Try
            Dim currentDate As String = ClassFormControls.FormatDbDateTime(Date.Now)
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
            obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
            obj.cmd.Parameters.AddWithValue("@Fuelid", fuelId.ToString())
            obj.cmd.Parameters.AddWithValue("@FuelName", fuelName)
            obj.cmd.Parameters.AddWithValue("@UnitPrice", unitPrice)
            obj.cmd.Parameters.AddWithValue("@vat_cgst_tax_id", GetSelectedTaxId(vat_cgst_comp))
            obj.cmd.Parameters.AddWithValue("@sgst_tax_id", If(IsIndia(), GetSelectedTaxId(sgstcombo), DBNull.Value))
            obj.cmd.Parameters.AddWithValue("@igst_tax_id", If(IsIndia(), GetSelectedTaxId(Igstcombo), DBNull.Value))
            obj.cmd.Parameters.AddWithValue("@cess_tax_id", If(IsIndia(), GetSelectedTaxId(cesscombo), DBNull.Value))
            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
            obj.cmd.Parameters.AddWithValue("@editeddate", currentDate)
            obj.cmd.Parameters.AddWithValue("@date", currentDate)
            obj.execon("INSERT INTO [PetrolStation_FuelPriceHistory] ([company], [branch], [Fuelid], [FuelName], " &
                       "[UnitPrice], [vat_cgst_tax_id], [sgst_tax_id], [igst_tax_id], [cess_tax_id], " &
                       "[username], [editeddate], [date]) VALUES (@company, @branch, @Fuelid, @FuelName, " &
                       "@UnitPrice, @vat_cgst_tax_id, @sgst_tax_id, @igst_tax_id, @cess_tax_id, " &
                       "@username, @editeddate, @date)")
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Puts the form in new-record mode: currentId 0 makes the next save insert, and -1 marks that
    ''' no stored price is loaded. Selecting index 0 of each loaded combo fires UpdatePercentage, so
    ''' the percentage boxes match the defaults. The India-only combos are touched only in India.
    ''' </summary>
    Public Sub clear()
        currentId = 0
        originalUnitPrice = -1

        fuelCodetxt.Text = ""
        fuelNametxt.Text = ""
        fuelGradetxt.Text = ""
        unitPricetxt.Text = "0.000"
        costPricetxt.Text = "0.000"
        statuscheckbox.Checked = True

        If vat_cgst_comp.Items.Count > 0 Then vat_cgst_comp.SelectedIndex = 0
        If IsIndia() Then
            If sgstcombo.Items.Count > 0 Then sgstcombo.SelectedIndex = 0
            If Igstcombo.Items.Count > 0 Then Igstcombo.SelectedIndex = 0
            If cesscombo.Items.Count > 0 Then cesscombo.SelectedIndex = 0
        End If

        ' ActiveControl is used rather than Focus, which also works while the form is still
        ' loading.
        Me.ActiveControl = fuelCodetxt
    End Sub

    ''' <summary>
    ''' Enter moves to the next control. Otherwise only digits, control keys such as Backspace and a
    ''' single decimal point get through, so a minus sign cannot be typed; savebtn_Click still
    ''' checks the values.
    ''' </summary>
    Private Sub NumericDecimal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles unitPricetxt.KeyPress, costPricetxt.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ' The arguments move forward, to tab stops only, include nested controls and wrap
            ' around after the last one.
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
            Return
        End If
        Dim tb As TextBox = CType(sender, TextBox)
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "." Then e.Handled = True
        ' A second point is refused whenever the box already contains one anywhere in its text.
        If e.KeyChar = "." AndAlso tb.Text.Contains(".") Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Only Enter is handled, as a move to the next control; all other keys pass through to the
    ''' text box.
    ''' </summary>
    Private Sub TextField_KeyPress(sender As Object, e As KeyPressEventArgs) Handles fuelCodetxt.KeyPress, fuelNametxt.KeyPress, fuelGradetxt.KeyPress

        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
            Return
        End If
    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        ' Resetting before refetching leaves the form in new-record mode next to a fresh list.
        clear()
        datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick

    End Sub
End Class
