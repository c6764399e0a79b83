' Lets a user view and edit the selling price of each active fuel type and shows a price history
' below the editor. On load, the form copies session values from Class_sharedData and picks one of
' two data-access objects. It then checks the user's permission, styles and localizes the form,
' and fills both grids. Prices are shown tax-inclusive but written back tax-exclusive, using the
' tax percentages that LoadFuelPricesGrid caches per fuel id. After a save, both grids are
' reloaded so that the cached prices match the database again.
Imports System.Data.SqlClient
Imports System.IO

Public Class PetrolStation_Fuel_PriceForm
    ' create class objects
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    ''' <summary>
    ''' Filled from Class_sharedData by InitializeSharedData; CompanyId and BranchId go into the
    ''' history insert through Val, which gives 0 for a non-numeric string.
    ''' </summary>
    Dim UserId, UserName, language, CompanyId, BranchId As String
    Dim MainFormShared As Form

    ''' <summary>
    ''' Stays empty until LoadPermission runs; savebtn_Click treats an empty value as full
    ''' permission.
    ''' </summary>
    Dim userPermission As String = ""

    ' Store original displayed prices (including tax) to detect actual changes
    Dim originalPrices As New Dictionary(Of Integer, Decimal)()
    ' Store fuel tax percentages for price conversion
    Dim fuelTaxPcts As New Dictionary(Of Integer, Decimal)()
    ''' <summary>
    ''' Per fuel id, holds the tax ids in the order vat/cgst, sgst, igst, cess, with DBNull for
    ''' missing ones; savebtn_Click copies them into the history row.
    ''' </summary>
    Dim fuelTaxIds As New Dictionary(Of Integer, Tuple(Of Object, Object, Object, Object))()

    Private Function IsIndia() As Boolean
        ' A null country counts as not India; otherwise the comparison ignores surrounding spaces
        ' and letter case. The result decides whether SGST, IGST and cess are added to VAT when
        ' prices are converted.
        Return Class_sharedData.company_country IsNot Nothing AndAlso
               Class_sharedData.company_country.Trim().Equals("India", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Retrieves formatted company and branch filter condition
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Loads the session values on first use if the Load handler has not run yet, so the filter
        ' can be built even when this public method is called early.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        ' The alias is passed through, so "A" qualifies the columns in the aliased SELECT queries
        ' and "" suits the unaliased UPDATE statements.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub PetrolStation_Fuel_PriceForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Must come first, because language and the company and branch values are read by
            ' every later step.
            InitializeSharedData()

            ' Choose backend
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            ' Runs before the grids load so the save button is already disabled for deny or read
            ' users.
            LoadPermission()

            themes()
            ApplyLocalization()

            ' The editable grid loads before the history because that load also fills the price
            ' and tax caches used by savebtn_Click.
            LoadFuelPricesGrid()

            ' Load fuel price history
            datafetch()


        Catch ex As Exception
            ' Any failure in the steps above lands here, and later steps do not run; for example,
            ' a permission error leaves both grids empty.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub LoadPermission()
        Dim permission As Object
        ' The permission class is chosen with the same server test used for obj, and GetPermission
        ' is called late-bound on whichever class is chosen.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            permission = New ClassPermission()
        Else
            permission = New ClassPermissionPostgresql()
        End If
        userPermission = permission.GetPermission("Fuel Price Update")

        ' Only the exact lowercase values deny and read disable the button here. savebtn_Click
        ' trims and lowercases the value and also blocks add, so an add-only user can press the
        ' button but is refused.
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
            Case Else
                savebtn.Enabled = True
        End Select
    End Sub

    Private Sub ApplyLocalization()
        ' Only the exact code AR switches to right-to-left layout and Arabic captions; any other
        ' value, including empty, gives English.
        If language = "AR" Then
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "تحديث أسعار الوقود"
            Me.Headerlabel.Text = "تحديث أسعار الوقود"
            savebtn.Text = "تحديث السعر"
            clearbtn.Text = "مسح"
            exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Fuel Price Update"
            Me.Headerlabel.Text = "Fuel Price Update"
            savebtn.Text = "Update Price"
            clearbtn.Text = "Clear"
            exitbtn.Text = "Close"
        End If

    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(clearbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(fuelPrices_grid)
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)

        ' Lines the editor grid up with the history grid's left edge and width so the two grids
        ' stack evenly.
        fuelPrices_grid.Left = records_Gridview.Left
        fuelPrices_grid.Width = records_Gridview.Width

        ' Sets the row height both on the template and through the theme style;
        ' ConfigureFuelPricesGrid also sets it on each bound row after binding.
        fuelPrices_grid.RowTemplate.Height = 32
        fuelPrices_grid.ThemeStyle.RowsStyle.Height = 32
        fuelPrices_grid.ColumnHeadersHeight = 36
    End Sub

    Private Function FuelNameColName() As String
        ' Must match the column aliases in the SQL Server queries, because rows and cells are
        ' looked up by this text; for example, with language AR the price column is read by its
        ' Arabic header.
        Return If(language = "AR", "اسم الوقود", "Fuel Name")
    End Function

    Private Function UnitPriceColName() As String
        Return If(language = "AR", "سعر البيع", "Unit Price")
    End Function

    ''' <summary>Load fuel types and their current selling prices into fuelPrices_grid for editing.
    ''' Prices are stored as pre-tax amounts. Display shows the price including tax.</summary>
    Private Sub LoadFuelPricesGrid()
        ' Each fuel type's pre-tax UnitPrice is turned into a display price. For example, 90.5
        ' with a 12% total tax shows as 101.360, and 101.360 is also remembered in originalPrices
        ' so savebtn_Click can skip rows the user did not change.
        Try
            ' Clears parameters left on the shared command by an earlier save, since this query
            ' binds none.
            obj.cmd.Parameters.Clear()
            Dim FetchingQuery As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                'SqlServer
                If language = "AR" Then
                    ' Each LEFT JOIN keeps fuels that have no tax or an unknown tax id, and ISNULL
                    ' turns their percentage into 0. Only rows with a null or 1 status, limited to
                    ' the current company and branch, are listed.
                    FetchingQuery = "SELECT A.Id AS [id], A.FuelName AS [اسم الوقود], A.UnitPrice AS [سعر البيع], " &
                                    "A.vat_cgst_tax_id, A.sgst_tax_id, A.igst_tax_id, A.cess_tax_id, " &
                                    "ISNULL(B.tax_percentage, 0) AS vat_pct, " &
                                    "ISNULL(C.tax_percentage, 0) AS sgst_pct, " &
                                    "ISNULL(D.tax_percentage, 0) AS igst_pct, " &
                                    "ISNULL(F.tax_percentage, 0) AS cess_pct " &
                                    "FROM [PetrolStation_FuelTypes] A " &
                                    "LEFT JOIN [tax_master] B ON A.vat_cgst_tax_id = B.id " &
                                    "LEFT JOIN [tax_master] C ON A.sgst_tax_id = C.id " &
                                    "LEFT JOIN [tax_master] D ON A.igst_tax_id = D.id " &
                                    "LEFT JOIN [tax_master] F ON A.cess_tax_id = F.id " &
                                    "WHERE ISNULL(A.status, 1) = 1 AND " & GetCompanyBranchFilter("A") & " " &
                                    "ORDER BY A.FuelName"
                Else
                    FetchingQuery = "SELECT A.Id AS [id], A.FuelName AS [Fuel Name], A.UnitPrice AS [Unit Price], " &
                                    "A.vat_cgst_tax_id, A.sgst_tax_id, A.igst_tax_id, A.cess_tax_id, " &
                                    "ISNULL(B.tax_percentage, 0) AS vat_pct, " &
                                    "ISNULL(C.tax_percentage, 0) AS sgst_pct, " &
                                    "ISNULL(D.tax_percentage, 0) AS igst_pct, " &
                                    "ISNULL(F.tax_percentage, 0) AS cess_pct " &
                                    "FROM [PetrolStation_FuelTypes] A " &
                                    "LEFT JOIN [tax_master] B ON A.vat_cgst_tax_id = B.id " &
                                    "LEFT JOIN [tax_master] C ON A.sgst_tax_id = C.id " &
                                    "LEFT JOIN [tax_master] D ON A.igst_tax_id = D.id " &
                                    "LEFT JOIN [tax_master] F ON A.cess_tax_id = F.id " &
                                    "WHERE ISNULL(A.status, 1) = 1 AND " & GetCompanyBranchFilter("A") & " " &
                                    "ORDER BY A.FuelName"
                End If
            Else
                'Postgresql
                FetchingQuery = "SELECT A.id AS id, A.fuel_name AS """ & FuelNameColName() & """, A.unit_price AS """ & UnitPriceColName() & """, " &
                                "A.vat_cgst_tax_id, A.sgst_tax_id, A.igst_tax_id, A.cess_tax_id, " &
                                "COALESCE(B.""Tax_percentage"", 0) AS vat_pct, " &
                                "COALESCE(C.""Tax_percentage"", 0) AS sgst_pct, " &
                                "COALESCE(D.""Tax_percentage"", 0) AS igst_pct, " &
                                "COALESCE(F.""Tax_percentage"", 0) AS cess_pct " &
                                "FROM public.petrol_station_fuel_types A " &
                                "LEFT JOIN public.tax_master B ON A.vat_cgst_tax_id = B.id " &
                                "LEFT JOIN public.tax_master C ON A.sgst_tax_id = C.id " &
                                "LEFT JOIN public.tax_master D ON A.igst_tax_id = D.id " &
                                "LEFT JOIN public.tax_master F ON A.cess_tax_id = F.id " &
                                "WHERE COALESCE(A.status, 1) = 1 AND " & GetCompanyBranchFilter("A") & " " &
                                "ORDER BY A.fuel_name"
            End If

            obj.gettable(FetchingQuery)
            ' Copy gives fuelPrices_grid its own table, apart from obj.dt, which datafetch later
            ' refills and binds to records_Gridview.
            Dim dt As DataTable = obj.dt.Copy()

            ' The three caches are rebuilt from scratch on every load, so after a save they hold
            ' the newly stored prices and tax ids.
            originalPrices.Clear()
            fuelTaxPcts.Clear()
            fuelTaxIds.Clear()
            Dim priceColName As String = UnitPriceColName()

            For Each row As DataRow In dt.Rows
                Dim fuelId As Integer = 0
                Dim unitPrice As Decimal = 0

                ' A row whose id or price does not parse keeps its raw price and gets no cache
                ' entries. On save it then counts as changed, with a tax of 0, so its entered
                ' price is stored as typed.
                If Integer.TryParse(row("id").ToString(), fuelId) AndAlso Decimal.TryParse(row(priceColName).ToString(), unitPrice) Then
                    Dim totalPct As Decimal = 0
                    Dim temp As Decimal = 0

                    ' VAT is always counted. The other three rates count only for India; for
                    ' example, 9% VAT plus 9% SGST with no IGST or cess gives 18%.
                    If Not IsDBNull(row("vat_pct")) AndAlso Decimal.TryParse(row("vat_pct").ToString(), temp) Then totalPct += temp
                    If IsIndia() Then
                        If Not IsDBNull(row("sgst_pct")) AndAlso Decimal.TryParse(row("sgst_pct").ToString(), temp) Then totalPct += temp
                        If Not IsDBNull(row("igst_pct")) AndAlso Decimal.TryParse(row("igst_pct").ToString(), temp) Then totalPct += temp
                        If Not IsDBNull(row("cess_pct")) AndAlso Decimal.TryParse(row("cess_pct").ToString(), temp) Then totalPct += temp
                    End If

                    fuelTaxPcts(fuelId) = totalPct

                    ' Ids are kept even outside India, but savebtn_Click then uses only Item1.
                    fuelTaxIds(fuelId) = Tuple.Create(
                        If(IsDBNull(row("vat_cgst_tax_id")), DBNull.Value, row("vat_cgst_tax_id")),
                        If(IsDBNull(row("sgst_tax_id")), DBNull.Value, row("sgst_tax_id")),
                        If(IsDBNull(row("igst_tax_id")), DBNull.Value, row("igst_tax_id")),
                        If(IsDBNull(row("cess_tax_id")), DBNull.Value, row("cess_tax_id"))
                    )

                    ' DB stores pre-tax amounts; display the tax-inclusive price
                    Dim displayPrice As Decimal
                    ' A zero tax or zero price skips the multiplication; either way the value is
                    ' rounded to three places to match the grid's 0.000 format.
                    If totalPct > 0 AndAlso unitPrice > 0 Then
                        displayPrice = Math.Round(unitPrice * (1 + totalPct / 100), 3)
                    Else
                        displayPrice = Math.Round(unitPrice, 3)
                    End If

                    row(priceColName) = displayPrice
                    ' Stores the rounded value, which is the same value the grid shows, so an
                    ' untouched cell compares equal when the user saves.
                    originalPrices(fuelId) = displayPrice
                End If
            Next

            ' Remove tax columns before binding
            Dim hiddenCols As String() = {"vat_cgst_tax_id", "sgst_tax_id", "igst_tax_id", "cess_tax_id", "vat_pct", "sgst_pct", "igst_pct", "cess_pct"}
            For Each c As String In hiddenCols
                If dt.Columns.Contains(c) Then dt.Columns.Remove(c)
            Next

            ' Clearing the source first makes the grid drop the columns from the previous binding
            ' before it builds them again from dt.
            fuelPrices_grid.DataSource = Nothing
            fuelPrices_grid.DataSource = dt

            ConfigureFuelPricesGrid()

        Catch ex As Exception
            MsgBox("Error loading fuel prices: " & ex.Message, , "Data Load Error")
        End Try
    End Sub

    Private Sub ConfigureFuelPricesGrid()
        ' Only the price column becomes editable. EditOnEnter opens the editor as soon as a price
        ' cell is selected, and the KeyPress filter is attached at that point.
        fuelPrices_grid.ReadOnly = False
        fuelPrices_grid.EditMode = DataGridViewEditMode.EditOnEnter
        fuelPrices_grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        Dim priceColName As String = UnitPriceColName()

        For Each col As DataGridViewColumn In fuelPrices_grid.Columns
            ' The id column stays in the grid, hidden, because savebtn_Click and the history click
            ' handler look rows up by it.
            If col.Name = "id" Then
                col.Visible = False
            ElseIf col.Name = priceColName Then
                col.ReadOnly = False
                ' Three decimals match the rounding applied in LoadFuelPricesGrid and datafetch.
                col.DefaultCellStyle.Format = "0.000"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                col.FillWeight = 100
            Else
                col.ReadOnly = True
                col.FillWeight = 160
            End If
        Next

        For Each row As DataGridViewRow In fuelPrices_grid.Rows
            row.Height = 32
        Next

    End Sub

    ' ═══════════════════════════════════════════════════════════════════
    '  LOAD DATA  — fetches price history from database
    ' ═══════════════════════════════════════════════════════════════════
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()

            Dim selection_query As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                'SqlServer
                If language = "AR" Then
                    ' On SQL Server the history table is joined to the fuel type by casting
                    ' Fuelid. Each tax id comes from the history row when it is present and falls
                    ' back to the fuel type's current tax id otherwise. Newest entries come first.
                    selection_query = "SELECT A.Id AS [id], A.Fuelid AS [fuel_id], A.FuelName AS [اسم الوقود], " &
                                      "A.UnitPrice AS [سعر البيع], A.editeddate AS [تاريخ التحديث], " &
                                      "ISNULL(B.tax_percentage, 0) AS vat_pct, " &
                                      "ISNULL(C.tax_percentage, 0) AS sgst_pct, " &
                                      "ISNULL(D.tax_percentage, 0) AS igst_pct, " &
                                      "ISNULL(F.tax_percentage, 0) AS cess_pct " &
                                      "FROM [PetrolStation_FuelPriceHistory] A " &
                                      "LEFT JOIN [PetrolStation_FuelTypes] FT ON TRY_CAST(A.Fuelid AS INT) = FT.Id " &
                                      "LEFT JOIN [tax_master] B ON COALESCE(A.vat_cgst_tax_id, FT.vat_cgst_tax_id) = B.id " &
                                      "LEFT JOIN [tax_master] C ON COALESCE(A.sgst_tax_id, FT.sgst_tax_id) = C.id " &
                                      "LEFT JOIN [tax_master] D ON COALESCE(A.igst_tax_id, FT.igst_tax_id) = D.id " &
                                      "LEFT JOIN [tax_master] F ON COALESCE(A.cess_tax_id, FT.cess_tax_id) = F.id " &
                                      "WHERE " & GetCompanyBranchFilter("A") & " " &
                                      "ORDER BY A.Id DESC"
                Else
                    selection_query = "SELECT A.Id AS [id], A.Fuelid AS [fuel_id], A.FuelName AS [Fuel Name], " &
                                      "A.UnitPrice AS [Unit Price], A.editeddate AS [Last Updated], " &
                                      "ISNULL(B.tax_percentage, 0) AS vat_pct, " &
                                      "ISNULL(C.tax_percentage, 0) AS sgst_pct, " &
                                      "ISNULL(D.tax_percentage, 0) AS igst_pct, " &
                                      "ISNULL(F.tax_percentage, 0) AS cess_pct " &
                                      "FROM [PetrolStation_FuelPriceHistory] A " &
                                      "LEFT JOIN [PetrolStation_FuelTypes] FT ON TRY_CAST(A.Fuelid AS INT) = FT.Id " &
                                      "LEFT JOIN [tax_master] B ON COALESCE(A.vat_cgst_tax_id, FT.vat_cgst_tax_id) = B.id " &
                                      "LEFT JOIN [tax_master] C ON COALESCE(A.sgst_tax_id, FT.sgst_tax_id) = C.id " &
                                      "LEFT JOIN [tax_master] D ON COALESCE(A.igst_tax_id, FT.igst_tax_id) = D.id " &
                                      "LEFT JOIN [tax_master] F ON COALESCE(A.cess_tax_id, FT.cess_tax_id) = F.id " &
                                      "WHERE " & GetCompanyBranchFilter("A") & " " &
                                      "ORDER BY A.Id DESC"
                End If
            Else
                'Postgresql
                selection_query = "SELECT A.id AS id, A.id AS fuel_id, A.fuel_name AS ""Fuel Name"", " &
                                  "A.unit_price AS """ & UnitPriceColName() & """, A.editeddate AS ""Last Updated"", " &
                                  "COALESCE(B.""Tax_percentage"", 0) AS vat_pct, " &
                                  "COALESCE(C.""Tax_percentage"", 0) AS sgst_pct, " &
                                  "COALESCE(D.""Tax_percentage"", 0) AS igst_pct, " &
                                  "COALESCE(F.""Tax_percentage"", 0) AS cess_pct " &
                                  "FROM public.petrol_station_fuel_types A " &
                                  "LEFT JOIN public.tax_master B ON A.vat_cgst_tax_id = B.id " &
                                  "LEFT JOIN public.tax_master C ON A.sgst_tax_id = C.id " &
                                  "LEFT JOIN public.tax_master D ON A.igst_tax_id = D.id " &
                                  "LEFT JOIN public.tax_master F ON A.cess_tax_id = F.id " &
                                  "WHERE COALESCE(A.status, 1) = 1 AND " & GetCompanyBranchFilter("A") & " " &
                                  "ORDER BY A.id"
            End If

            obj.gettable(selection_query)

            ' An empty result unbinds the grid instead of showing an empty table.
            If obj.dt.Rows.Count > 0 Then
                Dim priceColName As String = UnitPriceColName()

                ' Uses the same tax sum as LoadFuelPricesGrid, so a stored pre-tax 100 with 5% VAT
                ' shows as 105.000. Null, unparsable or zero prices are left as stored.
                For Each row As DataRow In obj.dt.Rows
                    Dim totalPct As Decimal = 0
                    Dim temp As Decimal = 0

                    If Not IsDBNull(row("vat_pct")) AndAlso Decimal.TryParse(row("vat_pct").ToString(), temp) Then totalPct += temp
                    If IsIndia() Then
                        If Not IsDBNull(row("sgst_pct")) AndAlso Decimal.TryParse(row("sgst_pct").ToString(), temp) Then totalPct += temp
                        If Not IsDBNull(row("igst_pct")) AndAlso Decimal.TryParse(row("igst_pct").ToString(), temp) Then totalPct += temp
                        If Not IsDBNull(row("cess_pct")) AndAlso Decimal.TryParse(row("cess_pct").ToString(), temp) Then totalPct += temp
                    End If

                    If totalPct > 0 AndAlso Not IsDBNull(row(priceColName)) Then
                        Dim up As Decimal = 0
                        If Decimal.TryParse(row(priceColName).ToString(), up) AndAlso up > 0 Then
                            row(priceColName) = Math.Round(up * (1 + totalPct / 100), 3)
                        End If
                    End If
                Next

                ' The tax columns are removed only after they have been read, so the grid binds
                ' without them.
                Dim taxColumns As String() = {"vat_pct", "sgst_pct", "igst_pct", "cess_pct"}
                For Each c As String In taxColumns
                    If obj.dt.Columns.Contains(c) Then obj.dt.Columns.Remove(c)
                Next

                ' Unbinding and refreshing first clears the columns of the previous result before
                ' obj.dt is bound again.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt
                If records_Gridview.Columns.Contains("id") Then
                    records_Gridview.Columns("id").Visible = False
                End If
                If records_Gridview.Columns.Contains("fuel_id") Then
                    records_Gridview.Columns("fuel_id").Visible = False
                End If
                records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            Else
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, , "Data Fetch Error")
        End Try
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Commits any cell still being edited so its value is in the grid before validation
            ' and saving.
            fuelPrices_grid.EndEdit()

            If fuelPrices_grid.Rows.Count = 0 Then
                MessageBox.Show(If(language = "AR", "لا توجد بيانات للتحديث", "No fuel types to update."),
                                "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' A missing permission counts as full. Trimming and lowercasing mean values such as "
            ' Read " are still blocked.
            Dim perm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
            If perm = "deny" OrElse perm = "read" OrElse perm = "add" Then
                MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim priceColName As String = UnitPriceColName()

            ' Every price is checked before anything is written, so one bad cell stops the whole
            ' save. The cursor moves to that cell and edit mode opens.
            For Each row As DataGridViewRow In fuelPrices_grid.Rows
                If row.IsNewRow Then Continue For
                Dim p As Decimal = 0
                Dim pStr As String = If(row.Cells(priceColName).Value IsNot Nothing, row.Cells(priceColName).Value.ToString().Trim(), "")
                If Not Decimal.TryParse(pStr, p) OrElse p < 0 Then
                    MessageBox.Show(If(language = "AR", "يرجى إدخال سعر بيع صحيح", "Please enter a valid non-negative Unit Price."),
                                    "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    fuelPrices_grid.CurrentCell = row.Cells(priceColName)
                    fuelPrices_grid.BeginEdit(True)
                    Exit Sub
                End If
            Next

            Dim msgResult As MsgBoxResult = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)

            If msgResult = MsgBoxResult.Ok Then
                Dim isSqlServer As Boolean = (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server)
                Dim fuelNameCol As String = FuelNameColName()
                ' Computed once, so all rows updated in one save share the same timestamp.
                Dim editedDateStr As String = ClassFormControls.FormatDbDateTime(DateTime.Now)

                For Each row As DataGridViewRow In fuelPrices_grid.Rows
                    If row.IsNewRow Then Continue For

                    Dim fuelId As Integer = 0
                    ' Rows without a positive numeric id are skipped rather than rejected.
                    If row.Cells("id").Value IsNot Nothing AndAlso Integer.TryParse(row.Cells("id").Value.ToString(), fuelId) AndAlso fuelId > 0 Then
                        ' The validation loop has already proved this cell parses as a
                        ' non-negative decimal.
                        Dim newPrice As Decimal = Convert.ToDecimal(row.Cells(priceColName).Value)

                        ' An unchanged price is skipped, so no update runs and no history row is
                        ' added; any edit to the shown value counts as a change.
                        If originalPrices.ContainsKey(fuelId) AndAlso originalPrices(fuelId) = newPrice Then
                            Continue For
                        End If

                        ' UI shows incl-tax price; divide to enforce tax-exclusive storage in DB
                        Dim totalPct As Decimal = If(fuelTaxPcts.ContainsKey(fuelId), fuelTaxPcts(fuelId), 0)
                        Dim taxExclPrice As Decimal
                        If totalPct > 0 AndAlso newPrice > 0 Then
                            ' Reverses the display conversion at six decimals. For example, 102
                            ' entered with 12% tax is stored as 102 / 1.12 = 91.071429.
                            taxExclPrice = Math.Round(newPrice / (1 + totalPct / 100), 6)
                        Else
                            taxExclPrice = Math.Round(newPrice, 6)
                        End If

                        Dim fuelName As String = If(row.Cells(fuelNameCol).Value IsNot Nothing, row.Cells(fuelNameCol).Value.ToString(), "")
                        Dim taxIdVat As Object = DBNull.Value
                        Dim taxIdSgst As Object = DBNull.Value
                        Dim taxIdIgst As Object = DBNull.Value
                        Dim taxIdCess As Object = DBNull.Value
                        ' Outside India only the VAT id is copied; the other three stay DBNull,
                        ' which matches how the display price was worked out.
                        If fuelTaxIds.ContainsKey(fuelId) Then
                            taxIdVat = fuelTaxIds(fuelId).Item1
                            If IsIndia() Then
                                taxIdSgst = fuelTaxIds(fuelId).Item2
                                taxIdIgst = fuelTaxIds(fuelId).Item3
                                taxIdCess = fuelTaxIds(fuelId).Item4
                            End If
                        End If

                        ' The shared command keeps parameters between calls, so it is cleared
                        ' before each statement; stale names would otherwise still be bound.
                        obj.cmd.Parameters.Clear()

                        If isSqlServer Then
                            obj.cmd.Parameters.AddWithValue("@Id", fuelId)
                            obj.cmd.Parameters.AddWithValue("@UnitPrice", taxExclPrice)
                            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                            obj.cmd.Parameters.AddWithValue("@editeddate", editedDateStr)

                            ' The company and branch filter keeps the update from touching a row
                            ' with the same id in another company or branch.
                            obj.execon("UPDATE [PetrolStation_FuelTypes] " &
                                       "SET [UnitPrice] = @UnitPrice, [username] = @username, [editeddate] = @editeddate " &
                                       "WHERE [Id] = @Id AND " & GetCompanyBranchFilter(""))

                            ' The history insert needs its own parameter set, so the command is
                            ' cleared again after the update.
                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                            obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                            ' Fuelid is sent as text, and datafetch's SQL Server query casts it
                            ' back to INT when joining to the fuel types.
                            obj.cmd.Parameters.AddWithValue("@Fuelid", fuelId.ToString())
                            obj.cmd.Parameters.AddWithValue("@FuelName", fuelName)
                            obj.cmd.Parameters.AddWithValue("@UnitPrice", taxExclPrice)
                            obj.cmd.Parameters.AddWithValue("@vat_cgst_tax_id", taxIdVat)
                            obj.cmd.Parameters.AddWithValue("@sgst_tax_id", taxIdSgst)
                            obj.cmd.Parameters.AddWithValue("@igst_tax_id", taxIdIgst)
                            obj.cmd.Parameters.AddWithValue("@cess_tax_id", taxIdCess)
                            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                            obj.cmd.Parameters.AddWithValue("@editeddate", editedDateStr)
                            obj.cmd.Parameters.AddWithValue("@date", editedDateStr)

                            obj.execon("INSERT INTO [PetrolStation_FuelPriceHistory] " &
                                       "([company], [branch], [Fuelid], [FuelName], [UnitPrice], " &
                                       "[vat_cgst_tax_id], [sgst_tax_id], [igst_tax_id], [cess_tax_id], " &
                                       "[username], [editeddate], [date]) " &
                                       "VALUES (@company, @branch, @Fuelid, @FuelName, @UnitPrice, " &
                                       "@vat_cgst_tax_id, @sgst_tax_id, @igst_tax_id, @cess_tax_id, " &
                                       "@username, @editeddate, @date)")
                        Else
                            ' The PostgreSQL branch only updates the fuel type and sets editeddate
                            ' on the server with NOW(); it writes no history row.
                            obj.cmd.Parameters.AddWithValue("@id", fuelId)
                            obj.cmd.Parameters.AddWithValue("@unit_price", taxExclPrice)
                            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))

                            obj.execon("UPDATE public.petrol_station_fuel_types " &
                                       "SET unit_price = @unit_price, username = @username, editeddate = NOW() " &
                                       "WHERE id = @id AND " & GetCompanyBranchFilter(""))
                        End If
                    End If
                Next

                ' Reloading resets originalPrices and the tax caches to the stored values, so
                ' saving again without edits writes nothing.
                LoadFuelPricesGrid()
                datafetch()

            End If

        Catch ex As Exception
            MsgBox("Error updating fuel price: " & ex.Message, , "Update Error")
        End Try
    End Sub


    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        ' A click on the header row gives a negative index and is ignored.
        If e.RowIndex < 0 Then Return

        Try
            Dim fuelId As Integer = 0
            ' fuel_id is preferred because the history row's own id is not a fuel id on SQL
            ' Server; id is tried only when fuel_id is missing.
            If records_Gridview.Columns.Contains("fuel_id") AndAlso
           records_Gridview.Rows(e.RowIndex).Cells("fuel_id").Value IsNot Nothing Then
                Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("fuel_id").Value.ToString(), fuelId)
            ElseIf records_Gridview.Columns.Contains("id") AndAlso
               records_Gridview.Rows(e.RowIndex).Cells("id").Value IsNot Nothing Then
                Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), fuelId)
            End If

            ' Moves the editor to the matching fuel's price cell so the user can edit the price of
            ' the fuel they clicked in the history; ids that match no row do nothing.
            If fuelId > 0 Then
                Dim priceColName As String = UnitPriceColName()
                For Each row As DataGridViewRow In fuelPrices_grid.Rows
                    If row.Cells("id").Value IsNot Nothing AndAlso row.Cells("id").Value.ToString() = fuelId.ToString() Then
                        fuelPrices_grid.CurrentCell = row.Cells(priceColName)
                        fuelPrices_grid.BeginEdit(True)
                        Exit For
                    End If
                Next
            End If
        Catch
        End Try
    End Sub

    Private Sub fuelPrices_grid_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles fuelPrices_grid.EditingControlShowing
        Dim tb As TextBox = TryCast(e.Control, TextBox)
        If tb IsNot Nothing Then
            ' The grid can hand back the same editing TextBox for each edit, so the handler is
            ' removed before it is added to keep it from being attached several times.
            RemoveHandler tb.KeyPress, AddressOf NumericDecimal_KeyPress
            AddHandler tb.KeyPress, AddressOf NumericDecimal_KeyPress
        End If
    End Sub

    Private Sub NumericDecimal_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim tb As TextBox = DirectCast(sender, TextBox)
        ' Allows digits, control keys such as backspace, and the period; any other character is
        ' blocked.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If
        ' Blocks a second period when the current text already contains one.
        If e.KeyChar = "."c AndAlso tb.Text.Contains(".") Then
            e.Handled = True
        End If
    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        ' Throws away unsaved edits by reloading both grids from the database.
        LoadFuelPricesGrid()
        datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub


End Class
