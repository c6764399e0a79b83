' Lists the salary slips of the current company and branch in a read-only grid. The grid has
' period, department and text filters, four summary cards, painted per-row action buttons, and a
' one-page payslip that can be previewed, printed or saved as PDF. Load copies session values,
' fills the filter combos and applies language and theme while isInitializing holds back the
' filter events. Only then does datafetch build one SQL query from the filters, bind it, format
' the columns and total the same table into the cards. The action buttons pass a slip Id to the
' view, print or PDF path. Print and PDF share slipPrintDoc, whose PrintPage handler draws from
' currentPrintSlipRow and the company and branch names that LoadSlipPrintData sets just before
' each print.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text

''' <summary>
''' obj is the query object reused by datafetch for the grid, so its parameters must be cleared on
''' every call; the period, department and print loaders each create their own Class1 instance so
''' their results never replace the grid's table.
''' </summary>
Public Class Employee_salaryDetailsForm
    ' Class level variables
    Dim obj As New Class1

    ''' <summary>
    ''' Declared Unicode so the string lParam reaches the edit control as UTF-16 text, which the cue
    ''' banner message expects; the wParam of 0 sent below means the banner disappears once the
    ''' search box has focus.
    ''' </summary>
    Private Declare Unicode Function SendMessage Lib "user32.dll" Alias "SendMessage" (
        ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As String) As IntPtr
    Private Const EM_SETCUEBANNER As Integer = &H1501

    ' Shared data / session
    Dim CompanyId As Integer = 0
    ''' <summary>
    ''' BranchId is copied from the session with CompanyId; besides the copy, it is read only by the
    ''' branch-name lookup for the printed payslip.
    ''' </summary>
    Dim BranchId As Integer = 0
    Dim UserId As Integer = 0
    ''' <summary>
    ''' Only the exact value "AR" is tested anywhere in the form; any other value, including an
    ''' empty one, gives the English texts and a left-to-right layout.
    ''' </summary>
    Dim language As String = ""
    ''' <summary>
    ''' Holds the permission text for the "Salary Slip" screen, or an empty string when the lookup
    ''' throws.
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' True while Load binds the combos; setting DataSource and SelectedIndex raises
    ''' SelectedIndexChanged, and without this flag each of those events would run datafetch before
    ''' the other filter and the language were ready.
    ''' </summary>
    Dim isInitializing As Boolean = True

    ' Print / export
    Private WithEvents slipPrintDoc As New PrintDocument()
    ''' <summary>
    ''' Row the PrintPage handler draws; PrintPayslip and ExportPayslipPdf set it from
    ''' LoadSlipPrintData immediately before printing, and PrintPage draws nothing at all when it is
    ''' Nothing.
    ''' </summary>
    Private currentPrintSlipRow As DataRow = Nothing
    ''' <summary>
    ''' Both names are reset and refilled by each LoadSlipPrintData call, so they always belong to
    ''' the slip being printed; an empty company name makes the header print a fixed placeholder
    ''' brand instead.
    ''' </summary>
    Private currentCompanyName As String = ""
    Private currentBranchName As String = ""

    ' Company and Branch Filter functions
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' CompanyId of 0 means the session values have not been copied yet, so the copy is done
        ' lazily here; the clause itself is built by Class_db_selection, which receives only the
        ' table alias, with an empty alias when the query has a single table.
        If CompanyId = 0 Then
            InitializeSharedData()
        End If

        Return RALDANO.Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies user, language, company and branch from Class_sharedData into fields; it runs on Load
    ''' and again whenever GetCompanyBranchFilter finds CompanyId still 0, and repeating it simply
    ''' overwrites the same values.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' The order of calls matters: language must be known before the period and department lists
    ''' build their "All" labels and culture-formatted names, the combos must be bound before the
    ''' first query reads their values, and the grid style is set before binding so generated
    ''' columns inherit it.
    ''' </summary>
    Private Sub Employee_salaryDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lets the form-level KeyDown handler see Escape even while the grid, a combo or the
        ' search box has focus.
        Me.KeyPreview = True

        isInitializing = True

        InitializeSharedData()
        ' Hooks Paint and Resize on the four cards once and lays out their labels; ApplyLanguage
        ' lays them out again after the language decides the text side.
        InitializeSummaryCards()
        LoadPeriods()
        LoadDepartments()
        ApplyLanguage()
        LoadPermission()
        themes()
        ConfigureGridStyle()
        ' Brings the grid container above sibling panels so the docked grid card is not overlapped
        ' by the filter and card panels.
        gridContainerPanel.BringToFront()

        ' Cleared only after every combo is bound, so the datafetch call below is the first and
        ' only query made during Load.
        isInitializing = False

        datafetch()
    End Sub

    ''' <summary>
    ''' Switches every visible caption and the form's mirroring between Arabic for "AR" and English
    ''' otherwise, then re-lays out the summary cards because their text X position depends on the
    ''' language.
    ''' </summary>
    Private Sub ApplyLanguage()
        If language = "AR" Then
            Label8.Text = "تفاصيل الرواتب"
            search_lbl.Text = "بحث"
            Label1.Text = "الفترة"
            Label2.Text = "القسم"
            exitbtn.Text = "خروج"
            lblTotalTitle.Text = "إجمالي الموظفين"
            TotalBasicValueTitle.Text = "إجمالي الأساسي"
            TotalAllowancesTitle.Text = "إجمالي البدلات"
            TotalGrossPayrollTitle.Text = "إجمالي مسير الرواتب"
            Me.Text = "تفاصيل الرواتب"
            ' RightToLeft alone mirrors text inside controls; RightToLeftLayout is also needed so
            ' the form's child controls and title bar are mirrored.
            Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
            Me.RightToLeftLayout = True
            SetSearchCueBanner("رقم المسير، اسم الموظف، الكود...")
        Else
            Label8.Text = "Salary Details"
            search_lbl.Text = "Search"
            Label1.Text = "Period"
            Label2.Text = "Department"
            exitbtn.Text = "Exit"
            lblTotalTitle.Text = "Total Employees"
            TotalBasicValueTitle.Text = "Total Basic"
            TotalAllowancesTitle.Text = "Total Allowances"
            TotalGrossPayrollTitle.Text = "Total Gross Payroll"
            Me.Text = "Salary Details"
            Me.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.RightToLeftLayout = False
            SetSearchCueBanner("Payslip #, Employee Name, Code...")
        End If

        ' Runs after RightToLeft changes so label positions match the side on which
        ' SummaryCard_Paint draws the icon.
        LayoutAllSummaryCards()
    End Sub

    ''' <summary>
    ''' Kept in a field so the banner can be re-sent whenever the text box's window handle is
    ''' recreated; its initial value matches the English placeholder.
    ''' </summary>
    Private currentSearchPlaceholder As String = "Payslip #, Employee Name, Code..."

    ''' <summary>
    ''' Stores the text first and sends it only when the handle already exists; if it does not,
    ''' search_txt_HandleCreated sends the stored text later, so calling this before the form is
    ''' shown still works. A failing native call is swallowed and only leaves the box without a
    ''' banner.
    ''' </summary>
    Private Sub SetSearchCueBanner(placeholder As String)
        currentSearchPlaceholder = placeholder
        Try
            If search_txt IsNot Nothing AndAlso search_txt.IsHandleCreated Then
                SendMessage(search_txt.Handle, EM_SETCUEBANNER, 0, currentSearchPlaceholder)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A recreated handle loses the cue banner; changing RightToLeft is one thing that recreates
    ''' it, so the stored placeholder is sent again here.
    ''' </summary>
    Private Sub search_txt_HandleCreated(sender As Object, e As EventArgs) Handles search_txt.HandleCreated
        Try
            If Not String.IsNullOrEmpty(currentSearchPlaceholder) Then
                SendMessage(search_txt.Handle, EM_SETCUEBANNER, 0, currentSearchPlaceholder)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The permission is looked up under the fixed name "Salary Slip"; any exception from
    ''' ClassPermission leaves userPermission empty rather than stopping the form from loading.
    ''' </summary>
    Private Sub LoadPermission()
        Try
            Dim PC As New ClassPermission
            userPermission = PC.GetPermission("Salary Slip")
        Catch
            userPermission = ""
        End Try
    End Sub

    ''' <summary>
    ''' Applies the shared form style first, then overrides panel backgrounds so the grid area sits
    ''' on light gray with white cards and panels on top; the order matters because the overrides
    ''' would be replaced if StyleForm ran after them.
    ''' </summary>
    Private Sub themes()
        Call ClassThemeManager.StyleForm(Me, Label8)
        Panel3.BackColor = Color.FromArgb(245, 245, 245)
        gridContainerPanel.BackColor = Color.FromArgb(245, 245, 245)
        gridCardPanel.BackColor = Color.White
        TableLayoutPanel1.BackColor = Color.White
        searchPanel.BackColor = Color.White
        Panel2.BackColor = Color.White
        Panel1.BackColor = Color.White
        Panel4.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Width-1 and Height-1 keep the one-pixel border inside the client area; drawing to Width and
    ''' Height would put the right and bottom edges outside it, where they are not shown.
    ''' </summary>
    Private Sub gridCardPanel_Paint(sender As Object, e As PaintEventArgs) Handles gridCardPanel.Paint
        Using pen As New Pen(Color.FromArgb(226, 232, 240), 1)
            e.Graphics.DrawRectangle(pen, 0, 0, gridCardPanel.Width - 1, gridCardPanel.Height - 1)
        End Using
    End Sub

    ''' <summary>
    ''' Shared across instances and reused by CellFormatting for every bold cell, so formatting does
    ''' not create a new font per cell.
    ''' </summary>
    Private Shared ReadOnly BoldGridFont As New Font("Segoe UI", 9, FontStyle.Bold)

    ''' <summary>
    ''' Makes the grid read-only, single-row, non-resizable and flat, with fixed header height and
    ''' row template; the RightToLeft set here is applied again by FormatGridColumns after every
    ''' rebind.
    ''' </summary>
    Private Sub ConfigureGridStyle()
        EnableDoubleBuffer(records_Gridview)
        With records_Gridview
            .BackgroundColor = Color.White
            .BorderStyle = BorderStyle.None
            .CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .GridColor = Color.FromArgb(226, 232, 240)
            .RowHeadersVisible = False
            .EnableHeadersVisualStyles = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .ReadOnly = True
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = False
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Rows are 46 pixels tall so the two-line employee cell fits: the name band starts 4
            ' pixels down and the subtitle band ends 40 pixels down.
            .RowTemplate.Height = 46
            .ColumnHeadersHeight = 38
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RightToLeft = If(language = "AR", RightToLeft.Yes, RightToLeft.No)
            .DefaultCellStyle.BackColor = Color.White
            .DefaultCellStyle.ForeColor = Color.FromArgb(15, 23, 42)
            .DefaultCellStyle.Font = New Font("Segoe UI", 9)
            .DefaultCellStyle.SelectionBackColor = Color.FromArgb(224, 242, 254)
            .DefaultCellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)
            .DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
            ' Alternating rows use the same white as normal rows, so the only row separation is
            ' the horizontal grid line.
            .AlternatingRowsDefaultCellStyle.BackColor = Color.White
            .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(30, 41, 59)
            .ColumnHeadersDefaultCellStyle.ForeColor = Color.White
            .ColumnHeadersDefaultCellStyle.Font = New Font("Segoe UI", 9.5, FontStyle.Bold)
            .ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(30, 41, 59)
            .ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.White
            .ColumnHeadersDefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
        End With
    End Sub

    ''' <summary>
    ''' Builds the period list from the distinct year and month pairs in the slips visible under the
    ''' company and branch filter, newest first, behind an "All" row. Each key has the form
    ''' year-dash-two-digit-month, which datafetch splits back into a filter; year 2024 and month 3
    ''' give key 2024-03 and, in English, label March 2024.
    ''' </summary>
    Private Sub LoadPeriods()
        Try
            Dim dtPeriods As New DataTable()
            dtPeriods.Columns.Add("PeriodKey", GetType(String))
            dtPeriods.Columns.Add("PeriodLabel", GetType(String))

            Dim allLabel As String = If(language = "AR", "كل الفترات", "All Periods")
            ' The "All" row has an empty key, which contains no dash, so datafetch adds no period
            ' condition for it.
            dtPeriods.Rows.Add("", allLabel)

            Dim tempObj As New Class1()
            Dim sql As String = "SELECT DISTINCT sl.[year], sl.[month] FROM [employee_salary_slip] sl WHERE " & GetCompanyBranchFilter("sl") & " ORDER BY sl.[year] DESC, sl.[month] DESC"
            tempObj.gettable(sql)

            ' Arabic labels are formatted with the ar-SA culture and its default calendar, so the
            ' displayed month and year can differ from the Gregorian numbers held in the key.
            Dim culture As Globalization.CultureInfo = If(language = "AR", New Globalization.CultureInfo("ar-SA"), Globalization.CultureInfo.InvariantCulture)

            If tempObj.dt IsNot Nothing AndAlso tempObj.dt.Rows.Count > 0 Then
                For Each row As DataRow In tempObj.dt.Rows
                    Dim yearVal As Integer = 0
                    Dim monthVal As Integer = 0
                    Integer.TryParse(row("year").ToString(), yearVal)
                    Integer.TryParse(row("month").ToString(), monthVal)
                    ' Skipping invalid pairs matters because New DateTime throws for month 0 or
                    ' 13; without the skip, one bad row would reach the outer Catch and leave the
                    ' combo unbound.
                    If yearVal <= 0 OrElse monthVal < 1 OrElse monthVal > 12 Then Continue For

                    Dim key As String = $"{yearVal}-{monthVal:00}"
                    Dim label As String = New DateTime(yearVal, monthVal, 1).ToString("MMMM yyyy", culture)
                    dtPeriods.Rows.Add(key, label)
                Next
            End If

            ' Setting DataSource raises SelectedIndexChanged, which isInitializing ignores during
            ' Load. If anything above throws, the combo stays unbound, SelectedValue is Nothing,
            ' and datafetch applies no period filter.
            Period_comb.DataSource = dtPeriods
            Period_comb.ValueMember = "PeriodKey"
            Period_comb.DisplayMember = "PeriodLabel"
            Period_comb.SelectedIndex = 0
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Builds the department list with an "All" row of Id 0 in front; datafetch filters by
    ''' department only for values above 0, so Id 0 means no department condition.
    ''' </summary>
    Private Sub LoadDepartments()
        Try
            Dim dtDepts As New DataTable()
            dtDepts.Columns.Add("Id", GetType(Integer))
            dtDepts.Columns.Add("DeptName", GetType(String))

            Dim allLabel As String = If(language = "AR", "كل الأقسام", "All Departments")
            dtDepts.Rows.Add(0, allLabel)

            ' The SQL uses the Arabic name column only in Arabic mode, and the NULLIF-ISNULL pair
            ' falls back to the English name when that column is null or blank after trimming, so
            ' a department with only an English name still lists.
            Dim nameColumn As String = If(language = "AR", "[department_name_ar]", "[department_name_en]")

            Dim tempObj As New Class1()
            ' No alias is passed because the query reads a single table; results are sorted by the
            ' chosen display name, not by Id.
            Dim sql As String = $"SELECT [Id], ISNULL(NULLIF(LTRIM(RTRIM({nameColumn})), ''), [department_name_en]) AS DeptName " &
                                "FROM [employee_department_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY DeptName ASC"
            tempObj.gettable(sql)

            If tempObj.dt IsNot Nothing AndAlso tempObj.dt.Rows.Count > 0 Then
                For Each row As DataRow In tempObj.dt.Rows
                    Dim deptId As Integer = 0
                    ' An Id that fails to parse is added as 0, the same value as the "All" row, so
                    ' choosing it would apply no department filter.
                    Integer.TryParse(row("Id").ToString(), deptId)
                    Dim name As String = If(IsDBNull(row("DeptName")), "", row("DeptName").ToString())
                    dtDepts.Rows.Add(deptId, name)
                Next
            End If

            department_combo.DataSource = dtDepts
            department_combo.ValueMember = "Id"
            department_combo.DisplayMember = "DeptName"
            department_combo.SelectedIndex = 0
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid query from the search text, period and department, runs it through obj and
    ''' rebinds the grid. The parameters are cleared first because obj is reused on every call;
    ''' otherwise values from the previous filters would stay on the command.
    ''' </summary>
    Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()

            ' In Arabic mode each name part falls back separately to its English column when the
            ' Arabic one is empty, so first name "Ahmed" with Arabic first name blank and an
            ' Arabic last name present gives Ahmed followed by the Arabic last name.
            Dim employeeNameExpr As String = If(language = "AR",
                "LTRIM(RTRIM(ISNULL(NULLIF(em.[fistname_ar], ''), em.[fistname]) + ' ' + ISNULL(NULLIF(em.[lastname_ar], ''), em.[lastname])))",
                "LTRIM(RTRIM(ISNULL(em.[fistname], '') + ' ' + ISNULL(em.[lastname], '')))")

            ' Both expressions prefer the current language's department name and fall back to the
            ' other language, then to an empty string, so the LEFT JOIN's missing departments show
            ' as blank.
            Dim departmentDisplayExpr As String = If(language = "AR",
                "ISNULL(NULLIF(d.[department_name_ar], ''), ISNULL(d.[department_name_en], ''))",
                "ISNULL(NULLIF(d.[department_name_en], ''), ISNULL(d.[department_name_ar], ''))")

            ' A blank slip number is shown as "PS-", the year, the two-digit month, "-" and the
            ' Id padded to at least three digits. Year 2024, month 3 and Id 7 give PS-202403-007;
            ' Id 1234 gives PS-202403-1234, matching the printed slip. PeriodText and
            ' Actions are empty placeholder columns: PeriodText is filled below in the chosen
            ' culture, and Actions exists only so the grid creates a column for the painted
            ' buttons. AllowancesTotal is gross minus basic, so a gross of 6,500 and a basic of
            ' 5,000 show 1,500. The INNER JOIN drops slips whose employee row is missing, from
            ' both the grid and the totals.
            Dim cmdstr As String =
                "SELECT " &
                "ISNULL(NULLIF(LTRIM(RTRIM(sl.[slip_number])), ''), 'PS-' + CAST(sl.[year] AS VARCHAR) + RIGHT('0' + CAST(sl.[month] AS VARCHAR), 2) + '-' + CASE WHEN sl.[Id] < 1000 THEN RIGHT('000' + CAST(sl.[Id] AS VARCHAR), 3) ELSE CAST(sl.[Id] AS VARCHAR) END) AS [PayslipNo], " &
                employeeNameExpr & " AS [EmployeeName], " &
                "'' AS [PeriodText], " &
                "ISNULL(sl.[basic_salary], 0) AS [BasicSalary], " &
                "(ISNULL(sl.[gross_salary], 0) - ISNULL(sl.[basic_salary], 0)) AS [AllowancesTotal], " &
                "ISNULL(sl.[gross_salary], 0) AS [GrossSalary], " &
                "ISNULL(sl.[total_deductions], 0) AS [TotalDeductions], " &
                "ISNULL(sl.[net_salary], 0) AS [NetSalary], " &
                "ISNULL(sl.[status], 'Generated') AS [Status], " &
                "'' AS [Actions], " &
                "sl.[Id], sl.[employee] AS [EmployeeFk], ISNULL(em.[employeeId], '') AS [EmployeeCode], " &
                departmentDisplayExpr & " AS [DepartmentName], " &
                "sl.[month] AS [MonthVal], sl.[year] AS [YearVal] " &
                "FROM [employee_salary_slip] sl " &
                "INNER JOIN [employee_master] em ON sl.[employee] = em.[Id] " &
                "LEFT JOIN [employee_department_master] d ON em.[department] = d.[Id] " &
                "WHERE " & GetCompanyBranchFilter("sl")

            ' Leading and trailing spaces are trimmed, so a search box holding only spaces adds no
            ' search condition at all.
            Dim searchText As String = search_txt.Text.Trim()
            If Not String.IsNullOrWhiteSpace(searchText) Then
                ' The text is wrapped in % for contains-matching and passed as a parameter, so it
                ' never becomes SQL text; a % or _ typed by the user still acts as a LIKE
                ' wildcard.
                obj.cmd.Parameters.AddWithValue("@search", "%" & searchText & "%")
                ' Matches the slip number, employee code and each stored name part, plus the
                ' English first and last name joined by a space, so typing "John Smith" finds an
                ' employee whose parts are "John" and "Smith".
                cmdstr &=
                    " AND (" &
                    "ISNULL(sl.[slip_number], '') LIKE @search " &
                    " OR ISNULL(em.[employeeId], '') LIKE @search " &
                    " OR ISNULL(em.[fistname], '') LIKE @search " &
                    " OR ISNULL(em.[lastname], '') LIKE @search " &
                    " OR ISNULL(em.[fistname_ar], '') LIKE @search " &
                    " OR ISNULL(em.[lastname_ar], '') LIKE @search " &
                    " OR (ISNULL(em.[fistname], '') + ' ' + ISNULL(em.[lastname], '')) LIKE @search" &
                    ")"
            End If

            ' Only keys with a dash filter the period: "" from the "All" row adds nothing, while
            ' "2024-03" splits into 2024 and 3, adding year = 2024 and month = 3 as parameters.
            If Period_comb.SelectedValue IsNot Nothing Then
                Dim periodKey As String = Period_comb.SelectedValue.ToString()
                If periodKey.Contains("-") Then
                    Dim parts() As String = periodKey.Split("-"c)
                    Dim filterYear As Integer = 0
                    Dim filterMonth As Integer = 0
                    If parts.Length = 2 AndAlso Integer.TryParse(parts(0), filterYear) AndAlso Integer.TryParse(parts(1), filterMonth) Then
                        obj.cmd.Parameters.AddWithValue("@filterYear", filterYear)
                        obj.cmd.Parameters.AddWithValue("@filterMonth", filterMonth)
                        cmdstr &= " AND sl.[year] = @filterYear AND sl.[month] = @filterMonth"
                    End If
                End If
            End If

            ' Values of 0 or less, including the "All" row, add no department condition.
            If department_combo.SelectedValue IsNot Nothing Then
                Dim filterDept As Integer = 0
                If Integer.TryParse(department_combo.SelectedValue.ToString(), filterDept) AndAlso filterDept > 0 Then
                    obj.cmd.Parameters.AddWithValue("@filterDept", filterDept)
                    cmdstr &= " AND em.[department] = @filterDept"
                End If
            End If

            ' The ORDER BY always goes last so it follows every appended AND condition; newest
            ' period first, with slips of the same month shown by descending Id.
            cmdstr &= " ORDER BY sl.[year] DESC, sl.[month] DESC, sl.[Id] DESC"

            obj.gettable(cmdstr)

            Dim dt As DataTable = obj.dt
            ' A null table clears the grid and resets the cards; a table with no rows is still
            ' bound, so the column headers stay visible.
            If dt IsNot Nothing Then
                Dim culture As Globalization.CultureInfo = If(language = "AR",
                    New Globalization.CultureInfo("ar-SA"),
                    Globalization.CultureInfo.InvariantCulture)

                For Each row As DataRow In dt.Rows
                    Dim yearVal As Integer = 0
                    Dim monthVal As Integer = 0
                    Integer.TryParse(row("YearVal").ToString(), yearVal)
                    Integer.TryParse(row("MonthVal").ToString(), monthVal)

                    ' Valid year and month pairs get a month name and year in the current culture;
                    ' anything else is shown raw as month/year, for example "0/2024" for month 0.
                    If yearVal > 0 AndAlso monthVal >= 1 AndAlso monthVal <= 12 Then
                        row("PeriodText") = New DateTime(yearVal, monthVal, 1).ToString("MMMM yyyy", culture)
                    Else
                        row("PeriodText") = $"{monthVal}/{yearVal}"
                    End If
                Next

                records_Gridview.AutoGenerateColumns = True
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = dt
                FormatGridColumns()

                ' The cards are totalled from the same DataTable the grid shows, so they always
                ' reflect the active filters.
                UpdateSummaryCardsFromTable(dt)
            Else
                records_Gridview.DataSource = Nothing
                UpdateSummaryCardsFromTable(Nothing)
            End If
        Catch ex As Exception
            MsgBox("Error loading salary details: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the helper columns but keeps them in the grid, because CellPainting reads EmployeeCode
    ''' and DepartmentName and GetRowSlipId reads Id by name from the grid rows; it then sets
    ''' captions, alignment, minimum widths and fill weights.
    ''' </summary>
    Private Sub FormatGridColumns()
        If records_Gridview.Columns.Count = 0 Then Exit Sub

        Dim hiddenCols() As String = {
            "Id", "EmployeeFk", "EmployeeCode", "DepartmentName", "MonthVal", "YearVal"
        }

        For Each colName In hiddenCols
            If records_Gridview.Columns.Contains(colName) Then
                records_Gridview.Columns(colName).Visible = False
            End If
        Next

        Dim isArLayout As Boolean = (language = "AR")
        records_Gridview.RightToLeft = If(isArLayout, RightToLeft.Yes, RightToLeft.No)

        ' Each call gives a minimum width and a fill weight; in Fill mode, leftover width is
        ' shared in proportion to the weights, so EmployeeName at 175 grows about 1.5 times as
        ' fast as PayslipNo at 115.
        SetGridColumn("PayslipNo", If(isArLayout, "رقم المسير", "Payslip #"), 135, DataGridViewContentAlignment.MiddleLeft, 115)
        SetGridColumn("EmployeeName", If(isArLayout, "الموظف", "Employee"), 200, DataGridViewContentAlignment.MiddleLeft, 175)
        SetGridColumn("PeriodText", If(isArLayout, "الفترة", "Period"), 120, DataGridViewContentAlignment.MiddleLeft, 105)
        SetGridColumn("BasicSalary", If(isArLayout, "الأساسي", "Basic"), 92, DataGridViewContentAlignment.MiddleRight, 85)
        SetGridColumn("AllowancesTotal", If(isArLayout, "البدلات", "Allowances"), 95, DataGridViewContentAlignment.MiddleRight, 90)
        SetGridColumn("GrossSalary", If(isArLayout, "الإجمالي", "Gross"), 92, DataGridViewContentAlignment.MiddleRight, 85)
        SetGridColumn("TotalDeductions", If(isArLayout, "الخصومات", "Deductions"), 95, DataGridViewContentAlignment.MiddleRight, 90)
        SetGridColumn("NetSalary", If(isArLayout, "الصافي (SAR)", "Net (SAR)"), 100, DataGridViewContentAlignment.MiddleRight, 95)
        SetGridColumn("Status", If(isArLayout, "الحالة", "Status"), 88, DataGridViewContentAlignment.MiddleCenter, 80)
        SetGridColumn("Actions", If(isArLayout, "إجراءات", "Actions"), 118, DataGridViewContentAlignment.MiddleCenter, 100)

        ' Fill mode is switched on after the weights are set, so the first fill already uses them.
        records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        ' Status and Actions are taken out of the fill and fixed at 88 and 118 pixels; the
        ' 118-pixel Actions cell holds the 86-pixel button strip with 16 pixels to each side.
        If records_Gridview.Columns.Contains("Status") Then
            records_Gridview.Columns("Status").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            records_Gridview.Columns("Status").Width = 88
        End If
        If records_Gridview.Columns.Contains("Actions") Then
            records_Gridview.Columns("Actions").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            records_Gridview.Columns("Actions").Width = 118
        End If

        ' Sorting by header click is disabled, so row order stays the one from the SQL ORDER BY.
        For Each c As DataGridViewColumn In records_Gridview.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' Missing columns are skipped silently. Alignment is set on both the cells and the header so
    ''' each column's caption sits on the same side as its values.
    ''' </summary>
    Private Sub SetGridColumn(colName As String, headerText As String, minWidth As Integer, alignment As DataGridViewContentAlignment, fillWeight As Single)
        If Not records_Gridview.Columns.Contains(colName) Then Exit Sub
        Dim col = records_Gridview.Columns(colName)
        col.Visible = True
        col.HeaderText = headerText
        col.MinimumWidth = minWidth
        col.FillWeight = fillWeight
        col.DefaultCellStyle.Alignment = alignment
        col.DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
        col.HeaderCell.Style.Alignment = alignment
    End Sub

    ''' <summary>
    ''' Counts distinct employees through a HashSet of EmployeeFk and sums basic, allowances and
    ''' gross over every slip row. Two slips for employee 5 at basic 5,000 and one for employee 9 at
    ''' 4,000 give 2 employees and a total basic of 14,000.00. A null or empty table shows "0" and
    ''' three "0.00" values.
    ''' </summary>
    Private Sub UpdateSummaryCardsFromTable(dt As DataTable)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            lblTotalValue.Text = "0"
            TotalBasicValue.Text = "0.00"
            lblInactiveValue.Text = "0.00"
            TotalGrossPayrollValue.Text = "0.00"
            Exit Sub
        End If

        Dim employeeIds As New HashSet(Of Integer)()
        Dim totalBasic As Decimal = 0
        Dim totalAllowances As Decimal = 0
        Dim totalGross As Decimal = 0

        For Each row As DataRow In dt.Rows
            Dim empId As Integer = 0
            ' Only positive, parseable employee keys are counted, so a slip with a missing key
            ' adds to the money totals but not to the head count.
            If Not IsDBNull(row("EmployeeFk")) AndAlso Integer.TryParse(row("EmployeeFk").ToString(), empId) AndAlso empId > 0 Then
                employeeIds.Add(empId)
            End If

            Dim basic As Decimal = 0
            Dim allowances As Decimal = 0
            Dim gross As Decimal = 0

            If Not IsDBNull(row("BasicSalary")) Then Decimal.TryParse(row("BasicSalary").ToString(), basic)
            If Not IsDBNull(row("AllowancesTotal")) Then Decimal.TryParse(row("AllowancesTotal").ToString(), allowances)
            If Not IsDBNull(row("GrossSalary")) Then Decimal.TryParse(row("GrossSalary").ToString(), gross)

            totalBasic += basic
            totalAllowances += allowances
            totalGross += gross
        Next

        ' The allowances total is shown in lblInactiveValue; each total is written with the
        ' current culture's group separator and two decimals.
        lblTotalValue.Text = employeeIds.Count.ToString("N0")
        TotalBasicValue.Text = totalBasic.ToString("N2")
        lblInactiveValue.Text = totalAllowances.ToString("N2")
        TotalGrossPayrollValue.Text = totalGross.ToString("N2")
    End Sub

    ''' <summary>
    ''' Only the five amount columns get new display text and FormattingApplied; PayslipNo and
    ''' PeriodText only change colors and font, and every other column keeps default formatting.
    ''' </summary>
    Private Sub records_Gridview_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles records_Gridview.CellFormatting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name

        Select Case colName
            Case "PayslipNo"
                e.CellStyle.ForeColor = Color.FromArgb(37, 99, 235)
                e.CellStyle.SelectionForeColor = Color.FromArgb(37, 99, 235)
                e.CellStyle.Font = BoldGridFont

            Case "PeriodText"
                e.CellStyle.ForeColor = Color.FromArgb(51, 65, 85)
                e.CellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)

            Case "BasicSalary", "AllowancesTotal", "GrossSalary", "TotalDeductions", "NetSalary"
                Dim amt As Decimal = 0
                ' A null or DBNull amount is treated as 0, so it displays as 0.00 rather than as
                ' an empty cell.
                If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                    Decimal.TryParse(e.Value.ToString(), amt)
                End If

                If colName = "AllowancesTotal" Then
                    ' Positive allowances get a plus sign, so 1,500 shows +1,500.00, while zero or
                    ' a negative value shows with no added sign; deductions get a minus only when
                    ' positive, so 300 shows -300.00.
                    e.Value = If(amt > 0, "+" & amt.ToString("N2"), amt.ToString("N2"))
                    e.CellStyle.ForeColor = Color.FromArgb(37, 99, 235)
                    e.CellStyle.SelectionForeColor = Color.FromArgb(37, 99, 235)
                ElseIf colName = "GrossSalary" Then
                    e.Value = amt.ToString("N2")
                    e.CellStyle.ForeColor = Color.FromArgb(15, 23, 42)
                    e.CellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)
                    e.CellStyle.Font = BoldGridFont
                ElseIf colName = "TotalDeductions" Then
                    e.Value = If(amt > 0, "-" & amt.ToString("N2"), amt.ToString("N2"))
                    e.CellStyle.ForeColor = Color.FromArgb(220, 38, 38)
                    e.CellStyle.SelectionForeColor = Color.FromArgb(220, 38, 38)
                ElseIf colName = "NetSalary" Then
                    e.Value = amt.ToString("N2")
                    e.CellStyle.ForeColor = Color.FromArgb(22, 163, 74)
                    e.CellStyle.SelectionForeColor = Color.FromArgb(22, 163, 74)
                    e.CellStyle.Font = BoldGridFont
                Else
                    e.Value = amt.ToString("N2")
                    e.CellStyle.ForeColor = Color.FromArgb(30, 41, 59)
                    e.CellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)
                End If

                e.FormattingApplied = True
        End Select
    End Sub

    ''' <summary>
    ''' Custom-paints only the employee, status and actions cells and leaves every other cell to the
    ''' grid. Background, border and selection are painted first so selected rows still highlight;
    ''' setting Handled then stops the grid from also drawing the cell's own value over the custom
    ''' drawing.
    ''' </summary>
    Private Sub records_Gridview_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles records_Gridview.CellPainting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name

        If colName <> "EmployeeName" AndAlso colName <> "Status" AndAlso colName <> "Actions" Then
            Return
        End If

        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.SelectionBackground)

        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        Dim isArLayout As Boolean = (language = "AR")
        Dim row As DataGridViewRow = records_Gridview.Rows(e.RowIndex)
        ' The text area is inset 8 pixels on each side and never narrower than 10 pixels, so very
        ' narrow columns do not produce a negative width.
        Dim cellRect As New Rectangle(e.CellBounds.Left + 8, e.CellBounds.Top, Math.Max(10, e.CellBounds.Width - 16), e.CellBounds.Height)

        If colName = "EmployeeName" Then
            Dim empName As String = If(row.Cells("EmployeeName").Value, "").ToString()
            Dim empCode As String = If(row.Cells("EmployeeCode").Value, "").ToString()
            Dim deptName As String = If(row.Cells("DepartmentName").Value, "").ToString()

            ' The subtitle joins code and department with a bullet only when both are present:
            ' code E001 and department Sales give "E001 • Sales", a blank code gives just "Sales",
            ' and a blank department gives just "E001".
            Dim subtitle As String = empCode
            If Not String.IsNullOrWhiteSpace(deptName) Then
                subtitle = If(String.IsNullOrWhiteSpace(subtitle), deptName, empCode & " • " & deptName)
            End If

            ' In Arabic mode the text is drawn right-to-left and right-aligned; EndEllipsis trims
            ' long names with an ellipsis and NoPrefix keeps an ampersand from being read as a
            ' mnemonic.
            Dim textFlags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or If(isArLayout, TextFormatFlags.RightToLeft, TextFormatFlags.Left)

            Dim nameRect As New Rectangle(cellRect.Left, e.CellBounds.Top + 4, cellRect.Width, 19)
            Dim subRect As New Rectangle(cellRect.Left, e.CellBounds.Top + 23, cellRect.Width, 17)

            Using nameFont As New Font("Segoe UI", 9, FontStyle.Bold)
                TextRenderer.DrawText(e.Graphics, empName, nameFont, nameRect, Color.FromArgb(15, 23, 42), textFlags)
            End Using
            Using subFont As New Font("Segoe UI", 8)
                TextRenderer.DrawText(e.Graphics, subtitle, subFont, subRect, Color.FromArgb(100, 116, 139), textFlags)
            End Using

            e.Handled = True
            Return
        End If

        If colName = "Status" Then
            ' The pill color is chosen from the raw stored status, not from its translated text:
            ' paid is green, approved is blue, and every other value, including "Generated" and
            ' blank, is amber.
            Dim rawStatus As String = If(row.Cells("Status").Value, "Generated").ToString().Trim()
            Dim statusText As String = GetDisplayStatus(rawStatus)

            Dim pillBg As Color
            Dim pillFg As Color
            Select Case rawStatus.ToLowerInvariant()
                Case "paid"
                    pillBg = Color.FromArgb(220, 252, 231)
                    pillFg = Color.FromArgb(21, 128, 61)
                Case "approved"
                    pillBg = Color.FromArgb(219, 234, 254)
                    pillFg = Color.FromArgb(29, 78, 216)
                Case Else
                    pillBg = Color.FromArgb(254, 243, 199)
                    pillFg = Color.FromArgb(180, 83, 9)
            End Select

            Using pillFont As New Font("Segoe UI", 8, FontStyle.Bold)
                Dim txtSize As Size = TextRenderer.MeasureText(statusText, pillFont)
                ' The pill is the text width plus 14 pixels, at least 46 and at most the cell
                ' width minus 10; text 40 pixels wide gives 54, and in the 88-pixel Status column
                ' it can never exceed 78.
                Dim pillW As Integer = Math.Min(e.CellBounds.Width - 10, Math.Max(46, txtSize.Width + 14))
                Dim pillH As Integer = 22
                Dim pillX As Integer = e.CellBounds.Left + (e.CellBounds.Width - pillW) \ 2
                Dim pillY As Integer = e.CellBounds.Top + (e.CellBounds.Height - pillH) \ 2
                Dim pillRect As New RectangleF(pillX, pillY, pillW, pillH)

                Using pillPath As GraphicsPath = CreateRoundedRectPath(pillRect, 6)
                    Using pillBrush As New SolidBrush(pillBg)
                        e.Graphics.FillPath(pillBrush, pillPath)
                    End Using
                End Using

                TextRenderer.DrawText(e.Graphics, statusText, pillFont, Rectangle.Round(pillRect), pillFg, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End Using

            e.Handled = True
            Return
        End If

        If colName = "Actions" Then
            ' The three buttons are placed by GetActionButtonRects, the same function the hover
            ' and click handlers call, so the drawn buttons and their hit areas always match.
            Dim btnRects() As Rectangle = GetActionButtonRects(e.CellBounds)

            For idx As Integer = 0 To 2
                Dim btnRect As Rectangle = btnRects(idx)
                Dim rectF As New RectangleF(btnRect.X, btnRect.Y, btnRect.Width, btnRect.Height)

                Using path As GraphicsPath = CreateRoundedRectPath(rectF, 4)
                    Using bg As New SolidBrush(Color.White)
                        e.Graphics.FillPath(bg, path)
                    End Using
                    Using borderPen As New Pen(Color.FromArgb(226, 232, 240), 1)
                        e.Graphics.DrawPath(borderPen, path)
                    End Using
                End Using

                ' Index 0 draws the view icon, 1 the printer and 2 the PDF page, in the same order
                ' CellMouseClick uses for view, print and export.
                Dim iconCx As Single = btnRect.X + btnRect.Width / 2.0!
                Dim iconCy As Single = btnRect.Y + btnRect.Height / 2.0!

                If idx = 0 Then
                    Using eyeIcon As New Pen(Color.FromArgb(71, 85, 105), 1.35)
                        e.Graphics.DrawArc(eyeIcon, iconCx - 6.5!, iconCy - 4, 13, 8, 195, 150)
                        e.Graphics.DrawArc(eyeIcon, iconCx - 6.5!, iconCy - 4, 13, 8, 15, 150)
                        e.Graphics.DrawEllipse(eyeIcon, iconCx - 2.0!, iconCy - 2.0!, 4, 4)
                    End Using
                ElseIf idx = 1 Then
                    Using printerIcon As New Pen(Color.FromArgb(71, 85, 105), 1.3)
                        e.Graphics.DrawRectangle(printerIcon, iconCx - 3.5!, iconCy - 5.5!, 7, 3)
                        e.Graphics.DrawRectangle(printerIcon, iconCx - 5.5!, iconCy - 2.5!, 11, 5.5!)
                        ' The white fill covers the printer-body lines behind the output sheet
                        ' before its outline is drawn.
                        e.Graphics.FillRectangle(Brushes.White, iconCx - 3.5!, iconCy + 1, 7, 4.5!)
                        e.Graphics.DrawRectangle(printerIcon, iconCx - 3.5!, iconCy + 1, 7, 4.5!)
                    End Using
                Else
                    Using pdfIcon As New Pen(Color.FromArgb(220, 38, 38), 1.35)
                        e.Graphics.DrawRectangle(pdfIcon, iconCx - 4.5!, iconCy - 5.5!, 9, 11)
                        e.Graphics.DrawLine(pdfIcon, iconCx - 2.5!, iconCy - 1.5!, iconCx + 2.5!, iconCy - 1.5!)
                        e.Graphics.DrawLine(pdfIcon, iconCx - 2.5!, iconCy + 1.5!, iconCx + 2.5!, iconCy + 1.5!)
                        e.Graphics.DrawLine(pdfIcon, iconCx - 2.5!, iconCy + 4, iconCx + 0.5!, iconCy + 4)
                    End Using
                End If
            Next

            e.Handled = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Centers three 26 by 24 buttons with 4-pixel gaps in the cell, a strip 86 pixels wide. A cell
    ''' with left 500 and width 118 gives starts at 516, 546 and 576; a 46-pixel row puts their tops
    ''' 11 pixels below the cell top.
    ''' </summary>
    Private Function GetActionButtonRects(cellBounds As Rectangle) As Rectangle()
        Dim btnW As Integer = 26
        Dim btnH As Integer = 24
        Dim gap As Integer = 4
        Dim totalW As Integer = btnW * 3 + gap * 2
        Dim startX As Integer = cellBounds.Left + (cellBounds.Width - totalW) \ 2
        Dim startY As Integer = cellBounds.Top + (cellBounds.Height - btnH) \ 2

        Return {
            New Rectangle(startX, startY, btnW, btnH),
            New Rectangle(startX + btnW + gap, startY, btnW, btnH),
            New Rectangle(startX + (btnW + gap) * 2, startY, btnW, btnH)
        }
    End Function

    ''' <summary>
    ''' English mode shows the stored status unchanged. Arabic mode maps paid and approved to their
    ''' Arabic words and every other value, including "-", to the Arabic word used for generated.
    ''' </summary>
    Private Function GetDisplayStatus(rawStatus As String) As String
        If language = "AR" Then
            Select Case rawStatus.Trim().ToLowerInvariant()
                Case "paid" : Return "مدفوع"
                Case "approved" : Return "معتمد"
                Case Else : Return "منشأ"
            End Select
        End If
        Return rawStatus
    End Function

    ''' <summary>
    ''' The mouse position arrives relative to the cell, so the cell's display rectangle origin is
    ''' added to get grid coordinates before testing against rectangles built from that same
    ''' rectangle; the hand cursor shows only over a button, not over the gaps.
    ''' </summary>
    Private Sub records_Gridview_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles records_Gridview.CellMouseMove
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso records_Gridview.Columns(e.ColumnIndex).Name = "Actions" Then
            ' Passing False asks for the full cell bounds even when the cell is partly scrolled
            ' out of view, matching the CellBounds used when the buttons were painted.
            Dim cellRect As Rectangle = records_Gridview.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            Dim mousePoint As New Point(cellRect.Left + e.X, cellRect.Top + e.Y)
            Dim btnRects() As Rectangle = GetActionButtonRects(cellRect)

            Dim hover As Boolean = btnRects.Any(Function(r) r.Contains(mousePoint))
            records_Gridview.Cursor = If(hover, Cursors.Hand, Cursors.Default)
        Else
            records_Gridview.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Needs a positive slip Id from the hidden Id column before acting. In the Actions cell the
    ''' button under the pointer picks view, print or PDF, and a click in a gap does nothing; a
    ''' click on the payslip number opens the view.
    ''' </summary>
    Private Sub records_Gridview_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles records_Gridview.CellMouseClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name

        Dim slipId As Integer = GetRowSlipId(e.RowIndex)
        If slipId <= 0 Then Exit Sub

        If colName = "Actions" Then
            Dim cellRect As Rectangle = records_Gridview.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            Dim mousePoint As New Point(cellRect.Left + e.X, cellRect.Top + e.Y)
            Dim btnRects() As Rectangle = GetActionButtonRects(cellRect)

            If btnRects(0).Contains(mousePoint) Then
                ViewPayslip(slipId)
            ElseIf btnRects(1).Contains(mousePoint) Then
                PrintPayslip(slipId)
            ElseIf btnRects(2).Contains(mousePoint) Then
                ExportPayslipPdf(slipId)
            End If
        ElseIf colName = "PayslipNo" Then
            ViewPayslip(slipId)
        End If
    End Sub

    ''' <summary>
    ''' A double-click anywhere on a data row opens the slip, provided its hidden Id parses to a
    ''' positive number.
    ''' </summary>
    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim slipId As Integer = GetRowSlipId(e.RowIndex)
        If slipId > 0 Then ViewPayslip(slipId)
    End Sub

    ''' <summary>
    ''' Returns 0 when the row index is negative, the Id column is missing, or its value is null or
    ''' not an integer; every caller treats 0 or less as nothing to act on.
    ''' </summary>
    Private Function GetRowSlipId(rowIndex As Integer) As Integer
        If rowIndex < 0 OrElse Not records_Gridview.Columns.Contains("Id") Then Return 0

        Dim v = records_Gridview.Rows(rowIndex).Cells("Id").Value
        Dim slipId As Integer = 0
        If v IsNot Nothing AndAlso Not IsDBNull(v) Then Integer.TryParse(v.ToString(), slipId)
        Return slipId
    End Function

    ''' <summary>
    ''' Opens the slip form modally for this Id and, once it closes, reruns datafetch so any change
    ''' made there shows in the grid and the cards; it reloads even when nothing was changed.
    ''' </summary>
    Private Sub ViewPayslip(slipId As Integer)
        Try
            Using frm As New Employee_salary_slipForm()
                frm.InitialSlipId = slipId
                frm.ShowDialog(Me)
            End Using
            datafetch()
        Catch ex As Exception
            MessageBox.Show("Error opening salary slip: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one slip with its employee, department, designation and branch names. The company and
    ''' branch filter also applies, so an Id outside the current scope returns Nothing and nothing
    ''' is printed. As side effects, it sets currentCompanyName and currentBranchName, which the
    ''' page header reads later.
    ''' </summary>
    Private Function LoadSlipPrintData(slipId As Integer) As DataRow
        Dim tempObj As New Class1()
        tempObj.cmd.Parameters.Clear()
        tempObj.cmd.Parameters.AddWithValue("@id", slipId)

        Dim sql As String =
            "SELECT sl.*, " &
            "ISNULL(em.[employeeId], '') AS emp_code, " &
            "LTRIM(RTRIM(ISNULL(em.[fistname], '') + ' ' + ISNULL(em.[lastname], ''))) AS emp_name_en, " &
            "LTRIM(RTRIM(ISNULL(em.[fistname_ar], '') + ' ' + ISNULL(em.[lastname_ar], ''))) AS emp_name_ar, " &
            "ISNULL(em.[idNumber], '') AS emp_id_number, " &
            "ISNULL(em.[bank_name], '') AS bank_name, " &
            "ISNULL(em.[iban_number], '') AS iban_number, " &
            "ISNULL(em.[bank_account_no], '') AS bank_account_no, " &
            "ISNULL(d.[department_name_en], '') AS dept_en, " &
            "ISNULL(d.[department_name_ar], '') AS dept_ar, " &
            "ISNULL(des.[designation_en], '') AS desig_en, " &
            "ISNULL(des.[designation_ar], '') AS desig_ar, " &
            "ISNULL(br.[branch_name_EN], '') AS branch_en, " &
            "ISNULL(br.[branch_name_AR], '') AS branch_ar " &
            "FROM [employee_salary_slip] sl " &
            "INNER JOIN [employee_master] em ON sl.[employee] = em.[Id] " &
            "LEFT JOIN [employee_department_master] d ON em.[department] = d.[Id] " &
            "LEFT JOIN [employee_designation_master] des ON em.[designation] = des.[Id] " &
            "LEFT JOIN [branch_profile] br ON sl.[branch] = br.[Id] " &
            "WHERE sl.[Id] = @id AND " & GetCompanyBranchFilter("sl")
        tempObj.gettable(sql)

        currentCompanyName = ""
        currentBranchName = ""

        Dim isAr As Boolean = (language = "AR")
        Try
            Dim compObj As New Class1()
            ' The company name is looked up by the session's CompanyId and picked in the current
            ' language; a failed or empty lookup leaves the name empty, and the header then prints
            ' its fixed placeholder brand.
            compObj.gettable("SELECT TOP 1 ISNULL([company_name_EN], '') AS CompanyNameEn, ISNULL([company_name_AR], '') AS CompanyNameAr FROM [company_profile] WHERE [Id] = " & CompanyId)
            If compObj.dt IsNot Nothing AndAlso compObj.dt.Rows.Count > 0 Then
                currentCompanyName = PickLocalized(compObj.dt.Rows(0)("CompanyNameEn").ToString(), compObj.dt.Rows(0)("CompanyNameAr").ToString(), isAr)
            End If
        Catch
            currentCompanyName = ""
        End Try

        Try
            Dim brObj As New Class1()
            ' The session branch's name is only a default: the slip's own branch, joined in the
            ' main query, replaces it below whenever that name is not blank.
            brObj.gettable("SELECT TOP 1 ISNULL([branch_name_EN], '') AS BranchNameEn, ISNULL([branch_name_AR], '') AS BranchNameAr FROM [branch_profile] WHERE [Id] = " & BranchId)
            If brObj.dt IsNot Nothing AndAlso brObj.dt.Rows.Count > 0 Then
                currentBranchName = PickLocalized(brObj.dt.Rows(0)("BranchNameEn").ToString(), brObj.dt.Rows(0)("BranchNameAr").ToString(), isAr)
            End If
        Catch
            currentBranchName = ""
        End Try

        ' Only the first row is used; the branch name from the slip itself wins over the session
        ' branch when present.
        If tempObj.dt IsNot Nothing AndAlso tempObj.dt.Rows.Count > 0 Then
            Dim r = tempObj.dt.Rows(0)
            Dim fromSlip As String = PickLocalized(SafeStr(r, "branch_en"), SafeStr(r, "branch_ar"), isAr)
            If Not String.IsNullOrWhiteSpace(fromSlip) Then
                currentBranchName = fromSlip
            End If
            Return r
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' PrintDocument margins are in hundredths of an inch, so 45 on each side is about 0.45 inch;
    ''' PrintPage lays everything out inside MarginBounds.
    ''' </summary>
    Private Sub ConfigurePayslipPrintPageSettings()
        slipPrintDoc.DefaultPageSettings.Margins = New Margins(45, 45, 45, 45)
    End Sub

    ''' <summary>
    ''' A fresh PrinterSettings selects the default printer again, discarding any PDF printer and
    ''' output file a previous export left on the shared slipPrintDoc. The preview renders the page
    ''' through PrintPage, and its print action is handed to ClassFormControls.HookMonoPreviewPrint
    ''' with a callback that prints the same document.
    ''' </summary>
    Private Sub PrintPayslip(slipId As Integer)
        Try
            currentPrintSlipRow = LoadSlipPrintData(slipId)
            If currentPrintSlipRow Is Nothing Then Exit Sub

            slipPrintDoc.PrinterSettings = New PrinterSettings()
            ConfigurePayslipPrintPageSettings()

            Using previewDlg As New PrintPreviewDialog()
                previewDlg.Document = slipPrintDoc
                previewDlg.WindowState = FormWindowState.Maximized
                ClassFormControls.HookMonoPreviewPrint(previewDlg, Sub() slipPrintDoc.Print())
                previewDlg.ShowDialog(Me)
            End Using
        Catch ex As Exception
            MessageBox.Show("Error printing payslip: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the stored slip number, or builds PS-year-month-Id when it is blank: year 2024, month 3
    ''' and Id 7 give PS-202403-007, which becomes the suggested file name PS-202403-007.pdf.
    ''' Without the PDF printer, it falls back to the preview path instead.
    ''' </summary>
    Private Sub ExportPayslipPdf(slipId As Integer)
        Try
            currentPrintSlipRow = LoadSlipPrintData(slipId)
            If currentPrintSlipRow Is Nothing Then Exit Sub

            Dim slipNumber As String = SafeStr(currentPrintSlipRow, "slip_number")
            If String.IsNullOrWhiteSpace(slipNumber) Then
                Dim y As Integer = Convert.ToInt32(currentPrintSlipRow("year"))
                Dim m As Integer = Convert.ToInt32(currentPrintSlipRow("month"))
                slipNumber = $"PS-{y}{m:00}-{slipId:000}"
            End If

            Dim pdfPrinter As String = ""
            For Each printer As String In PrinterSettings.InstalledPrinters
                ' The platform's built-in PDF printer is matched by exact name, ignoring case; the
                ' first match is used.
                If printer.Equals("Microsoft Print to PDF", StringComparison.OrdinalIgnoreCase) Then
                    pdfPrinter = printer
                    Exit For
                End If
            Next

            If String.IsNullOrEmpty(pdfPrinter) Then
                PrintPayslip(slipId)
                Exit Sub
            End If

            Using sfd As New SaveFileDialog()
                sfd.Filter = "PDF Files (*.pdf)|*.pdf"
                sfd.FileName = slipNumber & ".pdf"

                If sfd.ShowDialog(Me) = DialogResult.OK Then
                    ' Printing to that printer with PrintToFile and PrintFileName writes straight
                    ' to the chosen path; StandardPrintController prints without the page-progress
                    ' dialog. Cancelling the save dialog prints nothing.
                    ConfigurePayslipPrintPageSettings()

                    slipPrintDoc.PrinterSettings = New PrinterSettings() With {
                        .PrinterName = pdfPrinter,
                        .PrintToFile = True,
                        .PrintFileName = sfd.FileName
                    }
                    slipPrintDoc.PrintController = New StandardPrintController()
                    slipPrintDoc.Print()
                    MessageBox.Show(If(language = "AR", "تم حفظ ملف PDF بنجاح.", "Payslip PDF saved successfully."), "PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Error exporting PDF: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the whole payslip on one page by stacking sections; each Draw function returns its
    ''' bottom Y, and a fixed gap is added before the next section. The header ends 62 below the top
    ''' and the details card is 114 high, so the card spans top+78 to top+192. HasMorePages is
    ''' False, so anything past the page is not continued.
    ''' </summary>
    Private Sub slipPrintDoc_PrintPage(sender As Object, e As PrintPageEventArgs) Handles slipPrintDoc.PrintPage
        If currentPrintSlipRow Is Nothing Then Exit Sub

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = TextRenderingHint.ClearTypeGridFit

        Dim leftX As Single = e.MarginBounds.Left
        Dim contentW As Single = e.MarginBounds.Width
        Dim y As Single = e.MarginBounds.Top
        Dim isAr As Boolean = (language = "AR")

        y = DrawPayslipHeader(g, leftX, y, contentW, currentPrintSlipRow, isAr)
        y += 16

        y = DrawEmployeeDetailsCard(g, leftX, y, contentW, currentPrintSlipRow, isAr)
        y += 16

        y = DrawAttendanceSummaryBar(g, leftX, y, contentW, currentPrintSlipRow, isAr)
        y += 18

        y = DrawPayslipTables(g, leftX, y, contentW, currentPrintSlipRow, isAr)
        y += 20

        y = DrawNetPayableBanner(g, leftX, y, contentW, currentPrintSlipRow, isAr)
        y += 42

        DrawPayslipSignatures(g, leftX, y, contentW, isAr)

        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Draws the company and branch on the left and title, slip number and period right-aligned at
    ''' the right edge, then an accent underline 62 below the start, whose Y is returned as the
    ''' section bottom.
    ''' </summary>
    Private Function DrawPayslipHeader(g As Graphics, leftX As Single, startY As Single, width As Single, row As DataRow, isAr As Boolean) As Single
        Dim rightX As Single = leftX + width

        ' Missing or unparseable values become 0 through SafeDec; the fallback number pads the Id
        ' to three digits, so Id 7 gives 007 and Id 1234 stays 1234, matching the grid's generated
        ' numbers.
        Dim yearVal As Integer = CInt(SafeDec(row, "year"))
        Dim monthVal As Integer = CInt(SafeDec(row, "month"))
        Dim slipId As Integer = CInt(SafeDec(row, "Id"))

        Dim slipNumber As String = SafeStr(row, "slip_number")
        If String.IsNullOrWhiteSpace(slipNumber) Then
            slipNumber = $"PS-{yearVal}{monthVal:00}-{slipId:000}"
        End If

        Dim brandLine As String = If(String.IsNullOrWhiteSpace(currentCompanyName), "ERP COMPANY", currentCompanyName)
        Dim branchVal As String = If(String.IsNullOrWhiteSpace(currentBranchName), "-", currentBranchName)
        Dim branchLine As String = If(isAr, "الفرع: ", "Branch: ") & branchVal

        Dim titleText As String = If(isAr, "قسيمة راتب", "SALARY PAYSLIP")
        ' The period is printed numerically, for example 03/2024, in both languages.
        Dim periodLine As String = If(isAr, "الفترة: ", "Period: ") & $"{monthVal:00}/{yearVal}"

        Using titleFont As New Font("Segoe UI", 15, FontStyle.Bold),
              subTitleFont As New Font("Segoe UI", 12, FontStyle.Bold),
              metaBoldFont As New Font("Segoe UI", 9.25, FontStyle.Bold),
              metaFont As New Font("Segoe UI", 8.75),
              darkBrush As New SolidBrush(Color.FromArgb(15, 23, 42)),
              grayBrush As New SolidBrush(Color.FromArgb(51, 65, 85)),
              subGrayBrush As New SolidBrush(Color.FromArgb(100, 116, 139)),
              accentBrush As New SolidBrush(Color.FromArgb(37, 99, 235)),
              accentBorderPen As New Pen(Color.FromArgb(37, 99, 235), 1.35),
              rightFormat As New StringFormat() With {.Alignment = StringAlignment.Far}

            g.DrawString(brandLine, titleFont, darkBrush, leftX, startY)
            g.DrawString(branchLine, metaFont, subGrayBrush, leftX, startY + 27)

            g.DrawString(titleText, subTitleFont, accentBrush, rightX, startY, rightFormat)
            g.DrawString(slipNumber, metaBoldFont, grayBrush, rightX, startY + 22, rightFormat)
            g.DrawString(periodLine, metaFont, subGrayBrush, rightX, startY + 39, rightFormat)

            Dim underlineY As Single = startY + 62
            g.DrawLine(accentBorderPen, leftX, underlineY, rightX, underlineY)

            Return underlineY
        End Using
    End Function

    ''' <summary>
    ''' Draws a rounded box of four label-value rows per column: four rows of 25 plus 14 give a
    ''' height of 114, with 8 above the first row and 6 below the last. Two columns split the inner
    ''' width with a 22 gap, so a width of 760 gives columns of 355.
    ''' </summary>
    Private Function DrawEmployeeDetailsCard(g As Graphics, leftX As Single, startY As Single, width As Single, row As DataRow, isAr As Boolean) As Single
        Dim padX As Single = 14
        Dim padY As Single = 8
        Dim rowHeight As Single = 25
        Dim cardH As Single = rowHeight * 4 + 14

        Dim cardRect As New RectangleF(leftX, startY, width, cardH)

        ' NoClip on the boxed texts: under Mono the print graphics places text in points but clips it
        ' to its box in hundredths of an inch, which cuts it away.
        Using cardPath As GraphicsPath = CreateRoundedRectPath(cardRect, 6),
              fillBrush As New SolidBrush(Color.FromArgb(250, 251, 253)),
              borderPen As New Pen(Color.FromArgb(203, 213, 225), 1),
              dotPen As New Pen(Color.FromArgb(226, 232, 240), 1) With {.DashStyle = Drawing2D.DashStyle.Dot},
              labelFont As New Font("Segoe UI", 8.75),
              valueFont As New Font("Segoe UI", 8.75, FontStyle.Bold),
              labelBrush As New SolidBrush(Color.FromArgb(100, 116, 139)),
              valueBrush As New SolidBrush(Color.FromArgb(15, 23, 42)),
              stringFormatLeft As New StringFormat() With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.NoClip},
              stringFormatRight As New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.NoClip}

            g.FillPath(fillBrush, cardPath)
            g.DrawPath(borderPen, cardPath)

            Dim empNameEn As String = PickLocalized(SafeStr(row, "emp_name_en"), SafeStr(row, "emp_name_ar"), isAr)
            Dim empCode As String = SafeStr(row, "emp_code")
            Dim deptVal As String = PickLocalized(SafeStr(row, "dept_en"), SafeStr(row, "dept_ar"), isAr)
            Dim desigVal As String = PickLocalized(SafeStr(row, "desig_en"), SafeStr(row, "desig_ar"), isAr)
            Dim idNum As String = SafeStr(row, "emp_id_number")
            Dim bankName As String = SafeStr(row, "bank_name")
            Dim iban As String = SafeStr(row, "iban_number")
            ' When the IBAN is blank, the bank account number is printed in its place.
            If String.IsNullOrWhiteSpace(iban) Then iban = SafeStr(row, "bank_account_no")

            Dim payDateText As String = "-"
            ' The payment date is printed in invariant culture as, for example, Mar. 5, 2024, in
            ' both languages; a null or unparseable date prints "-".
            If Not IsDBNull(row("payment_date")) AndAlso row("payment_date") IsNot Nothing Then
                Dim pd As DateTime
                If DateTime.TryParse(row("payment_date").ToString(), pd) Then
                    payDateText = pd.ToString("MMM. d, yyyy", Globalization.CultureInfo.InvariantCulture)
                End If
            End If

            Dim leftPairs As (label As String, value As String)() = {
                (If(isAr, "اسم الموظف:", "Employee Name:"), DashIfEmpty(empNameEn)),
                (If(isAr, "القسم:", "Department:"), DashIfEmpty(deptVal)),
                (If(isAr, "الهوية / الإقامة:", "National ID / Iqama:"), DashIfEmpty(idNum)),
                (If(isAr, "اسم البنك:", "Bank Name:"), DashIfEmpty(bankName))
            }
            Dim rightPairs As (label As String, value As String)() = {
                (If(isAr, "الرقم الوظيفي:", "Employee ID:"), DashIfEmpty(empCode)),
                (If(isAr, "المسمى الوظيفي:", "Designation:"), DashIfEmpty(desigVal)),
                (If(isAr, "تاريخ الصرف:", "Payment Date:"), payDateText),
                (If(isAr, "رقم الآيبان:", "Bank IBAN:"), DashIfEmpty(iban))
            }

            Dim colGap As Single = 22
            Dim colW As Single = (width - padX * 2 - colGap) / 2.0!
            Dim leftColX As Single = leftX + padX
            Dim rightColX As Single = leftColX + colW + colGap

            For i As Integer = 0 To 3
                Dim rowY As Single = startY + padY + i * rowHeight
                DrawCardFieldRow(g, leftColX, rowY, colW, rowHeight, leftPairs(i).label, leftPairs(i).value, labelFont, valueFont, labelBrush, valueBrush, stringFormatLeft, stringFormatRight, dotPen)
                DrawCardFieldRow(g, rightColX, rowY, colW, rowHeight, rightPairs(i).label, rightPairs(i).value, labelFont, valueFont, labelBrush, valueBrush, stringFormatLeft, stringFormatRight, dotPen)
            Next

            Return startY + cardH
        End Using
    End Function

    ''' <summary>
    ''' Splits the width 44 to 56 between a left-aligned label and a right-aligned bold value; a
    ''' width of 355 gives a label box of 156.2. Both boxes stop 2 short of the row height so the
    ''' dotted separator line at the bottom does not run through the text.
    ''' </summary>
    Private Sub DrawCardFieldRow(g As Graphics, x As Single, y As Single, w As Single, h As Single, labelText As String, valueText As String, lblFont As Font, valFont As Font, lblBrush As Brush, valBrush As Brush, sfLeft As StringFormat, sfRight As StringFormat, dotPen As Pen)
        Dim labelW As Single = w * 0.44F
        Dim labelRect As New RectangleF(x, y, labelW, h - 2)
        Dim valueRect As New RectangleF(x + labelW, y, w - labelW, h - 2)

        g.DrawString(labelText, lblFont, lblBrush, labelRect, sfLeft)
        g.DrawString(valueText, valFont, valBrush, valueRect, sfRight)

        g.DrawLine(dotPen, x, y + h - 2, x + w, y + h - 2)
    End Sub

    ''' <summary>
    ''' Draws five equal columns of attendance figures on a tinted rounded bar 56 high. A width of
    ''' 760 gives 152 per column, with the third centered at leftX plus 380. Total days are printed
    ''' as a whole number, other days with up to two decimals (21.5 or 22), and overtime always with
    ''' one decimal (3 gives 3.0).
    ''' </summary>
    Private Function DrawAttendanceSummaryBar(g As Graphics, leftX As Single, startY As Single, width As Single, row As DataRow, isAr As Boolean) As Single
        Dim barH As Single = 56
        Dim barRect As New RectangleF(leftX, startY, width, barH)

        Using barPath As GraphicsPath = CreateRoundedRectPath(barRect, 6),
              fillBrush As New SolidBrush(Color.FromArgb(239, 246, 255)),
              borderPen As New Pen(Color.FromArgb(191, 219, 254), 1),
              valueFont As New Font("Segoe UI", 12, FontStyle.Bold),
              unitFont As New Font("Segoe UI", 8),
              unitBrush As New SolidBrush(Color.FromArgb(71, 85, 105)),
              format As New StringFormat() With {.Alignment = StringAlignment.Center}

            g.FillPath(fillBrush, barPath)
            g.DrawPath(borderPen, barPath)

            Dim stats As (value As String, label As String, color As Color)() = {
                (CInt(SafeDec(row, "total_working_days")).ToString("0"), If(isAr, "إجمالي الأيام", "Total Days"), Color.FromArgb(37, 99, 235)),
                (SafeDec(row, "present_days").ToString("0.##"), If(isAr, "أيام العمل", "Days Worked"), Color.FromArgb(22, 163, 74)),
                (SafeDec(row, "absent_days").ToString("0.##"), If(isAr, "أيام الغياب", "Absent Days"), Color.FromArgb(220, 38, 38)),
                (SafeDec(row, "leave_days").ToString("0.##"), If(isAr, "أيام الإجازة", "Leave Days"), Color.FromArgb(217, 119, 6)),
                (SafeDec(row, "overtime_hours").ToString("0.0"), If(isAr, "الإضافي (ساعة)", "Overtime (Hrs)"), Color.FromArgb(124, 58, 237))
            }

            Dim colW As Single = width / stats.Length

            For i As Integer = 0 To stats.Length - 1
                Dim centerX As Single = leftX + colW * i + colW / 2
                Using valBrush As New SolidBrush(stats(i).color)
                    g.DrawString(stats(i).value, valueFont, valBrush, centerX, startY + 9, format)
                End Using
                g.DrawString(stats(i).label, unitFont, unitBrush, centerX, startY + 33, format)
            Next

            Return startY + barH
        End Using
    End Function

    ''' <summary>
    ''' Earnings always list basic and the four allowances, and add overtime pay or a bonus only
    ''' when above 0; deductions always list three rows. Blank rows pad the shorter list so both
    ''' tables are the same height. The totals printed are the slip's stored gross and total
    ''' deductions, not sums of the rows shown.
    ''' </summary>
    Private Function DrawPayslipTables(g As Graphics, leftX As Single, startY As Single, width As Single, row As DataRow, isAr As Boolean) As Single
        Dim colGap As Single = 18
        Dim tableW As Single = (width - colGap) / 2.0!
        Dim leftColX As Single = leftX
        Dim rightColX As Single = leftX + tableW + colGap

        Dim earnings As New List(Of (title As String, amount As Decimal?)) From {
            (If(isAr, "الراتب الأساسي", "Basic Salary"), SafeDec(row, "basic_salary")),
            (If(isAr, "بدل السكن", "Housing Allowance"), SafeDec(row, "housing_allowance")),
            (If(isAr, "بدل النقل", "Transport Allowance"), SafeDec(row, "transport_allowance")),
            (If(isAr, "بدل الطعام", "Food Allowance"), SafeDec(row, "food_allowance")),
            (If(isAr, "بدلات أخرى", "Other Allowances"), SafeDec(row, "other_allowance"))
        }

        Dim bonusVal As Decimal = SafeDec(row, "overtime_pay")
        If bonusVal > 0 Then earnings.Add((If(isAr, "أجر الإضافي", "Overtime Pay"), bonusVal))

        Dim bonusVal2 As Decimal = SafeDec(row, "bonus")
        If bonusVal2 > 0 Then earnings.Add((If(isAr, "مكافأة", "Bonus"), bonusVal2))

        Dim deductions As New List(Of (title As String, amount As Decimal?)) From {
            (If(isAr, "خصم الغياب", "Absent Deduction"), SafeDec(row, "absent_deduction")),
            (If(isAr, "استقطاع القروض / السلف", "Loan / Advance Repayment"), SafeDec(row, "loan_deduction")),
            (If(isAr, "خصومات أخرى", "Other Deductions"), SafeDec(row, "other_deductions"))
        }

        ' With both overtime and bonus above 0, earnings have 7 rows and the deductions list gets
        ' 4 blank rows to match.
        Dim maxRows As Integer = Math.Max(earnings.Count, deductions.Count)
        While earnings.Count < maxRows
            earnings.Add(("", Nothing))
        End While
        While deductions.Count < maxRows
            deductions.Add(("", Nothing))
        End While

        Dim earnHeader As String = If(isAr, "الاستحقاقات / البدلات", "EARNINGS / ALLOWANCES")
        Dim deductHeader As String = If(isAr, "الخصومات", "DEDUCTIONS")
        Dim amountHeader As String = If(isAr, "المبلغ (SAR)", "AMOUNT (SAR)")

        Dim earnH As Single = DrawSinglePayslipTable(g, leftColX, startY, tableW, earnHeader, amountHeader, earnings, If(isAr, "إجمالي الاستحقاقات", "Gross Earnings"), SafeDec(row, "gross_salary"), Color.FromArgb(37, 99, 235))
        Dim dedH As Single = DrawSinglePayslipTable(g, rightColX, startY, tableW, deductHeader, amountHeader, deductions, If(isAr, "إجمالي الخصومات", "Total Deductions"), SafeDec(row, "total_deductions"), Color.FromArgb(220, 38, 38))

        Return Math.Max(earnH, dedH)
    End Function

    ''' <summary>
    ''' Draws one two-column table split 62 to 38: a 28 header, one 25 row per item and a 28 total
    ''' row, so 5 items give 181. Rows whose amount is Nothing are drawn as empty boxes without the
    ''' column divider, which is how the padding rows look. Returns the bottom Y.
    ''' </summary>
    Private Function DrawSinglePayslipTable(g As Graphics, x As Single, startY As Single, w As Single, col1Header As String, col2Header As String, items As List(Of (title As String, amount As Decimal?)), totalLabel As String, totalAmount As Decimal, totalColor As Color) As Single
        Dim col1W As Single = w * 0.62F
        Dim col2W As Single = w - col1W
        Dim headerH As Single = 28
        Dim rowH As Single = 25
        Dim totalH As Single = 28
        Dim currentY As Single = startY

        ' NoClip on the boxed texts: under Mono the print graphics places text in points but clips it
        ' to its box in hundredths of an inch, which cuts it away.
        Using headerBrush As New SolidBrush(Color.FromArgb(248, 250, 252)),
              borderPen As New Pen(Color.FromArgb(203, 213, 225), 1),
              gridPen As New Pen(Color.FromArgb(226, 232, 240), 1),
              headerTextFont As New Font("Segoe UI", 8, FontStyle.Bold),
              rowTextFont As New Font("Segoe UI", 8.75),
              totalTextFont As New Font("Segoe UI", 8.75, FontStyle.Bold),
              darkBrush As New SolidBrush(Color.FromArgb(51, 65, 85)),
              valueBrush As New SolidBrush(Color.FromArgb(30, 41, 59)),
              totalValBrush As New SolidBrush(Color.FromArgb(15, 23, 42)),
              netValBrush As New SolidBrush(totalColor),
              centerFormat As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoClip},
              leftFormat As New StringFormat() With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.NoClip},
              rightFormat As New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoClip}

            g.FillRectangle(headerBrush, x, currentY, w, headerH)
            g.DrawRectangle(borderPen, x, currentY, w, headerH)
            g.DrawLine(borderPen, x + col1W, currentY, x + col1W, currentY + headerH)

            g.DrawString(col1Header, headerTextFont, darkBrush, New RectangleF(x + 4, currentY, col1W - 8, headerH), centerFormat)
            g.DrawString(col2Header, headerTextFont, darkBrush, New RectangleF(x + col1W + 4, currentY, col2W - 8, headerH), centerFormat)
            currentY += headerH

            For Each item In items
                g.FillRectangle(Brushes.White, x, currentY, w, rowH)
                g.DrawRectangle(gridPen, x, currentY, w, rowH)

                If item.amount.HasValue Then
                    g.DrawLine(gridPen, x + col1W, currentY, x + col1W, currentY + rowH)
                    g.DrawString(item.title, rowTextFont, valueBrush, New RectangleF(x + 10, currentY, col1W - 14, rowH), leftFormat)
                    g.DrawString(item.amount.Value.ToString("N2"), rowTextFont, valueBrush, New RectangleF(x + col1W + 4, currentY, col2W - 14, rowH), rightFormat)
                End If

                currentY += rowH
            Next

            g.FillRectangle(headerBrush, x, currentY, w, totalH)
            g.DrawRectangle(borderPen, x, currentY, w, totalH)
            g.DrawLine(borderPen, x + col1W, currentY, x + col1W, currentY + totalH)

            g.DrawString(totalLabel, totalTextFont, totalValBrush, New RectangleF(x + 10, currentY, col1W - 14, totalH), leftFormat)
            g.DrawString(totalAmount.ToString("N2"), totalTextFont, netValBrush, New RectangleF(x + col1W + 4, currentY, col2W - 14, totalH), rightFormat)
            currentY += totalH

            ' The outer edge is redrawn over the whole table with the darker border pen, covering
            ' the lighter grid lines at the edges.
            g.DrawRectangle(borderPen, x, startY, w, currentY - startY)

            Return currentY
        End Using
    End Function

    ''' <summary>
    ''' Draws the dark net-pay banner: label and payment method with status on the left, and the net
    ''' amount with a currency suffix right-aligned 16 from the right edge. The currency is measured
    ''' first and the amount placed just left of it, moved 4 to the right to close the padding
    ''' MeasureString includes.
    ''' </summary>
    Private Function DrawNetPayableBanner(g As Graphics, leftX As Single, startY As Single, width As Single, row As DataRow, isAr As Boolean) As Single
        Dim bannerH As Single = 54
        Dim rect As New RectangleF(leftX, startY, width, bannerH)

        Dim pmText As String = DashIfEmpty(SafeStr(row, "payment_method"))
        ' A blank status becomes "-" before translation, so English prints "-" while Arabic mode
        ' maps it to the generated label like any other unknown value.
        Dim statusText As String = GetDisplayStatus(DashIfEmpty(SafeStr(row, "status")))
        Dim leftLabel As String = If(isAr, "صافي الراتب المستحق", "NET PAYABLE SALARY")
        Dim subText As String = If(isAr,
            $"طريقة الدفع: {pmText} | الحالة: {statusText}",
            $"Payment Method: {pmText} | Status: {statusText}")

        Dim netStr As String = SafeDec(row, "net_salary").ToString("N2")
        Dim currencyText As String = " SAR"

        Using bgPath As GraphicsPath = CreateRoundedRectPath(rect, 6),
              bgBrush As New SolidBrush(Color.FromArgb(24, 34, 53)),
              titleFont As New Font("Segoe UI", 10.5, FontStyle.Bold),
              subFontLoc As New Font("Segoe UI", 8.25),
              amountFont As New Font("Segoe UI", 17.5, FontStyle.Bold),
              currencyFont As New Font("Segoe UI", 9.5, FontStyle.Bold),
              subFontLoc2 As New SolidBrush(Color.FromArgb(148, 163, 184)),
              amountBrush As New SolidBrush(Color.FromArgb(56, 189, 248)),
              currencyBrush As New SolidBrush(Color.FromArgb(186, 230, 253))

            g.FillPath(bgBrush, bgPath)

            g.DrawString(leftLabel, titleFont, Brushes.White, leftX + 16, startY + 10)
            g.DrawString(subText, subFontLoc, subFontLoc2, leftX + 16, startY + 30)

            Dim rightX As Single = leftX + width - 16
            Dim currencySize As SizeF = g.MeasureString(currencyText, currencyFont)
            Dim amountSize As SizeF = g.MeasureString(netStr, amountFont)

            Dim currentRight As Single = rightX
            Dim currencyX As Single = currentRight - currencySize.Width
            Dim amountX As Single = currencyX - amountSize.Width + 4

            Dim amountY As Single = startY + (bannerH - amountSize.Height) / 2
            ' The currency text is bottom-aligned with the larger amount and then raised 3.5 so
            ' both sit on roughly the same baseline.
            Dim currencyY As Single = amountY + (amountSize.Height - currencySize.Height) - 3.5F

            g.DrawString(netStr, amountFont, amountBrush, amountX, amountY)
            g.DrawString(currencyText, currencyFont, currencyBrush, currencyX, currencyY)

            Return startY + bannerH
        End Using
    End Function

    Private Sub DrawPayslipSignatures(g As Graphics, leftX As Single, startY As Single, width As Single, isAr As Boolean)
        Dim sigW As Single = 26
        Dim sigEachW As Single = (width - sigW * 2) / 3.0!

        Dim sigTitles() As String = If(isAr,
            {"أعدّه", "اعتماد الموارد البشرية / المالية", "توقيع الموظف"},
            {"Prepared By", "HR / Finance Approval", "Employee Signature"})

        Using linePen As New Pen(Color.FromArgb(148, 163, 184), 1),
              linePenDark As New Pen(Color.FromArgb(100, 116, 139), 1),
              labelFont As New Font("Segoe UI", 8.5, FontStyle.Bold),
              labelBrush As New SolidBrush(Color.FromArgb(51, 65, 85)),
              centerFormat As New StringFormat() With {.Alignment = StringAlignment.Center}

            For i As Integer = 0 To 2
                Dim sigX As Single = leftX + i * (sigEachW + sigW)
                Dim centerX As Single = sigX + sigEachW / 2

                g.DrawLine(linePen, sigX, startY, sigX + sigEachW, startY)
                g.DrawString(sigTitles(i), labelFont, labelBrush, centerX, startY + 7, centerFormat)
                g.DrawLine(linePenDark, centerX - 50, startY + 42, centerX + 50, startY + 42)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Returns an empty string for a Nothing row, a missing column, or a null or DBNull value, and
    ''' trims anything else, so callers never need their own null checks.
    ''' </summary>
    Private Shared Function SafeStr(row As DataRow, colName As String) As String
        If row Is Nothing OrElse Not row.Table.Columns.Contains(colName) Then Return ""
        Dim v = row(colName)
        Return If(v IsNot Nothing AndAlso Not IsDBNull(v), v.ToString().Trim(), "")
    End Function

    ''' <summary>
    ''' Returns 0 for a Nothing row, a missing column, a null value, or text that does not parse as
    ''' a decimal in the current culture.
    ''' </summary>
    Private Shared Function SafeDec(row As DataRow, colName As String) As Decimal
        If row Is Nothing OrElse Not row.Table.Columns.Contains(colName) Then Return 0D
        Dim v = row(colName)
        If v Is Nothing OrElse IsDBNull(v) Then Return 0D
        Dim d As Decimal = 0D
        Decimal.TryParse(v.ToString(), d)
        Return d
    End Function

    ''' <summary>
    ''' Arabic is returned only when requested and not blank; otherwise English, and if English is
    ''' blank too, Arabic anyway. So English mode with English "" and Arabic text set prints the
    ''' Arabic text rather than nothing.
    ''' </summary>
    Private Shared Function PickLocalized(enVal As String, arVal As String, isAr As Boolean) As String
        If isAr AndAlso Not String.IsNullOrWhiteSpace(arVal) Then Return arVal.Trim()
        If Not String.IsNullOrWhiteSpace(enVal) Then Return enVal.Trim()
        Return If(arVal, "").Trim()
    End Function

    ''' <summary>
    ''' Trims real values and turns null, empty or whitespace-only text into "-" so printed fields
    ''' are never blank.
    ''' </summary>
    Private Shared Function DashIfEmpty(value As String) As String
        Return If(String.IsNullOrWhiteSpace(value), "-", value.Trim())
    End Function

    ''' <summary>
    ''' Adds the Paint and Resize handlers exactly once per card; running this a second time would
    ''' attach them twice and paint each card twice.
    ''' </summary>
    Private Sub InitializeSummaryCards()
        Dim cards As Panel() = {cardTotalPanel, cardActivePanel, cardInactivePanel, cardBudgetPanel}
        For Each card As Panel In cards
            EnableDoubleBuffer(card)
            AddHandler card.Paint, AddressOf SummaryCard_Paint
            AddHandler card.Resize, AddressOf SummaryCard_Resize
        Next
        LayoutAllSummaryCards()
    End Sub

    ''' <summary>
    ''' DoubleBuffered is a protected property, so it is set through reflection from outside the
    ''' control; if that fails, the control simply stays unbuffered and may flicker.
    ''' </summary>
    Private Sub EnableDoubleBuffer(ctrl As Control)
        Try
            Dim pi = GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If pi IsNot Nothing Then pi.SetValue(ctrl, True, Nothing)
        Catch
        End Try
    End Sub

    Private Sub LayoutAllSummaryCards()
        LayoutSummaryCardLabels(cardTotalPanel, lblTotalTitle, lblTotalValue)
        LayoutSummaryCardLabels(cardActivePanel, TotalBasicValueTitle, TotalBasicValue)
        LayoutSummaryCardLabels(cardInactivePanel, TotalAllowancesTitle, lblInactiveValue)
        LayoutSummaryCardLabels(cardBudgetPanel, TotalGrossPayrollTitle, TotalGrossPayrollValue)
    End Sub

    ''' <summary>
    ''' Only the resized card's labels are re-laid out. Invalidate is needed because a Panel does
    ''' not repaint its whole surface on resize by default, and the painted frame and icon depend on
    ''' its size.
    ''' </summary>
    Private Sub SummaryCard_Resize(sender As Object, e As EventArgs)
        Dim card = TryCast(sender, Panel)
        If card Is Nothing Then Exit Sub
        If card Is cardTotalPanel Then
            LayoutSummaryCardLabels(cardTotalPanel, lblTotalTitle, lblTotalValue)
        ElseIf card Is cardActivePanel Then
            LayoutSummaryCardLabels(cardActivePanel, TotalBasicValueTitle, TotalBasicValue)
        ElseIf card Is cardInactivePanel Then
            LayoutSummaryCardLabels(cardInactivePanel, TotalAllowancesTitle, lblInactiveValue)
        ElseIf card Is cardBudgetPanel Then
            LayoutSummaryCardLabels(cardBudgetPanel, TotalGrossPayrollTitle, TotalGrossPayrollValue)
        End If
        card.Invalidate()
    End Sub

    ''' <summary>
    ''' Text width is the card width minus 88, never below 60. English starts text at 16 and leaves
    ''' the right side for the icon; Arabic starts at 72, past the icon drawn from 16 to 60. A card
    ''' 260 wide gives text from 16 to 188 in English, with the icon at 198 to 242.
    ''' </summary>
    Private Sub LayoutSummaryCardLabels(card As Panel, titleLbl As Label, valueLbl As Label)
        If card Is Nothing OrElse titleLbl Is Nothing OrElse valueLbl Is Nothing Then Exit Sub
        Dim textW As Integer = Math.Max(60, card.Width - 88)
        Dim textX As Integer = If(language = "AR", 72, 16)
        titleLbl.Location = New Point(textX, 15)
        titleLbl.Size = New Size(textW, 20)
        valueLbl.Location = New Point(textX, 36)
        valueLbl.Size = New Size(textW, 34)
    End Sub

    ''' <summary>
    ''' Builds a rounded rectangle from four corner arcs of diameter twice the radius, going
    ''' clockwise from the top-left; CloseFigure adds the straight edges. The rectangle must be at
    ''' least two radii wide and high, or the arcs overlap, which is why SummaryCard_Paint skips
    ''' cards under 20 pixels at radius 10.
    ''' </summary>
    Private Function CreateRoundedRectPath(rect As RectangleF, radius As Single) As GraphicsPath
        Dim path As New GraphicsPath()
        Dim d As Single = radius * 2
        path.AddArc(rect.X, rect.Y, d, d, 180, 90)
        path.AddArc(rect.Right - d, rect.Y, d, d, 270, 90)
        path.AddArc(rect.Right - d, rect.Bottom - d, d, d, 0, 90)
        path.AddArc(rect.X, rect.Bottom - d, d, d, 90, 90)
        path.CloseFigure()
        Return path
    End Function

    ''' <summary>
    ''' Paints each card in layers: a faint shadow offset down by 1.5, the white bordered card over
    ''' it, then a tinted circle with a line icon. The icon color and shape follow which panel is
    ''' being painted; any panel other than the first three gets the fourth style.
    ''' </summary>
    Private Sub SummaryCard_Paint(sender As Object, e As PaintEventArgs)
        Dim card = TryCast(sender, Panel)
        If card Is Nothing OrElse card.Width < 20 OrElse card.Height < 20 Then Exit Sub

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim shadowRect As New RectangleF(1.5F, 2.5F, card.Width - 4, card.Height - 5)
        Using shadowPath As GraphicsPath = CreateRoundedRectPath(shadowRect, 10),
              shadowBrush As New SolidBrush(Color.FromArgb(14, 15, 23, 42))
            e.Graphics.FillPath(shadowBrush, shadowPath)
        End Using

        Dim cardRect As New RectangleF(1, 1, card.Width - 4, card.Height - 5)
        Using cardPath As GraphicsPath = CreateRoundedRectPath(cardRect, 10),
              fillBrush As New SolidBrush(Color.White),
              borderPen As New Pen(Color.FromArgb(226, 232, 240), 1)
            e.Graphics.FillPath(fillBrush, cardPath)
            e.Graphics.DrawPath(borderPen, cardPath)
        End Using

        Dim iconType As Integer = 0
        Dim iconBgColor As Color
        Dim iconStrokeColor As Color

        If card Is cardTotalPanel Then
            iconBgColor = Color.FromArgb(224, 242, 254)
            iconStrokeColor = Color.FromArgb(56, 189, 248)
            iconType = 0
        ElseIf card Is cardActivePanel Then
            iconBgColor = Color.FromArgb(220, 252, 231)
            iconStrokeColor = Color.FromArgb(34, 197, 94)
            iconType = 1
        ElseIf card Is cardInactivePanel Then
            iconBgColor = Color.FromArgb(254, 243, 199)
            iconStrokeColor = Color.FromArgb(245, 158, 11)
            iconType = 2
        Else
            iconBgColor = Color.FromArgb(243, 232, 255)
            iconStrokeColor = Color.FromArgb(124, 58, 237)
            iconType = 3
        End If

        Dim iconSize As Single = 44.0F
        ' The icon goes on the left in Arabic and on the right otherwise, the opposite side from
        ' where LayoutSummaryCardLabels starts the text.
        Dim iconX As Single = If(language = "AR", 16, card.Width - iconSize - 18)
        Dim iconY As Single = (card.Height - iconSize) / 2 - 1
        Dim iconRect As New RectangleF(iconX, iconY, iconSize, iconSize)

        Using ellipseBrush As New SolidBrush(iconBgColor)
            e.Graphics.FillEllipse(ellipseBrush, iconRect)
        End Using

        Dim cx As Single = iconRect.X + iconSize / 2
        Dim cy As Single = iconRect.Y + iconSize / 2

        Using iconPen As New Pen(iconStrokeColor, 1.7) With {
            .StartCap = Drawing2D.LineCap.Round,
            .EndCap = Drawing2D.LineCap.Round,
            .LineJoin = Drawing2D.LineJoin.Round
        }

            Select Case iconType
                Case 0 ' Total Employees / people-style icon
                    e.Graphics.DrawEllipse(iconPen, cx - 6.5F, cy - 6.5F, 6, 6)
                    e.Graphics.DrawArc(iconPen, cx - 9, cy + 1.5F, 11, 7, 180, 180)
                    e.Graphics.DrawArc(iconPen, cx + 0.5F, cy - 5.5F, 5, 5, -90, 200)
                    e.Graphics.DrawArc(iconPen, cx + 1.5F, cy + 2, 7.5F, 6, 240, 110)
                Case 1 ' Total Basic / wallet-style icon
                    e.Graphics.DrawRectangle(iconPen, cx - 8.5F, cy - 5.5F, 17, 11)
                    e.Graphics.DrawEllipse(iconPen, cx - 2.5F, cy - 2.5F, 5, 5)
                Case 2 ' Total Allowances / plus in circle
                    e.Graphics.DrawEllipse(iconPen, cx - 7.5F, cy - 7.5F, 15, 15)
                    e.Graphics.DrawLine(iconPen, cx, cy - 4, cx, cy + 4)
                    e.Graphics.DrawLine(iconPen, cx - 4, cy, cx + 4, cy)
                Case 3 ' Total Gross Payroll / banknote-style icon
                    e.Graphics.DrawRectangle(iconPen, cx - 8.5F, cy - 5.5F, 17, 11)
                    e.Graphics.DrawEllipse(iconPen, cx - 2.5F, cy - 2.5F, 5, 5)
                    e.Graphics.DrawLine(iconPen, cx - 6, cy, cx - 5, cy)
                    e.Graphics.DrawLine(iconPen, cx + 5, cy, cx + 6, cy)
            End Select
        End Using
    End Sub

    ''' <summary>
    ''' After initialization, every change to the search text requeries at once, one query per
    ''' keystroke.
    ''' </summary>
    Private Sub search_txt_TextChanged(sender As Object, e As EventArgs) Handles search_txt.TextChanged
        If Not isInitializing Then datafetch()
    End Sub

    Private Sub search_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles search_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter reruns the query; suppressing the key press stops the single-line text box
            ' from beeping.
            e.SuppressKeyPress = True
            datafetch()
        End If
    End Sub

    ''' <summary>
    ''' Ignored while Load binds the combo; afterwards, every period change requeries.
    ''' </summary>
    Private Sub Period_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Period_comb.SelectedIndexChanged
        If Not isInitializing Then datafetch()
    End Sub

    ''' <summary>
    ''' Ignored while Load binds the combo; afterwards, every department change requeries.
    ''' </summary>
    Private Sub department_combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles department_combo.SelectedIndexChanged
        If Not isInitializing Then datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works from any focused control because Load turns on KeyPreview.
    ''' </summary>
    Private Sub Employee_salaryDetailsForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
