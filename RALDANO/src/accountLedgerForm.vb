''' <summary>
''' Editor of one ledger account (customer, supplier, bank, expense ...) in account_ledger. Callers
''' set ledgerGroup_String (English group name) and may lock parentGroupCombo before showing it;
''' for an edit they set id_number and call getData. An empty id_number saves a new ledger.
''' </summary>
Public Class accountLedgerForm
    ''' <summary>
    ''' Shared by the load and save code. Each of those calls clears obj.cmd.Parameters before
    ''' adding its own, because the parameters stay on the command between calls. After each
    ''' gettable, obj.dt holds the rows it read.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim language As String
    Dim CompanyId As String
    Dim BranchId As String
    Dim userPermission As String = ""

    Public id_number As String = ""
    Public ledgerGroup_String As String = ""

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Callers may call getData before the form has loaded, so Load may not have filled CompanyId
    ''' yet. The filter therefore fills the shared data itself the first time it is needed.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(clearbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Only "deny" and "read" disable saving. Any other value, including an empty one, leaves
    ''' savebtn enabled.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permissionManager As New ClassPermission()
        userPermission = permissionManager.GetPermission("Ledger Account")
        savebtn.Enabled = Not (userPermission = "deny" OrElse userPermission = "read")
    End Sub

    Private Sub accountLedgerForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        themes()
        LoadPermission()
        ' For any language other than "AR" the captions keep their designer text.
        If language = "AR" Then
            Headerlabel.Text = "حساب الأستاذ"
            savebtn.Text = "حفظ"
            clearbtn.Text = "مسح"
            exitbtn.Text = "خروج"
        End If
    End Sub

    ''' <summary>
    ''' Runs on every show, also when a modal default instance is shown again, so the lists are fresh
    ''' and the fields hold either the ledger of id_number or a blank entry of ledgerGroup_String.
    ''' </summary>
    Private Sub accountLedgerForm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        ' VisibleChanged also fires when the form is hidden or closed. Leaving early stops the
        ' lists from being reloaded and the fields from being reset on the way out.
        If Not Me.Visible Then Exit Sub
        Try
            parentGroupList()
            country_state_list()
            If id_number <> "" Then
                getData()
            Else
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub parentGroupList()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        ' The parameter clear is needed because obj.cmd may still hold parameters from an earlier
        ' query, such as @id or @name.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        ' ValueMember is Id, so SelectedValue is the group Id that savebtn_Click writes to
        ' parent_group. Only DisplayMember follows the user's language.
        parentGroupCombo.DataSource = obj.gettable("SELECT [Id], [account_group_name], [account_group_name_ar] FROM [account_group] WHERE company = @company ORDER BY [account_group_name]")
        parentGroupCombo.DisplayMember = If(language = "AR", "account_group_name_ar", "account_group_name")
        parentGroupCombo.ValueMember = "Id"
    End Sub

    ''' <summary>
    ''' Fills the country and province lists, and the cities of the chosen province.
    ''' </summary>
    Public Sub country_state_list()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        ' A separate Class1 is used here, so these queries do not touch the parameters or table
        ' held by obj. Countries are not filtered by company, but provinces are.
        Dim cls As New Class1
        countryCombo.DataSource = cls.gettable("SELECT [ID], [country], [country_ar] FROM [CountryMaster] ORDER BY [country]")
        countryCombo.DisplayMember = If(language = "AR", "country_ar", "country")
        countryCombo.ValueMember = "ID"

        cls.cmd.Parameters.Clear()
        cls.cmd.Parameters.AddWithValue("@company", CompanyId)
        stateCombo.DataSource = cls.gettable("SELECT [ID], [stateName], [stateName_ar] FROM [stateMaster] WHERE company = @company ORDER BY [stateName]")
        stateCombo.DisplayMember = If(language = "AR", "stateName_ar", "stateName")
        stateCombo.ValueMember = "ID"
        ' No province is chosen after a reload. The city_list call that follows therefore sends
        ' @state as 0 and lists only cities stored with state 0.
        stateCombo.SelectedIndex = -1
        city_list()
    End Sub

    Private Sub city_list()
        Dim cls As New Class1
        ' A new Class1 is created on each call, so its parameters start empty and no Clear is
        ' needed. If no province is selected, @state is 0; otherwise it is Val of the province Id.
        cls.cmd.Parameters.AddWithValue("@company", CompanyId)
        cls.cmd.Parameters.AddWithValue("@state", If(stateCombo.SelectedValue Is Nothing, 0, Val(stateCombo.SelectedValue.ToString())))
        cityCombo.DataSource = cls.gettable("SELECT [ID], [cityName], [cityName_ar] FROM [cityMaster] WHERE company = @company AND state = @state ORDER BY [cityName]")
        cityCombo.DisplayMember = If(language = "AR", "cityName_ar", "cityName")
        cityCombo.ValueMember = "ID"
        ' The city is left unselected, so a new city list never keeps a city from another
        ' province.
        cityCombo.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user picks a province. Setting
    ''' stateCombo.SelectedValue in code, as getData does, does not raise it, which is why getData
    ''' calls city_list itself.
    ''' </summary>
    Private Sub stateCombo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles stateCombo.SelectionChangeCommitted
        city_list()
    End Sub

    Private Sub clear()
        ' Resetting id_number makes the next save an INSERT. The form then no longer points at the
        ' ledger that was last loaded or saved.
        Class_clearText.ClearTextBoxes(fieldsPanel)
        statuscheckbox.Checked = True
        id_number = ""
        ' The caller's group, given by its English name, is preselected.
        parentGroupCombo.SelectedIndex = -1
        ' The match is made on the English group name whatever the display language. If no row
        ' matches, the group stays unselected, and savebtn_Click refuses to save until the user
        ' picks one.
        If TypeOf parentGroupCombo.DataSource Is DataTable Then
            For Each row As DataRow In CType(parentGroupCombo.DataSource, DataTable).Rows
                If row("account_group_name").ToString() = ledgerGroup_String Then
                    parentGroupCombo.SelectedValue = row("Id")
                    Exit For
                End If
            Next
        End If
        ' The default country is found by comparing the English country name with
        ' Class_sharedData.company_country. If there is no match, the country selection is left
        ' unchanged.
        If TypeOf countryCombo.DataSource Is DataTable Then
            For Each row As DataRow In CType(countryCombo.DataSource, DataTable).Rows
                If row("country").ToString() = Class_sharedData.company_country Then
                    countryCombo.SelectedValue = row("ID")
                    Exit For
                End If
            Next
        End If
        ' Reloads the cities for whichever province is now selected.
        city_list()
        ' Focus goes to the name box in the user's language, ledger_name_ar_txt for "AR" and
        ' ledger_name_txt otherwise.
        Me.ActiveControl = If(language = "AR", ledger_name_ar_txt, ledger_name_txt)
    End Sub

    ''' <summary>
    ''' Loads the ledger of id_number into the fields.
    ''' </summary>
    Public Sub getData()
        ' A caller may run getData before showing the form. Each list is bound here only if it is
        ' not bound yet, so the SelectedValue assignments below have rows to match.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        If parentGroupCombo.DataSource Is Nothing Then parentGroupList()
        If countryCombo.DataSource Is Nothing Then country_state_list()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@id", Val(id_number))
        ' The company and branch filter means an Id from another company or branch returns no row.
        ' In that case the method leaves every field as it was.
        obj.gettable("SELECT * FROM [account_ledger] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count = 0 Then Exit Sub
        Dim r As DataRow = obj.dt.Rows(0)
        ledger_name_txt.Text = r("ledger_name").ToString()
        ledger_name_ar_txt.Text = r("ledger_name_ar").ToString()
        alias_txt.Text = r("alias").ToString()
        tax_no_txt.Text = r("tax_no").ToString()
        cr_no_txt.Text = r("cr_no").ToString()
        license_no_txt.Text = r("license_no").ToString()
        lan_no_txt.Text = r("Lan_no").ToString()
        mob_no_txt.Text = r("Mob_no").ToString()
        email_txt.Text = r("email").ToString()
        district_txt.Text = r("district").ToString()
        district_ar_txt.Text = r("district_ar").ToString()
        street_txt.Text = r("StreetName").ToString()
        street_ar_txt.Text = r("StreetName_ar").ToString()
        add_street_txt.Text = r("Additional_StreetName").ToString()
        add_street_ar_txt.Text = r("Additional_StreetName_ar").ToString()
        building_no_txt.Text = r("building_no").ToString()
        plot_txt.Text = r("PlotIdentification").ToString()
        subdivision_txt.Text = r("CitySubdivisionName").ToString()
        pincode_txt.Text = r("pincode").ToString()
        bank_name_txt.Text = r("bank_name").ToString()
        bank_ac_no_txt.Text = r("back_ac_number").ToString()
        ac_holder_txt.Text = r("bank_ac_holder_name").ToString()
        iban_txt.Text = r("ibanNumber").ToString()
        bank_branch_txt.Text = r("bank_branch").ToString()
        swift_txt.Text = r("SWIFTBIC").ToString()
        ' A NULL status counts as active.
        statuscheckbox.Checked = (r("status").ToString() <> "0")
        ' 0 is used in place of NULL, so the assignment always gets a value.
        parentGroupCombo.SelectedValue = If(IsDBNull(r("parent_group")), 0, r("parent_group"))
        countryCombo.SelectedValue = If(IsDBNull(r("country")), 0, r("country"))
        ' The province is set before city_list runs, so the city list is reloaded for that
        ' province. Only then can the stored city be selected. Setting the city first would look
        ' it up in the old list.
        stateCombo.SelectedValue = If(IsDBNull(r("state")), 0, r("state"))
        city_list()
        cityCombo.SelectedValue = If(IsDBNull(r("cityName")), 0, r("cityName"))
    End Sub

    Private Function ComboId(combo As ComboBox) As Object
        If combo.SelectedIndex < 0 OrElse combo.SelectedValue Is Nothing Then Return DBNull.Value
        Return combo.SelectedValue
    End Function

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Saving goes ahead if either name is filled. Both boxes must be blank to stop it.
            If ledger_name_txt.Text.Trim() = "" AndAlso ledger_name_ar_txt.Text.Trim() = "" Then
                MessageBox.Show(If(language = "AR", "الرجاء إدخال اسم الحساب..!!", "Ledger Name Missing..!!"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ledger_name_txt.Focus()
                Exit Sub
            End If
            If parentGroupCombo.SelectedIndex < 0 Then
                MessageBox.Show(If(language = "AR", "الرجاء اختيار المجموعة..!!", "Parent Group Missing..!!"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                parentGroupCombo.Focus()
                Exit Sub
            End If
            ' A blank name takes the other language's name.
            Dim nameEn As String = If(ledger_name_txt.Text.Trim() = "", ledger_name_ar_txt.Text.Trim(), ledger_name_txt.Text.Trim())
            Dim nameAr As String = If(ledger_name_ar_txt.Text.Trim() = "", ledger_name_txt.Text.Trim(), ledger_name_ar_txt.Text.Trim())

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@name", nameEn)
            obj.cmd.Parameters.AddWithValue("@currentId", Val(id_number))
            ' Only the English name is checked, and only within the current company and branch.
            ' The record's own Id is excluded, so saving an edit without renaming does not clash
            ' with itself. For a new ledger, @currentId is 0, so any row with that name counts as
            ' a duplicate.
            obj.gettable("SELECT Id FROM [account_ledger] WHERE ledger_name = @name AND Id <> @currentId AND " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                MessageBox.Show(If(language = "AR", "هذا الحساب موجود بالفعل", "This Ledger Already Exists"), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Nothing is written unless the user confirms with OK.
            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Exit Sub

            obj.cmd.Parameters.Clear()
            ' @id is used only by the UPDATE. @company and @branch are used only by the INSERT, so
            ' an edit never moves a ledger to another company or branch.
            obj.cmd.Parameters.AddWithValue("@id", Val(id_number))
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@ledger_name", nameEn)
            obj.cmd.Parameters.AddWithValue("@ledger_name_ar", nameAr)
            obj.cmd.Parameters.AddWithValue("@alias", alias_txt.Text.Trim())
            ' The earlier check guarantees a selected group, so SelectedValue is passed as it is
            ' and is never replaced with NULL.
            obj.cmd.Parameters.AddWithValue("@parent_group", parentGroupCombo.SelectedValue)
            obj.cmd.Parameters.AddWithValue("@tax_no", tax_no_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@cr_no", cr_no_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@license_no", license_no_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@Lan_no", lan_no_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@Mob_no", mob_no_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@country", ComboId(countryCombo))
            obj.cmd.Parameters.AddWithValue("@state", ComboId(stateCombo))
            obj.cmd.Parameters.AddWithValue("@cityName", ComboId(cityCombo))
            obj.cmd.Parameters.AddWithValue("@StreetName", street_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@StreetName_ar", street_ar_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@Additional_StreetName", add_street_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@Additional_StreetName_ar", add_street_ar_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@building_no", building_no_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@PlotIdentification", plot_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@CitySubdivisionName", subdivision_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@pincode", pincode_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@district", district_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@district_ar", district_ar_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@email", email_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@back_ac_number", bank_ac_no_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@bank_ac_holder_name", ac_holder_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@bank_name", bank_name_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@ibanNumber", iban_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@bank_branch", bank_branch_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@SWIFTBIC", swift_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@status", If(statuscheckbox.Checked, 1, 0))
            obj.cmd.Parameters.AddWithValue("@username", UserId)
            ' The INSERT writes @date to both editeddate and date. The UPDATE writes only
            ' editeddate, so the creation date is kept.
            obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))
            Dim result As String
            If id_number = "" Then
                result = obj.execon("INSERT INTO [account_ledger] ([company], [branch], [ledger_name], [ledger_name_ar], [alias], [parent_group], [tax_no], [cr_no], [license_no], [Lan_no], [Mob_no], [country], [state], [cityName], [StreetName], [StreetName_ar], [Additional_StreetName], [Additional_StreetName_ar], [building_no], [PlotIdentification], [CitySubdivisionName], [pincode], [district], [district_ar], [email], [back_ac_number], [bank_ac_holder_name], [bank_name], [ibanNumber], [bank_branch], [SWIFTBIC], [status], [username], [editeddate], [date]) " &
                                    "VALUES (@company, @branch, @ledger_name, @ledger_name_ar, @alias, @parent_group, @tax_no, @cr_no, @license_no, @Lan_no, @Mob_no, @country, @state, @cityName, @StreetName, @StreetName_ar, @Additional_StreetName, @Additional_StreetName_ar, @building_no, @PlotIdentification, @CitySubdivisionName, @pincode, @district, @district_ar, @email, @back_ac_number, @bank_ac_holder_name, @bank_name, @ibanNumber, @bank_branch, @SWIFTBIC, @status, @username, @date, @date)")
            Else
                result = obj.execon("UPDATE [account_ledger] SET [ledger_name] = @ledger_name, [ledger_name_ar] = @ledger_name_ar, [alias] = @alias, [parent_group] = @parent_group, [tax_no] = @tax_no, [cr_no] = @cr_no, [license_no] = @license_no, [Lan_no] = @Lan_no, [Mob_no] = @Mob_no, [country] = @country, [state] = @state, [cityName] = @cityName, [StreetName] = @StreetName, [StreetName_ar] = @StreetName_ar, [Additional_StreetName] = @Additional_StreetName, [Additional_StreetName_ar] = @Additional_StreetName_ar, [building_no] = @building_no, [PlotIdentification] = @PlotIdentification, [CitySubdivisionName] = @CitySubdivisionName, [pincode] = @pincode, [district] = @district, [district_ar] = @district_ar, [email] = @email, [back_ac_number] = @back_ac_number, [bank_ac_holder_name] = @bank_ac_holder_name, [bank_name] = @bank_name, [ibanNumber] = @ibanNumber, [bank_branch] = @bank_branch, [SWIFTBIC] = @SWIFTBIC, [status] = @status, [username] = @username, [editeddate] = @date WHERE Id = @id AND " & GetCompanyBranchFilter(""))
            End If
            ' execon returns the row count, or the error text when the statement failed.
            If Not IsNumeric(result) Then
                MsgBox("Error: " & result, , "Connection Error !!")
                Exit Sub
            End If

            ' The saved name is passed in the user's display language, so it can match the text
            ' shown in the caller's client list.
            refreshCallers(If(language = "AR", nameAr, nameEn))
            ' A dialog opened from a voucher or list goes back to it; an MDI editor stays for the next entry.
            If Me.Modal Then
                Me.Close()
            Else
                clear()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the client list of the form that opened this editor and picks the saved ledger, and
    ''' refreshes an open ledger list.
    ''' </summary>
    Private Sub refreshCallers(ledgerName As String)
        ' Owner is set only if the caller opened this form with an owner. For an owner of any type
        ' other than the four below, only the open ledger reports are refreshed.
        If TypeOf Me.Owner Is voucherForm Then
            ' clientData runs first, so the new ledger is in the caller's list before its name is
            ' put into client_combobox.
            CType(Me.Owner, voucherForm).clientData()
            CType(Me.Owner, voucherForm).client_combobox.Text = ledgerName
        ElseIf TypeOf Me.Owner Is sales_invoice_POS Then
            CType(Me.Owner, sales_invoice_POS).clientData()
            CType(Me.Owner, sales_invoice_POS).client_combobox.Text = ledgerName
        ElseIf TypeOf Me.Owner Is customer_services Then
            CType(Me.Owner, customer_services).clientData()
            CType(Me.Owner, customer_services).client_combobox.Text = ledgerName
        ElseIf TypeOf Me.Owner Is ClientDetailForm Then
            CType(Me.Owner, ClientDetailForm).datafetch()
        End If
        ' Every open accountLedgerreportForm is refreshed, whether or not it opened this editor.
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is accountLedgerreportForm Then CType(frm, accountLedgerreportForm).datafetch()
        Next
    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the form after it closes.
    ''' </summary>
    Private Sub accountLedgerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A modal default instance is only hidden, so what a caller set is reset for the next caller.
        id_number = ""
        ledgerGroup_String = ""
        ' Callers may disable the group combo before showing the form. It is enabled again here so
        ' the next caller starts with it unlocked.
        parentGroupCombo.Enabled = True
    End Sub
End Class
