' Users, HR and payroll, the older staff salary slip and the licence activator through the program's own
' screens on the SQL Server stand-in.
Imports System.Reflection

Public Class HrSettingsTests

    Private Shared Sub PressEnter(box As Control)
        ' OnKeyPress is protected, so it is called through reflection with Enter (character 13).
        ' The box's KeyPress handler then runs as if Enter had been typed, with no keyboard focus
        ' needed.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    ''' <summary>
    ''' These set the shared session fields that a sign-in sets, for screens opened directly without
    ''' the login.
    ''' </summary>
    Private Shared Sub SignedInAs(userId As Integer)
        Class_sharedData.company_id = 1
        Class_sharedData.branch_id = 1
        Class_sharedData.UserId = userId
        Class_sharedData.Language = "EN"
    End Sub

    <Fact>
    Public Sub UserAddedInUserMasterSignsInWithItsPassword()
        UseTestDatabase()
        SignedInAs(1)
        ' The user with id 71 is deleted first, so the save inserts a new user.
        Exec("DELETE FROM [user_master] WHERE [userID] = '71'")
        Dim captions As New List(Of String)
        Dim users As New user_master()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                users.Show()
                Field(Of TextBox)(users, "USERIDTXT").Text = "71"
                Field(Of TextBox)(users, "usernametxt").Text = "hr_clerk"
                Field(Of TextBox)(users, "passwordtxt1").Text = "Pay-2026"
                Field(Of TextBox)(users, "passwordtxt2").Text = "Pay-2026"
                Field(Of ComboBox)(users, "usrgrpcomb").SelectedIndex = 0
                Field(Of Button)(users, "savebtn").PerformClick()
            End Using
        Finally
            DisposeScreen(users)
        End Try
        ' kept encrypted, not as typed
        Assert.NotEqual("Pay-2026", Convert.ToString(Scalar("SELECT [Password] FROM [user_master] WHERE [userID] = '71'")))

        ' MainForm is cleared, so the IsType check below can only pass if this login created the
        ' parent.
        Class_sharedData.MainForm = Nothing
        Dim f As New login()
        Try
            Using AnswerMessageBoxes(captions)
                f.Show()
                Field(Of ComboBox)(f, "usernametxt1").Text = "hr_clerk"
                Field(Of TextBox)(f, "PasswordText").Text = "Pay-2026"
                Field(Of Button)(f, "OK").PerformClick()
            End Using
            ' The sign-in takes Username and UserId from the new user's row.
            Assert.IsType(Of inventory_management)(Class_sharedData.MainForm)
            Assert.Equal("hr_clerk", Class_sharedData.Username)
            Assert.Equal(71, Class_sharedData.UserId)
        Finally
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShowPasswordIsRefusedToAUserWhoMayOnlyReadUsersAndShownToAdmin()
        UseTestDatabase()
        Exec("DELETE FROM [user_master] WHERE [userID] = '72'")
        ' The password is stored through user_master.Encrypt, the same way the screen saves it.
        ' Admin's show password should therefore turn it back into the text passed here.
        Exec("INSERT INTO [user_master] ([userID], [Username], [Password], [group_name], [status], [company], [branch]) VALUES (72, N'viewer', @p0, N'Standard', N'Yes', 1, 1)", user_master.Encrypt("Look-72"))
        Dim captions As New List(Of String)
        ' User 72 is tried first and gets an empty box. Admin, user 1, then gets the password in
        ' plain text.
        For Each who In {72, 1}
            SignedInAs(who)
            Dim users As New user_master()
            Try
                Using AnswerMessageBoxes(captions, DialogResult.OK)
                    users.Show()
                    Field(Of TextBox)(users, "USERIDTXT").Text = "72"
                    Field(Of Button)(users, "showpassword_btn").PerformClick()
                End Using
                Assert.Equal(If(who = 1, "Look-72", ""), Field(Of TextBox)(users, "showpass_txt").Text)
            Finally
                DisposeScreen(users)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub EmployeeAddedFromTheEmployeeListIsSaved()
        UseTestDatabase()
        SignedInAs(1)
        Exec("DELETE FROM [employee_master] WHERE [employeeId] = 'HR-7001'")
        Dim captions As New List(Of String)
        ' New opens the employee editor as a dialog; it is filled in and saved once it shows
        Dim editor As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler editor.Tick, Sub()
                                    ' Only a visible editor counts, so an editor that is loaded
                                    ' but not yet shown is skipped.
                                    Dim e = Application.OpenForms.OfType(Of Employee_masterForm)().FirstOrDefault(Function(x) x.Visible)
                                    If e IsNot Nothing Then
                                        ' The timer is stopped first, so a later tick cannot fill
                                        ' in the form again after it has been saved.
                                        editor.Stop()
                                        Field(Of TextBox)(e, "employeeId_txt").Text = "HR-7001"
                                        Field(Of TextBox)(e, "fistname_txt").Text = "Hala"
                                        Field(Of TextBox)(e, "lastname_txt").Text = "Nasser"
                                        Field(Of TextBox)(e, "basicSalary_txt").Text = "4200"
                                        Field(Of TextBox)(e, "housingAllowance_txt").Text = "800"
                                        Field(Of Button)(e, "savebtn").PerformClick()
                                    End If
                                End Sub
        Dim list As New EmployeeDetailsFormForm()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                list.Show()
                editor.Start()
                Field(Of Button)(list, "new_btn").PerformClick()
            End Using
            ' The saved row is matched on its id and on both names, so a row left by earlier data
            ' cannot satisfy the check.
            Assert.Equal(4200D, CDec(Scalar("SELECT [basicSalary] FROM [employee_master] WHERE [employeeId] = 'HR-7001' AND [fistname] = N'Hala' AND [lastname] = N'Nasser'")))
            Dim grid = Field(Of DataGridView)(list, "records_Gridview")
            ' After the dialog closes, the list must show a cell with the first and last names
            ' joined by one space.
            Assert.Contains(grid.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) Convert.ToString(c.Value) = "Hala Nasser"))
        Finally
            editor.Stop()
            DisposeScreen(list)
        End Try
    End Sub

    <Fact>
    Public Sub PayslipCountsApprovedLeaveDeductsTheLoanAndIsSaved()
        UseTestDatabase()
        SignedInAs(1)
        ' Slip, loan and leave rows are deleted before the employee, since they refer to the
        ' employee's Id.
        Exec("DELETE FROM [employee_salary_slip] WHERE [employee] IN (SELECT [Id] FROM [employee_master] WHERE [employeeId] = 'HR-7002')")
        Exec("DELETE FROM [employee_loan] WHERE [employee] IN (SELECT [Id] FROM [employee_master] WHERE [employeeId] = 'HR-7002')")
        Exec("DELETE FROM [employee_leave] WHERE [employee] IN (SELECT [Id] FROM [employee_master] WHERE [employeeId] = 'HR-7002')")
        Exec("DELETE FROM [employee_master] WHERE [employeeId] = 'HR-7002'")
        Exec("INSERT INTO [employee_master] ([company], [branch], [fistname], [lastname], [employeeId], [basicSalary], [housingAllowance], [transportAllowance], [status]) VALUES (1, 1, N'Omar', N'Saleh', N'HR-7002', 3000, 600, 400, 1)")
        Dim emp As Integer = CInt(Scalar("SELECT [Id] FROM [employee_master] WHERE [employeeId] = 'HR-7002'"))
        ' The leave falls on the 3rd and 4th of the current month, which puts it inside the slip
        ' for this month.
        Dim first As New Date(Date.Today.Year, Date.Today.Month, 1)
        Dim obj As New Class1
        obj.cmd.Parameters.AddWithValue("@from", first.AddDays(2))
        obj.cmd.Parameters.AddWithValue("@to", first.AddDays(3))
        ' The date parameters are added to obj.cmd before execon runs the insert. The assertion
        ' expects execon to return "1".
        Assert.Equal("1", obj.execon("INSERT INTO [employee_leave] ([company], [branch], [employee], [start_date], [end_date], [days], [status]) VALUES (1, 1, " & emp & ", @from, @to, 2, 'Approved')"))
        ' The loan is 1000 with a monthly deduction of 250, and nothing is repaid yet.
        Exec("INSERT INTO [employee_loan] ([company], [branch], [employee], [loan_amount], [loan_date], [monthly_deduction], [total_repaid], [status]) VALUES (1, 1, " & emp & ", 1000, GETDATE(), 250, 0, 'Active')")

        Dim captions As New List(Of String)
        Dim f As New Employee_salary_slipForm()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
                ' Setting SelectedValue to the employee's Id is what fills in the calculated
                ' boxes.
                Field(Of ComboBox)(f, "employee_comb").SelectedValue = emp
                Assert.Equal("2.00", Field(Of TextBox)(f, "leaveDays_txt").Text)
                ' Gross is 3000 + 600 + 400 = 4000. The two approved leave days are counted but
                ' not deducted, so net is 4000 - 250 loan = 3750.
                Assert.Equal("4000.00", Field(Of TextBox)(f, "grossSalary_txt").Text)
                Assert.Equal("250.00", Field(Of TextBox)(f, "loanDeduction_txt").Text)
                Assert.Equal("3750.00", Field(Of TextBox)(f, "netSalary_txt").Text)
                Field(Of Button)(f, "savebtn").PerformClick()
            End Using
            Assert.Equal(3750D, CDec(Scalar("SELECT [net_salary] FROM [employee_salary_slip] WHERE [employee] = " & emp & " AND [month] = " & first.Month & " AND [year] = " & first.Year)))
            ' Saving the slip raises the loan's total_repaid from 0 to one month's 250.
            Assert.Equal(250D, CDec(Scalar("SELECT [total_repaid] FROM [employee_loan] WHERE [employee] = " & emp)))
            ' The saved slip must carry an accrual voucher number.
            Assert.False(String.IsNullOrEmpty(Convert.ToString(Scalar("SELECT [accrual_voucher_no] FROM [employee_salary_slip] WHERE [employee] = " & emp))))
        Finally
            DisposeScreen(f)
        End Try
    End Sub

    <Fact>
    Public Sub StaffSalarySlipComputesNetSalaryAndIsSavedReloadedAndDeleted()
        UseTestDatabase()
        SignedInAs(1)
        Exec("DELETE FROM [staff_pay_slip] WHERE [staff_id] = 'S-9'")
        Exec("DELETE FROM [staff_master] WHERE [staff_id] = 'S-9'")
        Exec("INSERT INTO [staff_master] ([staff_id], [first_name], [basic_salary], [HRA], [food_allowance], [transportation_A], [commision], [overtime_rate]) VALUES ('S-9', N'Yusuf', 2800, 500, 300, 200, 0, 20)")
        Dim captions As New List(Of String)
        Dim f As New staff_salary_slip()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
                Field(Of ComboBox)(f, "acc_type_comb").SelectedItem = "Salary"
                Field(Of DateTimePicker)(f, "salary_month_picker").Value = New Date(2026, 4, 15)
                ' The chosen month is April, which has 30 days, so the total days box shows 30.
                Assert.Equal("30", Field(Of TextBox)(f, "total_days_txt").Text)
                ' Enter on the staff id fills the pay from the staff master
                Field(Of TextBox)(f, "staff_id_txt").Text = "S-9"
                PressEnter(Field(Of TextBox)(f, "staff_id_txt"))
                Assert.Equal("Yusuf", Field(Of ComboBox)(f, "staff_name_comb").Text)
                ' Net comes from the staff master: 2800 + 500 + 300 + 200 + 0 commission = 3800.
                Assert.Equal("3800.00", Field(Of TextBox)(f, "net_salary_txt").Text)
                Typed(Field(Of TextBox)(f, "basic_salary_txt"), "3000")
                ' Typing 3000 as the basic salary recalculates the total: 3000 + 500 + 300 + 200 =
                ' 4000.
                Assert.Equal("4000.00", Field(Of TextBox)(f, "total_salary_txt").Text)
                ' two days of leave: (basic + food + transport) / 30 * 2, housing excluded
                Typed(Field(Of TextBox)(f, "leave_taken_txt"), "2")
                Assert.Equal("28", Field(Of TextBox)(f, "worked_days_txt").Text)
                ' 2 days of leave leave 30 - 2 = 28 days worked. The deduction is (3000 + 300 +
                ' 200) / 30 * 2 = 233.33, with the 500 housing left out.
                Assert.Equal("233.33", Field(Of TextBox)(f, "salary_deduct_txt").Text)
                Typed(Field(Of TextBox)(f, "advance_txt"), "100")
                ' The advance is added to the leave deduction, 233.33 + 100 = 333.33, so net is
                ' 4000 - 333.33 = 3666.67.
                Assert.Equal("333.33", Field(Of TextBox)(f, "total_deduct_txt").Text)
                Assert.Equal("3666.67", Field(Of TextBox)(f, "net_salary_txt").Text)

                Dim receipt As String = Field(Of TextBox)(f, "receipt_no_txt").Text
                Field(Of Button)(f, "savebtn").PerformClick()
                ' month_and_year is stored as the month name followed straight by the year, with
                ' no space.
                Assert.Equal(3666.67D, CDec(Scalar("SELECT [net_salary] FROM [staff_pay_slip] WHERE [receipt_no] = '" & receipt & "' AND [month_and_year] = 'April2026'")))
                Assert.Equal("", Field(Of TextBox)(f, "basic_salary_txt").Text)

                Field(Of TextBox)(f, "receipt_no_txt").Text = receipt
                ' Enter on the receipt number loads the saved slip back into the form.
                PressEnter(Field(Of TextBox)(f, "receipt_no_txt"))
                Assert.Equal("S-9", Field(Of TextBox)(f, "staff_id_txt").Text)
                Assert.Equal(3666.67D, CDec(Field(Of TextBox)(f, "net_salary_txt").Text))
                Assert.Equal(2D, CDec(Field(Of TextBox)(f, "leave_taken_txt").Text))

                Field(Of Button)(f, "deletebtn").PerformClick()
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [staff_pay_slip] WHERE [receipt_no] = '" & receipt & "'")))

                Typed(Field(Of TextBox)(f, "basic_salary_txt"), "1000")
                ' Clear empties the boxes that were just typed into.
                Field(Of Button)(f, "clearbtn").PerformClick()
                Assert.Equal("", Field(Of TextBox)(f, "net_salary_txt").Text)
                Field(Of Button)(f, "exitbtn").PerformClick()
                ' Exit leaves the form not visible.
                Assert.False(f.Visible)
            End Using
            ' Captions starting with "Connection Error" are how failed database calls show up
            ' here, so none are allowed.
            Assert.Empty(captions.Where(Function(c) c.StartsWith("Connection Error")))
        Finally
            DisposeScreen(f)
        End Try
    End Sub

    <Fact>
    Public Sub StaffAutoNumberingFollowsTheNumberedIdsBesideAnIdWithLetters()
        UseTestDatabase()
        SignedInAs(1)
        ' One id has letters and one is a plain number. Auto numbering uses the numbered ids only:
        ' 41 + 1 gives 42, and S-9 is passed over.
        Exec("DELETE FROM [staff_master] WHERE [staff_id] IN ('S-9', '41')")
        Exec("INSERT INTO [staff_master] ([staff_id], [first_name]) VALUES ('S-9', N'Yusuf'), ('41', N'Omar')")
        Dim captions As New List(Of String)
        Dim f As New staff_master()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
                Field(Of CheckBox)(f, "auto_num_check").Checked = True
            End Using
            Assert.Equal("42", Field(Of TextBox)(f, "staff_id_txt").Text)
        Finally
            DisposeScreen(f)
        End Try
    End Sub

    <Fact>
    Public Sub StaffUpdateWhoseUserIsGoneKeepsTheStoredStaff()
        UseTestDatabase()
        SignedInAs(1)
        Exec("DELETE FROM [staff_master] WHERE [staff_id] = 'S-12'")
        Exec("INSERT INTO [staff_master] ([staff_id], [first_name], [date_of_birth], [joining_date], [basic_salary], [overtime_mode], [overtime_rate]) VALUES ('S-12', N'Khalid', '1990-01-01', '2024-01-01', 2500, 'Fixed Per Hour', 20)")
        ' the signed-in user was renamed elsewhere, so the insert of the edited staff fails
        Dim label = Item(Screen(Of inventory_management)(), "ToolStripStatusLabel3")
        Dim user = label.Text
        label.Text = "hr_clerk_renamed"
        Dim captions As New List(Of String)
        Dim f As New staff_master()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
                Field(Of TextBox)(f, "staff_id_txt").Text = "S-12"
                PressEnter(Field(Of TextBox)(f, "staff_id_txt"))
                Field(Of TextBox)(f, "first_name_txt").Text = "Khalid Omar"
                Field(Of Button)(f, "savebtn").PerformClick()
                ' The failed save reports a Connection Error, and the stored first name is still
                ' the old one.
                Assert.Contains(captions, Function(c) c.StartsWith("Connection Error"))
                Assert.Equal("Khalid", Convert.ToString(Scalar("SELECT [first_name] FROM [staff_master] WHERE [staff_id] = 'S-12'")))
                ' saved again once the user is found
                label.Text = "admin"
                Field(Of Button)(f, "savebtn").PerformClick()
            End Using
        Finally
            label.Text = user
            DisposeScreen(f)
        End Try
        Assert.Equal("Khalid Omar", Convert.ToString(Scalar("SELECT [first_name] FROM [staff_master] WHERE [staff_id] = 'S-12'")))
    End Sub

    <Fact>
    Public Sub StaffWithoutAnOvertimeRateIsSaved()
        UseTestDatabase()
        SignedInAs(1)
        Exec("DELETE FROM [staff_master] WHERE [staff_id] = 'S-13'")
        Dim label = Item(Screen(Of inventory_management)(), "ToolStripStatusLabel3")
        Dim user = label.Text
        ' The label is set to "admin", so the save finds its user.
        label.Text = "admin"
        Dim captions As New List(Of String)
        Dim f As New staff_master()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
                Field(Of TextBox)(f, "staff_id_txt").Text = "S-13"
                Field(Of TextBox)(f, "first_name_txt").Text = "Salem"
                ' No overtime rate is entered, and the save must still succeed.
                Field(Of Button)(f, "savebtn").PerformClick()
            End Using
            Assert.DoesNotContain(captions, Function(c) c.StartsWith("Connection Error"))
        Finally
            label.Text = user
            DisposeScreen(f)
        End Try
        Assert.Equal("Salem", Convert.ToString(Scalar("SELECT [first_name] FROM [staff_master] WHERE [staff_id] = 'S-13'")))
    End Sub

    <Fact>
    Public Sub StaffWithASalaryIsSavedAndItsSalaryChanged()
        UseTestDatabase()
        SignedInAs(1)
        Exec("DELETE FROM [staff_master] WHERE [staff_id] = 'S-14'")
        Dim label = Item(Screen(Of inventory_management)(), "ToolStripStatusLabel3")
        Dim user = label.Text
        label.Text = "admin"
        Dim captions As New List(Of String)
        Dim f As New staff_master()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
                Field(Of TextBox)(f, "staff_id_txt").Text = "S-14"
                Field(Of TextBox)(f, "first_name_txt").Text = "Nasser"
                Field(Of TextBox)(f, "basic_salary_txt").Text = "3000"
                Field(Of Button)(f, "savebtn").PerformClick()
                Assert.Equal(3000D, CDec(Scalar("SELECT [basic_salary] FROM [staff_master] WHERE [staff_id] = 'S-14'")))
                Field(Of TextBox)(f, "staff_id_txt").Text = "S-14"
                ' Enter on the id reloads the saved staff, so the second save changes that row's
                ' salary.
                PressEnter(Field(Of TextBox)(f, "staff_id_txt"))
                Field(Of TextBox)(f, "basic_salary_txt").Text = "3500"
                Field(Of Button)(f, "savebtn").PerformClick()
            End Using
            Assert.DoesNotContain(captions, Function(c) c.StartsWith("Connection Error"))
        Finally
            label.Text = user
            DisposeScreen(f)
        End Try
        Assert.Equal(3500D, CDec(Scalar("SELECT [basic_salary] FROM [staff_master] WHERE [staff_id] = 'S-14'")))
    End Sub

    <Fact>
    Public Sub StaffSalarySlipHistorySearchesUnderAMonthFirstCultureWithTheStaffIdHeader()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' en-US reads dates month first. The culture is put back in Finally.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        UseTestDatabase()
        SignedInAs(1)
        Dim f As New staff_salary_slip()
        Try
            f.Show()
            Dim grid = Field(Of DataGridView)(f, "DataGridView1")
            ' the to month (unchecked) ends on day 31, which a month-first culture can't read as a month
            Field(Of DateTimePicker)(f, "from_month").Value = New Date(2026, 3, 15)
            Field(Of DateTimePicker)(f, "to_month").Value = New Date(2026, 3, 15)
            Field(Of ComboBox)(f, "acc_type_comb1").Text = ""
            ' With no account type, column 1's header is "Account Type". With Salary chosen it
            ' becomes "Staff ID".
            Raise(f, "hist_btn_Click", EventArgs.Empty)
            Assert.Equal("Account Type", grid.Columns(1).HeaderText)
            Field(Of ComboBox)(f, "acc_type_comb1").Text = "Salary"
            Raise(f, "hist_btn_Click", EventArgs.Empty)
            Assert.Equal("Staff ID", grid.Columns(1).HeaderText)
        Finally
            DisposeScreen(f)
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub SettingsSavedTaxModeIsReadBackAtSignIn()
        UseTestDatabase()
        SignedInAs(1)
        Dim saved As New Class1
        ' The whole settings table is copied first, so Finally can write every column back.
        saved.gettable("SELECT * FROM [settings]")
        Dim captions As New List(Of String)
        Dim f As New Settings()
        Dim signIn As New login()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
                ' The seeded settings apply VAT per item.
                Assert.True(Field(Of RadioButton)(f, "vat_item_comb").Checked)
                Field(Of RadioButton)(f, "vat_inv_comb").Checked = True
                Field(Of Button)(f, "savebtn").PerformClick()
            End Using
            Assert.Equal("Inv", Convert.ToString(Scalar("SELECT [Vat_apply_type] FROM [settings]")))

            Class_sharedData.MainForm = Nothing
            Using AnswerMessageBoxes(captions)
                ' The name is written as Screens.SignIn because the local signIn, with VB names
                ' not case sensitive, would otherwise hide the method.
                Screens.SignIn(signIn)
            End Using
            ' The sign-in reads the saved tax mode into Taxtype.
            Assert.Equal("Inv", Class_sharedData.Taxtype)
        Finally
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            signIn.Dispose()
            DisposeScreen(f)
            ' the seeded settings go back for the other tests
            Dim obj As New Class1
            Dim sets As New List(Of String)
            For Each col As DataColumn In saved.dt.Columns
                ' One parameter is made for each column, named by its ordinal (@p0, @p1 and so
                ' on). The UPDATE has no WHERE, so every settings row gets the values of the saved
                ' first row.
                obj.cmd.Parameters.AddWithValue("@p" & col.Ordinal, saved.dt.Rows(0)(col))
                sets.Add("[" & col.ColumnName & "] = @p" & col.Ordinal)
            Next
            obj.execon("UPDATE [settings] SET " & String.Join(", ", sets))
        End Try
    End Sub

    <Fact>
    Public Sub InvoiceMessagesSavedForACompanyWithoutThemLeaveTheOtherCompanysMessages()
        UseTestDatabase()
        SignedInAs(1)
        Exec("DELETE FROM [InvoiceSettings] WHERE [company] = 2")
        ' Company 1's message is read before the save, so it can be compared afterwards.
        Dim other As String = Convert.ToString(Scalar("SELECT [gratitude_message_en] FROM [InvoiceSettings] WHERE [company] = 1 AND [branch] = 1"))
        ' the messages of a second company, which has no row yet
        Class_sharedData.company_id = 2
        Dim f As New Settings()
        Try
            Using AnswerMessageBoxes(New List(Of String), DialogResult.OK)
                f.Show()
                Field(Of TextBox)(f, "gratitude_message_en_txt").Text = "Thank you, company two"
                ' SaveOrUpdateInvoiceSettings is private, so it is called through reflection.
                GetType(Settings).GetMethod("SaveOrUpdateInvoiceSettings", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
            End Using
        Finally
            DisposeScreen(f)
            Class_sharedData.company_id = 1
        End Try
        ' Company 1 keeps its message, and company 2 now has a row of its own.
        Assert.Equal(other, Convert.ToString(Scalar("SELECT [gratitude_message_en] FROM [InvoiceSettings] WHERE [company] = 1 AND [branch] = 1")))
        Assert.Equal("Thank you, company two", Convert.ToString(Scalar("SELECT [gratitude_message_en] FROM [InvoiceSettings] WHERE [company] = 2")))
        Exec("DELETE FROM [InvoiceSettings] WHERE [company] = 2")
    End Sub

    <Fact>
    Public Sub VoucherSettingSavedForAVoucherTypeWithoutASettingsRowIsKept()
        UseTestDatabase()
        SignedInAs(1)
        ' This is the Contract voucher type's id for company 1 and branch 1.
        Dim type As Integer = CInt(Scalar("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Contract' AND [company] = 1 AND [branch] = 1"))
        Dim row As String = "FROM [voucherSettings] WHERE [voucherType] = " & type & " AND [company] = 1 AND [branch] = 1"
        ' the Contract voucher has no settings row yet
        Exec("DELETE " & row)
        Dim f As New VoucherSettings()
        Try
            Using AnswerMessageBoxes(New List(Of String), DialogResult.OK)
                f.Show()
                Field(Of ComboBox)(f, "voucherType_combo").SelectedIndex = 7
                Field(Of RadioButton)(f, "itemsearchBy_textbox").Checked = True
                Field(Of Button)(f, "saveBtn").PerformClick()
            End Using
            Assert.Equal("TextBox", Convert.ToString(Scalar("SELECT [productSearchBy] " & row)))
        Finally
            DisposeScreen(f)
            ' the seeded row goes back for the other tests
            Exec("DELETE " & row)
            ' The seeded row is put back with productSearchBy set to FullTextBox.
            Exec("INSERT INTO [voucherSettings] ([company], [branch], [voucherType], [productSearchBy], [username]) VALUES (1, 1, " & type & ", 'FullTextBox', 1)")
        End Try
    End Sub

    <Fact>
    Public Sub SettingsOpenOnAComputerThatHasNoComputerSettingsRow()
        UseTestDatabase()
        SignedInAs(1)
        Dim pc As String = SystemInformation.ComputerName
        ' a computer that has no Computer_settings row yet
        Exec("UPDATE [Computer_settings] SET system_name = @p1 WHERE system_name = @p0", pc, pc & "-away")
        Dim captions As New List(Of String)
        Dim f As New Settings()
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
            End Using
            Assert.DoesNotContain(captions, Function(c) c.StartsWith("Connection Error"))
        Finally
            DisposeScreen(f)
            Exec("UPDATE [Computer_settings] SET system_name = @p0 WHERE system_name = @p1", pc, pc & "-away")
        End Try
    End Sub

    ''' <summary>
    ''' The activator, found beside the tests or where its own build puts it: its registration screen
    ''' writes the licence for the chosen end date and RALDANO's licence check reads that date back.
    ''' </summary>
    <Fact>
    Public Sub ActivatorLicenceIsReadByTheLicenceCheck()
        UseTestDatabase()
        SignedInAs(1)
        Dim here As String = Path.GetDirectoryName(GetType(HrSettingsTests).Assembly.Location)
        ' The activator is looked for in three places, in order, and the first path that exists is
        ' used.
        Dim exe As String = {Path.Combine(here, "activator.exe"),
                             Path.GetFullPath(Path.Combine(here, "../../../../activator/bin/Debug/net48/activator.exe")),
                             Path.GetFullPath(Path.Combine(here, "../../../../../activator/src/bin/Debug/net48/activator.exe"))}.FirstOrDefault(Function(p) File.Exists(p))
        Assert.True(exe IsNot Nothing, "activator.exe not found from " & here)

        Dim saved As New Class1
        saved.gettable("SELECT [license], [mb_sl], [end_date], [validity] FROM [branchLicense]")
        ' an end date with a day below 13, so that a day-month mix-up shows
        Dim later As Date = Date.Today.AddMonths(3)
        ' The end date is three months on, on day 5, or day 6 when that month is May. For example,
        ' if today is 10 April, the end date is 5 July.
        Dim endDate As New Date(later.Year, later.Month, If(later.Month = 5, 6, 5))
        Dim captions As New List(Of String)
        ' The activator's assembly is loaded from its file, and its registration form is created
        ' through reflection.
        Dim form = CType(System.Activator.CreateInstance(Assembly.LoadFrom(exe).GetType("activator.registration")), Form)
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                form.Show()
                Field(Of DateTimePicker)(form, "licenseEndDatePicker").Value = endDate
                Field(Of Button)(form, "registerBtn").PerformClick()
            End Using
            ' The remaining days label must equal the whole days from today to the end date.
            Assert.Equal(CStr((endDate - Date.Today).Days), Field(Of Label)(form, "remaining_days_lbl").Text)

            ' LicenseExpiryDate is cleared, so the value checked below can only come from
            ' CheckExpired.
            Class_sharedData.LicenseExpiryDate = Nothing
            Using AnswerMessageBoxes(captions)
                ' False means the licence is not expired. Any recorded captions are joined into
                ' the failure message.
                Assert.False(New ClassLicenseManager().CheckExpired("loginScreen"), String.Join(" | ", captions))
            End Using
            ' The licence check must read back the same day as the one that was registered,
            ' written as yyyy-MM-dd.
            Assert.Equal(endDate.ToString("yyyy-MM-dd"), Class_sharedData.LicenseExpiryDate)
        Finally
            ' closing the activator ends the process (End), so it is only hidden; the trial goes back
            form.Hide()
            Dim obj As New Class1
            ' The four saved branchLicense values are written back. The UPDATE has no WHERE, so
            ' every row gets them.
            obj.cmd.Parameters.AddWithValue("@license", saved.dt.Rows(0)(0))
            obj.cmd.Parameters.AddWithValue("@mb_sl", saved.dt.Rows(0)(1))
            obj.cmd.Parameters.AddWithValue("@end_date", saved.dt.Rows(0)(2))
            obj.cmd.Parameters.AddWithValue("@validity", saved.dt.Rows(0)(3))
            obj.execon("UPDATE [branchLicense] SET [license] = @license, [mb_sl] = @mb_sl, [end_date] = @end_date, [validity] = @validity")
            Class_sharedData.LicenseExpiryDate = Nothing
        End Try
    End Sub
End Class
