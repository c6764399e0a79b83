''' <summary>
''' Maintains nozzle records for the current company and branch: it lists them in a grid, loads one
''' into the edit fields when its edit cell is clicked, and inserts, updates or deletes rows. Every
''' query goes through obj, which Load points at either the SQL Server helper or the PostgreSQL
''' helper, and each statement is written in both dialects with their different table and column
''' names. currentId carries the editing state: zero means the next Save inserts, and a positive
''' value means Save updates that row; clear() sets it back to zero. The permission text read at
''' load decides whether save, edit and delete are allowed. The pump and fuel-type combos each start
''' with a placeholder row of Id 0, which is saved as null.
''' </summary>
Public Class PetrolStation_NozzleForm
    ''' <summary>
    ''' Late-bound data helper chosen in Load. Every later use of cmd, gettable, dt and execon is
    ''' resolved at run time against whichever helper it holds, so both helpers must offer these
    ''' members in the same shape.
    ''' </summary>
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim UserId As String, UserName As String, language As String
    Dim MainFormShared As System.Windows.Forms.Form
    ''' <summary>
    ''' Stays empty until InitializeSharedData runs; GetCompanyBranchFilter uses that emptiness to
    ''' tell that shared data has not been copied yet.
    ''' </summary>
    Dim CompanyId As String
    Dim BranchId As String
    Dim buttonsClass As New Class_buttons
    ''' <summary>
    ''' Id of the nozzle loaded for editing. Zero means no record is loaded, so savebtn_Click
    ''' inserts instead of updating. The grid's edit cell sets it and clear() resets it.
    ''' </summary>
    Dim currentId As Integer = 0
    ''' <summary>
    ''' The fuel type stored on the nozzle being edited. A type made inactive since is not listed in
    ''' fuelTypeCombo, which then selects nothing, and Save keeps this Id.
    ''' </summary>
    Dim storedFuelTypeId As Object = DBNull.Value
    ''' <summary>
    ''' Permission text for the Nozzle Master screen, filled by LoadPermission. Save and delete
    ''' compare a trimmed, lower-cased copy and treat an empty value as full permission.
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' Returns the company/branch condition appended to the WHERE clause of each statement here. If
    ''' it runs before shared data is copied (CompanyId still empty), it copies that data first.
    ''' datafetch passes "A", the alias of the nozzle table in its joined query; single-table
    ''' statements pass an empty alias.
    ''' </summary>
    Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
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

    Private Sub PetrolStation_NozzleForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ' When default_Db_server equals selected_Db_server, the SQL Server helper is used; any
            ' other value selects PostgreSQL. The same test picks the SQL dialect in each method
            ' below.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            LoadPermission()
            themes()

            ApplyLocalization()

            ' The order matters. language must already be set so the placeholder captions match
            ' it, and both combos must be filled before clear() selects their first items.
            LoadPumpsCombo()
            LoadFuelTypesCombo()

            datafetch()
            clear()
        Catch ex As Exception
            ' Setup steps without their own handler, such as the permission lookup or styling,
            ' report here under a connection-error caption, and the form stays open in whatever
            ' state it reached.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub LoadPermission()
        Dim permissionClass As Object
        ' The permission class matches the selected server. It is called late-bound with the
        ' screen key "Nozzle Master".
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            permissionClass = New ClassPermission()
        Else
            permissionClass = New ClassPermissionPostgresql()
        End If
        userPermission = permissionClass.GetPermission("Nozzle Master")

        ' Only the exact values deny and read disable Save; any other value, empty included,
        ' leaves it enabled. savebtn_Click checks again with separate rules for editing and
        ' adding.
        Select Case userPermission
            Case "deny", "read" ' no save allowed
                savebtn.Enabled = False
            Case Else
                savebtn.Enabled = True
        End Select
    End Sub

    Private Sub ApplyLocalization()
        ' Arabic switches the form to right-to-left layout with Arabic captions. Any other
        ' language code gets English captions and left-to-right layout.
        If language = "AR" Then
            Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "إدارة الفوهات"
            Headerlabel.Text = "إدارة الفوهات"

            lblNozzleCode.Text = "رمز الفوهة"
            lblNozzleName.Text = "اسم الفوهة"
            lblPump.Text = "المضخة"
            lblFuelType.Text = "نوع الوقود"
            lblMeterReading.Text = "قراءة العداد"
            lblStatus.Text = "الحالة"

            savebtn.Text = "حفظ"
            clearbtn.Text = "مسح"
            exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Nozzle Master"
            Headerlabel.Text = "Nozzle Master"

            lblNozzleCode.Text = "Nozzle Code"
            lblNozzleName.Text = "Nozzle Name"
            lblPump.Text = "Pump"
            lblFuelType.Text = "Fuel Type"
            lblMeterReading.Text = "Meter Reading"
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

    ''' <summary>
    ''' Fills pumpCombo with the branch's pumps ordered by name, plus a placeholder at index 0. The
    ''' PostgreSQL query aliases its columns to Id and PumpName so the same DisplayMember and
    ''' ValueMember work for both servers.
    ''' </summary>
    Private Sub LoadPumpsCombo()
        Try
            ' All queries share one command object, so parameters left by an earlier call are
            ' cleared first.
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT Id, PumpName FROM [PetrolStation_Pumps] WHERE " & GetCompanyBranchFilter("") & " ORDER BY PumpName"
            Else
                sql = "SELECT id AS ""Id"", pump_name AS ""PumpName"" FROM public.petrol_station_pumps WHERE " & GetCompanyBranchFilter("") & " ORDER BY pump_name"
            End If
            obj.gettable(sql)
            ' The result is copied so the placeholder row goes into a table owned by the combo,
            ' not into obj.dt, which later queries through obj use for their own results.
            Dim dt As DataTable = obj.dt.Copy
            Dim row As DataRow = dt.NewRow()
            ' Id 0 marks the placeholder. GetSelectedComboId turns any id not above zero into
            ' DBNull, so choosing the placeholder saves no pump.
            row("Id") = 0
            row("PumpName") = If(language = "AR", "-- اختر المضخة --", "-- Select Pump --")
            dt.Rows.InsertAt(row, 0)
            pumpCombo.DataSource = dt
            pumpCombo.DisplayMember = "PumpName"
            pumpCombo.ValueMember = "Id"
            pumpCombo.SelectedIndex = 0
        Catch ex As Exception
            MsgBox("Error loading pumps: " & ex.Message, vbOKOnly, "Data Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' Works like LoadPumpsCombo, but lists only fuel types whose status is 1 or null, since
    ''' ISNULL/COALESCE treat null as active. A nozzle that points to an inactive type therefore has
    ''' no matching item here.
    ''' </summary>
    Private Sub LoadFuelTypesCombo()
        Try
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT Id, FuelName FROM [PetrolStation_FuelTypes] WHERE ISNULL(status, 1) = 1 AND " & GetCompanyBranchFilter("") & " ORDER BY FuelName"
            Else
                sql = "SELECT id AS ""Id"", fuel_name AS ""FuelName"" FROM public.petrol_station_fuel_types WHERE COALESCE(status, 1) = 1 AND " & GetCompanyBranchFilter("") & " ORDER BY fuel_name"
            End If
            obj.gettable(sql)
            Dim dt As DataTable = obj.dt.Copy
            Dim row As DataRow = dt.NewRow()
            row("Id") = 0
            row("FuelName") = If(language = "AR", "-- اختر نوع الوقود --", "-- Select Fuel Type --")
            dt.Rows.InsertAt(row, 0)
            fuelTypeCombo.DataSource = dt
            fuelTypeCombo.DisplayMember = "FuelName"
            fuelTypeCombo.ValueMember = "Id"
            fuelTypeCombo.SelectedIndex = 0
        Catch ex As Exception
            MsgBox("Error loading fuel types: " & ex.Message, vbOKOnly, "Data Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' Maps a combo selection to a database value. A positive integer id is returned boxed.
    ''' Anything else becomes DBNull.Value, so the column is written as null: no selection, the
    ''' placeholder's 0, a non-numeric value or a value CInt cannot convert. Example: SelectedValue
    ''' 7 gives 7, and the placeholder's 0 gives DBNull.
    ''' </summary>
    Private Function GetSelectedComboId(cmb As ComboBox) As Object
        Try
            If cmb.SelectedValue IsNot Nothing AndAlso IsNumeric(cmb.SelectedValue) Then
                Dim id As Integer = CInt(cmb.SelectedValue)
                If id > 0 Then
                    Return id
                End If
            End If
        Catch
        End Try
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Reloads the grid with the nozzles of the current company and branch, joined to pump and
    ''' fuel-type names. The LEFT JOINs keep nozzles whose pump or fuel type is null or has no
    ''' match, and ISNULL/COALESCE show those names as empty text.
    ''' </summary>
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim sql As String

            ' On SQL Server the column headers follow the language, while the PostgreSQL query
            ' always uses English headers. Both alias the first column as id, which the grid click
            ' handler reads to find the record.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If language = "AR" Then
                    sql = "SELECT A.Id AS [id], " & _
                          "A.NozzleCode AS [رمز الفوهة], " & _
                          "A.NozzleName AS [اسم الفوهة], " & _
                          "ISNULL(P.PumpName, '') AS [المضخة], " & _
                          "ISNULL(F.FuelName, '') AS [نوع الوقود], " & _
                          "A.CurrentMeterReading AS [قراءة العداد], " & _
                          "A.Status AS [الحالة] " & _
                          "FROM [PetrolStation_Nozzles] A " & _
                          "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id " & _
                          "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id " & _
                          "WHERE " & GetCompanyBranchFilter("A") & " " & _
                          "ORDER BY A.Id"
                Else
                    sql = "SELECT A.Id AS [id], " & _
                          "A.NozzleCode AS [Nozzle Code], " & _
                          "A.NozzleName AS [Nozzle Name], " & _
                          "ISNULL(P.PumpName, '') AS [Pump], " & _
                          "ISNULL(F.FuelName, '') AS [Fuel Type], " & _
                          "A.CurrentMeterReading AS [Meter Reading], " & _
                          "A.Status AS [Status] " & _
                          "FROM [PetrolStation_Nozzles] A " & _
                          "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id " & _
                          "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id " & _
                          "WHERE " & GetCompanyBranchFilter("A") & " " & _
                          "ORDER BY A.Id"
                End If
            Else
                sql = "SELECT A.id AS id, " & _
                      "A.nozzle_code AS ""Nozzle Code"", " & _
                      "A.nozzle_name AS ""Nozzle Name"", " & _
                      "COALESCE(P.pump_name, '') AS ""Pump"", " & _
                      "COALESCE(F.fuel_name, '') AS ""Fuel Type"", " & _
                      "A.current_meter_reading AS ""Meter Reading"", " & _
                      "A.status AS ""Status"" " & _
                      "FROM public.petrol_station_nozzles A " & _
                      "LEFT JOIN public.petrol_station_pumps P ON A.pump_id = P.id " & _
                      "LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id " & _
                      "WHERE " & GetCompanyBranchFilter("A") & " " & _
                      "ORDER BY A.id"
            End If

            obj.gettable(sql)

            ' When there are rows, the grid is unbound and then rebound to obj.dt, and the button
            ' columns, hidden columns and widths are applied again. When there are none, the grid
            ' is only emptied and the button setup is skipped.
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
            MsgBox("Error loading data: " & ex.Message, vbOKOnly, "Data Fetch Error")
        End Try
    End Sub

    Private Sub ArrangeGridColumns()
        ' The columns named btn and delBtn, which the click handler treats as edit and delete, get
        ' a fixed 70 pixels; every other visible column shares the remaining width.
        records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        ' Fixed width for the button columns, fill for all other visible columns
        For Each column As DataGridViewColumn In records_Gridview.Columns
            If column.Name = "btn" OrElse column.Name = "delBtn" Then
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                column.Width = 70
            ElseIf column.Visible Then
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        Next

        ' Give name columns more weight so they stay readable
        For Each idColumnName As String In {"Nozzle Name", "اسم الفوهة", "Pump", "المضخة", "Fuel Type", "نوع الوقود"}
            If records_Gridview.Columns.Contains(idColumnName) Then
                records_Gridview.Columns(idColumnName).FillWeight = 130
            End If
        Next
    End Sub

    ''' <summary>
    ''' Validates the fields, rejects a code already used by another nozzle in the branch, checks
    ''' the permission for add or edit and asks for confirmation. Then it inserts or updates and
    ''' refreshes the form. Each rejection exits before anything is written.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Code and name are trimmed, so input made only of spaces counts as empty.
            Dim nozzleCode As String = nozzleCodetxt.Text.Trim()
            Dim nozzleName As String = nozzleNametxt.Text.Trim()

            If String.IsNullOrEmpty(nozzleCode) Then
                Dim msg As String = If(language <> "AR", "Nozzle Code is required.", "يرجى إدخال رمز الفوهة")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                nozzleCodetxt.Focus()
                Exit Sub
            End If

            If String.IsNullOrEmpty(nozzleName) Then
                Dim msg As String = If(language <> "AR", "Nozzle Name is required.", "يرجى إدخال اسم الفوهة")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                nozzleNametxt.Focus()
                Exit Sub
            End If

            Dim meterReading As Decimal = 0D
            ' TryParse fails on empty or non-numeric text, and negative readings are refused. For
            ' example, "-5" parses but fails the range check.
            If Not Decimal.TryParse(meterReadingtxt.Text.Trim(), meterReading) OrElse meterReading < 0D Then
                Dim msg As String = If(language <> "AR", "Please enter a valid non-negative Meter Reading.", "يرجى إدخال قراءة عداد صحيحة")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                meterReadingtxt.Focus()
                Exit Sub
            End If

            Dim pumpId As Object = GetSelectedComboId(pumpCombo)
            ' When editing, and the fuel-type combo selects nothing because the stored type is not
            ' listed, the Id read by getData is saved unchanged. Otherwise the selection is used,
            ' and the placeholder gives null.
            Dim fuelTypeId As Object = If(currentId > 0 AndAlso fuelTypeCombo.SelectedIndex < 0, storedFuelTypeId, GetSelectedComboId(fuelTypeCombo))
            ' No status selection saves as Active.
            Dim status As String = If(statusCombo.SelectedItem Is Nothing, "Active", statusCombo.SelectedItem.ToString())
            ' An empty permission counts as full permission. Other values are compared in lower
            ' case against deny, read, add and modify.
            Dim emp_permission As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@NozzleCode", nozzleCode)
                obj.cmd.Parameters.AddWithValue("@currentId", currentId)
                ' The duplicate check leaves out the record being edited by comparing Ids; for a
                ' new record currentId is 0. On SQL Server the equality follows the column's
                ' collation for case.
                obj.gettable("SELECT Id FROM [PetrolStation_Nozzles] WHERE NozzleCode = @NozzleCode AND Id <> @currentId AND " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    Dim msg As String = If(language <> "AR", "Nozzle Code already exists.", "رمز الفوهة موجود بالفعل")
                    MessageBox.Show(msg, "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    nozzleCodetxt.Focus()
                    Exit Sub
                End If

                If currentId > 0 Then
                    ' Editing needs a permission other than deny, read or add. For example, modify
                    ' may edit, while add may only insert.
                    If emp_permission = "deny" OrElse emp_permission = "read" OrElse emp_permission = "add" Then
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    ' Nothing is written unless the user confirms with OK; on Cancel the fields
                    ' keep their values.
                    If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@Id", currentId)
                        obj.cmd.Parameters.AddWithValue("@NozzleCode", nozzleCode)
                        obj.cmd.Parameters.AddWithValue("@NozzleName", nozzleName)
                        obj.cmd.Parameters.AddWithValue("@PumpID", pumpId)
                        obj.cmd.Parameters.AddWithValue("@FuelTypeID", fuelTypeId)
                        obj.cmd.Parameters.AddWithValue("@CurrentMeterReading", meterReading)
                        obj.cmd.Parameters.AddWithValue("@Status", status)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        ' The edit time is sent as formatted text from the client clock, while the
                        ' PostgreSQL branch uses the server's NOW().
                        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(Date.Now))
                        ' The company/branch condition limits the update to a row of the current
                        ' company and branch.
                        obj.execon("UPDATE [PetrolStation_Nozzles] SET [NozzleCode] = @NozzleCode, [NozzleName] = @NozzleName, [PumpID] = @PumpID, [FuelTypeID] = @FuelTypeID, [CurrentMeterReading] = @CurrentMeterReading, [Status] = @Status, [username] = @username, [editeddate] = @editeddate WHERE [Id] = @Id AND " & GetCompanyBranchFilter(""))
                        ' clear() runs before datafetch and resets currentId to 0, so the next
                        ' Save inserts again.
                        clear()
                        datafetch()
                    End If
                Else
                    ' Adding is refused only for deny and read; add, modify and any other value
                    ' may insert.
                    If emp_permission = "deny" OrElse emp_permission = "read" Then
                        MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                        obj.cmd.Parameters.Clear()
                        ' Val turns the shared id strings into numbers by reading their leading
                        ' digits, giving 0 for non-numeric text. For example, "12" gives 12 and ""
                        ' gives 0.
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@NozzleCode", nozzleCode)
                        obj.cmd.Parameters.AddWithValue("@NozzleName", nozzleName)
                        obj.cmd.Parameters.AddWithValue("@PumpID", pumpId)
                        obj.cmd.Parameters.AddWithValue("@FuelTypeID", fuelTypeId)
                        obj.cmd.Parameters.AddWithValue("@CurrentMeterReading", meterReading)
                        obj.cmd.Parameters.AddWithValue("@Status", status)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(Date.Now))
                        ' On insert, date and editeddate get the same client time.
                        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(Date.Now))
                        obj.execon("INSERT INTO [PetrolStation_Nozzles] ([company], [branch], [NozzleCode], [NozzleName], [PumpID], [FuelTypeID], [CurrentMeterReading], [Status], [username], [editeddate], [date]) VALUES (@company, @branch, @NozzleCode, @NozzleName, @PumpID, @FuelTypeID, @CurrentMeterReading, @Status, @username, @editeddate, @date)")
                        clear()
                        datafetch()
                    End If
                End If

            Else
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@nozzle_code", nozzleCode)
                obj.cmd.Parameters.AddWithValue("@currentId", currentId)
                ' PostgreSQL text comparison is case-sensitive, so both sides are lower-cased;
                ' "N1" and "n1" count as the same code.
                obj.gettable("SELECT id FROM public.petrol_station_nozzles WHERE LOWER(nozzle_code) = LOWER(@nozzle_code) AND id <> @currentId AND " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    Dim msg As String = If(language <> "AR", "Nozzle Code already exists.", "رمز الفوهة موجود بالفعل")
                    MessageBox.Show(msg, "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    nozzleCodetxt.Focus()
                    Exit Sub
                End If

                If currentId > 0 Then
                    If emp_permission = "deny" OrElse emp_permission = "read" OrElse emp_permission = "add" Then
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", currentId)
                        obj.cmd.Parameters.AddWithValue("@nozzle_code", nozzleCode)
                        obj.cmd.Parameters.AddWithValue("@nozzle_name", nozzleName)
                        obj.cmd.Parameters.AddWithValue("@pump_id", pumpId)
                        obj.cmd.Parameters.AddWithValue("@fuel_type_id", fuelTypeId)
                        obj.cmd.Parameters.AddWithValue("@current_meter_reading", meterReading)
                        obj.cmd.Parameters.AddWithValue("@status", status)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        ' editeddate comes from the database clock through NOW().
                        obj.execon("UPDATE public.petrol_station_nozzles SET nozzle_code = @nozzle_code, nozzle_name = @nozzle_name, pump_id = @pump_id, fuel_type_id = @fuel_type_id, current_meter_reading = @current_meter_reading, status = @status, username = @username, editeddate = NOW() WHERE id = @id AND " & GetCompanyBranchFilter(""))
                        clear()
                        datafetch()
                    End If
                Else
                    If emp_permission = "deny" OrElse emp_permission = "read" Then
                        MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@nozzle_code", nozzleCode)
                        obj.cmd.Parameters.AddWithValue("@nozzle_name", nozzleName)
                        obj.cmd.Parameters.AddWithValue("@pump_id", pumpId)
                        obj.cmd.Parameters.AddWithValue("@fuel_type_id", fuelTypeId)
                        obj.cmd.Parameters.AddWithValue("@current_meter_reading", meterReading)
                        obj.cmd.Parameters.AddWithValue("@status", status)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        ' Both date columns take NOW() from the server.
                        obj.execon("INSERT INTO public.petrol_station_nozzles (company, branch, nozzle_code, nozzle_name, pump_id, fuel_type_id, current_meter_reading, status, username, editeddate, date) VALUES (@company, @branch, @nozzle_code, @nozzle_name, @pump_id, @fuel_type_id, @current_meter_reading, @status, @username, NOW(), NOW())")
                        clear()
                        datafetch()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Database errors from any step, including the duplicate check, are reported here, and
            ' the fields keep their values for another try.
            MsgBox("Error saving record: " & ex.Message, vbOKOnly, "Save Error")
        End Try
    End Sub

    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        ' Clicks on the column header (row -1) or the row header (column -1) are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
        Dim emp_permission As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

        If colName = "btn" Then
            ' TryParse sets currentId to 0 when the id cell is not an integer; getData then finds
            ' no row and clears the form.
            Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), currentId)
            getData()
        ElseIf colName = "delBtn" Then
            ' Deleting needs full permission: deny, read, add and modify are all refused.
            If emp_permission = "deny" OrElse emp_permission = "read" OrElse emp_permission = "add" OrElse emp_permission = "modify" Then
                MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Try
                Dim delId As Integer
                Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), delId)
                If MsgBox(Class_MessageHelper.DeleteMessage, vbOKCancel) = vbOK Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", delId)
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        obj.execon("DELETE FROM [PetrolStation_Nozzles] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
                    Else
                        obj.execon("DELETE FROM public.petrol_station_nozzles WHERE id = @id AND " & GetCompanyBranchFilter(""))
                    End If
                    ' The delete path also clears the fields, so a record loaded for editing is
                    ' dropped even when another row was deleted.
                    clear()
                    datafetch()
                End If
            Catch ex As Exception
                MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the record currentId into the fields. Columns are read by position because the two
    ''' dialects use different column names, so both select lists must keep this order: code, name,
    ''' pump, fuel type, meter reading, status.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", currentId)

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT NozzleCode, NozzleName, PumpID, FuelTypeID, CurrentMeterReading, Status FROM [PetrolStation_Nozzles] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT nozzle_code, nozzle_name, pump_id, fuel_type_id, current_meter_reading, status FROM public.petrol_station_nozzles WHERE id = @id AND " & GetCompanyBranchFilter(""))
            End If

            If obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)

                nozzleCodetxt.Text = If(IsDBNull(row(0)), "", row(0).ToString())
                nozzleNametxt.Text = If(IsDBNull(row(1)), "", row(1).ToString())

                If Not IsDBNull(row(2)) AndAlso IsNumeric(row(2)) Then
                    ' Setting SelectedValue selects the pump with that Id; a null pump falls back
                    ' to the placeholder.
                    pumpCombo.SelectedValue = CInt(row(2))
                ElseIf pumpCombo.Items.Count > 0 Then
                    pumpCombo.SelectedIndex = 0
                End If

                ' The raw value, null included, is kept before the combo is set, so Save can keep
                ' it if the fuel-type combo ends up with no selection.
                storedFuelTypeId = row(3)
                If Not IsDBNull(row(3)) AndAlso IsNumeric(row(3)) Then
                    fuelTypeCombo.SelectedValue = CInt(row(3))
                ElseIf fuelTypeCombo.Items.Count > 0 Then
                    fuelTypeCombo.SelectedIndex = 0
                End If

                ' The reading is shown with two decimals; for example, 1234.5 becomes 1234.50, and
                ' null shows 0.00.
                meterReadingtxt.Text = If(Not IsDBNull(row(4)), Convert.ToDecimal(row(4)).ToString("0.00"), "0.00")
                Dim statusText As String = If(Not IsDBNull(row(5)), row(5).ToString(), "Active")
                ' The status text is matched exactly against the combo items, and no match selects
                ' the first item.
                Dim statusIndex As Integer = statusCombo.FindStringExact(statusText)
                statusCombo.SelectedIndex = If(statusIndex < 0, 0, statusIndex)

                nozzleCodetxt.Focus()
                nozzleCodetxt.SelectAll()
            Else
                ' When there is no row for this id in the current branch, the form is reset, which
                ' also sets currentId back to 0.
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading nozzle details: " & ex.Message, vbOKOnly, "Data Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to new-record state: currentId 0, empty code and name, reading 0.00 and the
    ''' first item of each combo. storedFuelTypeId is left as it is, since Save reads it only when
    ''' currentId is above 0 and getData sets it before that.
    ''' </summary>
    Public Sub clear()
        currentId = 0
        nozzleCodetxt.Text = ""
        nozzleNametxt.Text = ""
        meterReadingtxt.Text = "0.00"
        If pumpCombo.Items.Count > 0 Then pumpCombo.SelectedIndex = 0
        If fuelTypeCombo.Items.Count > 0 Then fuelTypeCombo.SelectedIndex = 0
        If statusCombo.Items.Count > 0 Then statusCombo.SelectedIndex = 0
        Me.ActiveControl = nozzleCodetxt
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next tab stop, wrapping round, instead of being typed. Other keys
    ''' are limited to digits, control keys such as Backspace and one decimal point; after "12.5", a
    ''' second "." is dropped.
    ''' </summary>
    Private Sub meterReadingtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles meterReadingtxt.KeyPress
        If Microsoft.VisualBasic.Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        Else
            Dim tb As TextBox = CType(sender, TextBox)
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
                e.Handled = True
            End If
            If e.KeyChar = "."c AndAlso tb.Text.Contains(".") Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the code and name boxes moves to the next control, as Tab would.
    ''' </summary>
    Private Sub TextField_KeyPress(sender As Object, e As KeyPressEventArgs) Handles nozzleCodetxt.KeyPress, nozzleNametxt.KeyPress
        If Microsoft.VisualBasic.Asc(e.KeyChar) = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Besides resetting the fields, reloads both combos so pumps or fuel types changed elsewhere
    ''' appear, and refreshes the grid.
    ''' </summary>
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        LoadPumpsCombo()
        LoadFuelTypesCombo()
        datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

End Class
