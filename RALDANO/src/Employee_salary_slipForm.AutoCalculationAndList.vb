' Fills in a salary slip for one employee and month from the employee master record, attendance
' rows, approved leave and a loan deduction, and lists saved slips in records_Gridview. Changing
' the employee, month or year on a new slip runs AutoCalculateFromAttendanceAndLoans. While it
' writes the textboxes it raises the shared isLoading flag, so the change handlers and datafetch
' return early, and it then hands off to CalculateGrossAndNet. Every query here adds
' GetCompanyBranchFilter and goes through a Class1 instance's cmd parameters and gettable or
' execon. The status and payment-method helpers convert between stored English values and the
' Arabic labels used when language is AR, and datafetch uses ToDbStatus for its status filter.
Partial Public Class Employee_salary_slipForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Apply a change in payroll loan deduction to loan installments: a positive delta is added to total_repaid (oldest loans first), a negative delta is removed from total_repaid (newest loans first).
    ''' </summary>
    Private Sub AdjustEmployeeLoanRepayment(empId As Integer, deltaRepaid As Decimal)
        ' Zero, negative employee ids and a zero delta are no-ops. Any exception below is
        ' passed on to the caller; loans already updated before it stay updated.
        If empId <= 0 OrElse deltaRepaid = 0D Then Return
        Try
            Dim obj As New Class1()
            ' A positive delta fills loans oldest first by loan_date then Id, and each loan takes
            ' at most its outstanding balance before the rest moves on. Example: delta 700 with an
            ' older loan of 1000 already paid 600 and a newer loan of 500 paid 0. The older loan
            ' gets 400, reaches 1000 and is written Closed; the newer gets 300 and stays Active.
            If deltaRepaid > 0D Then
                Dim remainingReduce As Decimal = deltaRepaid
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@emp", empId)
                ' Cancelled loans (English or Arabic label, with a null status counted as Active)
                ' and loans with nothing outstanding are never selected.
                Dim selSql As String = "SELECT [Id], ISNULL([loan_amount], 0) AS [loan_amount], ISNULL([total_repaid], 0) AS [total_repaid] " & _
                                       "FROM [employee_loan] WHERE [employee] = @emp " & _
                                       "AND LTRIM(RTRIM(ISNULL([status], 'Active'))) NOT IN ('Cancelled', N'ملغي') " & _
                                       "AND (ISNULL([loan_amount], 0) - ISNULL([total_repaid], 0)) > 0 " & _
                                       "AND " & GetCompanyBranchFilter("") & " " & _
                                       "ORDER BY [loan_date] ASC, [Id] ASC"
                Dim dt As DataTable = obj.gettable(selSql)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        ' Once the delta is used up the remaining loans are left untouched; if
                        ' every loan fills first, the leftover amount is dropped without error.
                        If remainingReduce <= 0D Then Exit For
                        Dim lid As Integer = Convert.ToInt32(row("Id"))
                        Dim la As Decimal = Convert.ToDecimal(row("loan_amount"))
                        Dim prevPaid As Decimal = Convert.ToDecimal(row("total_repaid"))
                        Dim outstanding As Decimal = la - prevPaid
                        If outstanding <= 0D Then Continue For
                        Dim applyReduce As Decimal = Math.Min(remainingReduce, outstanding)
                        Dim newPaid As Decimal = prevPaid + applyReduce
                        ' The status is always written in English: reaching the loan amount gives
                        ' Closed, and any other prior status becomes Active.
                        Dim st As String = If(newPaid >= la, "Closed", "Active")
                        Dim obj2 As New Class1()
                        obj2.cmd.Parameters.Clear()
                        obj2.cmd.Parameters.AddWithValue("@id", lid)
                        obj2.cmd.Parameters.AddWithValue("@repaid", newPaid)
                        obj2.cmd.Parameters.AddWithValue("@status", st)
                        obj2.cmd.Parameters.AddWithValue("@user", Me.UserId)
                        ' The UPDATE repeats the company/branch filter and records Me.UserId in
                        ' username. Each update builds its own Class1 with its own four
                        ' parameters.
                        obj2.execon("UPDATE [employee_loan] SET [total_repaid] = @repaid, [status] = @status, [username] = @user WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                        remainingReduce -= applyReduce
                    Next
                End If
            Else
                ' A negative delta takes repayment back from the newest loans first. Example:
                ' delta -500 after the case above. The newer loan (300 paid) drops to 0 and keeps
                ' its status. The older loan drops 200 to 800 and, being Closed and now below
                ' 1000, becomes Active.
                Dim remainingIncrease As Decimal = Math.Abs(deltaRepaid)
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@emp", empId)
                ' Only loans with something already repaid are read, and their current status is
                ' fetched so it can be written back unchanged.
                Dim selRev As String = "SELECT [Id], ISNULL([loan_amount], 0) AS [loan_amount], ISNULL([total_repaid], 0) AS [total_repaid], ISNULL([status], 'Active') AS [status] " & _
                                       "FROM [employee_loan] WHERE [employee] = @emp " & _
                                       "AND LTRIM(RTRIM(ISNULL([status], 'Active'))) NOT IN ('Cancelled', N'ملغي') " & _
                                       "AND ISNULL([total_repaid], 0) > 0 " & _
                                       "AND " & GetCompanyBranchFilter("") & " " & _
                                       "ORDER BY [loan_date] DESC, [Id] DESC"
                Dim dt2 As DataTable = obj.gettable(selRev)
                If dt2 IsNot Nothing AndAlso dt2.Rows.Count > 0 Then
                    For Each row As DataRow In dt2.Rows
                        If remainingIncrease <= 0D Then Exit For
                        Dim lid As Integer = Convert.ToInt32(row("Id"))
                        Dim la As Decimal = Convert.ToDecimal(row("loan_amount"))
                        Dim prevPaid As Decimal = Convert.ToDecimal(row("total_repaid"))
                        Dim oldSt As String = row("status").ToString().Trim()
                        If prevPaid <= 0D Then Continue For
                        Dim applyIncrease As Decimal = Math.Min(remainingIncrease, prevPaid)
                        ' Because applyIncrease never exceeds prevPaid, the result is already at
                        ' least zero; Math.Max only guards the floor.
                        Dim newPaid As Decimal = Math.Max(0D, prevPaid - applyIncrease)
                        Dim st As String = oldSt
                        ' Only a Closed loan (English or Arabic label) that falls below its amount
                        ' is reopened; every other status is written back as it was.
                        If newPaid < la AndAlso (oldSt = "Closed" OrElse oldSt = "مغلق") Then
                            st = "Active"
                        End If
                        Dim obj2 As New Class1()
                        obj2.cmd.Parameters.Clear()
                        obj2.cmd.Parameters.AddWithValue("@id", lid)
                        obj2.cmd.Parameters.AddWithValue("@repaid", newPaid)
                        obj2.cmd.Parameters.AddWithValue("@status", st)
                        obj2.cmd.Parameters.AddWithValue("@user", Me.UserId)
                        obj2.execon("UPDATE [employee_loan] SET [total_repaid] = @repaid, [status] = @status, [username] = @user WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                        remainingIncrease -= applyIncrease
                    Next
                End If
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Approved leave whose period overlaps the processing month, clipped to that month.
    ''' </summary>
    Private Function GetApprovedLeaveDaysInMonth(empId As Integer, targetYear As Integer, targetMonth As Integer) As Decimal
        ' If an exception occurs, it is passed on to the caller rather than returning a partial sum.
        GetApprovedLeaveDaysInMonth = 0D
        Try
            ' The month bounds are the first and last calendar day, so February gives 28 or 29
            ' days depending on the year.
            Dim mStart As New DateTime(targetYear, targetMonth, 1)
            Dim mEnd As New DateTime(targetYear, targetMonth, DateTime.DaysInMonth(targetYear, targetMonth))
            Dim obj As New Class1()
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@emp", empId)
            ' The bounds are sent as yyyy-MM-dd text and compared with start_date and end_date
            ' inside SQL.
            obj.cmd.Parameters.AddWithValue("@mStart", mStart.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@mEnd", mEnd.ToString("yyyy-MM-dd"))
            ' A leave is picked when it starts on or before the month's last day and ends on or
            ' after its first day, so leaves crossing either month edge are included. Only
            ' Approved or the Arabic approved label count.
            Dim sql As String = "SELECT [start_date], [end_date] FROM [employee_leave] WHERE [employee] = @emp " & _
                                "AND [status] IN ('Approved', N'مقبول') " & _
                                "AND [start_date] <= @mEnd AND [end_date] >= @mStart " & _
                                "AND " & GetCompanyBranchFilter("")
            Dim dt As DataTable = obj.gettable(sql)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return 0D
            For Each row As DataRow In dt.Rows
                Dim ls As DateTime, le As DateTime
                ' Rows with a null or unparsable date are skipped instead of failing the whole
                ' sum.
                If IsDBNull(row("start_date")) OrElse IsDBNull(row("end_date")) Then Continue For
                If Not DateTime.TryParse(row("start_date").ToString(), ls) Then Continue For
                If Not DateTime.TryParse(row("end_date").ToString(), le) Then Continue For
                ' Both ends are clipped to the month. Example: leave 28 Jan to 3 Feb, counted for
                ' February, becomes 1 Feb to 3 Feb.
                Dim sd As DateTime = If(ls.Date < mStart, mStart, ls.Date)
                Dim ed As DateTime = If(le.Date > mEnd, mEnd, le.Date)
                If ed < sd Then Continue For
                ' The +1 makes the range inclusive, so 1 Feb to 3 Feb adds 3 days and a one-day
                ' leave adds 1.
                GetApprovedLeaveDaysInMonth += CDec((ed - sd).TotalDays + 1)
            Next
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Auto-calculate salary components based on attendance and loans from backend
    ''' </summary>
    Private Sub AutoCalculateFromAttendanceAndLoans()
        ' Check if employee is selected
        If employee_comb.SelectedValue Is Nothing OrElse employee_comb.SelectedIndex = -1 Then
            MessageBox.Show(If(language = "AR", "يرجى تحديد الموظف أولاً!", "Please select an employee first!"), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            employee_comb.Focus()
            Exit Sub
        End If

        ' A non-numeric or non-positive SelectedValue exits silently, without the warning shown
        ' above.
        Dim employeeId As Integer = 0
        If Not Integer.TryParse(employee_comb.SelectedValue.ToString(), employeeId) OrElse employeeId <= 0 Then
            Exit Sub
        End If

        ' month_comb index 0 is taken as January, so the month number is the index plus one.
        Dim selectedMonth As Integer = month_comb.SelectedIndex + 1
        Dim selectedYear As Integer = CInt(year_num.Value)

        Try
            ' The flag is raised before any control is written, so the SelectedIndexChanged and
            ' ValueChanged handlers and datafetch return early instead of re-entering.
            isLoading = True

            ' ===== 1. Fetch Employee Basic Data =====
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@emp", employeeId)
            ' When no employee row is found, all amounts stay 0 and the slip number gets an empty
            ' employee part.
            Dim sqlEmp As String = "SELECT * FROM [employee_master] WHERE [Id] = @emp AND " & GetCompanyBranchFilter("")
            Dim DT As DataTable = obj.gettable(sqlEmp)

            Dim empBasicSalary As Decimal = 0
            Dim housingAllowance As Decimal = 0
            Dim transportAllowance As Decimal = 0
            Dim foodAllowance As Decimal = 0
            Dim otherAllowance As Decimal = 0
            Dim empIdStr As String = "" ' Store employee ID for slip number

            If DT IsNot Nothing AndAlso DT.Rows.Count > 0 Then
                Dim row = DT.Rows(0)
                empIdStr = If(IsDBNull(row("employeeId")), "", row("employeeId").ToString())
                ' A null becomes "0", and an unparsable value leaves 0 because TryParse sets its
                ' output to zero on failure.
                Decimal.TryParse(If(IsDBNull(row("basicSalary")), "0", row("basicSalary").ToString()), empBasicSalary)
                Decimal.TryParse(If(IsDBNull(row("housingAllowance")), "0", row("housingAllowance").ToString()), housingAllowance)
                Decimal.TryParse(If(IsDBNull(row("transportAllowance")), "0", row("transportAllowance").ToString()), transportAllowance)
                Decimal.TryParse(If(IsDBNull(row("foodAllowance")), "0", row("foodAllowance").ToString()), foodAllowance)
                Decimal.TryParse(If(IsDBNull(row("otherAllowance")), "0", row("otherAllowance").ToString()), otherAllowance)
            End If

            ' ===== 2. Auto-populate Salary Components =====
            basicSalary_txt.Text = empBasicSalary.ToString("F2")
            housingAllowance_txt.Text = housingAllowance.ToString("F2")
            transportAllowance_txt.Text = transportAllowance.ToString("F2")
            foodAllowance_txt.Text = foodAllowance.ToString("F2")
            otherAllowance_txt.Text = otherAllowance.ToString("F2")

            ' ===== Auto-populate Slip Number =====
            ' Format: SLIP-YYYYMM-EMPID (e.g., SLIP-202602-EMP001)
            If String.IsNullOrWhiteSpace(slipNumber_txt.Text) OrElse slipNumber_txt.Text.Trim().StartsWith("SLIP-") Then
                ' A number typed by the user is kept: the field is only overwritten when it is
                ' blank or still starts with SLIP-. Example: March 2025 and employeeId E12 give
                ' SLIP-202503-E12, with :D2 padding the month.
                slipNumber_txt.Text = $"SLIP-{selectedYear}{selectedMonth:D2}-{empIdStr}"
            End If

            ' ===== 3. Calculate Attendance-Based Values =====
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@emp", employeeId)
            obj.cmd.Parameters.AddWithValue("@m", selectedMonth)
            obj.cmd.Parameters.AddWithValue("@y", selectedYear)

            ' Each status group accepts both English and Arabic labels. The aggregate has no GROUP
            ' BY, so it returns one row even when the employee has no attendance that month, with
            ' zero counts and ISNULL turning the overtime sum into 0.
            Dim sqlAtt As String = "SELECT " & _
                "COUNT(CASE WHEN [status] IN ('Present', 'Late', N'حاضر', N'متأخر') THEN 1 END) AS [presentCount], " & _
                "COUNT(CASE WHEN [status] IN ('Half Day', N'نصف يوم') THEN 1 END) AS [halfDayCount], " & _
                "COUNT(CASE WHEN [status] IN ('Absent', N'غائب') THEN 1 END) AS [absentCount], " & _
                "COUNT(CASE WHEN [status] IN ('On Leave', 'Leave', N'في إجازة') THEN 1 END) AS [leaveCount], " & _
                "ISNULL(SUM([overtime_hours]), 0) AS [totalOvertime] " & _
                "FROM [employee_attendance] " & _
                "WHERE [employee] = @emp AND MONTH([date]) = @m AND YEAR([date]) = @y AND " & GetCompanyBranchFilter("")

            Dim dtAtt As DataTable = obj.gettable(sqlAtt)

            ' Total working days = all calendar days in the month
            Dim totalWorkingDays As Integer = DateTime.DaysInMonth(selectedYear, selectedMonth)
            totalWorkingDays_txt.Text = totalWorkingDays.ToString()

            Dim absentDays As Decimal = 0
            Dim approvedLeaveDays As Decimal = 0
            Dim totalOvertimeHours As Decimal = 0

            If dtAtt IsNot Nothing AndAlso dtAtt.Rows.Count > 0 Then
                Dim attRow = dtAtt.Rows(0)
                Dim halfDays As Decimal = If(IsDBNull(attRow("halfDayCount")), 0, Convert.ToDecimal(attRow("halfDayCount")))
                Dim absentCnt As Decimal = If(IsDBNull(attRow("absentCount")), 0, Convert.ToDecimal(attRow("absentCount")))
                Dim leaveDaysCount As Decimal = If(IsDBNull(attRow("leaveCount")), 0, Convert.ToDecimal(attRow("leaveCount")))
                totalOvertimeHours = If(IsDBNull(attRow("totalOvertime")), 0, Convert.ToDecimal(attRow("totalOvertime")))

                ' A half day counts as half an absent day. Example: 2 absences and 3 half days
                ' give 3.5 absent days.
                absentDays = absentCnt + (halfDays * 0.5D)
                approvedLeaveDays = leaveDaysCount
            End If

            ' Payroll leave column: approved full days in this month (aligned with allowance proration); at least attendance leave days
            Dim approvedLeaveInPeriod As Decimal = GetApprovedLeaveDaysInMonth(employeeId, selectedYear, selectedMonth)
            ' The larger of the two leave figures is kept, not their sum. Example: 2 attendance
            ' rows marked leave and 4 approved leave days in the month give 4.
            If approvedLeaveInPeriod > approvedLeaveDays Then approvedLeaveDays = approvedLeaveInPeriod

            ' Calculate present days (must account for absent and leave deductions)
            Dim presentDays As Decimal = totalWorkingDays - absentDays - approvedLeaveDays
            presentDays = Math.Max(0, presentDays) ' Ensure non-negative

            ' Example: a 30-day month with 3.5 absent and 4 leave days shows 22.50 present; all
            ' four figures are displayed with two decimals.
            presentDays_txt.Text = presentDays.ToString("F2")
            absentDays_txt.Text = absentDays.ToString("F2")
            leaveDays_txt.Text = approvedLeaveDays.ToString("F2")
            overtimeHours_txt.Text = totalOvertimeHours.ToString("F2")

            ' ===== 4. Calculate Deductions =====
            Dim totalMonthlyAllowances As Decimal = empBasicSalary + housingAllowance + transportAllowance + foodAllowance + otherAllowance

            ' Absent Deduction: (Total Monthly Allowances / Total Working Days) * Absent Days
            ' Use the actual total days in the month (28 to 31 depending on the month)
            Dim calculatedAbsentDeduction As Decimal = 0
            If totalWorkingDays > 0 AndAlso absentDays > 0 Then
                ' The daily rate uses basic plus all allowances over calendar days. Example: 9000
                ' total over 30 days is 300 a day, and times 3.5 absent days gives 1050.00.
                calculatedAbsentDeduction = (totalMonthlyAllowances / totalWorkingDays) * absentDays
                ' Round to 2 decimal places
                calculatedAbsentDeduction = Math.Round(calculatedAbsentDeduction, 2)
            End If
            absentDeduction_txt.Text = calculatedAbsentDeduction.ToString("F2")

            ' Overtime Pay: Basic Salary / (Total Working Days * 8) * 1.5 * Overtime Hours
            ' Use actual total working days in the month for consistency
            Dim calculatedOvertimePay As Decimal = 0
            If totalWorkingDays > 0 AndAlso totalOvertimeHours > 0 Then
                ' Only the basic salary sets the hourly rate, on 8 hours per calendar day.
                ' Example: 6000 over 30 days is 6000/240 = 25 an hour, times 1.5 is 37.5, and 10
                ' overtime hours give 375.00.
                Dim hourlyRate As Decimal = (empBasicSalary / (totalWorkingDays * 8)) * 1.5D
                calculatedOvertimePay = hourlyRate * totalOvertimeHours
                ' Round to 2 decimal places
                calculatedOvertimePay = Math.Round(calculatedOvertimePay, 2)
            End If
            overtimePay_txt.Text = calculatedOvertimePay.ToString("F2")

            ' ===== 5. Calculate Loan Deduction (Active Loans) =====
            Dim loanDeduction As Decimal = CalculateActiveLoanDeduction(employeeId, id_number)
            ' The loan amount comes from CalculateActiveLoanDeduction with the current id_number.
            ' It is only displayed here; this method changes no loan rows.
            loanDeduction_txt.Text = loanDeduction.ToString("F2")

            ' isLoading is lowered before CalculateGrossAndNet, so gross and net are worked out
            ' with the handlers active again.
            isLoading = False

            ' Recalculate gross and net salary
            CalculateGrossAndNet()


        Catch ex As Exception
            ' The error path also clears the flag; otherwise both change handlers and datafetch
            ' would keep exiting early after one failure.
            isLoading = False
            MsgBox("Error auto-calculating payroll: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Employee selection change event – re-run auto-calculation when employee changes.
    ''' Only triggers when adding (id_number = 0), not when editing existing slip.
    ''' </summary>
    Private Sub employee_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles employee_comb.SelectedIndexChanged
        ' The isLoading check stops recalculation while the form itself is filling controls,
        ' including during AutoCalculateFromAttendanceAndLoans.
        If isLoading Then Exit Sub
        If employee_comb.SelectedIndex < 0 Then Exit Sub
        ' Only auto-calculate when adding a new slip (not editing)
        If id_number <> 0 Then Exit Sub

        AutoCalculateFromAttendanceAndLoans()
    End Sub

    ''' <summary>
    ''' Month/year change events – re-run auto-calculation when period changes.
    ''' Only triggers when adding (id_number = 0), not when editing existing slip.
    ''' </summary>
    Private Sub PeriodInputs_Changed(sender As Object, e As EventArgs) Handles month_comb.SelectedIndexChanged, year_num.ValueChanged
        ' Month and year changes follow the same guards as the employee handler, so a period
        ' change on an existing slip leaves the saved figures alone.
        If isLoading Then Exit Sub
        If employee_comb.SelectedIndex < 0 Then Exit Sub
        ' Only auto-calculate when adding a new slip (not editing)
        If id_number <> 0 Then Exit Sub

        AutoCalculateFromAttendanceAndLoans()
    End Sub

    Private Function ToDbStatus(displayStatus As String) As String
        ' English and Arabic display labels both map to the English value stored in the database.
        ' Matching uses the trimmed text.
        Dim s As String = displayStatus.Trim()
        Select Case s
            Case "Generated", "تم الإنشاء"
                Return "Generated"
            Case "Approved", "معتمد"
                Return "Approved"
            Case "Paid", "مدفوع"
                Return "Paid"
            Case "Cancelled", "ملغي"
                Return "Cancelled"
            Case Else
                ' Unknown text is passed through trimmed, so a value already in English is
                ' returned unchanged.
                Return displayStatus.Trim()
        End Select
    End Function

    Private Function ToDisplayStatus(dbStatus As String) As String
        ' Only the AR language translates; in English the stored value is shown as is.
        If language = "AR" Then
            Select Case dbStatus.Trim()
                Case "Generated"
                    Return "تم الإنشاء"
                Case "Approved"
                    Return "معتمد"
                Case "Paid"
                    Return "مدفوع"
                Case "Cancelled"
                    Return "ملغي"
                Case Else
                    ' An unmatched value is returned untrimmed, even though matching used the
                    ' trimmed text.
                    Return dbStatus
            End Select
        Else
            Return dbStatus
        End If
    End Function

    Private Function ToDbPaymentMethod(displayMethod As String) As String
        ' This mirrors ToDbStatus for payment methods: both label languages map to the stored
        ' English name, and unknown text passes through trimmed.
        Dim s As String = displayMethod.Trim()
        Select Case s
            Case "Bank Transfer", "تحويل بنكي"
                Return "Bank Transfer"
            Case "Cash", "نقدي"
                Return "Cash"
            Case "Cheque", "شيك"
                Return "Cheque"
            Case Else
                Return displayMethod.Trim()
        End Select
    End Function

    Private Function ToDisplayPaymentMethod(dbMethod As String) As String
        ' Only AR translates; any other language, and any unmatched method, returns the stored
        ' text.
        If language = "AR" Then
            Select Case dbMethod.Trim()
                Case "Bank Transfer"
                    Return "تحويل بنكي"
                Case "Cash"
                    Return "نقدي"
                Case "Cheque"
                    Return "شيك"
                Case Else
                    Return dbMethod
            End Select
        Else
            Return dbMethod
        End If
    End Function

    Public Sub datafetch()
        ' datafetch does nothing while isLoading is set, so it never rebinds the grid in the
        ' middle of an auto-calculation.
        If isLoading Then Exit Sub

        Try
            ' obj is shared with the auto-calculation, so its old parameters are cleared before
            ' the filters add new ones.
            obj.cmd.Parameters.Clear()

            ' Employee name: employee_salary_slip has no name columns; join employee_master
            Dim empFullName As String
            If language = "AR" Then
                ' In Arabic each name part prefers its Arabic column and falls back to the English
                ' one separately.
                empFullName = "LTRIM(RTRIM(ISNULL(em.[fistname_ar], em.[fistname]) + ' ' + ISNULL(em.[lastname_ar], em.[lastname])))"
            Else
                ' Missing parts become empty strings, and the trim removes the space left between
                ' them.
                empFullName = "LTRIM(RTRIM(ISNULL(em.[fistname], '') + ' ' + ISNULL(em.[lastname], '')))"
            End If

            ' Status and payment method stored in DB in English
            Dim sql As String = ""
            If language = "AR" Then
                ' The column headers are Arabic aliases. The raw month, year, employee, company
                ' and branch columns are also selected and hidden after binding.
                sql = "SELECT sl.[Id], ISNULL(sl.[slip_number], '') AS [رقم المسير], " & _
                      "em.[employeeId] AS [الرقم الوظيفي], " & _
                      empFullName & " AS [اسم الموظف], " & _
                      "CAST(sl.[month] AS VARCHAR) + '/' + CAST(sl.[year] AS VARCHAR) AS [الفترة], " & _
                      "sl.[basic_salary] AS [الأساسي], " & _
                      "sl.[gross_salary] AS [إجمالي الراتب], " & _
                      "sl.[total_deductions] AS [الخصم], " & _
                      "sl.[net_salary] AS [الصافي], " & _
                      "sl.[status] AS [الحالة], " & _
                      "CONVERT(VARCHAR(10), sl.[payment_date], 120) AS [تاريخ الصرف], " & _
                      "sl.[payment_method] AS [طريقة الصرف], " & _
                      "ISNULL(sl.[accrual_voucher_no], '') AS [سند الاستحقاق], " & _
                      "ISNULL(sl.[payment_voucher_no], '') AS [سند الصرف], " & _
                      "sl.[month], sl.[year], sl.[employee], " & _
                      "sl.[company], sl.[branch] " & _
                      "FROM [employee_salary_slip] sl " & _
                      "INNER JOIN [employee_master] em ON sl.[employee] = em.[Id] " & _
                      "WHERE " & GetCompanyBranchFilter("sl")
            Else
                ' This is the same query with English aliases; only the headers and the name
                ' expression differ by language.
                sql = "SELECT sl.[Id], ISNULL(sl.[slip_number], '') AS [Slip No], " & _
                      "em.[employeeId] AS [Employee ID], " & _
                      empFullName & " AS [Employee Name], " & _
                      "CAST(sl.[month] AS VARCHAR) + '/' + CAST(sl.[year] AS VARCHAR) AS [Period], " & _
                      "sl.[basic_salary] AS [Basic Salary], " & _
                      "sl.[gross_salary] AS [Gross Salary], " & _
                      "sl.[total_deductions] AS [Deductions], " & _
                      "sl.[net_salary] AS [Net Salary], " & _
                      "sl.[status] AS [Status], " & _
                      "CONVERT(VARCHAR(10), sl.[payment_date], 120) AS [Payment Date], " & _
                      "sl.[payment_method] AS [Payment Method], " & _
                      "ISNULL(sl.[accrual_voucher_no], '') AS [Accrual Voucher], " & _
                      "ISNULL(sl.[payment_voucher_no], '') AS [Payment Voucher], " & _
                      "sl.[month], sl.[year], sl.[employee], " & _
                      "sl.[company], sl.[branch] " & _
                      "FROM [employee_salary_slip] sl " & _
                      "INNER JOIN [employee_master] em ON sl.[employee] = em.[Id] " & _
                      "WHERE " & GetCompanyBranchFilter("sl")
            End If

            Dim fy As Integer = 0
            ' The financial-year filter is applied only when financial_Year parses to a positive
            ' integer.
            If Integer.TryParse(financial_Year, fy) AndAlso fy > 0 Then
                obj.cmd.Parameters.AddWithValue("@financial_year", fy)
                sql &= " AND sl.[financial_year] = @financial_year"
            End If

            ' Index 0 means no month filter, so index n filters month n.
            If filterMonth_comb.SelectedIndex > 0 Then
                obj.cmd.Parameters.AddWithValue("@filterMonth", filterMonth_comb.SelectedIndex)
                sql &= " AND sl.[month] = @filterMonth"
            End If

            ' The year filter applies whenever the spinner is above zero.
            If filterYear_num.Value > 0 Then
                obj.cmd.Parameters.AddWithValue("@filterYear", CInt(filterYear_num.Value))
                sql &= " AND sl.[year] = @filterYear"
            End If

            If filterEmployee_comb.SelectedIndex > 0 AndAlso filterEmployee_comb.SelectedValue IsNot Nothing Then
                Dim fEmpId As Integer = 0
                ' An employee filter value that is non-numeric or not positive is ignored instead
                ' of raising an error.
                If Integer.TryParse(filterEmployee_comb.SelectedValue.ToString(), fEmpId) AndAlso fEmpId > 0 Then
                    obj.cmd.Parameters.AddWithValue("@filterEmpId", fEmpId)
                    sql &= " AND sl.[employee] = @filterEmpId"
                End If
            End If

            ' Filter on DB status (stored in English); also match the selected item text as displayed
            If filterStatus_comb.SelectedIndex > 0 Then
                ' The selected label is turned into its stored English value, and the raw item
                ' text is also matched, so rows stored under either label are found.
                Dim dbStatus As String = ToDbStatus(filterStatus_comb.SelectedItem.ToString())
                obj.cmd.Parameters.AddWithValue("@filterStatus", dbStatus)
                obj.cmd.Parameters.AddWithValue("@filterStatusItem", filterStatus_comb.SelectedItem.ToString())
                sql &= " AND (sl.[status] = @filterStatus OR sl.[status] = @filterStatusItem)"
            End If

            Dim searchTerm As String = search_txt.Text.Trim()
            If Not String.IsNullOrWhiteSpace(searchTerm) Then
                ' The term is wrapped in % so it matches anywhere in the text, and one parameter
                ' is reused across the employee code, four name columns, slip number and notes.
                obj.cmd.Parameters.AddWithValue("@search", "%" & searchTerm & "%")
                sql &= " AND (em.[employeeId] LIKE @search " & _
                       " OR em.[fistname] LIKE @search " & _
                       " OR em.[lastname] LIKE @search " & _
                       " OR em.[fistname_ar] LIKE @search " & _
                       " OR em.[lastname_ar] LIKE @search " & _
                       " OR sl.[slip_number] LIKE @search " & _
                       " OR sl.[notes] LIKE @search)"
            End If

            ' The newest period comes first, and within a period slips are ordered by employee
            ' code.
            sql &= " ORDER BY sl.[year] DESC, sl.[month] DESC, em.[employeeId] ASC"

            ' The rows are read back from obj.dt after the call, not from gettable's return value.
            obj.gettable(sql)

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                ' The source is cleared and refreshed before the new table is bound, so columns
                ' from the previous binding are rebuilt.
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt

                ' Action buttons are added after binding; then the helper columns are hidden, and
                ' the btn and delBtn columns are given a fixed width of 70 while the others fill.
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
                If records_Gridview.Columns.Contains("employee") Then records_Gridview.Columns("employee").Visible = False
                If records_Gridview.Columns.Contains("month") Then records_Gridview.Columns("month").Visible = False
                If records_Gridview.Columns.Contains("year") Then records_Gridview.Columns("year").Visible = False
                If records_Gridview.Columns.Contains("company") Then records_Gridview.Columns("company").Visible = False
                If records_Gridview.Columns.Contains("branch") Then records_Gridview.Columns("branch").Visible = False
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
                ' An empty result clears the grid instead of leaving the previous rows on screen.
                records_Gridview.DataSource = Nothing
            End If

        Catch ex As Exception
            MsgBox("Error loading salary slip data: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

End Class
