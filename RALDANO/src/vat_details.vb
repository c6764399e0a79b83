' Lets the user pick a date range, an invoice type and a period grouping, then shows a VAT
' transaction report in the viewer on the shared report form. On load it caches session values,
' makes sure the tax_reports view carries a financial_year column, and reads the VAT apply type
' from settings. The search button builds a Crystal selection formula and sets it on the viewer,
' then calls reportshow. reportshow loads the .rpt file chosen by language and period and binds it
' to that viewer. tax_status is filled at load and later passed as a report parameter, so Load
' must run before any search.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class vat_details

    Dim obj As New Class1
    Dim tax_status As String

    Dim ar_cultur As New System.Globalization.CultureInfo("ar-sa")
    Dim en_cultur As New System.Globalization.CultureInfo("en-gb")


    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Passes through to Class_db_selection; the clause returned here scopes the settings query in
    ''' Load to the current company and branch.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
    Private Sub themes()
        ClassThemeManager.StyleReportFormButtons(searchBtn, "display")

        ClassThemeManager.StyleReportFormButtons(exitbtn, "exit")

        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub
    ''' <summary>
    ''' OBJECT_DEFINITION yields NULL when the view is missing, so an empty result and DBNull both
    ''' trigger a rebuild. A definition without financial_year also triggers one, because
    ''' searchBtn_Click may filter on that column. Any error is swallowed so the form still opens.
    ''' </summary>
    Private Sub EnsureTaxReportsView()
        Try
            Dim tableDef As DataTable = obj.gettable("SELECT OBJECT_DEFINITION(OBJECT_ID(N'[dbo].[tax_reports]')) AS def")
            Dim updateView As Boolean = False

            If tableDef Is Nothing OrElse tableDef.Rows.Count = 0 OrElse IsDBNull(tableDef.Rows(0)("def")) Then
                updateView = True
            Else
                Dim defText As String = tableDef.Rows(0)("def").ToString()
                If defText.IndexOf("financial_year", StringComparison.OrdinalIgnoreCase) < 0 Then
                    updateView = True
                End If
            End If

            If updateView Then
                Dim update As New UpdateClass6_create_table
                update.tax_reports()
            End If
        Catch
            ' ignore view reconciliation errors; report will still attempt to load
        End Try
    End Sub

    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' The view check runs before the settings query and before any report can be requested.
    ''' </summary>
    Private Sub vat_details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")

        EnsureTaxReportsView()

        sales_rad.Checked = True
        daily_rad.Checked = True
        themes()
        ' If settings has no matching row, tax_status stays Nothing and that is what the report
        ' parameter later receives.
        obj.gettable("select  [Vat_apply_type] FROM [settings] where " & Me.GetCompanyBranchFilter())
        If obj.dt.Rows.Count > 0 Then
            tax_status = obj.dt.Rows(0).Item(0).ToString


        End If

    End Sub
    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        Try
            Dim filter As String = ""
            Dim fromDateText As String = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
            Dim toDateText As String = ClassFormControls.FormatCrystalReportsDate(todate.Value)
            ' Wrapping both sides in Date() compares only the date part, so both ends of the range
            ' are inclusive whatever time is stored.
            filter = "Date({tax_reports.date}) >= Date(" & fromDateText & ") and Date({tax_reports.date}) <= Date(" & toDateText & ")"
            ' Val reads a leading number from the shared year string; text it cannot parse gives
            ' 0, and then no year clause is added.
            Dim yearFilterValue As Integer = CInt(Val(Class_sharedData.financialYear))
            If yearFilterValue > 0 Then
                filter &= " and {tax_reports.financial_year} = " & yearFilterValue
            End If

            ' If no invoice-type radio is checked, no mode clause is added and every invoice mode
            ' is included.
            If (sales_rad.Checked) Then
                filter += " and {tax_reports.invoice_mode_EN} ='Sales'"
            ElseIf (purch_rad.Checked) Then
                filter += " and {tax_reports.invoice_mode_EN} ='Purchase'"
            ElseIf (purchase_return_rad.Checked) Then
                filter += " and {tax_reports.invoice_mode_EN} ='Purchase Return'"
            ElseIf (sales_return_rad.Checked) Then
                filter += " and {tax_reports.invoice_mode_EN} ='Sales Return'"
            End If

            report.CrystalReportViewer1.SelectionFormula = filter
            reportshow()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub


    ''' <summary>
    ''' The file name comes from two choices: language picks the AR or EN variant, and the checked
    ''' period radio picks daily, monthly, quarterly or yearly.
    ''' </summary>
    Public Sub reportshow()
        Try
            Dim objrpt As New ReportDocument

            ' Only the exact value "AR" selects Arabic layouts; any other language falls to the EN
            ' files.
            If (language = "AR") Then
                If (daily_rad.Checked) Then
                    objrpt.Load(Application.StartupPath & "\reports\Daily_transaction_Rpt_AR.rpt")
                ElseIf (month_rad.Checked) Then
                    objrpt.Load(Application.StartupPath & "\reports\monthly_transaction_Rpt_AR.rpt")
                ElseIf (quarterly_Rad.Checked) Then
                    objrpt.Load(Application.StartupPath & "\reports\quaterly_transaction_Rpt_AR.rpt")

                ElseIf (yearly_rad.Checked) Then
                    objrpt.Load(Application.StartupPath & "\reports\yearly_transaction_Rpt_AR.rpt")

                End If
            Else

                If (daily_rad.Checked) Then
                    objrpt.Load(Application.StartupPath & "\reports\Daily_transaction_Rpt_EN.rpt")
                ElseIf (month_rad.Checked) Then
                    objrpt.Load(Application.StartupPath & "\reports\monthly_transaction_Rpt_EN.rpt")
                ElseIf (quarterly_Rad.Checked) Then
                    objrpt.Load(Application.StartupPath & "\reports\quaterly_transaction_Rpt_EN.rpt")

                ElseIf (yearly_rad.Checked) Then
                    objrpt.Load(Application.StartupPath & "\reports\yearly_transaction_Rpt_EN.rpt")

                End If
            End If
            ' Logon details are applied to the new document before the report already shown in the
            ' viewer is closed and replaced.
            ClassCrystalReport.ApplyReportLogon(objrpt)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            ' The parameter value comes from the settings row read in Load.
            objrpt.SetParameterValue("tax_status", tax_status)
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = objrpt
            report.CrystalReportViewer1.Visible = True

            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub
End Class
