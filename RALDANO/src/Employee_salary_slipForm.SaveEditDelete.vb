' Saves, loads and deletes monthly employee salary slips in the employee_salary_slip table, scoped
' by the company-branch filter. Each database call goes through the shared obj command, whose
' parameter collection is cleared and refilled before every query, so parameters must be added
' after the Clear and before gettable or execon. savebtn_Click handles both insert and update, and
' id_number decides which: 0 means a new slip, anything else is the Id of the slip loaded by
' EditRecord. Every save or delete also calls AdjustEmployeeLoanRepayment with the change in
' effective loan deduction, then posts or deletes the payroll vouchers in ClassPayrollAccounting.
Imports System.Data.SqlClient

Partial Public Class Employee_salary_slipForm
    Inherits System.Windows.Forms.Form

    '════════════════════════════════════════════════════════════
    '  SAVE  — INSERT with new record, UPDATE with id_number
    '════════════════════════════════════════════════════════════
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        ' Order inside the handler is validate employee, reject duplicates, parse and total the
        ' amounts, check permission, confirm, write the row, adjust the loan, then post vouchers.
        ' Any exception from these steps lands in the single Catch at the end.
        Try
            ' ── Validate employee ──
            If employee_comb.SelectedValue Is Nothing OrElse employee_comb.SelectedIndex = -1 Then
                MessageBox.Show(If(language = "AR", "يرجى تحديد الموظف", "Please select an employee"),
                                "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                employee_comb.Focus() : Exit Sub
            End If
            Dim empId As Integer = 0
            ' SelectedValue can be non-null but still not a usable key, so text that does not
            ' parse or a value of 0 or less is rejected here.
            If Not Integer.TryParse(employee_comb.SelectedValue.ToString(), empId) OrElse empId <= 0 Then
                MessageBox.Show(If(language = "AR", "يرجى تحديد موظف صالح", "Please select a valid employee"),
                                "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                employee_comb.Focus() : Exit Sub
            End If

            ' Assumes month_comb lists the months in calendar order, so index 0 becomes month 1
            ' and index 11 becomes month 12.
            Dim monthInt As Integer = month_comb.SelectedIndex + 1
            Dim yearInt As Integer = Convert.ToInt32(year_num.Value)

            ' ── Duplicate check ──
            obj.cmd.Parameters.Clear()
            ' The shared command still holds parameters from earlier queries, so it is cleared
            ' first or stale names would clash.
            obj.cmd.Parameters.AddWithValue("@emp", empId)
            obj.cmd.Parameters.AddWithValue("@m", monthInt)
            obj.cmd.Parameters.AddWithValue("@y", yearInt)
            ' On an update, @curId excludes the slip being edited so it does not count as its own
            ' duplicate. On an insert, id_number is 0, which no real Id should match.
            obj.cmd.Parameters.AddWithValue("@curId", id_number)
            ' One slip per employee, month and year within the current company and branch. For
            ' example, a second slip for employee 7 for 3/2024 is refused when another row has a
            ' different Id.
            Dim dupSql As String = "SELECT [Id] FROM [employee_salary_slip] WHERE [employee] = @emp AND [month] = @m AND [year] = @y AND [Id] <> @curId AND " & GetCompanyBranchFilter("")
            Dim dupDt As DataTable = obj.gettable(dupSql)
            ' A null table or zero rows both mean no duplicate, and the save continues.
            If dupDt IsNot Nothing AndAlso dupDt.Rows.Count > 0 Then
                Dim dupMsg As String = If(language = "AR",
                    String.Format("تم إنشاء مسير راتب مسبقاً لهذا الموظف عن شهر {0} لسنة {1}!", monthInt, yearInt),
                    String.Format("A salary slip has already been generated for this employee for period {0}/{1}!", monthInt, yearInt))
                MessageBox.Show(dupMsg, "Duplicate Slip", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' ── Parse numeric fields ──
            Dim totalWorkingDays As Integer = 30
            ' TryParse writes 0 into its target when parsing fails, so the default of 30 survives
            ' only when parsing succeeds. Empty or non-numeric text stores 0 working days.
            Integer.TryParse(totalWorkingDays_txt.Text.Trim(), totalWorkingDays)

            Dim presentDays As Decimal = 30
            ' The same rule applies here: unparseable present days become 0, not 30. The same goes
            ' for every Decimal.TryParse below, whose defaults are already 0.
            Decimal.TryParse(presentDays_txt.Text.Trim(), presentDays)

            Dim absentDaysVal As Decimal = 0
            Decimal.TryParse(absentDays_txt.Text.Trim(), absentDaysVal)

            Dim leaveDaysVal As Decimal = 0
            Decimal.TryParse(leaveDays_txt.Text.Trim(), leaveDaysVal)

            Dim overtimeHoursVal As Decimal = 0
            Decimal.TryParse(overtimeHours_txt.Text.Trim(), overtimeHoursVal)

            Dim basicSalaryVal As Decimal = 0
            Decimal.TryParse(basicSalary_txt.Text.Trim(), basicSalaryVal)

            Dim housingVal As Decimal = 0
            Decimal.TryParse(housingAllowance_txt.Text.Trim(), housingVal)

            Dim transportVal As Decimal = 0
            Decimal.TryParse(transportAllowance_txt.Text.Trim(), transportVal)

            Dim foodVal As Decimal = 0
            Decimal.TryParse(foodAllowance_txt.Text.Trim(), foodVal)

            Dim otherAllowVal As Decimal = 0
            Decimal.TryParse(otherAllowance_txt.Text.Trim(), otherAllowVal)

            Dim overtimePayVal As Decimal = 0
            Decimal.TryParse(overtimePay_txt.Text.Trim(), overtimePayVal)

            Dim bonusVal As Decimal = 0
            Decimal.TryParse(bonus_txt.Text.Trim(), bonusVal)

            ' ── Earnings ──
            Dim grossSalaryVal As Decimal = basicSalaryVal + housingVal + transportVal + foodVal + otherAllowVal + overtimePayVal + bonusVal

            ' Decimal.TryParse accepts a leading minus sign, so a negative deduction entered here
            ' raises the net salary.
            Dim absentDeductionVal As Decimal = 0
            Decimal.TryParse(absentDeduction_txt.Text.Trim(), absentDeductionVal)

            Dim loanDeductionVal As Decimal = 0
            Decimal.TryParse(loanDeduction_txt.Text.Trim(), loanDeductionVal)

            Dim otherDeductionsVal As Decimal = 0
            Decimal.TryParse(otherDeductions_txt.Text.Trim(), otherDeductionsVal)

            Dim totalDeductionsVal As Decimal = absentDeductionVal + loanDeductionVal + otherDeductionsVal
            ' Gross and net are recomputed from the parsed fields, not read from any total box.
            ' For example, basic 3000 + housing 750 + transport 300 + overtime pay 200 = 4250
            ' gross. Absent 100 + loan 500 = 600 deductions, leaving 3650 net.
            Dim netSalaryVal As Decimal = grossSalaryVal - totalDeductionsVal

            ' ── Status / Payment Method ──
            Dim statusDbValue As String = "Generated"
            ' With no selection the stored status is "Generated". Otherwise the displayed text
            ' goes through ToDbStatus, and its result is what the later "Cancelled" comparisons
            ' test.
            If status_comb.SelectedItem IsNot Nothing Then statusDbValue = ToDbStatus(status_comb.SelectedItem.ToString())

            Dim paymentMethodDbValue As String = "Bank Transfer"
            ' With no selection the payment method defaults to "Bank Transfer". Otherwise the item
            ' text is converted by ToDbPaymentMethod.
            If paymentMethod_comb.SelectedItem IsNot Nothing Then paymentMethodDbValue = ToDbPaymentMethod(paymentMethod_comb.SelectedItem.ToString())

            Dim slipNumVal As String = slipNumber_txt.Text.Trim()
            ' .Date drops the picker's time of day, so only the calendar date is stored and passed
            ' to the vouchers.
            Dim payDateVal As Date = paymentDate_picker.Value.Date
            Dim accrualVoucherVal As String = accrualVoucher_txt.Text.Trim()
            Dim paymentVoucherVal As String = paymentVoucher_txt.Text.Trim()
            Dim notesVal As String = notes_txt.Text.Trim()

            ' An empty or missing permission is treated as "full permission". Other values are
            ' trimmed and lower-cased, so "Read " and "read" match the same checks.
            Dim userPermissionValue As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())

            ' id_number is the switch between modes. It is 0 until EditRecord loads an existing
            ' slip.
            If id_number = 0 Then
                ' ════ INSERT (new record) ════
                If userPermissionValue = "deny" OrElse userPermissionValue = "read" Then
                    ' Only "deny" and "read" block an insert. "add", "modify", "full permission"
                    ' and any unrecognised value may create slips.
                    MessageBox.Show(If(language = "AR", "ليس لديك صلاحية للحفظ!", "Permission Denied to Save!"),
                                    "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' Cancelling the confirmation leaves the database and the form unchanged.
                If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel, "Confirm") = vbOK Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())
                    obj.cmd.Parameters.AddWithValue("@employee", empId)
                    ' An empty slip number is stored as NULL rather than an empty string. The
                    ' voucher numbers and notes below follow the same rule.
                    obj.cmd.Parameters.AddWithValue("@slip_number", If(Not String.IsNullOrEmpty(slipNumVal), CObj(slipNumVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@month", monthInt)
                    obj.cmd.Parameters.AddWithValue("@year", yearInt)
                    obj.cmd.Parameters.AddWithValue("@payment_date", payDateVal)
                    obj.cmd.Parameters.AddWithValue("@total_working_days", totalWorkingDays)
                    obj.cmd.Parameters.AddWithValue("@present_days", presentDays)
                    obj.cmd.Parameters.AddWithValue("@absent_days", absentDaysVal)
                    obj.cmd.Parameters.AddWithValue("@leave_days", leaveDaysVal)
                    obj.cmd.Parameters.AddWithValue("@overtime_hours", overtimeHoursVal)
                    obj.cmd.Parameters.AddWithValue("@basic_salary", basicSalaryVal)
                    obj.cmd.Parameters.AddWithValue("@housing_allowance", housingVal)
                    obj.cmd.Parameters.AddWithValue("@transport_allowance", transportVal)
                    obj.cmd.Parameters.AddWithValue("@food_allowance", foodVal)
                    obj.cmd.Parameters.AddWithValue("@other_allowance", otherAllowVal)
                    obj.cmd.Parameters.AddWithValue("@overtime_pay", overtimePayVal)
                    obj.cmd.Parameters.AddWithValue("@bonus", bonusVal)
                    obj.cmd.Parameters.AddWithValue("@gross_salary", grossSalaryVal)
                    obj.cmd.Parameters.AddWithValue("@absent_deduction", absentDeductionVal)
                    obj.cmd.Parameters.AddWithValue("@loan_deduction", loanDeductionVal)
                    obj.cmd.Parameters.AddWithValue("@other_deductions", otherDeductionsVal)
                    obj.cmd.Parameters.AddWithValue("@total_deductions", totalDeductionsVal)
                    obj.cmd.Parameters.AddWithValue("@net_salary", netSalaryVal)
                    obj.cmd.Parameters.AddWithValue("@status", statusDbValue)
                    obj.cmd.Parameters.AddWithValue("@payment_method", paymentMethodDbValue)
                    obj.cmd.Parameters.AddWithValue("@accrual_voucher_no", If(Not String.IsNullOrEmpty(accrualVoucherVal), CObj(accrualVoucherVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@payment_voucher_no", If(Not String.IsNullOrEmpty(paymentVoucherVal), CObj(paymentVoucherVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@notes", If(Not String.IsNullOrEmpty(notesVal), CObj(notesVal), DBNull.Value))
                    ' The username column receives UserId, not the user's display name.
                    obj.cmd.Parameters.AddWithValue("@username", UserId)

                    ' Company, branch and the [date] stamp are written only here. [date] takes the
                    ' server's GETDATE(), and the UPDATE below never changes any of these three
                    ' columns.
                    Dim insertSql As String = "INSERT INTO [employee_salary_slip] ([company], [branch], [financial_year], [employee], [slip_number], [month], [year], [payment_date], [total_working_days], [present_days], [absent_days], [leave_days], [overtime_hours], [basic_salary], [housing_allowance], [transport_allowance], [food_allowance], [other_allowance], [overtime_pay], [bonus], [gross_salary], [absent_deduction], [loan_deduction], [other_deductions], [total_deductions], [net_salary], [status], [payment_method], [accrual_voucher_no], [payment_voucher_no], [notes], [date], [username]) VALUES (@company, @branch, @financial_year, @employee, @slip_number, @month, @year, @payment_date, @total_working_days, @present_days, @absent_days, @leave_days, @overtime_hours, @basic_salary, @housing_allowance, @transport_allowance, @food_allowance, @other_allowance, @overtime_pay, @bonus, @gross_salary, @absent_deduction, @loan_deduction, @other_deductions, @total_deductions, @net_salary, @status, @payment_method, @accrual_voucher_no, @payment_voucher_no, @notes, GETDATE(), @username)"
                    obj.execon(insertSql)

                    ' ── Adjust employee collected_loan_repayment for new salary slip ──
                    If statusDbValue <> "Cancelled" AndAlso loanDeductionVal > 0 Then
                        ' A cancelled slip, or one with no loan deduction, leaves the repayment
                        ' untouched. This matches how the update and delete paths treat a
                        ' cancelled status as a loan of 0.
                        AdjustEmployeeLoanRepayment(empId, loanDeductionVal)
                    End If

                    ' ── Create payroll vouchers (accrual + payment) ──
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@emp", empId)
                    obj.cmd.Parameters.AddWithValue("@m", monthInt)
                    obj.cmd.Parameters.AddWithValue("@y", yearInt)
                    ' execon returns no new Id, so the just-inserted row is found again by
                    ' employee, month and year. The duplicate check makes it unique, and ORDER BY
                    ' [Id] DESC picks the newest if more than one exists.
                    Dim idDt As DataTable = obj.gettable("SELECT TOP 1 [Id] FROM [employee_salary_slip] WHERE [employee] = @emp AND [month] = @m AND [year] = @y AND " & GetCompanyBranchFilter("") & " ORDER BY [Id] DESC")
                    If idDt IsNot Nothing AndAlso idDt.Rows.Count > 0 Then
                        Dim slipId As Integer = Convert.ToInt32(idDt.Rows(0)("Id"))
                        ' Vouchers are posted only when that lookup finds the row. They receive
                        ' the raw slip number and voucher texts, not the DBNull-converted
                        ' parameters.
                        ClassPayrollAccounting.PostSalarySlipVouchers(slipId, empId, slipNumVal, monthInt, yearInt, payDateVal,
                            netSalaryVal, loanDeductionVal, paymentMethodDbValue, statusDbValue, accrualVoucherVal, paymentVoucherVal, notesVal)
                    End If

                    ' The form is reset and the list reloaded only after a confirmed insert. A
                    ' cancelled confirmation keeps the user's input.
                    clear()
                    datafetch()
                End If

            Else
                ' ════ UPDATE (existing record) ════
                If userPermissionValue = "deny" OrElse userPermissionValue = "read" OrElse userPermissionValue = "add" Then
                    ' Updating needs more than "add" permission. "deny", "read" and "add" are
                    ' refused, and "modify" and above pass.
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel, "Confirm") = vbOK Then
                    ' ── Fetch OLD slip values before update (for proper loan delta adjustment) ──
                    Dim oldEmpId As Integer = empId
                    ' These defaults stand when the old row cannot be read. In that case the old
                    ' loan counts as 0 for the same employee, so the full new loan deduction is
                    ' applied as the change.
                    Dim oldLoanDeduction As Decimal = 0
                    Dim oldStatus As String = "Generated"
                    Try
                        ' A separate Class1 instance keeps this lookup off the shared obj command.
                        Dim oldObj As New Class1()
                        oldObj.cmd.Parameters.Clear()
                        oldObj.cmd.Parameters.AddWithValue("@id", id_number)
                        ' ISNULL gives a NULL loan deduction the value 0 and a NULL status the
                        ' value "Generated", so the parsing below never sees DBNull.
                        Dim oldDt As DataTable = oldObj.gettable("SELECT [employee], ISNULL([loan_deduction], 0) AS [loan_deduction], ISNULL([status], 'Generated') AS [status] FROM [employee_salary_slip] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                        If oldDt IsNot Nothing AndAlso oldDt.Rows.Count > 0 Then
                            Integer.TryParse(oldDt.Rows(0)("employee").ToString(), oldEmpId)
                            Decimal.TryParse(oldDt.Rows(0)("loan_deduction").ToString(), oldLoanDeduction)
                            ' The stored status passes through the same ToDbStatus conversion as
                            ' the new one, so both sides of the "Cancelled" tests use the same
                            ' form.
                            oldStatus = ToDbStatus(oldDt.Rows(0)("status").ToString())
                        End If
                    Catch
                    End Try

                    ' The old-value lookup must run before this UPDATE, since afterwards the row
                    ' holds the new values.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@employee", empId)
                    obj.cmd.Parameters.AddWithValue("@slip_number", If(Not String.IsNullOrEmpty(slipNumVal), CObj(slipNumVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@month", monthInt)
                    obj.cmd.Parameters.AddWithValue("@year", yearInt)
                    obj.cmd.Parameters.AddWithValue("@payment_date", payDateVal)
                    obj.cmd.Parameters.AddWithValue("@total_working_days", totalWorkingDays)
                    obj.cmd.Parameters.AddWithValue("@present_days", presentDays)
                    obj.cmd.Parameters.AddWithValue("@absent_days", absentDaysVal)
                    obj.cmd.Parameters.AddWithValue("@leave_days", leaveDaysVal)
                    obj.cmd.Parameters.AddWithValue("@overtime_hours", overtimeHoursVal)
                    obj.cmd.Parameters.AddWithValue("@basic_salary", basicSalaryVal)
                    obj.cmd.Parameters.AddWithValue("@housing_allowance", housingVal)
                    obj.cmd.Parameters.AddWithValue("@transport_allowance", transportVal)
                    obj.cmd.Parameters.AddWithValue("@food_allowance", foodVal)
                    obj.cmd.Parameters.AddWithValue("@other_allowance", otherAllowVal)
                    obj.cmd.Parameters.AddWithValue("@overtime_pay", overtimePayVal)
                    obj.cmd.Parameters.AddWithValue("@bonus", bonusVal)
                    obj.cmd.Parameters.AddWithValue("@gross_salary", grossSalaryVal)
                    obj.cmd.Parameters.AddWithValue("@absent_deduction", absentDeductionVal)
                    obj.cmd.Parameters.AddWithValue("@loan_deduction", loanDeductionVal)
                    obj.cmd.Parameters.AddWithValue("@other_deductions", otherDeductionsVal)
                    obj.cmd.Parameters.AddWithValue("@total_deductions", totalDeductionsVal)
                    obj.cmd.Parameters.AddWithValue("@net_salary", netSalaryVal)
                    obj.cmd.Parameters.AddWithValue("@status", statusDbValue)
                    obj.cmd.Parameters.AddWithValue("@payment_method", paymentMethodDbValue)
                    obj.cmd.Parameters.AddWithValue("@accrual_voucher_no", If(Not String.IsNullOrEmpty(accrualVoucherVal), CObj(accrualVoucherVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@payment_voucher_no", If(Not String.IsNullOrEmpty(paymentVoucherVal), CObj(paymentVoucherVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@notes", If(Not String.IsNullOrEmpty(notesVal), CObj(notesVal), DBNull.Value))
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    ' The financial year is rewritten on every update with the current
                    ' GetFinancialYearParam value.
                    obj.cmd.Parameters.AddWithValue("@financial_year", GetFinancialYearParam())

                    ' The WHERE clause adds the company-branch filter, so an id_number outside the
                    ' current company or branch updates nothing.
                    Dim updateSql As String = "UPDATE [employee_salary_slip] SET [employee] = @employee, [slip_number] = @slip_number, [month] = @month, [year] = @year, [payment_date] = @payment_date, [total_working_days] = @total_working_days, [present_days] = @present_days, [absent_days] = @absent_days, [leave_days] = @leave_days, [overtime_hours] = @overtime_hours, [basic_salary] = @basic_salary, [housing_allowance] = @housing_allowance, [transport_allowance] = @transport_allowance, [food_allowance] = @food_allowance, [other_allowance] = @other_allowance, [overtime_pay] = @overtime_pay, [bonus] = @bonus, [gross_salary] = @gross_salary, [absent_deduction] = @absent_deduction, [loan_deduction] = @loan_deduction, [other_deductions] = @other_deductions, [total_deductions] = @total_deductions, [net_salary] = @net_salary, [status] = @status, [payment_method] = @payment_method, [accrual_voucher_no] = @accrual_voucher_no, [payment_voucher_no] = @payment_voucher_no, [notes] = @notes, [username] = @username, [financial_year] = @financial_year WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
                    obj.execon(updateSql)

                    ' ── Adjust employee collected_loan_repayment for loan deduction change ──
                    Dim oldLoanEffective As Decimal = If(oldStatus = "Cancelled", 0D, oldLoanDeduction)
                    ' A cancelled slip counts as having no loan deduction. Changing status from
                    ' Generated with 500 to Cancelled gives new 0 minus old 500, a change of -500.
                    Dim newLoanEffective As Decimal = If(statusDbValue = "Cancelled", 0D, loanDeductionVal)
                    ' For the same employee only the difference is applied. For example, an old
                    ' loan of 500 and a new loan of 300 gives a change of -200, and equal values
                    ' skip the call.
                    If oldEmpId = empId Then
                        Dim delta As Decimal = newLoanEffective - oldLoanEffective
                        If delta <> 0D Then AdjustEmployeeLoanRepayment(empId, delta)
                    Else
                        ' When the slip moves to another employee, the old employee gets the full
                        ' old amount reversed and the new employee gets the full new amount. No
                        ' delta is taken across two people.
                        If oldLoanEffective > 0D Then AdjustEmployeeLoanRepayment(oldEmpId, -oldLoanEffective)
                        If newLoanEffective > 0D Then AdjustEmployeeLoanRepayment(empId, newLoanEffective)
                    End If

                    ' ── Update payroll vouchers (accrual + payment) ──
                    ClassPayrollAccounting.PostSalarySlipVouchers(id_number, empId, slipNumVal, monthInt, yearInt, payDateVal,
                        netSalaryVal, loanDeductionVal, paymentMethodDbValue, statusDbValue, accrualVoucherVal, paymentVoucherVal, notesVal)

                    ' The voucher call above uses id_number, so it must run before clear(), in
                    ' case clear resets it.
                    clear()
                    datafetch()
                End If
            End If

        Catch ex As Exception
            ' All failures in the save path, including database errors, surface here as a single
            ' message.
            MsgBox("Error saving salary slip: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    '════════════════════════════════════════════════════════════
    '  EDIT RECORD — loads record into form
    '════════════════════════════════════════════════════════════
    Private Sub EditRecord(ByVal rowIndex As Integer)
        ' A negative index, such as a header-cell click in the grid, is ignored.
        If rowIndex < 0 Then Exit Sub
        ' Loading a slip for editing uses the same permission rule as the update path, so users
        ' who cannot update cannot even open a slip.
        Dim userPermissionValue As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        If userPermissionValue = "deny" OrElse userPermissionValue = "read" OrElse userPermissionValue = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            ' The grid must have a column named "Id". An empty or DBNull cell loads nothing.
            Dim recordId As Object = records_Gridview.Rows(rowIndex).Cells("Id").Value
            If recordId IsNot Nothing AndAlso Not IsDBNull(recordId) Then
                ' TryParse writes straight into id_number, so non-numeric text sets it to 0 before
                ' getData runs, and the next save then takes the insert path.
                Integer.TryParse(recordId.ToString(), id_number)
                getData()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '════════════════════════════════════════════════════════════
    '  DELETE RECORD  — deletes row from DB
    '════════════════════════════════════════════════════════════
    Private Sub DeleteRecord(ByVal rowIndex As Integer)
        ' Negative row indexes are ignored, as in EditRecord.
        If rowIndex < 0 Then Exit Sub
        Dim userPermissionValue As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim().ToLower())
        ' Deleting is the strictest action: "deny", "read", "add" and "modify" are all refused.
        If userPermissionValue = "deny" OrElse userPermissionValue = "read" OrElse userPermissionValue = "add" OrElse userPermissionValue = "modify" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Dim recordId As Object = records_Gridview.Rows(rowIndex).Cells("Id").Value
            ' Missing, DBNull, non-numeric or non-positive Ids all leave without asking for
            ' confirmation.
            If recordId Is Nothing OrElse IsDBNull(recordId) Then Exit Sub
            Dim slipId As Integer = 0
            Integer.TryParse(recordId.ToString(), slipId)
            If slipId <= 0 Then Exit Sub

            If MsgBox(Class_MessageHelper.DeleteMessage, vbOKCancel, "Confirm") = vbOK Then
                ' ── Get slip's employee/loan/status before deleting ──
                Dim empId As Integer = 0
                ' With these defaults, a failed lookup leaves empId at 0, and the reversal below
                ' is then skipped.
                Dim loanDeduction As Decimal = 0D
                Dim status As String = "Generated"
                Try
                    Dim tmpObj As New Class1()
                    tmpObj.cmd.Parameters.Clear()
                    tmpObj.cmd.Parameters.AddWithValue("@id", slipId)
                    ' The employee, loan and status must be read before the DELETE, because
                    ' afterwards nothing remains to reverse.
                    Dim dt As DataTable = tmpObj.gettable("SELECT [employee], ISNULL([loan_deduction], 0) AS [loan_deduction], ISNULL([status], 'Generated') AS [status] FROM [employee_salary_slip] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        Integer.TryParse(dt.Rows(0)("employee").ToString(), empId)
                        Decimal.TryParse(dt.Rows(0)("loan_deduction").ToString(), loanDeduction)
                        status = ToDbStatus(dt.Rows(0)("status").ToString())
                    End If
                Catch
                End Try

                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", slipId)
                ' The company-branch filter limits the delete to slips in the current company and
                ' branch.
                obj.execon("DELETE FROM [employee_salary_slip] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))

                ' ── Reverse loan adjustment ──
                If status <> "Cancelled" AndAlso loanDeduction > 0D AndAlso empId > 0 Then
                    ' This undoes what the insert or update applied: a non-cancelled slip with a
                    ' 500 loan gives -500 for its employee.
                    AdjustEmployeeLoanRepayment(empId, -loanDeduction)
                End If

                ' ── Delete linked payroll vouchers ──
                ClassPayrollAccounting.DeleteSalarySlipVouchers(slipId)

                ' The form is cleared only when the deleted slip is the one currently loaded.
                ' id_number holds that Id after EditRecord.
                If slipId = id_number Then clear()
                ' The list is refreshed after every confirmed delete so the removed row disappears
                ' from the grid.
                datafetch()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
