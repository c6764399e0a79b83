' Maintains petrol station tank records (code, name, fuel type, capacity, current level, minimum
' threshold, status) for the signed-in company and branch, on either SQL Server or PostgreSQL.
' Load reads the session values, puts one database helper into obj, applies permission, styling
' and language, fills the fuel type list and the grid, then blanks the editor. Clicking a grid
' row's edit button sets currentId, and getData fills the editor from that row. Save then updates
' that row, while a currentId of 0 makes Save insert instead. Every query goes through obj and
' appends GetCompanyBranchFilter. Each successful save or delete ends with clear then datafetch,
' so the editor and the grid stay in step.
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Net.Mail
Imports Newtonsoft.Json.Linq
Imports System.Runtime.CompilerServices

Public Class PetrolStation_TankForm
    ''' <summary>
    ''' Late-bound helper chosen in Load. Its cmd, gettable, dt and execon members are resolved at
    ''' run time, so both helper classes must expose them with the same shape. obj stays Nothing
    ''' until Load runs.
    ''' </summary>
    Dim obj As Object
    ''' <summary>
    ''' Both helpers are created with the form, but only the one Load assigns to obj is used for
    ''' queries.
    ''' </summary>
    Private obj_sqlExpress As New Class1
    Private obj_postgres As New Class_postgresqlConnection

    ' User and company data variables
    Private UserId As String
    Private UserName As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    Private buttonsClass As New Class_buttons
    ''' <summary>
    ''' Id of the tank loaded into the editor. 0 means the editor holds a new tank, so Save inserts
    ''' instead of updating. The grid's edit button sets it and clear resets it.
    ''' </summary>
    Private currentId As Integer = 0
    ''' <summary>
    ''' The fuel type stored on the tank being edited. A type made inactive since is not listed in
    ''' fuelTypeCombo, which then selects nothing, and Save keeps this Id.
    ''' </summary>
    Private storedFuelTypeId As Object = DBNull.Value

    ' Permission variable
    Private userPermission As String = ""

    ' ==================== DATABASE COMPATIBILITY  ====================
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Reads the session data on first use, so the filter works even if it is called before
        ' Load. The condition itself comes from Class_db_selection. Callers place it straight
        ' after AND, so it must be a complete boolean expression. Only datafetch's PostgreSQL
        ' query passes an alias, because it joins two tables.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session values from Class_sharedData into fields. The company id must be set
    ''' before any query's filter is built, which is why Load calls this first.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub PetrolStation_TankForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()

            ' Equal default and selected server names choose Class1, whose queries here use SQL
            ' Server syntax; otherwise the PostgreSQL helper is used. The same test is repeated
            ' before every query to pick the matching SQL dialect.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            ' obj must be set before LoadFuelTypesCombo and datafetch use it, and clear runs last
            ' to reset the selections those steps made. Both loaders catch and report their own
            ' failures, so this handler mostly sees errors from the earlier steps.
            LoadPermission()
            themes()
            ApplyLocalization()
            LoadFuelTypesCombo()
            datafetch()
            clear()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub LoadPermission()
        Dim perm As Object
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            perm = New ClassPermission()
        Else
            perm = New ClassPermissionPostgresql()
        End If
        userPermission = perm.GetPermission("Tank Master")
        ' Only an exact "deny" or "read" disables Save. Any other value, including an empty one,
        ' leaves it enabled, and savebtn_Click checks the finer rules again.
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
            Case Else
                savebtn.Enabled = True
        End Select
    End Sub

    Private Sub ApplyLocalization()
        ' Only "AR" switches to Arabic text with a right-to-left layout. Any other language code,
        ' including an empty one, gets English.
        If language = "AR" Then
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "إدارة الخزانات"
            Headerlabel.Text = "إدارة الخزانات"
            lblTankCode.Text = "رمز الخزان"
            lblTankName.Text = "اسم الخزان"
            lblFuelType.Text = "نوع الوقود"
            lblCapacity.Text = "السعة (لتر)"
            lblCurrentLevel.Text = "المستوى الحالي (لتر)"
            lblMinThreshold.Text = "الحد الأدنى (لتر)"
            lblStatus.Text = "الحالة"
            savebtn.Text = "حفظ"
            clearbtn.Text = "مسح"
            exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Tank Master"
            Headerlabel.Text = "Tank Master"
            lblTankCode.Text = "Tank Code"
            lblTankName.Text = "Tank Name"
            lblFuelType.Text = "Fuel Type"
            lblCapacity.Text = "Capacity (L)"
            lblCurrentLevel.Text = "Current Level (L)"
            lblMinThreshold.Text = "Min Threshold (L)"
            lblStatus.Text = "Status"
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
    End Sub

    Private Sub LoadFuelTypesCombo()
        Try
            ' Parameters are cleared first because obj.cmd is shared by every query in the form
            ' and may still hold values from the previous call.
            obj.cmd.Parameters.Clear()

            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Only active fuel types are listed. A NULL status counts as active, because
                ' ISNULL and COALESCE default it to 1.
                sql = "SELECT Id, FuelName FROM [PetrolStation_FuelTypes] WHERE ISNULL(status, 1) = 1 AND " & GetCompanyBranchFilter() & " ORDER BY FuelName"
            Else
                ' The quoted aliases "Id" and "FuelName" give the PostgreSQL result the same
                ' column names as the SQL Server one. The placeholder row and the DisplayMember
                ' and ValueMember bindings below rely on those names.
                sql = "SELECT id AS ""Id"", fuel_name AS ""FuelName"" FROM public.petrol_station_fuel_types WHERE COALESCE(status, 1) = 1 AND " & GetCompanyBranchFilter() & " ORDER BY fuel_name"
            End If

            obj.gettable(sql)
            ' Copy detaches the list from obj.dt, which every later query in this form reads its
            ' results from, so the combo keeps its rows after datafetch runs.
            Dim combo_dt As DataTable = obj.dt.Copy()

            ' Placeholder row at index 0 with Id 0. GetSelectedFuelTypeId turns any Id that is not
            ' above 0 into DBNull, so leaving the placeholder selected saves the tank with no fuel
            ' type.
            Dim defaultRow As DataRow = combo_dt.NewRow()
            defaultRow("Id") = 0
            defaultRow("FuelName") = If(language = "AR", "-- اختر نوع الوقود --", "-- Select Fuel Type --")
            combo_dt.Rows.InsertAt(defaultRow, 0)

            fuelTypeCombo.DataSource = combo_dt
            fuelTypeCombo.DisplayMember = "FuelName"
            fuelTypeCombo.ValueMember = "Id"
            fuelTypeCombo.SelectedIndex = 0

        Catch ex As Exception
            MsgBox("Error loading fuel types: " & ex.Message, MsgBoxStyle.OkOnly, "Data Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' Turns the combo choice into a parameter value. A numeric Id above 0 is returned as an
    ''' Integer; the placeholder, no selection, non-numeric values and values out of Integer range
    ''' all give DBNull. For example, Id 3 returns 3 and the placeholder's 0 returns DBNull.
    ''' </summary>
    Private Function GetSelectedFuelTypeId() As Object
        Try
            If fuelTypeCombo.SelectedValue IsNot Nothing AndAlso IsNumeric(fuelTypeCombo.SelectedValue) Then
                Dim id As Integer = CInt(fuelTypeCombo.SelectedValue)
                If id > 0 Then
                    Return id
                End If
            End If
        Catch
        End Try
        Return DBNull.Value
    End Function

    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()

            Dim sql As String
            ' On SQL Server the rows come from petrol_station_stock, with column headers in the
            ' user's language. On PostgreSQL they come from the tanks table joined to fuel types
            ' and always carry English headers. Both name the key column id, which the grid click
            ' handler reads.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If language = "AR" Then
                    sql = "SELECT TankId AS [id], TankCode AS [رمز الخزان], TankName AS [اسم الخزان], FuelName AS [نوع الوقود], " &
                          "CapacityLiters AS [السعة (لتر)], CurrentStockLiters AS [المستوى الحالي (لتر)], " &
                          "MinThresholdLiters AS [الحد الأدنى (لتر)], Status AS [الحالة] FROM [dbo].[petrol_station_stock] WHERE " & GetCompanyBranchFilter() & " ORDER BY TankId"
                Else
                    sql = "SELECT TankId AS [id], TankCode AS [Tank Code], TankName AS [Tank Name], FuelName AS [Fuel Type], " &
                          "CapacityLiters AS [Capacity (L)], CurrentStockLiters AS [Current Level (L)], " &
                          "MinThresholdLiters AS [Min Threshold (L)], Status AS [Status] FROM [dbo].[petrol_station_stock] WHERE " & GetCompanyBranchFilter() & " ORDER BY TankId"
                End If
            Else
                ' The LEFT JOIN keeps tanks whose fuel type is missing or unknown and shows an
                ' empty Fuel Type through COALESCE. The filter gets alias A because both tables
                ' are in scope.
                sql = "SELECT A.id AS id, A.tank_code AS ""Tank Code"", A.tank_name AS ""Tank Name"", " &
                      "COALESCE(F.fuel_name, '') AS ""Fuel Type"", A.capacity_liters AS ""Capacity (L)"", " &
                      "A.current_level_liters AS ""Current Level (L)"", A.min_threshold_liters AS ""Min Threshold (L)"", " &
                      "A.status AS ""Status"" FROM public.petrol_station_tanks A " &
                      "LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id " &
                      "WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.id"
            End If

            obj.gettable(sql)

            ' The binding is dropped and the grid refreshed before it is rebound to the new table.
            ' With no rows the grid is only unbound, so the buttons and the column layout are
            ' applied only when there is data.
            If obj.dt.Rows.Count > 0 Then
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
                ArrangeGridColumns()
            Else
                records_Gridview.DataSource = Nothing
            End If

        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.OkOnly, "Data Fetch Error")
        End Try
    End Sub

    ''' <summary>
    ''' Gives the edit and delete button columns a fixed width of 70 pixels and lets every other
    ''' visible column share the remaining width.
    ''' </summary>
    Private Sub ArrangeGridColumns()
        records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        For Each column As DataGridViewColumn In records_Gridview.Columns
            If column.Name = "btn" OrElse column.Name = "delBtn" Then
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                column.Width = 70
            ElseIf column.Visible Then
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        Next

        ' A FillWeight of 140 against the default 100 makes each listed column 1.4 times as wide
        ' as an ordinary one. For example, two fill columns at 100 and 140 share 240 parts, so 480
        ' spare pixels split into 200 and 280. Names in both languages are listed because the
        ' headers depend on the language.
        Dim wideColumns() As String = {
            "Tank Name", "اسم الخزان",
            "Current Level (L)", "المستوى الحالي (لتر)",
            "Min Threshold (L)", "الحد الأدنى (لتر)"
        }
        For Each colName As String In wideColumns
            If records_Gridview.Columns.Contains(colName) Then
                records_Gridview.Columns(colName).FillWeight = 140
            End If
        Next
    End Sub

    ''' <summary>
    ''' Validates the editor, rejects a duplicate tank code, checks the permission for insert or
    ''' update, asks for confirmation and writes the row in the dialect of the selected server. Each
    ''' failed check shows a message, focuses the offending field and returns without writing.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            Dim tankCode As String = tankCodetxt.Text.Trim()
            Dim tankName As String = tankNametxt.Text.Trim()

            If String.IsNullOrEmpty(tankCode) Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال رمز الخزان", "Tank Code is required."), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                tankCodetxt.Focus()
                Return
            End If

            If String.IsNullOrEmpty(tankName) Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال اسم الخزان", "Tank Name is required."), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                tankNametxt.Focus()
                Return
            End If

            Dim capacity As Decimal = 0D
            ' Decimal.TryParse follows the current culture. Empty or unparsable text and negative
            ' numbers are rejected, while 0 is allowed.
            If Not Decimal.TryParse(capacitytxt.Text.Trim(), capacity) OrElse capacity < 0D Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال سعة صحيحة", "Please enter a valid non-negative Capacity."), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                capacitytxt.Focus()
                Return
            End If

            Dim currentLevel As Decimal = 0D
            If Not Decimal.TryParse(currentLeveltxt.Text.Trim(), currentLevel) OrElse currentLevel < 0D Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال مستوى حالي صحيح", "Please enter a valid non-negative Current Level."), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                currentLeveltxt.Focus()
                Return
            End If

            ' A capacity of 0 turns off this check. Capacity 5000 with level 5200 is refused, but
            ' capacity 0 with level 5200 is accepted.
            If capacity > 0D AndAlso currentLevel > capacity Then
                MessageBox.Show(If(language = "AR", "المستوى الحالي لا يمكن أن يتجاوز السعة", "Current Level cannot exceed Capacity."), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                currentLeveltxt.Focus()
                Return
            End If

            Dim minThreshold As Decimal = 0D
            If Not Decimal.TryParse(minThresholdtxt.Text.Trim(), minThreshold) OrElse minThreshold < 0D Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال حد أدنى صحيح", "Please enter a valid non-negative Min Threshold."), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                minThresholdtxt.Focus()
                Return
            End If

            ' While editing, a SelectedIndex of -1, as getData leaves it when the stored Id is not
            ' listed, keeps storedFuelTypeId. In every other case the combo decides, and the
            ' placeholder gives DBNull.
            Dim fuelTypeId As Object = If(currentId > 0 AndAlso fuelTypeCombo.SelectedIndex < 0, storedFuelTypeId, GetSelectedFuelTypeId())
            ' With no status selected, the tank is saved as "Active".
            Dim selectedStatus As String = If(statusCombo.SelectedItem Is Nothing, "Active", statusCombo.SelectedItem.ToString())
            ' An empty permission counts as full permission; otherwise the value is trimmed and
            ' lower-cased before the checks below.
            Dim current_permission As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@TankCode", tankCode)
                obj.cmd.Parameters.AddWithValue("@currentId", currentId)
                ' The duplicate check runs before any permission check. Excluding currentId lets
                ' an edited tank keep its own code; for a new tank currentId is 0, so every
                ' existing row counts. Here matching follows the column's collation, while the
                ' PostgreSQL branch lowers both sides, so there "T1" and "t1" clash.
                obj.gettable("SELECT Id FROM [PetrolStation_Tanks] WHERE TankCode = @TankCode AND Id <> @currentId AND " & GetCompanyBranchFilter())

                If obj.dt.Rows.Count > 0 Then
                    MessageBox.Show(If(language = "AR", "رمز الخزان موجود بالفعل", "Tank Code already exists."), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    tankCodetxt.Focus()
                    Return
                End If

                If currentId > 0 Then
                    ' Edits need a permission other than deny, read or add. Inserts below only
                    ' exclude deny and read, so "add" allows new tanks but not changes.
                    If current_permission = "deny" OrElse current_permission = "read" OrElse current_permission = "add" Then
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@Id", currentId)
                            obj.cmd.Parameters.AddWithValue("@TankCode", tankCode)
                            obj.cmd.Parameters.AddWithValue("@TankName", tankName)
                            obj.cmd.Parameters.AddWithValue("@FuelTypeID", fuelTypeId)
                            obj.cmd.Parameters.AddWithValue("@CapacityLiters", capacity)
                            obj.cmd.Parameters.AddWithValue("@CurrentLevelLiters", currentLevel)
                            obj.cmd.Parameters.AddWithValue("@MinThresholdLiters", minThreshold)
                            obj.cmd.Parameters.AddWithValue("@Status", selectedStatus)
                            ' Val turns the user id text into a number, so non-numeric text is
                            ' stored as 0.
                            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                            ' On SQL Server the edit time is the client's clock, formatted by
                            ' ClassFormControls. The PostgreSQL branch uses the server's NOW()
                            ' instead.
                            obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))

                            ' Because the WHERE clause carries the company and branch filter, an
                            ' id from another company or branch updates no row.
                            obj.execon("UPDATE [PetrolStation_Tanks] SET " &
                                       "[TankCode] = @TankCode, " &
                                       "[TankName] = @TankName, " &
                                       "[FuelTypeID] = @FuelTypeID, " &
                                       "[CapacityLiters] = @CapacityLiters, " &
                                       "[CurrentLevelLiters] = @CurrentLevelLiters, " &
                                       "[MinThresholdLiters] = @MinThresholdLiters, " &
                                       "[Status] = @Status, " &
                                       "[username] = @username, " &
                                       "[editeddate] = @editeddate " &
                                       "WHERE [Id] = @Id AND " & GetCompanyBranchFilter())
                            ' clear resets currentId to 0, so the next Save inserts unless another
                            ' row is loaded. datafetch then shows the saved values.
                            clear()
                            datafetch()
                        End If
                    End If
                Else
                    If current_permission = "deny" OrElse current_permission = "read" Then
                        MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                            obj.cmd.Parameters.Clear()
                            ' Company and branch come from the session, so a new tank always
                            ' belongs to the current company and branch.
                            obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                            obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                            obj.cmd.Parameters.AddWithValue("@TankCode", tankCode)
                            obj.cmd.Parameters.AddWithValue("@TankName", tankName)
                            obj.cmd.Parameters.AddWithValue("@FuelTypeID", fuelTypeId)
                            obj.cmd.Parameters.AddWithValue("@CapacityLiters", capacity)
                            obj.cmd.Parameters.AddWithValue("@CurrentLevelLiters", currentLevel)
                            obj.cmd.Parameters.AddWithValue("@MinThresholdLiters", minThreshold)
                            obj.cmd.Parameters.AddWithValue("@Status", selectedStatus)
                            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                            obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                            ' date and editeddate get the same moment on insert; only editeddate
                            ' is changed by later updates.
                            obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                            obj.execon("INSERT INTO [PetrolStation_Tanks] (" &
                                       "[company], [branch], [TankCode], [TankName], [FuelTypeID], " &
                                       "[CapacityLiters], [CurrentLevelLiters], [MinThresholdLiters], " &
                                       "[Status], [username], [editeddate], [date]" &
                                       ") VALUES (" &
                                       "@company, @branch, @TankCode, @TankName, @FuelTypeID, " &
                                       "@CapacityLiters, @CurrentLevelLiters, @MinThresholdLiters, " &
                                       "@Status, @username, @editeddate, @date" &
                                       ")")
                            clear()
                            datafetch()
                        End If
                    End If
                End If
            Else
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@tank_code", tankCode)
                obj.cmd.Parameters.AddWithValue("@currentId", currentId)
                ' Same duplicate rule as the SQL Server branch, made case-insensitive by LOWER on
                ' both sides.
                obj.gettable("SELECT id FROM public.petrol_station_tanks WHERE LOWER(tank_code) = LOWER(@tank_code) AND id <> @currentId AND " & GetCompanyBranchFilter())

                If obj.dt.Rows.Count > 0 Then
                    MessageBox.Show(If(language = "AR", "رمز الخزان موجود بالفعل", "Tank Code already exists."), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    tankCodetxt.Focus()
                    Return
                End If

                If currentId > 0 Then
                    If current_permission = "deny" OrElse current_permission = "read" OrElse current_permission = "add" Then
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@id", currentId)
                            obj.cmd.Parameters.AddWithValue("@tank_code", tankCode)
                            obj.cmd.Parameters.AddWithValue("@tank_name", tankName)
                            obj.cmd.Parameters.AddWithValue("@fuel_type_id", fuelTypeId)
                            obj.cmd.Parameters.AddWithValue("@capacity_liters", capacity)
                            obj.cmd.Parameters.AddWithValue("@current_level_liters", currentLevel)
                            obj.cmd.Parameters.AddWithValue("@min_threshold_liters", minThreshold)
                            obj.cmd.Parameters.AddWithValue("@status", selectedStatus)
                            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))

                            ' Parameter names differ from the SQL Server branch but carry the same
                            ' values, and the database sets editeddate itself.
                            obj.execon("UPDATE public.petrol_station_tanks SET " &
                                       "tank_code = @tank_code, " &
                                       "tank_name = @tank_name, " &
                                       "fuel_type_id = @fuel_type_id, " &
                                       "capacity_liters = @capacity_liters, " &
                                       "current_level_liters = @current_level_liters, " &
                                       "min_threshold_liters = @min_threshold_liters, " &
                                       "status = @status, " &
                                       "username = @username, " &
                                       "editeddate = NOW() " &
                                       "WHERE id = @id AND " & GetCompanyBranchFilter())
                            clear()
                            datafetch()
                        End If
                    End If
                Else
                    If current_permission = "deny" OrElse current_permission = "read" Then
                        MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                            obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                            obj.cmd.Parameters.AddWithValue("@tank_code", tankCode)
                            obj.cmd.Parameters.AddWithValue("@tank_name", tankName)
                            obj.cmd.Parameters.AddWithValue("@fuel_type_id", fuelTypeId)
                            obj.cmd.Parameters.AddWithValue("@capacity_liters", capacity)
                            obj.cmd.Parameters.AddWithValue("@current_level_liters", currentLevel)
                            obj.cmd.Parameters.AddWithValue("@min_threshold_liters", minThreshold)
                            obj.cmd.Parameters.AddWithValue("@status", selectedStatus)
                            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))

                            ' As in the SQL Server branch, company and branch come from the
                            ' session, and both timestamps are the database's NOW().
                            obj.execon("INSERT INTO public.petrol_station_tanks (" &
                                       "company, branch, tank_code, tank_name, fuel_type_id, " &
                                       "capacity_liters, current_level_liters, min_threshold_liters, " &
                                       "status, username, editeddate, date" &
                                       ") VALUES (" &
                                       "@company, @branch, @tank_code, @tank_name, @fuel_type_id, " &
                                       "@capacity_liters, @current_level_liters, @min_threshold_liters, " &
                                       "@status, @username, NOW(), NOW()" &
                                       ")")
                            clear()
                            datafetch()
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error saving record: " & ex.Message, MsgBoxStyle.OkOnly, "Save Error")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the grid's button columns: btn loads a row into the editor and delBtn deletes one.
    ''' Clicks on the column header (row -1) and on the row header (column -1) are ignored.
    ''' </summary>
    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim columnName As String = records_Gridview.Columns(e.ColumnIndex).Name
        Dim current_permission As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

        If columnName = "btn" Then
            ' A non-numeric id makes TryParse set currentId to 0, so getData finds no row and
            ' clears the editor.
            Int32.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), currentId)
            getData()
        ElseIf columnName = "delBtn" Then
            ' Deleting needs a permission other than deny, read, add or modify. "modify" can edit
            ' a tank but not delete it.
            If current_permission = "deny" OrElse current_permission = "read" OrElse current_permission = "add" OrElse current_permission = "modify" Then
                MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Try
                Dim deleteId As Integer = 0
                Int32.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), deleteId)
                If MsgBox(Class_MessageHelper.DeleteMessage, vbOKCancel) = vbOK Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", deleteId)

                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        ' The company and branch filter stops deletion of a row outside the
                        ' current company and branch. The clear that follows matters when the
                        ' deleted row was open in the editor, since currentId would otherwise
                        ' still point at it.
                        obj.execon("DELETE FROM [PetrolStation_Tanks] WHERE Id = @id AND " & GetCompanyBranchFilter())
                    Else
                        obj.execon("DELETE FROM public.petrol_station_tanks WHERE id = @id AND " & GetCompanyBranchFilter())
                    End If
                    clear()
                    datafetch()
                End If
            Catch ex As Exception
                MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the tank with currentId into the editor. Fields are read by position, so the SELECT
    ''' column order in both dialects must stay: code, name, fuel type, capacity, level, threshold,
    ''' status.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", currentId)

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT TankCode, TankName, FuelTypeID, CapacityLiters, CurrentLevelLiters, MinThresholdLiters, Status FROM [PetrolStation_Tanks] WHERE Id = @id AND " & GetCompanyBranchFilter())
            Else
                obj.gettable("SELECT tank_code, tank_name, fuel_type_id, capacity_liters, current_level_liters, min_threshold_liters, status FROM public.petrol_station_tanks WHERE id = @id AND " & GetCompanyBranchFilter())
            End If

            If obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)

                tankCodetxt.Text = If(Not IsDBNull(row(0)), row(0).ToString(), "")
                tankNametxt.Text = If(Not IsDBNull(row(1)), row(1).ToString(), "")

                ' The raw value, DBNull included, is kept so Save can write it back when the combo
                ' cannot show it. Setting SelectedValue to an Id missing from the list leaves
                ' SelectedIndex at -1, which is what Save tests.
                storedFuelTypeId = row(2)
                If Not IsDBNull(row(2)) AndAlso IsNumeric(row(2)) Then
                    fuelTypeCombo.SelectedValue = CInt(row(2))
                ElseIf fuelTypeCombo.Items.Count > 0 Then
                    fuelTypeCombo.SelectedIndex = 0
                End If

                ' Numbers are shown with two decimals, for example 1500 as "1500.00", and NULL is
                ' shown as "0.00".
                capacitytxt.Text = If(Not IsDBNull(row(3)), Convert.ToDecimal(row(3)).ToString("0.00"), "0.00")
                currentLeveltxt.Text = If(Not IsDBNull(row(4)), Convert.ToDecimal(row(4)).ToString("0.00"), "0.00")
                minThresholdtxt.Text = If(Not IsDBNull(row(5)), Convert.ToDecimal(row(5)).ToString("0.00"), "0.00")

                Dim statusValue As String = If(Not IsDBNull(row(6)), row(6).ToString(), "Active")
                ' FindStringExact ignores case, and a status that matches none of the combo's
                ' items falls back to the first item.
                Dim statusIndex As Integer = statusCombo.FindStringExact(statusValue)
                statusCombo.SelectedIndex = If(statusIndex < 0, 0, statusIndex)
                tankCodetxt.Focus()
                tankCodetxt.SelectAll()
            Else
                ' When no row matches (deleted, in another branch, or id 0), the editor is reset
                ' to the new-record state.
                clear()
            End If

        Catch ex As Exception
            MsgBox("Error loading tank details: " & ex.Message, MsgBoxStyle.OkOnly, "Data Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the editor to a new tank, and currentId 0 makes the next Save insert.
    ''' storedFuelTypeId is left as it was, but Save only reads it when currentId is above 0. The
    ''' Items.Count guards cover combos left empty, for instance when the fuel type query failed.
    ''' </summary>
    Public Sub clear()
        currentId = 0
        tankCodetxt.Text = ""
        tankNametxt.Text = ""
        capacitytxt.Text = "0.00"
        currentLeveltxt.Text = "0.00"
        minThresholdtxt.Text = "0.00"
        If fuelTypeCombo.Items.Count > 0 Then fuelTypeCombo.SelectedIndex = 0
        If statusCombo.Items.Count > 0 Then statusCombo.SelectedIndex = 0
        Me.ActiveControl = tankCodetxt
    End Sub

    Private Sub NumericDecimal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles capacitytxt.KeyPress, currentLeveltxt.KeyPress, minThresholdtxt.KeyPress
        ' Enter moves focus to the next control and is swallowed. Otherwise only digits, control
        ' keys such as Backspace, and a single '.' get through. Because the test looks at the
        ' whole text, with "12.5" in the box a second '.' is rejected.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        Else
            Dim txtBox As TextBox = CType(sender, TextBox)
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not (e.KeyChar = "."c) Then
                e.Handled = True
            End If
            If e.KeyChar = "."c AndAlso txtBox.Text.Contains(".") Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextField_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tankCodetxt.KeyPress, tankNametxt.KeyPress
        ' Enter moves to the next control, as in the numeric fields; every other character is
        ' accepted.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        ' Also reloads the fuel types, so types added or deactivated elsewhere show up. clear runs
        ' first, and the reload then selects the placeholder again.
        clear()
        LoadFuelTypesCombo()
        datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
