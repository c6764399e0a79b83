' Windows form that lets the user pick a date range and a transactional or summary layout, then
' loads the matching Arabic or English Crystal Reports file, passes the dates and financial year,
' and shows it in the shared report viewer form. On load it copies session context from
' Class_sharedData, calls ClassFinancialYearClosing.EnsureSchema, checks the trial-balance stored
' procedure and sets the default date range before theming. Each run checks the procedure
' definition again before loading the report. Errors while building the report are shown in a
' message box, while errors from the procedure check and from the optional parameter are
' swallowed.
Imports Newtonsoft.Json
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.Data
Imports RALDANO.ClassUser
Imports Npgsql
Imports Microsoft.VisualBasic.Logging
Imports System.Data.SqlTypes
Imports System.Drawing.Printing
Public Class Trial_Balance_Report
    Dim obj As New Class1
    Dim UserId, username, language As String
    Dim MainFormShared As Form

    ' Company / branch context
    Private CompanyId As String
    Private BranchId As String

    ''' <summary>
    ''' Refreshed from Class_sharedData.financialYear on load and before each run; Val then CInt
    ''' turns text such as "2024" into 2024 and non-numeric or empty text into 0.
    ''' </summary>
    Private FinancialYearId As Integer = 0

    ' Active financial year-closing context for this form
    Private FyStartDate As DateTime = DateTime.MinValue
    Private FyEndDate As DateTime = DateTime.MinValue
    Private FyIsClosed As Boolean = False
    ''' <summary>
    ''' Read only by themes(); while it stays empty, no financial-year suffix is added to the
    ''' captions.
    ''' </summary>
    Private FyLabel As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing

        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch filter condition for SQL WHERE clauses.
    ''' </summary>
    ''' <param name="tableAlias">Optional table alias (e.g., "t." for transactions table)</param>
    ''' <returns>SQL WHERE clause condition string</returns>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Delegates entirely to Class_db_selection, passing the alias through unchanged.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click

        reportshow()

    End Sub


    Sub reportshow()

        Try
            ' Only the date parts are compared, so time of day is ignored and equal dates pass.
            If fromdate.Value.Date > todate.Value.Date Then
                Dim msg = If(language = "AR", "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!", "From Date cannot be later than To Date!")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                fromdate.Focus()
                Return
            End If

            ' Ensure SP supports the financialYear parameter
            EnsureStoredProcedureExists()

            Dim cryRpt As New ReportDocument

            ' When format2_comb is checked the transactional layout is used, otherwise the summary
            ' one; only an exact "AR" picks the Arabic file, and any other language value gets
            ' English.
            If format2_comb.Checked = True Then
                If language = "AR" Then
                    cryRpt.Load(Application.StartupPath & "\reports\TrialBalance_transactional_Report_ar.rpt")
                Else
                    cryRpt.Load(Application.StartupPath & "\reports\TrialBalance_transactional_Report_en.rpt")
                End If

            Else
                If language = "AR" Then
                    cryRpt.Load(Application.StartupPath & "\reports\TrialBalance_summary_Report_ar.rpt")
                Else
                    cryRpt.Load(Application.StartupPath & "\reports\TrialBalance_summary_Report_en.rpt")
                End If
            End If

            ' Apply database logon to the report
            ClassCrystalReport.ApplyReportLogon(cryRpt)
            ' Closes whatever report the viewer currently holds before the new document is
            ' attached.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' Set financialYear before refresh (prefer setting parameter by name)
            FinancialYearId = CInt(Val(Class_sharedData.financialYear))


            ' Dates go to the report as yyyy-MM-dd text, so the fifth of January becomes
            ' "…-01-05".
            Dim fromDateStr As String = fromdate.Value.ToString("yyyy-MM-dd")
            Dim toDateStr As String = todate.Value.ToString("yyyy-MM-dd")
            cryRpt.SetParameterValue("@fromDate", fromDateStr)
            cryRpt.SetParameterValue("@toDate", toDateStr)

            ' Unlike the two date parameters, which throw into the Catch if the report lacks them,
            ' the financial year is set only when the report defines it.
            SetReportParamIfExists(cryRpt, "@financialYear", FinancialYearId)

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = cryRpt


            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()

        Catch ex As Exception
            ' Any failure in loading, logon or parameter setting ends here, and the viewer is not
            ' shown.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Sets a Crystal Reports parameter value by name (supports names with or without the leading '@').
    ''' </summary>
    Private Sub SetReportParamIfExists(doc As CrystalDecisions.CrystalReports.Engine.ReportDocument, paramName As String, val As Object)
        ' Names match without a leading '@' and ignoring case, so "@financialYear" matches a field
        ' named "financialyear"; only the first match is set, and any exception leaves the
        ' parameter unset.
        Try
            If doc Is Nothing OrElse doc.DataDefinition Is Nothing OrElse doc.DataDefinition.ParameterFields Is Nothing Then Return
            Dim shortName = paramName.TrimStart("@"c)
            For Each p As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition In doc.DataDefinition.ParameterFields
                Dim pname = p.ParameterFieldName.TrimStart("@"c)
                If String.Equals(pname, shortName, StringComparison.OrdinalIgnoreCase) Then
                    ' A Nothing value is sent as an empty string.
                    doc.SetParameterValue(p.ParameterFieldName, If(val Is Nothing, "", val))
                    Return
                End If
            Next
        Catch ex As Exception
            ' ignore
        End Try
    End Sub

    ''' <summary>
    ''' Ensure sp_TrialBalance exists and contains the @financialYear parameter.
    ''' If not present or outdated, recreate via UpdateClass9StoreProceedures.
    ''' </summary>
    Private Sub EnsureStoredProcedureExists()
        Try
            ' OBJECT_DEFINITION yields NULL when the procedure does not exist, so def becomes ""
            ' and needsCreate stays True.
            Dim qCheck = "SELECT OBJECT_DEFINITION(OBJECT_ID(N'[dbo].[sp_TrialBalance]')) AS def"
            Dim dt As DataTable = obj.gettable(qCheck)

            Dim needsCreate As Boolean = True
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                Dim def = If(IsDBNull(dt.Rows(0)("def")), "", dt.Rows(0)("def").ToString())
                ' A plain substring test: any occurrence of the name in the definition text counts
                ' as the parameter being present.
                If def.IndexOf("@financialYear", StringComparison.OrdinalIgnoreCase) >= 0 Then
                    needsCreate = False
                End If
            End If

            If needsCreate Then
                Dim updater As New UpdateClass9StoreProceedures()
                ' Failures while recreating are swallowed, so reportshow carries on and may then
                ' fail on the report itself.
                updater.sp_TrialBalance()
            End If
        Catch ex As Exception
            ' ignore object existence issues
        End Try
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
        ' FY label suffix
        If Not String.IsNullOrEmpty(FyLabel) Then
            ' The language check here ignores case and treats Nothing as "", unlike the exact "AR"
            ' test in reportshow.
            Dim suffix As String = If(If(language, "").ToUpper() = "AR", $" (السنة المالية: {FyLabel})", $" (FY: {FyLabel})")
            ' The Contains checks stop the suffix being appended twice if themes runs more than
            ' once.
            If Not Headerlabel.Text.Contains(FyLabel) Then
                Headerlabel.Text = Headerlabel.Text.Trim() & suffix
            End If
            If Not Me.Text.Contains(FyLabel) Then
                Me.Text = Me.Text.Trim() & suffix
            End If
        End If
    End Sub

    Private Sub Trial_Balance_Report_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ---- Company / branch context ----
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id


        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")

        ClassFinancialYearClosing.EnsureSchema()
        EnsureStoredProcedureExists()

        FinancialYearId = CInt(Val(Class_sharedData.financialYear))

        ' Widening the limits to the full picker range first keeps the value assignments below
        ' from being rejected by limits set in the designer.
        fromdate.MinDate = DateTimePicker.MinimumDateTime
        fromdate.MaxDate = DateTimePicker.MaximumDateTime
        todate.MinDate = DateTimePicker.MinimumDateTime
        todate.MaxDate = DateTimePicker.MaximumDateTime

        Dim today = DateTime.Today
        ' Defaults to January 1 of the current year through today; on January 1 both pickers hold
        ' the same date.
        fromdate.Value = New DateTime(today.Year, 1, 1)
        todate.Value = today

        themes()

    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Empty handler; the layout choice is read only when reportshow runs.
    ''' </summary>
    Private Sub format2_comb_CheckedChanged(sender As Object, e As EventArgs) Handles format2_comb.CheckedChanged

    End Sub

    Private Sub format1_comb_CheckedChanged(sender As Object, e As EventArgs) Handles format1_comb.CheckedChanged

    End Sub

End Class
