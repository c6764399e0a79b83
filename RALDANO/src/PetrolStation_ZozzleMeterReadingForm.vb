' Records nozzle meter readings for a petrol station and lists the saved readings in a grid.
' Picking a pump narrows the nozzle list, and picking a nozzle fills in its fuel type and, for a
' new reading, an opening meter taken from the nozzle's stored current reading; sold liters is
' always closing minus opening. Every query exists twice, in SQL Server dialect and in PostgreSQL
' dialect, and the branch is chosen by comparing default_Db_server with selected_Db_server. Saving
' inserts when currentId is 0 and updates otherwise, and an insert also writes the closing meter
' back onto the nozzle so the next reading starts from it. All database calls share one command
' object through obj, so each one clears its parameters first, while isLoadingCombos stops the
' selection handlers from firing while the combos are rebound.
Imports System.Data.SqlClient
Imports Npgsql
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class PetrolStation_ZozzleMeterReadingForm

    ''' <summary>
    ''' Late-bound database helper, set in the Load handler to one of the two objects below; cmd,
    ''' dt, gettable and execon are all called on it without a declared type, so both helpers must
    ''' expose those members.
    ''' </summary>
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection

    ''' <summary>
    ''' These six fields are copies of Class_sharedData values filled by InitializeSharedData; an
    ''' empty CompanyId is what marks them as not yet filled.
    ''' </summary>
    Dim UserId As String
    Dim UserName As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String

    ''' <summary>
    ''' Returns the company/branch condition that every query here appends after WHERE or AND, with
    ''' tableAlias qualifying the columns (for example "A" in joined queries); the text itself comes
    ''' from Class_db_selection, and the local check only makes sure this form's copied fields are
    ''' filled first.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Runs on Load and again lazily from GetCompanyBranchFilter when CompanyId is still empty.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' Supplies the grid button and hidden-column setup used in datafetch; CellClick expects
    ''' columns named editBtn and delBtn.
    ''' </summary>
    Dim buttonsClass As New Class_buttons
    ''' <summary>
    ''' 0 means the form is entering a new reading; a positive value is the Id of the grid row
    ''' loaded for editing, set by the edit button and reset to 0 by clear.
    ''' </summary>
    Dim currentId As Integer = 0
    ''' <summary>
    ''' Raw value from LoadPermission; the save and grid handlers trim and lower-case it before
    ''' comparing, and treat an empty value as "full permission".
    ''' </summary>
    Dim userPermission As String = ""
    ''' <summary>
    ''' True while a combo is being rebound or reset inside LoadPumpsCombo or LoadNozzlesCombo, so
    ''' the SelectedIndexChanged handlers return at once instead of reloading or overwriting fields.
    ''' </summary>
    Dim isLoadingCombos As Boolean = False
    ''' <summary>
    ''' Pump and fuel type taken from the chosen nozzle's row; at save a positive value wins over
    ''' the pump combo, and 0 means the nozzle had none.
    ''' </summary>
    Dim selectedPumpId As Integer = 0
    Dim selectedFuelTypeId As Integer = 0

    ''' <summary>
    ''' The helper in obj has to be chosen before any query runs, and both combos must be bound
    ''' before clear, because clear resets their SelectedIndex. Any exception stops the remaining
    ''' steps and only shows a message, which leaves the form partly set up.
    ''' </summary>
    Private Sub PetrolStation_ZozzleMeterReadingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            If default_Db_server = selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If
            LoadPermission()
            themes()
            ApplyLocalization()
            LoadPumpsCombo()
            LoadNozzlesCombo()
            datafetch()
            clear()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the permission under the "Tank Stock" key from whichever permission class matches the
    ''' server. Only the exact values "deny" and "read" disable the save button here, because this
    ''' comparison uses the value as returned, without trimming or lower-casing.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permissionObj
        If default_Db_server = selected_Db_server Then
            permissionObj = New ClassPermission()
        Else
            permissionObj = New ClassPermissionPostgresql()
        End If

        userPermission = permissionObj.GetPermission("Tank Stock")

        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
            Case Else
                savebtn.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Only the exact value "AR" switches to right-to-left layout with Arabic captions; any other
    ''' language value falls through to the English captions.
    ''' </summary>
    Private Sub ApplyLocalization()
        If language = "AR" Then
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "قراءة عداد الفوهات"
            Headerlabel.Text = "قراءة عداد الفوهات"
            lblPump.Text = "المضخة"
            lblNozzle.Text = "الفوهة"
            lblDate.Text = "التاريخ"
            lblFuelType.Text = "نوع الوقود"
            lblOpeningMeter.Text = "قراءة البداية"
            lblClosingMeter.Text = "قراءة النهاية"
            lblSoldLiters.Text = "اللترات المباعة"
            lblNotes.Text = "ملاحظات"
            savebtn.Text = "حفظ"
            clearbtn.Text = "مسح"
            exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Nozzle Meter Reading"
            Headerlabel.Text = "Nozzle Meter Reading"
            lblPump.Text = "Pump"
            lblNozzle.Text = "Nozzle"
            lblDate.Text = "Date"
            lblFuelType.Text = "Fuel Type"
            lblOpeningMeter.Text = "Opening Meter"
            lblClosingMeter.Text = "Closing Meter"
            lblSoldLiters.Text = "Sold Liters"
            lblNotes.Text = "Notes"
            savebtn.Text = "Save"
            clearbtn.Text = "Clear"
            exitbtn.Text = "Close"
        End If
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleForm(Me, Headerlabel)
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(clearbtn, "secondary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
    End Sub

    ''' <summary>
    ''' Binds active pumps with an extra row at index 0 whose Id is 0. GetSelectedComboId treats
    ''' that 0 as no pump, and pumpCombo_SelectedIndexChanged passes it on as "no filter". The
    ''' Finally block resets isLoadingCombos even when the query fails.
    ''' </summary>
    Private Sub LoadPumpsCombo()
        Try
            isLoadingCombos = True
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If default_Db_server = selected_Db_server Then
                sql = "SELECT Id, PumpName FROM [PetrolStation_Pumps] WHERE Status = 'Active' AND " & GetCompanyBranchFilter() & " ORDER BY PumpName"
            Else
                ' PostgreSQL folds unquoted identifiers to lower case, so the quoted aliases keep
                ' the DataTable columns named "Id" and "PumpName" as the code below expects.
                sql = "SELECT id AS ""Id"", pump_name AS ""PumpName"" FROM public.petrol_station_pumps WHERE status = 'Active' AND " & GetCompanyBranchFilter() & " ORDER BY pump_name"
            End If
            obj.gettable(sql)
            ' Copy gives the combo its own table, so the later queries that reuse obj do not
            ' change the bound rows.
            Dim dtPumps As DataTable = obj.dt.Copy()
            Dim defaultRow As DataRow = dtPumps.NewRow()
            defaultRow("Id") = 0
            defaultRow("PumpName") = If(language = "AR", "-- كل المضخات --", "-- All Pumps --")
            dtPumps.Rows.InsertAt(defaultRow, 0)
            pumpCombo.DataSource = dtPumps
            pumpCombo.DisplayMember = "PumpName"
            pumpCombo.ValueMember = "Id"
            pumpCombo.SelectedIndex = 0
        Catch ex As Exception
            MsgBox("Error loading pumps: " & ex.Message, MsgBoxStyle.OkOnly, "Data Load Error")
        Finally
            isLoadingCombos = False
        End Try
    End Sub

    ''' <summary>
    ''' filterPumpId 0 lists every active nozzle, and a positive value adds a condition on that
    ''' pump. ISNULL/COALESCE turn missing pump, fuel or meter values into 0 or '', so
    ''' nozzleCombo_SelectedIndexChanged can read PumpID, FuelTypeID, FuelName and
    ''' CurrentMeterReading from any row without meeting nulls.
    ''' </summary>
    Private Sub LoadNozzlesCombo(Optional filterPumpId As Integer = 0)
        Try
            isLoadingCombos = True
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If default_Db_server = selected_Db_server Then
                sql = "SELECT A.Id, A.NozzleName, ISNULL(A.PumpID, 0) AS PumpID, ISNULL(A.FuelTypeID, 0) AS FuelTypeID, ISNULL(F.FuelName, '') AS FuelName, ISNULL(A.CurrentMeterReading, 0) AS CurrentMeterReading FROM [PetrolStation_Nozzles] A LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id WHERE A.Status = 'Active' AND " & GetCompanyBranchFilter("A") & If(filterPumpId > 0, " AND A.PumpID = " & filterPumpId.ToString(), "") & " ORDER BY A.NozzleName"
            Else
                sql = "SELECT A.id AS ""Id"", A.nozzle_name AS ""NozzleName"", COALESCE(A.pump_id, 0) AS ""PumpID"", COALESCE(A.fuel_type_id, 0) AS ""FuelTypeID"", COALESCE(F.fuel_name, '') AS ""FuelName"", COALESCE(A.current_meter_reading, 0) AS ""CurrentMeterReading"" FROM public.petrol_station_nozzles A LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id WHERE A.status = 'Active' AND " & GetCompanyBranchFilter("A") & If(filterPumpId > 0, " AND A.pump_id = " & filterPumpId.ToString(), "") & " ORDER BY A.nozzle_name"
            End If
            obj.gettable(sql)
            Dim dtNozzles As DataTable = obj.dt.Copy()
            ' The placeholder row fills every column with zero or empty values, so choosing it
            ' yields pump 0, fuel 0 and an opening meter of 0.
            Dim defaultRow As DataRow = dtNozzles.NewRow()
            defaultRow("Id") = 0
            defaultRow("NozzleName") = If(language = "AR", "-- اختر الفوهة --", "-- Select Nozzle --")
            defaultRow("PumpID") = 0
            defaultRow("FuelTypeID") = 0
            defaultRow("FuelName") = ""
            defaultRow("CurrentMeterReading") = 0D
            dtNozzles.Rows.InsertAt(defaultRow, 0)
            nozzleCombo.DataSource = dtNozzles
            nozzleCombo.DisplayMember = "NozzleName"
            nozzleCombo.ValueMember = "Id"
            ' This SelectedIndex change runs while isLoadingCombos is still True, so the nozzle
            ' handler does not run and the fuel and meter boxes keep their values until the user
            ' picks a nozzle or clear runs.
            nozzleCombo.SelectedIndex = 0
        Catch ex As Exception
            MsgBox("Error loading nozzles: " & ex.Message, MsgBoxStyle.OkOnly, "Data Load Error")
        Finally
            isLoadingCombos = False
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the nozzle list for the chosen pump. For example, picking pump Id 3 calls
    ''' LoadNozzlesCombo(3), which lists pump 3's nozzles under the placeholder, while "All Pumps"
    ''' (Id 0) lists all nozzles.
    ''' </summary>
    Private Sub pumpCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles pumpCombo.SelectedIndexChanged
        If isLoadingCombos Then Return
        Dim pumpId As Integer = 0
        ' During binding SelectedValue can be something other than a number, so only numeric
        ' values are converted, and anything else is treated as 0.
        If pumpCombo.SelectedValue IsNot Nothing AndAlso IsNumeric(pumpCombo.SelectedValue) Then
            pumpId = CInt(pumpCombo.SelectedValue)
        End If
        LoadNozzlesCombo(pumpId)
    End Sub

    ''' <summary>
    ''' Copies the hidden columns of the chosen nozzle row into the pump and fuel fields and the
    ''' fuel text box. Any exception is ignored, and the fields keep whatever they held at that
    ''' point.
    ''' </summary>
    Private Sub nozzleCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles nozzleCombo.SelectedIndexChanged
        If isLoadingCombos Then Return
        Try
            If nozzleCombo.SelectedItem IsNot Nothing AndAlso TypeOf nozzleCombo.SelectedItem Is DataRowView Then
                Dim rowView As DataRowView = CType(nozzleCombo.SelectedItem, DataRowView)
                selectedPumpId = If(IsDBNull(rowView("PumpID")), 0, CInt(Val(rowView("PumpID").ToString())))
                selectedFuelTypeId = If(IsDBNull(rowView("FuelTypeID")), 0, CInt(Val(rowView("FuelTypeID").ToString())))
                fuelTypetxt.Text = If(IsDBNull(rowView("FuelName")), "", rowView("FuelName").ToString())
                ' Only a new reading takes its opening meter from the nozzle. For example, with a
                ' current reading of 1500.5 and closing still "0.00", opening shows "1500.50" and
                ' sold shows "-1500.50" until a closing value is typed. When editing, the stored
                ' opening is kept.
                If currentId = 0 Then
                    Dim openingVal As Decimal = 0D
                    Decimal.TryParse(If(IsDBNull(rowView("CurrentMeterReading")), "0", rowView("CurrentMeterReading").ToString()), openingVal)
                    openingMetertxt.Text = openingVal.ToString("0.00")
                    CalculateSoldLiters()
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Text that does not parse counts as 0. For example, opening 1000 and closing 1250.75 give
    ''' "250.75". The result may be negative here, and savebtn_Click rejects a closing below the
    ''' opening.
    ''' </summary>
    Private Sub CalculateSoldLiters()
        Dim opening As Decimal = 0D
        Dim closing As Decimal = 0D
        Decimal.TryParse(openingMetertxt.Text.Trim(), opening)
        Decimal.TryParse(closingMetertxt.Text.Trim(), closing)
        soldLiterstxt.Text = (closing - opening).ToString("0.00")
    End Sub

    ''' <summary>
    ''' Fires on every keystroke and also whenever code sets either text box, as clear, getData and
    ''' the nozzle handler do.
    ''' </summary>
    Private Sub MeterInputs_TextChanged(sender As Object, e As EventArgs) Handles openingMetertxt.TextChanged, closingMetertxt.TextChanged
        CalculateSoldLiters()
    End Sub

    ''' <summary>
    ''' Enter (character code 13, the same as Keys.Enter) is swallowed and moves focus to the next
    ''' control. Other keys are limited to digits, control keys and a single '.'. Pasted text does
    ''' not pass through KeyPress, so savebtn_Click still validates with TryParse.
    ''' </summary>
    Private Sub NumericDecimal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles openingMetertxt.KeyPress, closingMetertxt.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        Else
            Dim textBox As TextBox = CType(sender, TextBox)
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
                e.Handled = True
            End If
            If e.KeyChar = "."c AndAlso textBox.Text.Contains(".") Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the selected Id as a boxed Integer only when it is numeric and above 0; the
    ''' placeholder row, no selection or a conversion error all yield DBNull.Value. Callers test the
    ''' result with "Is DBNull.Value", which works because DBNull.Value is a single shared instance.
    ''' </summary>
    Private Function GetSelectedComboId(cmb As ComboBox) As Object
        Try
            If cmb.SelectedValue IsNot Nothing AndAlso IsNumeric(cmb.SelectedValue) Then
                Dim idValue As Integer = CInt(cmb.SelectedValue)
                If idValue > 0 Then
                    Return idValue
                End If
            End If
        Catch
        End Try
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Fills the grid newest first (Id descending). The SQL Server branch gives Arabic or English
    ''' column headers depending on language, while the PostgreSQL branch always uses English ones.
    ''' Every branch keeps the alias "id", because CellClick reads Cells("id"). Setting DataSource
    ''' to Nothing first makes the grid rebuild its columns before the new table and the button
    ''' columns are applied. An empty result leaves the grid unbound.
    ''' </summary>
    Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim sql As String
            If default_Db_server = selected_Db_server Then
                If language = "AR" Then
                    sql = "SELECT A.Id AS [id], A.ReadingDate AS [التاريخ], ISNULL(P.PumpName, '') AS [المضخة], ISNULL(N.NozzleName, '') AS [الفوهة], ISNULL(F.FuelName, '') AS [نوع الوقود], A.OpeningMeter AS [قراءة البداية], A.ClosingMeter AS [قراءة النهاية], A.SoldLiters AS [اللترات المباعة], ISNULL(A.Notes, '') AS [ملاحظات] FROM [PetrolStation_NozzleMeterReadings] A LEFT JOIN [PetrolStation_Nozzles] N ON A.NozzleID = N.Id LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.Id DESC"
                Else
                    sql = "SELECT A.Id AS [id], A.ReadingDate AS [Date], ISNULL(P.PumpName, '') AS [Pump], ISNULL(N.NozzleName, '') AS [Nozzle], ISNULL(F.FuelName, '') AS [Fuel Type], A.OpeningMeter AS [Opening Meter], A.ClosingMeter AS [Closing Meter], A.SoldLiters AS [Sold Liters], ISNULL(A.Notes, '') AS [Notes] FROM [PetrolStation_NozzleMeterReadings] A LEFT JOIN [PetrolStation_Nozzles] N ON A.NozzleID = N.Id LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.Id DESC"
                End If
            Else
                sql = "SELECT A.id AS id, A.reading_date AS ""Date"", COALESCE(P.pump_name, '') AS ""Pump"", COALESCE(N.nozzle_name, '') AS ""Nozzle"", COALESCE(F.fuel_name, '') AS ""Fuel Type"", A.opening_meter AS ""Opening Meter"", A.closing_meter AS ""Closing Meter"", A.sold_liters AS ""Sold Liters"", COALESCE(A.notes, '') AS ""Notes"" FROM public.petrol_station_nozzle_meter_readings A LEFT JOIN public.petrol_station_nozzles N ON A.nozzle_id = N.id LEFT JOIN public.petrol_station_pumps P ON A.pump_id = P.id LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.id DESC"
            End If

            obj.gettable(sql)
            If obj.dt.Rows.Count > 0 Then
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
            Else
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.OkOnly, "Data Fetch Error")
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order: a nozzle must be chosen, opening must parse and be at least 0, and
    ''' closing must parse and be at least opening. For example, opening 1000 with closing 999 is
    ''' rejected, while closing 1000 is accepted with 0 sold liters.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            Dim nozzleId = GetSelectedComboId(nozzleCombo)

            If nozzleId Is DBNull.Value Then
                Dim msg As String = If(language = "AR", "يرجى اختيار الفوهة", "Please select a Nozzle.")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                nozzleCombo.Focus()
                Exit Sub
            End If

            Dim opening As Decimal = 0D
            If Not Decimal.TryParse(openingMetertxt.Text.Trim(), opening) OrElse opening < 0 Then
                Dim msg As String = If(language = "AR", "يرجى إدخال قراءة بداية صحيحة", "Please enter a valid non-negative Opening Meter.")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                openingMetertxt.Focus()
                Exit Sub
            End If

            Dim closing As Decimal = 0D
            If Not Decimal.TryParse(closingMetertxt.Text.Trim(), closing) OrElse closing < opening Then
                Dim msg As String = If(language = "AR", "يجب أن تكون قراءة النهاية أكبر من أو تساوي قراءة البداية", "Closing Meter must be greater than or equal to Opening Meter.")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                closingMetertxt.Focus()
                Exit Sub
            End If

            ' Math.Round without a mode rounds a midpoint to the even digit, so a difference of
            ' 0.125 becomes 0.12 and 0.135 becomes 0.14.
            Dim sold As Decimal = Math.Round(closing - opening, 2)
            Dim nozzleIdNum As Integer = CInt(nozzleId)
            ' The pump comes from the nozzle's own row when it has one; otherwise the pump combo
            ' is used, which gives DBNull when "All Pumps" is selected.
            Dim pumpIdVal = If(selectedPumpId > 0, CType(selectedPumpId, Object), GetSelectedComboId(pumpCombo))
            Dim fuelTypeIdVal = If(selectedFuelTypeId > 0, CType(selectedFuelTypeId, Object), CType(DBNull.Value, Object))
            ' Blank notes and a nozzle without a fuel type are both stored as NULL instead of
            ' empty or zero.
            Dim notesVal As Object = If(Not String.IsNullOrWhiteSpace(notestxt.Text), notestxt.Text.Trim(), DBNull.Value)
            ' Val returns 0 for a financial year that is not numeric, so such a year is saved as
            ' 0.
            Dim financialYear As Integer = CInt(Val(Class_sharedData.financialYear))
            Dim valPermission As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

            ' The SQL Server and PostgreSQL branches below follow the same rules and differ only
            ' in table names, parameter names and how editeddate is set.
            If default_Db_server = selected_Db_server Then
                ' Editing is refused for deny, read and add, so a user with add permission can
                ' create readings but cannot change them.
                If currentId > 0 Then
                    Select Case valPermission
                        Case "deny", "read", "add"
                            MessageBox.Show(EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                    End Select

                    If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@Id", currentId)
                        obj.cmd.Parameters.AddWithValue("@NozzleID", nozzleIdNum)
                        obj.cmd.Parameters.AddWithValue("@PumpID", pumpIdVal)
                        obj.cmd.Parameters.AddWithValue("@FuelTypeID", fuelTypeIdVal)
                        obj.cmd.Parameters.AddWithValue("@ReadingDate", readingDatePicker.Value)
                        obj.cmd.Parameters.AddWithValue("@OpeningMeter", opening)
                        obj.cmd.Parameters.AddWithValue("@ClosingMeter", closing)
                        obj.cmd.Parameters.AddWithValue("@SoldLiters", sold)
                        obj.cmd.Parameters.AddWithValue("@Notes", notesVal)
                        obj.cmd.Parameters.AddWithValue("@financial_year", financialYear)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        ' On SQL Server editeddate is sent as a parameter formatted by
                        ' FormatDbDateTime, while the PostgreSQL statements use NOW() on the
                        ' server.
                        obj.cmd.Parameters.AddWithValue("@editeddate", FormatDbDateTime(Date.Now))
                        ' An update does not touch the nozzle's CurrentMeterReading; only the
                        ' insert path writes it back.
                        obj.execon("UPDATE [PetrolStation_NozzleMeterReadings] SET [NozzleID]=@NozzleID, [PumpID]=@PumpID, [FuelTypeID]=@FuelTypeID, [ReadingDate]=@ReadingDate, [OpeningMeter]=@OpeningMeter, [ClosingMeter]=@ClosingMeter, [SoldLiters]=@SoldLiters, [Notes]=@Notes, [financial_year]=@financial_year, [username]=@username, [editeddate]=@editeddate WHERE [Id]=@Id AND " & GetCompanyBranchFilter())
                        ' The nozzle list is reloaded for the current pump filter before clear, so
                        ' clear resets a list whose CurrentMeterReading values are fresh, and
                        ' datafetch then shows the saved row.
                        LoadNozzlesCombo(If(GetSelectedComboId(pumpCombo) IsNot DBNull.Value, CInt(GetSelectedComboId(pumpCombo)), 0))
                        clear()
                        datafetch()
                    End If
                Else
                    ' Adding is refused only for deny and read; add, modify, full permission and
                    ' any other value may insert.
                    Select Case valPermission
                        Case "deny", "read"
                            MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                    End Select

                    If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        ' Company and branch are converted with Val, so an empty or non-numeric id
                        ' is stored as 0.
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@NozzleID", nozzleIdNum)
                        obj.cmd.Parameters.AddWithValue("@PumpID", pumpIdVal)
                        obj.cmd.Parameters.AddWithValue("@FuelTypeID", fuelTypeIdVal)
                        obj.cmd.Parameters.AddWithValue("@ReadingDate", readingDatePicker.Value)
                        obj.cmd.Parameters.AddWithValue("@OpeningMeter", opening)
                        obj.cmd.Parameters.AddWithValue("@ClosingMeter", closing)
                        obj.cmd.Parameters.AddWithValue("@SoldLiters", sold)
                        obj.cmd.Parameters.AddWithValue("@Notes", notesVal)
                        obj.cmd.Parameters.AddWithValue("@financial_year", financialYear)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        obj.cmd.Parameters.AddWithValue("@editeddate", FormatDbDateTime(Date.Now))
                        obj.execon("INSERT INTO [PetrolStation_NozzleMeterReadings] ([company],[branch],[NozzleID],[PumpID],[FuelTypeID],[ReadingDate],[OpeningMeter],[ClosingMeter],[SoldLiters],[Notes],[financial_year],[username],[editeddate]) VALUES (@company,@branch,@NozzleID,@PumpID,@FuelTypeID,@ReadingDate,@OpeningMeter,@ClosingMeter,@SoldLiters,@Notes,@financial_year,@username,@editeddate)")

                        ' After the insert, the nozzle's CurrentMeterReading becomes this
                        ' reading's closing value. For example, after saving 1000 to 1250.75, the
                        ' next new reading on that nozzle opens at 1250.75. These are two separate
                        ' execon calls.
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@Id", nozzleIdNum)
                        obj.cmd.Parameters.AddWithValue("@CurrentMeterReading", closing)
                        obj.execon("UPDATE [PetrolStation_Nozzles] SET [CurrentMeterReading]=@CurrentMeterReading WHERE [Id]=@Id AND " & GetCompanyBranchFilter())
                        LoadNozzlesCombo(If(GetSelectedComboId(pumpCombo) IsNot DBNull.Value, CInt(GetSelectedComboId(pumpCombo)), 0))
                        clear()
                        datafetch()
                    End If
                End If
            Else
                ' PostgreSQL path, with the same permission rules and write-back behaviour as the
                ' SQL Server path above, using snake_case columns and parameters.
                If currentId > 0 Then
                    Select Case valPermission
                        Case "deny", "read", "add"
                            MessageBox.Show(EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                    End Select

                    If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", currentId)
                        obj.cmd.Parameters.AddWithValue("@nozzle_id", nozzleIdNum)
                        obj.cmd.Parameters.AddWithValue("@pump_id", pumpIdVal)
                        obj.cmd.Parameters.AddWithValue("@fuel_type_id", fuelTypeIdVal)
                        obj.cmd.Parameters.AddWithValue("@reading_date", readingDatePicker.Value)
                        obj.cmd.Parameters.AddWithValue("@opening_meter", opening)
                        obj.cmd.Parameters.AddWithValue("@closing_meter", closing)
                        obj.cmd.Parameters.AddWithValue("@sold_liters", sold)
                        obj.cmd.Parameters.AddWithValue("@notes", notesVal)
                        obj.cmd.Parameters.AddWithValue("@financial_year", financialYear)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        obj.execon("UPDATE public.petrol_station_nozzle_meter_readings SET nozzle_id=@nozzle_id, pump_id=@pump_id, fuel_type_id=@fuel_type_id, reading_date=@reading_date, opening_meter=@opening_meter, closing_meter=@closing_meter, sold_liters=@sold_liters, notes=@notes, financial_year=@financial_year, username=@username, editeddate=NOW() WHERE id=@id AND " & GetCompanyBranchFilter())
                        LoadNozzlesCombo(If(GetSelectedComboId(pumpCombo) IsNot DBNull.Value, CInt(GetSelectedComboId(pumpCombo)), 0))
                        clear()
                        datafetch()
                    End If
                Else
                    Select Case valPermission
                        Case "deny", "read"
                            MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                    End Select

                    If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@nozzle_id", nozzleIdNum)
                        obj.cmd.Parameters.AddWithValue("@pump_id", pumpIdVal)
                        obj.cmd.Parameters.AddWithValue("@fuel_type_id", fuelTypeIdVal)
                        obj.cmd.Parameters.AddWithValue("@reading_date", readingDatePicker.Value)
                        obj.cmd.Parameters.AddWithValue("@opening_meter", opening)
                        obj.cmd.Parameters.AddWithValue("@closing_meter", closing)
                        obj.cmd.Parameters.AddWithValue("@sold_liters", sold)
                        obj.cmd.Parameters.AddWithValue("@notes", notesVal)
                        obj.cmd.Parameters.AddWithValue("@financial_year", financialYear)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        obj.execon("INSERT INTO public.petrol_station_nozzle_meter_readings (company,branch,nozzle_id,pump_id,fuel_type_id,reading_date,opening_meter,closing_meter,sold_liters,notes,financial_year,username,editeddate) VALUES (@company,@branch,@nozzle_id,@pump_id,@fuel_type_id,@reading_date,@opening_meter,@closing_meter,@sold_liters,@notes,@financial_year,@username,NOW())")

                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", nozzleIdNum)
                        obj.cmd.Parameters.AddWithValue("@current_meter_reading", closing)
                        obj.execon("UPDATE public.petrol_station_nozzles SET current_meter_reading=@current_meter_reading WHERE id=@id AND " & GetCompanyBranchFilter())
                        LoadNozzlesCombo(If(GetSelectedComboId(pumpCombo) IsNot DBNull.Value, CInt(GetSelectedComboId(pumpCombo)), 0))
                        clear()
                        datafetch()
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error saving meter reading: " & ex.Message, MsgBoxStyle.OkOnly, "Save Error")
        End Try
    End Sub

    ''' <summary>
    ''' Header cells report index -1 and are ignored. The edit button does not check permission
    ''' itself, because savebtn_Click checks it at save time. Delete is blocked for deny, read, add
    ''' and modify, so only other values such as "full permission" may delete.
    ''' </summary>
    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return

        Dim columnName As String = records_Gridview.Columns(e.ColumnIndex).Name
        Dim valPermission As String = If(Not String.IsNullOrEmpty(userPermission), userPermission.Trim().ToLower(), "full permission")

        If columnName = "editBtn" Then
            ' If the id cell does not parse, currentId becomes 0, getData then finds no row, and
            ' clear runs.
            Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), currentId)
            getData()

        ElseIf columnName = "delBtn" Then
            Select Case valPermission
                Case "deny", "read", "add", "modify"
                    MessageBox.Show(DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
            End Select

            Try
                Dim deleteId As Integer = 0
                Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), deleteId)

                If MsgBox(DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", deleteId)
                    If default_Db_server = selected_Db_server Then
                        obj.execon("DELETE FROM [PetrolStation_NozzleMeterReadings] WHERE Id = @id AND " & GetCompanyBranchFilter())
                    Else
                        obj.execon("DELETE FROM public.petrol_station_nozzle_meter_readings WHERE id = @id AND " & GetCompanyBranchFilter())
                    End If
                    ' clear resets currentId, so if the deleted row had been loaded for editing, a
                    ' later save is treated as a new reading instead of updating the removed Id.
                    clear()
                    datafetch()
                End If
            Catch ex As Exception
                MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads one reading, limited to the current company and branch, and reads its columns by
    ''' position (0 nozzle, 1 pump, 3 date, 4 opening, 5 closing, 6 notes), so reordering the SELECT
    ''' list changes what goes where.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", currentId)

            Dim sql As String
            If default_Db_server = selected_Db_server Then
                sql = "SELECT NozzleID, PumpID, FuelTypeID, ReadingDate, OpeningMeter, ClosingMeter, Notes FROM [PetrolStation_NozzleMeterReadings] WHERE Id = @id AND " & GetCompanyBranchFilter()
            Else
                sql = "SELECT nozzle_id, pump_id, fuel_type_id, reading_date, opening_meter, closing_meter, notes FROM public.petrol_station_nozzle_meter_readings WHERE id = @id AND " & GetCompanyBranchFilter()
            End If

            obj.gettable(sql)
            If obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)

                ' Pump
                If Not IsDBNull(row(1)) AndAlso IsNumeric(row(1)) Then
                    ' Setting the pump first fires pumpCombo_SelectedIndexChanged, which reloads
                    ' the nozzle list for that pump, so the nozzle can then be chosen from the
                    ' filtered list.
                    pumpCombo.SelectedValue = CInt(row(1))
                ElseIf pumpCombo.Items.Count > 0 Then
                    pumpCombo.SelectedIndex = 0
                End If

                ' Nozzle
                If Not IsDBNull(row(0)) AndAlso IsNumeric(row(0)) Then
                    ' This fires the nozzle handler, which fills fuel type and the selected pump
                    ' and fuel ids but leaves the loaded opening alone because currentId is
                    ' already set.
                    nozzleCombo.SelectedValue = CInt(row(0))
                ElseIf nozzleCombo.Items.Count > 0 Then
                    nozzleCombo.SelectedIndex = 0
                End If

                If Not IsDBNull(row(3)) Then readingDatePicker.Value = Convert.ToDateTime(row(3))

                ' Missing meter values show as "0.00", and sold liters is recomputed from these
                ' two boxes instead of being read from the stored SoldLiters.
                openingMetertxt.Text = If(Not IsDBNull(row(4)), Convert.ToDecimal(row(4)).ToString("0.00"), "0.00")
                closingMetertxt.Text = If(Not IsDBNull(row(5)), Convert.ToDecimal(row(5)).ToString("0.00"), "0.00")

                notestxt.Text = If(Not IsDBNull(row(6)), row(6).ToString(), "")

                CalculateSoldLiters()
                closingMetertxt.Focus()
            Else
                ' No row means the Id did not parse, the row is gone, or it belongs to another
                ' company or branch; the form returns to new-reading mode.
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading meter reading details: " & ex.Message, MsgBoxStyle.OkOnly, "Data Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' currentId is reset first so that the nozzle handler, fired when the combos go back to index
    ''' 0, treats the form as a new reading. The text boxes are then set explicitly so they end as
    ''' "0.00" and empty whatever the handlers did.
    ''' </summary>
    Sub clear()
        currentId = 0
        selectedPumpId = 0
        selectedFuelTypeId = 0
        readingDatePicker.Value = Date.Now
        If pumpCombo.Items.Count > 0 Then pumpCombo.SelectedIndex = 0
        If nozzleCombo.Items.Count > 0 Then nozzleCombo.SelectedIndex = 0
        fuelTypetxt.Text = ""
        openingMetertxt.Text = "0.00"
        closingMetertxt.Text = "0.00"
        soldLiterstxt.Text = "0.00"
        notestxt.Text = ""
        ' Focus goes to the nozzle combo, since a nozzle is the first thing savebtn_Click
        ' requires.
        Me.ActiveControl = nozzleCombo
    End Sub

    ''' <summary>
    ''' Also reloads the grid, so the list reflects changes made elsewhere since the last fetch.
    ''' </summary>
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

End Class
