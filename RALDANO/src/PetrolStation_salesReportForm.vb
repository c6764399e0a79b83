''' <summary>
''' Displays petrol-station sales for a date range and optional filters, either as one row per sale
''' or as totals grouped by fuel type, pump or shift. On load, the form picks the SQL Server or
''' PostgreSQL data object, fills the filter combos, resets the inputs and runs the first query.
''' Every lookup and report query goes through the shared `obj`, whose `dt` holds the last result.
''' `BuildWhereClause` turns the filters into SQL text, and `datafetch` binds the result to the grid
''' and sums the total boxes. The print buttons send the same filter values to a separate print
''' class instead of reusing the grid data.
''' </summary>
Public Class PetrolStation_salesReportForm
    ''' <summary>
    ''' `obj` is set in Load to one of the two connection objects, so every query and every
    ''' `Parameters.Clear()` call needs Load to have run first. Both connection objects are created
    ''' with the form, even though only one is used.
    ''' </summary>
    Dim obj As Object, obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim UserId As String, UserName As String, language As String
    Dim MainFormShared As Form
    Dim CompanyId As String, BranchId As String

    ''' <summary>
    ''' Fills the local shared-data fields on first use if they are still empty. The filter text
    ''' itself comes from `Class_db_selection`, so the `CompanyId` and `BranchId` copied here are
    ''' not passed into it. `tableAlias` is forwarded so the caller can qualify the columns, as "A"
    ''' is in the report queries.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session values from `Class_sharedData` into fields, so the `language` test in
    ''' `ApplyLocalization` and the combo "All" text see the current user's settings.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = CStr(Class_sharedData.UserId)
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = CStr(Class_sharedData.company_id)
        BranchId = CStr(Class_sharedData.branch_id)
    End Sub

    ''' <summary>
    ''' The order of steps matters. Shared data must be read before `language` is tested, `obj` must
    ''' be chosen before any query runs, the combos must be filled before `clear()` selects their
    ''' first row, and `clear()` must run before `datafetch` so the first report uses today's date
    ''' and "All" filters.
    ''' </summary>
    Private Sub PetrolStation_salesReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ' When the selected server equals the default one, the SQL Server object is used.
            ' Otherwise the PostgreSQL object is used. `LoadFilters` and `datafetch` repeat this
            ' test to choose their SQL dialect.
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
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Only "AR" switches the form to right-to-left layout with Arabic captions. Any other value,
    ''' including an empty one, gets the English captions.
    ''' </summary>
    Private Sub ApplyLocalization()
        If language = "AR" Then
            Me.RightToLeft = Windows.Forms.RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "تقرير مبيعات محطة الوقود"
            Headerlabel.Text = "تقرير مبيعات محطة الوقود"
            lblFromDate.Text = "من تاريخ"
            lblToDate.Text = "إلى تاريخ"
            lblReportType.Text = "نوع التقرير"
            lblVoucherNo.Text = "رقم السند"
            lblShift.Text = "الوردية"
            lblPump.Text = "المضخة"
            lblFuelType.Text = "نوع الوقود"
            lblClient.Text = "العميل"
            lblUser.Text = "المستخدم"
            lblTotalQty.Text = "إجمالي الكمية"
            lblTotalGross.Text = "الإجمالي"
            lblTotalTax.Text = "الضريبة"
            lblTotalNet.Text = "الصافي"
            searchbtn.Text = "بحث"
            previewbtn.Text = "معاينة"
            printbtn.Text = "طباعة"
            clearbtn.Text = "مسح"
            exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = Windows.Forms.RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Petrol Station Sales Report"
            Headerlabel.Text = "Petrol Station Sales Report"
            lblFromDate.Text = "From Date"
            lblToDate.Text = "To Date"
            lblReportType.Text = "Report Type"
            lblVoucherNo.Text = "Voucher No"
            lblShift.Text = "Shift"
            lblPump.Text = "Pump"
            lblFuelType.Text = "Fuel Type"
            lblClient.Text = "Client"
            lblUser.Text = "User"
            lblTotalQty.Text = "Total Qty (L)"
            lblTotalGross.Text = "Total Gross"
            lblTotalTax.Text = "Total Tax"
            lblTotalNet.Text = "Total Net"
            searchbtn.Text = "Search"
            previewbtn.Text = "Print Preview"
            printbtn.Text = "Print"
            clearbtn.Text = "Clear"
            exitbtn.Text = "Close"
        End If
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(searchbtn, "primary")
        ClassThemeManager.StyleButton(previewbtn, "info")
        ClassThemeManager.StyleButton(printbtn, "primary")
        ClassThemeManager.StyleButton(clearbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

#Region "Load Filter Combos"
    ''' <summary>
    ''' `isPg` is the inverse of the server test in Load, so the dialect chosen here always matches
    ''' the object held in `obj`.
    ''' </summary>
    Private Sub LoadFilters()
        Dim isPg As Boolean = (Class_db_selection.selected_Db_server <> Class_db_selection.default_Db_server)
        Dim q As String

        'Shift
        Try
            ' Each lookup has its own empty Catch, so a failed query leaves only that combo
            ' unbound while the remaining combos still load.
            obj.cmd.Parameters.Clear()
            ' Both dialects alias their columns to "Id" and "Name", which are the names
            ' `BindFilterCombo` writes to and binds.
            q = If(Not isPg, "SELECT Id, ShiftName AS Name FROM [PetrolStation_Shifts] WHERE " & GetCompanyBranchFilter("") & " ORDER BY Id DESC", "SELECT id AS ""Id"", shift_name AS ""Name"" FROM public.petrol_station_shifts WHERE " & GetCompanyBranchFilter("") & " ORDER BY id DESC")
            obj.gettable(q)
            BindFilterCombo(shiftCombo, obj.dt, If(language = "AR", "الكل", "All"))
        Catch : End Try

        'Pump
        Try
            obj.cmd.Parameters.Clear()
            q = If(Not isPg, "SELECT Id, PumpName AS Name FROM [PetrolStation_Pumps] WHERE " & GetCompanyBranchFilter("") & " ORDER BY PumpName", "SELECT id AS ""Id"", pump_name AS ""Name"" FROM public.petrol_station_pumps WHERE " & GetCompanyBranchFilter("") & " ORDER BY pump_name")
            obj.gettable(q)
            BindFilterCombo(pumpCombo, obj.dt, If(language = "AR", "الكل", "All"))
        Catch : End Try

        'Fuel Type
        Try
            obj.cmd.Parameters.Clear()
            q = If(Not isPg, "SELECT Id, FuelName AS Name FROM [PetrolStation_FuelTypes] WHERE " & GetCompanyBranchFilter("") & " ORDER BY FuelName", "SELECT id AS ""Id"", fuel_name AS ""Name"" FROM public.petrol_station_fuel_types WHERE " & GetCompanyBranchFilter("") & " ORDER BY fuel_name")
            obj.gettable(q)
            BindFilterCombo(fuelTypeCombo, obj.dt, If(language = "AR", "الكل", "All"))
        Catch : End Try

        'Client (Sundry Debtors)
        Try
            obj.cmd.Parameters.Clear()
            ' Clients are active ledgers (`status = 1`) whose parent group is named 'Sundry
            ' Debtors'. The company and branch filter is applied to the ledger alias "A".
            q = If(Not isPg,
                   "SELECT A.id AS Id, A.ledger_name AS Name FROM [account_ledger] A INNER JOIN [account_group] B ON A.[parent_group] = B.id WHERE A.status = 1 AND B.[account_group_name] = 'Sundry Debtors' AND " & GetCompanyBranchFilter("A") & " ORDER BY A.ledger_name",
                   "SELECT A.id AS ""Id"", A.ledger_name AS ""Name"" FROM public.account_ledger A INNER JOIN public.account_group B ON A.parent_group_id = B.id WHERE A.status = 1 AND B.account_group_name = 'Sundry Debtors' AND " & GetCompanyBranchFilter("A") & " ORDER BY A.ledger_name")
            obj.gettable(q)
            BindFilterCombo(clientCombo, obj.dt, If(language = "AR", "الكل", "All"))
        Catch : End Try

        'User
        Try
            obj.cmd.Parameters.Clear()
            ' The SQL Server query keeps only users with `status = 'Yes'`, while the PostgreSQL
            ' query has no status condition.
            q = If(Not isPg, "SELECT userID AS Id, Username AS Name FROM [user_master] WHERE status = 'Yes' AND " & GetCompanyBranchFilter("") & " ORDER BY Username", "SELECT id AS ""Id"", username AS ""Name"" FROM public.user_master WHERE " & GetCompanyBranchFilter("") & " ORDER BY username")
            obj.gettable(q)
            BindFilterCombo(userCombo, obj.dt, If(language = "AR", "الكل", "All"))
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Works on a copy of the table so the "All" row does not end up in `obj.dt`, which the next
    ''' query replaces. The inserted row has Id 0, which `GetComboInt` returns and
    ''' `BuildWhereClause` treats as "no filter". If `dtSource` is Nothing, the combo keeps its
    ''' previous binding.
    ''' </summary>
    Private Sub BindFilterCombo(cmb As ComboBox, dtSource As DataTable, allText As String)
        If dtSource Is Nothing Then Return
        Dim dtCopy As DataTable = dtSource.Copy()
        Dim allRow As DataRow = dtCopy.NewRow()
        allRow("Id") = 0
        allRow("Name") = allText
        dtCopy.Rows.InsertAt(allRow, 0)
        cmb.DataSource = dtCopy
        cmb.DisplayMember = "Name"
        cmb.ValueMember = "Id"
        cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Returns 0 when nothing is selected, when the value is not numeric, or when reading it
    ''' throws. Every caller treats 0 as "All".
    ''' </summary>
    Private Function GetComboInt(cmb As ComboBox) As Integer
        Try
            If cmb.SelectedValue IsNot Nothing AndAlso IsNumeric(cmb.SelectedValue) Then
                Return CInt(cmb.SelectedValue)
            End If
        Catch : End Try
        Return 0
    End Function
#End Region

#Region "Data Fetch"
    ''' <summary>
    ''' The dates are formatted to cover whole days. With both pickers on the same day, the range
    ''' runs from 00:00:00 to 23:59:59 of that day, so a sale at any time that day is included.
    ''' </summary>
    Private Function BuildWhereClause(isPg As Boolean) As String
        Dim fromStr As String = fromDatePicker.Value.ToString("yyyy-MM-dd 00:00:00")
        Dim toStr As String = toDatePicker.Value.ToString("yyyy-MM-dd 23:59:59")
        Dim dateCol As String = If(isPg, "A.date", "A.[Date]")
        ' The company and branch filter always comes first, so each optional condition below can
        ' start with " AND ".
        Dim f As String = GetCompanyBranchFilter("A") & " AND " & dateCol & " >= '" & fromStr & "' AND " & dateCol & " <= '" & toStr & "'"

        If Not String.IsNullOrWhiteSpace(voucherNotxt.Text) Then
            ' The voucher number is trimmed and each single quote is doubled before it is placed
            ' inside the quoted literal.
            f &= " AND A.voucher_no = '" & voucherNotxt.Text.Trim().Replace("'", "''") & "'"
        End If

        Dim sid As Integer = GetComboInt(shiftCombo)
        ' Only a positive id adds a condition. For example, choosing a shift with id 3 on SQL
        ' Server appends " AND A.ShiftID = 3", and "All" (id 0) appends nothing. The pump, fuel
        ' and client filters below follow the same pattern with the column names of each dialect.
        If sid > 0 Then f &= If(isPg, " AND A.shift_id = " & sid, " AND A.ShiftID = " & sid)

        Dim pid As Integer = GetComboInt(pumpCombo)
        If pid > 0 Then f &= If(isPg, " AND A.pump_id = " & pid, " AND A.PumpID = " & pid)

        Dim fid As Integer = GetComboInt(fuelTypeCombo)
        If fid > 0 Then f &= If(isPg, " AND A.fuel_type_id = " & fid, " AND A.FuelTypeID = " & fid)

        Dim cid As Integer = GetComboInt(clientCombo)
        If cid > 0 Then f &= If(isPg, " AND A.client_id = " & cid, " AND A.clientID = " & cid)

        Dim uid As Integer = GetComboInt(userCombo)
        ' The selected user id is compared with `A.username`, using the same column name in both
        ' dialects.
        If uid > 0 Then f &= " AND A.username = " & uid

        Return f
    End Function

    ''' <summary>
    ''' Runs the query for the chosen report type, binds the result to the grid and recomputes the
    ''' four totals from the returned rows. Any error is shown in a message box, and the grid and
    ''' totals are left unchanged.
    ''' </summary>
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim isPg As Boolean = (Class_db_selection.selected_Db_server <> Class_db_selection.default_Db_server)
            Dim whereClause As String = BuildWhereClause(isPg)
            ' A SelectedIndex of -1 (nothing selected) is treated as 0, the detail report. Index 1
            ' groups by fuel type, 2 by pump, and any higher index by shift.
            Dim modeIdx As Integer = reportTypeCombo.SelectedIndex
            If modeIdx < 0 Then modeIdx = 0
            Dim sql As String = ""

            If modeIdx = 0 Then
                If Not isPg Then
                    ' One row per sale, newest first, with the Id as a tiebreaker for equal dates.
                    ' Lookups use LEFT JOINs, so a sale with a missing or unmatched shift, pump or
                    ' fuel id still appears, with an empty name. Tax is the sum of the four tax
                    ' columns, each counted as 0 when NULL.
                    sql = "SELECT " &
                          "A.voucher_no AS [Voucher No], " &
                          "A.[Date] AS [Date], " &
                          "ISNULL(S.ShiftName, '') AS [Shift], " &
                          "ISNULL(P.PumpName, '') AS [Pump], " &
                          "ISNULL(F.FuelName, '') AS [Fuel Type], " &
                          "ISNULL(A.QuantityLiters, 0) AS [Qty (L)], " &
                          "ISNULL(A.UnitPrice, 0) AS [Unit Price], " &
                          "ISNULL(A.gross_amt, 0) AS [Gross], " &
                          "(ISNULL(A.vat_cgst_amount, 0) + ISNULL(A.sgst_amount, 0) + ISNULL(A.igst_amount, 0) + ISNULL(A.cess_amount, 0)) AS [Tax], " &
                          "ISNULL(A.net_amt, 0) AS [Net] " &
                          "FROM [PetrolStation_Sales] A " &
                          "LEFT JOIN [PetrolStation_Shifts] S ON A.ShiftID = S.Id " &
                          "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id " &
                          "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id " &
                          "WHERE " & whereClause & " " &
                          "ORDER BY A.[Date] DESC, A.Id DESC"
                Else
                    sql = "SELECT " &
                          "A.voucher_no AS ""Voucher No"", " &
                          "A.date AS ""Date"", " &
                          "COALESCE(S.shift_name, '') AS ""Shift"", " &
                          "COALESCE(P.pump_name, '') AS ""Pump"", " &
                          "COALESCE(F.fuel_name, '') AS ""Fuel Type"", " &
                          "COALESCE(A.quantity_liters, 0) AS ""Qty (L)"", " &
                          "COALESCE(A.unit_price, 0) AS ""Unit Price"", " &
                          "COALESCE(A.gross_amt, 0) AS ""Gross"", " &
                          "(COALESCE(A.vat_cgst_amount, 0) + COALESCE(A.sgst_amount, 0) + COALESCE(A.igst_amount, 0) + COALESCE(A.cess_amount, 0)) AS ""Tax"", " &
                          "COALESCE(A.net_amt, 0) AS ""Net"" " &
                          "FROM public.petrol_station_sales A " &
                          "LEFT JOIN public.petrol_station_shifts S ON A.shift_id = S.id " &
                          "LEFT JOIN public.petrol_station_pumps P ON A.pump_id = P.id " &
                          "LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id " &
                          "WHERE " & whereClause & " " &
                          "ORDER BY A.date DESC, A.id DESC"
                End If
            Else
                ' In grouped mode, only the lookup table needed for the grouping is joined.
                ' `grpCol` appears in both SELECT and GROUP BY, and sales with no matching lookup
                ' row are grouped under 'Unassigned'.
                Dim grpCol As String
                Dim headerText As String
                Dim ltLookup As String
                If Not isPg Then
                    If modeIdx = 1 Then
                        headerText = "Fuel Type"
                        grpCol = "ISNULL(F.FuelName, N'Unassigned')"
                        ltLookup = "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id "
                    ElseIf modeIdx = 2 Then
                        headerText = "Pump"
                        grpCol = "ISNULL(P.PumpName, N'Unassigned')"
                        ltLookup = "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id "
                    Else
                        headerText = "Shift"
                        grpCol = "ISNULL(S.ShiftName, N'Unassigned')"
                        ltLookup = "LEFT JOIN [PetrolStation_Shifts] S ON A.ShiftID = S.Id "
                    End If

                    ' The group column is aliased to `headerText`, and ORDER BY uses that alias so
                    ' the groups sort by name. The Qty, Gross, Tax and Net aliases match the
                    ' detail query.
                    sql = "SELECT " & grpCol & " AS [" & headerText & "], " &
                          "SUM(ISNULL(A.QuantityLiters, 0)) AS [Qty (L)], " &
                          "SUM(ISNULL(A.gross_amt, 0)) AS [Gross], " &
                          "SUM(ISNULL(A.vat_cgst_amount, 0) + ISNULL(A.sgst_amount, 0) + ISNULL(A.igst_amount, 0) + ISNULL(A.cess_amount, 0)) AS [Tax], " &
                          "SUM(ISNULL(A.net_amt, 0)) AS [Net] " &
                          "FROM [PetrolStation_Sales] A " &
                          ltLookup &
                          "WHERE " & whereClause & " " &
                          "GROUP BY " & grpCol & " " &
                          "ORDER BY [" & headerText & "] ASC"
                Else
                    If modeIdx = 1 Then
                        headerText = "Fuel Type"
                        grpCol = "COALESCE(F.fuel_name, 'Unassigned')"
                        ltLookup = "LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id "
                    ElseIf modeIdx = 2 Then
                        headerText = "Pump"
                        grpCol = "COALESCE(P.pump_name, 'Unassigned')"
                        ltLookup = "LEFT JOIN public.petrol_station_pumps P ON A.pump_id = P.id "
                    Else
                        headerText = "Shift"
                        grpCol = "COALESCE(S.shift_name, 'Unassigned')"
                        ltLookup = "LEFT JOIN public.petrol_station_shifts S ON A.shift_id = S.id "
                    End If

                    sql = "SELECT " & grpCol & " AS """ & headerText & """, " &
                          "SUM(COALESCE(A.quantity_liters, 0)) AS ""Qty (L)"", " &
                          "SUM(COALESCE(A.gross_amt, 0)) AS ""Gross"", " &
                          "SUM(COALESCE(A.vat_cgst_amount, 0) + COALESCE(A.sgst_amount, 0) + COALESCE(A.igst_amount, 0) + COALESCE(A.cess_amount, 0)) AS ""Tax"", " &
                          "SUM(COALESCE(A.net_amt, 0)) AS ""Net"" " &
                          "FROM public.petrol_station_sales A " &
                          ltLookup &
                          "WHERE " & whereClause & " " &
                          "GROUP BY " & grpCol & " " &
                          "ORDER BY """ & headerText & """ ASC"
                End If
            End If

            ' `gettable` fills `obj.dt`, which is bound to the grid directly. The next query on
            ' `obj` replaces it.
            obj.gettable(sql)
            records_Gridview.DataSource = obj.dt

            ' The totals are read by column name, so both report shapes must keep the "Qty (L)",
            ' "Gross", "Tax" and "Net" aliases. For example, two rows with Qty 10.5 and 4.25 show
            ' "14.75".
            Dim tQty As Decimal = 0, tGross As Decimal = 0, tTax As Decimal = 0, tNet As Decimal = 0
            If obj.dt IsNot Nothing Then
                For Each r As DataRow In obj.dt.Rows
                    tQty += ToDec(r("Qty (L)"))
                    tGross += ToDec(r("Gross"))
                    tTax += ToDec(r("Tax"))
                    tNet += ToDec(r("Net"))
                Next
            End If
            totalQtytxt.Text = tQty.ToString("0.00")
            totalGrosstxt.Text = tGross.ToString("0.00")
            totalTaxtxt.Text = tTax.ToString("0.00")
            totalNettxt.Text = tNet.ToString("0.00")
        Catch ex As Exception
            MsgBox("Error loading report: " & ex.Message, vbOKOnly, "Report Error")
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 for Nothing, DBNull or text that does not parse, so a bad cell never stops the
    ''' totals. Parsing uses the value's string form with the current culture.
    ''' </summary>
    Private Shared Function ToDec(val As Object) As Decimal
        If val Is Nothing OrElse val Is DBNull.Value Then Return 0D
        Dim d As Decimal = 0D
        Decimal.TryParse(val.ToString(), d)
        Return d
    End Function
#End Region

#Region "Print"
    ''' <summary>
    ''' Builds the print job from the current form inputs, not from the grid, so a change to a
    ''' filter after the last search is still included in the printed output.
    ''' </summary>
    Private Sub RunPrint(isPreview As Boolean)
        Dim printObj As New ClassPrintPetrolStation_salesReport()
        printObj.OwnerForm = Me
        ' A SelectedIndex of -1 is clamped to 0 and cast to the print class's `ReportType`, which
        ' assumes that enum follows the same index order as `reportTypeCombo`.
        printObj.Mode = CType(Math.Max(0, reportTypeCombo.SelectedIndex), ClassPrintPetrolStation_salesReport.ReportType)
        ' Only the date parts are passed, and the time range is left to the print class.
        printObj.FromDate = fromDatePicker.Value.Date
        printObj.ToDate = toDatePicker.Value.Date
        printObj.VoucherNo = voucherNotxt.Text.Trim()
        printObj.ShiftId = GetComboInt(shiftCombo)
        printObj.PumpId = GetComboInt(pumpCombo)
        printObj.FuelTypeId = GetComboInt(fuelTypeCombo)
        printObj.ClientId = GetComboInt(clientCombo)
        printObj.UsernameId = GetComboInt(userCombo)
        ' The title is the text of the selected report type, with an English fallback when nothing
        ' is selected.
        printObj.ReportTitle = If(reportTypeCombo.SelectedItem IsNot Nothing, reportTypeCombo.SelectedItem.ToString(), "Petrol Station Sales Report")
        printObj.Print(isPreview)
    End Sub

    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        datafetch()
    End Sub
    Private Sub previewbtn_Click(sender As Object, e As EventArgs) Handles previewbtn.Click
        RunPrint(True)
    End Sub
    Private Sub printbtn_Click(sender As Object, e As EventArgs) Handles printbtn.Click
        RunPrint(False)
    End Sub
#End Region

#Region "Clear & Close"
    ''' <summary>
    ''' Resets both dates to today, the report type to detail, and each filter to its first row,
    ''' which is "All" when `BindFilterCombo` succeeded. Each `Items.Count` check skips a combo left
    ''' empty by a failed lookup, because setting index 0 on an empty combo would throw.
    ''' </summary>
    Public Sub clear()
        fromDatePicker.Value = DateTime.Today
        toDatePicker.Value = DateTime.Today
        reportTypeCombo.SelectedIndex = 0
        voucherNotxt.Text = ""
        If shiftCombo.Items.Count > 0 Then shiftCombo.SelectedIndex = 0
        If pumpCombo.Items.Count > 0 Then pumpCombo.SelectedIndex = 0
        If fuelTypeCombo.Items.Count > 0 Then fuelTypeCombo.SelectedIndex = 0
        If clientCombo.Items.Count > 0 Then clientCombo.SelectedIndex = 0
        If userCombo.Items.Count > 0 Then userCombo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Refetches after clearing so the grid and totals match the reset filters.
    ''' </summary>
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
#End Region

End Class
