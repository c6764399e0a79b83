' Sets up the counter opening-balance form: the constructor and Load handler copy session values
' from Class_sharedData, choose the database helper, style the controls and fill the form. Load
' order matters, because obj is chosen first and LoadPermission, getdata, company_details and
' printer_settings all query through it afterwards. GetCompanyBranchFilter supplies the
' company/branch condition appended to those queries, refreshing the session fields first when
' CompanyId is empty. Changing tabs reloads data through getdata, and only the first tab clears
' the form beforehand.
Partial Public Class counterOpeningBalance
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' When CompanyId converts to an empty string, the session fields are reloaded before the
        ' filter is requested.
        If String.IsNullOrEmpty(CStr(CompanyId)) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Called from the constructor, from Load and whenever CompanyId is found empty, so these
    ''' fields always mirror the current Class_sharedData values at those points.
    ''' </summary>
    Public Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id


    End Sub

    ''' <summary>
    ''' Both helpers are created up front, and the Load handler assigns exactly one of them to obj.
    ''' </summary>
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim ar_cultur As New Globalization.CultureInfo("ar-sa")
    Dim en_cultur As New Globalization.CultureInfo("en-gb")
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords
    Dim id_number As String = ""
    Private p As Integer = 0
    Dim pageWidth As Integer = 297
    Private sf As New StringFormat()
    Dim boldFont As New Font("Arial", 14, FontStyle.Bold)
    Dim arabicFont As New Font("Arial", 16, FontStyle.Bold)
    Dim currencies As New List(Of CurrencyInfo)
    Dim rightAlign As New StringFormat()
    Dim stringFormat As New StringFormat()
    Dim textAlign As New StringFormat()
    Dim itemheaderfont As New Font("Arial", 9, FontStyle.Regular Or FontStyle.Bold)
    Dim brush As SolidBrush = New SolidBrush(Color.Black)

    Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub
    Private Sub themes()
        ' BUTTONS
        ClassThemeManager.StyleGunaButton(closeregisterBtn, "primary")
        ClassThemeManager.StyleGunaButton(exit_btn, "exit")
        ClassThemeManager.StyleGunaButton(saveOpeningBalanceBtn, "primary")
        ClassThemeManager.StyleGunaButton(exit1_btn, "exit")
        'GRIDS
        ClassThemeManager.StyleGrid(recordGrid)
        'FORMS
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub
    Dim userPermission As String = ""
    Private Sub LoadPermission()


        Dim classPer As New ClassPermission
        ' The "Daybook" permission decides whether the user picker and date range can be changed
        ' on this form.
        userPermission = classPer.GetPermission("Daybook")
        Select Case userPermission
            ' Read-only users are pinned to their own name and the date pickers are locked; any
            ' value matched by neither case leaves the controls as designed.
            Case "deny", "read"

                user_comp.Text = UserName
                user_comp.Enabled = False
                fromdate.Enabled = False
                todate.Enabled = False
                Return
            Case "modify", "full permission"
                user_comp.Enabled = True
                fromdate.Enabled = True
                todate.Enabled = True
                ' Lists active users within the current company/branch, then clears the shared
                ' command's parameters once the query has run.
                obj.gettable("select Username  FROM [user_master] where status='Yes' and " & GetCompanyBranchFilter(""))
                obj.cmd.Parameters.Clear()
                user_comp.DataSource = obj.dt
                user_comp.DisplayMember = "Username"
                user_comp.ValueMember = "Username"
                ' Clearing the selection and then setting Text selects the logged-in user by
                ' display text instead of by list position.
                user_comp.SelectedIndex = -1
                user_comp.Text = UserName
        End Select

    End Sub
    Private logo As New Guna.UI2.WinForms.Suite.PictureBox
    Private Sub counterOpeningBalance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The SQL Server helper is used only when the selected server equals the default one, and
        ' every other selection goes to PostgreSQL.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = obj_sqlExpress
        Else
            obj = obj_postgres
        End If
        themes()
        InitializeSharedData()

        ClassFormControls.ApplyDateFormat(openingDatepicker, "date")
        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")
        LoadPermission()
        amountsetzero()
        getdata("tab")
        ' Places the cursor on the closing balance so it can be typed straight away.
        Me.ActiveControl = closingBalanceAmount
        company_details()
        printer_settings()
    End Sub


    Private Sub company_details()
        Dim companyDetails As New ClassCompanyDetails
        ' CompanyId must convert to an integer here, and every printed company field below comes
        ' from this single load.
        companyDetails.Load(CInt(CompanyId))


        company_name_str = companyDetails.CompanyName
        company_name_str_en = companyDetails.CompanyNameEN
        company_name_str_ar = companyDetails.CompanyNameAR
        shop_type_EN = companyDetails.GeneralEN
        shop_type_AR = companyDetails.GeneralAR
        country_name_en = companyDetails.Country
        country_name_ar = companyDetails.CountryAR
        state_name_en = companyDetails.StateName
        state_name_ar = companyDetails.StateNameAR
        cityName = companyDetails.CityName
        cityName_ar = companyDetails.CityNameAR
        district = companyDetails.District
        district_ar = companyDetails.DistrictAR
        streenName = companyDetails.StreetName
        streenName_ar = companyDetails.StreetNameAR
        ad_streenName = companyDetails.AdditionalStreetName
        ad_streenName_ar = companyDetails.AdditionalStreetNameAR
        vat_no_str = companyDetails.TaxNo
        CR_No = companyDetails.CRNo
        licenseNo = companyDetails.LicenseNo
        lan_No = companyDetails.LandLineNo
        mobile_No = companyDetails.MobileNo
        logo.Image = companyDetails.Logo
    End Sub


    Private Sub printer_settings()

        If String.IsNullOrEmpty(CStr(CompanyId)) Then
            InitializeSharedData()
        End If


        ' Looks up this machine's receipt printer within the current company/branch, doubling
        ' apostrophes in the computer name so it fits the SQL literal.
        obj.gettable("select [receipt_printer1] from [printer_settings] where system_name ='" & SystemInformation.ComputerName.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then

            ' Only the first matching row is used.
            reciept_ptr_str = obj.dt.Rows(0)(0).ToString()

        Else

            ' Falls back to matching by machine name alone, and if that also finds nothing,
            ' reciept_ptr_str keeps its earlier value.
            obj.gettable("select [receipt_printer1] from [printer_settings] where system_name ='" & SystemInformation.ComputerName.Replace("'", "''") & "'")

            If obj.dt.Rows.Count > 0 Then
                reciept_ptr_str = obj.dt.Rows(0)(0).ToString()

            End If
        End If

    End Sub

    Private Sub amountsetzero()
        ' The opening balance starts as "0" while every other money total starts as "0.00".
        openingBalanceAmount.Text = "0"
        closingBalanceAmount.Text = "0.00"
        cashInCounter.Text = "0.00"
        totalCashAmount.Text = "0.00"
        totalcardAmount.Text = "0.00"
        totalOnlineAmount.Text = "0.00"
        totalCreditAmount.Text = "0.00"
        totalsalesAmount.Text = "0.00"
        totalsalesReturnAmount.Text = "0.00"
        totalAmount.Text = "0.00"
        differenceAmount.Text = "0.00"
        ' The sale and return counts are reset alongside the totals.
        numberofsaleslabel.Text = 0
        numberofsalesreturnlabel.Text = 0
    End Sub


    ' Handle user - select Tabs 

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The first tab is cleared and then reloaded, the second reloads with the same "tab"
        ' argument without clearing, and the third asks getdata for "tab3".
        If TabControl1.SelectedTab Is TabPage1 Then
            clear()
            getdata("tab")
        ElseIf TabControl1.SelectedTab Is TabPage2 Then
            getdata("tab")
        ElseIf TabControl1.SelectedTab Is TabPage3 Then
            getdata("tab3")
        End If
    End Sub

End Class
