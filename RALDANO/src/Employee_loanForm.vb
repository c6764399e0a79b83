Imports System.Data.SqlClient

Public Class Employee_loanForm

    ''' <summary>
    ''' One data helper whose cmd serves every query here. Parameters build up on that single
    ''' command, so each method clears them before adding its own, and each statement must run
    ''' before another method starts adding.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Supplies the grid's action columns. The grid events look for them by the names "btn" and
    ''' "delBtn".
    ''' </summary>
    Dim buttonsClass As New Class_buttons

    ' Shared session variables
    Dim CompanyId As Integer = 0
    Dim BranchId As Integer = 0
    Dim UserId As Integer = 0
    ''' <summary>
    ''' Kept as text from the shared data. It is used as a filter or as a parameter only when it
    ''' parses to a positive integer.
    ''' </summary>
    Dim financial_Year As String = ""
    Dim language As String = ""

    ''' <summary>
    ''' Permission text set by LoadPermission. The action handlers read it again and treat an empty
    ''' value as "full permission".
    ''' </summary>
    Dim userPermission As String = ""
    ''' <summary>
    ''' 0 means the panel holds a new loan and savebtn inserts it. A positive value is the Id of the
    ''' loaded row, and savebtn updates that row.
    ''' </summary>
    Dim id_number As Integer = 0
    ''' <summary>
    ''' While True, datafetch and CalculateBalance return at once. This stops the many change events
    ''' raised while combos and textboxes are filled from querying the database or computing a
    ''' balance from half-loaded values.
    ''' </summary>
    Dim isLoading As Boolean = False

    ''' <summary>
    ''' Returns the company/branch SQL fragment that every query here appends after AND or WHERE. A
    ''' CompanyId of 0 means the session values have not been copied yet, so they are loaded first.
    ''' Class_db_selection builds the fragment itself and receives only the alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If CompanyId = 0 Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session values into fields once. The rest of the form reads only these fields, so
    ''' later changes in Class_sharedData go unseen until this runs again.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        financial_Year = Class_sharedData.financialYear
    End Sub

    ''' <summary>
    ''' Turns the stored financial year into an insert/update parameter. For example, "3" gives 3,
    ''' while "0", an empty string or non-numeric text gives DBNull, so the column is written as
    ''' NULL.
    ''' </summary>
    Private Function GetFinancialYearParam() As Object
        Dim fyId As Integer = 0
        If Integer.TryParse(financial_Year, fyId) AndAlso fyId > 0 Then
            Return fyId
        Else
            Return DBNull.Value
        End If
    End Function

    ' ==========================================
    ' LOAD & INITIALIZATION
    ' ==========================================
    Private Sub employee_loanForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's KeyDown handler receive Escape even when a child control has
        ' focus.
        Me.KeyPreview = True
        ' Set before any control is filled. Setting DataSource, SelectedIndex and picker values
        ' below then does not start datafetch through the filter event handlers; the one real
        ' fetch happens at the end.
        isLoading = True
        ' Must run before ApplyLanguage and the loaders, since all of them branch on language and
        ' use the company/branch filter.
        InitializeSharedData()
        ApplyLanguage()
        LoadPermission()
        themes()
        LoadEmployees()
        LoadPaymentMethods()
        LoadStatusDropdowns()

        ' Default date settings
        loanDate_picker.Value = DateTime.Today
        ' The default filter range runs from the first day of the current month to today. On the
        ' 17th, for example, it covers days 1 to 17.
        filterFrom_picker.Value = New DateTime(DateTime.Today.Year, DateTime.Today.Month, 1)
        filterTo_picker.Value = DateTime.Today

        ' Cleared only after every default is in place. From here on, filter and textbox changes
        ' trigger datafetch and CalculateBalance.
        isLoading = False

        ' Sync missing journal entries for past records
        ClassPayrollAccounting.SyncMissingVouchers()

        ' clear runs before datafetch so the panel starts as a new record when the grid is first
        ' loaded.
        clear()
        datafetch()
    End Sub

    ''' <summary>
    ''' Sets captions and layout direction for "AR". Any other language value gets English. The save
    ''' caption follows id_number, which is still 0 during Load, so it reads Save; clear and getData
    ''' reset it later.
    ''' </summary>
    Private Sub ApplyLanguage()
        If language = "AR" Then
            Headerlabel.Text = "إدارة قروض وسلف الموظفين"
            Label_employee.Text = "الموظف:"
            Label_loanDate.Text = "تاريخ القرض:"
            Label_status.Text = "الحالة:"
            Label_loanAmount.Text = "مبلغ القرض:"
            Label_monthlyDeduction.Text = "الخصم الشهري:"
            Label_totalRepaid.Text = "إجمالي المسدد:"
            Label_balance.Text = "المتبقي:"
            Label_paymentMethod.Text = "طريقة الصرف:"
            Label_voucherNo.Text = "رقم السند:"
            Label_reason.Text = "السبب / البيان:"

            Label_filterStatus.Text = "الحالة:"
            Label_filterEmp.Text = "الموظف:"
            Label_filterFrom.Text = "من:"
            Label_filterTo.Text = "إلى:"
            allDates_check.Text = "كل التواريخ"

            savebtn.Text = If(id_number > 0, "تعديل", "حفظ")
            refresh_btn.Text = "جديد"
            exitbtn.Text = "خروج"
            quickRepay_btn.Text = "سداد دفعة"
            closeLoan_btn.Text = "إغلاق القرض"

            ' Arabic mirrors the whole form so labels and inputs read right to left.
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
        Else
            Headerlabel.Text = "Employee Loan Management"
            Label_employee.Text = "Employee:"
            Label_loanDate.Text = "Loan Date:"
            Label_status.Text = "Status:"
            Label_loanAmount.Text = "Loan Amount:"
            Label_monthlyDeduction.Text = "Monthly Deduction:"
            Label_totalRepaid.Text = "Total Repaid:"
            Label_balance.Text = "Remaining Balance:"
            Label_paymentMethod.Text = "Payment Method:"
            Label_voucherNo.Text = "Voucher No:"
            Label_reason.Text = "Reason / Notes:"

            Label_filterStatus.Text = "Status:"
            Label_filterEmp.Text = "Employee:"
            Label_filterFrom.Text = "From:"
            Label_filterTo.Text = "To:"
            allDates_check.Text = "All Dates"

            savebtn.Text = If(id_number > 0, "Update", "Save")
            refresh_btn.Text = "New"
            exitbtn.Text = "Exit"
            quickRepay_btn.Text = "Quick Repay"
            closeLoan_btn.Text = "Close Loan"

            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
        End If
    End Sub

    ' ==========================================
    ' PERMISSIONS & THEME
    ' ==========================================
    Private Sub LoadPermission()
        ' Looks up the screen permission under "Employee Loan". If that comes back empty, it tries
        ' "Loan Management". The three action buttons are then enabled to match.
        Try
            Dim cp As New ClassPermission()
            userPermission = cp.GetPermission("Employee Loan")
            If String.IsNullOrEmpty(userPermission) Then
                userPermission = cp.GetPermission("Loan Management")
            End If

            ' The comparison is trimmed and case-insensitive. An empty or unknown value falls to
            ' Case Else and enables everything. If both lookups return Nothing, Trim throws and
            ' the Catch below locks the buttons instead.
            Select Case userPermission.Trim().ToLower()
                Case "deny", "read"
                    savebtn.Enabled = False
                    quickRepay_btn.Enabled = False
                    closeLoan_btn.Enabled = False
                Case "modify", "full permission"
                    savebtn.Enabled = True
                    quickRepay_btn.Enabled = True
                    closeLoan_btn.Enabled = True
                ' "add" may create loans but not change existing ones, so repay and close stay
                ' disabled.
                Case "add"
                    savebtn.Enabled = True
                    quickRepay_btn.Enabled = False
                    closeLoan_btn.Enabled = False
                Case Else
                    savebtn.Enabled = True
                    quickRepay_btn.Enabled = True
                    closeLoan_btn.Enabled = True
            End Select
        Catch ex As Exception
            ' Any failure becomes deny, which the action handlers later treat as read-only.
            userPermission = "deny"
            savebtn.Enabled = False
            quickRepay_btn.Enabled = False
            closeLoan_btn.Enabled = False
        End Try
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(refresh_btn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleButton(quickRepay_btn, "primary")
        ClassThemeManager.StyleButton(closeLoan_btn, "info")
        ' Grid styling is applied once here, before the first datafetch binds data.
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ' ==========================================
    ' DROPDOWN LOADERS
    ' ==========================================
    Private Sub LoadEmployees()
        Try
            obj.cmd.Parameters.Clear()
            Dim nameExpr As String
            ' Both employee combos come from one query of active employees (status = 1) in the
            ' current company/branch. In Arabic, each name part falls back to its Latin column
            ' when the Arabic one is NULL. In English, a NULL part becomes an empty string.
            ' LTRIM/RTRIM remove the joining space when one part is empty, so a record with only a
            ' first name shows no trailing space.
            If language = "AR" Then
                nameExpr = "LTRIM(RTRIM(ISNULL([fistname_ar], [fistname]) + ' ' + ISNULL([lastname_ar], [lastname])))"
            Else
                nameExpr = "LTRIM(RTRIM(ISNULL([fistname], '') + ' ' + ISNULL([lastname], '')))"
            End If

            Dim query As String = "SELECT [Id], [employeeId] + ' - ' + " & nameExpr & " AS [EmpDisplay] " &
                                  "FROM [employee_master] WHERE [status] = 1 AND " & GetCompanyBranchFilter("") & " ORDER BY [employeeId]"
            ' The same Id column becomes SelectedValue in both combos.
            Dim dt As DataTable = obj.gettable(query)

            ' For the ENTRY form 'employee_comb'
            employee_comb.DataSource = dt
            employee_comb.DisplayMember = "EmpDisplay"
            employee_comb.ValueMember = "Id"
            employee_comb.SelectedIndex = -1 ' Starts empty for safe entry selection

            ' For the FILTER combo
            Dim filterDt As DataTable = dt.Copy()
            ' A pseudo-row with Id 0 at index 0 stands for "no employee filter". datafetch skips
            ' the employee condition when SelectedIndex is 0 and also rejects Ids of 0 or less.
            Dim allRow As DataRow = filterDt.NewRow()
            allRow("Id") = 0
            allRow("EmpDisplay") = If(language = "AR", "الكل", "All")
            filterDt.Rows.InsertAt(allRow, 0)

            filterEmployee_comb.DataSource = filterDt
            filterEmployee_comb.DisplayMember = "EmpDisplay"
            filterEmployee_comb.ValueMember = "Id"
            filterEmployee_comb.SelectedIndex = 0

        Catch ex As Exception
            ' If the query fails, the combos are never bound. savebtn then refuses to save because
            ' no employee can be selected.
            MsgBox("Error loading employees: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Lists the three methods in the current language. The database always receives the English
    ''' name through ToDbPaymentMethod, so every Arabic caption here must also be mapped there.
    ''' </summary>
    Private Sub LoadPaymentMethods()
        Dim paymentMethods() As String = {"Cash", "Bank Transfer", "Cheque"}
        paymentMethod_comb.Items.Clear()
        For Each m As String In paymentMethods
            Dim displayMethod As String = m ' Default English name
            If language = "AR" Then
                Select Case m
                    Case "Cash" : displayMethod = "نقدي"
                    Case "Bank Transfer" : displayMethod = "تحويل بنكي"
                    Case "Cheque" : displayMethod = "شيك"
                End Select
            End If
            paymentMethod_comb.Items.Add(displayMethod)
        Next
        ' Index 0, Cash, is the default for new entries and the fallback in getData.
        paymentMethod_comb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills the entry and filter status lists with the same four statuses in the same order. The
    ''' filter list has an extra "All" entry at index 0, so filter index n matches entry index n-1.
    ''' </summary>
    Private Sub LoadStatusDropdowns()
        Dim loanStatuses() As String = {"Active", "Closed", "Suspended", "Cancelled"}

        ' Clear items before adding
        status_comb.Items.Clear()
        ' Both lists are cleared first so calling this again does not add the statuses twice.
        filterStatus_comb.Items.Clear()
        ' datafetch treats index 0 as "no status filter".
        filterStatus_comb.Items.Add(If(language = "AR", "الكل", "All"))

        For Each st As String In loanStatuses
            Dim displaySt As String = st ' Default English name
            If language = "AR" Then
                Select Case st
                    Case "Active" : displaySt = "نشط"
                    Case "Closed" : displaySt = "مغلق"
                    Case "Suspended" : displaySt = "معلق"
                    Case "Cancelled" : displaySt = "ملغي"
                End Select
            End If
            status_comb.Items.Add(displaySt)
            filterStatus_comb.Items.Add(displaySt)
        Next

        ' Index 0 is Active, the default status for new loans.
        status_comb.SelectedIndex = 0
        filterStatus_comb.SelectedIndex = 0
    End Sub

    ' ==========================================
    ' FORM LOGIC
    ' ==========================================
    Sub clear()
        ' Resetting id_number to 0 switches savebtn to insert mode. A finished save, deleting the
        ' loaded row, the New button and Escape all lead here.
        id_number = 0
        loanDate_picker.Value = DateTime.Today
        employee_comb.SelectedIndex = -1
        status_comb.SelectedIndex = 0
        paymentMethod_comb.SelectedIndex = 0

        ' Setting these texts raises TextChanged and therefore CalculateBalance. Because id_number
        ' is already 0, the auto-close step cannot fire.
        loanAmount_txt.Text = "0.00"
        monthlyDeduction_txt.Text = "0.00"
        totalRepaid_txt.Text = "0.00"
        balance_txt.Text = "0.00"
        voucherNo_txt.Text = ""
        reason_txt.Text = ""

        ' Set directly rather than through ApplyLanguage because only this caption depends on the
        ' mode.
        savebtn.Text = If(language = "AR", "حفظ", "Save")
        employee_comb.Focus()
    End Sub

    ''' <summary>
    ''' Recomputes the panel's remaining balance from the two textboxes, counting unparsable text as
    ''' 0. For example, loan "1500" with repaid "abc" shows 1,500.00. N2 adds thousands separators,
    ''' unlike the F2 format used when a record is loaded.
    ''' </summary>
    Private Sub CalculateBalance()
        If isLoading Then Return

        Dim amt As Decimal = 0D
        Dim repaid As Decimal = 0D
        Decimal.TryParse(loanAmount_txt.Text.Trim(), amt)
        Decimal.TryParse(totalRepaid_txt.Text.Trim(), repaid)

        Dim bal As Decimal = amt - repaid
        balance_txt.Text = bal.ToString("N2")

        ' Auto-close logic on form balance change
        If amt > 0 AndAlso repaid >= amt AndAlso id_number > 0 Then
            ' When a saved loan is fully repaid on screen, the status combo switches to Closed;
            ' for example, loan 1000 with repaid 1000 or 1200 and id_number 7. Only the combo
            ' changes, and the database follows when the user saves. Lowering the repaid amount
            ' afterwards does not switch the status back.
            Dim closedStatus As String = If(language = "AR", "مغلق", "Closed")
            ' Compares against the translated caption because the combo holds display text, not
            ' stored values.
            If Not status_comb.SelectedItem Is Nothing AndAlso status_comb.SelectedItem.ToString() <> closedStatus Then
                status_comb.SelectedItem = closedStatus
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both textboxes, since the balance depends on both.
    ''' </summary>
    Private Sub loanAmount_txt_TextChanged(sender As Object, e As EventArgs) Handles loanAmount_txt.TextChanged, totalRepaid_txt.TextChanged
        CalculateBalance()
    End Sub

    ' ==========================================
    ' DATABASE HELPER CONVERSIONS
    ' ==========================================
    Private Function ToDbStatus(displayStatus As String) As String
        ' Maps a status caption in either language back to its stored English value. Any other
        ' text is passed through trimmed, so an unexpected stored value stays as it is.
        Select Case displayStatus.Trim()
            Case "نشط", "Active" : Return "Active"
            Case "مغلق", "Closed" : Return "Closed"
            Case "معلق", "Suspended" : Return "Suspended"
            Case "ملغي", "Cancelled" : Return "Cancelled"
            Case Else : Return displayStatus.Trim()
        End Select
    End Function

    ''' <summary>
    ''' Used when loading a row. Known stored values get Arabic captions. Unknown values, and every
    ''' value in English mode, come back unchanged, so getData can see that they are not in the
    ''' list.
    ''' </summary>
    Private Function ToDisplayStatus(dbStatus As String) As String
        If language = "AR" Then
            Select Case dbStatus.Trim()
                Case "Active" : Return "نشط"
                Case "Closed" : Return "مغلق"
                Case "Suspended" : Return "معلق"
                Case "Cancelled" : Return "ملغي"
                Case Else : Return dbStatus
            End Select
        Else
            Return dbStatus
        End If
    End Function

    ''' <summary>
    ''' Payment-method counterpart of ToDbStatus, used only when saving.
    ''' </summary>
    Private Function ToDbPaymentMethod(displayMethod As String) As String
        Select Case displayMethod.Trim()
            Case "نقدي", "Cash" : Return "Cash"
            Case "تحويل بنكي", "Bank Transfer" : Return "Bank Transfer"
            Case "شيك", "Cheque" : Return "Cheque"
            Case Else : Return displayMethod.Trim()
        End Select
    End Function

    ''' <summary>
    ''' Reverse mapping used by getData. An unknown stored method is returned as is, and getData
    ''' then falls back to the first list entry.
    ''' </summary>
    Private Function ToDisplayPaymentMethod(dbMethod As String) As String
        If language = "AR" Then
            Select Case dbMethod.Trim()
                Case "Cash" : Return "نقدي"
                Case "Bank Transfer" : Return "تحويل بنكي"
                Case "Cheque" : Return "شيك"
                Case Else : Return dbMethod
            End Select
        Else
            Return dbMethod
        End If
    End Function

    ' ==========================================
    ' DATA FETCH & GRID POPULATION
    ' ==========================================
    Sub datafetch()
        ' Rebuilds the grid query from the current filters and runs it. Every filter control calls
        ' this, so each keystroke in search_txt and each picker change queries the database again.
        ' It returns at once while isLoading is set.
        If isLoading Then Return
        Try
            ' Removes parameters left on the shared command by the previous statement before this
            ' query adds its own.
            obj.cmd.Parameters.Clear()

            Dim nameExpr As String
            ' Same name rules as LoadEmployees, but qualified with the em alias because of the
            ' join.
            If language = "AR" Then
                nameExpr = "LTRIM(RTRIM(ISNULL(em.[fistname_ar], em.[fistname]) + ' ' + ISNULL(em.[lastname_ar], em.[lastname])))"
            Else
                nameExpr = "LTRIM(RTRIM(ISNULL(em.[fistname], '') + ' ' + ISNULL(em.[lastname], '')))"
            End If

            Dim query As String = ""
            ' The two branches differ only in the column aliases, which become the grid headers.
            ' Id, employee, company and branch keep their raw names in both, because the grid code
            ' and the action handlers find those columns by name.
            If language = "AR" Then
                query = "SELECT el.[Id], " &
                        "em.[employeeId] AS [الرقم الوظيفي], " &
                        nameExpr & " AS [اسم الموظف], " &
                        "CONVERT(VARCHAR(10), el.[loan_date], 120) AS [تاريخ القرض], " &
                        "el.[loan_amount] AS [مبلغ القرض], " &
                        "el.[monthly_deduction] AS [الخصم الشهري], " &
                        "el.[total_repaid] AS [المسدد], " &
                        "(el.[loan_amount] - el.[total_repaid]) AS [المتبقي], " &
                        "el.[payment_method] AS [طريقة الصرف], " &
                        "ISNULL(el.[voucher_no], '') AS [رقم السند], " &
                        "el.[status] AS [الحالة], " &
                        "ISNULL(el.[reason], '') AS [السبب / البيان], " &
                        "CONVERT(VARCHAR(10), el.[date_created], 120) AS [تاريخ الإنشاء], " &
                        "el.[employee], el.[company], el.[branch] " &
                        "FROM [employee_loan] el " &
                        "INNER JOIN [employee_master] em ON el.[employee] = em.[Id] " &
                        "WHERE " & GetCompanyBranchFilter("el")
            Else
                query = "SELECT el.[Id], " &
                        "em.[employeeId] AS [Employee ID], " &
                        nameExpr & " AS [Employee Name], " &
                        "CONVERT(VARCHAR(10), el.[loan_date], 120) AS [Loan Date], " &
                        "el.[loan_amount] AS [Loan Amount], " &
                        "el.[monthly_deduction] AS [Monthly Deduction], " &
                        "el.[total_repaid] AS [Total Repaid], " &
                        "(el.[loan_amount] - el.[total_repaid]) AS [Remaining Balance], " &
                        "el.[payment_method] AS [Payment Method], " &
                        "ISNULL(el.[voucher_no], '') AS [Voucher No], " &
                        "el.[status] AS [Status], " &
                        "ISNULL(el.[reason], '') AS [Reason], " &
                        "CONVERT(VARCHAR(10), el.[date_created], 120) AS [Date Created], " &
                        "el.[employee], el.[company], el.[branch] " &
                        "FROM [employee_loan] el " &
                        "INNER JOIN [employee_master] em ON el.[employee] = em.[Id] " &
                        "WHERE " & GetCompanyBranchFilter("el")
            End If

            ' Only a positive numeric financial year restricts the rows. Otherwise loans from all
            ' years are listed.
            Dim fyId As Integer = 0
            If Integer.TryParse(financial_Year, fyId) AndAlso fyId > 0 Then
                obj.cmd.Parameters.AddWithValue("@financial_year", fyId)
                query &= " AND el.[financial_year] = @financial_year"
            End If

            ' Filters
            Dim filterEmpId As Integer = 0
            ' Index 0 is the "All" pseudo-row, so it adds no employee condition.
            If filterEmployee_comb.SelectedIndex > 0 AndAlso Not filterEmployee_comb.SelectedValue Is Nothing Then
                If Integer.TryParse(filterEmployee_comb.SelectedValue.ToString(), filterEmpId) AndAlso filterEmpId > 0 Then
                    obj.cmd.Parameters.AddWithValue("@filterEmpId", filterEmpId)
                    query &= " AND el.[employee] = @filterEmpId"
                End If
            End If

            ' Matches either the stored English value or the caption as shown. Rows whose status
            ' was stored in the display language therefore still match when filtering in Arabic.
            If filterStatus_comb.SelectedIndex > 0 Then
                Dim filterStatus As String = ToDbStatus(filterStatus_comb.SelectedItem.ToString())
                obj.cmd.Parameters.AddWithValue("@filterStatus", filterStatus)
                obj.cmd.Parameters.AddWithValue("@filterStatusDisplay", filterStatus_comb.SelectedItem.ToString())
                query &= " AND (el.[status] = @filterStatus OR el.[status] = @filterStatusDisplay)"
            End If

            ' Dates are passed as yyyy-MM-dd text, and BETWEEN includes both ends. Loan dates
            ' saved by this form have no time part, so a loan dated on the To day is included.
            If Not allDates_check.Checked Then
                obj.cmd.Parameters.AddWithValue("@fromDate", filterFrom_picker.Value.ToString("yyyy-MM-dd"))
                obj.cmd.Parameters.AddWithValue("@toDate", filterTo_picker.Value.ToString("yyyy-MM-dd"))
                query &= " AND (el.[loan_date] BETWEEN @fromDate AND @toDate)"
            End If

            ' One pattern is tested against the employee code, both name spellings, the voucher
            ' number and the reason. For example, typing "12" finds employee codes and vouchers
            ' that contain 12.
            Dim srchTxt As String = search_txt.Text.Trim()
            If Not String.IsNullOrWhiteSpace(srchTxt) Then
                obj.cmd.Parameters.AddWithValue("@search", "%" & srchTxt & "%")
                query &= " AND (em.[employeeId] LIKE @search " &
                         " OR em.[fistname] LIKE @search " &
                         " OR em.[lastname] LIKE @search " &
                         " OR em.[fistname_ar] LIKE @search " &
                         " OR em.[lastname_ar] LIKE @search " &
                         " OR el.[voucher_no] LIKE @search " &
                         " OR el.[reason] LIKE @search)"
            End If

            ' Latest loan date first; Id DESC puts the most recently entered loan first among
            ' loans on the same day.
            query &= " ORDER BY el.[loan_date] DESC, el.[Id] DESC"
            ' The result is read back through obj.dt below rather than from the return value.
            obj.gettable(query)

            ' Unbinding and refreshing first drops the previous table's columns before the new
            ' table is bound.
            If Not obj.dt Is Nothing AndAlso obj.dt.Rows.Count > 0 Then
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt

                ' Action columns are added after binding so they sit beside the data columns. The
                ' three key columns are hidden but stay in the rows, so code can still read them.
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
                If records_Gridview.Columns.Contains("employee") Then records_Gridview.Columns("employee").Visible = False
                If records_Gridview.Columns.Contains("company") Then records_Gridview.Columns("company").Visible = False
                If records_Gridview.Columns.Contains("branch") Then records_Gridview.Columns("branch").Visible = False

                ' Fill would also stretch the button columns, so they are pinned to a fixed width
                ' below.
                records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                If records_Gridview.Columns.Contains("btn") Then
                    records_Gridview.Columns("btn").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    records_Gridview.Columns("btn").Width = 70
                End If
                If records_Gridview.Columns.Contains("delBtn") Then
                    records_Gridview.Columns("delBtn").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    records_Gridview.Columns("delBtn").Width = 70
                End If
            Else
                ' An empty result unbinds the grid rather than showing an empty table.
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading loan data: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    ' ==========================================
    ' SAVE / INSERT / UPDATE
    ' ==========================================
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        ' Validates the panel and warns about an existing open loan. It then checks permission and
        ' either inserts (id_number 0) or updates (id_number > 0), and posts the accounting
        ' voucher. Any exception is reported, and the panel keeps its contents.
        Try
            ' Input validations
            If employee_comb.SelectedValue Is Nothing OrElse employee_comb.SelectedIndex = -1 Then
                MessageBox.Show(If(language = "AR", "يرجى تحديد الموظف", "Please select an employee"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                employee_comb.Focus() : Return
            End If

            Dim empId As Integer = 0
            ' Also rejects an employee Id that fails to parse or is not positive.
            If Not Integer.TryParse(employee_comb.SelectedValue.ToString(), empId) OrElse empId <= 0 Then
                MessageBox.Show(If(language = "AR", "يرجى تحديد موظف صالح", "Please select a valid employee"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                employee_comb.Focus() : Return
            End If

            Dim loanAmount As Decimal = 0D
            ' The loan amount must be a positive number. Monthly deduction and repaid amount, read
            ' below, fall back to 0 when they cannot be parsed.
            If Not Decimal.TryParse(loanAmount_txt.Text.Trim(), loanAmount) OrElse loanAmount <= 0 Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال مبلغ قرض صحيح أكبر من الصفر", "Please enter a valid loan amount greater than zero"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                loanAmount_txt.Focus() : Return
            End If

            Dim monthlyDeduction As Decimal = 0D
            Decimal.TryParse(monthlyDeduction_txt.Text.Trim(), monthlyDeduction)
            Dim totalRepaid As Decimal = 0D
            Decimal.TryParse(totalRepaid_txt.Text.Trim(), totalRepaid)

            ' A missing or zero deduction defaults to the whole remaining balance and is written
            ' back so the user sees it. For example, loan 1200 with 200 repaid gives 1000.00. When
            ' nothing remains, the deduction is saved as entered.
            If monthlyDeduction <= 0 AndAlso (loanAmount - totalRepaid) > 0 Then
                monthlyDeduction = loanAmount - totalRepaid
                monthlyDeduction_txt.Text = monthlyDeduction.ToString("F2")
            End If

            ' The time of day is dropped so stored loan dates compare cleanly with the date-only
            ' filter range.
            Dim loanDate As DateTime = loanDate_picker.Value.Date
            ' These defaults apply only when a combo has nothing selected.
            Dim status As String = "Active"
            If Not status_comb.SelectedItem Is Nothing Then
                status = ToDbStatus(status_comb.SelectedItem.ToString())
            End If

            Dim paymentMethod As String = "Cash"
            If Not paymentMethod_comb.SelectedItem Is Nothing Then
                paymentMethod = ToDbPaymentMethod(paymentMethod_comb.SelectedItem.ToString())
            End If

            Dim voucherNo As String = voucherNo_txt.Text.Trim()
            Dim reason As String = reason_txt.Text.Trim()

            ' Only new loans with status Active are checked for an existing open loan. Edits, and
            ' new loans with other statuses, skip the check.
            If id_number = 0 AndAlso status = "Active" Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@emp", empId)
                ' Finds this employee's Active loans that still owe money, in any financial year
                ' of the current company/branch.
                Dim sqlCheck As String = "SELECT [Id], [loan_amount], [total_repaid] FROM [employee_loan] WHERE [employee] = @emp AND [status] = 'Active' AND ([loan_amount] - [total_repaid]) > 0 AND " & GetCompanyBranchFilter("")
                Dim dtCheck As DataTable = obj.gettable(sqlCheck)
                If Not dtCheck Is Nothing AndAlso dtCheck.Rows.Count > 0 Then
                    Dim outstanding As Decimal = 0D
                    ' Sums what is still owed, and the user may still continue. For example, loans
                    ' of 500 with 100 repaid and 300 with nothing repaid give 700.00.
                    For Each r As DataRow In dtCheck.Rows
                        Dim amt As Decimal = Convert.ToDecimal(r("loan_amount"))
                        Dim rep As Decimal = Convert.ToDecimal(r("total_repaid"))
                        outstanding += (amt - rep)
                    Next

                    Dim warningMsg As String = If(language = "AR",
                        $"هذا الموظف لديه بالفعل سلفة/قرض نشط برصيد متبقي ({outstanding:N2})! هل ترغب في إنشاء قرض جديد له؟",
                        $"This employee already has an active loan with an outstanding balance of ({outstanding:N2})! Do you want to create a new loan anyway?")

                    If MsgBox(warningMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Existing Active Loan") = MsgBoxResult.No Then
                        Return
                    End If
                End If
            End If

            ' An empty permission counts as full permission, matching the Case Else branch in
            ' LoadPermission.
            Dim tempPerm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

            ' Adding is refused only for deny and read. Every other value, including add, may
            ' insert.
            If id_number = 0 Then
                ' ADD
                If tempPerm = "deny" OrElse tempPerm = "read" Then
                    MessageBox.Show(If(language = "AR", "ليس لديك صلاحية للحفظ!", "Permission Denied to Save!"), "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If

                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    ' NULL when no valid financial year is set.
                    obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())
                    obj.cmd.Parameters.AddWithValue("@employee", empId)
                    obj.cmd.Parameters.AddWithValue("@loan_amount", loanAmount)
                    obj.cmd.Parameters.AddWithValue("@loan_date", loanDate)
                    obj.cmd.Parameters.AddWithValue("@monthly_deduction", monthlyDeduction)
                    obj.cmd.Parameters.AddWithValue("@total_repaid", totalRepaid)
                    ' An empty reason or voucher number is stored as NULL rather than as an empty
                    ' string.
                    obj.cmd.Parameters.AddWithValue("@reason", If(Not String.IsNullOrEmpty(reason), CObj(reason), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@payment_method", paymentMethod)
                    obj.cmd.Parameters.AddWithValue("@voucher_no", If(Not String.IsNullOrEmpty(voucherNo), CObj(voucherNo), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@status", status)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)

                    Dim querystring As String = "INSERT INTO [employee_loan] " &
                                                "([company], [branch], [financial_year], [employee], [loan_amount], [loan_date], [monthly_deduction], [total_repaid], " &
                                                "[reason], [payment_method], [voucher_no], [status], [username], [date_created]) " &
                                                "VALUES (@company, @branch, @financial_year, @employee, @loan_amount, @loan_date, @monthly_deduction, @total_repaid, " &
                                                "@reason, @payment_method, @voucher_no, @status, @username, GETDATE())"
                    obj.execon(querystring)

                    ' --- TRIGGER ACCOUNTING LOAN VOUCHER ---
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@emp", empId)
                    ' After the insert, the highest Id for this employee in the company/branch is
                    ' taken as the new row. That Id links the voucher to the loan. If the lookup
                    ' returns no row, no voucher is posted.
                    Dim lChk As String = "SELECT TOP 1 [Id] FROM [employee_loan] WHERE [employee] = @emp AND " & GetCompanyBranchFilter("") & " ORDER BY [Id] DESC"
                    Dim ldt As DataTable = obj.gettable(lChk)
                    If Not ldt Is Nothing AndAlso ldt.Rows.Count > 0 Then
                        Dim lId As Integer = Convert.ToInt32(ldt.Rows(0)("Id"))
                        ClassPayrollAccounting.PostEmployeeLoanVoucher(lId, empId, loanAmount, loanDate, paymentMethod, status, voucherNo, reason)
                    End If

                    ' clear runs before datafetch so the panel is already back in insert mode when
                    ' the refreshed grid appears.
                    clear()
                    datafetch()
                End If
            Else
                ' EDIT
                If Not (tempPerm <> "deny" AndAlso tempPerm <> "read") OrElse tempPerm = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If

                ' Reached only after the edit permission test above. That test allows modify, full
                ' permission, empty and unknown values and refuses deny, read and add. The same
                ' test guards repay, close and EditRecord.
                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@employee", empId)
                    obj.cmd.Parameters.AddWithValue("@loan_amount", loanAmount)
                    obj.cmd.Parameters.AddWithValue("@loan_date", loanDate)
                    obj.cmd.Parameters.AddWithValue("@monthly_deduction", monthlyDeduction)
                    obj.cmd.Parameters.AddWithValue("@total_repaid", totalRepaid)
                    obj.cmd.Parameters.AddWithValue("@reason", If(Not String.IsNullOrEmpty(reason), CObj(reason), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@payment_method", paymentMethod)
                    obj.cmd.Parameters.AddWithValue("@voucher_no", If(Not String.IsNullOrEmpty(voucherNo), CObj(voucherNo), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@status", status)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    ' The update rewrites every editable column. financial_year takes the current
                    ' session year, not the row's earlier value. company, branch and date_created
                    ' keep their inserted values.
                    obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())

                    Dim querystring As String = "UPDATE [employee_loan] SET " &
                                                "[employee] = @employee, [loan_amount] = @loan_amount, [loan_date] = @loan_date, " &
                                                "[monthly_deduction] = @monthly_deduction, [total_repaid] = @total_repaid, " &
                                                "[reason] = @reason, [payment_method] = @payment_method, [voucher_no] = @voucher_no, " &
                                                "[status] = @status, [username] = @username, [financial_year] = @financial_year " &
                                                "WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
                    ' The company/branch condition keeps an edit from reaching a row that belongs
                    ' to another company or branch.
                    obj.execon(querystring)

                    ' --- TRIGGER ACCOUNTING LOAN VOUCHER ---
                    ClassPayrollAccounting.PostEmployeeLoanVoucher(id_number, empId, loanAmount, loanDate, paymentMethod, status, voucherNo, reason)

                    clear()
                    datafetch()
                End If
            End If

        Catch ex As Exception
            MsgBox("Error saving loan record: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    ' ==========================================
    ' QUICK REPAY / CLOSE LOANS
    ' ==========================================
    Private Sub quickRepay_btn_Click(sender As Object, e As EventArgs) Handles quickRepay_btn.Click
        ' Records a partial repayment on the loan selected in the grid by adding to total_repaid
        ' in the database. The entry panel is not involved.
        Dim tempPerm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If Not (tempPerm <> "deny" AndAlso tempPerm <> "read") OrElse tempPerm = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If records_Gridview.SelectedRows.Count = 0 Then
            MessageBox.Show(If(language = "AR", "يرجى تحديد قرض من الجدول أولاً", "Please select a loan record from the grid first"), "Selection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Try
            Dim selRow As DataGridViewRow = records_Gridview.SelectedRows(0)
            Dim loanRowId As Integer = 0
            ' The Id comes from the first selected row. An Id that cannot be parsed or is not
            ' positive ends the handler quietly.
            Integer.TryParse(selRow.Cells("Id").Value.ToString(), loanRowId)
            If loanRowId <= 0 Then Return

            Dim dialogTitle As String = If(language = "AR", "سداد دفعة من القرض", "Loan Repayment")
            Dim dialogMsg As String = If(language = "AR", "أدخل مبلغ السداد:", "Enter repayment amount:")
            ' InputBox returns an empty string on cancel, and the next line treats that as a
            ' cancel.
            Dim repayStr As String = InputBox(dialogMsg, dialogTitle, "0.00")

            If String.IsNullOrWhiteSpace(repayStr) Then Return

            Dim repayAmount As Decimal = 0D
            ' The amount must be positive, so "-50" or "ten" is rejected.
            If Not Decimal.TryParse(repayStr.Trim(), repayAmount) OrElse repayAmount <= 0 Then
                MessageBox.Show(If(language = "AR", "مبلغ السداد غير صالح!", "Invalid repayment amount!"), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", loanRowId)
            ' Reads the balance again from the database rather than the grid, so a stale grid
            ' cannot allow overpayment. For example, a balance of 250 rejects 300 but accepts 250.
            ' If no row or balance comes back, the check is skipped.
            Dim balDt As DataTable = obj.gettable("SELECT ([loan_amount] - [total_repaid]) AS [bal] FROM [employee_loan] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
            If Not balDt Is Nothing AndAlso balDt.Rows.Count > 0 AndAlso Not IsDBNull(balDt.Rows(0)("bal")) Then
                If repayAmount > Convert.ToDecimal(balDt.Rows(0)("bal")) Then
                    MessageBox.Show(If(language = "AR", "مبلغ السداد يتجاوز الرصيد المتبقي!", "Repayment amount exceeds the remaining balance!"), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
            End If

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", loanRowId)
            obj.cmd.Parameters.AddWithValue("@repayAmt", repayAmount)
            obj.cmd.Parameters.AddWithValue("@user", UserId)

            ' In a SQL Server UPDATE every expression sees the values from before the update, so
            ' the CASE adds the amount itself. For example, loan 1000 with 800 repaid plus a
            ' repayment of 200 gives 1000 and sets Closed. A repayment of 100 keeps the current
            ' status.
            Dim sql As String = "UPDATE [employee_loan] SET " &
                                "[total_repaid] = [total_repaid] + @repayAmt, " &
                                "    [status] = CASE WHEN ([total_repaid] + @repayAmt) >= [loan_amount] THEN 'Closed' ELSE [status] END, " &
                                "    [username] = @user " &
                                "WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
            obj.execon(sql)

            ' If this loan is also open in the entry panel, it is reloaded. Otherwise a later save
            ' would write the old total_repaid back over this repayment.
            If loanRowId = id_number Then
                getData()
            End If
            ' The grid is refreshed every time to show the new totals and status.
            datafetch()

            MessageBox.Show(If(language = "AR", "تم تسجيل السداد بنجاح!", "Repayment recorded successfully!"), "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MsgBox("Error recording repayment: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, marks the selected loan Closed whatever its balance. Only status and
    ''' username change.
    ''' </summary>
    Private Sub closeLoan_btn_Click(sender As Object, e As EventArgs) Handles closeLoan_btn.Click
        Dim tempPerm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If Not (tempPerm <> "deny" AndAlso tempPerm <> "read") OrElse tempPerm = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If records_Gridview.SelectedRows.Count = 0 Then
            MessageBox.Show(If(language = "AR", "يرجى تحديد قرض من الجدول أولاً", "Please select a loan record from the grid first"), "Selection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Try
            Dim selRow As DataGridViewRow = records_Gridview.SelectedRows(0)
            Dim loanRowId As Integer = 0
            Integer.TryParse(selRow.Cells("Id").Value.ToString(), loanRowId)
            If loanRowId <= 0 Then Return

            Dim confirmMsg As String = If(language = "AR", "هل أنت متأكد من إغلاق هذا القرض؟", "Are you sure you want to close this loan?")
            If MsgBox(confirmMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Close Loan") = MsgBoxResult.Yes Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", loanRowId)
                obj.cmd.Parameters.AddWithValue("@user", UserId)

                Dim sql As String = "UPDATE [employee_loan] SET " &
                                    "[status] = 'Closed', " &
                                    "[username] = @user " &
                                    "WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
                obj.execon(sql)

                ' Reloads the panel for the same reason as after a repayment, so the next save
                ' does not put back the status the panel held before.
                If loanRowId = id_number Then
                    getData()
                End If
                datafetch()
            End If

        Catch ex As Exception
            MsgBox("Error closing loan: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    ' ==========================================
    ' GRID EVENTS
    ' ==========================================
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' A negative index means a header cell was clicked. Only the two action columns react.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
            If colName = "btn" Then
                EditRecord(e.RowIndex)
            ElseIf colName = "delBtn" Then
                DeleteRecord(e.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking any data cell opens the row for editing, the same as the edit button.
    ''' </summary>
    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        If e.RowIndex >= 0 Then
            EditRecord(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Loads the grid row's loan into the entry panel for editing, under the same permission test
    ''' as an update.
    ''' </summary>
    Private Sub EditRecord(rowIndex As Integer)
        If rowIndex < 0 Then Return
        Dim tempPerm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If Not (tempPerm <> "deny" AndAlso tempPerm <> "read") OrElse tempPerm = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Try
            Dim idVal As Object = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idVal Is Nothing OrElse IsDBNull(idVal) Then Return
            ' If parsing fails, TryParse leaves id_number at 0, and getData then looks up Id 0.
            Integer.TryParse(idVal.ToString(), id_number)
            getData()
        Catch ex As Exception
            MessageBox.Show(String.Format("Error: {0}", ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the grid row's loan and then its accounting voucher, both found
    ''' by the same Id.
    ''' </summary>
    Private Sub DeleteRecord(rowIndex As Integer)
        If rowIndex < 0 Then Return
        Dim tempPerm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        ' Deleting is allowed only for full permission, empty and unknown values. Deny, read, add
        ' and modify are all refused.
        If Not (tempPerm <> "deny" AndAlso tempPerm <> "read" AndAlso tempPerm <> "add") OrElse tempPerm = "modify" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Try
            Dim idVal As Object = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If idVal Is Nothing OrElse IsDBNull(idVal) Then Return
            Dim recId As Integer = 0
            Integer.TryParse(idVal.ToString(), recId)
            If recId <= 0 Then Return

            If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", recId)
                ' The company/branch condition limits the delete to a row of the current company
                ' and branch.
                obj.execon("DELETE FROM [employee_loan] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))

                ' --- DELETE LOAN ACCOUNTING VOUCHER ---
                ClassPayrollAccounting.DeleteEmployeeLoanVoucher(recId)

                ' If the deleted loan was loaded in the panel, the panel is cleared so savebtn
                ' does not try to update a row that no longer exists.
                If recId = id_number Then clear()
                datafetch()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error: {0}", ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the entry panel from the row whose Id is id_number. If no such row exists, the panel
    ''' resets to a new entry.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)
            Dim dt As DataTable = obj.gettable("SELECT * FROM [employee_loan] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)
                ' Keeps CalculateBalance quiet while the textboxes are set one by one. Otherwise
                ' it would run with the new loan amount but the previous record's repaid value and
                ' could switch the status wrongly.
                isLoading = True

                If Not IsDBNull(row("employee")) Then employee_comb.SelectedValue = row("employee")
                If Not IsDBNull(row("loan_date")) Then
                    Dim loanDateValue As DateTime = loanDate_picker.Value
                    DateTime.TryParse(row("loan_date").ToString(), loanDateValue)
                    loanDate_picker.Value = loanDateValue
                End If

                ' F2 writes plain two-decimal text without separators, so Decimal.TryParse reads
                ' it back unchanged when saving.
                loanAmount_txt.Text = If(IsDBNull(row("loan_amount")), "0.00", Convert.ToDecimal(row("loan_amount")).ToString("F2"))
                monthlyDeduction_txt.Text = If(IsDBNull(row("monthly_deduction")), "0.00", Convert.ToDecimal(row("monthly_deduction")).ToString("F2"))
                totalRepaid_txt.Text = If(IsDBNull(row("total_repaid")), "0.00", Convert.ToDecimal(row("total_repaid")).ToString("F2"))

                ' The stored status is shown as its caption. A value that is not in the list
                ' selects Active.
                Dim rawStatus As String = If(IsDBNull(row("status")), "Active", row("status").ToString())
                Dim displaySt As String = ToDisplayStatus(rawStatus)
                If status_comb.Items.Contains(displaySt) Then
                    status_comb.SelectedItem = displaySt
                Else
                    status_comb.SelectedIndex = 0
                End If

                Dim storedMethod As String = If(IsDBNull(row("payment_method")), "Cash", row("payment_method").ToString())
                Dim displayMet As String = ToDisplayPaymentMethod(storedMethod)
                If paymentMethod_comb.Items.Contains(displayMet) Then
                    paymentMethod_comb.SelectedItem = displayMet
                Else
                    paymentMethod_comb.SelectedIndex = 0
                End If

                voucherNo_txt.Text = If(IsDBNull(row("voucher_no")), "", row("voucher_no").ToString())
                reason_txt.Text = If(IsDBNull(row("reason")), "", row("reason").ToString())

                ' Cleared before the single CalculateBalance call so the balance and auto-close
                ' reflect the complete record.
                isLoading = False
                CalculateBalance()

                savebtn.Text = If(language = "AR", "تعديل", "Update")
            Else
                clear()
            End If
        Catch ex As Exception
            ' Resetting the flag here keeps a failed load from leaving datafetch and
            ' CalculateBalance switched off for good.
            isLoading = False
            MsgBox("Error loading loan record: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    ' ==========================================
    ' NAVIGATION & FILTERS
    ' ==========================================
    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        ' New drops the panel contents without saving.
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each filter control runs the query again when it changes. During Load these calls return
    ''' early because isLoading is set.
    ''' </summary>
    Private Sub filterStatus_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles filterStatus_comb.SelectedIndexChanged
        datafetch()
    End Sub

    Private Sub filterEmployee_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles filterEmployee_comb.SelectedIndexChanged
        datafetch()
    End Sub

    Private Sub allDates_check_CheckedChanged(sender As Object, e As EventArgs) Handles allDates_check.CheckedChanged
        ' The pickers are disabled while All Dates is ticked because datafetch then ignores them.
        filterFrom_picker.Enabled = Not allDates_check.Checked
        filterTo_picker.Enabled = Not allDates_check.Checked
        datafetch()
    End Sub

    ''' <summary>
    ''' One handler serves both ends of the date range.
    ''' </summary>
    Private Sub filterFrom_picker_ValueChanged(sender As Object, e As EventArgs) Handles filterFrom_picker.ValueChanged, filterTo_picker.ValueChanged
        datafetch()
    End Sub

    Private Sub search_txt_TextChanged(sender As Object, e As EventArgs) Handles search_txt.TextChanged
        datafetch()
    End Sub

    Private Sub employee_loanForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape resets the panel the same way as the New button. The KeyPreview set in Load
        ' delivers the key whichever control has focus.
        If e.KeyCode = Keys.Escape Then clear()
    End Sub
End Class
