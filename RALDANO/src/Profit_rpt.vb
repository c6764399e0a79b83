' A profit report form: the user picks a date range and one of three layouts (per invoice, per
' item or chart), and the form shows the matching Crystal Reports file in the shared report viewer
' form. The search button first builds a selection formula that limits rows by date, by company,
' by branch when data is not shared, and by financial year when one is set. It puts that formula
' on the viewer and then calls reportshow, which loads the file, applies logon, sets the date
' parameters and makes the document the viewer's source. User, language and company values are
' copied from Class_sharedData into fields, and the language setting decides both the report file
' and the thread's UI culture and input language.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class Profit_rpt
    Dim obj As New Class1

    ' Shared variables
    Private UserId As String
    Private username As String
    Private language As String

    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        ' Shared values are read here and again in Profit_rpt_Load, so changes made in
        ' Class_sharedData after construction are picked up before the form shows.
        InitializeSharedData()
    End Sub

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language

        MainFormShared = Class_sharedData.MainForm

        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' An empty CompanyId only triggers a field refresh; the returned filter text itself comes
        ' from Class_db_selection, not from these fields.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Public Sub reportshow()
        Try

            Dim report As New ReportDocument

            ' The chart layout has only an English file, so it is loaded whatever the language.
            If invoice_wise_rad.Checked = True Then

                If language = "AR" Then
                    'print
                    report.Load(Application.StartupPath & "\reports\Profit_Ar_inv.rpt")
                Else
                    'print Eng
                    report.Load(Application.StartupPath & "\reports\Profit_EN_inv.rpt")
                End If

            ElseIf item_wise_rad.Checked = True Then

                If language = "AR" Then
                    'print
                    report.Load(Application.StartupPath & "\reports\Profit_Ar.rpt")
                Else
                    'print Eng
                    report.Load(Application.StartupPath & "\reports\Profit_EN.rpt")
                End If

            ElseIf chartRadio.Checked = True Then
                'print
                report.Load(Application.StartupPath & "\reports\Profit_EN_chart.rpt")

            End If


            ' Apply database logon info from centralized class
            ClassCrystalReport.ApplyReportLogon(report)

            ClassCrystalReport.CloseShownReport(RALDANO.report.CrystalReportViewer1, report)

            ' These parameters take the pickers' displayed text in the format set by
            ' ApplyDateFormat, while the selection formula uses FormatCrystalReportsDate on the
            ' picker values.
            report.SetParameterValue("fromdate", fromdate.Text)
            report.SetParameterValue("todate", todate.Text)

            RALDANO.report.CrystalReportViewer1.RefreshReport()
            RALDANO.report.CrystalReportViewer1.ReportSource = report
            RALDANO.report.CrystalReportViewer1.Visible = True
            RALDANO.report.Show()

        Catch ex As Exception
            ' Every failure in loading, logon or parameter setting ends here, under the same title
            ' whatever the cause.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub

    Private Sub Profit_rpt_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The culture and input language are set again on close, so the thread keeps the user's
        ' language after this form is gone.
        If language = "AR" Then
            languageAR()
        Else
            languageEN()
        End If
    End Sub

    Private Sub themes()
        ' Style form buttons
        ClassThemeManager.StyleReportFormButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormButtons(exitbtn, "exit")

        ' Style form with header and body
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub

    Private Sub Profit_rpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        ' Apply date format using ClassFormControls
        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")
        themes()
        If language = "AR" Then
            languageAR()
        Else
            languageEN()
        End If

        ' Only the first column of the first row is shown; with no matching settings row,
        ' vat_status keeps its existing text.
        obj.gettable("select [Vat_apply_type] FROM [settings] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            vat_status.Text = obj.dt.Rows(0)(0).ToString
        End If

    End Sub


    Sub languageEN()
        '2-Set the Current Language to English
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            ' Index 0 (English) and index 1 (Arabic) depend on the order of installed input
            ' languages; with only one installed, index 1 throws and the catch shows a message.
            System.Windows.Forms.InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Sub languageAR()
        '1-Set the Current Language to Arabic
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")
            System.Windows.Forms.InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        ' Format dates for Crystal Reports using ClassFormControls
        Dim fromdate_Report_Parameter As String = ClassFormControls.FormatCrystalReportsDate(Me.fromdate.Value)
        Dim todate_Report_Parameter As String = ClassFormControls.FormatCrystalReportsDate(Me.todate.Value)

        ' Each later filter is appended with " and ", so the date range always stays the first
        ' condition.
        Dim selectionFormula As String = "Date({profit.date}) >= Date(" & fromdate_Report_Parameter & ") and Date({profit.date}) <= Date(" & todate_Report_Parameter & ")"

        ' Val turns a non-numeric id into 0. For example, CompanyId "3", BranchId "2" and
        ' DataSharing "No" add "and {profit.company} = 3 and {profit.branch} = 2".
        If DataSharing = "No" Then
            ' Getting invoices only for selected company and branch
            selectionFormula = selectionFormula & " and {profit.company} = " & Val(CompanyId) & " and {profit.branch} = " & Val(BranchId)
        Else
            ' Getting invoices only for selected company
            selectionFormula = selectionFormula & " and {profit.company} = " & Val(CompanyId)
        End If

        ' An empty or non-numeric year gives 0, so no year clause is added and every financial
        ' year is included.
        Dim financialYear As Integer = CInt(Val(Class_sharedData.financialYear))
        If financialYear > 0 Then
            selectionFormula = selectionFormula & " and {profit.financial_year} = " & financialYear
        End If

        ' The formula is set on the viewer before reportshow assigns the newly loaded document as
        ' its source.
        RALDANO.report.CrystalReportViewer1.SelectionFormula = selectionFormula
        reportshow()
    End Sub

End Class
