' Maintains pump records for the current company and branch on a Windows Forms screen, using one
' of two database back ends chosen at load time. Load reads the session values, picks the data
' object, applies permission, theme and language, fills the tank list and the grid, then resets
' the entry fields. Every query goes through the shared obj: its command parameters are cleared
' before each use, and its dt holds the last result, so one call's result must be read before the
' next query runs. currentId carries the editing state. Zero means Save inserts; a positive id,
' loaded through the grid's btn column, means Save updates that row. Every read, update and delete
' also appends the company/branch filter.
Imports System.Windows.Forms
Imports Npgsql

Public Class PetrolStation_PumpForm

    ''' <summary>
    ''' Declared As Object, so the same late-bound members (cmd, gettable, dt, execon) work on
    ''' whichever data object Load assigns. It stays Nothing until Load runs.
    ''' </summary>
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection

    ' User session variables
    Dim UserId As String
    Dim UserName As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    Dim buttonsClass As New Class_buttons
    ''' <summary>
    ''' Zero means no record is loaded, so Save inserts. It is set from the grid's id cell and reset
    ''' to zero by clear().
    ''' </summary>
    Dim currentId As Integer = 0
    ''' <summary>
    ''' Read once at load. Save and delete treat an empty value as "full permission".
    ''' </summary>
    Dim userPermission As String = ""

    ' Simplified company/branch filter
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        ' Pulls the session values first if CompanyId is still empty. The filter text itself comes
        ' from Class_db_selection with the given alias, for example "A" in the joined grid query.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ' Initialize shared data
    Private Sub InitializeSharedData()
        ' Copies the values at call time, so later changes in Class_sharedData are not seen until
        ' this runs again.
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub PetrolStation_PumpForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()

            ' Equal servers select the bracketed T-SQL-style queries on obj_sqlExpress; any other
            ' value selects the PostgreSQL object. The same test picks the SQL text throughout the
            ' form.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            ' The order matters. obj must be assigned before the queries, language must be set
            ' before the tank placeholder text is chosen, and clear runs last so both combos land
            ' on their first item after filling.
            LoadPermission()
            themes()
            ApplyLocalization()
            LoadTanksCombo()
            datafetch()
            clear()
        Catch ex As Exception
            ' A failure in any step skips all remaining steps.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub LoadPermission()
        ' Late-bound so either checker class can answer GetPermission.
        Dim permissionChecker
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            permissionChecker = New ClassPermission()
        Else
            permissionChecker = New ClassPermissionPostgresql()
        End If

        userPermission = permissionChecker.GetPermission("Pump Master")

        ' Exact match only: "deny" and "read" disable Save, and any other text, including empty,
        ' enables it. Save then applies its own trimmed, lowercased checks for insert and update.
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
            Case Else
                savebtn.Enabled = True
        End Select
    End Sub

    Private Sub ApplyLocalization()
        ' Only the exact value "AR" switches to right-to-left Arabic text; any other value gives
        ' English.
        If language = "AR" Then
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "إدارة المضخات"
            Headerlabel.Text = "إدارة المضخات"
            lblPumpCode.Text = "رمز المضخة"
            lblPumpName.Text = "اسم المضخة"
            lblTank.Text = "الخزان"
            lblMeterReading.Text = "قراءة العداد"
            lblStatus.Text = "الحالة"
            savebtn.Text = "حفظ"
            clearbtn.Text = "مسح"
            exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Pump Master"
            Headerlabel.Text = "Pump Master"
            lblPumpCode.Text = "Pump Code"
            lblPumpName.Text = "Pump Name"
            lblTank.Text = "Tank"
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

    Private Sub LoadTanksCombo()
        ' Any error is swallowed here, leaving the combo as it was and showing no message.
        Try
            ' Clears parameters left over on the shared command; the tank query itself binds none.
            obj.cmd.Parameters.Clear()

            Dim tankQuery As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                tankQuery = "SELECT Id, TankName FROM [PetrolStation_Tanks] WHERE " & GetCompanyBranchFilter("") & " ORDER BY TankName"
            Else
                ' Aliases the snake_case columns to "Id" and "TankName" so the placeholder row and
                ' the combo bindings below work with either back end.
                tankQuery = "SELECT id AS ""Id"", tank_name AS ""TankName"" FROM public.petrol_station_tanks WHERE " & GetCompanyBranchFilter("") & " ORDER BY tank_name"
            End If

            obj.gettable(tankQuery)

            ' Works on a copy so the placeholder row and the combo binding stay apart from obj.dt,
            ' which the next query refills.
            Dim tanksTable As DataTable = obj.dt.Copy()
            Dim defaultRow As DataRow = tanksTable.NewRow()
            ' Id 0 marks the placeholder, which GetSelectedTankId turns into DBNull.
            defaultRow("Id") = 0
            defaultRow("TankName") = If(language = "AR", "-- اختر الخزان --", "-- Select Tank --")
            tanksTable.Rows.InsertAt(defaultRow, 0)

            tankCombo.DataSource = tanksTable
            tankCombo.DisplayMember = "TankName"
            tankCombo.ValueMember = "Id"
            tankCombo.SelectedIndex = 0

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the selected tank id as an Integer, or DBNull.Value when there is no selection, the
    ''' value is not numeric, or the placeholder 0 is chosen. The saved row then stores NULL for its
    ''' tank. Example: placeholder selected, value 0, not &gt; 0, so DBNull.
    ''' </summary>
    Private Function GetSelectedTankId() As Object
        Try
            If tankCombo.SelectedValue IsNot Nothing AndAlso IsNumeric(tankCombo.SelectedValue) Then
                Dim selectedTankId As Integer = CInt(tankCombo.SelectedValue)
                If selectedTankId > 0 Then
                    Return selectedTankId
                End If
            End If
        Catch
        End Try
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' The T-SQL branch names its grid headers by language; the PostgreSQL branch always uses
    ''' English headers. Both keep an "id" column, which CellClick reads by name. The LEFT JOIN
    ''' keeps pumps with no tank and shows them with an empty tank name.
    ''' </summary>
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()

            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If language = "AR" Then
                    sql = "SELECT A.Id AS [id], " &
                          "A.PumpCode AS [رمز المضخة], " &
                          "A.PumpName AS [اسم المضخة], " &
                          "ISNULL(T.TankName, '') AS [الخزان], " &
                          "A.CurrentMeterReading AS [قراءة العداد], " &
                          "A.Status AS [الحالة] " &
                          "FROM [PetrolStation_Pumps] A " &
                          "LEFT JOIN [PetrolStation_Tanks] T ON A.TankID = T.Id " &
                          "WHERE " & GetCompanyBranchFilter("A") & " " &
                          "ORDER BY A.Id"
                Else
                    sql = "SELECT A.Id AS [id], " &
                          "A.PumpCode AS [Pump Code], " &
                          "A.PumpName AS [Pump Name], " &
                          "ISNULL(T.TankName, '') AS [Tank], " &
                          "A.CurrentMeterReading AS [Meter Reading], " &
                          "A.Status AS [Status] " &
                          "FROM [PetrolStation_Pumps] A " &
                          "LEFT JOIN [PetrolStation_Tanks] T ON A.TankID = T.Id " &
                          "WHERE " & GetCompanyBranchFilter("A") & " " &
                          "ORDER BY A.Id"
                End If
            Else
                sql = "SELECT A.id AS id, " &
                      "A.pump_code AS ""Pump Code"", " &
                      "A.pump_name AS ""Pump Name"", " &
                      "COALESCE(T.tank_name, '') AS ""Tank"", " &
                      "A.current_meter_reading AS ""Meter Reading"", " &
                      "A.status AS ""Status"" " &
                      "FROM public.petrol_station_pumps A " &
                      "LEFT JOIN public.petrol_station_tanks T ON A.tank_id = T.id " &
                      "WHERE " & GetCompanyBranchFilter("A") & " " &
                      "ORDER BY A.id"
            End If

            obj.gettable(sql)

            ' Unbinding before rebinding refreshes the grid when the same table object is set
            ' again. The button and column setup runs only when rows exist; an empty result just
            ' unbinds the grid.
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

    Private Sub ArrangeGridColumns()
        ' In Fill mode the btn and delBtn columns keep a fixed width of 70 pixels, and visible
        ' data columns share the rest. Hidden columns are left untouched.
        records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        For Each column As DataGridViewColumn In records_Gridview.Columns
            If column.Name = "btn" OrElse column.Name = "delBtn" Then
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                column.Width = 70
            ElseIf column.Visible Then
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        Next

        ' Both English and Arabic header names are listed because the T-SQL query localizes its
        ' headers; Contains skips names that are absent. At 140 against the default weight of 100,
        ' Pump Name gets 1.4 times the width of Pump Code.
        Dim namedCols As String() = {"Pump Name", "اسم المضخة", "Tank", "الخزان"}
        For Each colName In namedCols
            If records_Gridview.Columns.Contains(colName) Then
                records_Gridview.Columns(colName).FillWeight = 140
            End If
        Next
    End Sub

    ' --- Save Button ---
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Validation runs in order: code, name, then meter reading. Each failure focuses its
            ' field and exits before any database call.
            Dim pumpCode As String = pumpCodetxt.Text.Trim()
            Dim pumpName As String = pumpNametxt.Text.Trim()

            If String.IsNullOrEmpty(pumpCode) Then
                Dim msg As String = If(language <> "AR", "Pump Code is required.", "يرجى إدخال رمز المضخة")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                pumpCodetxt.Focus()
                Exit Sub
            End If

            If String.IsNullOrEmpty(pumpName) Then
                Dim msg As String = If(language <> "AR", "Pump Name is required.", "يرجى إدخال اسم المضخة")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                pumpNametxt.Focus()
                Exit Sub
            End If

            Dim meterReading As Decimal = 0
            ' Empty text fails TryParse and so is rejected. Negative values such as "-1" are
            ' caught by the second test, while "12.5" passes as 12.5.
            If Not Decimal.TryParse(meterReadingtxt.Text.Trim(), meterReading) OrElse meterReading < 0 Then
                Dim msg As String = If(language <> "AR", "Please enter a valid non-negative Meter Reading.", "يرجى إدخال قراءة عداد صحيحة")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                meterReadingtxt.Focus()
                Exit Sub
            End If

            Dim tankId As Object = GetSelectedTankId()
            ' If no status is selected, "Active" is used.
            Dim status As String = If(statusCombo.SelectedItem Is Nothing, "Active", statusCombo.SelectedItem.ToString())
            ' Trimmed and lowercased before the checks below. An empty permission becomes "full
            ' permission", which passes every check.
            Dim currentPermission As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@PumpCode", pumpCode)
                obj.cmd.Parameters.AddWithValue("@currentId", currentId)

                ' Leaving out the row with currentId lets an edit keep its own code. On insert
                ' currentId is 0, so other rows holding the code count. Here the match is a plain
                ' equality, while the PostgreSQL branch lowercases both sides, so "P1" and "p1"
                ' collide there.
                obj.gettable("SELECT Id FROM [PetrolStation_Pumps] WHERE PumpCode = @PumpCode AND Id <> @currentId AND " & GetCompanyBranchFilter(""))

                If obj.dt.Rows.Count > 0 Then
                    Dim msg As String = If(language <> "AR", "Pump Code already exists.", "رمز المضخة موجود بالفعل")
                    MessageBox.Show(msg, "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    pumpCodetxt.Focus()
                    Exit Sub
                End If

                ' Editing is refused for deny, read and add, while inserting is refused only for
                ' deny and read. So "add" can create pumps but not change them.
                If currentId > 0 Then
                    If currentPermission = "deny" OrElse currentPermission = "read" OrElse currentPermission = "add" Then
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    ' Cancel leaves the fields and currentId untouched so the user can keep
                    ' editing.
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@Id", currentId)
                        obj.cmd.Parameters.AddWithValue("@PumpCode", pumpCode)
                        obj.cmd.Parameters.AddWithValue("@PumpName", pumpName)
                        obj.cmd.Parameters.AddWithValue("@TankID", tankId)
                        obj.cmd.Parameters.AddWithValue("@CurrentMeterReading", meterReading)
                        obj.cmd.Parameters.AddWithValue("@Status", status)
                        ' Val reads the leading number of the user id text, so "12abc" gives 12
                        ' and non-numeric text gives 0.
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        ' This branch stamps the client clock through FormatDbDateTime; the
                        ' PostgreSQL branch uses the server's NOW() instead.
                        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))

                        ' The branch filter in WHERE means an id from another company or branch
                        ' updates nothing.
                        obj.execon("UPDATE [PetrolStation_Pumps] SET [PumpCode] = @PumpCode, [PumpName] = @PumpName, [TankID] = @TankID, " &
                                   "[CurrentMeterReading] = @CurrentMeterReading, [Status] = @Status, " &
                                   "[username] = @username, [editeddate] = @editeddate " &
                                   "WHERE [Id] = @Id AND " & GetCompanyBranchFilter(""))

                        ' clear runs before the reload, so currentId returns to 0 and the next
                        ' Save inserts.
                        clear()
                        datafetch()
                    End If
                Else
                    If currentPermission = "deny" OrElse currentPermission = "read" Then
                        MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        ' New rows are stamped with the session company and branch, so the filter
                        ' used by reads can find them.
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@PumpCode", pumpCode)
                        obj.cmd.Parameters.AddWithValue("@PumpName", pumpName)
                        obj.cmd.Parameters.AddWithValue("@TankID", tankId)
                        obj.cmd.Parameters.AddWithValue("@CurrentMeterReading", meterReading)
                        obj.cmd.Parameters.AddWithValue("@Status", status)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                        obj.execon("INSERT INTO [PetrolStation_Pumps] ([company], [branch], [PumpCode], [PumpName], [TankID], " &
                                   "[CurrentMeterReading], [Status], [username], [editeddate], [date]) " &
                                   "VALUES (@company, @branch, @PumpCode, @PumpName, @TankID, @CurrentMeterReading, @Status, " &
                                   "@username, @editeddate, @date)")

                        clear()
                        datafetch()
                    End If
                End If

            Else
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@pump_code", pumpCode)
                obj.cmd.Parameters.AddWithValue("@currentId", currentId)

                ' Case-insensitive match, unlike the T-SQL branch.
                obj.gettable("SELECT id FROM public.petrol_station_pumps WHERE LOWER(pump_code) = LOWER(@pump_code) AND id <> @currentId AND " & GetCompanyBranchFilter(""))

                If obj.dt.Rows.Count > 0 Then
                    Dim msg As String = If(language <> "AR", "Pump Code already exists.", "رمز المضخة موجود بالفعل")
                    MessageBox.Show(msg, "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    pumpCodetxt.Focus()
                    Exit Sub
                End If

                If currentId > 0 Then
                    If currentPermission = "deny" OrElse currentPermission = "read" OrElse currentPermission = "add" Then
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", currentId)
                        obj.cmd.Parameters.AddWithValue("@pump_code", pumpCode)
                        obj.cmd.Parameters.AddWithValue("@pump_name", pumpName)
                        obj.cmd.Parameters.AddWithValue("@tank_id", tankId)
                        obj.cmd.Parameters.AddWithValue("@current_meter_reading", meterReading)
                        obj.cmd.Parameters.AddWithValue("@status", status)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))

                        ' editeddate is set by the server clock, so no date parameter is bound.
                        obj.execon("UPDATE public.petrol_station_pumps SET pump_code = @pump_code, pump_name = @pump_name, " &
                                   "tank_id = @tank_id, current_meter_reading = @current_meter_reading, status = @status, " &
                                   "username = @username, editeddate = NOW() " &
                                   "WHERE id = @id AND " & GetCompanyBranchFilter(""))

                        clear()
                        datafetch()
                    End If
                Else
                    If currentPermission = "deny" OrElse currentPermission = "read" Then
                        MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@pump_code", pumpCode)
                        obj.cmd.Parameters.AddWithValue("@pump_name", pumpName)
                        obj.cmd.Parameters.AddWithValue("@tank_id", tankId)
                        obj.cmd.Parameters.AddWithValue("@current_meter_reading", meterReading)
                        obj.cmd.Parameters.AddWithValue("@status", status)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))

                        ' Both date and editeddate take the same server NOW() on insert.
                        obj.execon("INSERT INTO public.petrol_station_pumps (company, branch, pump_code, pump_name, tank_id, " &
                                   "current_meter_reading, status, username, editeddate, date) " &
                                   "VALUES (@company, @branch, @pump_code, @pump_name, @tank_id, @current_meter_reading, " &
                                   "@status, @username, NOW(), NOW())")

                        clear()
                        datafetch()
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error saving record: " & ex.Message, MsgBoxStyle.OkOnly, "Save Error")
        End Try
    End Sub

    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        ' Clicks on header cells carry index -1 and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
        Dim currentPermission As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

        If colName = "btn" Then
            ' No permission check is needed to load a row, since Save enforces edit rights. If the
            ' id cell does not parse, TryParse leaves currentId at 0, and getData then looks up id
            ' 0.
            Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), currentId)
            getData()

        ElseIf colName = "delBtn" Then
            ' Deleting needs more than deny, read, add or modify, so only other values such as
            ' "full permission", or an empty permission, reach the delete.
            If currentPermission = "deny" OrElse currentPermission = "read" OrElse currentPermission = "add" OrElse currentPermission = "modify" Then
                MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Try
                Dim deleteId As Integer = 0
                ' An unparsable id leaves deleteId at 0, so the delete targets id 0.
                Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), deleteId)
                If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", deleteId)

                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        obj.execon("DELETE FROM [PetrolStation_Pumps] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
                    Else
                        obj.execon("DELETE FROM public.petrol_station_pumps WHERE id = @id AND " & GetCompanyBranchFilter(""))
                    End If

                    ' clear also drops any record that was loaded for editing, even if a different
                    ' row was deleted.
                    clear()
                    datafetch()
                End If
            Catch ex As Exception
                MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads columns by position 0 to 4, so the SELECT lists of both branches must keep this order.
    ''' If no row matches the id and filter, the form is reset.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", currentId)

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT PumpCode, PumpName, TankID, CurrentMeterReading, Status " &
                             "FROM [PetrolStation_Pumps] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT pump_code, pump_name, tank_id, current_meter_reading, status " &
                             "FROM public.petrol_station_pumps WHERE id = @id AND " & GetCompanyBranchFilter(""))
            End If

            If obj.dt.Rows.Count > 0 Then
                With obj.dt.Rows(0)
                    pumpCodetxt.Text = If(Not IsDBNull(.Item(0)), .Item(0).ToString(), "")
                    pumpNametxt.Text = If(Not IsDBNull(.Item(1)), .Item(1).ToString(), "")

                    If Not IsDBNull(.Item(2)) AndAlso IsNumeric(.Item(2)) Then
                        ' A NULL or non-numeric tank id falls back to the placeholder at index 0.
                        tankCombo.SelectedValue = CInt(.Item(2))
                    ElseIf tankCombo.Items.Count > 0 Then
                        tankCombo.SelectedIndex = 0
                    End If

                    ' Shown with two decimals; for example 1234.5 displays as "1234.50".
                    meterReadingtxt.Text = If(Not IsDBNull(.Item(3)), Convert.ToDecimal(.Item(3)).ToString("0.00"), "0.00")

                    Dim rowStatus As String = If(Not IsDBNull(.Item(4)), .Item(4).ToString(), "Active")
                    Dim statusIndex As Integer = statusCombo.FindStringExact(rowStatus)
                    ' A stored status with no exact match in the list falls back to the first
                    ' item.
                    statusCombo.SelectedIndex = If(statusIndex < 0, 0, statusIndex)

                    pumpCodetxt.Focus()
                    pumpCodetxt.SelectAll()
                End With
            Else
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading pump details: " & ex.Message, MsgBoxStyle.OkOnly, "Data Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form to insert mode. Index 0 selects the tank placeholder and the first status,
    ''' and the guards skip combos that have no items yet.
    ''' </summary>
    Public Sub clear()
        currentId = 0
        pumpCodetxt.Text = ""
        pumpNametxt.Text = ""
        meterReadingtxt.Text = "0.00"
        If tankCombo.Items.Count > 0 Then tankCombo.SelectedIndex = 0
        If statusCombo.Items.Count > 0 Then statusCombo.SelectedIndex = 0
        Me.ActiveControl = pumpCodetxt
    End Sub

    Private Sub meterReadingtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles meterReadingtxt.KeyPress
        ' Enter moves focus to the next control instead of being typed.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        Else
            Dim txt As TextBox = CType(sender, TextBox)
            ' Only control keys such as Backspace, digits and one dot are accepted, so typing
            ' "12.5." ignores the second dot. Pasted text is not filtered here, which is why Save
            ' still parses the value.
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." Then
                e.Handled = True
            End If
            If e.KeyChar = "." AndAlso txt.Text.Contains(".") Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextField_KeyPress(sender As Object, e As KeyPressEventArgs) Handles pumpCodetxt.KeyPress, pumpNametxt.KeyPress
        ' Enter moves focus to the next field in tab order.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        ' Reloads the tanks as well, so tanks added since the form opened appear; LoadTanksCombo
        ' reselects the placeholder itself.
        clear()
        LoadTanksCombo()
        datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

End Class
