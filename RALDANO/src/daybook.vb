' Produces a daybook for the session's company and branch, shows it in productDataGrid and prints
' it either as a receipt or as a Crystal report. Load copies the session values and applies the
' permission that decides whether the user filter is locked. It also caches the company header
' text and the receipt printer name in fields for the print handlers. Find and Print pick a loader
' by radio button: newgetDaybookData groups day_book rows into cash, bank and credit totals, and
' daybook_rpt lists journal entries after an opening-balance row with a running balance. Each
' loader writes its totals into the four summary text boxes, which the print handlers and
' reportshow read back later, so a load has to run before anything is printed.
Imports System.Data.SqlClient
Imports System.IO
Imports Npgsql
Public Class daybook

    ' declare class object in form 
    Dim obj As New Class1
    ''' <summary>
    ''' Receipt printer name found by printer_settings and handed to PrintDocument3 by print_doc; it
    ''' keeps its earlier value, Nothing on first load, when neither printer_settings query returns
    ''' a row.
    ''' </summary>
    Private reciept_ptr_str As String    ' declare print 
    Dim date1 As Date
    Dim date2 As Date
    ''' <summary>
    ''' PrintDocument1 and PrintDocument2 declare String locals with these same two names, so the
    ''' drawing code there works on its locals and leaves these Decimal fields untouched.
    ''' </summary>
    Dim total_debit_str As Decimal
    Dim total_credit_str As Decimal


    Dim ar_cultur As New System.Globalization.CultureInfo("ar-sa")
    ''' <summary>
    ''' daybookData formats picker times with this culture so the time strings sent to SQL are
    ''' always HH:mm:ss, whatever the thread's current culture is.
    ''' </summary>
    Dim en_cultur As New System.Globalization.CultureInfo("en-gb")
    Private itemheaderfont As New System.Drawing.Font("Arial", 9, FontStyle.Bold)
    Private brush As New SolidBrush(Color.Black)
    ''' <summary>
    ''' Starting size for the company-name lines on every receipt; GetAutoFontSize shrinks from this
    ''' 14-point bold font when a name is wider than half the 297-unit receipt.
    ''' </summary>
    Private boldFont As New Font("Arial", 14, FontStyle.Bold) ' or any other bold font

    Private arabicFont As New Font("Arial", 16, FontStyle.Bold) ' Choose an appropriate font size

    ''' <summary>
    ''' Company header values filled by company_info. company_name_str holds the Arabic name when
    ''' one exists and the English name otherwise, while the receipt handlers draw the _ar and _en
    ''' pairs separately and skip any value that is empty or Nothing.
    ''' </summary>
    Private company_name_str As String
    Private company_name_str_ar, company_name_str_en As String
    Private vat_no_str As String
    Private shop_type_EN As String
    Private shop_type_AR As String
    Private CR_No As String
    Private lan_No As String
    Private mobile_No As String
    Private country_name_en, country_name_ar As String
    Private state_name_en, state_name_ar As String
    Private cityName, cityName_ar As String
    Private district, district_ar As String
    Private streenName, streenName_ar As String
    Private ad_streenName, ad_streenName_ar As String
    Private licenseNo As String


    ''' <summary>
    ''' Holds the image decoded from company_profile.logo, or Nothing when the profile stores no
    ''' logo.
    ''' </summary>
    Private logo As New PictureBox
    Private from_datefilter As Date
    Private to_datefilter As Date
    ''' <summary>
    ''' userid of the name chosen in user_comp, looked up again by each loader when a user is
    ''' selected and set to 0 when the name has no match. Every filter that reads it is guarded by a
    ''' non-empty user_comp.Text, so an older value never affects an all-users run.
    ''' </summary>
    Dim data_userid As Integer


    ' Shared session values
    Dim UserId As String
    ''' <summary>
    ''' Copies of Class_sharedData made by InitializeSharedData; an empty CompanyId is the signal
    ''' several methods use to copy them again before building a query.
    ''' </summary>
    Dim UserName As String
    Dim CompanyId As String
    Dim BranchId As String
    Dim language As String

    ''' <summary>
    ''' Balance state that daybook_rpt resets and recomputes on every run. old_balance_amt outlives
    ''' the call because reportshow reads it afterwards to fill the report's debit and credit
    ''' initial-balance parameters.
    ''' </summary>
    Dim openingBalanceAmount As Decimal = 0D
    Dim oldBalanceAmount As Decimal = 0D
    Dim old_balance_amt As Decimal = 0D
    Dim debit_initial_balance As Decimal = 0D
    Dim credit_initial_balance As Decimal = 0D

    ''' <summary>
    ''' Permission text from LoadPermission, checked again by GunaButton2_Click so that closing the
    ''' print panel does not re-enable the filters for deny or read users.
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' Passes Class_db_selection.DataSharing through unchanged.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch condition from Class_db_selection, first refreshing the session
    ''' copy if CompanyId is still empty. Callers append the result after AND, so it is used as a
    ''' bare condition; pass the table alias ("je", "a") when the query joins tables and "" for
    ''' single-table queries.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ' Function to Initialize Shared Data 
    Public Sub InitializeSharedData()
        ' Called from the constructor, again from Load, and by any method that finds CompanyId
        ' empty, so values that Class_sharedData receives after the form was built are still
        ' picked up.
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' The designer controls must exist before anything touches them, and the session values are
    ''' copied here so they are in place before the Load handler runs.
    ''' </summary>
    Public Sub New()
        ' MUST call designer InitializeComponent here
        InitializeComponent()

        ' Initialize Class_sharedData here (before form shows)
        InitializeSharedData()

    End Sub
    Private Sub themes()

        ' Applies the shared theme to the three action buttons, the grid and the form header; Load
        ' calls this right after LoadPermission.
        ClassThemeManager.StyleGunaButton(findbtnNew, "primary")
        ClassThemeManager.StyleGunaButton(printBtn, "print")
        ClassThemeManager.StyleGunaButton(exit_btn, "exit")
        ClassThemeManager.StyleGrid(productDataGrid)
        ClassThemeManager.StyleForm(Me, Headerlabel)

    End Sub
    ''' <summary>
    ''' Reads the "Daybook" permission and sets up user_comp from it. Deny and read pin the filter
    ''' to the signed-in user and lock the date and time pickers; modify and full permission bind
    ''' the list of active users; any other value returns with the list empty and enabled.
    ''' </summary>
    Private Sub LoadPermission()

        Dim perm As New ClassPermission()

        userPermission = perm.GetPermission("Daybook")

        Select Case userPermission
            Case "deny", "read"

                ' With Text set to the user's own name and the combo disabled, every loader's
                ' non-empty user_comp.Text branch filters on this user only.
                user_comp.Text = UserName
                user_comp.Enabled = False
                fromdate1.Enabled = False
                todate1.Enabled = False
                fromtime_picker.Enabled = False
                totime_picker.Enabled = False
                Return

            Case "modify", "full permission"
                ' proceed
            Case Else
                ' Any other permission text leaves user_comp unbound and empty, so the loaders run
                ' for all users.
                Return
        End Select
        '  LOAD USER DROPDOWN 
        obj.gettable("select Username  FROM [user_master] where status='Yes' and " & GetCompanyBranchFilter(""))
        obj.cmd.Parameters.Clear()
        ' Binds the active users of the current company/branch; value and display are both
        ' Username, because each loader resolves the name to a userid itself.
        user_comp.DataSource = obj.dt
        user_comp.DisplayMember = "Username"
        user_comp.ValueMember = "Username"
        ' No row is selected at first, so Text stays empty and the first run covers all users.
        user_comp.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Order matters: session values first, then LoadPermission, which uses UserName, then
    ''' company_info and printer_settings, which use CompanyId, and finally the time pickers'
    ''' formats and defaults.
    ''' </summary>
    Private Sub daybook_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()

        ClassFormControls.ApplyDateFormat(fromdate1, "date")
        ClassFormControls.ApplyDateFormat(todate1, "date")
        LoadPermission()
        themes()

        company_info()
        printer_settings()

        ' Set time format for the time pickers 
        fromtime_picker.CustomFormat = "HH:mm:ss"
        fromtime_picker.Format = DateTimePickerFormat.Custom
        fromtime_picker.ShowUpDown = True
        ' 00:00:00 here and 23:59:59 on totime_picker span whole days, so by default the time
        ' filters remove nothing from the chosen dates.
        fromtime_picker.Text = "00:00:00"

        ' Set time format for the time pickers 
        totime_picker.CustomFormat = "HH:mm:ss"
        totime_picker.Format = DateTimePickerFormat.Custom
        totime_picker.ShowUpDown = True
        totime_picker.Text = "23:59:59"
        ' Set The Total text based on language 
        If language = "AR" Then
            Label1.Text = "المجموع"
        Else
            Label1.Text = "Total"
        End If

        ' Shows 0.00 until a loader writes a total.
        totalAmountTxt.Text = "0.00"
    End Sub
    ' function to get data printer setting from database 
    Private Sub printer_settings()

        ' Finds the receipt printer configured for this computer, matched by
        ' SystemInformation.ComputerName.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        ' The first lookup wants a row matching both this computer and the current company/branch.
        obj.gettable("select [receipt_printer1] from [printer_settings] where system_name ='" & SystemInformation.ComputerName & "' and " & GetCompanyBranchFilter(""))


        If obj.dt.Rows.Count > 0 Then
            reciept_ptr_str = obj.dt.Rows(0).Item(0).ToString

        Else

            ' Falls back to any row for this computer when no company/branch-specific row exists.
            obj.gettable("select [receipt_printer1] from [printer_settings] where system_name ='" & SystemInformation.ComputerName & "'")
            If obj.dt.Rows.Count > 0 Then
                reciept_ptr_str = obj.dt.Rows(0).Item(0).ToString
            End If
        End If
    End Sub

    ' funtion to get company info from database 
    Private Sub company_info()

        ' Loads the company profile for CompanyId into the header fields and decodes the logo; it
        ' runs once from Load, so later profile changes show only after the form is reopened.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        ' CountryMaster is an inner join, so a profile whose country has no match returns no row
        ' and the header fields stay unset; state and city are left joins, so missing ones come
        ' back as DBNull, which ToString turns into empty text.
        obj.gettable("
    SELECT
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
        A.Mob_no,
        A.logo
    FROM company_profile A
    INNER JOIN CountryMaster B
        ON A.country = B.id
    LEFT JOIN stateMaster C
        ON A.state = C.id
    LEFT JOIN cityMaster D
        ON A.cityName = D.id
    WHERE A.id = '" & CompanyId & "'")

        ' With no row the header fields keep their earlier values (Nothing on first load), and Len
        ' returns 0 for Nothing, so the receipts print no header lines for them.
        If obj.dt.Rows.Count > 0 Then
            With obj.dt.Rows(0)

                ' Prefers the Arabic name; a DBNull or blank Arabic name falls back to the English
                ' one.
                If IsDBNull(.Item("company_name_ar")) OrElse String.IsNullOrWhiteSpace(.Item("company_name_ar").ToString()) Then
                    company_name_str = .Item("company_name_en").ToString()
                Else
                    company_name_str = .Item("company_name_ar").ToString()
                End If
                company_name_str_en = .Item("company_name_en").ToString()
                company_name_str_ar = .Item("company_name_ar").ToString()

                shop_type_EN = .Item("General_EN").ToString()
                shop_type_AR = .Item("General_AR").ToString()
                country_name_en = .Item("country").ToString()
                country_name_ar = .Item("country_ar").ToString()
                state_name_en = .Item("stateName").ToString()
                state_name_ar = .Item("stateName_ar").ToString()
                cityName = .Item("cityName").ToString()
                cityName_ar = .Item("cityName_ar").ToString()
                district = .Item("district").ToString()
                district_ar = .Item("district_ar").ToString()
                streenName = .Item("StreetName").ToString()
                streenName_ar = .Item("StreetName_ar").ToString()
                ad_streenName = .Item("Additional_StreetName").ToString()
                ad_streenName_ar = .Item("Additional_StreetName_ar").ToString()
                vat_no_str = .Item("tax_no").ToString()
                CR_No = .Item("CR_no").ToString()
                licenseNo = .Item("license_no").ToString()
                lan_No = .Item("Lan_no").ToString()
                mobile_No = .Item("Mob_no").ToString()

                If Not IsDBNull(.Item("logo")) Then
                    ' The logo column is read as a byte array and decoded into an Image through a
                    ' MemoryStream.
                    Dim imageData As Byte() = DirectCast(.Item("logo"), Byte())
                    Using ms As New MemoryStream(imageData)
                        logo.Image = Image.FromStream(ms)
                    End Using
                Else
                    logo.Image = Nothing
                End If

            End With
        End If
    End Sub


    ''' <summary>
    ''' Builds the Crystal selection formula from the filters, sets it on the report form's viewer,
    ''' then calls reportshow to load the matching .rpt and show it. Report 3 filters
    ''' journal_entry_view by whole dates; reports 1 and 2 filter day_book by date plus time.
    ''' </summary>
    Private Sub print()
        Try
            Dim selectionFormula As String

            If report3_rad.Checked Then

                Dim formattedDate1 As String = ClassFormControls.FormatCrystalReportsDate(fromdate1.Value)
                Dim formattedDate2 As String = ClassFormControls.FormatCrystalReportsDate(todate1.Value)
                ' Date() drops the time on both sides, so both end dates are included in full and
                ' the time pickers play no part in this branch.
                selectionFormula = "Date({journal_entry_view.date}) >= Date(" & formattedDate1 & ") and Date({journal_entry_view.date}) <= Date(" & formattedDate2 & ")"

                If user_comp.Text <> "" Then
                    ' data_userid comes from the lookup in daybook_rpt, which printBtn_Click runs
                    ' just before print for report 3.
                    selectionFormula &= " and {journal_entry_view.username} = '" & data_userid & "'"
                End If
                ' Val gives 0 for a missing or non-numeric financial year, and 0 skips this
                ' condition.
                Dim financial_y As Integer = Val(Class_sharedData.financialYear)
                If financial_y > 0 Then
                    selectionFormula &= " and {journal_entry_view.financial_year} = " & financial_y
                End If

            Else ' summary report 

                ' Joins each date with its picker's time of day, so the range is continuous across
                ' days: a from time of 08:30:00 starts it at 08:30 on the from date.
                Dim TotalDate1 As Date =
        fromdate1.Value.Date.Add(fromtime_picker.Value.TimeOfDay)

                Dim TotalDate2 As Date =
        todate1.Value.Date.Add(totime_picker.Value.TimeOfDay)

                ' Each day_book row's timestamp is its date plus the first eight characters of its
                ' time text read by TimeValue, compared with DateTime literals built from the
                ' parts; a to time of 23:59:59 supplies the last three arguments 23,59,59.
                selectionFormula =
        "(Date({day_book.date}) + TimeValue(Left(CStr({day_book.time}), 8))) >= DateTime(" &
        TotalDate1.Year & "," &
        TotalDate1.Month & "," &
        TotalDate1.Day & "," &
        TotalDate1.Hour & "," &
        TotalDate1.Minute & "," &
        TotalDate1.Second & ") " &
        "AND " &
        "(Date({day_book.date}) + TimeValue(Left(CStr({day_book.time}), 8))) <= DateTime(" &
        TotalDate2.Year & "," &
        TotalDate2.Month & "," &
        TotalDate2.Day & "," &
        TotalDate2.Hour & "," &
        TotalDate2.Minute & "," &
        TotalDate2.Second & ")"


                If user_comp.Text <> "" Then
                    selectionFormula &= " AND {day_book.userID} = '" & data_userid & "'"
                End If
                Dim financial_y As Integer = Val(Class_sharedData.financialYear)
                If financial_y > 0 Then
                    selectionFormula &= " AND {day_book.financial_year} = " & financial_y
                End If

                ' Report 1 keeps only Sales Invoice and Credit Note voucher types; report 2 keeps
                ' them all.
                If report1_rad.Checked = True Then
                    selectionFormula &= " AND ( {day_book.vouchertypeEn} = 'Sales Invoice' OR {day_book.vouchertypeEn} = 'Credit Note' )"
                End If

            End If

            ' report here is the report form, not a document; the formula sits on its viewer
            ' before reportshow assigns the loaded document.
            report.CrystalReportViewer1.SelectionFormula = selectionFormula

            reportshow()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Loads the .rpt chosen by language and report option, applies the logon, fills the parameters
    ''' and shows it on the report form. Reports 1 and 2 share the _1 layout and differ only in the
    ''' selection formula that print sets.
    ''' </summary>
    Public Sub reportshow()
        Try
            ' This local document is a different object from My.Forms.report used below, which is
            ' the form hosting the viewer.
            Dim report As New CrystalDecisions.CrystalReports.Engine.ReportDocument


            If language = "AR" Then
                If report1_rad.Checked Or report2_rad.Checked Then
                    report.Load(Application.StartupPath() & "\reports\day_book_report_Ar_1.rpt")
                ElseIf report3_rad.Checked Then
                    report.Load(Application.StartupPath() & "\reports\day_book_report_Ar_2.rpt")
                End If
            Else
                If report1_rad.Checked Or report2_rad.Checked Then
                    report.Load(Application.StartupPath() & "\reports\day_book_report_En_1.rpt")
                ElseIf report3_rad.Checked Then
                    report.Load(Application.StartupPath() & "\reports\day_book_report_En_2.rpt")
                End If

            End If

            ' Logon is applied to the new document before the report already on the viewer is
            ' closed and replaced.
            ClassCrystalReport.ApplyReportLogon(report)
            ClassCrystalReport.CloseShownReport(My.Forms.report.CrystalReportViewer1)

            ' Dates go in as the pickers' display text, so the report shows them exactly as the
            ' form does.
            report.SetParameterValue("fromdate", fromdate1.Text)
            report.SetParameterValue("todate", todate1.Text)

            If report3_rad.Checked Then

                ' Splits the opening balance by sign for the report: -75 gives debit 0 and credit
                ' 75, and 40 gives debit 40 and credit 0. The value comes from the last
                ' daybook_rpt run.
                If old_balance_amt >= 0 Then
                    report.SetParameterValue("debit_InitBalance", Math.Abs(old_balance_amt))
                    report.SetParameterValue("credit_InitBalance", 0)
                Else
                    report.SetParameterValue("debit_InitBalance", 0)
                    report.SetParameterValue("credit_InitBalance", Math.Abs(old_balance_amt))
                End If
            Else
                ' Only the day_book layouts take time parameters, since report 3 filters by whole
                ' dates.
                report.SetParameterValue("fromtime", fromtime_picker.Text)
                report.SetParameterValue("totime", totime_picker.Text)
            End If

            ' An empty user filter appears in the report as "All" in the report's language.
            If user_comp.Text = "" Then
                If language = "AR" Then
                    report.SetParameterValue("username", "كل")
                Else
                    report.SetParameterValue("username", "All")
                End If

            Else
                report.SetParameterValue("username", user_comp.Text)
            End If

            My.Forms.report.CrystalReportViewer1.RefreshReport()
            My.Forms.report.CrystalReportViewer1.ReportSource = report
            My.Forms.report.CrystalReportViewer1.Visible = True
            My.Forms.report.CrystalReportViewer1.EnableDrillDown = False
            My.Forms.report.Show()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    Private Sub daybook_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Prints through PrintDocument3, whose PrintPage handler draws the language-aware receipt, on
    ''' the printer found by printer_settings.
    ''' </summary>
    Private Sub print_doc()
        PrintDocument3.PrinterSettings.PrinterName = reciept_ptr_str
        PrintDocument3.Print()

    End Sub

    ''' <summary>
    ''' Returns a font that fits text within maxWidth by lowering the size one point at a time,
    ''' stopping at 10 points even if the text is still too wide. Example: 14-point text measuring
    ''' 190 against 148 tries 13, 12 and lower until a size fits or 10 is reached; text that already
    ''' fits gets baseFont itself back.
    ''' </summary>
    Private Function GetAutoFontSize(e As Printing.PrintPageEventArgs, text As String, maxWidth As Integer, baseFont As Font) As Font
        Dim fontSize As Single = baseFont.Size
        Dim testFont As Font = baseFont
        Dim textSize As SizeF = e.Graphics.MeasureString(text, testFont)

        While textSize.Width > maxWidth AndAlso fontSize > 10
            fontSize -= 1
            testFont = New Font(baseFont.FontFamily, fontSize, baseFont.Style)
            textSize = e.Graphics.MeasureString(text, testFont)
        End While

        Return testFont
    End Function

    ''' <summary>
    ''' Draws the English receipt: company header, the date and user filters, one line per grid row
    ''' and the summary totals from the text boxes, all within a 297-unit width. Grid cells are read
    ''' by position in the column order daybookData selects.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            Class_sharedData.ApplyReceiptScale(e)
            Dim drawRectangle As New Drawing.RectangleF
            Dim format_w As New StringFormat()
            Dim x As Integer = 0
            Dim y As Integer = 0
            Dim z As Integer = 0
            format_w.Alignment = StringAlignment.Center
            ' Center alignment

            Dim rightAlignFormat As New StringFormat()
            rightAlignFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft


            Dim companyNameArRect As RectangleF = New RectangleF
            Dim companyNameEnRect As RectangleF = New RectangleF
            Dim shopTypeArRect As RectangleF = New RectangleF
            Dim shopTypeEnRect As RectangleF = New RectangleF
            Dim districtArRect As RectangleF = New RectangleF
            Dim districtEnRect As RectangleF = New RectangleF
            Dim sumRect As RectangleF = New RectangleF
            Dim banktxtRect As RectangleF = New RectangleF
            Dim cashtxtRect As RectangleF = New RectangleF
            Dim onlinetxtRect As RectangleF = New RectangleF
            Dim vatRect As RectangleF = New RectangleF
            Dim vatArRect As RectangleF = New RectangleF
            Dim printdateRect As RectangleF = New RectangleF
            Dim StringRect As New RectangleF(0, 0, 297, 0)
            Dim datefrom As String = ""
            Dim dateto As String = ""
            Dim datecur As String = ""
            Dim datebanktxt As String = ""
            Dim datecashtxt As String = ""
            Dim dateonlinetxt As String = ""
            Dim cashInHandAmount As Decimal = 0D
            Dim bankAccountsAmount As Decimal = 0D
            Dim creditTotalAmount As Decimal = 0D
            Dim startYheight As Integer = 10

            ' y tracks the next free line; each header line present reserves a slot, 30 for the
            ' Arabic name and 20 for each other line, so with all six present y reaches 140 before
            ' the separator.
            y = startYheight


            ' Company name
            If Len(company_name_str_ar) > 0 Then
                companyNameArRect = New RectangleF(0, y, 297, 0)
                y += 30
            End If

            If Len(company_name_str_en) > 0 Then
                companyNameEnRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            ' GENERAL
            If Len(shop_type_AR) > 0 Then
                shopTypeArRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            If Len(shop_type_EN) > 0 Then
                shopTypeEnRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            If Len(district_ar) > 0 Then
                districtArRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If
            If Len(district) > 0 Then
                districtEnRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If


            Dim page_width As Integer = 297
            ' 297 / 2 is 148.5, and assigning it to an Integer rounds to the even value 148, the
            ' width each company name must fit.
            Dim half_width As Integer = page_width / 2

            Dim f1 As Font = GetAutoFontSize(e, company_name_str_en, half_width, boldFont)
            Dim f2 As Font = GetAutoFontSize(e, company_name_str_ar, half_width, boldFont)

            Dim text_width As SizeF
            Dim x2 As Integer

            ' Arabic name
            If Len(company_name_str_ar) > 0 Then
                ' Centres the name: a measured width of 120 gives (297 - 120) / 2 = 88.5, which
                ' rounds to 88.
                text_width = e.Graphics.MeasureString(company_name_str_ar, f2)
                x2 = (page_width - text_width.Width) / 2
                ' The names are placed from startYheight rather than the reserved rectangles: the
                ' Arabic name at 10, and the English name 20 lower when an Arabic name was drawn.
                e.Graphics.DrawString(company_name_str_ar, f2, brush, x2, startYheight)
                startYheight += 20
            End If

            ' English name
            If Len(company_name_str_en) > 0 Then
                text_width = e.Graphics.MeasureString(company_name_str_en, f1)
                x2 = (page_width - text_width.Width) / 2
                e.Graphics.DrawString(company_name_str_en, f1, brush, x2, startYheight)
            End If

            If Len(shop_type_AR) > 0 Then
                ' Shop type and district lines go into the rectangles reserved above, centred
                ' across the width by format_w.
                e.Graphics.DrawString(shop_type_AR, New Font("arial", 10, Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, shopTypeArRect, format_w)
            End If

            If Len(shop_type_EN) > 0 Then
                e.Graphics.DrawString(shop_type_EN, New Font("arial", 10, Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, shopTypeEnRect, format_w)
            End If
            If Len(district_ar) > 0 Then
                e.Graphics.DrawString(district_ar, New Font("arial", 10, Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, districtArRect, format_w)
            End If
            If Len(district) > 0 Then
                e.Graphics.DrawString(district, New Font("arial", 10, Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, districtEnRect, format_w)
            End If

            ' A rule 5 below the header, then the centred statement title on the next slot.
            y += 5
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 5, y, 297, y)
            y += 5
            sumRect = New RectangleF(0, y, 297, 0)
            e.Graphics.DrawString("Daybook Statement", New Font("arial", 10, Drawing.FontStyle.Bold), Drawing.Brushes.Black, sumRect, format_w)
            y += 20

            banktxtRect = New RectangleF(0, y, 297, 0)
            ' The start date and time are centred, with the English label at the left edge, the
            ' Arabic label at 285 in the right-to-left format, and colons at 80 and 215 framing
            ' the value.
            datefrom = fromdate1.Text & " " & fromtime_picker.Text
            e.Graphics.DrawString(datefrom, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, banktxtRect, format_w)


            e.Graphics.DrawString("From Date", New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 1, y)
            e.Graphics.DrawString("من التاريخ", New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 80, y)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 215, y)
            y += 20

            cashtxtRect = New RectangleF(0, y, 297, 0)
            dateto = todate1.Text & " " & totime_picker.Text
            e.Graphics.DrawString(dateto, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, cashtxtRect, format_w)


            e.Graphics.DrawString("To Date", New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 1, y)
            e.Graphics.DrawString("إلى", New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 80, y)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 215, y)
            y += 20

            onlinetxtRect = New RectangleF(0, y, 297, 0)
            ' An empty user filter prints as "All Users".
            If Len(user_comp.Text) > 0 Then
                datecur = user_comp.Text
            Else
                datecur = "All Users"
            End If

            e.Graphics.DrawString(datecur, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, onlinetxtRect, format_w)

            e.Graphics.DrawString("User", New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 1, y)
            e.Graphics.DrawString("اسم المستخدم", New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 80, y)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 215, y)
            y += 20
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 5, y, 297, y)


            Dim minDateTextBoxWidth As Integer = 5
            Dim minUserTextBoxWidth As Integer = 100

            Dim voucherdate As String
            Dim username As String
            Dim voucher As String
            Dim type As String
            Dim recevied_total As String
            Dim paid_total As String
            Dim head_font As New System.Drawing.Font("arial", 7, Drawing.FontStyle.Regular)


            y += 5

            ' Report 2's query has no user column, so its header leaves out User; the other layout
            ' draws User at 1 and Voucher at 50.
            If report2_rad.Checked Then
                e.Graphics.DrawString("Voucher", head_font, Drawing.Brushes.Black, 50, y)
            Else
                e.Graphics.DrawString("User", head_font, Drawing.Brushes.Black, 1, y)
                e.Graphics.DrawString("Voucher", head_font, Drawing.Brushes.Black, 50, y)
            End If

            ' Pay Type sits at 120 and the two amount headers are drawn at 230 and 285 in the
            ' right-to-left format.
            e.Graphics.DrawString("Pay Type", head_font, Drawing.Brushes.Black, 120, y)
            e.Graphics.DrawString("Received", head_font, Drawing.Brushes.Black, 230, y, rightAlignFormat)
            e.Graphics.DrawString("Paid", head_font, Drawing.Brushes.Black, 285, y, rightAlignFormat)

            ' A second header line repeats the column names in Arabic under the English ones.
            y += 20

            If report2_rad.Checked Then
                e.Graphics.DrawString("فاتورة", head_font, Drawing.Brushes.Black, 50, y)
            Else
                e.Graphics.DrawString("المستخدم", head_font, Drawing.Brushes.Black, 1, y)
                e.Graphics.DrawString("فاتورة", head_font, Drawing.Brushes.Black, 50, y)
            End If

            e.Graphics.DrawString("نوع الدفع", head_font, Drawing.Brushes.Black, 120, y)
            e.Graphics.DrawString("المبلغ المستلم", head_font, Drawing.Brushes.Black, 230, y, rightAlignFormat)
            e.Graphics.DrawString("المبلغ المدفوع", head_font, Drawing.Brushes.Black, 285, y, rightAlignFormat)
            y += 20
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 5, y, 297, y)

            ' The shared command's parameters are replaced here, but every row printed below is
            ' read from the grid, not from a query.
            obj.cmd.Parameters.Clear()
            date1 = ClassFormControls.FormatDisplayDate(fromdate1.Value) & " " & ClassFormControls.FormatDbTime(fromtime_picker.Value)
            date2 = ClassFormControls.FormatDisplayDate(todate1.Value) & " " & ClassFormControls.FormatDbTime(totime_picker.Value)

            obj.cmd.Parameters.AddWithValue("@fromDate", date1)
            obj.cmd.Parameters.AddWithValue("@toDate", date2)

            Dim debit_str As String
            Dim credit_str As String
            Dim total_debit_str As String
            Dim total_credit_str As String


            For i As Integer = 0 To productDataGrid.RowCount - 1

                If report2_rad.Checked Then

                    ' In daybookData's report-2 layout cells 1 to 4 are voucher type, particulars,
                    ' received and paid; the other layout has the user in cell 1 and shifts the
                    ' rest by one. Amounts become two-decimal text padded to 8 characters, so 12.5
                    ' becomes "12.50" followed by three spaces.
                    credit_str = Trim(productDataGrid.Rows(i).Cells(1).Value.ToString())
                    type = Trim(productDataGrid.Rows(i).Cells(2).Value.ToString())
                    total_debit_str = Format(Val(productDataGrid.Rows(i).Cells(3).Value.ToString()), "0.00").PadRight(8)
                    total_credit_str = Format(Val(productDataGrid.Rows(i).Cells(4).Value.ToString()), "0.00").PadRight(8)

                Else

                    voucher = Trim(productDataGrid.Rows(i).Cells(1).Value.ToString())
                    credit_str = Trim(productDataGrid.Rows(i).Cells(2).Value.ToString())
                    type = Trim(productDataGrid.Rows(i).Cells(3).Value.ToString())
                    total_debit_str = Format(Val(productDataGrid.Rows(i).Cells(4).Value.ToString()), "0.00").PadRight(8)
                    total_credit_str = Format(Val(productDataGrid.Rows(i).Cells(5).Value.ToString()), "0.00").PadRight(8)
                End If

                ' Each grid row takes 30 units: 10 before the text and 20 after it, then a dashed
                ' rule.
                y += 10

                If report2_rad.Checked Then
                    e.Graphics.DrawString(credit_str, head_font, Drawing.Brushes.Black, 1, y)
                Else
                    e.Graphics.DrawString(voucher, head_font, Drawing.Brushes.Black, 1, y)
                    e.Graphics.DrawString(credit_str, head_font, Drawing.Brushes.Black, 50, y)
                End If


                e.Graphics.DrawString(type, head_font, Drawing.Brushes.Black, 120, y)
                e.Graphics.DrawString(total_debit_str, head_font, Drawing.Brushes.Black, 230, y, rightAlignFormat)
                e.Graphics.DrawString(total_credit_str, head_font, Drawing.Brushes.Black, 285, y, rightAlignFormat)


                y += 20


                Dim pn As New System.Drawing.Pen(System.Drawing.Color.Black, 1)
                pn.DashStyle = Drawing2D.DashStyle.Dash

                e.Graphics.DrawLine(pn, 5, y, 297, y)
            Next
            y += 20

            ' declare cash in bank label 
            bankAccountsAmount = Format(Val(BankAccountstxt.Text), "0.00")
            ' The summary amounts are read back from the text boxes that the last loader filled,
            ' not recomputed from the rows.
            e.Graphics.DrawString("Cash in Bank : " & bankAccountsAmount, New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            y += 20
            ' declare cash in hand label 
            cashInHandAmount = Format(Val(cashinhand_txt.Text), "0.00")
            e.Graphics.DrawString("Cash in Hand : " & cashInHandAmount, New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            y += 20


            ' Total from totalAmountTxt, formatted to two decimals; Val gives 0 for blank text.
            Dim sumNew As String = Format(Val(totalAmountTxt.Text), "0.00")
            e.Graphics.DrawString("Total : " & sumNew, New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 285, y, rightAlignFormat)

            y += 20

            printdateRect = New RectangleF(0, y, 297, 0)
            ' The print time uses DateTime.Now's default text form in the current culture.
            e.Graphics.DrawString("Print Date : " & DateTime.Now, head_font, Drawing.Brushes.Black, printdateRect, format_w)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub

    ''' <summary>
    ''' Draws the Arabic receipt with the same header and data as PrintDocument1, but with the
    ''' columns laid out from the right: user at 285, voucher at 235, pay type at 170, received at
    ''' 110 and paid at 50, all in the right-to-left format.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        Try
            Class_sharedData.ApplyReceiptScale(e)
            Dim drawRectangle As New Drawing.RectangleF
            Dim format_w As New StringFormat()
            Dim x As Integer = 0
            Dim y As Integer = 0
            Dim z As Integer = 0
            format_w.Alignment = StringAlignment.Center
            ' Center alignment

            Dim rightAlignFormat As New StringFormat()
            rightAlignFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft


            Dim companyNameArRect As RectangleF = New RectangleF
            Dim companyNameEnRect As RectangleF = New RectangleF
            Dim shopTypeArRect As RectangleF = New RectangleF
            Dim shopTypeEnRect As RectangleF = New RectangleF
            Dim districtArRect As RectangleF = New RectangleF
            Dim districtEnRect As RectangleF = New RectangleF
            Dim sumRect As RectangleF = New RectangleF
            Dim banktxtRect As RectangleF = New RectangleF
            Dim cashtxtRect As RectangleF = New RectangleF
            Dim onlinetxtRect As RectangleF = New RectangleF
            Dim vatRect As RectangleF = New RectangleF
            Dim vatArRect As RectangleF = New RectangleF
            Dim printdateRect As RectangleF = New RectangleF
            Dim StringRect As New RectangleF(0, 0, 297, 0)
            Dim datefrom As String = ""
            Dim dateto As String = ""
            Dim datecur As String = ""
            Dim datebanktxt As String = ""
            Dim datecashtxt As String = ""
            Dim dateonlinetxt As String = ""
            Dim cashInHandAmount As Decimal = 0D
            Dim bankAccountsAmount As Decimal = 0D
            Dim creditTotalAmount As Decimal = 0D
            Dim startYheight As Integer = 10

            y = startYheight


            ' Company name
            If Len(company_name_str_ar) > 0 Then
                companyNameArRect = New RectangleF(0, y, 297, 0)
                y += 30
            End If

            If Len(company_name_str_en) > 0 Then
                companyNameEnRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            ' GENERAL
            If Len(shop_type_AR) > 0 Then
                shopTypeArRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            If Len(shop_type_EN) > 0 Then
                shopTypeEnRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            If Len(district_ar) > 0 Then
                districtArRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If
            If Len(district) > 0 Then
                districtEnRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            Dim page_width As Integer = 297
            Dim half_width As Integer = page_width / 2

            Dim f1 As Font = GetAutoFontSize(e, company_name_str_en, half_width, boldFont)
            Dim f2 As Font = GetAutoFontSize(e, company_name_str_ar, half_width, boldFont)

            Dim text_width As SizeF
            Dim x2 As Integer

            ' Arabic name
            If Len(company_name_str_ar) > 0 Then
                text_width = e.Graphics.MeasureString(company_name_str_ar, f2)
                x2 = (page_width - text_width.Width) / 2
                e.Graphics.DrawString(company_name_str_ar, f2, brush, x2, startYheight)
                startYheight += 20
            End If

            ' English name
            If Len(company_name_str_en) > 0 Then
                text_width = e.Graphics.MeasureString(company_name_str_en, f1)
                x2 = (page_width - text_width.Width) / 2
                e.Graphics.DrawString(company_name_str_en, f1, brush, x2, startYheight)
            End If


            If Len(shop_type_AR) > 0 Then
                e.Graphics.DrawString(shop_type_AR, New Font("arial", 10, Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, shopTypeArRect, format_w)
            End If

            If Len(shop_type_EN) > 0 Then
                e.Graphics.DrawString(shop_type_EN, New Font("arial", 10, Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, shopTypeEnRect, format_w)
            End If
            If Len(district_ar) > 0 Then
                e.Graphics.DrawString(district_ar, New Font("arial", 10, Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, districtArRect, format_w)
            End If
            If Len(district) > 0 Then
                e.Graphics.DrawString(district, New Font("arial", 10, Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, districtEnRect, format_w)
            End If
            y += 5
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 5, y, 297, y)
            y += 5
            sumRect = New RectangleF(0, y, 297, 0)
            ' Same position as the English title; only the heading text is Arabic.
            e.Graphics.DrawString("كتاب حسابات اليوم", New Font("arial", 10, Drawing.FontStyle.Bold), Drawing.Brushes.Black, sumRect, format_w)
            y += 20

            banktxtRect = New RectangleF(0, y, 297, 0)
            datefrom = fromdate1.Text & " " & fromtime_picker.Text
            e.Graphics.DrawString(datefrom, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, banktxtRect, format_w)


            e.Graphics.DrawString("From Date", New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 1, y)
            e.Graphics.DrawString("من التاريخ", New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 80, y)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 215, y)
            y += 20

            cashtxtRect = New RectangleF(0, y, 297, 0)
            dateto = todate1.Text & " " & totime_picker.Text
            e.Graphics.DrawString(dateto, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, cashtxtRect, format_w)


            e.Graphics.DrawString("To Date", New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 1, y)
            e.Graphics.DrawString("إلى", New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 80, y)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 215, y)
            y += 20

            onlinetxtRect = New RectangleF(0, y, 297, 0)
            If Len(user_comp.Text) > 0 Then
                datecur = user_comp.Text
            Else
                datecur = "All Users"
            End If

            e.Graphics.DrawString(datecur, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, onlinetxtRect, format_w)

            e.Graphics.DrawString("User", New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 1, y)
            e.Graphics.DrawString("اسم المستخدم", New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 80, y)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 215, y)
            y += 20
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 5, y, 297, y)


            Dim minDateTextBoxWidth As Integer = 5
            Dim minUserTextBoxWidth As Integer = 100

            Dim voucherdate As String
            Dim username As String
            Dim voucher As String
            Dim type As String
            Dim recevied_total As String
            Dim paid_total As String
            Dim head_font As New System.Drawing.Font("arial", 7, Drawing.FontStyle.Regular)


            y += 5

            ' The report-2 layout has no user column, so only Voucher is placed, at 235.
            If report2_rad.Checked Then
                e.Graphics.DrawString("Voucher", head_font, Drawing.Brushes.Black, 235, y, rightAlignFormat)
            Else
                e.Graphics.DrawString("User", head_font, Drawing.Brushes.Black, 285, y, rightAlignFormat)
                e.Graphics.DrawString("Voucher", head_font, Drawing.Brushes.Black, 235, y, rightAlignFormat)

            End If

            e.Graphics.DrawString("Pay Type", head_font, Drawing.Brushes.Black, 170, y, rightAlignFormat)
            e.Graphics.DrawString("Received", head_font, Drawing.Brushes.Black, 110, y, rightAlignFormat)
            e.Graphics.DrawString("Paid", head_font, Drawing.Brushes.Black, 50, y, rightAlignFormat)

            y += 20

            If report2_rad.Checked Then
                e.Graphics.DrawString("فاتورة", head_font, Drawing.Brushes.Black, 235, y, rightAlignFormat)
            Else
                e.Graphics.DrawString("المستخدم", head_font, Drawing.Brushes.Black, 285, y, rightAlignFormat)
                e.Graphics.DrawString("فاتورة", head_font, Drawing.Brushes.Black, 235, y, rightAlignFormat)
            End If

            e.Graphics.DrawString("نوع الدفع", head_font, Drawing.Brushes.Black, 170, y, rightAlignFormat)
            e.Graphics.DrawString("المبلغ المستلم", head_font, Drawing.Brushes.Black, 110, y, rightAlignFormat)
            e.Graphics.DrawString("المبلغ المدفوع", head_font, Drawing.Brushes.Black, 50, y, rightAlignFormat)
            y += 20
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 5, y, 297, y)

            obj.cmd.Parameters.Clear()
            date1 = ClassFormControls.FormatDisplayDate(fromdate1.Value) & " " & ClassFormControls.FormatDbTime(fromtime_picker.Value)
            date2 = ClassFormControls.FormatDisplayDate(todate1.Value) & " " & ClassFormControls.FormatDbTime(totime_picker.Value)

            obj.cmd.Parameters.AddWithValue("@fromDate", date1)
            obj.cmd.Parameters.AddWithValue("@toDate", date2)

            Dim date_str As String
            Dim debit_str As String
            Dim credit_str As String
            Dim total_debit_str As String
            Dim total_credit_str As String


            For i As Integer = 0 To productDataGrid.RowCount - 1

                If report2_rad.Checked Then
                    ' Same cell positions as PrintDocument1, tied to daybookData's column order.
                    credit_str = Trim(productDataGrid.Rows(i).Cells(1).Value.ToString())
                    type = Trim(productDataGrid.Rows(i).Cells(2).Value.ToString())
                    total_debit_str = Format(Val(productDataGrid.Rows(i).Cells(3).Value.ToString()), "0.00").PadRight(8)
                    total_credit_str = Format(Val(productDataGrid.Rows(i).Cells(4).Value.ToString()), "0.00").PadRight(8)

                Else


                    voucher = Trim(productDataGrid.Rows(i).Cells(1).Value.ToString())
                    credit_str = Trim(productDataGrid.Rows(i).Cells(2).Value.ToString())
                    type = Trim(productDataGrid.Rows(i).Cells(3).Value.ToString())
                    total_debit_str = Format(Val(productDataGrid.Rows(i).Cells(4).Value.ToString()), "0.00").PadRight(8)
                    total_credit_str = Format(Val(productDataGrid.Rows(i).Cells(5).Value.ToString()), "0.00").PadRight(8)

                End If

                y += 10

                If report2_rad.Checked Then
                    ' The user and voucher cells use a 9-point font, while pay type and amounts
                    ' keep the 7-point head_font.
                    e.Graphics.DrawString(credit_str, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
                Else
                    e.Graphics.DrawString(voucher, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
                    e.Graphics.DrawString(credit_str, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 235, y, rightAlignFormat)
                End If

                e.Graphics.DrawString(type, head_font, Drawing.Brushes.Black, 170, y, rightAlignFormat)
                e.Graphics.DrawString(total_debit_str, head_font, Drawing.Brushes.Black, 110, y, rightAlignFormat)
                e.Graphics.DrawString(total_credit_str, head_font, Drawing.Brushes.Black, 50, y, rightAlignFormat)

                y += 20


                Dim pn As New System.Drawing.Pen(System.Drawing.Color.Black, 1)
                pn.DashStyle = Drawing2D.DashStyle.Dash

                e.Graphics.DrawLine(pn, 5, y, 297, y)
            Next
            y += 20

            ' declare cash in bank label 
            bankAccountsAmount = Format(Val(BankAccountstxt.Text), "0.00")
            ' Each summary line puts the Arabic label at 150, a colon at 60 and the amount at 50.
            e.Graphics.DrawString("النقود في البنك ", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 150, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 60, y, rightAlignFormat)
            e.Graphics.DrawString(bankAccountsAmount, New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 50, y, rightAlignFormat)

            ' declare cash in hand label 
            y += 20
            cashInHandAmount = Format(Val(cashinhand_txt.Text), "0.00")
            e.Graphics.DrawString("نقد في اليد", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 150, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 60, y, rightAlignFormat)
            e.Graphics.DrawString(cashInHandAmount, New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 50, y, rightAlignFormat)
            y += 20
            Dim sumNew As String = Format(Val(totalAmountTxt.Text), "0.00")
            e.Graphics.DrawString("المجموع", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 150, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 60, y, rightAlignFormat)
            e.Graphics.DrawString(sumNew, New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 50, y, rightAlignFormat)
            y += 20

            printdateRect = New RectangleF(0, y, 297, 0)
            e.Graphics.DrawString("تاريخ الطباعة : " & DateTime.Now, New Font("arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, printdateRect, format_w)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


    Private Sub summary_rad_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub detail_rad_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Report 3 loads the journal listing and opens the Crystal report at once. The other options
    ''' load the grouped summary and show the print panel, locking the filters so the printed output
    ''' matches the grid until GunaButton2 closes the panel.
    ''' </summary>
    Private Sub printBtn_Click(sender As Object, e As EventArgs) Handles printBtn.Click

        If report3_rad.Checked = True Then
            daybook_rpt()
            print()
        Else
            newgetDaybookData()
            GunaGradientPanel1.Visible = True
            fromdate1.Enabled = False
            fromtime_picker.Enabled = False
            todate1.Enabled = False
            totime_picker.Enabled = False
            user_comp.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds a cash and bank daybook straight from journal_entry: entries whose ledger belongs to
    ''' the Cash In Hand or Bank Accounts group, netted per date, voucher type and ledger, plus user
    ''' unless report 2 is chosen. It binds the result to the grid and derives the cash, bank and
    ''' total boxes from the ledger names.
    ''' </summary>
    Private Sub daybookData()


        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        ' Resolves the chosen name to its userid within the company/branch; no match gives 0.
        If user_comp.Text <> "" Then
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@username", user_comp.Text)
            obj.gettable("select userid  FROM [user_master] where username= @username and " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                data_userid = obj.dt.Rows(0).Item(0).ToString
            Else
                data_userid = 0
            End If
        End If

        ' Get dates only (normalize to start of day)
        Dim fromDate As Date = fromdate1.Value.Date
        Dim toDate As Date = todate1.Value.Date

        ' Dates and time strings are bound as four separate parameters, because the query filters
        ' the date and time columns independently.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@fromDate", fromDate)
        obj.cmd.Parameters.AddWithValue("@toDate", toDate)

        ' JUST CONVERT TO STRING WITH CONSISTENT FORMAT
        Dim fromTime As String = fromtime_picker.Value.ToString("HH:mm:ss", en_cultur)
        Dim toTime As String = totime_picker.Value.ToString("HH:mm:ss", en_cultur)
        ' Independent filters mean 08:00 to 17:00 across two days keeps only 08:00 to 17:00 on
        ' each day, not everything from the first morning to the second evening.
        obj.cmd.Parameters.AddWithValue("@fromtime", fromTime)
        obj.cmd.Parameters.AddWithValue("@totime", toTime)

        Dim query As String

        If report2_rad.Checked = True Then

            If language = "AR" Then

                ' Each group's net is shown on one side only: debits of 500 against credits of 200
                ' give Received 300 and Paid 0, and the reverse gives Paid 300. The WHERE clause
                ' is left open so more conditions can be appended with AND.
                query = "
                            SELECT 
                                         je.[date] AS  [تاريخ],
            
                                         vt.[voucher_name_ar] AS [نوع القسيمة],
                                         al.[ledger_name_ar] AS  [التفاصيل],
           
                            CASE 
                                    WHEN SUM(je.[debit_amount]) - SUM(je.[credit_amount]) > 0 
                                    THEN CAST(SUM(je.[debit_amount]) - SUM(je.[credit_amount]) AS DECIMAL(18, 2)) 
                                    ELSE 0 
                                END AS [المبلغ المستلم],

                                -- Set Paid to value if positive, otherwise 0
                                CASE 
                                    WHEN SUM(je.[credit_amount]) - SUM(je.[debit_amount]) > 0 
                                    THEN CAST(SUM(je.[credit_amount]) - SUM(je.[debit_amount]) AS DECIMAL(18, 2)) 
                                    ELSE 0 
                                END AS [المبلغ المدفوع]


                                     FROM [journal_entry] AS je
                                     INNER JOIN [voucher_type_master] AS vt ON je.[voucher_type] = vt.[id]
                                     INNER JOIN [account_ledger] AS al ON je.[ledger_name] = al.[id]
                                     INNER JOIN [account_group] AS ag ON al.[parent_group] = ag.[id]
	                                  INNER JOIN [user_master]  AS U ON je.username  = u.[userid]
                                     WHERE 
                                         (ag.[account_group_name] = 'Cash In Hand' OR ag.[account_group_name] = 'Bank Accounts')
                                         AND je.[date] BETWEEN @fromDate and @toDate and je.[time] between @fromtime AND  @totime
                                    "
            Else

                query = "
                                     SELECT 
                                         je.[date] AS [Date],
            
                                         vt.[voucher_name] AS [Voucher Type],
                                         al.[ledger_name] AS [Particulars],
           
                            CASE 
                                    WHEN SUM(je.[debit_amount]) - SUM(je.[credit_amount]) > 0 
                                    THEN CAST(SUM(je.[debit_amount]) - SUM(je.[credit_amount]) AS DECIMAL(18, 2)) 
                                    ELSE 0 
                                END AS [Received],

                                -- Set Paid to value if positive, otherwise 0
                                CASE 
                                    WHEN SUM(je.[credit_amount]) - SUM(je.[debit_amount]) > 0 
                                    THEN CAST(SUM(je.[credit_amount]) - SUM(je.[debit_amount]) AS DECIMAL(18, 2)) 
                                    ELSE 0 
                                END AS [Paid]

                                     FROM [journal_entry] AS je
                                     INNER JOIN [voucher_type_master] AS vt ON je.[voucher_type] = vt.[id]
                                     INNER JOIN [account_ledger] AS al ON je.[ledger_name] = al.[id]
                                     INNER JOIN [account_group] AS ag ON al.[parent_group] = ag.[id]
	                                  INNER JOIN [user_master]  AS U ON je.username  = u.[userid]
                                     WHERE 
                                         (ag.[account_group_name] = 'Cash In Hand' OR ag.[account_group_name] = 'Bank Accounts')
                                               AND je.[date] BETWEEN @fromDate and @toDate and je.[time] between @fromtime AND  @totime
        
                                     "

            End If

        Else

            If language = "AR" Then

                ' Adds the user name column, which the GROUP BY appended below includes for every
                ' layout but report 2.
                query = "
                        SELECT 
                                     je.[date] AS  [تاريخ],u.username as [اسم المستخدم],
            
                                     vt.[voucher_name_ar] AS [نوع القسيمة],
                                     al.[ledger_name_ar] AS  [التفاصيل],
           
                        CASE 
                                WHEN SUM(je.[debit_amount]) - SUM(je.[credit_amount]) > 0 
                                THEN CAST(SUM(je.[debit_amount]) - SUM(je.[credit_amount]) AS DECIMAL(18, 2)) 
                                ELSE 0 
                            END AS [المبلغ المستلم],

                            -- Set Paid to value if positive, otherwise 0
                            CASE 
                                WHEN SUM(je.[credit_amount]) - SUM(je.[debit_amount]) > 0 
                                THEN CAST(SUM(je.[credit_amount]) - SUM(je.[debit_amount]) AS DECIMAL(18, 2)) 
                                ELSE 0 
                            END AS [المبلغ المدفوع]


                                 FROM [journal_entry] AS je
                                 INNER JOIN [voucher_type_master] AS vt ON je.[voucher_type] = vt.[id]
                                 INNER JOIN [account_ledger] AS al ON je.[ledger_name] = al.[id]
                                 INNER JOIN [account_group] AS ag ON al.[parent_group] = ag.[id]
	                              INNER JOIN [user_master]  AS U ON je.username  = u.[userid]
                                 WHERE 
                                     (ag.[account_group_name] = 'Cash In Hand' OR ag.[account_group_name] = 'Bank Accounts')
                                     AND je.[date] BETWEEN @fromDate and @toDate and je.[time] between @fromtime AND  @totime
                                "
            Else

                query = "
                                 SELECT 
                                     je.[date] AS [Date],u.username as UserName,
            
                                     vt.[voucher_name] AS [Voucher Type],
                                     al.[ledger_name] AS [Particulars],
           
                        CASE 
                                WHEN SUM(je.[debit_amount]) - SUM(je.[credit_amount]) > 0 
                                THEN CAST(SUM(je.[debit_amount]) - SUM(je.[credit_amount]) AS DECIMAL(18, 2)) 
                                ELSE 0 
                            END AS [Received],

                            -- Set Paid to value if positive, otherwise 0
                            CASE 
                                WHEN SUM(je.[credit_amount]) - SUM(je.[debit_amount]) > 0 
                                THEN CAST(SUM(je.[credit_amount]) - SUM(je.[debit_amount]) AS DECIMAL(18, 2)) 
                                ELSE 0 
                            END AS [Paid]

                                 FROM [journal_entry] AS je
                                 INNER JOIN [voucher_type_master] AS vt ON je.[voucher_type] = vt.[id]
                                 INNER JOIN [account_ledger] AS al ON je.[ledger_name] = al.[id]
                                 INNER JOIN [account_group] AS ag ON al.[parent_group] = ag.[id]
	                              INNER JOIN [user_master]  AS U ON je.username  = u.[userid]
                                 WHERE 
                                     (ag.[account_group_name] = 'Cash In Hand' OR ag.[account_group_name] = 'Bank Accounts')
                                           AND je.[date] BETWEEN @fromDate and @toDate and je.[time] between @fromtime AND  @totime
        
                                 "

            End If

        End If

        Try

            Dim conditions As New List(Of String)

            ' Conditions are appended after the open WHERE, then GROUP BY, then ORDER BY; SQL
            ' needs exactly this order.
            conditions.Add(GetCompanyBranchFilter("je"))

            If user_comp.Text <> "" Then
                conditions.Add("u.[userid] = '" & data_userid & "'")
            End If

            If conditions.Count > 0 Then
                query &= " AND " & String.Join(" AND ", conditions)
            End If


            If report2_rad.Checked = True Then

                ' Both language versions of the names are in the GROUP BY, so the same clause fits
                ' whichever SELECT list was built.
                query &= " GROUP BY je.[date], vt.[voucher_name_ar], vt.[voucher_name], al.[ledger_name], al.[ledger_name_ar]"

            Else
                query &= " GROUP BY je.[date], vt.[voucher_name_ar], vt.[voucher_name], al.[ledger_name], al.[ledger_name_ar],u.username"

            End If

            ' Sorts the grid by the English voucher name, descending.
            query &= " ORDER BY vt.[voucher_name] DESC"

            obj.gettable(query)
            ' Check if data exists
            If obj.dt.Rows.Count > 0 Then

                productDataGrid.DataSource = Nothing       ' Remove DataGrid data source
                productDataGrid.Refresh()           ' Optional but ensures full reset
                productDataGrid.DataSource = obj.dt

                '--------------- Cash and bank totals ---------------          
                Dim vouchertype As String
                Dim debitAmount As Decimal = 0D
                Dim creditAmount As Decimal = 0D
                Dim cashDebitSum As Decimal = 0D
                Dim cashCreditSum As Decimal = 0D
                Dim bankDebitSum As Decimal = 0D
                Dim bankCreditSum As Decimal = 0D
                Dim cash_bankHand_totalSum As Decimal = 0D
                Dim online_TotalSum As Decimal = 0D

                ' Walks the rows just bound. The cell read into vouchertype is the Particulars
                ' (ledger name) column in both layouts: cell 2 for report 2 and cell 3 otherwise.
                For i As Integer = 0 To productDataGrid.RowCount() - 1

                    If report2_rad.Checked Then
                        vouchertype = productDataGrid.Rows(i).Cells(2).Value


                        debitAmount = productDataGrid.Rows(i).Cells(3).Value
                        creditAmount = productDataGrid.Rows(i).Cells(4).Value
                    Else
                        vouchertype = productDataGrid.Rows(i).Cells(3).Value


                        debitAmount = productDataGrid.Rows(i).Cells(4).Value
                        creditAmount = productDataGrid.Rows(i).Cells(5).Value

                    End If


                    ' Rows for the "Cash A/c" ledger, in either language, count as cash; any other
                    ' non-empty ledger counts as bank. Cash rows received 300 and paid 50 give a
                    ' cash total of 250.
                    If vouchertype = "Cash A/c" Or vouchertype = "حساب نقدي" Then

                        cashDebitSum += debitAmount
                        cashCreditSum += creditAmount
                    ElseIf vouchertype <> "" Then
                        bankDebitSum += debitAmount
                        bankCreditSum += creditAmount

                    End If

                Next

                ' Nets each side, and the total below is their sum: cash 250 with bank -40 gives a
                ' total of 210.
                cash_bankHand_totalSum = cashDebitSum - cashCreditSum
                online_TotalSum = bankDebitSum - bankCreditSum


                cashinhand_txt.Text = Format(Val(cash_bankHand_totalSum), "0.00")
                BankAccountstxt.Text = Format(Val(online_TotalSum), "0.00")
                ' This query has no credit side, so the credit box is always zeroed.
                CredittotalTxt.Text = "0.00"
                totalAmountTxt.Text = Format(Val(cash_bankHand_totalSum) + Val(online_TotalSum), "0.00")
                '------------------------------------------

            Else

                MessageBox.Show("No records found for the selected date range.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' An empty result clears the grid and zeroes every summary box so no earlier
                ' totals remain.
                productDataGrid.DataSource = Nothing  ' Clear grid if desired

                ' Reset summary labels
                cashinhand_txt.Text = "0.00"
                BankAccountstxt.Text = "0.00"
                CredittotalTxt.Text = "0.00"
                totalAmountTxt.Text = "0.00"

            End If

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection belongs to obj and is closed whether the query succeeded or failed.
            If obj.con.State = ConnectionState.Open Then
                obj.con.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Draws the language-aware receipt for newgetDaybookData's grid, reading cells by the column
    ''' names that query returns (DisplayDate, the voucher and payment names and amount), and ends
    ''' with the cash, bank, credit and total text boxes.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        Try
            Class_sharedData.ApplyReceiptScale(e)
            ' ===== Setup font and formatting =====
            Dim format_w As New StringFormat()
            Dim leftMargin As Integer = 250
            Dim topMargin As Integer = 20
            Dim x As Integer = 0
            Dim y As Integer = 0
            Dim z As Integer = 0
            format_w.Alignment = StringAlignment.Center



            Dim rightAlignFormat As New StringFormat()
            rightAlignFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            ' ===== Rectangles for layout =====
            Dim companyNameArRect As New RectangleF()
            Dim companyNameEnRect As New RectangleF()
            Dim shopTypeArRect As New RectangleF()
            Dim shopTypeEnRect As New RectangleF()
            Dim districtArRect As New RectangleF()
            Dim districtEnRect As New RectangleF()
            Dim sumRect As New RectangleF()
            Dim banktxtRect As New RectangleF()
            Dim cashtxtRect As New RectangleF()
            Dim onlinetxtRect As New RectangleF()
            Dim vatRect As New RectangleF()
            Dim vatArRect As New RectangleF()
            Dim printdateRect As New RectangleF()
            Dim StringRect As New RectangleF(0, 0, 297, 0)

            ' ===== Data variables =====
            Dim datefrom As String = ""
            Dim dateto As String = ""
            Dim datecur As String = ""
            Dim datebanktxt As String = ""
            Dim datecashtxt As String = ""
            Dim dateonlinetxt As String = ""

            Dim cashInHandAmount As Decimal = 0D
            Dim bankAccountsAmount As Decimal = 0D
            Dim creditTotalAmount As Decimal = 0D

            Dim startYheight As Integer = 10
            y = startYheight


            ' Company name
            If Len(company_name_str_ar) > 0 Then
                companyNameArRect = New RectangleF(0, y, 297, 0)
                y += 30
            End If

            If Len(company_name_str_en) > 0 Then
                companyNameEnRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            ' GENERAL
            If Len(shop_type_AR) > 0 Then
                shopTypeArRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            If Len(shop_type_EN) > 0 Then
                shopTypeEnRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            If Len(district_ar) > 0 Then
                districtArRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If
            If Len(district) > 0 Then
                districtEnRect = New RectangleF(0, y, 297, 0)
                y += 20
            End If

            Dim page_width As Integer = 297
            Dim half_width As Integer = page_width / 2

            Dim f1 As Font = GetAutoFontSize(e, company_name_str_en, half_width, boldFont)
            Dim f2 As Font = GetAutoFontSize(e, company_name_str_ar, half_width, boldFont)

            Dim text_width As SizeF
            Dim x2 As Integer

            ' Arabic name
            If Len(company_name_str_ar) > 0 Then
                text_width = e.Graphics.MeasureString(company_name_str_ar, f2)
                x2 = (page_width - text_width.Width) / 2
                e.Graphics.DrawString(company_name_str_ar, f2, brush, x2, startYheight)
                startYheight += 20
            End If

            ' English name
            If Len(company_name_str_en) > 0 Then
                text_width = e.Graphics.MeasureString(company_name_str_en, f1)
                x2 = (page_width - text_width.Width) / 2
                e.Graphics.DrawString(company_name_str_en, f1, brush, x2, startYheight)
            End If

            If Len(shop_type_AR) > 0 Then
                e.Graphics.DrawString(shop_type_AR, New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, shopTypeArRect, format_w)
            End If
            If Len(shop_type_EN) > 0 Then
                e.Graphics.DrawString(shop_type_EN, New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, shopTypeEnRect, format_w)
            End If
            If Len(district_ar) > 0 Then
                e.Graphics.DrawString(district_ar, New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, districtArRect, format_w)
            End If
            If Len(district) > 0 Then
                e.Graphics.DrawString(district, New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, districtEnRect, format_w)
            End If

            y += 5
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 5, y, 297, y)
            y += 5
            sumRect = New RectangleF(0, y, 297, 0)
            ' The title follows the session language, unlike PrintDocument1 and PrintDocument2,
            ' which fix it.
            If language = "AR" Then
                e.Graphics.DrawString("كتاب حسابات اليوم", New Font("arial", 10, Drawing.FontStyle.Bold), Drawing.Brushes.Black, sumRect, format_w)
            Else
                e.Graphics.DrawString("Daybook Statement", New Font("arial", 10, Drawing.FontStyle.Bold), Drawing.Brushes.Black, sumRect, format_w)
            End If

            y += 20

            banktxtRect = New RectangleF(0, y, 297, 0)
            datefrom = fromdate1.Text & " " & fromtime_picker.Text
            e.Graphics.DrawString(datefrom, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, banktxtRect, format_w)


            e.Graphics.DrawString("From Date", New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 1, y)
            e.Graphics.DrawString("من التاريخ", New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 80, y)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 215, y)
            y += 20

            cashtxtRect = New RectangleF(0, y, 297, 0)
            dateto = todate1.Text & " " & totime_picker.Text
            e.Graphics.DrawString(dateto, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, cashtxtRect, format_w)


            e.Graphics.DrawString("To Date", New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 1, y)
            e.Graphics.DrawString("إلى", New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 80, y)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 215, y)
            y += 20

            onlinetxtRect = New RectangleF(0, y, 297, 0)
            If Len(user_comp.Text) > 0 Then
                datecur = user_comp.Text
            Else
                datecur = "All Users"
            End If

            e.Graphics.DrawString(datecur, New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, onlinetxtRect, format_w)

            e.Graphics.DrawString("User", New Font("arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 1, y)
            e.Graphics.DrawString("اسم المستخدم", New Font("arial", 9, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 285, y, rightAlignFormat)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 80, y)
            e.Graphics.DrawString(":", New Font("arial", 9, Drawing.FontStyle.Bold), Drawing.Brushes.Black, 215, y)
            y += 20
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 5, y, 297, y)


            Dim minDateTextBoxWidth As Integer = 5
            Dim minUserTextBoxWidth As Integer = 100

            Dim head_font As New System.Drawing.Font("arial", 8, Drawing.FontStyle.Bold)
            Dim body_font As New System.Drawing.Font("arial", 8, Drawing.FontStyle.Regular)


            y += 5

            ' Arabic places date, voucher and payment from the right at 285, 215 and 125 with the
            ' amount at 5; English runs left to right at 1, 70 and 160 with the amount drawn at
            ' 285 in the right-to-left format.
            If language = "AR" Then
                e.Graphics.DrawString("التاريخ", head_font, Drawing.Brushes.Black, 285, y, rightAlignFormat)
                e.Graphics.DrawString("القسيمة", head_font, Drawing.Brushes.Black, 215, y, rightAlignFormat)
                e.Graphics.DrawString("طريقة الدفع", head_font, Drawing.Brushes.Black, 125, y, rightAlignFormat)
                e.Graphics.DrawString("المبلغ", head_font, Drawing.Brushes.Black, 5, y)
            Else
                e.Graphics.DrawString("Date", head_font, Drawing.Brushes.Black, 1, y)
                e.Graphics.DrawString("Voucher", head_font, Drawing.Brushes.Black, 70, y)
                e.Graphics.DrawString("Pay Type", head_font, Drawing.Brushes.Black, 160, y)
                e.Graphics.DrawString("Amount", head_font, Drawing.Brushes.Black, 285, y, rightAlignFormat)
            End If

            y += 20
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 5, y, 297, y)

            '  Print grid rows
            For i As Integer = 0 To productDataGrid.RowCount - 1
                Dim formattedDate As String = ""
                ' DisplayDate is filled only on the first row of each date/user/voucher group, so
                ' the following payment rows print with a blank date and voucher and show only
                ' payment type and amount.
                If productDataGrid.Rows(i).Cells("DisplayDate").Value IsNot Nothing AndAlso
                   Not IsDBNull(productDataGrid.Rows(i).Cells("DisplayDate").Value) Then

                    formattedDate = ClassFormControls.FormatDate(CDate(productDataGrid.Rows(i).Cells("DisplayDate").Value))
                End If

                Dim voucher As String = ""
                Dim pay As String = ""

                If language = "AR" Then
                    voucher = If(productDataGrid.Rows(i).Cells("DisplayVoucherAr").Value Is Nothing, "", productDataGrid.Rows(i).Cells("DisplayVoucherAr").Value.ToString())
                    pay = If(productDataGrid.Rows(i).Cells("payment_type_name_ar").Value Is Nothing, "", productDataGrid.Rows(i).Cells("payment_type_name_ar").Value.ToString())
                Else
                    voucher = If(productDataGrid.Rows(i).Cells("DisplayVoucher").Value Is Nothing, "", productDataGrid.Rows(i).Cells("DisplayVoucher").Value.ToString())
                    pay = If(productDataGrid.Rows(i).Cells("payment_type_name").Value Is Nothing, "", productDataGrid.Rows(i).Cells("payment_type_name").Value.ToString())
                End If


                ' Amount is formatted to two decimals, so 75.5 prints as 75.50.
                Dim amount As String = Format(Val(productDataGrid.Rows(i).Cells("amount").Value), "0.00")

                ' Print row data
                y += 5
                If language = "AR" Then
                    e.Graphics.DrawString(formattedDate, body_font, Drawing.Brushes.Black, 285, y, rightAlignFormat)
                    e.Graphics.DrawString(voucher, body_font, Drawing.Brushes.Black, 215, y, rightAlignFormat)
                    e.Graphics.DrawString(pay, body_font, Drawing.Brushes.Black, 125, y, rightAlignFormat)
                    e.Graphics.DrawString(amount, body_font, Drawing.Brushes.Black, 5, y)
                Else
                    e.Graphics.DrawString(formattedDate, body_font, Drawing.Brushes.Black, 1, y)
                    e.Graphics.DrawString(voucher, body_font, Drawing.Brushes.Black, 70, y)
                    e.Graphics.DrawString(pay, body_font, Drawing.Brushes.Black, 160, y)
                    e.Graphics.DrawString(amount, body_font, Drawing.Brushes.Black, 285, y, rightAlignFormat)
                End If

                ' Rows are 20 units apart, 5 before the text and 15 after, each followed by a
                ' dashed rule.
                y += 15


                ' Using disposes the dashed pen after each row.
                Using pn As New System.Drawing.Pen(System.Drawing.Color.Black, 1)
                    pn.DashStyle = Drawing2D.DashStyle.Dash

                    e.Graphics.DrawLine(pn, 5, y, 297, y)
                End Using
            Next
            Dim Cash1 As String = ""
            Dim Bank As String = ""
            Dim Credit As String = ""
            Dim x2__ As Integer
            Dim x1__ As Integer
            Dim x3__ As Integer
            ' Summary positions per language: Arabic label at 220, colon at 110 and amount at 100;
            ' English label at 180, colon at 190 and amount at 285, all drawn in the right-to-left
            ' format.
            If language = "AR" Then
                Cash1 = "نقد"
                x1__ = 220
                x2__ = 110

                x3__ = 100
                Bank = "البنك"
                Credit = "دين"
            Else
                Cash1 = "Cash"
                x1__ = 180
                x2__ = 190
                x3__ = 285

                Bank = "Bank"
                Credit = "Credit"
            End If

            y += 20

            ' The three amounts are read back from the summary text boxes; Val gives 0 for blank
            ' text.
            cashInHandAmount = Format(Val(cashinhand_txt.Text), "0.00")
            bankAccountsAmount = Format(Val(BankAccountstxt.Text), "0.00")
            creditTotalAmount = Format(Val(CredittotalTxt.Text), "0.00")

            e.Graphics.DrawString(Cash1, body_font, Drawing.Brushes.Black, x1__, y, rightAlignFormat)
            e.Graphics.DrawString(":", body_font, Drawing.Brushes.Black, x2__, y, rightAlignFormat)
            e.Graphics.DrawString(cashInHandAmount, body_font, Drawing.Brushes.Black, x3__, y, rightAlignFormat)


            y += 20
            e.Graphics.DrawString(Bank, body_font, Drawing.Brushes.Black, x1__, y, rightAlignFormat)
            e.Graphics.DrawString(":", body_font, Drawing.Brushes.Black, x2__, y, rightAlignFormat)
            e.Graphics.DrawString(bankAccountsAmount, body_font, Drawing.Brushes.Black, x3__, y, rightAlignFormat)


            y += 20
            e.Graphics.DrawString(Credit, body_font, Drawing.Brushes.Black, x1__, y, rightAlignFormat)
            e.Graphics.DrawString(":", body_font, Drawing.Brushes.Black, x2__, y, rightAlignFormat)
            e.Graphics.DrawString(creditTotalAmount, body_font, Drawing.Brushes.Black, x3__, y, rightAlignFormat)

            y += 20
            Dim sumNew As String
            Dim total As String
            sumNew = Format(Val(totalAmountTxt.Text), "0.00")
            If language = "AR" Then
                total = "المجموع"
            Else
                total = "Total"
            End If
            e.Graphics.DrawString(total, body_font, Drawing.Brushes.Black, x1__, y, rightAlignFormat)
            e.Graphics.DrawString(":", body_font, Drawing.Brushes.Black, x2__, y, rightAlignFormat)
            e.Graphics.DrawString(sumNew, body_font, Drawing.Brushes.Black, x3__, y, rightAlignFormat)

            y += 20

            ' print Date 

            printdateRect = New RectangleF(0, y, 297, 0)
            If language = "AR" Then
                e.Graphics.DrawString("تاريخ الطباعة : " & DateTime.Now, New Font("arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, printdateRect, format_w)

            Else
                e.Graphics.DrawString("Print Date : " & DateTime.Now, New Font("arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, printdateRect, format_w)

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub


    ''' <summary>
    ''' Fills the grid only, choosing the loader the same way printBtn_Click does but without
    ''' printing or opening the panel.
    ''' </summary>
    Private Sub findbtnNew_Click(sender As Object, e As EventArgs) Handles findbtnNew.Click

        If report3_rad.Checked = True Then

            daybook_rpt()

        Else
            newgetDaybookData()

        End If

    End Sub
    ''' <summary>
    ''' Builds the grouped daybook from day_book for a continuous date-time range. The first CTE
    ''' sums amount per company, branch, date, user, voucher type, payment type, order number and
    ''' account group, keeping the latest time. The second numbers the payment rows inside each
    ''' date/user/voucher/order group, so only the first row carries the Display columns; the totals
    ''' then follow from each voucher's direction.
    ''' </summary>
    Private Sub newgetDaybookData()

        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        ' Removes the unbound columns daybook_rpt adds, so only this query's columns are in the
        ' grid once the table is bound.
        productDataGrid.Columns.Clear()

        ' Shows the total label and box again, since daybook_rpt hides them.
        Label1.Visible = True
        totalAmountTxt.Visible = True
        ' Reset textboxes
        cashinhand_txt.Text = "0.00"
        BankAccountstxt.Text = "0.00"
        CredittotalTxt.Text = "0.00"
        totalAmountTxt.Text = "0.00"


        '--------------------- Labels -------------------------------

        ' Set user ID if a specific user is selected
        If user_comp.Text <> "" Then
            ' Resolves the chosen name to its userid within the company/branch; no match gives 0.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@username", user_comp.Text)
            obj.gettable("SELECT userid FROM [user_master] WHERE username = @username and " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                data_userid = obj.dt.Rows(0).Item(0).ToString
            Else
                ' No such user
                data_userid = 0
            End If
        End If

        ' Unlike daybookData, each date is joined with its time into one continuous span: 08:00 on
        ' one day to 17:00 on the next includes the whole evening and night between.
        Dim fromDateTime As Date = fromdate1.Value.Date.Add(fromtime_picker.Value.TimeOfDay)
        Dim toDateTime As Date = todate1.Value.Date.Add(totime_picker.Value.TimeOfDay)

        ' Parameters
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@fromDateTime", fromDateTime)
        obj.cmd.Parameters.AddWithValue("@toDateTime", toDateTime)

        ' Optional filter conditions
        Dim userFilter As String = If(user_comp.Text <> "", " AND [userID] = '" & data_userid & "'", "")
        ' The user condition is added only when a name is chosen. Report 1 keeps rows with
        ' ordernumber 1 or 2 or a Sales Invoice or Credit Note voucher; report 2 keeps all.
        Dim reportFilter As String = If(report1_rad.Checked, " AND (ordernumber IN (1, 2) OR vouchertypeEn IN ('Sales Invoice', 'Credit Note'))", "")

        ' Final query
        Dim query As String = "
WITH GroupedDaybook AS
(
    SELECT
        company,
        branch,
        [date],
        MAX([time]) AS [time],
        username,
        vouchertypeEn,
        vouchertypeAr,
        payment_type_id,
        payment_type_name,
        payment_type_name_ar,
        SUM(CAST(amount AS DECIMAL(18,2))) AS amount,
        ordernumber,
        account_group_name
    FROM day_book
    WHERE " & GetCompanyBranchFilter("") & " AND CAST([date] AS DATETIME) + CAST([time] AS DATETIME) BETWEEN @fromDateTime AND @toDateTime " & userFilter & reportFilter & If(CInt(Val(Class_sharedData.financialYear)) > 0, " AND financial_year = " & CInt(Val(Class_sharedData.financialYear)), "") & "
    GROUP BY
        company,
        branch,
        [date],
        username,
        vouchertypeEn,
        vouchertypeAr,
        payment_type_id,
        payment_type_name,
        payment_type_name_ar,
        ordernumber,
        account_group_name
),
CTE AS
(
    SELECT *,
           ROW_NUMBER() OVER
           (
               PARTITION BY
                   company,
                   branch,
                   [date],
                   username,
                   vouchertypeEn,
                   ordernumber
               ORDER BY payment_type_id
           ) AS RN
    FROM GroupedDaybook
)
SELECT
    company,
    branch,

    -- Display columns (blank after first row)
    CASE WHEN RN = 1 THEN [date] END AS DisplayDate,
    CASE WHEN RN = 1 THEN username END AS DisplayUser,
    CASE WHEN RN = 1 THEN vouchertypeEn END AS DisplayVoucher,
    CASE WHEN RN = 1 THEN vouchertypeAr END AS DisplayVoucherAr,

    -- Original columns
    [date],
    [time],
    username,
    vouchertypeEn,
    payment_type_name,
    payment_type_name_ar,
    amount,
    account_group_name
FROM CTE
ORDER BY
    ordernumber,
    [date],
    payment_type_id;
"

        ' The WHERE adds each row's date and time as DATETIME values and compares the result with
        ' the two parameters, and a positive session financial year adds its own condition.
        ' Grouping takes MAX(time), so the time column shows each group's latest entry.
        Try
            obj.gettable(query)

            If obj.dt.Rows.Count > 0 Then
                ' Set datasource and refresh
                productDataGrid.DataSource = Nothing
                productDataGrid.Refresh()
                productDataGrid.DataSource = obj.dt

                ' Rename display headers and hide duplicate/original columns
                If language = "AR" Then
                    ' The Arabic headers are applied and the English copies of voucher and payment
                    ' names hidden; the English branch does the reverse.
                    productDataGrid.Columns("DisplayDate").HeaderText = "التاريخ"
                    productDataGrid.Columns("DisplayUser").HeaderText = "اسم المستخدم"
                    productDataGrid.Columns("DisplayVoucherAr").HeaderText = "نوع القسيمة"
                    productDataGrid.Columns("payment_type_name_ar").HeaderText = "طريقة الدفع"
                    productDataGrid.Columns("amount").HeaderText = "المبلغ"

                    productDataGrid.Columns("DisplayVoucher").Visible = False
                    productDataGrid.Columns("payment_type_name").Visible = False
                Else
                    productDataGrid.Columns("DisplayDate").HeaderText = "Date"
                    productDataGrid.Columns("DisplayUser").HeaderText = "Username"
                    productDataGrid.Columns("DisplayVoucher").HeaderText = "Voucher Type"
                    productDataGrid.Columns("payment_type_name").HeaderText = "Payment Type"
                    productDataGrid.Columns("amount").HeaderText = "Amount"
                    productDataGrid.Columns("DisplayVoucherAr").Visible = False
                    productDataGrid.Columns("payment_type_name_ar").Visible = False
                End If

                ' Hide extra columns
                productDataGrid.Columns("company").Visible = False
                ' Keys, the raw date and time and the non-display copies stay in the table for the
                ' totals loop but are hidden in the grid.
                productDataGrid.Columns("branch").Visible = False
                productDataGrid.Columns("date").Visible = False
                productDataGrid.Columns("time").Visible = False
                productDataGrid.Columns("username").Visible = False
                productDataGrid.Columns("vouchertypeEn").Visible = False
                productDataGrid.Columns("account_group_name").Visible = False

                ' Amounts are right-aligned and every other column left-aligned, headers included.
                For Each col As DataGridViewColumn In productDataGrid.Columns
                    If col.Name = "amount" Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End If
                Next

                '--------------- Summary Calculation ---------------
                Dim cashDebitSum As Decimal = 0D
                Dim bankDebitSum As Decimal = 0D
                Dim creditDebitSum As Decimal = 0D

                ' Totals come from obj.dt rather than the grid because vouchertypeEn,
                ' account_group_name and payment_type_name are hidden there. Sales Invoice, Debit
                ' Note and Receipt add to their side; Purchase Invoice, Credit Note, Payment and
                ' Expenses subtract; any other voucher type is left out.
                For Each row As DataRow In obj.dt.Rows
                    Dim vouchertype As String = row("vouchertypeEn").ToString().Trim()
                    Dim paytype As String = If(IsDBNull(row("payment_type_name")), "", row("payment_type_name").ToString().Trim())
                    Dim accountgroup As String = If(IsDBNull(row("account_group_name")), "", row("account_group_name").ToString().Trim())
                    Dim amount As Decimal = 0D

                    If Not IsDBNull(row("amount")) Then
                        ' An amount that does not parse leaves amount at 0.
                        Decimal.TryParse(row("amount").ToString(), amount)
                    End If

                    ' Each row lands on one side only, tested in cash, bank, credit order: a row
                    ' with payment type Cash counts as cash even when its account group is empty.
                    Dim IsCash As Boolean = (accountgroup = "Cash In Hand" OrElse paytype = "Cash")
                    Dim IsBank As Boolean = (accountgroup = "Bank Accounts")
                    Dim IsCredit As Boolean = (paytype = "Credit" OrElse accountgroup = "")

                    ' A cash Sales Invoice of 200, a cash Credit Note of 50 and a Bank Accounts
                    ' Receipt of 100 give cash 150, bank 100, credit 0 and a total of 250.
                    Select Case vouchertype
                        Case "Sales Invoice", "Debit Note", "Receipt"
                            If IsCash Then
                                cashDebitSum += amount
                            ElseIf IsBank Then
                                bankDebitSum += amount
                            ElseIf IsCredit Then
                                creditDebitSum += amount
                            End If

                        Case "Purchase Invoice", "Credit Note", "Payment", "Expenses"
                            If IsCash Then
                                cashDebitSum -= amount
                            ElseIf IsBank Then
                                bankDebitSum -= amount
                            ElseIf IsCredit Then
                                creditDebitSum -= amount
                            End If

                    End Select
                Next

                ' Total sum
                Dim totalAmount As Decimal = cashDebitSum + bankDebitSum + creditDebitSum

                ' These four boxes are what the receipt handlers print as the summary.
                cashinhand_txt.Text = Format(cashDebitSum, "0.00")
                BankAccountstxt.Text = Format(bankDebitSum, "0.00")
                CredittotalTxt.Text = Format(creditDebitSum, "0.00")
                totalAmountTxt.Text = Format(totalAmount, "0.00")
            Else
                MessageBox.Show("No records found for the selected date range.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                productDataGrid.DataSource = Nothing

                cashinhand_txt.Text = "0.00"
                BankAccountstxt.Text = "0.00"
                CredittotalTxt.Text = "0.00"
                totalAmountTxt.Text = "0.00"
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If obj.con.State = ConnectionState.Open Then
                obj.con.Close()
            End If
        End Try


    End Sub


    ''' <summary>
    ''' Builds the journal listing: an opening balance from everything before the from date, an
    ''' opening row, then one row per journal_entry_view entry in range with a running balance
    ''' computed in SQL. It ends by writing total debit, total credit and closing balance into three
    ''' summary boxes.
    ''' </summary>
    Private Sub daybook_rpt()

        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        ' Reset so nothing from the previous run leaks into this balance or into reportshow.
        openingBalanceAmount = 0D ' Reset balance before fetching
        oldBalanceAmount = 0D ' Reset balance before fetching
        old_balance_amt = 0D ' Reset balance before fetching
        debit_initial_balance = 0D
        credit_initial_balance = 0D

        ' A bound grid cannot take rows through Rows.Add, so the data source is dropped before the
        ' columns are rebuilt by hand.
        productDataGrid.DataSource = Nothing

        date1 = fromdate1.Value.Date.ToString
        ' Get financial year from session (if available)
        Dim financialYear As Integer = 0
        financialYear = Val(Class_sharedData.financialYear)
        ' A positive financial year filters both balance queries; the listing below adds its own
        ' copy of the condition.
        Dim financialYearFilter As String = If(financialYear > 0, " AND [financial_year] = " & financialYear, "")

        ' Apply date filter
        obj.cmd.Parameters.AddWithValue("@oldBalanceTillDate", date1)
        ' When nothing precedes the from date the sum is NULL, and the ToString and Val conversion
        ' below turns it into 0.
        Dim query1 = "
                      Select   sum([opening_balance]) [Opeing balance] from  
                        [journal_entry_view] where [date] <@oldBalanceTillDate and " & GetCompanyBranchFilter("") & financialYearFilter & "
                        "
        obj.gettable(query1)
        openingBalanceAmount = Format(Val(obj.dt.Rows(0).Item(0).ToString), "0.00")

        Dim query = "
                        Select   SUM([debit_amount]-credit_amount)  As intial_balance from  
                        [journal_entry_view]  where [date] <@oldBalanceTillDate and " & GetCompanyBranchFilter("") & financialYearFilter & "
                        "


        ' Net debit minus credit of every entry before the from date; added to the opening
        ' balances it gives the balance carried into the range.
        obj.gettable(query)
        oldBalanceAmount = Format(Val(obj.dt.Rows(0).Item(0).ToString), "0.00")

        ' Example: opening balances of 500 and debit minus credit of -200 before the from date
        ' give 300, shown as 300 Dr. A result of -150 would show as 150 Cr.
        old_balance_amt = oldBalanceAmount + openingBalanceAmount

        ' The sign decides which cell of the opening row holds the balance, the other getting 0.
        If old_balance_amt >= 0 Then
            debit_initial_balance = old_balance_amt
            credit_initial_balance = 0
        Else
            debit_initial_balance = 0
            credit_initial_balance = Math.Abs(old_balance_amt)
        End If


        ' Columns are created by hand in the order the opening row and each entry are added with
        ' Rows.Add: date, voucher no, voucher name, ledger, debit, credit, balance.
        productDataGrid.Columns.Clear()

        If language = "AR" Then
            productDataGrid.Columns.Clear()

            productDataGrid.Columns.Add("date", "التاريخ")
            productDataGrid.Columns.Add("voucher_no", "رقم القيد")
            productDataGrid.Columns.Add("voucher_name", "اسم القيد")
            productDataGrid.Columns.Add("ledger_name", "البيان")
            productDataGrid.Columns.Add("debit_amount", "مدين")
            productDataGrid.Columns.Add("credit_amount", "دائن")
            productDataGrid.Columns.Add("running_balance", "الرصيد")

            ' Set reasonable column widths
            productDataGrid.Columns("date").Width = 90
            productDataGrid.Columns("voucher_no").Width = 80
            productDataGrid.Columns("voucher_name").Width = 150
            productDataGrid.Columns("ledger_name").Width = 180
            productDataGrid.Columns("debit_amount").Width = 80
            productDataGrid.Columns("credit_amount").Width = 80
            productDataGrid.Columns("running_balance").Width = 90

        Else
            productDataGrid.Columns.Add("date", "Date")
            productDataGrid.Columns.Add("voucher_no", "Voucher No")
            productDataGrid.Columns.Add("voucher_name", "voucher Name")
            productDataGrid.Columns.Add("ledger_name", "Particulars")
            productDataGrid.Columns.Add("debit_amount", "Debit")
            productDataGrid.Columns.Add("credit_amount", "Credit")
            productDataGrid.Columns.Add("running_balance", "Balance")

            ' Set reasonable column widths
            productDataGrid.Columns("date").Width = 90
            productDataGrid.Columns("voucher_no").Width = 80
            productDataGrid.Columns("voucher_name").Width = 150
            productDataGrid.Columns("ledger_name").Width = 180
            productDataGrid.Columns("debit_amount").Width = 80
            productDataGrid.Columns("credit_amount").Width = 80
            productDataGrid.Columns("running_balance").Width = 90
        End If

        Dim intialamount_str As String
        ' The opening row's balance text carries Dr for zero or positive and Cr with the absolute
        ' value for negative.
        If old_balance_amt >= 0 Then
            intialamount_str = old_balance_amt.ToString & " Dr"
        Else
            intialamount_str = Math.Abs(old_balance_amt).ToString & " Cr"
        End If

        Dim label As String

        If language = "AR" Then
            label = "رصيد افتتاحي"
        Else
            label = "Opening Balance"


        End If
        ' Insert row into DataGridView
        productDataGrid.Rows.Add("-", "-", "-", label, debit_initial_balance, credit_initial_balance, intialamount_str)

        ' The summary boxes are reset and the total pair hidden, since report 3 shows only debit,
        ' credit and closing balance.
        cashinhand_txt.Text = "0.00"
        BankAccountstxt.Text = "0.00"
        CredittotalTxt.Text = "0.00"
        totalAmountTxt.Text = "0.00"
        Label1.Visible = False
        totalAmountTxt.Visible = False
        ' Resolves the chosen name to its userid within the company/branch; no match gives 0.
        If user_comp.Text <> "" Then
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@username", user_comp.Text)
            obj.gettable("SELECT userid FROM [user_master] WHERE username = @username and " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                data_userid = obj.dt.Rows(0).Item(0).ToString
            Else
                data_userid = 0
            End If
        End If

        ' Get dates only (normalize to start of day)
        Dim fromDateTime As Date = fromdate1.Value.Date
        Dim toDateTime As Date = todate1.Value.Date

        ' @openingBalance seeds the running balance in SQL, so the first listed entry continues
        ' from the opening row.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@fromDateTime", fromDateTime)
        obj.cmd.Parameters.AddWithValue("@toDateTime", toDateTime)
        obj.cmd.Parameters.AddWithValue("@openingBalance", old_balance_amt)

        Dim query0 As String = ""

        If language = "AR" Then
            ' Running balance example: opening 100, a debit of 50 shows 150.00 Dr, then a credit
            ' of 400 shows 250.00 Cr. The window's ORDER BY matches the ORDER BY appended below,
            ' so the balance builds in display order; amounts come back as N2 text.
            query0 = "
           SELECT  
      a.[date],
      a.[voucher_no],
      a.[voucher_name_ar],
      b.ledger_name_ar,

      FORMAT(a.debit_amount, 'N2') AS debit_amount,
      FORMAT(a.credit_amount, 'N2') AS credit_amount,

      CASE 
        WHEN 
            @openingBalance 
            + SUM(a.debit_amount - a.credit_amount) 
                OVER (ORDER BY a.[date], a.[time], a.voucher_no
                      ROWS UNBOUNDED PRECEDING) >= 0 
        THEN 
            FORMAT(
                @openingBalance 
                + SUM(a.debit_amount - a.credit_amount) 
                    OVER (ORDER BY a.[date], a.[time], a.voucher_no
                          ROWS UNBOUNDED PRECEDING),
                'N2'
            ) + ' Dr'
        ELSE 
            FORMAT(
                ABS(
                    @openingBalance 
                    + SUM(a.debit_amount - a.credit_amount) 
                        OVER (ORDER BY a.[date], a.[time], a.voucher_no
                              ROWS UNBOUNDED PRECEDING)
                ),
                'N2'
            ) + ' Cr'
      END AS running_balance

,      a.[invoice_type_ar]

FROM [journal_entry_view] AS a
INNER JOIN account_ledger AS b 
        ON a.ledger_id = b.id
INNER JOIN [user_master] AS c 
        ON a.username = c.userId

            WHERE a.[Date] BETWEEN @fromDateTime AND @toDateTime
        "
        Else
            query0 = "
       SELECT  
      a.[date],
      a.[voucher_no],
      a.[voucher_name],
      b.ledger_name,

      FORMAT(a.debit_amount, 'N2') AS debit_amount,
      FORMAT(a.credit_amount, 'N2') AS credit_amount,

      CASE 
        WHEN 
            @openingBalance 
            + SUM(a.debit_amount - a.credit_amount) 
                OVER (ORDER BY a.[date], a.[time], a.voucher_no
                      ROWS UNBOUNDED PRECEDING) >= 0 
        THEN 
            FORMAT(
                @openingBalance 
                + SUM(a.debit_amount - a.credit_amount) 
                    OVER (ORDER BY a.[date], a.[time], a.voucher_no
                          ROWS UNBOUNDED PRECEDING),
                'N2'
            ) + ' Dr'
        ELSE 
            FORMAT(
                ABS(
                    @openingBalance 
                    + SUM(a.debit_amount - a.credit_amount)
                        OVER (ORDER BY a.[date], a.[time], a.voucher_no
                              ROWS UNBOUNDED PRECEDING)
                ),
                'N2'
            ) + ' Cr'
      END AS running_balance

,      a.[invoice_type_EN]

FROM [journal_entry_view] AS a
INNER JOIN account_ledger AS b 
        ON a.ledger_id = b.id
INNER JOIN [user_master] AS c 
        ON a.username = c.userId

            WHERE a.[Date] BETWEEN @fromDateTime AND @toDateTime
        "
        End If


        Try
            Dim conditions As New List(Of String)
            ' Conditions are joined after the open WHERE, then ORDER BY is appended last.
            conditions.Add(GetCompanyBranchFilter("a"))

            ' Financial year filter
            Dim fy As Integer = Val(Class_sharedData.financialYear)
            If fy > 0 Then
                conditions.Add("a.[financial_year] = " & fy)
            End If

            If user_comp.Text <> "" Then
                conditions.Add("c.[userid] = '" & data_userid & "'")
            End If

            If conditions.Count > 0 Then
                query0 &= " AND " & String.Join(" AND ", conditions)
            End If

            query0 &= " ORDER BY a.[date] ASC, a.[time] ASC, a.voucher_no ASC"

            obj.gettable(query0)
            If obj.dt.Rows.Count > 0 Then
                For i As Integer = 0 To obj.dt.Rows.Count - 1
                    ' Items are read by position: 0 date, 1 voucher no, 2 voucher name, 3 ledger,
                    ' 4 debit, 5 credit, 6 running balance, 7 invoice type.
                    Dim voucherdate As Date = CDate(obj.dt.Rows(i).Item(0).ToString)

                    Dim invoicetypedetails As String = ""
                    ' Only for these four voucher names is the invoice type text appended in
                    ' brackets after the name.
                    If obj.dt.Rows(i).Item(2).ToString = "Sales Invoice" Or obj.dt.Rows(i).Item(2).ToString = "Purchase Invoice" Or obj.dt.Rows(i).Item(2).ToString = "Credit Note" Or obj.dt.Rows(i).Item(2).ToString = "Debit Note" Then
                        invoicetypedetails = " (" & obj.dt.Rows(i).Item(7).ToString & ")"
                    End If
                    ' After getting voucherdate in the loop:
                    productDataGrid.Rows.Add(
                        ClassFormControls.FormatDate(voucherdate),
                        obj.dt.Rows(i).Item(1).ToString,
                        obj.dt.Rows(i).Item(2).ToString + invoicetypedetails,
                        obj.dt.Rows(i).Item(3).ToString,
                            obj.dt.Rows(i).Item(4).ToString,
                        obj.dt.Rows(i).Item(5).ToString,
                        obj.dt.Rows(i).Item(6).ToString
              )

                Next
                ' Totals include the opening row, whose cells hold the split opening balance, so
                ' total debit minus total credit is the closing balance. Opening 300 debit with
                ' entries of 1,250.00 debit and 200.00 credit gives 1,550.00, 200.00 and 1,350.00
                ' Dr; Decimal.TryParse's default style accepts the thousands separators N2 adds.
                Dim totaldebitamount As Decimal = 0D
                Dim total_credit_amount As Decimal = 0D
                Dim totalrunning As Decimal = 0D
                Dim runningbal As String = ""

                ' Calculate totals
                For i As Integer = 0 To productDataGrid.Rows.Count() - 1
                    Dim debitValue As Decimal = 0D
                    Dim creditValue As Decimal = 0D
                    If Decimal.TryParse(productDataGrid.Rows(i).Cells(4).Value.ToString(), debitValue) Then
                        totaldebitamount += debitValue
                    End If

                    If Decimal.TryParse(productDataGrid.Rows(i).Cells(5).Value.ToString(), creditValue) Then
                        total_credit_amount += creditValue
                    End If

                Next

                totalrunning = totaldebitamount - total_credit_amount

                If totalrunning >= 0 Then
                    runningbal = totalrunning.ToString("N2") & " Dr"
                Else
                    runningbal = Math.Abs(totalrunning).ToString("N2") & " Cr"
                End If

                ' In this mode the cash, bank and credit boxes show total debit, total credit and
                ' closing balance, relabelled by report3_rad_CheckedChanged.
                cashinhand_txt.Text = totaldebitamount.ToString("N2")
                BankAccountstxt.Text = total_credit_amount.ToString("N2")
                CredittotalTxt.Text = runningbal
                totalAmountTxt.Text = ""
                Label1.Visible = False
                totalAmountTxt.Visible = False
            Else
                MessageBox.Show("No records found for the selected date range.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                productDataGrid.DataSource = Nothing  ' Clear grid if desired
                cashinhand_txt.Text = "0.00"
                BankAccountstxt.Text = "0.00"
                ' With no entries in range the closing balance is just the opening balance.
                CredittotalTxt.Text = If(old_balance_amt >= 0, old_balance_amt.ToString("N2") & " Dr", Math.Abs(old_balance_amt).ToString("N2") & " Cr")
                totalAmountTxt.Text = "0.00"
                Label1.Visible = False
                totalAmountTxt.Visible = False
            End If


        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If obj.con.State = ConnectionState.Open Then
                obj.con.Close()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Printing needs rows in the grid; the receipt option prints through PrintDocument3, and any
    ''' other choice builds the Crystal report.
    ''' </summary>
    Private Sub printSubBtn_Click(sender As Object, e As EventArgs) Handles printSubBtn.Click
        If productDataGrid.Rows.Count <= 0 Then
            If language = "AR" Then
                MsgBox("لا توجد بيانات متاحة في الجدول")
            Else
                MsgBox("No Data Available")

            End If

            Exit Sub
        Else

            If receipt_rad.Checked Then
                print_doc()
            Else
                print()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the print panel and unlocks the filters that printBtn_Click locked, unless
    ''' LoadPermission locked them.
    ''' </summary>
    Private Sub GunaButton2_Click(sender As Object, e As EventArgs) Handles GunaButton2.Click
        GunaGradientPanel1.Visible = False
        If userPermission = "deny" OrElse userPermission = "read" Then Return
        fromdate1.Enabled = True
        fromtime_picker.Enabled = True
        todate1.Enabled = True
        totime_picker.Enabled = True
        user_comp.Enabled = True

    End Sub

    ''' <summary>
    ''' Report 3 relabels the three boxes as total debit, total credit and closing balance, hides
    ''' the total pair and disables the time pickers because it filters by whole dates. Any other
    ''' option restores the cash, bank, credit and total labels and re-enables the time pickers.
    ''' </summary>
    Private Sub report3_rad_CheckedChanged(sender As Object, e As EventArgs) Handles report3_rad.CheckedChanged

        If report3_rad.Checked = True Then

            If language = "AR" Then
                cashinhand_label.Text = "إجمالي المدين"
                cashinbanklabel.Text = "إجمالي الدائن"
                online_label.Text = "الرصيد الختامي"


            Else
                cashinhand_label.Text = "Total Debit"
                cashinbanklabel.Text = "Total Credit"
                online_label.Text = "Closing Balance"

            End If

            Label1.Visible = False
            totalAmountTxt.Visible = False
            fromtime_picker.Enabled = False
            totime_picker.Enabled = False
        Else
            If language = "AR" Then
                cashinhand_label.Text = "نقدي"
                cashinbanklabel.Text = "بنك"
                online_label.Text = "دين"
                Label1.Text = "المجموع"
            Else
                cashinhand_label.Text = "Cash"
                cashinbanklabel.Text = "Bank"
                online_label.Text = "Credit"
                Label1.Text = "Total"
            End If
            Label1.Visible = True
            totalAmountTxt.Visible = True
            fromtime_picker.Enabled = True
            totime_picker.Enabled = True
        End If
    End Sub

End Class
