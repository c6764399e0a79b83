' Builds and shows a Crystal Reports ledger report for the current company, filtered by date
' range, financial year, ledger, voucher type and user. On load the form copies session values,
' applies permissions and theme, and fills the user and voucher-type lists. Typing in the ledger
' name box runs a search whose matches appear in a pop-up grid, and picking a row fills the ledger
' id the report filters on. The search button builds a Crystal selection formula, and for the
' first format it also computes the ledger's balance before the start date. reportshow then loads
' the matching .rpt file, passes parameters and displays it in the shared report viewer.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Web
Imports System.Drawing

Public Class LedgerReport
    ''' <summary>
    ''' Shared query helper: each query calls gettable and reads its result from obj.dt, and
    ''' parameters added to obj.cmd stay until Parameters.Clear is called.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId, username As String
    Dim language As String
    Dim MainFormShared As Form
    ''' <summary>
    ''' Copied from Class_sharedData by InitializeSharedData and passed through Val into the
    ''' selection formula, so a non-numeric value becomes 0.
    ''' </summary>
    Private CompanyId As String
    Private BranchId As String

    ' Data sharing and company branch filter properties
    Public ReadOnly Property DataSharing As String
        Get
            ' Read fresh from Class_db_selection on every access; searchBtn_Click compares it with
            ' "No" to decide whether the branch is filtered as well as the company.
            DataSharing = Class_db_selection.DataSharing
            Return DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns an SQL condition that callers splice in after AND; tableAlias is passed through
    ''' unchanged, and the filter text itself comes from Class_db_selection.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Reloads the session copies when the company id is still empty before handing back the
        ' filter.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Start date used as the cutoff for both balance queries.
    ''' </summary>
    Dim date1 As Date
    ''' <summary>
    ''' Sum of opening_balance rows dated before the start date for the chosen ledger.
    ''' </summary>
    Dim openingBalanceAmount As Decimal = 0
    ''' <summary>
    ''' Net debit minus credit before the start date; old_balance_amt adds it to the opening amount,
    ''' and the sign decides which side the carried balance goes on.
    ''' </summary>
    Dim oldBalanceAmount As Decimal = 0
    Dim old_balance_amt As Decimal = 0
    Dim debit_initial_balance As Decimal = 0
    Dim credit_initial_balance As Decimal = 0
    Dim ledgerId As String = ""
    ''' <summary>
    ''' Permission text for "Financial Report"; LoadPermission uses it to enable or disable the
    ''' search button.
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' Session values are read here and again on Load, so values changed between construction and
    ''' showing are picked up.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Called from the constructor, from Load and lazily from GetCompanyBranchFilter.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    Private Sub themes()
        'Transfering color and size codes to the Class Theme Manager.
        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub

    Private Sub LoadPermission()
        ' Get permission for Financial Report
        Dim classPermission As New ClassPermission()
        userPermission = classPermission.GetPermission("Financial Report")

        ' Only these four values change the button; any other value, including an empty one,
        ' leaves searchBtn in its designer state.
        Select Case userPermission
            Case "deny", "read"
                searchBtn.Enabled = False
            Case "modify", "full permission"
                searchBtn.Enabled = True
        End Select
    End Sub

    Private Sub LedgerReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Ensure shared data is initialized
        InitializeSharedData()

        ' Apply date format settings
        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")

        ' Load permission
        LoadPermission()

        themes()
        ' Runs after InitializeSharedData because masterData picks the voucher name column from
        ' language.
        masterData()
    End Sub

    ''' <summary>
    ''' Fills the user and voucher-type lists for the current company filter. SelectedIndex -1
    ''' leaves each box empty, and searchBtn_Click skips a filter whose text is empty.
    ''' </summary>
    Private Sub masterData()
        'userdata
        obj.gettable("SELECT [Username] FROM [user_master] WHERE status='Yes' AND " & GetCompanyBranchFilter() & " GROUP BY Username")
        ' Clears parameters so none is left over for the next command on obj.cmd.
        obj.cmd.Parameters.Clear()
        username_combobox.DataSource = obj.dt
        username_combobox.DisplayMember = "Username"
        username_combobox.ValueMember = "Username"
        username_combobox.SelectedIndex = -1


        ' voucher type
        obj.gettable("SELECT [voucher_name], [voucher_name_ar] FROM [voucher_type_master] WHERE " & GetCompanyBranchFilter())
        obj.cmd.Parameters.Clear()
        vouchertypeCombo.DataSource = obj.dt

        ' The value member matches the display member, so vouchertypeCombo.Text holds the column
        ' that the selection formula later compares against.
        If language = "AR" Then
            vouchertypeCombo.DisplayMember = "voucher_name_ar"
            vouchertypeCombo.ValueMember = "voucher_name_ar"
            vouchertypeCombo.SelectedIndex = -1
        Else
            vouchertypeCombo.DisplayMember = "voucher_name"
            vouchertypeCombo.ValueMember = "voucher_name"
            vouchertypeCombo.SelectedIndex = -1
        End If

    End Sub

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        Dim dateFrom As String = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
        Dim dateTo As String = ClassFormControls.FormatCrystalReportsDate(todate.Value)
        Dim selectionFormula As String
        ' Val returns 0 for empty or non-numeric text, and a year of 0 drops the year condition
        ' from both the SQL clause and the Crystal formula.
        Dim financialYear As Integer = CInt(Val(Class_sharedData.financialYear))
        Dim fySelectionClause As String = If(financialYear > 0, " AND [financial_year] = @financialYear", "")

        ' The first format needs a carried-forward balance and filters on
        ' journal_entry_master_view; the other formats filter on journal_entry and skip the
        ' balance step.
        If format1_comb.Checked Then
            ' Initialize all financial values to zero
            openingBalanceAmount = 0
            oldBalanceAmount = 0
            old_balance_amt = 0
            debit_initial_balance = 0
            credit_initial_balance = 0

            ledgerId = ledgerIdtxt.Text
            ' A ledger is required here only because the opening balance is computed for one
            ' ledger.
            If ledgerId = "" Then
                MsgBox("Please select a ledger first.", vbExclamation)
                Return
            End If

            date1 = Trim(fromdate.Value.Date.ToString())
            ' Both balance queries run on these parameters with nothing cleared between them. Each
            ' query names its own date parameter, so the same date is added twice.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@oldBalanceTillDate1", date1)
            obj.cmd.Parameters.AddWithValue("@oldBalanceTillDate2", date1)
            obj.cmd.Parameters.AddWithValue("@ledgerId", ledgerId)
            ' Added only when fySelectionClause references @financialYear.
            If financialYear > 0 Then obj.cmd.Parameters.AddWithValue("@financialYear", financialYear)

            ' Calculate opening balance (before the selected start date)
            Dim openingBalanceQuery As String = "SELECT ISNULL(SUM([opening_balance]), 0) AS [Opening balance] FROM [journal_entry_master_view] WHERE [date] < @oldBalanceTillDate1 AND " & GetCompanyBranchFilter() & " AND ledger_id = @ledgerId" & fySelectionClause
            obj.gettable(openingBalanceQuery)
            ' Falls back to 0 when there is no row or the value is DBNull; otherwise the text is
            ' converted with Val.
            openingBalanceAmount = If(obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)), Val(obj.dt.Rows(0)(0).ToString()), 0)

            ' Calculate old balance (before the selected start date)
            Dim oldBalanceQuery As String = "SELECT ISNULL(SUM([debit_amount] - credit_amount), 0) AS intial_balance FROM [journal_entry_master_view] WHERE [date] < @oldBalanceTillDate2 AND " & GetCompanyBranchFilter() & " AND ledger_id = @ledgerId" & fySelectionClause
            obj.gettable(oldBalanceQuery)
            ' Net movement before the start date, where a positive value means debits exceeded
            ' credits.
            oldBalanceAmount = If(obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)), Val(obj.dt.Rows(0)(0).ToString()), 0)

            ' Total initial balance
            old_balance_amt = oldBalanceAmount + openingBalanceAmount

            ' Set debit/credit initial balances
            If old_balance_amt >= 0 Then
                ' Example: an opening amount of 500 and net movement of -800 give old_balance_amt
                ' of -300, so the Else branch sets debit to 0 and credit to 300. A total of
                ' exactly zero counts as debit.
                debit_initial_balance = old_balance_amt
                credit_initial_balance = 0
            Else
                debit_initial_balance = 0
                credit_initial_balance = Math.Abs(old_balance_amt)
            End If

            ' Wrapping both sides in Date() drops the time part, so the range includes whole days
            ' at both ends.
            selectionFormula = "Date({journal_entry_master_view.date}) >= Date(" & dateFrom & ") and Date({journal_entry_master_view.date}) <= Date(" & dateTo & ")"
            ' Any DataSharing value other than "No" filters by company only.
            If DataSharing = "No" Then
                selectionFormula = selectionFormula & " and {journal_entry_master_view.company} = " & Val(CompanyId) & " and {journal_entry_master_view.branch} = " & Val(BranchId) & " "
            Else
                selectionFormula = selectionFormula & " and {journal_entry_master_view.company} = " & Val(CompanyId) & " "
            End If
            If financialYear > 0 Then selectionFormula = selectionFormula & " and {journal_entry_master_view.financial_year} = " & financialYear & " "
            ' In this branch the ledger text is always filled because of the earlier check.
            If ledgerIdtxt.Text <> "" Then selectionFormula = selectionFormula & " and {account_ledger.id} = " & Val(ledgerIdtxt.Text) & " "
            If vouchertypeCombo.Text <> "" Then
                If language = "AR" Then
                    ' Doubling apostrophes keeps a name containing one inside the quoted Crystal
                    ' string.
                    selectionFormula = selectionFormula & " and {voucher_type_master.voucher_name_ar} = '" & vouchertypeCombo.Text.Replace("'", "''") & "' "
                Else
                    selectionFormula = selectionFormula & " and {voucher_type_master.voucher_name} = '" & vouchertypeCombo.Text.Replace("'", "''") & "' "
                End If
            End If
            If username_combobox.Text <> "" Then selectionFormula = selectionFormula & " and {user_master.Username} = '" & username_combobox.Text.Replace("'", "''") & "' "

        Else

            ' Same filters against journal_entry, with no balance step; an empty ledger id here
            ' means all ledgers are reported.
            selectionFormula = "Date({journal_entry.date}) >= Date(" & dateFrom & ") and Date({journal_entry.date}) <= Date(" & dateTo & ")"
            If DataSharing = "No" Then
                selectionFormula = selectionFormula & " and {journal_entry.company} = " & Val(CompanyId) & " and {journal_entry.branch} = " & Val(BranchId) & " "
            Else
                selectionFormula = selectionFormula & " and {journal_entry.company} = " & Val(CompanyId) & " "
            End If
            If financialYear > 0 Then selectionFormula = selectionFormula & " and {journal_entry.financial_year} = " & financialYear & " "
            If ledgerIdtxt.Text <> "" Then selectionFormula = selectionFormula & " and {account_ledger.id} = " & Val(ledgerIdtxt.Text) & " "
            If vouchertypeCombo.Text <> "" Then
                If language = "AR" Then
                    selectionFormula = selectionFormula & " and {voucher_type_master.voucher_name_ar} = '" & vouchertypeCombo.Text.Replace("'", "''") & "' "
                Else
                    selectionFormula = selectionFormula & " and {voucher_type_master.voucher_name} = '" & vouchertypeCombo.Text.Replace("'", "''") & "' "
                End If
            End If
            If username_combobox.Text <> "" Then selectionFormula = selectionFormula & " and {user_master.Username} = '" & username_combobox.Text.Replace("'", "''") & "' "
        End If

        ' Use selectionFormula as needed
        report.CrystalReportViewer1.SelectionFormula = selectionFormula
        ' reportshow reads the format choice and old_balance_amt set above.
        reportshow()
    End Sub

    ''' <summary>
    ''' Loads the report file for the chosen format and language from the reports folder beside the
    ''' executable. It then logs on, sets parameters and shows the viewer.
    ''' </summary>
    Sub reportshow()
        Try
            Dim objrep As New ReportDocument()

            If format1_comb.Checked = True Then
                If language = "AR" Then
                    objrep.Load(Application.StartupPath & "\reports\ledgerReport_en_report1.rpt")
                Else
                    objrep.Load(Application.StartupPath & "\reports\ledgerReport_en_report1.rpt")
                End If
            Else
                If language = "AR" Then
                    objrep.Load(Application.StartupPath & "\reports\ledgerReport_ar_report2.rpt")
                Else
                    objrep.Load(Application.StartupPath & "\reports\ledgerReport_en_report2.rpt")
                End If
            End If

            ' Logon is applied before parameters are set and before the viewer gets the new
            ' source.
            ClassCrystalReport.ApplyReportLogon(objrep)
            ' Closes the report already in the viewer before it is replaced.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            ' Passes the pickers' displayed text, formatted by ApplyDateFormat, rather than the
            ' Date values.
            objrep.SetParameterValue("fromdate", fromdate.Text)
            objrep.SetParameterValue("todate", todate.Text)
            If format1_comb.Checked = True Then
                ' Recomputed from old_balance_amt: -300 sends 0 as debit and 300 as credit, which
                ' matches debit_initial_balance and credit_initial_balance.
                If old_balance_amt >= 0 Then
                    objrep.SetParameterValue("debit_InitBalance", Math.Abs(old_balance_amt))
                    objrep.SetParameterValue("credit_InitBalance", 0)
                Else
                    objrep.SetParameterValue("debit_InitBalance", 0)
                    objrep.SetParameterValue("credit_InitBalance", Math.Abs(old_balance_amt))
                End If
            Else
                ' The second report file receives a format number of 2 or 3 from the radio choice.
                If format2_comb.Checked = True Then
                    objrep.SetParameterValue("format", 2)
                ElseIf format3_comb.Checked = True Then
                    objrep.SetParameterValue("format", 3)
                End If
            End If

            ' The viewer applies the SelectionFormula set in searchBtn_Click; drill-down is turned
            ' off before the form is shown.
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = objrep
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()


        Catch ex As Exception
            ' Any failure in loading, logon or parameters lands here and is shown with the
            ' exception source and message.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    Private Sub ledger_name_txt_TextChanged(sender As Object, e As EventArgs) Handles ledger_name_txt.TextChanged

    End Sub

    ''' <summary>
    ''' Down arrow moves focus into the result grid so a ledger can be picked by keyboard, with
    ''' Enter handled in itemgrid_KeyDown.
    ''' </summary>
    Private Sub ledger_name_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles ledger_name_txt.KeyDown
        Try
            If e.KeyCode = Keys.Down Then
                itemgrid.Focus()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Searches on every key release; clearing the text hides and unbinds the grid instead of
    ''' querying.
    ''' </summary>
    Private Sub ledger_name_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles ledger_name_txt.KeyUp
        If ledger_name_txt.Text = "" Then
            itemgrid.Visible = False
            itemgrid.DataSource = Nothing
            Exit Sub
        End If
        getledgersearch()

    End Sub

    ''' <summary>
    ''' Matches the search text anywhere in the ledger name, returning at most 100 rows in name
    ''' order for the current company filter.
    ''' </summary>
    Private Sub getledgersearch()
        Dim query As String = ""
        Dim searchText As String = ledger_name_txt.Text.Trim()
        ' The N prefix keeps Unicode text such as Arabic names intact, and doubled apostrophes
        ' keep the text inside the literal.
        Dim likeCondition As String = "LIKE N'%" & searchText.Replace("'", "''") & "%'"
        ' The same column is used for matching, sorting and display, chosen by session language.
        Dim nameColumn As String = If(language = "AR", "ledger_name_ar", "ledger_name")

        query = "
        SELECT TOP 100
            id,
            " & nameColumn & " 
        FROM [account_ledger]
        WHERE " & nameColumn & " " & likeCondition & " AND " & GetCompanyBranchFilter() & "
        ORDER BY " & nameColumn & " ASC
        "

        obj.gettable(query)

        ' Hides the grid when the query returns nothing rather than showing an empty list.
        If obj.dt Is Nothing OrElse obj.dt.Rows.Count = 0 OrElse obj.dt.Columns.Count = 0 Then
            itemgrid.Visible = False
            itemgrid.DataSource = Nothing
            Exit Sub
        End If

        ' Re-add to Controls if missing
        If Not Controls.Contains(itemgrid) Then
            Controls.Add(itemgrid)
        End If

        With itemgrid
            .DataSource = obj.dt
            ' Fixed position and size overlay the form, and BringToFront keeps the grid above
            ' other controls.
            .Location = New Point(20, 150)
            .Size = New Size(800, 250)
            .Visible = True
            .BringToFront()

            ' Grid settings
            .ReadOnly = True
            ' Single full-row selection makes CurrentRow the chosen ledger.
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            ' Styling
            .ColumnHeadersDefaultCellStyle.BackColor = Color.DarkBlue
            .ColumnHeadersDefaultCellStyle.ForeColor = Color.White
            .ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            .GridColor = Color.DarkGray
            .BackgroundColor = Color.LightGray
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
            .DefaultCellStyle.SelectionBackColor = Color.LightBlue


            ' Language-dependent header
            If language = "AR" Then
                ' Headers rely on column 0 being id and column 1 the name, matching the SELECT
                ' order.
                .Columns(0).HeaderText = "رقم الحساب"
                .Columns(1).HeaderText = "اسم دفتر الأستاذ"
            Else
                .Columns(0).HeaderText = "Ledger ID"
                .Columns(1).HeaderText = "Ledger Name"
            End If

            ' Fixed width for the ID column
            .Columns(0).Width = 50
            ' Takes the id column out of Fill sizing so its 50-pixel width holds while the name
            ' column fills the rest.
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End With

    End Sub

    Private Sub itemgrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles itemgrid.CellContentClick

    End Sub

    ''' <summary>
    ''' Enter copies the current row into the ledger boxes and hides the grid; Escape hides it
    ''' without choosing. Both stop the grid from also handling the key.
    ''' </summary>
    Private Sub itemgrid_KeyDown(sender As Object, e As KeyEventArgs) Handles itemgrid.KeyDown
        Try
            If e.KeyCode = Keys.Return Then
                If itemgrid.CurrentRow IsNot Nothing Then
                    ' Setting ledger_name_txt.Text in code does not raise KeyUp, so no new search
                    ' is started.
                    ledgerIdtxt.Text = itemgrid.CurrentRow.Cells(0).Value.ToString()
                    ledger_name_txt.Text = itemgrid.CurrentRow.Cells(1).Value.ToString()
                    ledgerIdtxt.Focus()
                    itemgrid.Visible = False
                    e.SuppressKeyPress = True
                    e.Handled = True
                End If
            ElseIf e.KeyCode = Keys.Escape Then
                itemgrid.Visible = False
                e.SuppressKeyPress = True
                e.Handled = True
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' RowIndex is -1 for a header double-click, which is ignored.
    ''' </summary>
    Private Sub itemgrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles itemgrid.CellDoubleClick
        If e.RowIndex >= 0 Then
            ledgerIdtxt.Text = itemgrid.Rows(e.RowIndex).Cells(0).Value.ToString()
            ledger_name_txt.Text = itemgrid.Rows(e.RowIndex).Cells(1).Value.ToString()
            ledgerIdtxt.Focus()
            itemgrid.Visible = False
        End If
    End Sub

    Private Sub ledgerIdtxt_TextChanged(sender As Object, e As EventArgs) Handles ledgerIdtxt.TextChanged

    End Sub
End Class
