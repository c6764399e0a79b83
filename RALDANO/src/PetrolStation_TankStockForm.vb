' Shows fuel stock per tank in a grid, limited to the session's company and branch and optionally
' to one tank and one fuel type. On load it copies session values from Class_sharedData, picks the
' SQL Server or PostgreSQL connection object, styles and localizes the form, fills both filter
' combos, then queries. Changing either combo or pressing Refresh reruns datafetch, which builds
' SQL for the chosen server and then colours rows by status. The isLoadingCombos flag stops combo
' binding from triggering queries before both combos are ready.
Imports MessagingToolkit.QRCode.Codec

Public Class PetrolStation_TankStockForm

    ''' <summary>
    ''' Holds whichever connection object InitializeSharedData chose. Because it is typed as Object,
    ''' its members are resolved at run time, so every query method needs it set first.
    ''' </summary>
    Private obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim UserId As String
    Private UserName As String
    Private language As String
    Dim CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' True only while LoadFilterCombos runs. Setting DataSource and SelectedIndex raises
    ''' SelectedIndexChanged, and without this flag each of those events would call datafetch
    ''' halfway through binding.
    ''' </summary>
    Private isLoadingCombos As Boolean = False

    ' ─────────────────────────────────────────────────────────────
    '  Company / branch filter helper  (identical to other forms)
    ' ─────────────────────────────────────────────────────────────
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' An empty CompanyId marks the session fields as not yet loaded, so calling this before
        ' Load still initializes them. The filter text itself comes from Class_db_selection.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ' The same default-versus-selected comparison is repeated in every query builder, so each
        ' SQL dialect is always sent to the matching connection object.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = obj_sqlExpress
        Else
            obj = obj_postgres
        End If
    End Sub

    ' ─────────────────────────────────────────────────────────────
    '  Form load
    ' ─────────────────────────────────────────────────────────────
    Private Sub PetrolStation_TankStockForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' InitializeSharedData must run first, since it sets obj and language for every later
        ' step. The combos must also be bound before datafetch reads their selected values.
        InitializeSharedData()
        themes()
        ApplyLocalization()
        LoadFilterCombos()
        datafetch()
    End Sub

    ' ─────────────────────────────────────────────────────────────
    '  Localization
    ' ─────────────────────────────────────────────────────────────
    Private Sub ApplyLocalization()
        ' Any value other than "AR" falls back to English.
        If language = "AR" Then
            Me.Text = "مخزون الخزانات"
            Headerlabel.Text = "مخزون الخزانات"
            lblTank.Text = "الخزان"
            lblFuel.Text = "نوع الوقود"
            btnRefresh.Text = "تحديث"
            btnClose.Text = "إغلاق"
        Else
            Me.Text = "Tank Stock"
            Headerlabel.Text = "Tank Stock"
            lblTank.Text = "Tank"
            lblFuel.Text = "Fuel Type"
            btnRefresh.Text = "Refresh"
            btnClose.Text = "Close"
        End If
    End Sub

    ' ─────────────────────────────────────────────────────────────
    '  Theming
    ' ─────────────────────────────────────────────────────────────
    Private Sub themes()
        ClassThemeManager.StyleButton(btnRefresh, "info")
        ClassThemeManager.StyleButton(btnClose, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ' ─────────────────────────────────────────────────────────────
    '  Populate filter combos
    ' ─────────────────────────────────────────────────────────────
    Private Sub LoadFilterCombos()
        Try
            isLoadingCombos = True

            ' ── Tank combo ───────────────────────────────────────────
            obj.cmd.Parameters.Clear()
            ' The two branches build queries for different servers, and each sends its text to the
            ' object picked on the same comparison.
            Dim tanksSql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                tanksSql = "SELECT Id, TankName FROM [PetrolStation_Tanks] WHERE " &
                               GetCompanyBranchFilter("") & " ORDER BY TankName"
            Else
                ' The PostgreSQL columns are aliased to the quoted names "Id" and "TankName", so
                ' the row assignments and DisplayMember/ValueMember below work for both servers.
                tanksSql = "SELECT id AS ""Id"", tank_name AS ""TankName"" " &
                               "FROM public.petrol_station_tanks WHERE " &
                               GetCompanyBranchFilter("") & " ORDER BY tank_name"
            End If

            obj.gettable(tanksSql)
            ' The combo is bound to a copy of the result, and the "All" row is added to that copy.
            ' The fuel query and datafetch later run through the same obj.
            Dim tankDT As DataTable = obj.dt.Copy()
            Dim allTankRow As DataRow = tankDT.NewRow()
            ' Id 0 is the "no filter" value. GetSelectedId returns it, and datafetch adds a
            ' condition only when an id is greater than 0. The row is inserted at position 0 so
            ' that SelectedIndex = 0 picks it.
            allTankRow("Id") = 0
            allTankRow("TankName") = If(language = "AR", "-- كل الخزانات --", "-- All Tanks --")
            tankDT.Rows.InsertAt(allTankRow, 0)
            tankCombo.DataSource = tankDT
            tankCombo.DisplayMember = "TankName"
            tankCombo.ValueMember = "Id"
            ' This raises SelectedIndexChanged, but the handler returns at once because
            ' isLoadingCombos is still True.
            tankCombo.SelectedIndex = 0

            ' ── Fuel type combo ──────────────────────────────────────
            obj.cmd.Parameters.Clear()
            Dim ftSql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ftSql = "SELECT Id, FuelName FROM [PetrolStation_FuelTypes] WHERE " &
                               GetCompanyBranchFilter("") & " ORDER BY FuelName"
            Else
                ftSql = "SELECT id AS ""Id"", fuel_name AS ""FuelName"" " &
                               "FROM public.petrol_station_fuel_types WHERE " &
                               GetCompanyBranchFilter("") & " ORDER BY fuel_name"
            End If

            obj.gettable(ftSql)
            Dim ftDT As DataTable = obj.dt.Copy()
            Dim allFtRow As DataRow = ftDT.NewRow()
            allFtRow("Id") = 0
            allFtRow("FuelName") = If(language = "AR", "-- كل أنواع الوقود --", "-- All Fuel Types --")
            ftDT.Rows.InsertAt(allFtRow, 0)
            fuelCombo.DataSource = ftDT
            fuelCombo.DisplayMember = "FuelName"
            fuelCombo.ValueMember = "Id"
            fuelCombo.SelectedIndex = 0

        Catch
            ' Combos load errors are non-fatal; the grid can still load
        Finally
            ' Finally clears the flag even if a query throws, so later combo changes still refresh
            ' the grid. A combo left unbound makes GetSelectedId return 0, and the grid then loads
            ' without that filter.
            isLoadingCombos = False
        End Try
    End Sub

    ' ─────────────────────────────────────────────────────────────
    '  Helper to safely read combo selected value
    ' ─────────────────────────────────────────────────────────────
    Private Function GetSelectedId(cmb As ComboBox) As Integer
        Try
            ' SelectedValue can be Nothing before binding or hold something that is not a number.
            ' In both cases this falls through to 0. For example, the "All Tanks" row gives 0 and
            ' a tank with Id 7 gives 7.
            If cmb.SelectedValue IsNot Nothing AndAlso IsNumeric(cmb.SelectedValue) Then
                Return CInt(cmb.SelectedValue)
            End If
        Catch
        End Try
        Return 0
    End Function

    ' ─────────────────────────────────────────────────────────────
    '  Main data fetch
    ' ─────────────────────────────────────────────────────────────
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()

            ' A result of 0 from either combo leaves that filter out of the WHERE clause.
            Dim tankId = GetSelectedId(tankCombo)
            Dim fuelTypeId = GetSelectedId(fuelCombo)

            ' View columns: TankCode, TankName, FuelName, CapacityLiters, OpeningLevelLiters,
            ' TotalPurchasedLiters, TotalSoldLiters, TotalDipVarianceLiters,
            ' CurrentStockLiters, FreeCapacityLiters, StockPercent, StockStatus
            Dim sql As String

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' ── SQL Server — direct from view ───────────────────
                Dim viewFilter = GetCompanyBranchFilter("")
                ' Example: tankId 3 and fuelTypeId 0 give "<company/branch filter> AND TankId =
                ' 3".
                If tankId > 0 Then viewFilter &= " AND TankId = " & tankId
                If fuelTypeId > 0 Then viewFilter &= " AND FuelTypeID = " & fuelTypeId

                ' The column headers are localized, and HighlightStockRows finds the status column
                ' by the same localized header text.
                If language = "AR" Then
                    sql = "SELECT TankCode AS [رمز الخزان], " &
                          "TankName AS [اسم الخزان], " &
                          "FuelName AS [نوع الوقود], " &
                          "CapacityLiters AS [السعة (لتر)], " &
                          "OpeningLevelLiters AS [الافتتاحي (لتر)], " &
                          "TotalPurchasedLiters AS [المشتريات (لتر)], " &
                          "TotalSoldLiters AS [المبيعات (لتر)], " &
                          "TotalDipVarianceLiters AS [فرق القياس (لتر)], " &
                          "CurrentStockLiters AS [الرصيد الحالي (لتر)], " &
                          "FreeCapacityLiters AS [المتاح (لتر)], " &
                          "StockPercent AS [النسبة %], " &
                          "StockStatus AS [الحالة] " &
                          "FROM [dbo].[petrol_station_stock] " &
                          "WHERE " & viewFilter & " ORDER BY TankCode"
                Else
                    sql = "SELECT TankCode AS [Tank Code], " &
                          "TankName AS [Tank Name], " &
                          "FuelName AS [Fuel Type], " &
                          "CapacityLiters AS [Capacity (L)], " &
                          "OpeningLevelLiters AS [Opening (L)], " &
                          "TotalPurchasedLiters AS [Purchased (L)], " &
                          "TotalSoldLiters AS [Sold (L)], " &
                          "TotalDipVarianceLiters AS [Dip Var (L)], " &
                          "CurrentStockLiters AS [Current Stock (L)], " &
                          "FreeCapacityLiters AS [Free (L)], " &
                          "StockPercent AS [Stock %], " &
                          "StockStatus AS [Status] " &
                          "FROM [dbo].[petrol_station_stock] " &
                          "WHERE " & viewFilter & " ORDER BY TankCode"
                End If
            Else
                ' ── PostgreSQL — tanks table fallback ────────────────
                Dim pgFilter = GetCompanyBranchFilter("T")
                ' The filter is built with alias "T" so its columns stay unambiguous once
                ' fuel_types, which also has an id column, is joined. Example: tankId 5 adds " AND
                ' T.id = 5".
                If tankId > 0 Then pgFilter &= " AND T.id = " & tankId
                If fuelTypeId > 0 Then pgFilter &= " AND T.fuel_type_id = " & fuelTypeId

                ' This branch returns only six columns, with no opening, purchase, sale, variance
                ' or percent figures. Its headers stay in English whatever the language, so with
                ' "AR" HighlightStockRows does not find its Arabic status column and leaves the
                ' rows uncoloured.
                sql = "SELECT T.tank_code AS ""Tank Code"", " &
                      "T.tank_name AS ""Tank Name"", " &
                      "COALESCE(F.fuel_name, '') AS ""Fuel Type"", " &
                      "T.capacity_liters AS ""Capacity (L)"", " &
                      "T.current_level_liters AS ""Current Stock (L)"", " &
                      "T.status AS ""Status"" " &
                      "FROM public.petrol_station_tanks T " &
                      "LEFT JOIN public.petrol_station_fuel_types F ON T.fuel_type_id = F.id " &
                      "WHERE " & pgFilter & " ORDER BY T.tank_code"
            End If

            obj.gettable(sql)
            ' Rebinding replaces the rows shown by the previous fetch, so any row colours set
            ' earlier are gone until HighlightStockRows runs again.
            records_Gridview.DataSource = obj.dt
            records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            ' ── Colour rows by status ───────────────────
            HighlightStockRows()

        Catch ex As Exception
            ' After an error, the grid keeps whatever it was last bound to.
            MsgBox("Error loading tank stock: " & ex.Message, MsgBoxStyle.OkOnly, "Data Fetch Error")
        End Try
    End Sub

    ' ─────────────────────────────────────────────────────────────
    '  Row highlighting: colour-code rows by the Status column
    '  Critical → red background
    '  Low      → amber background
    '  Normal   → green background
    ' ─────────────────────────────────────────────────────────────
    Private Sub HighlightStockRows()
        Try
            Dim statusColName As String = If(language = "AR", "الحالة", "Status")
            ' Returns without colouring when the expected status header is missing, for example
            ' after the PostgreSQL query with language "AR".
            If Not records_Gridview.Columns.Contains(statusColName) Then Return

            For Each row As DataGridViewRow In records_Gridview.Rows
                ' If() turns Nothing into "", and a DBNull value becomes "" through ToString.
                ' Trimming and upper-casing let "Low", "low " and "LOW" all match. Any other
                ' status keeps the grid's default style.
                Dim rawVal As String = If(row.Cells(statusColName).Value, "").ToString().Trim().ToUpperInvariant()

                If rawVal = "CRITICAL" Then
                    row.DefaultCellStyle.BackColor = Color.FromArgb(254, 226, 226)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(185, 28, 28)
                ElseIf rawVal = "LOW" Then
                    row.DefaultCellStyle.BackColor = Color.FromArgb(254, 243, 199)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(180, 83, 9)
                ElseIf rawVal = "NORMAL" Then
                    row.DefaultCellStyle.BackColor = Color.FromArgb(240, 253, 244)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(21, 128, 61)
                End If
            Next
        Catch
        End Try
    End Sub

    ' ─────────────────────────────────────────────────────────────
    '  Event handlers
    ' ─────────────────────────────────────────────────────────────
    Private Sub FilterCombos_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles tankCombo.SelectedIndexChanged,
                fuelCombo.SelectedIndexChanged
        ' Skips the events raised while combos are being bound. After that, each user selection
        ' runs one fetch.
        If isLoadingCombos Then Return
        datafetch()
    End Sub

    ''' <summary>
    ''' Runs the query again with the current combo selections. The combo lists themselves are not
    ''' reloaded.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        datafetch()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
