''' <summary>
''' A Windows form that builds a filtered product-expiry report and shows it in the report form's
''' Crystal viewer. The radio options fill the from and to date pickers, the barcode box looks up a
''' product name when Enter is pressed, and the search button builds a record selection formula
''' before calling reportshow. Session values are copied into private fields in the constructor and
''' again on Load, and each entry point reloads them if CompanyId is still empty. reportshow picks
''' the Arabic or English layout by language, applies logon, passes the date parameters and shows
''' the viewer.
''' </summary>
Public Class ExpiryDateRpt
    Dim obj As New Class1

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' The returned text is used both in the SQL query run on barcode entry and as the start of the
    ''' Crystal selection formula, so it has to read as a complete condition in both places.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure shared data is loaded
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

        ' Use the centralized function from Class_db_selection
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function


    ' Shared data variables
    Private UserId As String
    Private UserName As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String


    ' Constructor to initialize shared data
    Public Sub New()
        InitializeComponent()
        ' Loading here means the fields are filled before any handler runs; Load then loads them
        ' again.
        InitializeSharedData()
    End Sub

    ' Method to initialize shared data
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub themes()

        ClassThemeManager.StyleReportFormButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormButtons(exitbtn, "exit")

        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub

    Private Sub ExpiryDateRpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initialize shared data
        InitializeSharedData()

        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")
        themes()

    End Sub

    ''' <summary>
    ''' Expects searchBtn to have set the viewer's SelectionFormula already; any exception ends up
    ''' in a message box rather than propagating.
    ''' </summary>
    Sub reportshow()
        Try
            ' Ensure shared data is loaded
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

            ' Create CrystalReport object references
            Dim rptobj As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            ' Load report file
            If language = "AR" Then
                rptobj.Load(Application.StartupPath & "\reports\ProductExpire_ar.rpt")
            Else
                rptobj.Load(Application.StartupPath & "\reports\ProductExpire_en.rpt")
            End If

            ' Apply logon information using the class function
            ClassCrystalReport.ApplyReportLogon(rptobj)

            ' Show the report
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' These parameters take the pickers' displayed Text, formatted on Load by
            ' ApplyDateFormat, whereas the selection formula uses each picker's Value.
            rptobj.SetParameterValue("fromdate", fromdate.Text)
            rptobj.SetParameterValue("todate", todate.Text)
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = rptobj
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Close()
    End Sub

    Private Sub barcodetxt_TextChanged(sender As Object, e As EventArgs) Handles barcodetxt.TextChanged

    End Sub

    Private Sub barcodetxt_KeyDown(sender As Object, e As KeyEventArgs) Handles barcodetxt.KeyDown
        Try
            ' Ensure shared data is loaded
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

            ' Only Enter triggers the lookup; single quotes in the barcode are doubled before it
            ' goes into the query text.
            If e.KeyCode = Keys.Return Then
                obj.gettable("SELECT * FROM [PRODUCT_master] WHERE barcode='" & barcodetxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter())
                If obj.dt.Rows.Count > 0 Then
                    productnametxt.Text = ""
                    ' Column index 2 of the first matching row is taken as the name; if no row
                    ' matches, the previous name stays in the box.
                    productnametxt.Text = obj.dt.Rows(0).Item(2).ToString()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub sevendaysRad_CheckedChanged(sender As Object, e As EventArgs) Handles sevendaysRad.CheckedChanged
        If sevendaysRad.Checked Then SetDateRange(7)
    End Sub

    Private Sub fifteendaysRad_CheckedChanged(sender As Object, e As EventArgs) Handles fifteendaysRad.CheckedChanged
        If fifteendaysRad.Checked Then SetDateRange(15)
    End Sub

    Private Sub thirtydaysRad_CheckedChanged(sender As Object, e As EventArgs) Handles thirtydaysRad.CheckedChanged
        If thirtydaysRad.Checked Then SetDateRange(30)
    End Sub

    ''' <summary>
    ''' Both pickers are checked so that searchBtn applies both bounds. For example, with days = 7
    ''' the range runs from today to seven days later.
    ''' </summary>
    Private Sub SetDateRange(days As Integer)
        ' Activate both checkboxes and set dates
        fromdate.Checked = True
        todate.Checked = True

        ' Set dates based on selected option
        fromdate.Value = Date.Today
        todate.Value = Date.Today.AddDays(days)
    End Sub

    ''' <summary>
    ''' Clearing fromdate drops the lower bound, so the search matches every record expiring on or
    ''' before today. This handler has no Checked test, so it also runs when the option is cleared.
    ''' </summary>
    Private Sub expiredRad_CheckedChanged(sender As Object, e As EventArgs) Handles expiredRad.CheckedChanged
        ' Expired option - only todate is checked and set to today
        fromdate.Checked = False
        todate.Checked = True
        todate.Value = Date.Today
    End Sub

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        ' Ensure shared data is loaded
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

        Dim fromDateStr As String = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
        Dim toDateStr As String = ClassFormControls.FormatCrystalReportsDate(todate.Value)
        Dim RecordSelectionFormula As String
        ' The company and branch filter comes first. Each date bound is added only when its picker
        ' is checked, so the expired option gives a single upper bound of today.
        RecordSelectionFormula = GetCompanyBranchFilter()

        If fromdate.Checked Then
            RecordSelectionFormula &= " and Date({Product_expire_records.expiredate}) >= Date(" & fromDateStr & ") "
        End If

        If todate.Checked Then
            RecordSelectionFormula &= " and Date({Product_expire_records.expiredate}) <= Date(" & toDateStr & ") "
        End If

        ' A blank barcode adds no condition, so every product in the date range is included.
        If barcodetxt.Text <> "" Then RecordSelectionFormula += " and {Product_expire_records.barcode} = '" & barcodetxt.Text.Replace("'", "''") & "' "

        ' The formula has to be on the viewer before reportshow loads and attaches the report.
        report.CrystalReportViewer1.SelectionFormula = RecordSelectionFormula
        reportshow()
    End Sub
End Class
