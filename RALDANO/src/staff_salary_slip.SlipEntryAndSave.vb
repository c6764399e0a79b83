Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Partial Public Class staff_salary_slip
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Formats the three month pickers before anything reads them, because their Text is what gets
    ''' stored and matched as month_and_year. It then reads the six deduction modes, colours
    ''' DataGridView2, binds both name combos and finally the bank list. Each query here runs
    ''' through obj.gettable, and its result is read back from obj.dt straight after that call. This
    ''' happens before the next query runs, so each value comes from its own query.
    ''' </summary>
    Private Sub staff_salary_slip_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        salary_month_picker.Format = DateTimePickerFormat.Custom
        ' MMMM is the full month name and yyyy the four-digit year, with nothing between them, so
        ' the picker's Text is the month name directly followed by the year, in the current
        ' culture's month names.
        salary_month_picker.CustomFormat = "MMMMyyyy"
        ' ShowUpDown swaps the drop-down calendar for a spin box, so the user steps through months
        ' and years instead of picking a day.
        salary_month_picker.ShowUpDown = True
        ' The search pickers get the same format. It shows no day, and the history search reads
        ' only their year and month.
        from_month.Format = DateTimePickerFormat.Custom
        from_month.CustomFormat = "MMMMyyyy"
        from_month.ShowUpDown = True
        to_month.Format = DateTimePickerFormat.Custom
        to_month.CustomFormat = "MMMMyyyy"
        to_month.ShowUpDown = True
        ' These defaults hold until the user changes them. clear later sets payment_type back to
        ' Cash but leaves the currency box as it is.
        currency_comb.Text = "SR"
        payment_type.Text = "Cash"
        ' Each mode is read from column 1 of the first matching row, so a missing settings row
        ' throws here and stops the rest of the load.
        obj.gettable("SELECT  * FROM [staff_pay_roll_deduct_settings] where  deductions='Advance_Salary'")
        ' Column 1 of the settings row holds the mode that accounts_calc compares with 1 to choose
        ' which box each outstanding amount goes into.
        advance_mode = obj.dt.Rows(0)(1).ToString
        obj.gettable("SELECT  * FROM [staff_pay_roll_deduct_settings] where  deductions='Medical'")
        Medical_mode = obj.dt.Rows(0)(1).ToString
        obj.gettable("SELECT  * FROM [staff_pay_roll_deduct_settings] where  deductions='Insurance'")
        Insurance_mode = obj.dt.Rows(0)(1).ToString
        obj.gettable("SELECT  * FROM [staff_pay_roll_deduct_settings] where  deductions='Loan'")
        Loan_mode = obj.dt.Rows(0)(1).ToString
        obj.gettable("SELECT  * FROM [staff_pay_roll_deduct_settings] where  deductions='ID_Renewal'")
        ID_Renewal_mode = obj.dt.Rows(0)(1).ToString
        obj.gettable("SELECT  * FROM [staff_pay_roll_deduct_settings] where  deductions='Miscellaneous'")
        Miscellaneous_mode = obj.dt.Rows(0)(1).ToString
        'Grid Color

        DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = inventory_management.grid_header_back_color
        DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = inventory_management.grid_header_font_color
        ' Header visual styles must be off. Otherwise the system theme draws the column headers
        ' and the header colours set above have no effect.
        DataGridView2.EnableHeadersVisualStyles = False
        DataGridView2.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        DataGridView2.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color
        DataGridView2.DefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        DataGridView2.DefaultCellStyle.ForeColor = inventory_management.grid_default_font_color
        ' GROUP BY first_name lists each first name once, so staff members who share a first name
        ' appear as a single entry. The history search then matches all of them by that name.
        obj.gettable("SELECT  [first_name]  FROM [staff_master] group by first_name order by first_name asc")
        ' No parameters are used by this query. Clearing afterwards leaves the shared command
        ' empty for whatever runs next.
        obj.cmd.Parameters.Clear()
        staff_name_comb.DataSource = obj.dt
        staff_name_comb.DisplayMember = "first_name"
        staff_name_comb.ValueMember = "first_name"
        ' SelectedIndex -1 leaves the entry combo without a chosen name until a staff id lookup
        ' writes one into its text.
        staff_name_comb.SelectedIndex = -1

        ' The history search's name combo is bound to the result of a second, identical query.
        obj.gettable("SELECT  [first_name]  FROM [staff_master] group by first_name order by first_name asc")
        obj.cmd.Parameters.Clear()
        staff_name_comb1.DataSource = obj.dt
        staff_name_comb1.DisplayMember = "first_name"
        staff_name_comb1.ValueMember = "first_name"
        ' No name is preselected for the search either.
        staff_name_comb1.SelectedIndex = -1

        ' bank_details binds display_name_comp, whose chosen name savebtn_Click later turns back
        ' into a bank code.
        bank_details()
    End Sub
    ''' <summary>
    ''' Binds the bank account combo to display names only, sorted by name. savebtn_Click looks up
    ''' the code for the chosen name when it saves a non-cash slip.
    ''' </summary>
    Private Sub bank_details()
        ' Only bank accounts with status '1' are offered for non-cash payments.
        obj.gettable("SELECT [display_name]   FROM [bank_account_master] where status='1' order by display_name asc")
        obj.cmd.Parameters.Clear()
        display_name_comp.DataSource = obj.dt
        display_name_comp.DisplayMember = "display_name"
        display_name_comp.ValueMember = "display_name"
        ' No account is preselected, so a non-cash slip saved without a choice stores an empty
        ' bank code.
        display_name_comp.SelectedIndex = -1
    End Sub
    Private Sub payment_type_SelectedValueChanged(sender As Object, e As EventArgs) Handles payment_type.SelectedValueChanged
        ' Each payment type enables only the fields it needs, and cash disables the bank account
        ' choice. A type text not listed here leaves the fields as they were.
        If payment_type.Text = "Cash" Then
            online_trx_no.Enabled = False
            bank_name.Enabled = False
            chq_no.Enabled = False
            chq_date.Enabled = False

            ' Cash needs no reference details, so focus moves straight on to the narration.
            narration_txt.Focus()

            ' savebtn_Click also skips the bank lookup whenever the payment type is Cash, so the
            ' disabled combo and the save agree.
            display_name_comp.Enabled = False
        ElseIf payment_type.Text = "Net Bank" Then
            online_trx_no.Enabled = True
            bank_name.Enabled = True
            chq_no.Enabled = False
            chq_date.Enabled = True
            ' Net Bank enables the transaction number, bank and date but not the cheque number,
            ' and focus goes to the transaction number.
            Me.ActiveControl = online_trx_no
            display_name_comp.Enabled = True

        ElseIf payment_type.Text = "G Pay" Then
            online_trx_no.Enabled = True
            bank_name.Enabled = True
            chq_no.Enabled = False
            chq_date.Enabled = True
            Me.ActiveControl = online_trx_no
            display_name_comp.Enabled = True
        ElseIf payment_type.Text = "Check" Then
            online_trx_no.Enabled = False
            bank_name.Enabled = True
            chq_no.Enabled = True
            chq_date.Enabled = True
            bank_name.Focus()

            display_name_comp.Enabled = True
        ElseIf payment_type.Text = "Debit Card" Then
            online_trx_no.Enabled = False
            bank_name.Enabled = True
            chq_no.Enabled = False
            chq_date.Enabled = True
            bank_name.Focus()
            display_name_comp.Enabled = True

        End If

    End Sub
    ''' <summary>
    ''' Enter in the staff id box loads that person's data for the chosen account type. Only Salary
    ''' fills pay amounts, deductions and totals. Commission fills the full name and this month's
    ''' owed commission. Any other type fills just the full name.
    ''' </summary>
    Private Sub staff_id_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles staff_id_txt.KeyPress

        Try
            ' 13 is Enter, so a lookup runs only when the id is confirmed.
            If Asc(e.KeyChar) = 13 Then
                ' obj.cmd is shared, and parameters left by an earlier query would otherwise still
                ' be attached.
                obj.cmd.Parameters.Clear()
                ' The id is passed as the box's text. accounts_calc and commission_calc clear the
                ' command and add their own @staff_id from the same box.
                obj.cmd.Parameters.AddWithValue("@staff_id", staff_id_txt.Text)
                If acc_type_comb.Text = "Salary" Then


                ' A Salary lookup fills the pay components first, then accounts_calc,
                ' commission_calc and grand_salary_calc run in that order. grand_salary_calc reads
                ' the deduction boxes and the commission that the first two fill in. The total
                ' computed just below still uses old values and is recomputed afterwards.
                obj.gettable("SELECT [first_name] ,[second_name] ,[third_name], [basic_salary] ,[HRA] ,[food_allowance],[transportation_A],[commision]   ,[overtime_mode]     ,[overtime_rate] FROM [staff_master]   where  staff_id=@staff_id")
                    ' An id with no staff_master row leaves every box as it was and skips all
                    ' three calculations.
                    If obj.dt.Rows.Count > 0 Then
                        ' The indexes follow the SELECT list: 3 to 6 are the four pay components,
                        ' and 7 is commision, which goes into the commission percent box.
                        basic_salary_txt.Text = obj.dt.Rows(0)(3).ToString
                        hra_txt.Text = obj.dt.Rows(0)(4).ToString
                        food_A_txt.Text = obj.dt.Rows(0)(5).ToString
                        transport_A_txt.Text = obj.dt.Rows(0)(6).ToString
                        comm_percent_txt.Text = obj.dt.Rows(0)(7).ToString
                        total_salary_txt.Text = Format(Val(basic_salary_txt.Text) + Val(hra_txt.Text) + Val(food_A_txt.Text) + Val(transport_A_txt.Text) + Val(commision_amt_txt.Text) + Val(overtime_amt_txt.Text) + Val(old_balace_txt.Text), "0.00")

                        ' Index 9 is the overtime rate that the overtime hours handler multiplies
                        ' by the hours typed.
                        over_time_rate_txt.Text = obj.dt.Rows(0)(9).ToString

                        ' Only the first name is set here because the combo's items and values are
                        ' first names. The other branches join all three name parts.
                        staff_name_comb.Text = obj.dt.Rows(0)(0).ToString
                        accounts_calc()
                        commission_calc()
                        grand_salary_calc()
                    Else

                    End If


                ElseIf acc_type_comb.Text = "Commission" Then

                    ' Commission slips need only the name and the commission still owed for the
                    ' picked month.
                    obj.gettable("SELECT [first_name] ,[second_name] ,[third_name] FROM [staff_master]   where  staff_id=@staff_id")
                    If obj.dt.Rows.Count > 0 Then
                        ' The three name parts are joined with single spaces, so an empty second
                        ' name leaves two spaces between the other parts.
                        staff_name_comb.Text = obj.dt.Rows(0)(0).ToString + " " + obj.dt.Rows(0)(1).ToString + " " + obj.dt.Rows(0)(2).ToString
                    End If

                    ' commission_calc runs whether or not the id matched a staff row.
                    commission_calc()
                Else
                    ' Other account types fill only the name. The amount saved for them is
                    ' whatever the user types into the paid box.
                    obj.gettable("SELECT [first_name] ,[second_name] ,[third_name] FROM [staff_master]   where  staff_id=@staff_id")
                    If obj.dt.Rows.Count > 0 Then
                        staff_name_comb.Text = obj.dt.Rows(0)(0).ToString + " " + obj.dt.Rows(0)(1).ToString + " " + obj.dt.Rows(0)(2).ToString
                    End If
                End If
            End If
        Catch ex As Exception
            ' Every failure in the lookup or in the calculations it triggers ends up in this
            ' message.
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' For each of advance, loan, insurance, medical, ID renewal and miscellaneous, works out what
    ''' the staff member still owes. That is the total handed out on slips of that account type
    ''' minus the total already recovered in that column of Salary slips. For example, 5000 paid on
    ''' Advance Salary slips with 2000 recovered through Salary slips leaves 3000. It also sets the
    ''' carried old balance.
    ''' </summary>
    Private Sub accounts_calc()
        'Advance Calculation
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@staff_id", staff_id_txt.Text)
        ' The single @staff_id added above is reused by every query in this method, so the
        ' parameters must not be cleared before the last query.
        obj.gettable("SELECT  SUM( [advance]) FROM [staff_pay_slip] WHERE account_type='Salary' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            ' SUM over no matching rows returns one row holding NULL. Its text is the same empty
            ' string that DBNull.Value.ToString gives, so a staff member with no such slips counts
            ' as 0.
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                paid_advance_amt = 0
            Else
                paid_advance_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        ' These account_type texts ('Advance Salary', 'ID Renewal') differ from the deductions
        ' keys in the settings table and must match what saved slips store.
        obj.gettable("SELECT  SUM( [paid_amount]) FROM [staff_pay_slip] WHERE account_type='Advance Salary' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                advance_amt = 0
            Else
                advance_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        ' Mode 1 writes the balance into advance_txt, which grand_salary_calc deducts. Any other
        ' mode fills advance_txt1, which is shown but never deducted. The loan, insurance,
        ' medical, ID renewal and miscellaneous blocks below follow the same rule.
        If advance_mode = 1 Then
            ' The text of the difference goes into the box, so more recovered than issued, e.g.
            ' 1000 issued less 1500 recovered, shows -500.
            advance_txt.Text = advance_amt - paid_advance_amt
            new_advance_amt = advance_txt.Text
        Else
            advance_txt1.Text = advance_amt - paid_advance_amt
            new_advance_amt = advance_txt1.Text
        End If

        'old balance amount
        obj.gettable("SELECT SUM( [old_balance]), SUM( [balance]) FROM [staff_pay_slip] WHERE account_type='Salary' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                received_old_balance_amt = 0
            Else
                received_old_balance_amt = obj.dt.Rows(0)(0).ToString
            End If
            If obj.dt.Rows(0)(1).ToString = DBNull.Value.ToString Then
                old_balance_amt = 0
            Else
                old_balance_amt = obj.dt.Rows(0)(1).ToString
            End If
        End If
        ' The carried balance is the sum of balances left on Salary slips minus the sum later
        ' settled as old_balance, e.g. 500 minus 200 gives 300.
        old_balace_txt.Text = old_balance_amt - received_old_balance_amt
        'Loan
        obj.gettable("SELECT  SUM( [Loan]) FROM [staff_pay_slip] WHERE account_type='Salary' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                paid_loan_amt = 0
            Else
                paid_loan_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        ' Loans are issued through slips of account type 'Loan' and recovered through the loan
        ' column of Salary slips, using the same NULL-to-zero test.
        obj.gettable("SELECT  SUM( [paid_amount]) FROM [staff_pay_slip] WHERE account_type='Loan' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                loan_amt = 0
            Else
                loan_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        If Loan_mode = 1 Then
            loan_txt.Text = loan_amt - paid_loan_amt
            new_loan_amt = loan_txt.Text
        Else
            loan_txt1.Text = loan_amt - paid_loan_amt
            new_loan_amt = loan_txt1.Text
        End If
        'insurance
        obj.gettable("SELECT  SUM( [insurance]) FROM [staff_pay_slip] WHERE account_type='Salary' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                paid_insurance_amt = 0
            Else
                paid_insurance_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        ' Insurance issued comes from 'Insurance' slips and is set against the insurance column of
        ' Salary slips.
        obj.gettable("SELECT  SUM( [paid_amount]) FROM [staff_pay_slip] WHERE account_type='Insurance' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                insurance_amt = 0
            Else
                insurance_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        If Insurance_mode = 1 Then
            insurance_txt.Text = insurance_amt - paid_insurance_amt
            new_insurance_amt = insurance_txt.Text
        Else
            insurance_txt1.Text = insurance_amt - paid_insurance_amt
            new_insurance_amt = insurance_txt1.Text
        End If
        'Medical
        obj.gettable("SELECT  SUM( [Medical]) FROM [staff_pay_slip] WHERE account_type='Salary' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                paid_Medical_amt = 0
            Else
                paid_Medical_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        obj.gettable("SELECT  SUM( [paid_amount]) FROM [staff_pay_slip] WHERE account_type='Medical' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                Medical_amt = 0
            Else
                Medical_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        If Medical_mode = 1 Then
            medical_txt.Text = Medical_amt - paid_Medical_amt
            new_Medical_amt = medical_txt.Text
        Else
            medical_txt1.Text = Medical_amt - paid_Medical_amt
            new_Medical_amt = medical_txt1.Text
        End If
        'ID_Renewal
        obj.gettable("SELECT  SUM( [ID_Renewal]) FROM [staff_pay_slip] WHERE account_type='Salary' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                paid_ID_Renewal_amt = 0
            Else
                paid_ID_Renewal_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        obj.gettable("SELECT  SUM( [paid_amount]) FROM [staff_pay_slip] WHERE account_type='ID Renewal' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                ID_Renewal_amt = 0
            Else
                ID_Renewal_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        If ID_Renewal_mode = 1 Then
            id_renewal_txt.Text = ID_Renewal_amt - paid_ID_Renewal_amt
            new_ID_Renewal_amt = id_renewal_txt.Text
        Else
            id_renewal_txt1.Text = ID_Renewal_amt - paid_ID_Renewal_amt
            new_ID_Renewal_amt = id_renewal_txt1.Text
        End If
        'Miscellaneous
        obj.gettable("SELECT  SUM( [Miscellaneous]) FROM [staff_pay_slip] WHERE account_type='Salary' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                paid_Miscellaneous_amt = 0
            Else
                paid_Miscellaneous_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        obj.gettable("SELECT  SUM( [paid_amount]) FROM [staff_pay_slip] WHERE account_type='Miscellaneous' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                Miscellaneous_amt = 0
            Else
                Miscellaneous_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        ' Miscellaneous is the last of the six. Once it is set, every deduction box that
        ' grand_salary_calc sums has been refreshed for this staff id.
        If Miscellaneous_mode = 1 Then
            misc_txt.Text = Miscellaneous_amt - paid_Miscellaneous_amt
            new_Miscellaneous_amt = misc_txt.Text

        Else
            misc_txt1.Text = Miscellaneous_amt - paid_Miscellaneous_amt
            new_Miscellaneous_amt = misc_txt1.Text
        End If
    End Sub
    ''' <summary>
    ''' Computes the commission still owed for the month on salary_month_picker. This is profit from
    ''' tech_proft within that calendar month times the rate, less commission already settled for
    ''' the same month. It clears the shared command and adds its own four parameters, so it works
    ''' both alone from the Commission branch and after accounts_calc in the Salary branch.
    ''' </summary>
    Private Sub commission_calc()
        Dim dif As String
        Dim todate4 As Date
        Dim fromdate4 As Date

        obj.cmd.Parameters.Clear()

        ' The profit range spans the whole picked month, from day 01 to DaysInMonth.
        fromdate4 = New Date(salary_month_picker.Value.Year, salary_month_picker.Value.Month, 1)
        ' DaysInMonth returns an Integer that is held as text here and turned back with CInt, so
        ' April gives 30 and the range ends on the 30th.
        dif = Date.DaysInMonth(salary_month_picker.Value.Year, salary_month_picker.Value.Month)

        todate4 = New Date(salary_month_picker.Value.Year, salary_month_picker.Value.Month, CInt(dif))


        obj.cmd.Parameters.AddWithValue("@fromDate3", fromdate4)
        obj.cmd.Parameters.AddWithValue("@toDate3", todate4)
        obj.cmd.Parameters.AddWithValue("@staff_id", staff_id_txt.Text)
        ' The picker's Text follows the "MMMMyyyy" format set on load, so stored month_and_year
        ' values must use the same text to match.
        obj.cmd.Parameters.AddWithValue("@month_and_year", salary_month_picker.Text)


        ' This is commission already included in this month's Salary slips for the staff member.
        obj.gettable("SELECT  SUM( [commision]) FROM [staff_pay_slip] WHERE  month_and_year=@month_and_year and account_type='Salary' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                paid_commision_amt = 0
            Else
                paid_commision_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        ' This is commission paid out separately this month through Commission slips.
        obj.gettable("SELECT  SUM( [paid_amount]) FROM [staff_pay_slip] WHERE  month_and_year=@month_and_year and account_type='Commission' and  staff_id=@staff_id")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                commision_amt = 0
            Else
                commision_amt = obj.dt.Rows(0)(0).ToString
            End If
        End If
        ' Commission already settled this month is the amount in Salary slips plus amounts paid
        ' through Commission slips.
        commision_amt_txt1.Text = commision_amt + paid_commision_amt
        ' Commission owed is profit times the highest rate in the range over 100, minus what is
        ' already settled. For example, profit 10000 at 5 gives 500, and with 200 settled 300
        ' remains.
        obj.gettable("select sum([net profit] ),sum([net profit])*max([commision])/100 FROM [tech_proft] where   [date]>=@fromDate3 and [date]<= @toDate3 and staff_id=@staff_id  having count(*) > 0 ")
        ' HAVING count(*) > 0 makes the query return no row at all when the month has no profit
        ' rows. So this count test, rather than a NULL check, selects the zero branch.
        If obj.dt.Rows.Count > 0 Then

            ' Val turns the profit text into a number before formatting, so an empty value shows
            ' 0.00.
            total_profit_txt.Text = Format(Val(obj.dt.Rows(0)(0).ToString), "0.00")
            ' The owed amount is earned commission minus the settled total held in
            ' commision_amt_txt1. It can go negative, e.g. 500 earned with 600 settled shows
            ' -100.00.
            commision_amt_txt.Text = Format(Val(obj.dt.Rows(0)(1).ToString - Val(commision_amt_txt1.Text)), "0.00")

        Else

            ' With no profit rows in the month, both profit and commission show zero.
            total_profit_txt.Text = "0.00"
            commision_amt_txt.Text = "0.00"

        End If
    End Sub
    ''' <summary>
    ''' Recomputes the four result boxes from whatever text the input boxes hold, reading each
    ''' through Val so an empty box counts as 0. The leave deduction is written first because the
    ''' total deduction reads it back from its box. The balance box is not touched here and changes
    ''' only when the paid amount is typed.
    ''' </summary>
    Private Sub grand_salary_calc()
        Dim sal_ded As Double
        sal_ded = Val(basic_salary_txt.Text) + Val(food_A_txt.Text) + Val(transport_A_txt.Text)
        ' The leave deduction is a daily rate on basic, food and transport, with HRA excluded,
        ' times days of leave. For example, (3000+300+200)/30*2 = 233.33. Val of an empty or zero
        ' day count gives 0, and this Double division then gives Infinity or NaN rather than
        ' throwing.
        salary_deduct_txt.Text = Format(Val(sal_ded) / Val(total_days_txt.Text) * Val(leave_taken_txt.Text), "0.00")

        ' Gross pay also includes commission, overtime and the carried old balance.
        total_salary_txt.Text = Format(Val(basic_salary_txt.Text) + Val(hra_txt.Text) + Val(food_A_txt.Text) + Val(transport_A_txt.Text) + Val(commision_amt_txt.Text) + Val(overtime_amt_txt.Text) + Val(old_balace_txt.Text), "0.00")
        ' Only the deduction boxes without the 1 suffix are summed, so the settings modes decide
        ' what reduces net pay.
        total_deduct_txt.Text = Format(Val(salary_deduct_txt.Text) + Val(advance_txt.Text) + Val(loan_txt.Text) + Val(insurance_txt.Text) + Val(misc_txt.Text) + Val(medical_txt.Text) + Val(id_renewal_txt.Text), "0.00")
        ' Net pay is gross less deductions, e.g. 3700.00 - 1233.33 = 2466.67.
        net_salary_txt.Text = Format(Val(total_salary_txt.Text) - Val(total_deduct_txt.Text), "0.00")
    End Sub
    Private Sub worked_days_txt_TextChanged(sender As Object, e As EventArgs) Handles worked_days_txt.TextChanged

    End Sub
    ''' <summary>
    ''' Sets both day boxes to the picked month's length, e.g. 28 for a non-leap February or 31 for
    ''' March. Leave days are not touched, and the totals are not recalculated here.
    ''' </summary>
    Private Sub days_cal()
        ' Worked days start as the full month. total_days_txt is the divisor for the leave
        ' deduction.
        total_days_txt.Text = Date.DaysInMonth(salary_month_picker.Value.Year, salary_month_picker.Value.Month)
        worked_days_txt.Text = Date.DaysInMonth(salary_month_picker.Value.Year, salary_month_picker.Value.Month)
    End Sub
    Private Sub overtime_hours_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles overtime_hours_txt.KeyUp
        ' An empty hours box gives zero overtime instead of multiplying by a blank.
        If overtime_hours_txt.Text = "" Then
            ' The box gets the text 0, so the totals add nothing for overtime.
            overtime_amt_txt.Text = 0
        Else
            ' The amount is rate times hours, e.g. 15 x 4 = 60. Non-numeric text in either box
            ' counts as 0 through Val.
            overtime_amt_txt.Text = Val(over_time_rate_txt.Text) * Val(overtime_hours_txt.Text)
        End If
        ' The recalculation runs on KeyUp, so only typed changes update the totals.
        grand_salary_calc()
    End Sub
    Private Sub overtime_hours_txt_TextChanged(sender As Object, e As EventArgs) Handles overtime_hours_txt.TextChanged

    End Sub
    Private Sub acc_type_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles acc_type_comb.SelectedIndexChanged


    End Sub
    ''' <summary>
    ''' A receipt number taken here is only a proposal. savebtn_Click checks whether it already
    ''' exists before it writes.
    ''' </summary>
    Private Sub acc_type_comb_SelectedValueChanged(sender As Object, e As EventArgs) Handles acc_type_comb.SelectedValueChanged
        ' Switching account type resets the form and takes a fresh receipt number.
        clear()
        new_receipt_no()
    End Sub
    ''' <summary>
    ''' Only the day counts follow the month. Commission and totals keep their values until a staff
    ''' id lookup or a typed amount recalculates them.
    ''' </summary>
    Private Sub salary_month_picker_ValueChanged(sender As Object, e As EventArgs) Handles salary_month_picker.ValueChanged
        days_cal()
    End Sub

    ''' <summary>
    ''' A typed commission replaces the computed one and flows into the gross total and net pay.
    ''' </summary>
    Private Sub commision_amt_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles commision_amt_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub commision_amt_txt_TextChanged(sender As Object, e As EventArgs) Handles commision_amt_txt.TextChanged

    End Sub

    Private Sub paid_amt_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles paid_amt_txt.KeyUp
        If acc_type_comb.Text = "Salary" Then

            ' The balance left is only computed for Salary slips. For example, net 2500 with 2000
            ' paid leaves 500.
            balance_amt_txt.Text = Format(Val(net_salary_txt.Text) - Val(paid_amt_txt.Text), "0.00")
        End If
    End Sub

    Private Sub paid_amt_txt_TextChanged(sender As Object, e As EventArgs) Handles paid_amt_txt.TextChanged

    End Sub

    ''' <summary>
    ''' Empties every input and result box and resets the date, payment type and bank choice. It
    ''' keeps the account type, salary month and receipt number, so callers other than the receipt
    ''' lookup follow it with new_receipt_no.
    ''' </summary>
    Public Sub clear()
        staff_id_txt.Text = ""
        staff_name_comb.SelectedIndex = -1
        date_picker.Value = Now
        narration_txt.Text = ""
        payment_type.Text = "Cash"
        display_name_comp.SelectedIndex = -1
        online_trx_no.Text = ""
        chq_no.Text = ""
        basic_salary_txt.Text = ""
        hra_txt.Text = ""
        food_A_txt.Text = ""
        transport_A_txt.Text = ""
        comm_percent_txt.Text = ""
        total_profit_txt.Text = ""
        commision_amt_txt.Text = ""
        commision_amt_txt1.Text = ""
        old_balace_txt.Text = ""
        overtime_hours_txt.Text = ""
        over_time_rate_txt.Text = ""
        overtime_amt_txt.Text = ""
        total_salary_txt.Text = ""
        leave_taken_txt.Text = ""
        salary_deduct_txt.Text = ""
        advance_txt.Text = ""
        loan_txt.Text = ""
        insurance_txt.Text = ""
        medical_txt.Text = ""
        id_renewal_txt.Text = ""
        misc_txt.Text = ""
        advance_txt1.Text = ""
        loan_txt1.Text = ""
        insurance_txt1.Text = ""
        medical_txt1.Text = ""
        id_renewal_txt1.Text = ""
        misc_txt1.Text = ""
        total_deduct_txt.Text = ""
        net_salary_txt.Text = ""
        paid_amt_txt.Text = ""
        balance_amt_txt.Text = ""
        ' days_cal runs last, so the two day boxes hold the month's length rather than staying
        ' empty. This keeps the leave division from using a zero total right after a reset.
        days_cal()
    End Sub

    ''' <summary>
    ''' Receipt numbers run over all account types: the highest stored number plus one, or 1 for an
    ''' empty table.
    ''' </summary>
    Private Sub new_receipt_no()
        ' The receipt query takes no parameters, so anything left on the shared command is dropped
        ' first.
        obj.cmd.Parameters.Clear()
        ' Casting to INT compares receipt numbers as numbers, so with receipts 9 and 10 the
        ' maximum is 10 and the next number is 11. A text MAX would pick 9.
        obj.gettable("SELECT MAX(CAST(receipt_no AS INT)) FROM [staff_pay_slip]")
        If obj.dt.Rows.Count = 0 OrElse obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            receipt_no_txt.Text = 1
        Else
            ' Because one operand is a number, + adds numerically here, so the text 10 plus 1
            ' gives 11 rather than 101.
            receipt_no_txt.Text = obj.dt.Rows(0)(0).ToString + 1
        End If
    End Sub

    ''' <summary>
    ''' Writes the slip under its receipt number. An existing receipt is replaced (deleted and
    ''' written again) after the update question.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Account type and staff id are the only required fields. Any amount box may be empty
            ' and is stored as 0 through Val.
            If acc_type_comb.Text = "" Then
                MessageBox.Show("Account Type Missing..!!")
                acc_type_comb.Focus()
                Exit Sub
            End If
            If staff_id_txt.Text = "" Then
                MessageBox.Show("Staff ID Missing..!!")
                staff_id_txt.Focus()
                Exit Sub
            End If
            ' A blank receipt box gets the next number before the existence check runs.
            If receipt_no_txt.Text = "" Then new_receipt_no()

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@receipt_no", receipt_no_txt.Text)
            obj.gettable("SELECT receipt_no FROM [staff_pay_slip] WHERE receipt_no=@receipt_no")
            ' exists decides both which question is asked and whether the old row is deleted
            ' before the insert.
            Dim exists As Boolean = obj.dt.Rows.Count > 0
            Dim question As String = If(exists, Class_MessageHelper.updateMessage, Class_MessageHelper.SaveMessage)
            ' Cancelling returns before anything is written, and the form keeps its values.
            If MsgBox(question, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Exit Sub

            ' Only a non-cash payment names the bank account it was paid from.
            Dim bank_code As String = ""
            ' Only a non-cash payment with an account chosen looks up the code, matching the
            ' display name exactly.
            If payment_type.Text <> "Cash" AndAlso display_name_comp.Text <> "" Then
                obj.cmd.Parameters.AddWithValue("@display_name", display_name_comp.Text)
                obj.gettable("SELECT [code] FROM [bank_account_master] WHERE display_name=@display_name")
                ' A name with no match leaves bank_code empty, and that empty code is what gets
                ' stored.
                If obj.dt.Rows.Count > 0 Then bank_code = obj.dt.Rows(0)(0).ToString
            End If

            ' The command is cleared again, so the insert runs with exactly the parameter set
            ' built below.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@receipt_no", receipt_no_txt.Text)
            obj.cmd.Parameters.AddWithValue("@account_type", acc_type_comb.Text)
            ' The month is stored as the picker shows it ("MMMMyyyy"), which commission_calc
            ' matches against.
            obj.cmd.Parameters.AddWithValue("@month_and_year", salary_month_picker.Text)
            obj.cmd.Parameters.AddWithValue("@receipt_date", date_picker.Value)
            obj.cmd.Parameters.AddWithValue("@staff_id", staff_id_txt.Text)
            obj.cmd.Parameters.AddWithValue("@narration", narration_txt.Text)
            obj.cmd.Parameters.AddWithValue("@basic_salary", Val(basic_salary_txt.Text))
            obj.cmd.Parameters.AddWithValue("@HRA", Val(hra_txt.Text))
            obj.cmd.Parameters.AddWithValue("@food_allowance", Val(food_A_txt.Text))
            obj.cmd.Parameters.AddWithValue("@transportation_A", Val(transport_A_txt.Text))
            obj.cmd.Parameters.AddWithValue("@commision", Val(commision_amt_txt.Text))
            obj.cmd.Parameters.AddWithValue("@old_balance", Val(old_balace_txt.Text))
            obj.cmd.Parameters.AddWithValue("@ot_hours", Val(overtime_hours_txt.Text))
            obj.cmd.Parameters.AddWithValue("@ot_rate", Val(over_time_rate_txt.Text))
            obj.cmd.Parameters.AddWithValue("@ot_amount", Val(overtime_amt_txt.Text))
            obj.cmd.Parameters.AddWithValue("@total_salary", Val(total_salary_txt.Text))
            obj.cmd.Parameters.AddWithValue("@total_working_days", Val(total_days_txt.Text))
            obj.cmd.Parameters.AddWithValue("@worked_days", Val(worked_days_txt.Text))
            obj.cmd.Parameters.AddWithValue("@leave_days", Val(leave_taken_txt.Text))
            obj.cmd.Parameters.AddWithValue("@salary_deduction", Val(salary_deduct_txt.Text))
            ' Only the deduction boxes without the 1 suffix are saved. The display copies that
            ' accounts_calc may fill are not stored.
            obj.cmd.Parameters.AddWithValue("@advance", Val(advance_txt.Text))
            obj.cmd.Parameters.AddWithValue("@loan", Val(loan_txt.Text))
            obj.cmd.Parameters.AddWithValue("@insurance", Val(insurance_txt.Text))
            obj.cmd.Parameters.AddWithValue("@Medical", Val(medical_txt.Text))
            obj.cmd.Parameters.AddWithValue("@ID_Renewal", Val(id_renewal_txt.Text))
            obj.cmd.Parameters.AddWithValue("@Miscellaneous", Val(misc_txt.Text))
            obj.cmd.Parameters.AddWithValue("@total_deduction", Val(total_deduct_txt.Text))
            obj.cmd.Parameters.AddWithValue("@net_salary", Val(net_salary_txt.Text))
            obj.cmd.Parameters.AddWithValue("@paid_amount", Val(paid_amt_txt.Text))
            obj.cmd.Parameters.AddWithValue("@balance", Val(balance_amt_txt.Text))
            ' The user id held in Class_sharedData is stored with each slip.
            obj.cmd.Parameters.AddWithValue("@user_id", Class_sharedData.UserId)
            obj.cmd.Parameters.AddWithValue("@bank_holder_code", bank_code)

            ' An existing receipt's row is deleted and then inserted with the same parameters, so
            ' the receipt number stays the same.
            If exists Then obj.execon("delete [staff_pay_slip] WHERE receipt_no=@receipt_no")
            obj.execon("insert into [staff_pay_slip] ([account_type],[month_and_year],[receipt_no],[receipt_date],[staff_id],[narration],[basic_salary],[HRA],[food_allowance],[transportation_A],[commision],[old_balance],[ot_hours],[ot_rate],[ot_amount],[total_salary],[total_working_days],[worked_days],[leave_days],[salary_deduction],[advance],[loan],[insurance],[Medical],[ID_Renewal],[Miscellaneous],[total_deduction],[net_salary],[paid_amount],[balance],[user_id],[bank_holder_code]) " &
                       "values (@account_type,@month_and_year,@receipt_no,@receipt_date,@staff_id,@narration,@basic_salary,@HRA,@food_allowance,@transportation_A,@commision,@old_balance,@ot_hours,@ot_rate,@ot_amount,@total_salary,@total_working_days,@worked_days,@leave_days,@salary_deduction,@advance,@loan,@insurance,@Medical,@ID_Renewal,@Miscellaneous,@total_deduction,@net_salary,@paid_amount,@balance,@user_id,@bank_holder_code)")
            obj.cmd.Parameters.Clear()

            ' After a save the form resets, takes the next receipt number and puts the cursor in
            ' the staff id box for the next slip.
            clear()
            new_receipt_no()
            Me.ActiveControl = staff_id_txt
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the slip with the receipt number in the box only if it exists and the user confirms.
    ''' An unknown number does nothing and shows no message.
    ''' </summary>
    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@receipt_no", receipt_no_txt.Text)
            obj.gettable("SELECT receipt_no FROM [staff_pay_slip] WHERE receipt_no=@receipt_no")
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.execon("delete [staff_pay_slip] WHERE receipt_no=@receipt_no")
                    clear()
                    new_receipt_no()
                End If
            End If
            ' Parameters are cleared whether or not anything was deleted.
            obj.cmd.Parameters.Clear()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Clear also proposes a fresh receipt number, as save and delete do.
    ''' </summary>
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        new_receipt_no()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter loads the slip of the typed receipt number. The account type, staff and month are set
    ''' first, because their change handlers reset or recalculate the boxes filled after them.
    ''' </summary>
    Private Sub receipt_no_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles receipt_no_txt.KeyPress
        Try
            If Asc(e.KeyChar) = 13 Then
                Dim receipt_no As String = receipt_no_txt.Text
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@receipt_no", receipt_no)
                ' LEFT JOIN keeps a slip whose staff id has no staff_master row, and its name at
                ' index 29 then comes back empty.
                obj.gettable("SELECT A.[account_type],A.[month_and_year],A.[receipt_date],A.[staff_id],A.[narration],A.[basic_salary],A.[HRA],A.[food_allowance],A.[transportation_A],A.[commision],A.[old_balance],A.[ot_hours],A.[ot_rate],A.[ot_amount],A.[total_salary],A.[total_working_days],A.[worked_days],A.[leave_days],A.[salary_deduction],A.[advance],A.[loan],A.[insurance],A.[Medical],A.[ID_Renewal],A.[Miscellaneous],A.[total_deduction],A.[net_salary],A.[paid_amount],A.[balance],B.[first_name] FROM [staff_pay_slip] A LEFT JOIN [staff_master] B ON A.staff_id=B.staff_id WHERE A.receipt_no=@receipt_no")
                obj.cmd.Parameters.Clear()
                If obj.dt.Rows.Count > 0 Then
                    Dim row As DataRow = obj.dt.Rows(0)
                    acc_type_comb.Text = row(0).ToString
                    ' clear also runs directly, so the boxes are emptied even if setting the type
                    ' text raised no change handler.
                    clear()
                    staff_id_txt.Text = row(3).ToString
                    ' The name comes from the joined first_name, which matches the combo's
                    ' first-name items.
                    staff_name_comb.Text = row(29).ToString
                    Dim slip_month As Date
                    ' The stored month text is parsed with the same MMMMyyyy pattern and the
                    ' current culture. Text that doesn't match leaves the picker on its current
                    ' month.
                    If Date.TryParseExact(row(1).ToString, "MMMMyyyy", Nothing, System.Globalization.DateTimeStyles.None, slip_month) Then
                        salary_month_picker.Value = slip_month
                    End If
                    ' The typed receipt number is written back, since new_receipt_no may have
                    ' replaced it while the account type was being set.
                    receipt_no_txt.Text = receipt_no
                    ' CDate fails on a NULL receipt date, and the Catch below reports that
                    ' failure.
                    date_picker.Value = CDate(row(2))
                    narration_txt.Text = row(4).ToString
                    basic_salary_txt.Text = row(5).ToString
                    hra_txt.Text = row(6).ToString
                    food_A_txt.Text = row(7).ToString
                    transport_A_txt.Text = row(8).ToString
                    commision_amt_txt.Text = row(9).ToString
                    old_balace_txt.Text = row(10).ToString
                    overtime_hours_txt.Text = row(11).ToString
                    over_time_rate_txt.Text = row(12).ToString
                    overtime_amt_txt.Text = row(13).ToString
                    total_salary_txt.Text = row(14).ToString
                    ' The stored day counts overwrite what days_cal set when the month changed.
                    total_days_txt.Text = row(15).ToString
                    worked_days_txt.Text = row(16).ToString
                    leave_taken_txt.Text = row(17).ToString
                    salary_deduct_txt.Text = row(18).ToString
                    ' Stored deductions go into the main boxes whatever the current modes say, and
                    ' the display copies stay empty after clear.
                    advance_txt.Text = row(19).ToString
                    loan_txt.Text = row(20).ToString
                    insurance_txt.Text = row(21).ToString
                    medical_txt.Text = row(22).ToString
                    id_renewal_txt.Text = row(23).ToString
                    misc_txt.Text = row(24).ToString
                    total_deduct_txt.Text = row(25).ToString
                    net_salary_txt.Text = row(26).ToString
                    paid_amt_txt.Text = row(27).ToString
                    ' Nothing is recalculated after loading, so the totals shown are the stored
                    ' ones until an amount is typed.
                    balance_amt_txt.Text = row(28).ToString
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub receipt_no_txt_TextChanged(sender As Object, e As EventArgs) Handles receipt_no_txt.TextChanged

    End Sub

    ' A typed amount recalculates the totals, as the overtime and commission boxes do.
    Private Sub basic_salary_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles basic_salary_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub basic_salary_txt_TextChanged(sender As Object, e As EventArgs) Handles basic_salary_txt.TextChanged

    End Sub
    ''' <summary>
    ''' HRA counts toward gross pay but not toward the daily rate used for the leave deduction.
    ''' </summary>
    Private Sub hra_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles hra_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub hra_txt_TextChanged(sender As Object, e As EventArgs) Handles hra_txt.TextChanged

    End Sub
    ''' <summary>
    ''' Food allowance counts in both gross pay and the daily rate for leave.
    ''' </summary>
    Private Sub food_A_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles food_A_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub food_A_txt_TextChanged(sender As Object, e As EventArgs) Handles food_A_txt.TextChanged

    End Sub
    Private Sub transport_A_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles transport_A_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub transport_A_txt_TextChanged(sender As Object, e As EventArgs) Handles transport_A_txt.TextChanged

    End Sub
    ''' <summary>
    ''' Editing a deduction box changes total deduction and net pay. The display copy beside it is
    ''' never summed.
    ''' </summary>
    Private Sub advance_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles advance_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub advance_txt_TextChanged(sender As Object, e As EventArgs) Handles advance_txt.TextChanged

    End Sub
    Private Sub loan_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles loan_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub loan_txt_TextChanged(sender As Object, e As EventArgs) Handles loan_txt.TextChanged

    End Sub
    Private Sub insurance_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles insurance_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub insurance_txt_TextChanged(sender As Object, e As EventArgs) Handles insurance_txt.TextChanged

    End Sub
    Private Sub medical_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles medical_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub medical_txt_TextChanged(sender As Object, e As EventArgs) Handles medical_txt.TextChanged

    End Sub
    Private Sub id_renewal_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles id_renewal_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub id_renewal_txt_TextChanged(sender As Object, e As EventArgs) Handles id_renewal_txt.TextChanged

    End Sub
    Private Sub misc_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles misc_txt.KeyUp
        grand_salary_calc()
    End Sub
    Private Sub misc_txt_TextChanged(sender As Object, e As EventArgs) Handles misc_txt.TextChanged

    End Sub

    ' Worked days and leave days make up the month's total days, so typing one sets the other.
    Private Sub worked_days_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles worked_days_txt.KeyUp
        ' For example, 30 total days with 28 worked sets leave to 2, and the leave deduction
        ' follows.
        leave_taken_txt.Text = Val(total_days_txt.Text) - Val(worked_days_txt.Text)
        grand_salary_calc()
    End Sub
    Private Sub leave_taken_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles leave_taken_txt.KeyUp
        ' For example, 3 days of leave out of 31 sets worked days to 28.
        worked_days_txt.Text = Val(total_days_txt.Text) - Val(leave_taken_txt.Text)
        grand_salary_calc()
    End Sub
    Private Sub leave_taken_txt_TextChanged(sender As Object, e As EventArgs) Handles leave_taken_txt.TextChanged

    End Sub

End Class
