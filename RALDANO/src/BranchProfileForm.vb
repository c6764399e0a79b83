' Loads, edits and saves one branch_profile row of the session company. The row can come from the
' session branch, from an explicit Id, or from a name typed into BranchTxtEN followed by Enter.
' Whichever load runs, PopulateFields records the row's Id in currentBranchProfileId.
' save_branch_info then uses that Id and OpenMode to choose UPDATE or INSERT, after mapping the
' country, state and city names shown in the combos back to master-table IDs. Form_Load runs its
' steps in a fixed order: it binds the combo lists, loads the branch, reads the integration status
' that gates the strict save checks, builds autocomplete, and applies the theme.
Imports MessagingToolkit.QRCode.Codec
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Security.Cryptography

Public Class BranchProfileForm

    ''' <summary>
    ''' Single helper for every query in this form; the code treats obj.dt as the result of the
    ''' latest gettable call and builds command parameters on obj.cmd before running them.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' First column of the first zatcaIntegration row that matches the company/branch filter. The
    ''' value "1" switches on the full address and tax validation in savebtn_Click. If there is no
    ''' row or the query fails, it stays Nothing, so those checks are skipped.
    ''' </summary>
    Private ZatcaIntegrationStatus As String
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' Id of the row being edited, kept as text; "0" means no row yet. save_branch_info updates
    ''' only when Val of this is above zero and the row still exists.
    ''' </summary>
    Private currentBranchProfileId As String = "0"

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the WHERE fragment built by Class_db_selection; zatcaIntegrationsData uses it with
    ''' no alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function


    ' Specific branch id to load in edit mode
    Public Property TargetBranchId As String = ""

    ' Mode flag for "New" vs "Edit"
    Public Property OpenMode As String = "Edit"

    ''' <summary>
    ''' Runs last in Form_Load, after the controls have their loaded content; Label47 is passed to
    ''' StyleForm together with the form.
    ''' </summary>
    Private Sub themes()

        ClassThemeManager.StyleButton(Me.savebtn, "primary")
        ClassThemeManager.StyleButton(Me.EXITBTN, "exit")
        ClassThemeManager.StyleButton(Me.browsebtn, "primary")
        ClassThemeManager.StyleButton(Me.Button1, "primary")
        ClassThemeManager.StyleForm(Me, Label47)

    End Sub

    Private Sub BranchProfileForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Assign shared variables from Class_sharedData
            UserId = Class_sharedData.UserId.ToString
            username = Class_sharedData.Username
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm

            ' Session company and branch ids are copied as strings because every query here
            ' concatenates them into SQL text.
            CompanyId = Class_sharedData.company_id.ToString
            BranchId = Class_sharedData.branch_id.ToString

            ' Validate and ensure minimum ID values
            If String.IsNullOrEmpty(CompanyId) OrElse CompanyId = "0" Then
                CompanyId = "1"
            End If

            If String.IsNullOrEmpty(BranchId) OrElse BranchId = "0" Then
                BranchId = "1"
            End If


            ' The company is fixed by the session, so its name is display only.
            comptxtEN.ReadOnly = True

            ' Binds the combos before any branch load, so the names PopulateFields writes into
            ' their Text are not followed by a rebind.
            country_state_list()

            get_company_name()

            ' Decide how to load branch for this tab
            If OpenMode = "New" OrElse TargetBranchId = "0" Then
                ResetFormForNew()
            ElseIf Not String.IsNullOrEmpty(TargetBranchId) Then
                LoadBranchById(TargetBranchId)
            Else
                get_branch_info()
            End If

            ' Runs after the branch load; its only effect is the ZatcaIntegrationStatus value read
            ' later at save time.
            zatcaIntegrationsData()
            SetupBranchAutoComplete()
            themes()

        Catch ex As Exception
            MessageBox.Show("Error on form load: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the Arabic company name when the language is AR and that name is not blank, otherwise
    ''' the English name. Errors are swallowed and the box is left empty.
    ''' </summary>
    Private Sub get_company_name()
        Try
            obj.gettable("SELECT [company_name_EN], [company_name_AR] FROM [company_profile] WHERE [id] = '" & CompanyId & "'")

            If obj.dt.Rows.Count > 0 Then
                If language = "AR" AndAlso Not String.IsNullOrWhiteSpace(obj.dt.Rows(0)("company_name_AR").ToString()) Then
                    comptxtEN.Text = obj.dt.Rows(0)("company_name_AR").ToString()
                Else
                    comptxtEN.Text = obj.dt.Rows(0)("company_name_EN").ToString()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub zatcaIntegrationsData()
        Try
            ' Only the first column of the first row is kept; integrationType is read but not
            ' used.
            obj.gettable("SELECT [integrationstatus], [integrationType] FROM [zatcaIntegration] WHERE " & GetCompanyBranchFilter())

            If obj.dt.Rows.Count > 0 Then

                ZatcaIntegrationStatus = obj.dt.Rows(0)(0).ToString()

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub get_branch_info()
        Try
            ' First try to load branch by specific BranchId (agar diya gaya ho), only within this company
            obj.cmd.Parameters.Clear()
            ' The company goes in as the number from Val, while the branch Id is concatenated as
            ' text. Example: CompanyId "3" becomes 3.
            obj.cmd.Parameters.AddWithValue("@company_name", Val(CompanyId))
            Dim query As String = "SELECT TOP (1000) [Id] ,[branch_name_EN] ,[branch_name_AR] ,[company_name] ,[General_EN] ,[General_AR] ,[country] ,[state] ,[cityName] ,[district] ,[district_ar] ,[StreetName] ,[StreetName_ar] ,[Additional_StreetName] ,[Additional_StreetName_ar] ,[CitySubdivisionName] ,[CitySubdivisionName_ar] ,[building_no] ,[PlotIdentification] ,[pincode] ,[tax_no] ,[CR_no] ,[license_no] ,[Mob_no] ,[Lan_no] ,[email] ,[logo] " &
                              "FROM [branch_profile] WHERE [Id] = '" & BranchId & "' AND [company_name] = @company_name"
            obj.gettable(query)
            ' If the session branch id has no row in this company, the lowest-Id branch of the company is shown
            ' instead. The save then targets that row, because PopulateFields records its Id.
            If obj.dt.Rows.Count = 0 Then
                ' Fallback: if no branch row (eg. custom BranchId missing), load first branch of this company
                query = "SELECT TOP (1000) [Id] ,[branch_name_EN] ,[branch_name_AR] ,[company_name] ,[General_EN] ,[General_AR] ,[country] ,[state] ,[cityName] ,[district] ,[district_ar] ,[StreetName] ,[StreetName_ar] ,[Additional_StreetName] ,[Additional_StreetName_ar] ,[CitySubdivisionName] ,[CitySubdivisionName_ar] ,[building_no] ,[PlotIdentification] ,[pincode] ,[tax_no] ,[CR_no] ,[license_no] ,[Mob_no] ,[Lan_no] ,[email] ,[logo] FROM [branch_profile] WHERE [company_name] = '" & CompanyId & "' ORDER BY [Id]"
                obj.gettable(query)
            End If
            ' If neither query finds a row, the fields stay blank and currentBranchProfileId keeps
            ' its value ("0" on first load). A later save in Edit mode then inserts, unless the
            ' English name matches an existing row.
            If obj.dt.Rows.Count > 0 Then
                PopulateFields(obj.dt.Rows(0))
            End If
        Catch ex As Exception
            MessageBox.Show("Error loading branch info: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Matches the typed text exactly against either the English or the Arabic name, inside the
    ''' session company only; the first row returned wins. No match leaves the form unchanged, and
    ''' errors are swallowed silently. OpenMode is left as it is, but PopulateFields still records
    ''' the row's Id.
    ''' </summary>
    Public Sub LoadBranchByName(branchName As String)
        Try
            If String.IsNullOrWhiteSpace(branchName) Then Return

            ' Current context: company se filter (branch se filter nahi chahiye)
            Dim query As String = "SELECT TOP (1000) [Id] ,[branch_name_EN] ,[branch_name_AR] ,[company_name] ,[General_EN] ,[General_AR] ,[country] ,[state] ,[cityName] ,[district] ,[district_ar] ,[StreetName] ,[StreetName_ar] ,[Additional_StreetName] ,[Additional_StreetName_ar] ,[CitySubdivisionName] ,[CitySubdivisionName_ar] ,[building_no] ,[PlotIdentification] ,[pincode] ,[tax_no] ,[CR_no] ,[license_no] ,[Mob_no] ,[Lan_no] ,[email] ,[logo] FROM [branch_profile] WHERE [company_name] = '" & CompanyId & "' AND ([branch_name_EN] = N'" & branchName.Replace("'", "''") & "' OR [branch_name_AR] = N'" & branchName.Replace("'", "''") & "')"
            obj.gettable(query)

            If obj.dt.Rows.Count > 0 Then
                PopulateFields(obj.dt.Rows(0))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' Specific branch Id se load karne ke liye
    Public Sub LoadBranchById(id As String)
        ' The Id is stored before the query runs, so it is kept even when no row comes back.
        ' save_branch_info rechecks that the row exists and inserts if it does not. This lookup
        ' has no company filter.
        Try
            If String.IsNullOrWhiteSpace(id) Then Return

            ' CRITICAL: Set the branch ID so save operations work correctly
            currentBranchProfileId = id
            TargetBranchId = id
            OpenMode = "Edit"

            Dim query As String = "SELECT TOP (1) [Id] ,[branch_name_EN] ,[branch_name_AR] ,[company_name] ,[General_EN] ,[General_AR] ,[country] ,[state] ,[cityName] ,[district] ,[district_ar] ,[StreetName] ,[StreetName_ar] ,[Additional_StreetName] ,[Additional_StreetName_ar] ,[CitySubdivisionName] ,[CitySubdivisionName_ar] ,[building_no] ,[PlotIdentification] ,[pincode] ,[tax_no] ,[CR_no] ,[license_no] ,[Mob_no] ,[Lan_no] ,[email] ,[logo] FROM [branch_profile] WHERE [Id] = '" & id.Replace("'", "''") & "'"
            obj.gettable(query)

            If obj.dt.Rows.Count > 0 Then
                PopulateFields(obj.dt.Rows(0))
            End If

            ' Update UI labels
            If Label47 IsNot Nothing Then
                ' The edit title is set whether or not a row was found.
                Label47.Text = If(language = "AR", "تعديل بيانات الفرع", "Edit Branch Profile")
            End If
            Me.Text = If(language = "AR", "تعديل بيانات الفرع", "Edit Branch Profile")
        Catch ex As Exception
            MessageBox.Show("Error loading branch info: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub ResetFormForNew()
        ' "0" together with OpenMode "New" makes the next save take the duplicate-name check and
        ' the insert path.
        currentBranchProfileId = "0"
        TargetBranchId = "0"
        OpenMode = "New"

        BranchTxtEN.Text = ""
        BranchtxtAR.Text = ""
        general_EN.Text = ""
        general_AR.Text = ""
        DistrictEn.Text = ""
        DistrictAr.Text = ""
        StreetNameEntxt.Text = ""
        StreetNameArtxt.Text = ""
        Additional_StreetNameEntxt.Text = ""
        Additional_StreetNameArtxt.Text = ""
        building_notxt.Text = ""
        PlotIdentificationtxt.Text = ""
        pincodetxt.Text = ""
        license_notxt.Text = ""
        CRNotxt.Text = ""
        vatnotxt.Text = ""
        Lan_notxt.Text = ""
        Mobilenotxt.Text = ""
        emailtxt.Text = ""
        PictureBox1.Image = Nothing

        ' Keep company fixed, reset country/state/city if sensible
        Try
            ' Clears the combo selections only when they have items; any failure here is ignored
            ' so the rest of the reset still runs.
            If countrycomp.Items.Count > 0 Then countrycomp.SelectedIndex = -1
            If statecomp.Items.Count > 0 Then statecomp.SelectedIndex = -1
            If cityname.Items.Count > 0 Then cityname.SelectedIndex = -1
        Catch
        End Try

        If Label47 IsNot Nothing Then
            ' Shows the new-branch title in the session language.
            Label47.Text = If(language = "AR", "إنشاء فرع جديد", "New Branch")
        End If
        Me.Text = If(language = "AR", "إنشاء فرع جديد", "New Branch")
    End Sub

    Private Sub PopulateFields(dr As DataRow)
        ' The Id is recorded first so any save after this load targets this row.
        currentBranchProfileId = dr("Id").ToString()

        BranchTxtEN.Text = dr("branch_name_EN").ToString()
        BranchtxtAR.Text = dr("branch_name_AR").ToString()
        general_EN.Text = dr("General_EN").ToString()
        general_AR.Text = dr("General_AR").ToString()
        ' An empty district falls back to CitySubdivisionName. Save writes the same box into both
        ' columns, so after one save they match. Example: district "" and CitySubdivisionName
        ' "Olaya" shows "Olaya", and both columns are saved as "Olaya".
        DistrictEn.Text = If(dr("district").ToString() <> "", dr("district").ToString(), dr("CitySubdivisionName").ToString())
        DistrictAr.Text = If(dr("district_ar").ToString() <> "", dr("district_ar").ToString(), dr("CitySubdivisionName_ar").ToString())
        StreetNameEntxt.Text = dr("StreetName").ToString()
        StreetNameArtxt.Text = dr("StreetName_ar").ToString()
        Additional_StreetNameEntxt.Text = dr("Additional_StreetName").ToString()
        Additional_StreetNameArtxt.Text = dr("Additional_StreetName_ar").ToString()
        building_notxt.Text = dr("building_no").ToString()
        PlotIdentificationtxt.Text = dr("PlotIdentification").ToString()
        pincodetxt.Text = dr("pincode").ToString()
        license_notxt.Text = dr("license_no").ToString()
        CRNotxt.Text = dr("CR_no").ToString()
        vatnotxt.Text = dr("tax_no").ToString()
        Lan_notxt.Text = dr("Lan_no").ToString()
        Mobilenotxt.Text = dr("Mob_no").ToString()
        emailtxt.Text = dr("email").ToString()

        ' Load image from database binary data
        If Not IsDBNull(dr("logo")) Then
            Try
                Dim imageData As Byte() = CType(dr("logo"), Byte())
                Using ms As New MemoryStream(imageData)
                    Using img As Image = Image.FromStream(ms)
                        ' Copying into a new Bitmap lets the image outlive the MemoryStream
                        ' disposed by the Using block; a logo that cannot be decoded leaves no
                        ' picture.
                        PictureBox1.Image = New Bitmap(img)
                    End Using
                End Using
            Catch ex As Exception
                PictureBox1.Image = Nothing
            End Try
        Else
            PictureBox1.Image = Nothing
        End If

        ' These columns hold master-table IDs; they are turned back into names in the session
        ' language below.
        Dim countryCode As String = dr("country").ToString()
        Dim stateCode As String = dr("state").ToString()
        Dim cityCode As String = dr("cityName").ToString()

        If Not String.IsNullOrEmpty(countryCode) Then
            ' Country lookup is global, while state and city are filtered by company. When no
            ' master row matches, the combo keeps whatever text it already had.
            obj.gettable("SELECT [country], [country_ar] FROM [CountryMaster] WHERE ID = '" & countryCode & "'")
            If obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    countrycomp.Text = obj.dt.Rows(0)("country_ar").ToString()
                Else
                    countrycomp.Text = obj.dt.Rows(0)("country").ToString()
                End If
            End If
        End If

        If Not String.IsNullOrEmpty(stateCode) Then
            obj.gettable("SELECT [stateName], [stateName_ar] FROM [stateMaster] WHERE ID = '" & stateCode & "' AND company = '" & CompanyId & "'")
            If obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    statecomp.Text = obj.dt.Rows(0)("stateName_ar").ToString()
                Else
                    statecomp.Text = obj.dt.Rows(0)("stateName").ToString()
                End If
            End If
        End If

        If Not String.IsNullOrEmpty(cityCode) Then
            obj.gettable("SELECT [cityName], [cityName_ar] FROM [cityMaster] WHERE ID = '" & cityCode & "' AND company = '" & CompanyId & "'")
            If obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    cityname.Text = obj.dt.Rows(0)("cityName_ar").ToString()
                Else
                    cityname.Text = obj.dt.Rows(0)("cityName").ToString()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' ValueMember equals DisplayMember, so each combo carries names, not IDs. save_branch_info
    ''' maps the chosen name back to an ID using the same language column. Example: an AR user's
    ''' Arabic country name is looked up in country_ar. Failures are swallowed and the combos stay
    ''' unbound.
    ''' </summary>
    Private Sub country_state_list()
        Try
            obj.gettable("SELECT [country], [country_ar] FROM [CountryMaster]")
            countrycomp.DataSource = obj.dt
            If language = "AR" Then
                countrycomp.DisplayMember = "country_ar"
                countrycomp.ValueMember = "country_ar"
            Else
                countrycomp.DisplayMember = "country"
                countrycomp.ValueMember = "country"
            End If

            obj.gettable("SELECT [stateName], [stateName_ar] FROM [stateMaster] WHERE company = '" & CompanyId & "'")
            statecomp.DataSource = obj.dt
            If language = "AR" Then
                statecomp.DisplayMember = "stateName_ar"
                statecomp.ValueMember = "stateName_ar"
            Else
                statecomp.DisplayMember = "stateName"
                statecomp.ValueMember = "stateName"
            End If

            obj.gettable("SELECT [cityName], [cityName_ar] FROM [cityMaster] WHERE company = '" & CompanyId & "'")
            cityname.DataSource = obj.dt
            If language = "AR" Then
                cityname.DisplayMember = "cityName_ar"
                cityname.ValueMember = "cityName_ar"
            Else
                cityname.DisplayMember = "cityName"
                cityname.ValueMember = "cityName"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' Setup autocomplete for branch names in the current company
    Private Sub SetupBranchAutoComplete()
        Try
            Dim branchNames As New AutoCompleteStringCollection()
            obj.gettable("SELECT [branch_name_EN], [branch_name_AR] FROM [branch_profile] WHERE [company_name] = '" & CompanyId & "'")

            For Each row As DataRow In obj.dt.Rows
                If Not IsDBNull(row("branch_name_EN")) AndAlso Not String.IsNullOrWhiteSpace(row("branch_name_EN").ToString()) Then
                    branchNames.Add(row("branch_name_EN").ToString())
                End If
                If Not IsDBNull(row("branch_name_AR")) AndAlso Not String.IsNullOrWhiteSpace(row("branch_name_AR").ToString()) Then
                    branchNames.Add(row("branch_name_AR").ToString())
                End If
            Next

            BranchTxtEN.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            BranchTxtEN.AutoCompleteSource = AutoCompleteSource.CustomSource
            BranchTxtEN.AutoCompleteCustomSource = branchNames
        Catch ex As Exception

        End Try
    End Sub

    ' When user presses Enter in branch text box, try to load the branch by name
    Private Sub BranchTxtEN_KeyDown(sender As Object, e As KeyEventArgs) Handles BranchTxtEN.KeyDown
        ' Enter loads the branch whose English or Arabic name equals the trimmed text; marking the
        ' key handled and suppressed stops the textbox from also processing it.
        If e.KeyCode = Keys.Enter Then
            ' Attempt to load branch by the typed name
            LoadBranchByName(BranchTxtEN.Text.Trim())
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Validate Branch Name - at least one of English or Arabic must be provided
            If String.IsNullOrWhiteSpace(BranchTxtEN.Text) AndAlso String.IsNullOrWhiteSpace(BranchtxtAR.Text) Then
                MessageBox.Show("Branch Name Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                BranchTxtEN.Focus()
                Return
            End If


            ' The strict checks run only when the status is exactly "1". Each one shows its
            ' message, focuses the field and returns at the first failure.
            If ZatcaIntegrationStatus = "1" Then

                ' Validate Country
                If String.IsNullOrWhiteSpace(countrycomp.Text) Then
                    MessageBox.Show("Country Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    countrycomp.Focus()
                    Return
                End If

                ' Validate State
                If String.IsNullOrWhiteSpace(statecomp.Text) Then
                    MessageBox.Show("State Name Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    statecomp.Focus()
                    Return
                End If

                ' Validate City
                If String.IsNullOrWhiteSpace(cityname.Text) Then
                    MessageBox.Show("City Name Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cityname.Focus()
                    Return
                End If

                ' Validate Street Name
                If String.IsNullOrWhiteSpace(StreetNameEntxt.Text) Then
                    MessageBox.Show("Street Name Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    StreetNameEntxt.Focus()
                    Return
                End If

                ' Validate Plot Identification - must be exactly 4 digits
                If String.IsNullOrWhiteSpace(PlotIdentificationtxt.Text) Then
                    MessageBox.Show("Plot Identification Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    PlotIdentificationtxt.Focus()
                    Return
                End If

                ' Length is counted after Trim. Example: " 12 " trims to "12", length 2, and is
                ' rejected. The digit-only rule comes from the KeyPress handlers.
                If PlotIdentificationtxt.Text.Trim().Length <> 4 Then
                    MessageBox.Show("Plot Identification Number Must be 4 Digits.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    PlotIdentificationtxt.Focus()
                    Return
                End If

                ' Validate Building Number - must be exactly 4 digits
                If String.IsNullOrWhiteSpace(building_notxt.Text) Then
                    MessageBox.Show("Building Number Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    building_notxt.Focus()
                    Return
                End If

                If building_notxt.Text.Trim().Length <> 4 Then
                    MessageBox.Show("Building Number Must be 4 Digits.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    building_notxt.Focus()
                    Return
                End If

                ' Validate Postal Code - must be exactly 5 digits
                If String.IsNullOrWhiteSpace(pincodetxt.Text) Then
                    MessageBox.Show("Postal code Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    pincodetxt.Focus()
                    Return
                End If

                ' Postal code must be 5 characters after Trim, the same limit pincodetxt_KeyPress
                ' enforces while typing.
                If pincodetxt.Text.Trim().Length <> 5 Then
                    MessageBox.Show("Postal Code Must be 5 Digits.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    pincodetxt.Focus()
                    Return
                End If

                ' Validate VAT Number - must be exactly 15 digits
                If String.IsNullOrWhiteSpace(vatnotxt.Text) Then
                    MessageBox.Show("Tax Number Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    vatnotxt.Focus()
                    Return
                End If

                ' Tax number must be 15 characters after Trim, matching the typing limit in
                ' vatnotxt_KeyPress.
                If vatnotxt.Text.Trim().Length <> 15 Then
                    MessageBox.Show("Tax Number Must be 15 Digits.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    vatnotxt.Focus()
                    Return
                End If

                ' Validate Commercial Registration
                If String.IsNullOrWhiteSpace(CRNotxt.Text) Then
                    MessageBox.Show("Commercial Registration Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CRNotxt.Focus()
                    Return
                End If
            End If

            ' Saves only after the user confirms with OK; Cancel leaves everything unchanged.
            ' Exceptions from save_branch_info surface in this method's Catch.
            If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                save_branch_info()
            End If
        Catch ex As Exception
            MessageBox.Show("Error on save: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub save_branch_info()
        ' Parameters are cleared only here, at the start. An early Return further down leaves them
        ' on obj.cmd until the next save clears them.
        obj.cmd.Parameters.Clear()

        ' Maps the displayed country name back to its ID through the column of the current
        ' language. A name not found in CountryMaster is stored as NULL.
        If language = "AR" Then
            obj.gettable("SELECT ID FROM [CountryMaster] WHERE country_ar = N'" & countrycomp.Text.Replace("'", "''") & "'")
        Else
            obj.gettable("SELECT ID FROM [CountryMaster] WHERE country = N'" & countrycomp.Text.Replace("'", "''") & "'")
        End If

        If obj.dt.Rows.Count > 0 Then
            ' When several rows share the name, the first ID returned is used.
            obj.cmd.Parameters.AddWithValue("@country", obj.dt.Rows(0)(0).ToString())
        Else
            obj.cmd.Parameters.AddWithValue("@country", DBNull.Value)
        End If

        If language = "AR" Then
            ' State lookup is limited to the session company, like the list bound in
            ' country_state_list.
            obj.gettable("SELECT ID FROM [stateMaster] WHERE stateName_ar = N'" & statecomp.Text.Replace("'", "''") & "' AND company = '" & CompanyId & "'")
        Else
            obj.gettable("SELECT ID FROM [stateMaster] WHERE stateName = N'" & statecomp.Text.Replace("'", "''") & "' AND company = '" & CompanyId & "'")
        End If

        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@state", obj.dt.Rows(0)(0).ToString())
        Else
            obj.cmd.Parameters.AddWithValue("@state", DBNull.Value)
        End If

        If language = "AR" Then
            ' City lookup follows the same rule; an unmatched city name becomes NULL.
            obj.gettable("SELECT ID FROM [cityMaster] WHERE cityName_ar = N'" & cityname.Text.Replace("'", "''") & "' AND company = '" & CompanyId & "'")
        Else
            obj.gettable("SELECT ID FROM [cityMaster] WHERE cityName = N'" & cityname.Text.Replace("'", "''") & "' AND company = '" & CompanyId & "'")
        End If

        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@cityName", obj.dt.Rows(0)(0).ToString())
        Else
            obj.cmd.Parameters.AddWithValue("@cityName", DBNull.Value)
        End If

        ' Add image data parameter - convert PictureBox image to binary
        If PictureBox1.Image IsNot Nothing Then
            Using ms As New MemoryStream()
                ' The picture is re-encoded as PNG whatever format it was loaded from, by copying
                ' it into a new Bitmap first.
                Dim bmp As New Bitmap(PictureBox1.Image)
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                Dim imageData As Byte() = ms.ToArray()
                obj.cmd.Parameters.Add("@logo", SqlDbType.Image).Value = imageData
            End Using
        Else
            ' With no picture, NULL is written to the logo column, so clearing the picture and
            ' saving removes a stored logo.
            obj.cmd.Parameters.Add("@logo", SqlDbType.VarBinary, -1).Value = DBNull.Value
        End If

        ' Add scalar parameters
        obj.cmd.Parameters.AddWithValue("@branch_name_EN", BranchTxtEN.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@branch_name_AR", BranchtxtAR.Text.Trim())
        ' Company is sent as the number from Val, matching the filter used in get_branch_info.
        obj.cmd.Parameters.AddWithValue("@company_name", Val(CompanyId))
        obj.cmd.Parameters.AddWithValue("@General_EN", general_EN.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@General_AR", general_AR.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@district", DistrictEn.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@district_ar", DistrictAr.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@StreetName", StreetNameEntxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@StreetName_ar", StreetNameArtxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@Additional_StreetName", Additional_StreetNameEntxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@Additional_StreetName_ar", Additional_StreetNameArtxt.Text.Trim())
        ' The district boxes also feed CitySubdivisionName, so both column pairs always receive
        ' the same text.
        obj.cmd.Parameters.AddWithValue("@CitySubdivisionName", DistrictEn.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@CitySubdivisionName_ar", DistrictAr.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@building_no", building_notxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@PlotIdentification", PlotIdentificationtxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@pincode", pincodetxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@tax_no", vatnotxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@CR_no", CRNotxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@license_no", license_notxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@Lan_no", Lan_notxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@Mob_no", Mobilenotxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@email", emailtxt.Text.Trim())

        ' Prevent duplicate branch names inside the same company when creating a new branch
        If (OpenMode = "New" OrElse Val(currentBranchProfileId) = 0) AndAlso Not String.IsNullOrWhiteSpace(BranchTxtEN.Text) Then
            Dim arName As String = BranchtxtAR.Text.Trim().Replace("'", "''")
            obj.gettable("SELECT [Id] FROM [branch_profile] WHERE [company_name] = '" & CompanyId & "' AND ([branch_name_EN] = N'" & BranchTxtEN.Text.Trim().Replace("'", "''") & "'" & If(arName <> "", " OR [branch_name_AR] = N'" & arName & "'", "") & ")")
            If obj.dt.Rows.Count > 0 Then
                Dim dupMsg As String = If(language = "AR", "اسم الفرع موجود بالفعل لهذه الشركة.", "Branch name already exists for this company.")
                MessageBox.Show(dupMsg, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        End If

        ' Decide whether this is an UPDATE or an INSERT based on current id
        Dim isUpdate As Boolean = False

        ' Val of "0" or "" is 0, so those skip straight to the name lookup. The existence query
        ' has no company filter.
        If Val(currentBranchProfileId) > 0 Then
            obj.gettable("SELECT [Id] FROM [branch_profile] WHERE [Id] = '" & currentBranchProfileId.Replace("'", "''") & "'")
            If obj.dt.Rows.Count > 0 Then
                isUpdate = True
            End If
        End If

        ' When opening tab in edit mode with a specialized branch (existing DB record),
        ' even if the local ID variable was not populated, find by company + English branch name.
        If Not isUpdate AndAlso OpenMode <> "New" AndAlso Not String.IsNullOrWhiteSpace(BranchTxtEN.Text) Then
            ' Adopts the first row of the company with the same English name. Example:
            ' currentBranchProfileId "0" in Edit mode with an existing "Main" updates that row
            ' instead of inserting a second one.
            obj.gettable("SELECT [Id] FROM [branch_profile] WHERE [company_name] = '" & CompanyId & "' AND [branch_name_EN] = N'" & BranchTxtEN.Text.Trim().Replace("'", "''") & "'")
            If obj.dt.Rows.Count > 0 Then
                isUpdate = True
                currentBranchProfileId = obj.dt.Rows(0)("Id").ToString()
            End If
        End If

        If isUpdate Then
            ' UPDATE existing specific branch record
            obj.cmd.Parameters.AddWithValue("@Id", Val(currentBranchProfileId))

            ' Runs the UPDATE using every parameter collected above; every listed column is
            ' overwritten, including a NULL logo when the picture is empty.
            obj.execon("
                UPDATE [branch_profile] SET
                    [branch_name_EN] = @branch_name_EN,
                    [branch_name_AR] = @branch_name_AR,
                    [company_name] = @company_name,
                    [General_EN] = @General_EN,
                    [General_AR] = @General_AR,
                    [country] = @country,
                    [state] = @state,
                    [cityName] = @cityName,
                    [district] = @district,
                    [district_ar] = @district_ar,
                    [StreetName] = @StreetName,
                    [StreetName_ar] = @StreetName_ar,
                    [Additional_StreetName] = @Additional_StreetName,
                    [Additional_StreetName_ar] = @Additional_StreetName_ar,
                    [CitySubdivisionName] = @CitySubdivisionName,
                    [CitySubdivisionName_ar] = @CitySubdivisionName_ar,
                    [building_no] = @building_no,
                    [PlotIdentification] = @PlotIdentification,
                    [pincode] = @pincode,
                    [tax_no] = @tax_no,
                    [CR_no] = @CR_no,
                    [license_no] = @license_no,
                    [Mob_no] = @Mob_no,
                    [Lan_no] = @Lan_no,
                    [email] = @email,
                    [logo] = @logo
                WHERE [Id] = @Id
            ")

            MessageBox.Show("Branch Profile Updated Successfully!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Agar form dialog ke tor par khola gaya ho, to yahan se close karo
            If Me.Modal Then
                ' When the form was shown as a dialog, the caller gets DialogResult.OK; a
                ' non-modal form stays open.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Else
            ' INSERT new branch record; the new Id comes back from the same batch
            obj.gettable("
                INSERT INTO [branch_profile]
                (
                    [branch_name_EN],
                    [branch_name_AR],
                    [company_name],
                    [General_EN],
                    [General_AR],
                    [country],
                    [state],
                    [cityName],
                    [district],
                    [district_ar],
                    [StreetName],
                    [StreetName_ar],
                    [Additional_StreetName],
                    [Additional_StreetName_ar],
                    [CitySubdivisionName],
                    [CitySubdivisionName_ar],
                    [building_no],
                    [PlotIdentification],
                    [pincode],
                    [tax_no],
                    [CR_no],
                    [license_no],
                    [Mob_no],
                    [Lan_no],
                    [email],
                    [logo]
                )
                VALUES
                (
                    @branch_name_EN,
                    @branch_name_AR,
                    @company_name,
                    @General_EN,
                    @General_AR,
                    @country,
                    @state,
                    @cityName,
                    @district,
                    @district_ar,
                    @StreetName,
                    @StreetName_ar,
                    @Additional_StreetName,
                    @Additional_StreetName_ar,
                    @CitySubdivisionName,
                    @CitySubdivisionName_ar,
                    @building_no,
                    @PlotIdentification,
                    @pincode,
                    @tax_no,
                    @CR_no,
                    @license_no,
                    @Mob_no,
                    @Lan_no,
                    @email,
                    @logo
                ); SELECT SCOPE_IDENTITY();
            ")

            ' If the insert returns no Id, currentBranchProfileId keeps its previous value and the
            ' session branch is left unchanged. Otherwise the form now edits the inserted row, so a
            ' later save updates it.
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                ' Switching to Edit with the new Id makes the next save an UPDATE of this row.
                currentBranchProfileId = obj.dt.Rows(0)(0).ToString()
                OpenMode = "Edit"

                ' Session branch context update karo taa ke naya branch live ho (approve screen ke baghair bhi)
                If Class_sharedData.branch_id = 0 Then
                    ' The new branch becomes the session branch only when the session had none.
                    ' Example: branch_id 0 and returned Id "7" gives branch_id 7; an existing
                    ' non-zero session branch is kept.
                    Class_sharedData.branch_id = CInt(Val(currentBranchProfileId))
                End If
            End If

            ' This success message is shown even when no Id came back from the insert.
            MessageBox.Show("Branch Profile Saved Successfully!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Agar form dialog ke tor par khola gaya ho, to yahan se close karo
            If Me.Modal Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End If

        ' Reload autocomplete list for any branch name changes
        SetupBranchAutoComplete()
    End Sub

    ''' <summary>
    ''' Accepts jpg, jpeg and png files. A file that cannot be loaded shows the error source and
    ''' message and leaves the current picture in place.
    ''' </summary>
    Private Sub browsebtn_Click(sender As Object, e As EventArgs) Handles browsebtn.Click
        Try
            Dim fd As New System.Windows.Forms.OpenFileDialog
            fd.Filter = "Choose Image (*.jpg;*.jpeg;*.png)|*.jpg;*.jpeg;*.png"
            If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The loaded image replaces the previous one; save_branch_info copies it into a
                ' new Bitmap before encoding.
                PictureBox1.Image = Image.FromFile(fd.FileName)
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Image Error !!")
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Clears only the on-screen picture; the stored logo becomes NULL at the next save.
        PictureBox1.Image = Nothing
    End Sub

    Private Sub EXITBTN_Click(sender As Object, e As EventArgs) Handles EXITBTN.Click
        ' Closes without saving; unsaved edits are discarded.
        Me.Close()
    End Sub

    Private Sub building_notxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles building_notxt.KeyPress
        ' Allow only digits (0-9) for building number
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

        ' Limit to 4 digits maximum
        If building_notxt.Text.Length >= 4 AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub PlotIdentificationtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PlotIdentificationtxt.KeyPress
        ' Allow only digits (0-9) for plot identification
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

        ' Limit to 4 digits maximum
        If PlotIdentificationtxt.Text.Length >= 4 AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub pincodetxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles pincodetxt.KeyPress
        ' Allow only digits (0-9) for pincode
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

        ' Limit to 5 digits maximum
        If pincodetxt.Text.Length >= 5 AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub vatnotxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles vatnotxt.KeyPress
        ' Allow only digits (0-9) for VAT number
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

        ' Limit to maximum length (15 digits typically for VAT)
        If vatnotxt.Text.Length >= 15 AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

End Class
