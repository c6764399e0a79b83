''' <summary>
''' Loads one company's profile by id into its properties, first from a shared per-process cache and
''' otherwise from the database. The constructor picks the data helper in obj with the same
''' default_Db_server = selected_Db_server test that Load repeats, so both must agree for the query
''' text to match the helper running it. When the test holds, a joined query fills every property,
''' including the country, state and city names and a decoded logo. Otherwise a narrower PostgreSQL
''' query fills only names, registration and contact numbers and street fields, leaving General,
''' Country, State, City and Logo untouched. A successful load stores this instance in the cache.
''' </summary>
Public Class ClassCompanyDetails
    ''' <summary>
    ''' Declared As Object, so gettable and dt are resolved late, at run time. Both helper classes
    ''' must expose those members with compatible shapes.
    ''' </summary>
    Private obj As Object
    Public Property CompanyNameAR As String
    Public Property CompanyNameEN As String
    Public Property CompanyName As String
    Public Property GeneralEN As String
    Public Property GeneralAR As String
    Public Property Country As String
    Public Property CountryAR As String
    Public Property StateName As String
    Public Property StateNameAR As String
    Public Property CityName As String
    Public Property CityNameAR As String
    Public Property District As String
    Public Property DistrictAR As String
    Public Property StreetName As String
    Public Property StreetNameAR As String
    Public Property AdditionalStreetName As String
    Public Property AdditionalStreetNameAR As String
    Public Property TaxNo As String
    Public Property CRNo As String
    Public Property LicenseNo As String
    Public Property LandLineNo As String
    Public Property MobileNo As String
    Public Property Logo As Image

    Sub New()
        If default_Db_server = selected_Db_server Then
            obj = New Class1
        Else
            obj = New Class_postgresqlConnection
        End If

    End Sub
    ''' <summary>
    ''' Shared by all instances and keyed by company id. It holds the first fully loaded instance
    ''' itself, not a copy, so later edits to that object show up in every later cache hit. Nothing
    ''' shown ever removes an entry.
    ''' </summary>
    Private Shared ReadOnly _cache As New Dictionary(Of Integer, ClassCompanyDetails)()
    Public Sub Load(companyId As Integer)

        Try
            ' Check the cache first
            SyncLock _cache
                ' On a hit, fields are copied out of the cached instance and no query runs. Logo
                ' is copied by reference, so the cached object and this one hold the same Bitmap.
                If _cache.ContainsKey(companyId) Then
                    Dim cachedData = _cache(companyId)
                    Me.CompanyNameAR = cachedData.CompanyNameAR
                    Me.CompanyNameEN = cachedData.CompanyNameEN
                    Me.CompanyName = cachedData.CompanyName
                    Me.GeneralEN = cachedData.GeneralEN
                    Me.GeneralAR = cachedData.GeneralAR
                    Me.Country = cachedData.Country
                    Me.CountryAR = cachedData.CountryAR
                    Me.StateName = cachedData.StateName
                    Me.StateNameAR = cachedData.StateNameAR
                    Me.CityName = cachedData.CityName
                    Me.CityNameAR = cachedData.CityNameAR
                    Me.District = cachedData.District
                    Me.DistrictAR = cachedData.DistrictAR
                    Me.StreetName = cachedData.StreetName
                    Me.StreetNameAR = cachedData.StreetNameAR
                    Me.AdditionalStreetName = cachedData.AdditionalStreetName
                    Me.AdditionalStreetNameAR = cachedData.AdditionalStreetNameAR
                    Me.TaxNo = cachedData.TaxNo
                    Me.CRNo = cachedData.CRNo
                    Me.LicenseNo = cachedData.LicenseNo
                    Me.LandLineNo = cachedData.LandLineNo
                    Me.MobileNo = cachedData.MobileNo
                    Me.Logo = cachedData.Logo

                    ' Returning here skips the cache store below, which would be a no-op anyway
                    ' because the key already exists.
                    Exit Sub
                End If
            End SyncLock


            If default_Db_server = selected_Db_server Then
                Dim qry As String

                ' The company id is joined into the text as a quoted literal. CountryMaster is an
                ' inner join, so a company whose country id has no match returns no row. State and
                ' city are left joins, so missing ones come back as DBNull and become empty
                ' strings through ToString.
                qry = "SELECT
                    A.company_name_ar,
                    A.company_name_en,
                    A.General_EN,
                    A.General_AR,
                    B.country,
                    B.country_ar,
                    C.stateName,
                    C.stateName_ar,
                    D.cityName,
                    D.cityName_ar,
                    A.district,
                    A.district_ar,
                    A.StreetName,
                    A.StreetName_ar,
                    A.Additional_StreetName,
                    A.Additional_StreetName_ar,
                    A.tax_no,
                    A.CR_no,
                    A.license_no,
                    A.Lan_no,
                    A.Mob_no,A.[building_no] ,A.[PlotIdentification] ,A.[pincode] ,
                    A.logo
                FROM company_profile A
                INNER JOIN CountryMaster B ON A.country = B.id
                LEFT JOIN stateMaster C ON A.state = C.id
                LEFT JOIN cityMaster D ON A.cityName = D.id
                WHERE A.id = '" & companyId & "'"

                obj.gettable(qry)
                ' With no matching row, Load returns without touching properties or the cache, so
                ' the next call for that id queries again.
                If obj.dt.Rows.Count = 0 Then Exit Sub
                Dim dr As DataRow = obj.dt.Rows(0)
                Me.CompanyNameEN = dr("company_name_en").ToString()
                Me.CompanyNameAR = dr("company_name_ar").ToString()
                ' IsNullOrWhiteSpace treats blank names as missing. An Arabic name of "  " with
                ' English name "Acme" gives CompanyName = "Acme".
                If String.IsNullOrWhiteSpace(Me.CompanyNameAR) Then
                    Me.CompanyName = Me.CompanyNameEN
                Else
                    Me.CompanyName = Me.CompanyNameAR
                End If
                Me.GeneralEN = dr("General_EN").ToString()
                Me.GeneralAR = dr("General_AR").ToString()
                Me.Country = dr("country").ToString()
                Me.CountryAR = dr("country_ar").ToString()
                Me.StateName = dr("stateName").ToString()
                Me.StateNameAR = dr("stateName_ar").ToString()
                Me.CityName = dr("cityName").ToString()
                Me.CityNameAR = dr("cityName_ar").ToString()
                Me.District = dr("district").ToString()
                Me.DistrictAR = dr("district_ar").ToString()
                Me.StreetName = dr("StreetName").ToString()
                Me.StreetNameAR = dr("StreetName_ar").ToString()
                Me.AdditionalStreetName = dr("Additional_StreetName").ToString()
                Me.AdditionalStreetNameAR = dr("Additional_StreetName_ar").ToString()
                Me.TaxNo = dr("tax_no").ToString()
                Me.CRNo = dr("CR_no").ToString()
                Me.LicenseNo = dr("license_no").ToString()
                Me.LandLineNo = dr("Lan_no").ToString()
                Me.MobileNo = dr("Mob_no").ToString()


                'Assign Image
                If Not IsDBNull(dr("logo")) Then
                    ' Assumes a non-null logo column arrives as a byte array; any other type
                    ' throws and is swallowed by the Catch below.
                    Dim bytearr() As Byte = CType(dr("logo"), Byte())
                    Using ms As New IO.MemoryStream(bytearr)
                        Using img As Image = Image.FromStream(ms)
                            ' GDI+ needs the source stream to stay open for as long as an Image
                            ' made by FromStream lives. Copying into a new Bitmap lets both the
                            ' stream and the temporary image be disposed safely.
                            Me.Logo = New Bitmap(img)
                        End Using
                    End Using
                Else
                    Me.Logo = Nothing
                End If
            Else
                ' The double-quoted identifiers keep PostgreSQL from folding mixed-case column
                ' names to lower case. COALESCE turns NULLs into empty strings, and the aliases
                ' rename columns to the lower-case keys read below.
                Dim qry As String = "SELECT company_name_ar, company_name_en, COALESCE(tin, '') AS tax_no, COALESCE(""commercialRegisterNo"", '') AS cr_no, COALESCE(license_no, '') AS license_no, COALESCE(mobile, '') AS mobile_no, COALESCE(""Telephone"", '') AS lan_no, COALESCE(district, '') AS district, COALESCE(district_ar, '') AS district_ar, COALESCE(""StreetName"", '') AS street_name, COALESCE(""StreetName_ar"", '') AS street_name_ar, COALESCE(""Additional_StreetName"", '') AS add_street_name, COALESCE(""Additional_StreetName_ar"", '') AS add_street_name_ar, COALESCE(building_no, '') AS building_no, COALESCE(""PlotIdentification"", '') AS plot_id, COALESCE(pincode, '') AS pincode FROM public.company_profile WHERE id = " & companyId
                obj.gettable(qry)
                ' Unlike the other branch, this one also checks that dt is not Nothing before
                ' reading rows.
                If Not obj.dt Is Nothing AndAlso obj.dt.Rows.Count > 0 Then
                    Dim dr As DataRow = obj.dt.Rows(0)

                    ' Assign values to properties
                    Me.CompanyNameEN = If(IsDBNull(dr("company_name_en")), "", dr("company_name_en").ToString())
                    Me.CompanyNameAR = If(IsDBNull(dr("company_name_ar")), "", dr("company_name_ar").ToString())

                    ' Use Arabic name if available; otherwise, use the English name
                    Me.CompanyName = If(String.IsNullOrWhiteSpace(Me.CompanyNameAR), Me.CompanyNameEN, Me.CompanyNameAR)

                    ' The IsDBNull guards repeat the query's COALESCE, so even an unexpected NULL
                    ' yields "" rather than the string form of DBNull.
                    Me.TaxNo = If(IsDBNull(dr("tax_no")), "", dr("tax_no").ToString())

                    Me.CRNo = If(IsDBNull(dr("cr_no")), "", dr("cr_no").ToString())

                    Me.LicenseNo = If(IsDBNull(dr("license_no")), "", dr("license_no").ToString())

                    Me.MobileNo = If(IsDBNull(dr("mobile_no")), "", dr("mobile_no").ToString())

                    Me.LandLineNo = If(IsDBNull(dr("lan_no")), "", dr("lan_no").ToString())

                    Me.District = If(IsDBNull(dr("district")), "", dr("district").ToString())

                    Me.DistrictAR = If(IsDBNull(dr("district_ar")), "", dr("district_ar").ToString())

                    Me.StreetName = If(IsDBNull(dr("street_name")), "", dr("street_name").ToString())

                    Me.StreetNameAR = If(IsDBNull(dr("street_name_ar")), "", dr("street_name_ar").ToString())

                    Me.AdditionalStreetName = If(IsDBNull(dr("add_street_name")), "", dr("add_street_name").ToString())

                    Me.AdditionalStreetNameAR = If(IsDBNull(dr("add_street_name_ar")), "", dr("add_street_name_ar").ToString())
                Else
                    ' Same outcome as the empty-row case above: nothing is cached.
                    Exit Sub
                End If

            End If

            SyncLock _cache
                ' First writer wins. If two threads load the same id at once, both query the
                ' database, but only the first finished instance is stored.
                If Not _cache.ContainsKey(companyId) Then
                    ' Any exception inside the Try exits without reaching this point. Properties
                    ' can then be left partly set, nothing is cached, and the caller gets no
                    ' signal.
                    _cache(companyId) = Me
                End If
            End SyncLock

        Catch ex As Exception
        End Try
    End Sub

End Class
