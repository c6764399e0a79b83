''' <summary>
''' Edits one employee record, either as a new insert or as an update of an existing row, inside the
''' current company and branch scope. The caller sets id_number before the form is shown, and 0
''' means insert mode. On load, the shared session values are read first, because captions,
''' permissions, dropdowns and queries all depend on them. The lookup combos are bound before
''' getData runs, so stored reference Ids can select their items. Every query goes through the one
''' shared obj.cmd, so each query clears the parameters and then adds its own before it runs. A
''' successful save sets DialogResult to OK and closes the form.
''' </summary>
Public Class Employee_masterForm
    ''' <summary>
    ''' Row key of the record being edited; 0 means a new record. clear resets it to 0, so pressing
    ''' New while editing switches the next save to an INSERT.
    ''' </summary>
    Public id_number As Integer = 0
    Private obj As New Class1
    ''' <summary>
    ''' Stays 0 until InitializeSharedData runs, and GetCompanyBranchFilter uses that 0 to detect
    ''' that the session values have not been loaded yet.
    ''' </summary>
    Private CompanyId As Integer = 0
    Private BranchId As Integer = 0
    Private UserId As Integer = 0
    ''' <summary>
    ''' Only the exact value "AR" selects the Arabic texts and right-to-left layout; any other
    ''' value, including empty, falls back to English.
    ''' </summary>
    Private language As String = ""
    ''' <summary>
    ''' Filled by LoadPermission, then read again in savebtn_Click, where an empty value is treated
    ''' as full permission.
    ''' </summary>
    Private userPermission As String = ""

    ' ─── Branch-aware data relation ───────────────────────────────────────────
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' A call that arrives before Load has run would otherwise see zero session values, so they
        ' are loaded on demand here; the filter itself is built by the shared helper with the
        ' optional table alias.
        If CompanyId = 0 Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the logged-in user, language, company and branch from the session holder into fields,
    ''' so later steps read one consistent set of values.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ' ─── Form Lifecycle ────────────────────────────────────────────────────────
    Private Sub employee_masterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lets the form's KeyDown handler see Escape even while a child control has focus.
        Me.KeyPreview = True
        InitializeSharedData()
        ApplyLanguage()
        LoadPermission()
        themes()
        LoadDropdowns()

        ' A positive id from the caller loads that record; anything else starts a blank form with
        ' a newly proposed employee ID.
        If id_number > 0 Then
            getData()
        Else
            clear()
        End If
    End Sub

    ''' <summary>
    ''' Sets every caption for Arabic or English, and switches the whole form between right-to-left
    ''' and left-to-right layout.
    ''' </summary>
    Private Sub ApplyLanguage()
        If language = "AR" Then
            Headerlabel.Text = "إدارة الموظفين"
            TabPage1.Text = "البيانات الأساسية"
            TabPage2.Text = "الاتصال والهوية"
            TabPage3.Text = "الراتب والبنك"

            Label_empId.Text = "الرقم الوظيفي:"
            Label_gender.Text = "الجنس:"
            statuscheckbox.Text = "نشط"
            Label_fnEn.Text = "الاسم الأول (إنجليزي):"
            Label_lnEn.Text = "اسم العائلة (إنجليزي):"
            Label_fnAr.Text = "الاسم الأول (عربي):"
            Label_lnAr.Text = "اسم العائلة (عربي):"
            Label_dept.Text = "القسم:"
            Label_desig.Text = "المسمى الوظيفي:"
            Label_loc.Text = "موقع العمل:"
            Label_dob.Text = "تاريخ الميلاد:"
            Label_joining.Text = "تاريخ الالتحاق:"

            Label_mobile.Text = "رقم الجوال:"
            Label_email.Text = "البريد الإلكتروني:"
            Label_address.Text = "العنوان:"
            Label_idNum.Text = "رقم الهوية / الإقامة:"
            Label_passport.Text = "رقم الجواز:"

            Label_basic.Text = "الراتب الأساسي:"
            Label_housing.Text = "بدل سكن:"
            Label_transport.Text = "بدل مواصلات:"
            Label_food.Text = "بدل طعام:"
            Label_other.Text = "بدلات أخرى:"
            Label_totalSalary.Text = "إجمالي الراتب:"

            Label_bankName.Text = "اسم البنك:"
            Label_bankAcc.Text = "رقم الحساب:"
            Label_iban.Text = "رقم الآيبان (IBAN):"

            ' The save button caption depends on id_number, so it must already be set when Load
            ' runs; clear and getData later overwrite this caption when the mode changes.
            savebtn.Text = If(id_number > 0, "تعديل", "حفظ")
            refresh_btn.Text = "جديد"
            exitbtn.Text = "خروج"

            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
        Else
            Headerlabel.Text = "Staff Master"
            TabPage1.Text = "Basic Info"
            TabPage2.Text = "Contact & ID"
            TabPage3.Text = "Salary & Banking"

            Label_empId.Text = "Employee ID:"
            Label_gender.Text = "Gender:"
            statuscheckbox.Text = "Active"
            Label_fnEn.Text = "First Name:"
            Label_lnEn.Text = "Last Name:"
            Label_fnAr.Text = "First Name (Arabic):"
            Label_lnAr.Text = "Last Name (Arabic):"
            Label_dept.Text = "Department:"
            Label_desig.Text = "Designation:"
            Label_loc.Text = "Working Location:"
            Label_dob.Text = "Date of Birth:"
            Label_joining.Text = "Joining Date:"

            Label_mobile.Text = "Mobile No:"
            Label_email.Text = "Email:"
            Label_address.Text = "Address:"
            Label_idNum.Text = "National ID / Iqama No:"
            Label_passport.Text = "Passport Number:"

            Label_basic.Text = "Basic Salary:"
            Label_housing.Text = "Housing Allowance:"
            Label_transport.Text = "Transport Allowance:"
            Label_food.Text = "Food Allowance:"
            Label_other.Text = "Other Allowance:"
            Label_totalSalary.Text = "Total Salary:"

            Label_bankName.Text = "Bank Name:"
            Label_bankAcc.Text = "Bank Account No:"
            Label_iban.Text = "IBAN Number:"

            savebtn.Text = If(id_number > 0, "Update", "Save")
            refresh_btn.Text = "New"
            exitbtn.Text = "Exit"

            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
        End If
    End Sub

    ''' <summary>
    ''' Looks up the user's level for this screen and enables the save button to match;
    ''' savebtn_Click checks the level again for insert and update separately.
    ''' </summary>
    Private Sub LoadPermission()
        Try
            Dim cp As New ClassPermission
            userPermission = cp.GetPermission("Staff Master")
            ' Trimmed and lower-cased, so "Read " and "read" match the same case; any level not
            ' listed, such as "add", keeps saving enabled.
            Select Case userPermission.Trim.ToLower
                Case "deny", "read" : savebtn.Enabled = False
                Case "modify", "full permission" : savebtn.Enabled = True
                Case Else : savebtn.Enabled = True
            End Select
        Catch ex As Exception
            userPermission = "deny"
            savebtn.Enabled = False
        End Try
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(refresh_btn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ' ─── Dropdown Population ───────────────────────────────────────────────────
    Private Sub LoadDropdowns()
        Try
            Dim displayField As String

            ' Load Departments
            obj.cmd.Parameters.Clear()
            Dim dtDept As DataTable = obj.gettable("SELECT [Id], [department_name_en], [department_name_ar] FROM [employee_department_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY [department_name_en]")
            department_comb.DataSource = dtDept
            ' Rows are sorted by the English name in both languages; only the displayed column
            ' changes with the language.
            displayField = If(language = "AR", "department_name_ar", "department_name_en")
            department_comb.DisplayMember = displayField
            department_comb.ValueMember = "Id"
            ' Starts with no selection, so an unset reference is saved as DBNull instead of
            ' defaulting to the first row.
            department_comb.SelectedIndex = -1

            ' Load Designations
            obj.cmd.Parameters.Clear()
            Dim dtDesig As DataTable = obj.gettable("SELECT [Id], [designation_en], [designation_ar] FROM [employee_designation_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY [designation_en]")
            designation_comb.DataSource = dtDesig
            displayField = If(language = "AR", "designation_ar", "designation_en")
            designation_comb.DisplayMember = displayField
            designation_comb.ValueMember = "Id"
            designation_comb.SelectedIndex = -1

            ' Load Working Locations
            obj.cmd.Parameters.Clear()
            Dim dtLoc As DataTable = obj.gettable("SELECT [Id], [workingLocation_en], [workingLocation_ar] FROM [employee_working_location_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY [workingLocation_en]")
            workingLocation_comb.DataSource = dtLoc
            displayField = If(language = "AR", "workingLocation_ar", "workingLocation_en")
            workingLocation_comb.DisplayMember = displayField
            workingLocation_comb.ValueMember = "Id"
            workingLocation_comb.SelectedIndex = -1

            ' Refresh Gender Combobox options based on language
            gender_comb.Items.Clear()
            If language = "AR" Then
                gender_comb.Items.Add("ذكر")
                gender_comb.Items.Add("أنثى")
            Else
                gender_comb.Items.Add("Male")
                gender_comb.Items.Add("Female")
            End If
            gender_comb.SelectedIndex = 0

        Catch ex As Exception
            MsgBox("Error loading master dropdowns: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' ─── Code Generation / UI Setup ────────────────────────────────────────────
    Private Sub GenerateNextEmployeeId()
        Try
            obj.cmd.Parameters.Clear()
            ' Cast numeric IDs to integer to avoid string sorting errors
            Dim dt As DataTable = obj.gettable("SELECT MAX(CAST(CASE WHEN ISNUMERIC([employeeId]) = 1 THEN [employeeId] ELSE '0' END AS INT)) FROM [employee_master] WHERE " & GetCompanyBranchFilter())
            ' With no rows in scope, MAX returns NULL and the default starting ID is used.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
                Dim maxNum As Integer = 0
                Integer.TryParse(dt.Rows(0)(0).ToString(), maxNum)
                employeeId_txt.Text = (maxNum + 1).ToString()
            Else
                employeeId_txt.Text = "1001" ' Default starting employee ID
            End If
        Catch ex As Exception
            employeeId_txt.Text = "1001"
        End Try
    End Sub

    ' ─── Form Clear / Populate ──────────────────────────────────────────────────
    Public Sub clear()
        id_number = 0
        ' Runs first, so the proposed ID reflects the database at the moment of the reset.
        GenerateNextEmployeeId()

        ' Clear text fields
        fistname_txt.Text = ""
        lastname_txt.Text = ""
        fistname_ar_txt.Text = ""
        lastname_ar_txt.Text = ""

        ' Reset gender combobox selection
        If gender_comb.Items.Count > 0 Then gender_comb.SelectedIndex = 0

        ' Reset dropdowns
        department_comb.SelectedIndex = -1
        designation_comb.SelectedIndex = -1
        workingLocation_comb.SelectedIndex = -1

        ' Reset dates
        dob_picker.Value = New DateTime(1990, 1, 1)
        joiningDate_picker.Value = DateTime.Today

        statuscheckbox.Checked = True

        ' Reset contact
        mobile_txt.Text = ""
        email_txt.Text = ""
        address_txt.Text = ""
        idNumber_txt.Text = ""
        passport_txt.Text = ""

        ' Reset salary
        basicSalary_txt.Text = "0.00"
        housingAllowance_txt.Text = "0.00"
        transportAllowance_txt.Text = "0.00"
        foodAllowance_txt.Text = "0.00"
        otherAllowance_txt.Text = "0.00"
        totalSalary_txt.Text = "0.00"

        ' Reset banking
        bank_name_txt.Text = ""
        bank_account_no_txt.Text = ""
        iban_number_txt.Text = ""

        savebtn.Text = If(language = "AR", "حفظ", "Save")

        TabControl1.SelectedIndex = 0
        fistname_txt.Focus()
    End Sub

    ' Auto-calculation logic for total salary
    Private Sub CalculateTotalSalary()
        Dim basic As Decimal = 0
        Dim housing As Decimal = 0
        Dim transport As Decimal = 0
        Dim food As Decimal = 0
        Dim other As Decimal = 0

        Decimal.TryParse(basicSalary_txt.Text, basic)
        Decimal.TryParse(housingAllowance_txt.Text, housing)
        Decimal.TryParse(transportAllowance_txt.Text, transport)
        Decimal.TryParse(foodAllowance_txt.Text, food)
        Decimal.TryParse(otherAllowance_txt.Text, other)

        Dim total As Decimal = basic + housing + transport + food + other
        totalSalary_txt.Text = total.ToString("F2")
    End Sub

    ''' <summary>
    ''' One handler serves all five salary boxes, so the total follows every keystroke; the total
    ''' box is not in this list and changing it does not trigger a recalculation.
    ''' </summary>
    Private Sub SalaryField_TextChanged(sender As Object, e As EventArgs) Handles basicSalary_txt.TextChanged, housingAllowance_txt.TextChanged, transportAllowance_txt.TextChanged, foodAllowance_txt.TextChanged, otherAllowance_txt.TextChanged
        CalculateTotalSalary()
    End Sub

    ''' <summary>
    ''' Loads the row for id_number inside the current scope and fills every control from it; NULL
    ''' text columns become "" and NULL amounts become "0.00".
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)
            ' The scope filter means a record from another company or branch is not found here,
            ' and the form falls through to clear.
            Dim dt As DataTable = obj.gettable("SELECT * FROM [employee_master] WHERE [Id] = @id AND " & GetCompanyBranchFilter())

            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)

                ' Basic Info
                employeeId_txt.Text = If(IsDBNull(row("employeeId")), "", row("employeeId").ToString)
                fistname_txt.Text = If(IsDBNull(row("fistname")), "", row("fistname").ToString)
                fistname_ar_txt.Text = If(IsDBNull(row("fistname_ar")), "", row("fistname_ar").ToString)
                lastname_txt.Text = If(IsDBNull(row("lastname")), "", row("lastname").ToString)
                lastname_ar_txt.Text = If(IsDBNull(row("lastname_ar")), "", row("lastname_ar").ToString)

                ' Any stored value that starts with "m" in either case, or equals the Arabic male
                ' caption, shows as male; everything else, including NULL or empty, shows as
                ' female. For example, "MALE" shows as male and "" shows as female.
                Dim genderDbVal As String = If(IsDBNull(row("gender")), "", row("gender").ToString)
                If language = "AR" Then
                    gender_comb.Text = If(genderDbVal.ToLower().StartsWith("m") Or genderDbVal = "ذكر", "ذكر", "أنثى")
                Else
                    gender_comb.Text = If(genderDbVal.ToLower().StartsWith("m") Or genderDbVal = "ذكر", "Male", "Female")
                End If

                ' Lists References
                If Not IsDBNull(row("department")) Then department_comb.SelectedValue = row("department")
                If Not IsDBNull(row("designation")) Then designation_comb.SelectedValue = row("designation")
                If Not IsDBNull(row("workingLocation")) Then workingLocation_comb.SelectedValue = row("workingLocation")

                ' Dates
                If Not IsDBNull(row("dateofbirth")) AndAlso Not String.IsNullOrWhiteSpace(row("dateofbirth").ToString) Then DateTime.TryParse(row("dateofbirth").ToString, dob_picker.Value)
                If Not IsDBNull(row("joiningDate")) AndAlso Not String.IsNullOrWhiteSpace(row("joiningDate").ToString) Then DateTime.TryParse(row("joiningDate").ToString, joiningDate_picker.Value)

                ' Contacts
                mobile_txt.Text = If(IsDBNull(row("mobile")), "", row("mobile").ToString)
                email_txt.Text = If(IsDBNull(row("email")), "", row("email").ToString)
                address_txt.Text = If(IsDBNull(row("address")), "", row("address").ToString)
                idNumber_txt.Text = If(IsDBNull(row("idNumber")), "", row("idNumber").ToString)
                passport_txt.Text = If(IsDBNull(row("passport")), "", row("passport").ToString)

                ' Financials & Salary
                basicSalary_txt.Text = If(IsDBNull(row("basicSalary")), "0.00", Convert.ToDecimal(row("basicSalary")).ToString("F2"))
                housingAllowance_txt.Text = If(IsDBNull(row("housingAllowance")), "0.00", Convert.ToDecimal(row("housingAllowance")).ToString("F2"))
                transportAllowance_txt.Text = If(IsDBNull(row("transportAllowance")), "0.00", Convert.ToDecimal(row("transportAllowance")).ToString("F2"))
                foodAllowance_txt.Text = If(IsDBNull(row("foodAllowance")), "0.00", Convert.ToDecimal(row("foodAllowance")).ToString("F2"))
                otherAllowance_txt.Text = If(IsDBNull(row("otherAllowance")), "0.00", Convert.ToDecimal(row("otherAllowance")).ToString("F2"))

                ' Banking details
                bank_name_txt.Text = If(IsDBNull(row("bank_name")), "", row("bank_name").ToString)
                bank_account_no_txt.Text = If(IsDBNull(row("bank_account_no")), "", row("bank_account_no").ToString)
                iban_number_txt.Text = If(IsDBNull(row("iban_number")), "", row("iban_number").ToString)

                ' "1" or "true" in any case checks the box; any other non-null value clears it,
                ' and NULL counts as active.
                Dim st As Object = row("status")
                If st IsNot Nothing AndAlso Not IsDBNull(st) Then
                    statuscheckbox.Checked = (st.ToString = "1" OrElse st.ToString.ToLower = "true")
                Else
                    statuscheckbox.Checked = True
                End If

                CalculateTotalSalary()
                ' The button shows the update caption, while id_number keeps the row key for the
                ' UPDATE.
                savebtn.Text = If(language = "AR", "تعديل", "Update")
            Else
                ' Fallback for missing staff records
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error loading staff data: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' ─── Save / Refresh / Exit ──────────────────────────────────────────────────
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            Dim empId As String = employeeId_txt.Text.Trim
            Dim fnEn As String = fistname_txt.Text.Trim
            Dim lnEn As String = lastname_txt.Text.Trim
            Dim fnAr As String = fistname_ar_txt.Text.Trim
            Dim lnAr As String = lastname_ar_txt.Text.Trim

            ' Required Field Validation
            If String.IsNullOrWhiteSpace(empId) Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال الرقم الوظيفي", "Please enter Employee ID"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TabControl1.SelectedIndex = 0 : employeeId_txt.Focus() : Return
            End If

            ' At least one first name is required, in either language; the missing one is filled
            ' in from the other just below.
            If String.IsNullOrWhiteSpace(fnEn) AndAlso String.IsNullOrWhiteSpace(fnAr) Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال اسم الموظف", "Please enter Employee First Name"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TabControl1.SelectedIndex = 0
                If language = "AR" Then
                    fistname_ar_txt.Focus()
                Else
                    fistname_txt.Focus()
                End If
                Return
            End If

            ' Each language fills in the other when it is blank. For example, an English first
            ' name "" and an Arabic first name "X" both become "X"; last names may still both be
            ' empty.
            If String.IsNullOrWhiteSpace(fnEn) Then fnEn = fnAr
            If String.IsNullOrWhiteSpace(fnAr) Then fnAr = fnEn
            If String.IsNullOrWhiteSpace(lnEn) Then lnEn = lnAr
            If String.IsNullOrWhiteSpace(lnAr) Then lnAr = lnEn

            ' Employee ID Uniqueness Check within current branch
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@empId", empId)
            ' Leaving out the row being edited lets it keep its own employee ID; with id_number 0,
            ' a match on any other row in scope counts as a duplicate.
            obj.cmd.Parameters.AddWithValue("@currentId", id_number)
            Dim dtCheck As DataTable = obj.gettable("SELECT [Id] FROM [employee_master] WHERE [employeeId] = @empId AND [Id] <> @currentId AND " & GetCompanyBranchFilter())
            If dtCheck IsNot Nothing AndAlso dtCheck.Rows.Count > 0 Then
                MessageBox.Show(If(language = "AR", "هذا الرقم الوظيفي مسجل مسبقاً", "This Employee ID already exists"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TabControl1.SelectedIndex = 0 : employeeId_txt.Focus() : Return
            End If

            ' Get References from combos
            Dim deptVal As Object = If(department_comb.SelectedValue IsNot Nothing, department_comb.SelectedValue, DBNull.Value)
            Dim desigVal As Object = If(designation_comb.SelectedValue IsNot Nothing, designation_comb.SelectedValue, DBNull.Value)
            Dim locVal As Object = If(workingLocation_comb.SelectedValue IsNot Nothing, workingLocation_comb.SelectedValue, DBNull.Value)

            ' Parse financial amounts
            Dim basicAmt As Decimal = 0, housingAmt As Decimal = 0, transportAmt As Decimal = 0, foodAmt As Decimal = 0, otherAmt As Decimal = 0
            Decimal.TryParse(basicSalary_txt.Text, basicAmt)
            Decimal.TryParse(housingAllowance_txt.Text, housingAmt)
            Decimal.TryParse(transportAllowance_txt.Text, transportAmt)
            Decimal.TryParse(foodAllowance_txt.Text, foodAmt)
            Decimal.TryParse(otherAllowance_txt.Text, otherAmt)

            Dim statusInt As Integer = If(statuscheckbox.Checked, 1, 0)
            ' An empty permission string is treated as full permission; otherwise the trimmed,
            ' lower-cased level decides which operations are allowed.
            Dim perm As String = If(String.IsNullOrEmpty(userPermission), "full permission", userPermission.Trim.ToLower)

            If id_number > 0 Then
                ' Editing also blocks the "add" level, while inserting below blocks only "deny"
                ' and "read".
                If perm = "deny" OrElse perm = "read" OrElse perm = "add" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Return
                End If
                If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@employeeId", empId)
                    obj.cmd.Parameters.AddWithValue("@gender", gender_comb.Text)
                    obj.cmd.Parameters.AddWithValue("@fistname", fnEn)
                    obj.cmd.Parameters.AddWithValue("@lastname", lnEn)
                    obj.cmd.Parameters.AddWithValue("@fistname_ar", fnAr)
                    obj.cmd.Parameters.AddWithValue("@lastname_ar", lnAr)
                    obj.cmd.Parameters.AddWithValue("@department", deptVal)
                    obj.cmd.Parameters.AddWithValue("@designation", desigVal)
                    obj.cmd.Parameters.AddWithValue("@workingLocation", locVal)
                    ' Dates are sent as yyyy-MM-dd strings; only the date part of each picker is
                    ' stored.
                    obj.cmd.Parameters.AddWithValue("@dateofbirth", dob_picker.Value.ToString("yyyy-MM-dd"))
                    obj.cmd.Parameters.AddWithValue("@joiningDate", joiningDate_picker.Value.ToString("yyyy-MM-dd"))
                    obj.cmd.Parameters.AddWithValue("@mobile", mobile_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@email", email_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@address", address_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@idNumber", idNumber_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@passport", passport_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@basicSalary", basicAmt)
                    obj.cmd.Parameters.AddWithValue("@housingAllowance", housingAmt)
                    obj.cmd.Parameters.AddWithValue("@transportAllowance", transportAmt)
                    obj.cmd.Parameters.AddWithValue("@foodAllowance", foodAmt)
                    obj.cmd.Parameters.AddWithValue("@otherAllowance", otherAmt)
                    obj.cmd.Parameters.AddWithValue("@bank_name", bank_name_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@bank_account_no", bank_account_no_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@iban_number", iban_number_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@status", statusInt)
                    ' Records the acting user's numeric Id in the username column, together with
                    ' the edit time.
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@editdate", ClassFormControls.FormatDbDateTime(DateTime.Now))

                    Dim query As String = "UPDATE [employee_master] SET [employeeId] = @employeeId, [gender] = @gender, " &
                                          "[fistname] = @fistname, [lastname] = @lastname, [fistname_ar] = @fistname_ar, [lastname_ar] = @lastname_ar, " &
                                          "[department] = @department, [designation] = @designation, [workingLocation] = @workingLocation, " &
                                          "[dateofbirth] = @dateofbirth, [joiningDate] = @joiningDate, " &
                                          "[mobile] = @mobile, [email] = @email, [address] = @address, [idNumber] = @idNumber, [passport] = @passport, " &
                                          "[basicSalary] = @basicSalary, [housingAllowance] = @housingAllowance, [transportAllowance] = @transportAllowance, [foodAllowance] = @foodAllowance, [otherAllowance] = @otherAllowance, " &
                                          "[bank_name] = @bank_name, [bank_account_no] = @bank_account_no, [iban_number] = @iban_number, " &
                                          "[status] = @status, [username] = @username, [editdate] = @editdate " &
                                          "WHERE [Id] = @id AND " & GetCompanyBranchFilter()
                    obj.execon(query)
                    ' Setting DialogResult to OK tells the caller that a row was written;
                    ' cancelling the confirmation leaves the form open without saving.
                    DialogResult = DialogResult.OK : Close()
                End If

            Else
                If perm = "deny" OrElse perm = "read" Then
                    MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Return
                End If
                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    ' Company and branch come from the session values loaded on Form Load, which
                    ' places the new row inside the scope that the other queries filter on.
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@employeeId", empId)
                    obj.cmd.Parameters.AddWithValue("@gender", gender_comb.Text)
                    obj.cmd.Parameters.AddWithValue("@fistname", fnEn)
                    obj.cmd.Parameters.AddWithValue("@lastname", lnEn)
                    obj.cmd.Parameters.AddWithValue("@fistname_ar", fnAr)
                    obj.cmd.Parameters.AddWithValue("@lastname_ar", lnAr)
                    obj.cmd.Parameters.AddWithValue("@department", deptVal)
                    obj.cmd.Parameters.AddWithValue("@designation", desigVal)
                    obj.cmd.Parameters.AddWithValue("@workingLocation", locVal)
                    obj.cmd.Parameters.AddWithValue("@dateofbirth", dob_picker.Value.ToString("yyyy-MM-dd"))
                    obj.cmd.Parameters.AddWithValue("@joiningDate", joiningDate_picker.Value.ToString("yyyy-MM-dd"))
                    obj.cmd.Parameters.AddWithValue("@mobile", mobile_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@email", email_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@address", address_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@idNumber", idNumber_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@passport", passport_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@basicSalary", basicAmt)
                    obj.cmd.Parameters.AddWithValue("@housingAllowance", housingAmt)
                    obj.cmd.Parameters.AddWithValue("@transportAllowance", transportAmt)
                    obj.cmd.Parameters.AddWithValue("@foodAllowance", foodAmt)
                    obj.cmd.Parameters.AddWithValue("@otherAllowance", otherAmt)
                    obj.cmd.Parameters.AddWithValue("@bank_name", bank_name_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@bank_account_no", bank_account_no_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@iban_number", iban_number_txt.Text.Trim)
                    obj.cmd.Parameters.AddWithValue("@status", statusInt)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    ' On insert, the creation time and the edit time get the same value.
                    obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))
                    obj.cmd.Parameters.AddWithValue("@editdate", ClassFormControls.FormatDbDateTime(DateTime.Now))

                    Dim query As String = "INSERT INTO [employee_master] ([company], [branch], [employeeId], [gender], " &
                                          "[fistname], [lastname], [fistname_ar], [lastname_ar], [department], [designation], [workingLocation], " &
                                          "[dateofbirth], [joiningDate], [mobile], [email], [address], [idNumber], [passport], " &
                                          "[basicSalary], [housingAllowance], [transportAllowance], [foodAllowance], [otherAllowance], " &
                                          "[bank_name], [bank_account_no], [iban_number], " &
                                          "[status], [username], [date], [editdate]) " &
                                          "VALUES (@company, @branch, @employeeId, @gender, @fistname, @lastname, @fistname_ar, @lastname_ar, @department, @designation, @workingLocation, " &
                                          "@dateofbirth, @joiningDate, @mobile, @email, @address, @idNumber, @passport, " &
                                          "@basicSalary, @housingAllowance, @transportAllowance, @foodAllowance, @otherAllowance, " &
                                          "@bank_name, @bank_account_no, @iban_number, " &
                                          "@status, @username, @date, @editdate)"
                    obj.execon(query)
                    DialogResult = DialogResult.OK : Close()
                End If
            End If

        Catch ex As Exception
            MsgBox("Error saving staff details: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub refresh_btn_Click(sender As Object, e As EventArgs) Handles refresh_btn.Click
        ' Starts a fresh entry; id_number returns to 0, so the next save inserts.
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Close()
    End Sub

    Private Sub staff_master_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Works because KeyPreview is set in Load; Escape closes the form without saving and
        ' without setting a DialogResult.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

End Class
