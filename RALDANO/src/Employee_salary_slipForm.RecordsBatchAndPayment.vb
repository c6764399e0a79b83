' Loads one saved salary slip into the editor, generates slips in bulk for a month, marks a slip
' paid, and routes grid and toolbar events. getData reads a row by id_number under the
' company/branch filter, fills the controls while isLoading is True, then recomputes totals; the
' mark-paid handler calls it again when the paid slip is the one open. Batch generation works out
' attendance, earnings, deductions and net pay for each active employee who has no slip yet. It
' then inserts the row, adjusts loan repayment, and looks the new Id back up to post accounting
' vouchers. Parameterized statements share obj.cmd, so each one clears the parameter list before
' adding its own.
Partial Public Class Employee_salary_slipForm
    Inherits Form

    ''' <summary>
    ''' Loads the slip whose Id equals id_number, limited by GetCompanyBranchFilter, into the editor
    ''' controls; when no row matches, clear() runs instead, so an out-of-scope or stale id leaves
    ''' an empty form.
    ''' </summary>
    Private Sub getData()
        Try
            ' obj.cmd is shared by every parameterized query here, so leftover parameters from an
            ' earlier call must be dropped before @id is added.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)
            Dim dt As DataTable = obj.gettable("SELECT * FROM [employee_salary_slip] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))

            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)
                ' isLoading stays True until all controls are filled, and the Catch resets it too,
                ' so a failed load does not leave the form in loading mode.
                isLoading = True

                ' Load header combos
                If Not IsDBNull(row("employee")) Then
                    employee_comb.SelectedValue = row("employee")
                End If
                If Not IsDBNull(row("month")) Then
                    ' The stored month is 1-based and the combo is 0-based, so month 3 selects
                    ' index 2; a value outside 1 to 12 leaves the current selection untouched.
                    Dim m As Integer = Convert.ToInt32(row("month"))
                    If m >= 1 AndAlso m <= 12 Then
                        month_comb.SelectedIndex = m - 1
                    End If
                End If
                If Not IsDBNull(row("year")) Then
                    year_num.Value = Convert.ToDecimal(row("year"))
                End If
                slipNumber_txt.Text = If(IsDBNull(row("slip_number")), "", row("slip_number").ToString())
                If Not IsDBNull(row("payment_date")) Then
                    ' The date is read back through its string form and parsed into the picker
                    ' value.
                    Dim pd As String = row("payment_date").ToString()
                    DateTime.TryParse(pd, paymentDate_picker.Value)
                End If
                ' A null status counts as Generated and is converted to its display text; if that
                ' text is not among the combo items, the first item is selected instead.
                Dim dbStatus As String = If(IsDBNull(row("status")), "Generated", row("status").ToString())
                Dim displayStatus As String = ToDisplayStatus(dbStatus)
                If status_comb.Items.Contains(displayStatus) Then
                    status_comb.SelectedItem = displayStatus
                Else
                    status_comb.SelectedIndex = 0
                End If
                ' Same fallback as status: null means Bank Transfer, and a display value missing
                ' from the combo drops to index 0.
                Dim dbPayment As String = If(IsDBNull(row("payment_method")), "Bank Transfer", row("payment_method").ToString())
                Dim displayPayment As String = ToDisplayPaymentMethod(dbPayment)
                If paymentMethod_comb.Items.Contains(displayPayment) Then
                    paymentMethod_comb.SelectedItem = displayPayment
                Else
                    paymentMethod_comb.SelectedIndex = 0
                End If

                ' Load attendance data
                totalWorkingDays_txt.Text = If(IsDBNull(row("total_working_days")), "30", row("total_working_days").ToString())
                presentDays_txt.Text = If(IsDBNull(row("present_days")), "30.00", Convert.ToDecimal(row("present_days")).ToString("F2"))
                absentDays_txt.Text = If(IsDBNull(row("absent_days")), "0.00", Convert.ToDecimal(row("absent_days")).ToString("F2"))
                leaveDays_txt.Text = If(IsDBNull(row("leave_days")), "0.00", Convert.ToDecimal(row("leave_days")).ToString("F2"))
                overtimeHours_txt.Text = If(IsDBNull(row("overtime_hours")), "0.00", Convert.ToDecimal(row("overtime_hours")).ToString("F2"))

                ' Load earnings
                basicSalary_txt.Text = If(IsDBNull(row("basic_salary")), "0.00", Convert.ToDecimal(row("basic_salary")).ToString("F2"))
                housingAllowance_txt.Text = If(IsDBNull(row("housing_allowance")), "0.00", Convert.ToDecimal(row("housing_allowance")).ToString("F2"))
                transportAllowance_txt.Text = If(IsDBNull(row("transport_allowance")), "0.00", Convert.ToDecimal(row("transport_allowance")).ToString("F2"))
                foodAllowance_txt.Text = If(IsDBNull(row("food_allowance")), "0.00", Convert.ToDecimal(row("food_allowance")).ToString("F2"))
                otherAllowance_txt.Text = If(IsDBNull(row("other_allowance")), "0.00", Convert.ToDecimal(row("other_allowance")).ToString("F2"))
                overtimePay_txt.Text = If(IsDBNull(row("overtime_pay")), "0.00", Convert.ToDecimal(row("overtime_pay")).ToString("F2"))
                bonus_txt.Text = If(IsDBNull(row("bonus")), "0.00", Convert.ToDecimal(row("bonus")).ToString("F2"))

                ' Load deductions
                absentDeduction_txt.Text = If(IsDBNull(row("absent_deduction")), "0.00", Convert.ToDecimal(row("absent_deduction")).ToString("F2"))
                loanDeduction_txt.Text = If(IsDBNull(row("loan_deduction")), "0.00", Convert.ToDecimal(row("loan_deduction")).ToString("F2"))
                otherDeductions_txt.Text = If(IsDBNull(row("other_deductions")), "0.00", Convert.ToDecimal(row("other_deductions")).ToString("F2"))

                ' Load accounting refs
                accrualVoucher_txt.Text = If(IsDBNull(row("accrual_voucher_no")), "", row("accrual_voucher_no").ToString())
                paymentVoucher_txt.Text = If(IsDBNull(row("payment_voucher_no")), "", row("payment_voucher_no").ToString())

                ' Notes
                notes_txt.Text = If(IsDBNull(row("notes")), "", row("notes").ToString())

                ' Gross and net are not read from the stored gross_salary or net_salary columns;
                ' CalculateGrossAndNet rebuilds them from the text boxes just filled.
                isLoading = False

                ' Calculate
                CalculateGrossAndNet()

                ' The caption changes to Update, or its Arabic form when language is AR, to show
                ' that an existing slip is open.
                savebtn.Text = If(language = "AR", "تعديل", "Update")
            Else
                clear()
            End If
        Catch ex As Exception
            isLoading = False
            MsgBox("Error loading salary slip: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' ==================== Batch Generation Button Click ====================
    Private Sub batchGenerate_btn_Click(sender As Object, e As EventArgs) Handles batchGenerate_btn.Click
        ' An empty permission string counts as full permission; deny and read may not generate
        ' batches, while any other value, including add, may.
        Dim permissionType As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If permissionType = "deny" OrElse permissionType = "read" Then
            MessageBox.Show(If(language = "AR", "ليس لديك صلاحية لإنشاء مسيرات الرواتب!", "Permission Denied!"), "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The filter combo's index is used directly as the month number, so index 3 means month 3;
        ' index 0 or no selection (-1) falls back to the editor's month combo, where index 0 is
        ' month 1.
        Dim batchMonth As Integer = filterMonth_comb.SelectedIndex
        If batchMonth <= 0 Then
            batchMonth = month_comb.SelectedIndex + 1
        End If
        ' The year comes from the filter year control, not from the editor's year_num.
        Dim batchYear As Integer = Convert.ToInt32(filterYear_num.Value)

        Dim confirmMsg As String = If(language = "AR",
            $"هل ترغب في إنشاء مسيرات الرواتب آلياً لجميع الموظفين النشطين عن شهر {batchMonth}/{batchYear}؟",
            $"Do you want to automatically generate salary slips for all active employees for period {batchMonth}/{batchYear}?")

        ' Answering No cancels before any query runs.
        If MsgBox(confirmMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Batch Generation") = MsgBoxResult.No Then
            Exit Sub
        End If

        Try
            ' Fetch active employees that don't have a slip for this month/year in current company/branch
            Dim empQuery As String = "SELECT [Id], [employeeId], [basicSalary], [housingAllowance], [transportAllowance], [foodAllowance], [otherAllowance] FROM [employee_master] em WHERE em.[status] = 1 AND " & GetCompanyBranchFilter("em") &
                " AND NOT EXISTS (SELECT 1 FROM [employee_salary_slip] sl WHERE sl.[employee] = em.[Id] AND sl.[month] = " & batchMonth & " AND sl.[year] = " & batchYear & " AND " & GetCompanyBranchFilter("sl") & ")"

            ' Only employees with status 1 and no slip for this month, year and company/branch are
            ' returned, so a rerun skips employees already covered.
            Dim dtEmployees As DataTable = obj.gettable(empQuery)

            ' An empty result means there is nothing to generate, and the user is told that every
            ' active employee already has a slip.
            If dtEmployees Is Nothing OrElse dtEmployees.Rows.Count = 0 Then
                MessageBox.Show(If(language = "AR", "جميع الموظفين تم إنشاء مسيرات رواتب لهم بالفعل لهذه الفترة!", "All active employees already have salary slips for this period!"), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Every calendar day counts as a working day, so February 2024 gives 29. A batchMonth
            ' outside 1 to 12 makes DaysInMonth throw, and the Catch reports it before any insert.
            Dim totalWorkingDaysCalc As Integer = Date.DaysInMonth(batchYear, batchMonth)
            Dim generatedCount As Integer = 0

            ' An exception for any employee jumps straight to the Catch: slips already inserted
            ' stay, but the grid refresh and the count message are skipped.
            For Each empRow As DataRow In dtEmployees.Rows
                Dim empId As Integer = Convert.ToInt32(empRow("Id"))
                Dim empCode As String = If(IsDBNull(empRow("employeeId")), "", empRow("employeeId").ToString())
                ' Null salary components become 0, so a missing allowance does not block the
                ' employee's slip.
                Dim basicSalary As Decimal = If(IsDBNull(empRow("basicSalary")), 0D, Convert.ToDecimal(empRow("basicSalary")))
                Dim housingAllw As Decimal = If(IsDBNull(empRow("housingAllowance")), 0D, Convert.ToDecimal(empRow("housingAllowance")))
                Dim transportAllw As Decimal = If(IsDBNull(empRow("transportAllowance")), 0D, Convert.ToDecimal(empRow("transportAllowance")))
                Dim foodAllw As Decimal = If(IsDBNull(empRow("foodAllowance")), 0D, Convert.ToDecimal(empRow("foodAllowance")))
                Dim otherAllw As Decimal = If(IsDBNull(empRow("otherAllowance")), 0D, Convert.ToDecimal(empRow("otherAllowance")))

                ' Attendance is counted per status and matches both English and Arabic labels;
                ' ISNULL makes the overtime sum 0 for an employee with no attendance rows.
                Dim attQuery As String = "SELECT " &
                    "COUNT(CASE WHEN [status] IN ('Present', 'Late', N'حاضر', N'متأخر') THEN 1 END) AS [presentCount], " &
                    "COUNT(CASE WHEN [status] IN ('Half Day', N'نصف يوم') THEN 1 END) AS [halfDayCount], " &
                    "COUNT(CASE WHEN [status] IN ('Absent', N'غائب') THEN 1 END) AS [absentCount], " &
                    "COUNT(CASE WHEN [status] IN ('On Leave', 'Leave', N'في إجازة') THEN 1 END) AS [leaveCount], " &
                    "ISNULL(SUM([overtime_hours]), 0) AS [totalOvertime] " &
                    "FROM [employee_attendance] WHERE [employee] = " & empId & " AND MONTH([date]) = " & batchMonth & " AND YEAR([date]) = " & batchYear & " AND " & GetCompanyBranchFilter("")
                Dim dtAtt As DataTable = obj.gettable(attQuery)

                Dim absentDaysCount As Decimal = 0D
                Dim leaveDaysCount As Decimal = 0D
                Dim overtimeHoursCalc As Decimal = 0D

                If dtAtt IsNot Nothing AndAlso dtAtt.Rows.Count > 0 Then
                    Dim stats As DataRow = dtAtt.Rows(0)
                    Dim halfDayC As Decimal = If(IsDBNull(stats("halfDayCount")), 0D, Convert.ToDecimal(stats("halfDayCount")))
                    Dim absC As Decimal = If(IsDBNull(stats("absentCount")), 0D, Convert.ToDecimal(stats("absentCount")))
                    Dim leaveC As Decimal = If(IsDBNull(stats("leaveCount")), 0D, Convert.ToDecimal(stats("leaveCount")))
                    overtimeHoursCalc = If(IsDBNull(stats("totalOvertime")), 0D, Convert.ToDecimal(stats("totalOvertime")))

                    ' Each half day counts as half an absence: 2 absences plus 3 half days give
                    ' 3.5 absent days.
                    absentDaysCount = absC + (halfDayC * 0.5D)
                    leaveDaysCount = leaveC
                End If

                ' Leave days take the larger of the attendance leave count and
                ' GetApprovedLeaveDaysInMonth, not their sum: 1 recorded and 3 approved give 3.
                Dim approvedLeaveDays As Decimal = GetApprovedLeaveDaysInMonth(empId, batchYear, batchMonth)
                If approvedLeaveDays > leaveDaysCount Then
                    leaveDaysCount = approvedLeaveDays
                End If

                ' Present days are what remains of the month, never below zero: 30 - 3.5 - 3 =
                ' 23.5.
                Dim presentDaysCalc As Decimal = Math.Max(0D, totalWorkingDaysCalc - absentDaysCount - leaveDaysCount)
                Dim totalEarningsCalc As Decimal = basicSalary + housingAllw + transportAllw + foodAllw + otherAllw
                Dim absentDeductionAmount As Decimal = 0D
                If totalWorkingDaysCalc > 0 AndAlso absentDaysCount > 0D Then
                    ' Absence is deducted at total earnings per calendar day: 6000 over 30 days is
                    ' 200 a day, and 3.5 days give 700.00.
                    absentDeductionAmount = Math.Round((totalEarningsCalc / totalWorkingDaysCalc) * absentDaysCount, 2)
                End If

                Dim overtimePayAmount As Decimal = 0D
                If totalWorkingDaysCalc > 0 AndAlso overtimeHoursCalc > 0D Then
                    ' Overtime uses basic salary only, spread over 8-hour days and paid at 1.5
                    ' times: 4800 / (30 × 8) = 20, so 30 an hour, and 10 hours give 300.00.
                    Dim hourlyRateCalc As Decimal = (basicSalary / (totalWorkingDaysCalc * 8D)) * 1.5D
                    overtimePayAmount = Math.Round(hourlyRateCalc * overtimeHoursCalc, 2)
                End If

                ' The loan deduction is whatever CalculateActiveLoanDeduction returns. Gross adds
                ' only overtime to the fixed earnings, and batch slips always carry zero bonus and
                ' zero other deductions.
                Dim activeLoanDeduction As Decimal = CalculateActiveLoanDeduction(empId, 0)
                Dim grossSalary As Decimal = totalEarningsCalc + overtimePayAmount
                Dim totalDeductionsAmount As Decimal = absentDeductionAmount + activeLoanDeduction
                Dim netPayAmount As Decimal = grossSalary - totalDeductionsAmount
                ' The slip number joins the year, a two-digit month and the employee code: 2024,
                ' month 3 and code E001 give SLIP-202403-E001; an employee with no code gets a
                ' number ending in a dash.
                Dim slipNum As String = $"SLIP-{batchYear}{batchMonth:D2}-{empCode}"

                ' Parameters are rebuilt for each employee because the shared command still holds
                ' the previous iteration's values.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())
                obj.cmd.Parameters.AddWithValue("@employee", empId)
                obj.cmd.Parameters.AddWithValue("@slip_number", slipNum)
                obj.cmd.Parameters.AddWithValue("@month", batchMonth)
                obj.cmd.Parameters.AddWithValue("@year", batchYear)
                obj.cmd.Parameters.AddWithValue("@payment_date", Date.Today)
                obj.cmd.Parameters.AddWithValue("@total_working_days", totalWorkingDaysCalc)
                obj.cmd.Parameters.AddWithValue("@present_days", presentDaysCalc)
                obj.cmd.Parameters.AddWithValue("@absent_days", absentDaysCount)
                obj.cmd.Parameters.AddWithValue("@leave_days", leaveDaysCount)
                obj.cmd.Parameters.AddWithValue("@overtime_hours", overtimeHoursCalc)
                obj.cmd.Parameters.AddWithValue("@basic_salary", basicSalary)
                obj.cmd.Parameters.AddWithValue("@housing_allowance", housingAllw)
                obj.cmd.Parameters.AddWithValue("@transport_allowance", transportAllw)
                obj.cmd.Parameters.AddWithValue("@food_allowance", foodAllw)
                obj.cmd.Parameters.AddWithValue("@other_allowance", otherAllw)
                obj.cmd.Parameters.AddWithValue("@overtime_pay", overtimePayAmount)
                obj.cmd.Parameters.AddWithValue("@bonus", 0)
                obj.cmd.Parameters.AddWithValue("@gross_salary", grossSalary)
                obj.cmd.Parameters.AddWithValue("@absent_deduction", absentDeductionAmount)
                obj.cmd.Parameters.AddWithValue("@loan_deduction", activeLoanDeduction)
                obj.cmd.Parameters.AddWithValue("@other_deductions", 0)
                obj.cmd.Parameters.AddWithValue("@total_deductions", totalDeductionsAmount)
                obj.cmd.Parameters.AddWithValue("@net_salary", netPayAmount)
                obj.cmd.Parameters.AddWithValue("@status", "Generated")
                obj.cmd.Parameters.AddWithValue("@payment_method", "Bank Transfer")
                obj.cmd.Parameters.AddWithValue("@username", UserId)

                Dim insertQuery As String = "INSERT INTO [employee_salary_slip] ([company], [branch], [financial_year], [employee], [slip_number], [month], [year], [payment_date], [total_working_days], [present_days], [absent_days], [leave_days], [overtime_hours], [basic_salary], [housing_allowance], [transport_allowance], [food_allowance], [other_allowance], [overtime_pay], [bonus], [gross_salary], [absent_deduction], [loan_deduction], [other_deductions], [total_deductions], [net_salary], [status], [payment_method], [notes], [date], [username]) VALUES (@company, @branch, @financial_year, @employee, @slip_number, @month, @year, @payment_date, @total_working_days, @present_days, @absent_days, @leave_days, @overtime_hours, @basic_salary, @housing_allowance, @transport_allowance, @food_allowance, @other_allowance, @overtime_pay, @bonus, @gross_salary, @absent_deduction, @loan_deduction, @other_deductions, @total_deductions, @net_salary, @status, @payment_method, N'Batch Generated', GETDATE(), @username)"
                ' Notes are fixed to Batch Generated, and the record date comes from the server's
                ' GETDATE().
                obj.execon(insertQuery)

                ' Loan repayment is adjusted only when a deduction was taken. It runs right after
                ' the insert and before the vouchers are posted.
                If activeLoanDeduction > 0D Then
                    AdjustEmployeeLoanRepayment(empId, activeLoanDeduction)
                End If

                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@emp", empId)
                obj.cmd.Parameters.AddWithValue("@m", batchMonth)
                obj.cmd.Parameters.AddWithValue("@y", batchYear)
                ' The insert does not return the new Id, so it is found again by employee, month
                ' and year, taking the highest Id; if no row comes back, no vouchers are posted
                ' but the slip still counts as generated.
                Dim newSalId As DataTable = obj.gettable("SELECT TOP 1 [Id] FROM [employee_salary_slip] WHERE [employee] = @emp AND [month] = @m AND [year] = @y AND " & GetCompanyBranchFilter("") & " ORDER BY [Id] DESC")

                If newSalId IsNot Nothing AndAlso newSalId.Rows.Count > 0 Then
                    Dim newId As Integer = Convert.ToInt32(newSalId.Rows(0)("Id"))
                    ' Vouchers are posted as Generated, dated today, with empty voucher numbers.
                    ClassPayrollAccounting.PostSalarySlipVouchers(newId, empId, slipNum, batchMonth, batchYear, Date.Today, netPayAmount, activeLoanDeduction, "Bank Transfer", "Generated", "", "", "Batch Generated")
                End If

                generatedCount += 1
            Next

            ' The grid reloads once, after the whole loop has run.
            datafetch()
            Dim successMsg As String = If(language = "AR", $"تم إنشاء ({generatedCount}) مسير راتب بنجاح!", $"Successfully generated ({generatedCount}) salary slips!")
            MessageBox.Show(successMsg, "Batch Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MsgBox("Error generating batch slips: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' ==================== Mark As Paid Button Click ====================
    Private Sub markPaid_btn_Click(sender As Object, e As EventArgs) Handles markPaid_btn.Click
        ' Marking a slip paid is an edit, so add-only users are refused along with deny and read.
        Dim permissionType As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If permissionType = "deny" OrElse permissionType = "read" OrElse permissionType = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Only the first selected grid row is used.
        If records_Gridview.SelectedRows.Count = 0 Then
            MessageBox.Show(If(language = "AR", "يرجى تحديد مسير راتب من الجدول أولاً", "Please select a salary slip from the grid first"), "Selection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            Dim row As DataGridViewRow = records_Gridview.SelectedRows(0)
            Dim selectedId As Integer = 0
            ' A non-numeric Id leaves selectedId at 0, and the handler then exits without a
            ' message.
            Integer.TryParse(row.Cells("Id").Value.ToString(), selectedId)
            If selectedId <= 0 Then Exit Sub

            Dim confirmMsg As String = If(language = "AR", "هل أنت متأكد من تسجيل هذا المسير كـ 'مدفوع'؟", "Are you sure you want to mark this salary slip as 'Paid'?")
            If MsgBox(confirmMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Mark as Paid") = MsgBoxResult.Yes Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", selectedId)
                obj.cmd.Parameters.AddWithValue("@user", UserId)
                obj.cmd.Parameters.AddWithValue("@payDate", Date.Today)

                ' Only status, payment date and username change; the amounts stay as stored.
                Dim q As String = "UPDATE [employee_salary_slip] SET [status] = 'Paid', [payment_date] = @payDate, [username] = @user WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
                obj.execon(q)

                ' Trigger Accounting update (Paid status)
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", selectedId)
                ' The updated row is read back so voucher posting uses the stored amounts, payment
                ' method and existing voucher numbers, not the editor's contents.
                Dim dt As DataTable = obj.gettable("SELECT * FROM [employee_salary_slip] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    Dim row2 As DataRow = dt.Rows(0)
                    Dim empId As Integer = Convert.ToInt32(row2("employee"))
                    Dim slipNum As String = If(IsDBNull(row2("slip_number")), "", row2("slip_number").ToString())
                    Dim m As Integer = Convert.ToInt32(row2("month"))
                    Dim y As Integer = Convert.ToInt32(row2("year"))
                    Dim netSalary As Decimal = If(IsDBNull(row2("net_salary")), 0D, Convert.ToDecimal(row2("net_salary")))
                    Dim loanDed As Decimal = If(IsDBNull(row2("loan_deduction")), 0D, Convert.ToDecimal(row2("loan_deduction")))
                    Dim pMethod As String = If(IsDBNull(row2("payment_method")), "Bank Transfer", row2("payment_method").ToString())
                    Dim accVoucher As String = If(IsDBNull(row2("accrual_voucher_no")), "", row2("accrual_voucher_no").ToString())
                    Dim payVoucher As String = If(IsDBNull(row2("payment_voucher_no")), "", row2("payment_voucher_no").ToString())
                    Dim notes As String = If(IsDBNull(row2("notes")), "", row2("notes").ToString())

                    ' Posted with status Paid and today's date, passing the existing accrual and
                    ' payment voucher numbers so posting can refer to them.
                    ClassPayrollAccounting.PostSalarySlipVouchers(selectedId, empId, slipNum, m, y, Date.Today, netSalary, loanDed, pMethod, "Paid", accVoucher, payVoucher, notes)
                End If

                ' The editor is reloaded only when it shows the slip just paid, so its status
                ' combo reflects Paid.
                If selectedId = id_number Then
                    getData()
                End If
                datafetch()
            End If

        Catch ex As Exception
            MsgBox("Error updating payment status: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' A negative row index is the header row and a negative column index is the row header; both
    ''' are ignored. Only the btn and delBtn columns trigger an action.
    ''' </summary>
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex < 0 Then Exit Sub

        Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
        If colName = "btn" Then
            EditRecord(e.RowIndex)
        ElseIf colName = "delBtn" Then
            DeleteRecord(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' A double-click on any cell of a data row opens it for editing, whatever the column.
    ''' </summary>
    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        EditRecord(e.RowIndex)
    End Sub

    ''' <summary>
    ''' Refresh resets the form through clear() and does not reload the current slip.
    ''' </summary>
    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Changing the filter month reloads the grid through datafetch. The same index also sets the
    ''' month used by batch generation.
    ''' </summary>
    Private Sub filterMonth_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles filterMonth_comb.SelectedIndexChanged
        datafetch()
    End Sub

End Class
