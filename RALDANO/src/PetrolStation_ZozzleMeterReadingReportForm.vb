''' <summary>
''' Shows a filterable report of nozzle meter readings, with a reading count and a total of sold
''' liters. The Load handler fills the user and company fields from Class_sharedData and picks
''' `obj`, either the `Class1` or the PostgreSQL connection object, by comparing the default and
''' selected database servers. It then styles and localizes the form, fills the four filter combos
''' and resets the filters. Only after that does it run the first query. Every query goes through
''' the late-bound `obj`: clear `obj.cmd.Parameters`, call `gettable`, then read `obj.dt`. Each
''' query method repeats the same server comparison to choose SQL Server or PostgreSQL syntax.
''' </summary>
Public Class PetrolStation_ZozzleMeterReadingReportForm
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim UserId As String
    Dim UserName As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Set while the pump or nozzle combo is being rebound, so pumpCombo_SelectedIndexChanged
    ''' ignores the index changes that binding causes.
    ''' </summary>
    Dim isLoadingCombos As Boolean = False

    ''' <summary>
    ''' When called before Load has filled CompanyId, loads the shared user and company fields
    ''' first. The filter text itself comes from Class_db_selection. `tableAlias` lets callers
    ''' qualify its columns, as datafetch does with "A".
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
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

    ''' <summary>
    ''' Order matters here. `obj` must be chosen before LoadFilters touches `obj.cmd`. The combos
    ''' must be filled before clear(), which only resets combos that have items. clear() must run
    ''' before datafetch() so the first report covers the current month.
    ''' </summary>
    Private Sub PetrolStation_ZozzleMeterReadingReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            themes()
            ApplyLocalization()
            LoadFilters()
            clear()
            datafetch()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Any language value other than "AR" falls through to the English left-to-right layout.
    ''' </summary>
    Private Sub ApplyLocalization()
        If language = "AR" Then
            Me.RightToLeft = Windows.Forms.RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "تقرير قراءة عداد الفوهات"
            Me.Headerlabel.Text = "تقرير قراءة عداد الفوهات"
            Me.lblFromDate.Text = "من تاريخ"
            Me.lblToDate.Text = "إلى تاريخ"
            Me.lblPump.Text = "المضخة"
            Me.lblNozzle.Text = "الفوهة"
            Me.lblFuelType.Text = "نوع الوقود"
            Me.lblUser.Text = "المستخدم"
            Me.lblTotalReadings.Text = "عدد القراءات"
            Me.lblTotalSoldLiters.Text = "إجمالي اللترات"
            Me.searchbtn.Text = "بحث"
            Me.clearbtn.Text = "مسح"
            Me.exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = Windows.Forms.RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Nozzle Meter Reading Report"
            Me.Headerlabel.Text = "Nozzle Meter Reading Report"
            Me.lblFromDate.Text = "From Date"
            Me.lblToDate.Text = "To Date"
            Me.lblPump.Text = "Pump"
            Me.lblNozzle.Text = "Nozzle"
            Me.lblFuelType.Text = "Fuel Type"
            Me.lblUser.Text = "User"
            Me.lblTotalReadings.Text = "Total Readings"
            Me.lblTotalSoldLiters.Text = "Total Sold Liters"
            Me.searchbtn.Text = "Search"
            Me.clearbtn.Text = "Clear"
            Me.exitbtn.Text = "Close"
        End If
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleForm(Me, Me.Headerlabel)
        ClassThemeManager.StyleButton(Me.searchbtn, "primary")
        ClassThemeManager.StyleButton(Me.clearbtn, "secondary")
        ClassThemeManager.StyleButton(Me.exitbtn, "exit")
        ClassThemeManager.StyleGrid(Me.records_Gridview)
    End Sub

    ''' <summary>
    ''' Pumps load before nozzles. LoadNozzlesCombo(0) then fills the nozzle list unfiltered,
    ''' because the pump-change handler is suppressed while the pump combo binds.
    ''' </summary>
    Private Sub LoadFilters()
        LoadPumpsCombo()
        LoadNozzlesCombo(0)
        LoadFuelTypesCombo()
        LoadUsersCombo()
    End Sub

    ''' <summary>
    ''' Fills the user filter. The SQL Server branch only lists users with status 'Yes'; the
    ''' PostgreSQL branch has no status condition. Any error is swallowed, which leaves the combo
    ''' unchanged.
    ''' </summary>
    Private Sub LoadUsersCombo()
        Try
            ' `obj.cmd` is shared with datafetch, so parameters left over from the last report
            ' query are removed before this query runs.
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT userID AS Id, Username FROM [user_master] WHERE status = 'Yes' AND " & GetCompanyBranchFilter() & " ORDER BY Username"
            Else
                sql = "SELECT id AS ""Id"", username AS ""Username"" FROM public.user_master WHERE " & GetCompanyBranchFilter() & " ORDER BY username"
            End If
            obj.gettable(sql)
            ' Works on a copy so that adding the "All" row does not alter `obj.dt`. The combo also
            ' keeps its own table after the next query reads into `obj.dt` again.
            Dim dtCopy As DataTable = obj.dt.Copy()
            Dim allRow As DataRow = dtCopy.NewRow()
            ' Id 0 marks "All". GetSelectedComboId returns 0 for it, and datafetch adds no user
            ' condition for 0.
            allRow("Id") = 0
            allRow("Username") = If(language = "AR", "-- الكل --", "-- All --")
            dtCopy.Rows.InsertAt(allRow, 0)
            Me.userCombo.DataSource = dtCopy
            Me.userCombo.DisplayMember = "Username"
            Me.userCombo.ValueMember = "Id"
            Me.userCombo.SelectedIndex = 0
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Raises isLoadingCombos for the whole load. The Finally block lowers it again even if the
    ''' query fails.
    ''' </summary>
    Private Sub LoadPumpsCombo()
        Try
            isLoadingCombos = True
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT Id, PumpName FROM [PetrolStation_Pumps] WHERE Status = 'Active' AND " & GetCompanyBranchFilter() & " ORDER BY PumpName"
            Else
                sql = "SELECT id AS ""Id"", pump_name AS ""PumpName"" FROM public.petrol_station_pumps WHERE status = 'Active' AND " & GetCompanyBranchFilter() & " ORDER BY pump_name"
            End If
            obj.gettable(sql)
            Dim dtCopy As DataTable = obj.dt.Copy()
            Dim allRow As DataRow = dtCopy.NewRow()
            allRow("Id") = 0
            allRow("PumpName") = If(language = "AR", "-- الكل --", "-- All --")
            dtCopy.Rows.InsertAt(allRow, 0)
            ' Binding the DataSource and setting SelectedIndex both raise SelectedIndexChanged.
            ' The flag stops those events from reloading the nozzles in the middle of this load.
            Me.pumpCombo.DataSource = dtCopy
            Me.pumpCombo.DisplayMember = "PumpName"
            Me.pumpCombo.ValueMember = "Id"
            Me.pumpCombo.SelectedIndex = 0
        Catch
        Finally
            isLoadingCombos = False
        End Try
    End Sub

    ''' <summary>
    ''' A `filterPumpId` of 0 or less lists every active nozzle. A positive value appends a numeric
    ''' pump condition. For example, 3 adds " AND PumpID = 3", or " AND pump_id = 3" on PostgreSQL.
    ''' </summary>
    Private Sub LoadNozzlesCombo(Optional filterPumpId As Integer = 0)
        Try
            isLoadingCombos = True
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT Id, NozzleName FROM [PetrolStation_Nozzles] WHERE Status = 'Active' AND " & GetCompanyBranchFilter() & If(filterPumpId > 0, " AND PumpID = " & filterPumpId.ToString(), "") & " ORDER BY NozzleName"
            Else
                sql = "SELECT id AS ""Id"", nozzle_name AS ""NozzleName"" FROM public.petrol_station_nozzles WHERE status = 'Active' AND " & GetCompanyBranchFilter() & If(filterPumpId > 0, " AND pump_id = " & filterPumpId.ToString(), "") & " ORDER BY nozzle_name"
            End If
            obj.gettable(sql)
            Dim dtCopy As DataTable = obj.dt.Copy()
            Dim allRow As DataRow = dtCopy.NewRow()
            allRow("Id") = 0
            allRow("NozzleName") = If(language = "AR", "-- الكل --", "-- All --")
            dtCopy.Rows.InsertAt(allRow, 0)
            Me.nozzleCombo.DataSource = dtCopy
            Me.nozzleCombo.DisplayMember = "NozzleName"
            Me.nozzleCombo.ValueMember = "Id"
            Me.nozzleCombo.SelectedIndex = 0
        Catch
        Finally
            isLoadingCombos = False
        End Try
    End Sub

    ''' <summary>
    ''' ISNULL/COALESCE(status, 1) = 1 treats a fuel type with no status as active.
    ''' </summary>
    Private Sub LoadFuelTypesCombo()
        Try
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT Id, FuelName FROM [PetrolStation_FuelTypes] WHERE ISNULL(status, 1) = 1 AND " & GetCompanyBranchFilter() & " ORDER BY FuelName"
            Else
                sql = "SELECT id AS ""Id"", fuel_name AS ""FuelName"" FROM public.petrol_station_fuel_types WHERE COALESCE(status, 1) = 1 AND " & GetCompanyBranchFilter() & " ORDER BY fuel_name"
            End If
            obj.gettable(sql)
            Dim dtCopy As DataTable = obj.dt.Copy()
            Dim allRow As DataRow = dtCopy.NewRow()
            allRow("Id") = 0
            allRow("FuelName") = If(language = "AR", "-- الكل --", "-- All --")
            dtCopy.Rows.InsertAt(allRow, 0)
            Me.fuelTypeCombo.DataSource = dtCopy
            Me.fuelTypeCombo.DisplayMember = "FuelName"
            Me.fuelTypeCombo.ValueMember = "Id"
            Me.fuelTypeCombo.SelectedIndex = 0
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Narrows the nozzle list to the chosen pump. Choosing the "All" row (Id 0) reloads every
    ''' active nozzle. Events raised while either combo is loading are ignored.
    ''' </summary>
    Private Sub pumpCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles pumpCombo.SelectedIndexChanged
        If isLoadingCombos Then Return
        Dim pumpId As Integer = 0
        If pumpCombo.SelectedValue IsNot Nothing AndAlso IsNumeric(pumpCombo.SelectedValue) Then
            pumpId = CInt(pumpCombo.SelectedValue)
        End If
        LoadNozzlesCombo(pumpId)
    End Sub

    ''' <summary>
    ''' Returns 0 when nothing is selected, when the value is not numeric, or when conversion
    ''' throws. Before a DataSource is bound, SelectedValue is Nothing. The caller treats 0 as "no
    ''' filter".
    ''' </summary>
    Private Function GetSelectedComboId(cmb As ComboBox) As Integer
        Try
            If cmb.SelectedValue IsNot Nothing AndAlso IsNumeric(cmb.SelectedValue) Then
                Return CInt(cmb.SelectedValue)
            End If
        Catch
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Builds the report query from the current filters and binds the result to the grid. It also
    ''' fills the count and sold-liter totals. Any failure is reported in a message box, and the
    ''' previous grid contents are left in place.
    ''' </summary>
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()

            Dim fromDate As DateTime = Me.fromDatePicker.Value.Date
            ' Makes the end of the range inclusive. Picking day D gives D at 00:00:00 plus one day
            ' minus one second, so D 23:59:59. BETWEEN then takes readings from the whole of day
            ' D.
            Dim toDate As DateTime = Me.toDatePicker.Value.Date.AddDays(1).AddSeconds(-1)

            Dim selectedPumpId As Integer = GetSelectedComboId(pumpCombo)
            Dim selectedNozzleId As Integer = GetSelectedComboId(nozzleCombo)
            Dim selectedFuelTypeId As Integer = GetSelectedComboId(fuelTypeCombo)
            Dim selectedUserId As Integer = GetSelectedComboId(userCombo)

            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Each filter with a positive Id adds a condition here. Each condition has a
                ' matching parameter added below under the same test. The two lists must stay
                ' paired, or the command would miss a referenced parameter or carry an unused one.
                Dim where As String = GetCompanyBranchFilter("A") & " AND A.ReadingDate BETWEEN @fromDate AND @toDate"
                If selectedPumpId > 0 Then where &= " AND A.PumpID = @pumpId"
                If selectedNozzleId > 0 Then where &= " AND A.NozzleID = @nozzleId"
                If selectedFuelTypeId > 0 Then where &= " AND A.FuelTypeID = @fuelTypeId"
                If selectedUserId > 0 Then where &= " AND A.username = @selectedUserId"

                ' Only the SQL Server query gets Arabic column captions. The hidden key column
                ' keeps the alias "id" in both languages, so it can be found and hidden
                ' afterwards.
                If language = "AR" Then
                    ' LEFT JOINs keep readings whose pump, nozzle, fuel type or user row is
                    ' missing; ISNULL shows those names as empty text. Results are newest first,
                    ' with Id breaking ties between readings on the same date.
                    sql = "SELECT A.Id AS [id], " &
                          "A.ReadingDate AS [التاريخ], " &
                          "ISNULL(P.PumpName, '') AS [المضخة], " &
                          "ISNULL(N.NozzleName, '') AS [الفوهة], " &
                          "ISNULL(F.FuelName, '') AS [نوع الوقود], " &
                          "A.OpeningMeter AS [قراءة البداية], " &
                          "A.ClosingMeter AS [قراءة النهاية], " &
                          "A.SoldLiters AS [اللترات المباعة], " &
                          "ISNULL(U.Username, '') AS [المستخدم], " &
                          "ISNULL(A.Notes, '') AS [ملاحظات] " &
                          "FROM [PetrolStation_NozzleMeterReadings] A " &
                          "LEFT JOIN [PetrolStation_Nozzles] N ON A.NozzleID = N.Id " &
                          "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id " &
                          "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id " &
                          "LEFT JOIN [user_master] U ON A.username = U.userID " &
                          "WHERE " & where &
                          " ORDER BY A.ReadingDate DESC, A.Id DESC"
                Else
                    sql = "SELECT A.Id AS [id], " &
                          "A.ReadingDate AS [Date], " &
                          "ISNULL(P.PumpName, '') AS [Pump], " &
                          "ISNULL(N.NozzleName, '') AS [Nozzle], " &
                          "ISNULL(F.FuelName, '') AS [Fuel Type], " &
                          "A.OpeningMeter AS [Opening Meter], " &
                          "A.ClosingMeter AS [Closing Meter], " &
                          "A.SoldLiters AS [Sold Liters], " &
                          "ISNULL(U.Username, '') AS [User], " &
                          "ISNULL(A.Notes, '') AS [Notes] " &
                          "FROM [PetrolStation_NozzleMeterReadings] A " &
                          "LEFT JOIN [PetrolStation_Nozzles] N ON A.NozzleID = N.Id " &
                          "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id " &
                          "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id " &
                          "LEFT JOIN [user_master] U ON A.username = U.userID " &
                          "WHERE " & where &
                          " ORDER BY A.ReadingDate DESC, A.Id DESC"
                End If
            Else
                ' The PostgreSQL query always uses English captions, whatever the language setting
                ' is.
                Dim where As String = GetCompanyBranchFilter("A") & " AND A.reading_date BETWEEN @fromDate AND @toDate"
                If selectedPumpId > 0 Then where &= " AND A.pump_id = @pumpId"
                If selectedNozzleId > 0 Then where &= " AND A.nozzle_id = @nozzleId"
                If selectedFuelTypeId > 0 Then where &= " AND A.fuel_type_id = @fuelTypeId"
                If selectedUserId > 0 Then where &= " AND A.username = @selectedUserId"

                sql = "SELECT A.id AS id, " &
                      "A.reading_date AS ""Date"", " &
                      "COALESCE(P.pump_name, '') AS ""Pump"", " &
                      "COALESCE(N.nozzle_name, '') AS ""Nozzle"", " &
                      "COALESCE(F.fuel_name, '') AS ""Fuel Type"", " &
                      "A.opening_meter AS ""Opening Meter"", " &
                      "A.closing_meter AS ""Closing Meter"", " &
                      "A.sold_liters AS ""Sold Liters"", " &
                      "COALESCE(U.username, '') AS ""User"", " &
                      "COALESCE(A.notes, '') AS ""Notes"" " &
                      "FROM public.petrol_station_nozzle_meter_readings A " &
                      "LEFT JOIN public.petrol_station_nozzles N ON A.nozzle_id = N.id " &
                      "LEFT JOIN public.petrol_station_pumps P ON A.pump_id = P.id " &
                      "LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id " &
                      "LEFT JOIN public.user_master U ON A.username = U.id " &
                      "WHERE " & where &
                      " ORDER BY A.reading_date DESC, A.id DESC"
            End If

            ' Parameters are added after the SQL text is built but before gettable runs. They bind
            ' by name to the @ placeholders in the where clause.
            obj.cmd.Parameters.AddWithValue("@fromDate", fromDate)
            obj.cmd.Parameters.AddWithValue("@toDate", toDate)
            If selectedPumpId > 0 Then obj.cmd.Parameters.AddWithValue("@pumpId", selectedPumpId)
            If selectedNozzleId > 0 Then obj.cmd.Parameters.AddWithValue("@nozzleId", selectedNozzleId)
            If selectedFuelTypeId > 0 Then obj.cmd.Parameters.AddWithValue("@fuelTypeId", selectedFuelTypeId)
            If selectedUserId > 0 Then obj.cmd.Parameters.AddWithValue("@selectedUserId", selectedUserId)

            obj.gettable(sql)

            Dim totalSold As Decimal = 0
            ' Picks the caption under which sold liters arrive. The Arabic caption is used only
            ' when the language is "AR" and the SQL Server branch ran; otherwise it is "Sold
            ' Liters".
            Dim soldLitersCol As String = If(language = "AR" AndAlso Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server, "اللترات المباعة", "Sold Liters")

            If obj.dt.Rows.Count > 0 Then
                For Each row As DataRow In obj.dt.Rows
                    ' Rows with a NULL sold-liter value are skipped. For example, values 10.5,
                    ' NULL and 4.25 sum to 14.75. The Contains check leaves the total at 0 if the
                    ' caption is absent.
                    If obj.dt.Columns.Contains(soldLitersCol) AndAlso Not IsDBNull(row(soldLitersCol)) Then
                        totalSold += Convert.ToDecimal(row(soldLitersCol))
                    End If
                Next

                ' Clearing the DataSource before rebinding makes the grid rebuild its columns from
                ' the new table. This matters because the captions differ between languages.
                Me.records_Gridview.DataSource = Nothing
                Me.records_Gridview.Refresh()
                Me.records_Gridview.DataSource = obj.dt
                ' The id column is hidden only when it exists, because a bound grid generates its
                ' columns from the result table.
                If Me.records_Gridview.Columns.Contains("id") Then Me.records_Gridview.Columns("id").Visible = False
            Else
                ' An empty result clears the grid instead of showing empty columns. The count
                ' below still becomes 0 and the total 0.00.
                Me.records_Gridview.DataSource = Nothing
            End If

            totalReadingstxt.Text = obj.dt.Rows.Count.ToString()
            ' Formats the total with two decimals, so 14.75 shows as "14.75" and 3 shows as
            ' "3.00".
            totalSoldLiterstxt.Text = totalSold.ToString("0.00")
        Catch ex As Exception
            MsgBox("Error loading meter reading report: " & ex.Message, , "Report Error")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the range to midnight on the first of the current month through now. Each combo goes
    ''' back to its "All" row, but only if it has been filled. Moving the pump combo back to "All"
    ''' raises its change event, which reloads the full nozzle list.
    ''' </summary>
    Public Sub clear()
        Me.fromDatePicker.Value = New DateTime(Date.Now.Year, Date.Now.Month, 1)
        Me.toDatePicker.Value = Date.Now
        If pumpCombo.Items.Count > 0 Then pumpCombo.SelectedIndex = 0
        If nozzleCombo.Items.Count > 0 Then nozzleCombo.SelectedIndex = 0
        If fuelTypeCombo.Items.Count > 0 Then fuelTypeCombo.SelectedIndex = 0
        If userCombo.Items.Count > 0 Then userCombo.SelectedIndex = 0
    End Sub

    Private Sub searchbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles searchbtn.Click
        datafetch()
    End Sub

    ''' <summary>
    ''' Runs the query again after the reset so the grid and totals match the cleared filters.
    ''' </summary>
    Private Sub clearbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearbtn.Click
        clear()
        datafetch()
    End Sub

    Private Sub exitbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

End Class
