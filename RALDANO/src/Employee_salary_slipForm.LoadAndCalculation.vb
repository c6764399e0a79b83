Imports Guna.UI.Animation
Imports Guna.UI2.WinForms
Imports Newtonsoft.Json.Linq
Imports RALDANO.Employee_salary_slipForm

Partial Public Class Employee_salary_slipForm
    Inherits System.Windows.Forms.Form

    ' Returns " AND company_id = X AND branch_id = Y" ready to append to any WHERE clause
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Loads the session values first when the filter is requested while CompanyId is still 0,
        ' for example if a helper runs before the Load handler has copied them.
        If CompanyId = 0 Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the user, language, company, branch and financial year from Class_sharedData into
    ''' this form's fields, so the filter helpers and language checks read the current session
    ''' values.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        financial_Year = Class_sharedData.financialYear
    End Sub

    ''' <summary>
    ''' Turns the financial_Year text into a positive integer for a query parameter. "2024" becomes
    ''' 2024, while empty, "0", negative or non-numeric text all become DBNull.Value, so the
    ''' database gets NULL.
    ''' </summary>
    Private Function GetFinancialYearParam() As Object
        Dim fy As Integer = 0
        If Integer.TryParse(financial_Year, fy) AndAlso fy > 0 Then
            Return fy
        End If
        Return DBNull.Value
    End Function

    ' ================================================================
    '  FORM LOAD
    ' ================================================================
    Private Sub salary_slipForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With KeyPreview on, the form sees key presses before the focused control does.
        Me.KeyPreview = True
        ' While isLoading is True, CalculateGrossAndNet and every TextChanged handler return
        ' early, so filling the combos and defaults does not start recalculations.
        isLoading = True

        ' Must run first: ApplyLanguage and the Load* methods read language, and LoadEmployees
        ' builds its company and branch filter from CompanyId and BranchId.
        InitializeSharedData()
        ApplyLanguage()
        LoadPermission()
        themes()
        LoadEmployees()
        LoadMonths()
        LoadPaymentMethods()
        LoadStatusDropdowns()

        ' Default period and payment date to today
        Dim today = Date.Today
        ' The editing period and the list filter both start on the current year and month.
        year_num.Value = CType(today.Year, Decimal)
        filterYear_num.Value = CType(today.Year, Decimal)
        ' month_comb holds only the twelve months, so its index is month minus 1 (May gives 4).
        ' filterMonth_comb has "All" at index 0, so May gives 5 there.
        month_comb.SelectedIndex = today.Month - 1
        filterMonth_comb.SelectedIndex = today.Month  ' +1 due to All
        paymentDate_picker.Value = today

        ' isLoading is cleared before getData or clear fills the fields, so the TextChanged
        ' handlers do run while those values are written.
        isLoading = False

        ' Sync missing accrual/payment vouchers
        ClassPayrollAccounting.SyncMissingVouchers()

        ' If a slip id was passed in, open it directly
        If InitialSlipId > 0 Then
            ' A positive InitialSlipId opens that saved slip through getData. Otherwise clear sets
            ' up a blank new slip.
            id_number = InitialSlipId
            getData()
        Else
            clear()
        End If

        ' Fills the records list in both cases, after the editing area is ready.
        datafetch()
    End Sub

    Private Sub ApplyLanguage()
        ' Only the exact value "AR" gives Arabic captions and a right-to-left layout. Any other
        ' language value gives English.
        If language = "AR" Then
            Headerlabel.Text = "مسيرات ورواتب الموظفين"
            Label_employee.Text = "الموظف:"
            Label_month.Text = "الشهر:"
            Label_year.Text = "السنة:"
            Label_slipNo.Text = "رقم المسير:"
            Label_payDate.Text = "تاريخ الصرف:"
            Label_status.Text = "الحالة:"
            Label_payMethod.Text = "طريقة الصرف:"

            Label_secAttendance.Text = "--- أيام العمل والحضور ---"
            Label_workingDays.Text = "إجمالي الأيام:"
            Label_present.Text = "أيام الحضور:"
            Label_absent.Text = "أيام الغياب:"
            Label_leave.Text = "أيام الإجازة:"
            Label_overtimeH.Text = "ساعات إضافية:"

            Label_secEarnings.Text = "--- الراتب والبدلات ---"
            Label_basic.Text = "الراتب الأساسي:"
            Label_housing.Text = "بدل سكن:"
            Label_transport.Text = "بدل مواصلات:"
            Label_food.Text = "بدل طعام:"
            Label_otherAllow.Text = "بدلات أخرى:"
            Label_overtimePay.Text = "أجر الإضافي:"
            Label_bonus.Text = "مكافآت:"
            Label_gross.Text = "إجمالي الراتب:"

            Label_secDeductions.Text = "--- الخصومات والاستقطاعات ---"
            Label_absentDed.Text = "خصم الغياب:"
            Label_loanDed.Text = "خصم السلف:"
            Label_otherDed.Text = "خصومات أخرى:"
            Label_totalDed.Text = "إجمالي الخصم:"

            Label_secSummary.Text = "--- صافي الراتب والسندات ---"
            Label_netSalary.Text = "صافي الراتب:"
            Label_accrualVoucher.Text = "سند الاستحقاق:"
            Label_paymentVoucher.Text = "سند الصرف:"
            Label_notes.Text = "ملاحظات:"

            Label_filterMonth.Text = "الشهر:"
            Label_filterYear.Text = "السنة:"
            Label_filterStatus.Text = "الحالة:"
            Label_filterEmp.Text = "الموظف:"
            Label_search.Text = "بحث:"

            batchGenerate_btn.Text = "إنشاء راتب شهري للموظف"
            markPaid_btn.Text = "تسجيل كمدفوع"

            ' The Save or Update caption depends on id_number when the captions are applied. clear
            ' later resets it to Save for a new slip.
            savebtn.Text = If(id_number > 0, "تعديل", "حفظ")
            refresh_btn.Text = "جديد"
            exitbtn.Text = "خروج"

            ' RightToLeft alone only reverses text. RightToLeftLayout also mirrors where the
            ' controls sit on the form.
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
        Else
            Headerlabel.Text = "Employee Salary Slip & Payroll Management"
            Label_employee.Text = "Employee:"
            Label_month.Text = "Month:"
            Label_year.Text = "Year:"
            Label_slipNo.Text = "Slip Number:"
            Label_payDate.Text = "Payment Date:"
            Label_status.Text = "Status:"
            Label_payMethod.Text = "Payment Method:"

            Label_secAttendance.Text = "--- Working Days & Attendance ---"
            Label_workingDays.Text = "Total Days:"
            Label_present.Text = "Present Days:"
            Label_absent.Text = "Absent Days:"
            Label_leave.Text = "Leave Days:"
            Label_overtimeH.Text = "Overtime(H):"

            Label_secEarnings.Text = "--- Earnings & Allowances ---"
            Label_basic.Text = "Basic Salary:"
            Label_housing.Text = "Housing:"
            Label_transport.Text = "Transport:"
            Label_food.Text = "Food Allowance:"
            Label_otherAllow.Text = "Other Allowance:"
            Label_overtimePay.Text = "Overtime Pay:"
            Label_bonus.Text = "Bonus:"
            Label_gross.Text = "Gross Salary:"

            Label_secDeductions.Text = "--- Deductions ---"
            Label_absentDed.Text = "Absent Deduction:"
            Label_loanDed.Text = "Loan Deduction:"
            Label_otherDed.Text = "Other Deductions:"
            Label_totalDed.Text = "Total Deductions:"

            Label_secSummary.Text = "--- Net Salary & Vouchers ---"
            Label_netSalary.Text = "Net Salary:"
            Label_accrualVoucher.Text = "Accrual Voucher:"
            Label_paymentVoucher.Text = "Payment Voucher:"
            Label_notes.Text = "Notes:"

            Label_filterMonth.Text = "Month:"
            Label_filterYear.Text = "Year:"
            Label_filterStatus.Text = "Status:"
            Label_filterEmp.Text = "Employee:"
            Label_search.Text = "Search:"

            batchGenerate_btn.Text = "Generate Month Salary For Employee"
            markPaid_btn.Text = "Mark as Paid"

            savebtn.Text = If(id_number > 0, "Update", "Save")
            refresh_btn.Text = "New"
            exitbtn.Text = "Exit"

            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
        End If
    End Sub

    Private Sub LoadPermission()
        Try
            Dim cp As New ClassPermission()
            ' Uses the "Salary Slip" permission, or the "Payroll Management" one when that is
            ' empty. The result is trimmed and lower-cased before it is compared.
            userPermission = cp.GetPermission("Salary Slip")
            If String.IsNullOrEmpty(userPermission) Then userPermission = cp.GetPermission("Payroll Management")
            ' If no permission string comes back at all, Trim throws, and the Catch below then
            ' treats the user as "deny".
            Dim perm As String = userPermission.Trim().ToLower()
            ' Read-only and denied users can look at slips, but they cannot save, generate or mark
            ' anything as paid.
            If perm = "deny" OrElse perm = "read" Then
                savebtn.Enabled = False : batchGenerate_btn.Enabled = False : markPaid_btn.Enabled = False
            ElseIf perm = "modify" OrElse perm = "full permission" Then
                savebtn.Enabled = True : batchGenerate_btn.Enabled = True : markPaid_btn.Enabled = True
            ElseIf perm = "add" Then
                savebtn.Enabled = True : batchGenerate_btn.Enabled = True : markPaid_btn.Enabled = False
            Else
                savebtn.Enabled = True : batchGenerate_btn.Enabled = True : markPaid_btn.Enabled = True
            End If
        Catch ex As Exception
            ' On any failure the permission is set to "deny" and all three action buttons are
            ' disabled.
            userPermission = "deny"
            savebtn.Enabled = False : batchGenerate_btn.Enabled = False : markPaid_btn.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Applies the shared theme to the buttons, the records grid and the form header.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(refresh_btn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleButton(batchGenerate_btn, "primary")
        ClassThemeManager.StyleButton(markPaid_btn, "info")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    Private Sub LoadEmployees()
        Try
            ' obj is a data helper shared by the form. Its old parameters are cleared because this
            ' query uses none.
            obj.cmd.Parameters.Clear()
            ' For Arabic, each name part falls back to its English column when the Arabic column
            ' is NULL. LTRIM/RTRIM removes the extra space when one part is empty, so "Ali" with
            ' an empty last name shows as "Ali".
            Dim nameExpr As String = If(language = "AR",
                "LTRIM(RTRIM(ISNULL([fistname_ar], [fistname]) + ' ' + ISNULL([lastname_ar], [lastname])))",
                "LTRIM(RTRIM(ISNULL([fistname], '') + ' ' + ISNULL([lastname], '')))")

            ' Lists only employees with status 1 in the current company and branch, ordered by
            ' code. Each display reads like "E001 - Ali Hassan", and Id is used as the value.
            Dim sql As String = "SELECT [Id], [employeeId] + ' - ' + " & nameExpr & " AS [EmpDisplay], [employeeId] " &
                                "FROM [employee_master] WHERE [status] = 1 AND " & GetCompanyBranchFilter() & " ORDER BY [employeeId]"

            Dim dt As DataTable = obj.gettable(sql)

            ' Main combo (no ALL)
            employee_comb.DataSource = dt
            employee_comb.DisplayMember = "EmpDisplay"
            employee_comb.ValueMember = "Id"
            ' Index -1 leaves no employee chosen, so the user must pick one on purpose.
            employee_comb.SelectedIndex = -1

            ' Filter combo (with ALL prepend)
            Dim filterDt As DataTable = dt.Copy()
            ' The filter uses a copy of the table, so the "All" row never appears in the main
            ' employee combo. Id 0 stands for "All".
            Dim allRow As DataRow = filterDt.NewRow()
            allRow("Id") = 0
            allRow("EmpDisplay") = If(language = "AR", "الكل", "All")
            filterDt.Rows.InsertAt(allRow, 0)

            filterEmployee_comb.DataSource = filterDt
            filterEmployee_comb.DisplayMember = "EmpDisplay"
            filterEmployee_comb.ValueMember = "Id"
            ' The filter starts on "All" (Id 0).
            filterEmployee_comb.SelectedIndex = 0

        Catch ex As Exception
            MsgBox("Error loading employees: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub LoadMonths()
        ' The two-digit prefix keeps the month number visible in both languages. The list order is
        ' what makes index plus 1 equal the month in month_comb.
        Dim mEN() As String = {"01 - January", "02 - February", "03 - March", "04 - April",
                               "05 - May", "06 - June", "07 - July", "08 - August",
                               "09 - September", "10 - October", "11 - November", "12 - December"}
        Dim mAR() As String = {"01 - يناير", "02 - فبراير", "03 - مارس", "04 - أبريل",
                               "05 - مايو", "06 - يونيو", "07 - يوليو", "08 - أغسطس",
                               "09 - سبتمبر", "10 - أكتوبر", "11 - نوفمبر", "12 - ديسمبر"}
        month_comb.Items.Clear()
        filterMonth_comb.Items.Clear()
        ' Filter gets ALL at top
        filterMonth_comb.Items.Add(If(language = "AR", "الكل", "All"))
        ' Both combos get the same twelve entries, but filterMonth_comb already has "All" in front
        ' of them, so its indexes are one higher.
        Dim src() As String = If(language = "AR", mAR, mEN)
        For Each m In src
            month_comb.Items.Add(m)
            filterMonth_comb.Items.Add(m)
        Next
        month_comb.SelectedIndex = Date.Today.Month - 1
        filterMonth_comb.SelectedIndex = 0  ' All
    End Sub

    Private Sub LoadPaymentMethods()
        ' The English list sets the order, so index 0 is always Bank Transfer, 1 is Cash and 2 is
        ' Cheque, whatever the language. Only the shown text is translated.
        Dim pmEN() As String = {"Bank Transfer", "Cash", "Cheque"}
        paymentMethod_comb.Items.Clear()
        For Each p In pmEN
            Dim val As String = p
            If language = "AR" Then
                Select Case p
                    Case "Bank Transfer" : val = "تحويل بنكي"
                    Case "Cash" : val = "نقدي"
                    Case "Cheque" : val = "شيك"
                End Select
            End If
            paymentMethod_comb.Items.Add(val)
        Next
        paymentMethod_comb.SelectedIndex = 0
    End Sub

    Private Sub LoadStatusDropdowns()
        ' The index order is fixed: Generated is 0, Approved 1, Paid 2 and Cancelled 3 in
        ' status_comb. In filterStatus_comb each index is one higher because of "All".
        Dim stEN() As String = {"Generated", "Approved", "Paid", "Cancelled"}
        status_comb.Items.Clear()
        filterStatus_comb.Items.Clear()
        ' Filter gets ALL at top
        filterStatus_comb.Items.Add(If(language = "AR", "الكل", "All"))
        For Each s In stEN
            Dim val As String = s
            If language = "AR" Then
                Select Case s
                    Case "Generated" : val = "تم الإنشاء"
                    Case "Approved" : val = "معتمد"
                    Case "Paid" : val = "مدفوع"
                    Case "Cancelled" : val = "ملغي"
                End Select
            End If
            status_comb.Items.Add(val)          ' main form: no ALL
            filterStatus_comb.Items.Add(val)    ' filter: with ALL
        Next
        status_comb.SelectedIndex = 0
        filterStatus_comb.SelectedIndex = 0
    End Sub

    ' ================================================================
    '  CLEAR FORM
    ' ================================================================
    Sub clear()
        ' id_number 0 marks a new, unsaved slip. clear is also called on the path where isLoading
        ' is already False, so the text assignments below can fire the attendance and salary
        ' handlers along the way.
        id_number = 0
        employee_comb.SelectedIndex = -1
        month_comb.SelectedIndex = Date.Today.Month - 1
        year_num.Value = CType(Date.Today.Year, Decimal)
        paymentDate_picker.Value = Date.Today
        status_comb.SelectedIndex = 0
        paymentMethod_comb.SelectedIndex = 0
        slipNumber_txt.Text = ""

        ' The defaults describe a full 30-day month with no absence, leave or overtime. Each
        ' derived total is then set to 0.00 directly, overwriting anything the handlers worked out
        ' in between.
        totalWorkingDays_txt.Text = "30"
        presentDays_txt.Text = "30.00"
        absentDays_txt.Text = "0.00"
        leaveDays_txt.Text = "0.00"
        overtimeHours_txt.Text = "0.00"

        basicSalary_txt.Text = "0.00"
        housingAllowance_txt.Text = "0.00"
        transportAllowance_txt.Text = "0.00"
        foodAllowance_txt.Text = "0.00"
        otherAllowance_txt.Text = "0.00"
        overtimePay_txt.Text = "0.00"
        bonus_txt.Text = "0.00"
        grossSalary_txt.Text = "0.00"

        absentDeduction_txt.Text = "0.00"
        loanDeduction_txt.Text = "0.00"
        otherDeductions_txt.Text = "0.00"
        totalDeductions_txt.Text = "0.00"

        netSalary_txt.Text = "0.00"
        accrualVoucher_txt.Text = ""
        paymentVoucher_txt.Text = ""
        notes_txt.Text = ""

        savebtn.Text = If(language = "AR", "حفظ", "Save")
        employee_comb.Focus()
    End Sub

    ' ================================================================
    '  AUTO-CALCULATIONS
    ' ================================================================
    Private Sub CalculateGrossAndNet()
        ' Does nothing while the form is loading, so partly filled fields are never added up.
        If isLoading Then Return
        ' Gross
        Dim basicSal, housingAll, transportAll, foodAll, otherAll, otAmt, bonusAmt As Decimal
        basicSal = 0 : housingAll = 0 : transportAll = 0 : foodAll = 0
        otherAll = 0 : otAmt = 0 : bonusAmt = 0
        ' TryParse sets the value to 0 when the text is not a number in the current culture, so an
        ' empty or invalid box counts as zero.
        Decimal.TryParse(basicSalary_txt.Text.Trim(), basicSal)
        Decimal.TryParse(housingAllowance_txt.Text.Trim(), housingAll)
        Decimal.TryParse(transportAllowance_txt.Text.Trim(), transportAll)
        Decimal.TryParse(foodAllowance_txt.Text.Trim(), foodAll)
        Decimal.TryParse(otherAllowance_txt.Text.Trim(), otherAll)
        Decimal.TryParse(overtimePay_txt.Text.Trim(), otAmt)
        Decimal.TryParse(bonus_txt.Text.Trim(), bonusAmt)
        ' Gross is every earning, including overtime pay and bonus. For example, 3000 + 600 + 300
        ' + 0 + 0 + 75 + 0 gives 3975.00.
        Dim gross As Decimal = basicSal + housingAll + transportAll + foodAll + otherAll + otAmt + bonusAmt
        grossSalary_txt.Text = gross.ToString("F2")

        ' Deductions
        Dim absDed, loanDed, otherDed As Decimal
        absDed = 0 : loanDed = 0 : otherDed = 0
        Decimal.TryParse(absentDeduction_txt.Text.Trim(), absDed)
        Decimal.TryParse(loanDeduction_txt.Text.Trim(), loanDed)
        Decimal.TryParse(otherDeductions_txt.Text.Trim(), otherDed)
        Dim totalDed As Decimal = absDed + loanDed + otherDed
        totalDeductions_txt.Text = totalDed.ToString("F2")

        ' Net
        Dim net As Decimal = gross - totalDed
        netSalary_txt.Text = net.ToString("F2")
    End Sub

    Private Sub RecalculateAttendanceBasedAmounts()
        ' Auto-calc Absent Deduction:   (basic + allowances) / totalWorkingDays * absentDays
        ' Auto-calc Overtime Pay:       basicSalary / (totalWorkingDays * 8) * 1.5 * overtimeHours
        Dim totalDays As Integer = 30
        ' Integer.TryParse puts 0 in totalDays when the text is empty or not a whole number (such
        ' as "30.5"). The guards below then give a zero deduction and zero overtime pay instead of
        ' dividing by zero.
        Integer.TryParse(totalWorkingDays_txt.Text.Trim(), totalDays)

        Dim absentD As Decimal = 0
        Decimal.TryParse(absentDays_txt.Text.Trim(), absentD)
        Dim otHours As Decimal = 0
        Decimal.TryParse(overtimeHours_txt.Text.Trim(), otHours)

        Dim basicSal, ha, ta, fa, oa As Decimal
        basicSal = 0 : ha = 0 : ta = 0 : fa = 0 : oa = 0
        Decimal.TryParse(basicSalary_txt.Text.Trim(), basicSal)
        Decimal.TryParse(housingAllowance_txt.Text.Trim(), ha)
        Decimal.TryParse(transportAllowance_txt.Text.Trim(), ta)
        Decimal.TryParse(foodAllowance_txt.Text.Trim(), fa)
        Decimal.TryParse(otherAllowance_txt.Text.Trim(), oa)
        ' The daily rate for absences uses basic pay plus the fixed allowances only. Overtime pay
        ' and bonus are left out.
        Dim grossBase As Decimal = basicSal + ha + ta + fa + oa

        Dim absDed As Decimal = 0
        If totalDays > 0 AndAlso absentD > 0 Then
            ' For example, basic 3000 plus housing 600 gives 3600. Divided by 30 days that is 120
            ' a day, and 2 absent days give 240.00.
            absDed = Math.Round((grossBase / totalDays) * absentD, 2)
        End If
        absentDeduction_txt.Text = absDed.ToString("F2")

        Dim otAmt As Decimal = 0
        If totalDays > 0 AndAlso otHours > 0 Then
            ' The hourly rate assumes 8 hours per working day and uses only basic salary. 8D keeps
            ' the sum in Decimal. For example, 3000 / (30 × 8) = 12.5, times 1.5 is 18.75, and 4
            ' hours give 75.00.
            Dim hourlyRate As Decimal = basicSal / (totalDays * 8D)
            Dim otRate As Decimal = hourlyRate * 1.5D
            otAmt = Math.Round(otRate * otHours, 2)
        End If
        ' These writes raise DirectAdjustments_TextChanged. When this runs inside another handler,
        ' isCalculating makes that handler return at once.
        overtimePay_txt.Text = otAmt.ToString("F2")
    End Sub

    Private Sub AttendanceDays_TextChanged(sender As Object, e As EventArgs) _
        Handles totalWorkingDays_txt.TextChanged, absentDays_txt.TextChanged, leaveDays_txt.TextChanged
        ' isCalculating stops the write to presentDays_txt below from starting
        ' presentDays_txt_TextChanged, which would work absent days out again and loop.
        If isLoading OrElse isCalculating Then Return
        Try
            isCalculating = True
            Dim totalDays As Integer = 30
            Integer.TryParse(totalWorkingDays_txt.Text.Trim(), totalDays)
            Dim absentD As Decimal = 0
            Decimal.TryParse(absentDays_txt.Text.Trim(), absentD)
            Dim leaveD As Decimal = 0
            Decimal.TryParse(leaveDays_txt.Text.Trim(), leaveD)
            ' Present = total − absent − leave, never below 0. For example, 30 − 2 − 1 gives
            ' 27.00, and 30 − 25 − 10 gives 0.00.
            Dim presentD As Decimal = Math.Max(0D, CType(totalDays, Decimal) - absentD - leaveD)
            presentDays_txt.Text = presentD.ToString("F2")
            RecalculateAttendanceBasedAmounts()
            CalculateGrossAndNet()
        Finally
            ' Finally always clears the flag, even if a step throws, so later edits still start
            ' recalculations.
            isCalculating = False
        End Try
    End Sub

    Private Sub presentDays_txt_TextChanged(sender As Object, e As EventArgs) Handles presentDays_txt.TextChanged
        If isLoading OrElse isCalculating Then Return
        Try
            isCalculating = True
            Dim totalDays As Integer = 30
            Integer.TryParse(totalWorkingDays_txt.Text.Trim(), totalDays)
            Dim presD As Decimal = 0
            Decimal.TryParse(presentDays_txt.Text.Trim(), presD)
            Dim leaveD As Decimal = 0
            Decimal.TryParse(leaveDays_txt.Text.Trim(), leaveD)
            ' Works the other way from the days handler: absent = total − present − leave, never
            ' below 0. For example, 30 − 27 − 1 gives 2.00.
            Dim absentD As Decimal = Math.Max(0D, CType(totalDays, Decimal) - presD - leaveD)
            absentDays_txt.Text = absentD.ToString("F2")
            RecalculateAttendanceBasedAmounts()
            CalculateGrossAndNet()
        Finally
            isCalculating = False
        End Try
    End Sub

    Private Sub overtimeHours_txt_TextChanged(sender As Object, e As EventArgs) Handles overtimeHours_txt.TextChanged
        If isLoading OrElse isCalculating Then Return
        Try
            isCalculating = True
            ' Overtime hours change only the overtime pay, which then changes gross and net.
            RecalculateAttendanceBasedAmounts()
            CalculateGrossAndNet()
        Finally
            isCalculating = False
        End Try
    End Sub

    Private Sub FixedSalaryInputs_TextChanged(sender As Object, e As EventArgs) _
        Handles basicSalary_txt.TextChanged, housingAllowance_txt.TextChanged,
                transportAllowance_txt.TextChanged, foodAllowance_txt.TextChanged,
                otherAllowance_txt.TextChanged
        If isLoading OrElse isCalculating Then Return
        Try
            isCalculating = True
            ' Basic pay and allowances feed both the absence deduction and the overtime rate, so
            ' both are worked out again before the totals.
            RecalculateAttendanceBasedAmounts()
            CalculateGrossAndNet()
        Finally
            isCalculating = False
        End Try
    End Sub

    Private Sub DirectAdjustments_TextChanged(sender As Object, e As EventArgs) _
        Handles overtimePay_txt.TextChanged, bonus_txt.TextChanged, absentDeduction_txt.TextChanged,
                loanDeduction_txt.TextChanged, otherDeductions_txt.TextChanged
        If isLoading OrElse isCalculating Then Return
        Try
            isCalculating = True
            ' Only the totals are updated, so a typed overtime pay or absence deduction stays
            ' until an attendance or fixed-salary field changes and
            ' RecalculateAttendanceBasedAmounts replaces it.
            CalculateGrossAndNet()
        Finally
            isCalculating = False
        End Try
    End Sub

    ''' <summary>
    ''' Adds up this month's loan repayment over the employee's active loans in the company and
    ''' branch that still have a balance. A loan with no status counts as active, and the Arabic
    ''' status value for active is also accepted.
    ''' </summary>
    Private Function CalculateActiveLoanDeduction(empId As Integer, Optional editingSlipId As Integer = 0) As Decimal
        Dim totalDeduction As Decimal = 0D
        Try
            ' Uses its own Class1 instance, so the parameters on the shared obj command are left
            ' untouched.
            Dim tmpDB As New Class1
            tmpDB.cmd.Parameters.Clear()
            tmpDB.cmd.Parameters.AddWithValue("@emp", empId)
            ' For each loan the amount is the monthly deduction, unless that is zero or less, or
            ' larger than the balance. Then the balance is used. For example, loan 5000 with 4700
            ' repaid and 500 monthly gives 300, and loan 1000 with 200 monthly gives 200, for a
            ' total of 500.
            Dim sql As String = "SELECT ISNULL(SUM(CASE " &
                    "    WHEN ISNULL([monthly_deduction], 0) <= 0 OR ISNULL([monthly_deduction], 0) > (ISNULL([loan_amount], 0) - ISNULL([total_repaid], 0)) " &
                    "    THEN (ISNULL([loan_amount], 0) - ISNULL([total_repaid], 0)) " &
                    "    ELSE ISNULL([monthly_deduction], 0) END), 0) AS [totalLoanDed] " &
                    "FROM [employee_loan] WHERE [employee] = @emp AND LTRIM(RTRIM(ISNULL([status], 'Active'))) IN ('Active', N'نشط') " &
                    "AND (ISNULL([loan_amount], 0) - ISNULL([total_repaid], 0)) > 0 " &
                    "AND " & GetCompanyBranchFilter()
            Dim tDt As DataTable = tmpDB.gettable(sql)
            ' SUM inside ISNULL returns 0 when no loan matches. The DBNull check guards the read
            ' all the same.
            If tDt IsNot Nothing AndAlso tDt.Rows.Count > 0 AndAlso Not IsDBNull(tDt.Rows(0)("totalLoanDed")) Then
                totalDeduction = Convert.ToDecimal(tDt.Rows(0)("totalLoanDed"))
            End If

            ' When an existing slip is edited and no balance remains, for example because the
            ' balances are already zero, the loan deduction stored on that slip is used instead.
            If editingSlipId > 0 AndAlso totalDeduction <= 0D Then
                Dim tmpSlipDB As New Class1
                tmpSlipDB.cmd.Parameters.Clear()
                tmpSlipDB.cmd.Parameters.AddWithValue("@id", editingSlipId)
                tmpSlipDB.cmd.Parameters.AddWithValue("@emp", empId)
                Dim slipDt As DataTable = tmpSlipDB.gettable(
                    "SELECT ISNULL([loan_deduction], 0) AS [loan_deduction], ISNULL([status], '') AS [status] " &
                    "FROM [employee_salary_slip] WHERE [Id] = @id AND [employee] = @emp AND " & GetCompanyBranchFilter())
                If slipDt IsNot Nothing AndAlso slipDt.Rows.Count > 0 Then
                    ' The stored status goes through ToDbStatus before it is compared with
                    ' "Cancelled". A cancelled slip keeps the result at 0.
                    Dim slipStatus As String = ToDbStatus(slipDt.Rows(0)("status").ToString())
                    If slipStatus <> "Cancelled" Then
                        Decimal.TryParse(slipDt.Rows(0)("loan_deduction").ToString(), totalDeduction)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Warn the user, then return what was found so far
            MsgBox("Error calculating loan deduction: " & ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try
        ' The result is rounded to 2 decimal places to match the money fields, which show values
        ' with "F2".
        Return Math.Round(totalDeduction, 2)
    End Function
End Class
