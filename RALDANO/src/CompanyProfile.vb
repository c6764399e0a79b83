' Loads the current company's profile into an editable form, lets the user change the fields and
' logo, and writes the result back to both the company_profile row and its branch_profile rows. On
' load, session values are copied first, then the three location combos are bound, then the
' company row fills the controls, and then the integration status is read for later validation.
' Every query goes through the single obj helper: each gettable call replaces obj.dt, and
' company_info builds up obj.cmd parameters before execon runs. Saving turns the displayed
' country, state and city names back into IDs and then updates the existing rows or inserts new
' ones.
Imports Npgsql
Imports NpgsqlTypes
Imports System.IO

Public Class CompanyProfile

    ''' <summary>
    ''' Shared by every query in the form. Each gettable call replaces obj.dt, so a result must be
    ''' read before the next call is made.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Holds the first integrationstatus value found for the current company and branch. It stays
    ''' Nothing when no row exists, and then savebtn_Click skips all field validation.
    ''' </summary>
    Dim ZatcaIntegrationStatus As String
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Forwards to Class_db_selection and adds no logic of its own.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Returns the condition text from Class_db_selection, which zatcaIntegrationsData places
    ''' directly after its WHERE keyword.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub themes()

        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(EXITBTN, "exit")
        ClassThemeManager.StyleForm(Me, Headerlabel)

    End Sub

    ''' <summary>
    ''' Session values are copied first because the later queries filter on CompanyId and pick their
    ''' columns by language. The combos are bound before get_company_info, so their lists already
    ''' exist when the loaded names are written into their Text.
    ''' </summary>
    Private Sub CompanyProfile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        country_state_list()
        get_company_info()
        zatcaIntegrationsData()
        themes()
    End Sub
    Private Sub zatcaIntegrationsData()

        ' Only row 0 is read. With several matching rows the kept status depends on row order,
        ' because the query has no ORDER BY.
        obj.gettable("Select  [integrationstatus]  ,[integrationType]  FROM [zatcaIntegration] where " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then

            ZatcaIntegrationStatus = obj.dt.Rows(0)(0).ToString

        End If

    End Sub

    ''' <summary>
    ''' The company row stores country, state and city as IDs. After the text fields are filled,
    ''' three lookups turn those IDs into names in the current language, and the state and city
    ''' lookups also filter on CompanyId.
    ''' </summary>
    Private Sub get_company_info()
        obj.gettable("/****** Script for SelectTopNRows command from SSMS  ******/
SELECT TOP 1000 [id]
      ,[company_name_EN]
      ,[company_name_AR]
      ,[General_EN]
      ,[General_AR]
      ,[country]
      ,[state]
      ,[cityName]
      ,[district]
      ,[district_ar]
      ,[StreetName]
      ,[StreetName_ar]
      ,[Additional_StreetName]
      ,[Additional_StreetName_ar]
      ,[CitySubdivisionName]
      ,[CitySubdivisionName_ar]
      ,[building_no]
      ,[PlotIdentification]
      ,[pincode]
      ,[tax_no]
      ,[CR_no]
      ,[license_no]
      ,[Mob_no]
      ,[Lan_no]
      ,[email]
      ,[logo]
  FROM [company_profile] where  id  ='" & CompanyId & "' ")
        If obj.dt.Rows.Count > 0 Then
            Dim row As DataRow = obj.dt.Rows(0)
            comptxtEN.Text = row("company_name_EN").ToString()

            comptxtAR.Text = row("company_name_AR").ToString()
            general_EN.Text = row("General_EN").ToString
            general_AR.Text = row("General_AR").ToString
            DistrictEn.Text = row("district").ToString
            DistrictAr.Text = row("district_ar").ToString
            StreetNameEntxt.Text = row("StreetName").ToString
            StreetNameArtxt.Text = row("StreetName_ar").ToString
            Additional_StreetNameEntxt.Text = row("Additional_StreetName").ToString
            Additional_StreetNameArtxt.Text = row("Additional_StreetName_ar").ToString
            building_notxt.Text = row("building_no").ToString
            PlotIdentificationtxt.Text = row("PlotIdentification").ToString
            pincodetxt.Text = row("pincode").ToString
            license_notxt.Text = row("license_no").ToString
            CRNotxt.Text = row("CR_no").ToString
            vatnotxt.Text = row("tax_no").ToString
            Lan_notxt.Text = row("Lan_no").ToString
            Mobilenotxt.Text = row("Mob_no").ToString
            emailtxt.Text = row("email").ToString
            Dim img As Byte()
            ' A null logo leaves PictureBox1 unchanged. The MemoryStream is left open because an
            ' Image created from a stream needs that stream for as long as the image exists.
            If Not IsDBNull(row("logo")) Then
                img = row("logo")
                Dim mstream As New MemoryStream(img)
                PictureBox1.Image = System.Drawing.Image.FromStream(mstream)
            End If
            Dim IdCountry As String
            Dim IdState As String
            Dim IdCity As String

            ' All three IDs are taken from the company row before the lookups below call gettable
            ' again.
            IdCountry = row("country").ToString
            IdState = row("state").ToString
            IdCity = row("cityName").ToString

            obj.gettable("SELECT [country],[country_ar]
                  FROM [CountryMaster]
                  WHERE ID='" & IdCountry & "'")
            If obj.dt.Rows.Count > 0 Then
                ' Only the exact value "AR" selects the Arabic column. Any other language value
                ' falls back to the English column.
                If language = "AR" Then
                    countrycomp.Text = obj.dt.Rows(0)("country_ar").ToString
                Else
                    countrycomp.Text = obj.dt.Rows(0)("country").ToString
                End If
            End If

            obj.gettable("SELECT [stateName],[stateName_ar]
                  FROM [stateMaster]
                  WHERE ID='" & IdState & "'
                  AND company='" & CompanyId & "'")
            If obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    statecomp.Text = obj.dt.Rows(0)("stateName_ar").ToString
                Else
                    statecomp.Text = obj.dt.Rows(0)("stateName").ToString
                End If
            End If

            obj.gettable("SELECT [cityName],[cityName_ar]
                  FROM [cityMaster]
                  WHERE ID='" & IdCity & "'
                  AND company='" & CompanyId & "'")
            If obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    cityname.Text = obj.dt.Rows(0)("cityName_ar").ToString
                Else
                    cityname.Text = obj.dt.Rows(0)("cityName").ToString
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Validation runs only when ZatcaIntegrationStatus is "1". Each check shows a message, focuses
    ''' the field and stops at the first failure, so the user fixes one field at a time. The save
    ''' itself also needs OK in the confirmation box.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click

        If ZatcaIntegrationStatus = "1" Then

            If String.IsNullOrWhiteSpace(countrycomp.Text) Then
                MessageBox.Show("Country Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                countrycomp.Focus()
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(statecomp.Text) Then
                MessageBox.Show("State Name Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                statecomp.Focus()
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(cityname.Text) Then
                MessageBox.Show("City Name Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cityname.Focus()
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(StreetNameEntxt.Text) Then
                MessageBox.Show("Street Name Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                StreetNameEntxt.Focus()
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(PlotIdentificationtxt.Text) Then
                MessageBox.Show("plotIdentification Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                PlotIdentificationtxt.Focus()
                Exit Sub
            End If
            ' Len counts characters, so "123" is rejected and "1234" passes. The KeyPress handlers
            ' below already limit this box to digits and at most 4 characters.
            If Len(PlotIdentificationtxt.Text) <> 4 Then
                MessageBox.Show("Plot Identification Number Must be 4 Digit", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                PlotIdentificationtxt.Focus()
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(building_notxt.Text) Then
                MessageBox.Show("Building Number Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                building_notxt.Focus()
                Exit Sub
            End If
            If Len(building_notxt.Text) <> 4 Then
                MessageBox.Show("Building Number Must be 4 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                building_notxt.Focus()
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(pincodetxt.Text) Then
                MessageBox.Show("Postal code Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                pincodetxt.Focus()
                Exit Sub
            End If
            ' Same rule as the building number, with a length of exactly 5: "12345" passes and
            ' "1234" fails.
            If Len(pincodetxt.Text) <> 5 Then
                MessageBox.Show("PostalCode  Must be 5 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                pincodetxt.Focus()
                Exit Sub
            End If


            If String.IsNullOrWhiteSpace(vatnotxt.Text) Then
                MessageBox.Show("Tax Number Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                vatnotxt.Focus()
                Exit Sub
            End If
            ' The tax number must be exactly 15 characters, which matches the limit in
            ' vatnotxt_KeyPress.
            If Len(vatnotxt.Text) <> 15 Then
                MessageBox.Show("Tax Number Must be 15 Digit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                vatnotxt.Focus()
                Exit Sub
            End If


            ' The commercial registration is checked only for being blank. It has no length rule.
            If String.IsNullOrWhiteSpace(CRNotxt.Text) Then
                MessageBox.Show("Commercial Registration Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CRNotxt.Focus()
                Exit Sub
            End If

        End If


        ' Cancel ends the handler and nothing is written.
        If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = MsgBoxResult.Ok Then
            company_info()

        End If
    End Sub
    ''' <summary>
    ''' Clearing the parameters first means a second save in the same session starts from an empty
    ''' collection. The combo texts are names, so each one is looked up to find its ID, and a name
    ''' with no match is sent as DBNull. Next come the image parameter and the field parameters, and
    ''' then a check for an existing row decides between UPDATE and INSERT.
    ''' </summary>
    Private Sub company_info()
        obj.cmd.Parameters.Clear()
        If language = "AR" Then
            ' Single quotes are doubled so a name such as O'Brien stays inside the literal. The N
            ' prefix makes the literal Unicode so Arabic names compare correctly.
            obj.gettable("select  ID from [CountryMaster] where country_ar =N'" & countrycomp.Text.Replace("'", "''") & "' ")
        Else
            obj.gettable("select  ID from [CountryMaster] where country =N'" & countrycomp.Text.Replace("'", "''") & "' ")
        End If
        If obj.dt.Rows.Count > 0 Then
            ' When several rows share the name, the first row returned supplies the ID.
            obj.cmd.Parameters.AddWithValue("@country", obj.dt.Rows(0)(0).ToString())
        Else
            obj.cmd.Parameters.AddWithValue("@country", DBNull.Value)
        End If

        If language = "AR" Then
            ' State and city lookups are limited to the current company, so the same name under
            ' another company does not match.
            obj.gettable("select  ID from [stateMaster] where stateName_ar =N'" & statecomp.Text.Replace("'", "''") & "' and   company  ='" & CompanyId & "'  ")
        Else
            obj.gettable("select  ID from [stateMaster] where stateName =N'" & statecomp.Text.Replace("'", "''") & "' and   company  ='" & CompanyId & "'  ")
        End If
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@state", obj.dt.Rows(0)(0).ToString())
        Else
            obj.cmd.Parameters.AddWithValue("@state", DBNull.Value)
        End If

        If language = "AR" Then
            obj.gettable("select  ID from [cityMaster] where cityName_ar =N'" & cityname.Text.Replace("'", "''") & "' and   company  ='" & CompanyId & "'  ")
        Else
            obj.gettable("select  ID from [cityMaster] where cityName =N'" & cityname.Text.Replace("'", "''") & "' and   company  ='" & CompanyId & "'  ")
        End If
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@cityName", obj.dt.Rows(0)(0).ToString())
        Else
            obj.cmd.Parameters.AddWithValue("@cityName", DBNull.Value)
        End If
        Dim stream As New MemoryStream
        ' A shown picture is saved in its own RawFormat, so a PNG loaded from a file is stored as
        ' PNG bytes.
        If Not PictureBox1.Image Is Nothing Then
            PictureBox1.Image.Save(stream, PictureBox1.Image.RawFormat)
            Dim pic() As Byte
            pic = stream.ToArray()
            stream.Close()
            obj.cmd.Parameters.AddWithValue("@image", SqlDbType.Image).Value = pic

        Else

            Dim imageData As Object
            If PictureBox1.Image IsNot Nothing Then
                imageData = GetImageData(PictureBox1.Image)
            Else
                imageData = DBNull.Value
            End If


            ' With no picture, the logo column is cleared on save. Button1_Click leads to this
            ' case.
            obj.cmd.Parameters.Add("@image", SqlDbType.VarBinary, -1).Value = imageData

        End If


        ' @id is CompanyId. The UPDATE writes the current company's row, and the branch statements
        ' link to that company.
        obj.cmd.Parameters.AddWithValue("@id", CompanyId)
        obj.cmd.Parameters.AddWithValue("@comp_nameEN", comptxtEN.Text)
        obj.cmd.Parameters.AddWithValue("@comp_nameAR", comptxtAR.Text)
        obj.cmd.Parameters.AddWithValue("@general_EN", general_EN.Text)
        obj.cmd.Parameters.AddWithValue("@general_AR", general_AR.Text)
        obj.cmd.Parameters.AddWithValue("@DistrictEn", DistrictEn.Text)
        obj.cmd.Parameters.AddWithValue("@DistrictAr", DistrictAr.Text)
        obj.cmd.Parameters.AddWithValue("@StreetNameEn", StreetNameEntxt.Text)
        obj.cmd.Parameters.AddWithValue("@StreetNameAr", StreetNameArtxt.Text)
        obj.cmd.Parameters.AddWithValue("@Additional_StreetNameEn", Additional_StreetNameEntxt.Text)
        obj.cmd.Parameters.AddWithValue("@Additional_StreetNameAr", Additional_StreetNameArtxt.Text)
        obj.cmd.Parameters.AddWithValue("@building_no", building_notxt.Text)
        obj.cmd.Parameters.AddWithValue("@secondaryNo", PlotIdentificationtxt.Text)
        obj.cmd.Parameters.AddWithValue("@pincode", pincodetxt.Text)

        obj.cmd.Parameters.AddWithValue("@Cr_no", CRNotxt.Text)
        obj.cmd.Parameters.AddWithValue("@vat", vatnotxt.Text)
        obj.cmd.Parameters.AddWithValue("@license_no", license_notxt.Text)
        obj.cmd.Parameters.AddWithValue("@lan", Lan_notxt.Text)
        obj.cmd.Parameters.AddWithValue("@mob", Mobilenotxt.Text)
        obj.cmd.Parameters.AddWithValue("@email", emailtxt.Text)
        ' This existence check on id decides whether the save updates the current rows or inserts
        ' new ones.
        obj.gettable("select  [company_name_EN] FROM [company_profile] where   id  ='" & CompanyId & "'  ")
        If obj.dt.Rows.Count > 0 Then
            obj.execon("
    UPDATE [company_profile] SET
        company_name_EN = @comp_nameEN,
        company_name_AR = @comp_nameAR,
        General_EN = @general_EN,
        General_AR = @general_AR,
        CR_no = @Cr_no,
        tax_no = @vat,
 license_no = @license_no,
        Lan_no = @lan,
        Mob_no = @mob,
        logo = @image,
        country = @country,
        state = @state,
        cityName = @cityName,
        [district] = @DistrictEn,
        [district_ar] = @DistrictAr,
        StreetName = @StreetNameEn,
 StreetName_ar = @StreetNameAr,
        Additional_StreetName = @Additional_StreetNameEn,
 Additional_StreetName_ar = @Additional_StreetNameAr,
        building_no = @building_no,
        PlotIdentification = @secondaryNo,
        pincode = @pincode,
              email = @email
    WHERE id = @id
    ")

            ' Every branch_profile row whose company_name equals CompanyId is overwritten with the
            ' company's address, tax and logo values, and its names are reset to 'Branch1'.
            obj.execon("UPDATE [branch_profile] SET 
            branch_name_EN = 'Branch1',
            branch_name_AR = 'Branch1',
            company_name = @id,
            General_EN = @general_EN,
            General_AR = @general_AR,
            CR_no = @Cr_no,
        tax_no = @vat,
 license_no = @license_no,
        Lan_no = @lan,
        Mob_no = @mob,
        logo = @image,
             country = @country,
        state = @state,
        cityName = @cityName,
        [district] = @DistrictEn,
        [district_ar] = @DistrictAr,
        StreetName = @StreetNameEn,
 StreetName_ar = @StreetNameAr,
        Additional_StreetName = @Additional_StreetNameEn,
 Additional_StreetName_ar = @Additional_StreetNameAr,
        building_no = @building_no,
        PlotIdentification = @secondaryNo,
        pincode = @pincode,
              email = @email
        WHERE company_name = @id")
        Else

            ' id is not in the column list, so the new row's id is whatever the table assigns and
            ' not CompanyId.
            obj.execon("
INSERT INTO [company_profile]
(
    company_name_EN,
    company_name_AR,
    General_EN,
    General_AR,
    CR_no,
    tax_no,
    license_no,
    Lan_no,
    Mob_no,
    logo,
    country,
    state,
    cityName,
    [district],
    [district_ar],
    StreetName,
    StreetName_ar,
    Additional_StreetName,
    Additional_StreetName_ar,
    building_no,
    PlotIdentification,
    pincode,
    email
)
VALUES
(
    @comp_nameEN,
    @comp_nameAR,
    @general_EN,
    @general_AR,
    @Cr_no,
    @vat,
    @license_no,
    @lan,
    @mob,
    @image,
     @country,
    @state,
    @cityName,
    @DistrictEn,
    @DistrictAr,
    @StreetNameEn,
    @StreetNameAr,
    @Additional_StreetNameEn,
    @Additional_StreetNameAr,
    @building_no,
    @secondaryNo,
    @pincode,
    @email
)
")


            ' The new branch row is named 'Branch1' and links to CompanyId through company_name.
            obj.execon("
INSERT INTO [branch_profile]
(
    branch_name_EN,
    branch_name_AR,
    company_name,
    General_EN,
    General_AR,
    CR_no,
    tax_no,
    license_no,
    Lan_no,
    Mob_no,
    logo,
    country,
    state,
    cityName,
    [district],
    [district_ar],
    StreetName,
    StreetName_ar,
    Additional_StreetName,
    Additional_StreetName_ar,
    building_no,
    PlotIdentification,
    pincode,
    email
)
VALUES
(
    'Branch1',
    'Branch1',
    @id,
    @general_EN,
    @general_AR,
    @Cr_no,
    @vat,
    @license_no,
    @lan,
    @mob,
    @image,
    @country,
    @state,
    @cityName,
    @DistrictEn,
    @DistrictAr,
    @StreetNameEn,
    @StreetNameAr,
    @Additional_StreetNameEn,
    @Additional_StreetNameAr,
    @building_no,
    @secondaryNo,
    @pincode,
    @email
)
")
        End If
    End Sub
    ''' <summary>
    ''' Encodes any image as JPEG. ToArray copies the bytes out before Using disposes the stream.
    ''' </summary>
    Private Function GetImageData(image As Image) As Byte()
        Using ms As New MemoryStream()
            image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            Return ms.ToArray()
        End Using
    End Function
    Private Sub EXITBTN_Click(sender As Object, e As EventArgs) Handles EXITBTN.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Display and value are both the name column, so the combos carry names and never IDs. This is
    ''' why company_info has to look the IDs up again by name. Countries are not filtered, while
    ''' states and cities are filtered by CompanyId.
    ''' </summary>
    Private Sub country_state_list()
        obj.gettable("SELECT  [country],[country_ar] FROM [CountryMaster]")
        countrycomp.DataSource = obj.dt

        If language = "AR" Then
            countrycomp.DisplayMember = "country_ar"
            countrycomp.ValueMember = "country_ar"
        Else
            countrycomp.DisplayMember = "country"
            countrycomp.ValueMember = "country"
        End If


        obj.gettable("SELECT  [stateName],[stateName_ar] FROM [stateMaster] where   company  ='" & CompanyId & "'  ")
        statecomp.DataSource = obj.dt

        If language = "AR" Then
            statecomp.DisplayMember = "stateName_ar"
            statecomp.ValueMember = "stateName_ar"
        Else
            statecomp.DisplayMember = "stateName"
            statecomp.ValueMember = "stateName"
        End If


        obj.gettable("SELECT  [cityName],[cityName_ar] FROM [cityMaster] where   company  ='" & CompanyId & "'  ")
        cityname.DataSource = obj.dt

        If language = "AR" Then
            cityname.DisplayMember = "cityName_ar"
            cityname.ValueMember = "cityName_ar"
        Else
            cityname.DisplayMember = "cityName"
            cityname.ValueMember = "cityName"
        End If

    End Sub
    Private Sub browsebtn_Click(sender As Object, e As EventArgs) Handles browsebtn.Click
        Try
            Dim ofd As New OpenFileDialog
            ' The part after the pipe is the pattern list that is actually applied: .jpg, .jpeg
            ' and .png.
            ofd.Filter = "chose image(*.jpg);*.jpeg;*.png|*.jpg;*.jpeg;*.png"
            If (ofd.ShowDialog = DialogResult.OK) Then

                ' The new image is put in place before the old one is disposed, so PictureBox1
                ' never shows a disposed image. Image.FromFile keeps the chosen file open while
                ' the image is in use.
                Dim newImg As Image = Image.FromFile(ofd.FileName)
                Dim oldImg As Image = PictureBox1.Image
                PictureBox1.Image = newImg
                If oldImg IsNot Nothing Then oldImg.Dispose()


            End If

        Catch exp As Exception
            ' Any failure to open or decode the file ends here and leaves the current picture in
            ' place.
            MsgBox("Error: " & exp.Source & ": " & exp.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Clearing the picture makes the next save write a null logo.
        PictureBox1.Image = Nothing

    End Sub
    Private Sub building_notxt_TextChanged(sender As Object, e As EventArgs) Handles building_notxt.TextChanged

    End Sub
    ''' <summary>
    ''' Characters that are not digits are blocked. Once 4 characters are present, every non-control
    ''' key is blocked too, so with "123" typing 4 is accepted and a following 5 is refused. Control
    ''' keys such as Backspace always pass so the text can still be edited.
    ''' </summary>
    Private Sub building_notxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles building_notxt.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If building_notxt.Text.Length >= 4 AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub vatnotxt_TextChanged(sender As Object, e As EventArgs) Handles vatnotxt.TextChanged

    End Sub
    ''' <summary>
    ''' Same filter as the building number, with a limit of 15 characters.
    ''' </summary>
    Private Sub vatnotxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles vatnotxt.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If vatnotxt.Text.Length >= 15 AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub pincodetxt_TextChanged(sender As Object, e As EventArgs) Handles pincodetxt.TextChanged

    End Sub
    ''' <summary>
    ''' Same filter with a limit of 5 characters, matching the postal code check in savebtn_Click.
    ''' </summary>
    Private Sub pincodetxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles pincodetxt.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If pincodetxt.Text.Length >= 5 AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub PlotIdentificationtxt_TextChanged(sender As Object, e As EventArgs) Handles PlotIdentificationtxt.TextChanged

    End Sub
    ''' <summary>
    ''' Same filter with a limit of 4 characters, matching the plot identification check in
    ''' savebtn_Click.
    ''' </summary>
    Private Sub PlotIdentificationtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PlotIdentificationtxt.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If PlotIdentificationtxt.Text.Length >= 4 AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the POS main form's button panel again however this form closes, whether through
    ''' EXITBTN or the window's close box.
    ''' </summary>
    Private Sub CompanyProfile_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        My.Forms.ParentForm1_POS.mainBtn_panel.Visible = True

    End Sub


End Class
