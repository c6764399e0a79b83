''' <summary>
''' Totals the service charges and VAT of travel-agency sales over a chosen date range and prints
''' them through a Crystal Report in Arabic or English. On load it copies the session values and
''' ticks the report language that matches the user's language. Printing runs getdetails, which puts
''' the sums into two text boxes, then reportshow, which reads those boxes as report parameters, so
''' the order of these two calls matters.
''' </summary>
Public Class travelsTaxreport
    Dim obj As New Class1
    Dim ar_cultur As New System.Globalization.CultureInfo("ar-sa")
    Dim en_cultur As New System.Globalization.CultureInfo("en-gb")
    Dim from_datefilter As Date
    Dim to_datefilter As Date
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String

    ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub travelsTaxreport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ClassFormControls.ApplyDateFormat(fromdate1, "date")
        ClassFormControls.ApplyDateFormat(todate1, "date")

        If language = "AR" Then
            arabic_comp.Checked = True
        Else
            english_comp.Checked = True
        End If
    End Sub
    Private Sub previewbtn_old_Click(sender As Object, e As EventArgs) Handles previewbtn_old.Click

        ' Only fills the two total boxes and shows no report.
        getdetails()


    End Sub

    Private Sub getdetails()
        ' Both bounds are inclusive: from midnight of the first day to the last second of the
        ' last, as invoices are stored with their time of day.
        from_datefilter = fromdate1.Value.Date
        ' For example, a to-date picked as day D becomes 23:59:59 on D.
        to_datefilter = todate1.Value.Date.AddDays(1).AddSeconds(-1)

        ' The command object is reused between queries, so its parameters are cleared first to
        ' stop earlier values from piling up.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@fromDate", from_datefilter)
        obj.cmd.Parameters.AddWithValue("@toDate", to_datefilter)

        ' Only rows with a positive service charge are summed, so VAT on sales without a service
        ' charge is left out of the VAT total.
        obj.gettable("SELECT  sum([service_charge_amt]),sum(sale_vat_amt)    FROM [sales_travel_agency]   where ([service_charge_amt])>0  and  [date]>=@fromDate and [date]<= @toDate ")


        ' SUM over no matching rows still returns one row of NULLs, which Val turns into 0, so an
        ' empty range shows zeros.
        service_amt_txt.Text = (Val(obj.dt.Rows(0).Item(0).ToString))
        vat_txt.Text = (Val(obj.dt.Rows(0).Item(1).ToString))

    End Sub
    Private Sub printbtn3_Click(sender As Object, e As EventArgs) Handles printbtn3.Click
        ' reportshow catches its own errors, so this handler only reports failures from the query.
        Try
            getdetails()
            reportshow()

        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Sub reportshow()
        Try
            Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
            rptDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' The ticked language picks the layout file; Load always ticks one of the two.
            If arabic_comp.Checked Then
                rptDoc.Load(Application.StartupPath & "\reports\item_vat_rpt_AR_travel.rpt")

            ElseIf english_comp.Checked Then
                rptDoc.Load(Application.StartupPath & "\reports\item_vat_rpt_EN_travel.rpt")
            End If

            ClassCrystalReport.ApplyReportLogon(rptDoc)
            ' Clears whatever the shared viewer is showing before the new document is attached.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            ' The dates go to the report as the pickers' displayed text, and the totals as the
            ' text-box strings.
            rptDoc.SetParameterValue("fromdate", fromdate1.Text)
            rptDoc.SetParameterValue("todate", todate1.Text)
            rptDoc.SetParameterValue("sales_amount", service_amt_txt.Text)
            rptDoc.SetParameterValue("sales_tax", vat_txt.Text)
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True
            report.Show()


        Catch myerror As Exception
            MsgBox("Error: " + myerror.Source + ": " + myerror.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
