' Prepares the fuel sale form on load and fills its selection lists from whichever database server
' is selected. The load handler copies session values from Class_sharedData, picks the SQL Server
' or PostgreSQL helper into obj, then applies permissions, theme, localization and printer
' settings before loading the combos and calling datafetch and clear. Each loader builds a query
' in the matching SQL dialect, runs it through obj.gettable and binds the result. The shared
' isLoadingCombos flag makes the selection handlers ignore events raised while the nozzle list is
' rebound, and picking a pump reloads the nozzles for that pump.
Imports System.Drawing.Printing

Partial Public Class PetrolStation_FuelSaleForm
    Inherits System.Windows.Forms.Form

    ' ── Dynamic fuel type flow panel ─────────────────────────────────────────

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Copies the session values first when CompanyId is still empty, so the filter works even
        ' if called before Load; tableAlias is passed through so joined queries, such as the
        ' client query with "A", can qualify the columns.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Reads the current values from Class_sharedData on every call, so later calls overwrite the
    ''' form fields.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm

        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub PetrolStation_FuelSaleForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ' All later queries go through obj, so the helper must be picked before any loader
            ' runs: equal default and selected servers mean obj_sqlExpress, anything else means
            ' obj_postgres.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then obj = obj_sqlExpress Else obj = obj_postgres

            LoadPermission()
            themes()
            ApplyLocalization()
            LoadPrinterSettings()

            LoadNozzlesCombo()
            LoadClientsCombo()
            LoadPumpsCombo(0)
            LoadFuelTypesCombo()

            datafetch()
            clear()

        Catch ex As Exception
            ' An exception here skips every remaining load step, so the form can open partly
            ' filled.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub LoadPermission()
        ' Load permissions
        Dim objPermission As Object

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            objPermission = New ClassPermission()
        Else
            objPermission = New ClassPermissionPostgresql()
        End If

        ' objPermission is declared As Object, so this call is late-bound to whichever permission
        ' class was created.
        userPermission = CStr(objPermission.GetPermission("Fuel Sale"))

        ' Only "deny" and "read" disable saving; any other value, including an empty one, enables
        ' it.
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
            Case Else
                savebtn.Enabled = True
        End Select
    End Sub

    Private Function IsIndia() As Boolean
        ' A missing country gives False; otherwise surrounding spaces and letter case are ignored.
        Return Class_sharedData.company_country IsNot Nothing AndAlso
               Class_sharedData.company_country.Trim().Equals("India", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub ApplyLocalization()
        ' Only the exact value "AR" gives the Arabic, right-to-left layout; any other language
        ' falls back to English.
        If language = "AR" Then
            Me.RightToLeft = RightToLeft.Yes
            RightToLeftLayout = True
            Me.Text = "مبيعات الوقود"
            Headerlabel.Text = "مبيعات الوقود"
            lblVoucherNo.Text = "رقم السند"
            lblDate.Text = "التاريخ"
            lblNozzle.Text = "الفوهة"
            lblClient.Text = "العميل"
            lblPump.Text = "المضخة"
            lblQty.Text = "الكمية (لتر)"
            lblNetAmt.Text = "صافي المبلغ"
            savebtn.Text = "حفظ"
            clearbtn.Text = "مسح"
            exitbtn.Text = "إغلاق"
            Printcheck.Text = "طباعة"
        Else
            Me.RightToLeft = RightToLeft.No
            RightToLeftLayout = False
            Me.Text = "Fuel Sale"
            Headerlabel.Text = "Fuel Sale"
            lblVoucherNo.Text = "Voucher No"
            lblDate.Text = "Date"
            lblNozzle.Text = "Nozzle"
            lblClient.Text = "Client"
            lblPump.Text = "Pump"
            lblQty.Text = "Qty (L)"
            lblNetAmt.Text = "Net Amount"
            savebtn.Text = "Save"
            clearbtn.Text = "Clear"
            exitbtn.Text = "Close"
            Printcheck.Text = "Print"
        End If


    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(clearbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
        ' Creates the fuel type panel here, so it exists once styling has run during Load.
        EnsureFuelTypeFlowPanel()
    End Sub

    ' ═══════════════════════════════════════════════════════════════════════════
    '  Create the FlowLayoutPanel inside FuelTypePanel (done once)
    ' ═══════════════════════════════════════════════════════════════════════════
    Private Sub EnsureFuelTypeFlowPanel()
        ' The Nothing check makes repeat calls harmless; without it each call would add another
        ' panel to FuelTypePanel.
        If fuelTypeFlowPanel Is Nothing Then
            fuelTypeFlowPanel = New FlowLayoutPanel()
            fuelTypeFlowPanel.Name = "fuelTypeFlowPanel"
            fuelTypeFlowPanel.Dock = DockStyle.Fill
            fuelTypeFlowPanel.AutoScroll = True
            fuelTypeFlowPanel.WrapContents = True
            fuelTypeFlowPanel.FlowDirection = FlowDirection.LeftToRight
            fuelTypeFlowPanel.BackColor = Color.Transparent
            fuelTypeFlowPanel.Padding = New Padding(4)
            FuelTypePanel.Controls.Add(fuelTypeFlowPanel)
            ' Puts the fill-docked panel on top of any other children of FuelTypePanel.
            fuelTypeFlowPanel.BringToFront()
        End If
    End Sub

    ' LoadNozzlesCombo
    Private Sub LoadNozzlesCombo(Optional filterPumpId As Integer = 0)
        Try
            ' Set before rebinding so the SelectedIndexChanged events raised by binding return
            ' early; the Finally block clears it even when the query fails.
            isLoadingCombos = True
            obj.cmd.Parameters.Clear()

            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Zero or a negative id adds no pump condition; for example 3 appends " AND PumpID
                ' = 3".
                Dim where As String = If(filterPumpId > 0, " AND PumpID = " & CStr(filterPumpId), "")
                sql = "SELECT Id, NozzleName, FuelTypeID, PumpID FROM [PetrolStation_Nozzles] " &
                      "WHERE Status = 'Active'" & where &
                      " AND " & GetCompanyBranchFilter() & " ORDER BY NozzleName"
            Else
                Dim where As String = If(filterPumpId > 0, " AND pump_id = " & CStr(filterPumpId), "")
                ' Quoted aliases give the PostgreSQL columns the same names as the SQL Server
                ' ones, so the binding code below serves both dialects.
                sql = "SELECT id AS ""Id"", nozzle_name AS ""NozzleName"", " &
                      "fuel_type_id AS ""FuelTypeID"", pump_id AS ""PumpID"" " &
                      "FROM public.petrol_station_nozzles " &
                      "WHERE status = 'Active'" & where &
                      " AND " & GetCompanyBranchFilter() & " ORDER BY nozzle_name"
            End If

            obj.gettable(sql)
            ' Binds a separate copy, so the placeholder row is added to the copy and not to
            ' obj.dt.
            Dim dtNozzles As DataTable = obj.dt.Copy()

            ' The placeholder has Id 0 and a null FuelTypeID, which the nozzle handler skips.
            Dim row As DataRow = dtNozzles.NewRow()
            row("Id") = 0
            row("NozzleName") = If(language = "AR", "-- اختر الفوهة --", "-- Select Nozzle --")
            row("FuelTypeID") = DBNull.Value
            row("PumpID") = DBNull.Value
            dtNozzles.Rows.InsertAt(row, 0)

            nozzleCombo.DataSource = dtNozzles
            nozzleCombo.DisplayMember = "NozzleName"
            nozzleCombo.ValueMember = "Id"
            ' Runs while the flag is still set, so selecting the placeholder does not change the
            ' fuel type.
            nozzleCombo.SelectedIndex = 0

        Catch ex As Exception
            MsgBox("Error loading nozzles: " & ex.Message, MsgBoxStyle.OkOnly, "Nozzle Load Error")
        Finally
            isLoadingCombos = False
        End Try
    End Sub

    Private Sub pumpCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles pumpCombo.SelectedIndexChanged
        If isLoadingCombos Then Return
        Dim pumpId As Integer = 0
        ' A missing or non-numeric value leaves pumpId at 0, which reloads every active nozzle; a
        ' reload also resets the nozzle choice to the placeholder.
        If pumpCombo.SelectedValue IsNot Nothing AndAlso IsNumeric(pumpCombo.SelectedValue) Then
            pumpId = CInt(pumpCombo.SelectedValue)
        End If
        LoadNozzlesCombo(pumpId)
    End Sub

    Private Sub nozzleCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles nozzleCombo.SelectedIndexChanged
        If isLoadingCombos Then Return
        Try
            If nozzleCombo.SelectedItem Is Nothing Then
                Return
            End If
            If Not TypeOf nozzleCombo.SelectedItem Is DataRowView Then
                Return
            End If

            Dim selectedRow As DataRowView = CType(nozzleCombo.SelectedItem, DataRowView)

            ' Skips the placeholder row and any nozzle without a fuel type, leaving the current
            ' fuel type as it is. A nozzle of the fuel already chosen keeps the pump and nozzle picked.
            If Not IsDBNull(selectedRow("FuelTypeID")) AndAlso IsNumeric(selectedRow("FuelTypeID")) AndAlso CInt(selectedRow("FuelTypeID")) <> selectedFuelTypeId Then
                SelectFuelType(CInt(selectedRow("FuelTypeID")))
            End If
        Catch
        End Try
    End Sub

    Public Sub LoadClientsCombo()
        Try
            obj.cmd.Parameters.Clear()

            Dim sql As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Grouping by the display name merges ledgers sharing a name into one entry with
                ' the smallest id; two ledgers named the same with ids 5 and 9 appear once as Id
                ' 5.
                Dim title = If(language = "AR", "A.[ledger_name_ar]", "A.[ledger_name]")
                sql = "SELECT MIN(A.id) AS Id, " & title & " AS ClientName " &
                      "FROM [account_ledger] A " &
                      "INNER JOIN [account_group] B ON A.parent_group = B.Id " &
                      "WHERE (" & GetCompanyBranchFilter("A") & ") AND A.status = '1' AND (B.[account_group_name] = 'Sundry Debtors' OR A.ledger_name LIKE 'Cash A/c') " &
                      "GROUP BY " & title &
                      " ORDER BY " & title
            Else
                Dim title = If(language = "AR", "A.ledger_name_ar", "A.ledger_name")
                sql = "SELECT MIN(A.id) AS ""Id"", " & title & " AS ""ClientName"" " &
                      "FROM public.account_ledger A " &
                      "INNER JOIN public.account_group B ON A.parent_group_id = B.id " &
                      "LEFT JOIN public.account_ledger_branch_name ALB ON A.id = ALB.account_ledger_id " &
                      "WHERE A.company_name_id = '" & CompanyId & "' AND (ALB.branch_profile_id = '" & BranchId & "' OR ALB.branch_profile_id IS NULL) AND A.status = TRUE AND (B.account_group_name = 'Sundry Debtors' OR A.ledger_name ILIKE '%Cash%') " &
                      "GROUP BY " & title &
                      " ORDER BY " & title
            End If

            obj.gettable(sql)

            ' Binds obj.dt itself, unlike the nozzle list, which binds a copy.
            clientCombo.DataSource = obj.dt
            clientCombo.DisplayMember = "ClientName"
            clientCombo.ValueMember = "Id"
            ' Leaves no client selected, so the user must pick one.
            clientCombo.SelectedIndex = -1

        Catch ex As Exception
            MsgBox("Error loading clients: " & ex.Message, MsgBoxStyle.OkOnly, "Client Load Error")
        End Try
    End Sub

End Class
