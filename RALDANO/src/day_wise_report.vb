' Loads one of four sales Crystal Reports, chosen by radio buttons, and shows it in the viewer on
' the shared report form. On load the form defaults to daily sales and looks up the current user's
' permission for this screen, which can disable the display button. Clicking display sets a
' date-range selection formula on the viewer first, then reportshow loads the report, logs on and
' attaches the document.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class day_wise_report
    Dim obj As New Class1
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The period radio button picks the .rpt file from the reports folder beside the executable,
    ''' and any load or logon error ends in the catch below.
    ''' </summary>
    Sub reportshow()
        Try
            Dim rptCryDoc As New ReportDocument

            If sales_rad.Checked = True Then
                If day_rad.Checked = True Then
                    rptCryDoc.Load(Application.StartupPath & "\reports\Daily_sales.rpt")
                ElseIf month_rad.Checked = True Then
                    rptCryDoc.Load(Application.StartupPath & "\reports\monthly_sales.rpt")
                ElseIf quarter_rad.Checked = True Then
                    rptCryDoc.Load(Application.StartupPath & "\reports\quaterly_sales.rpt")
                ElseIf year_rad.Checked = True Then
                    rptCryDoc.Load(Application.StartupPath & "\reports\yearly_sales.rpt")
                End If
            ElseIf purch_rad.Checked = True Then
            End If

            ClassCrystalReport.ApplyReportLogon(rptCryDoc)

            ' Any report already shown is closed before the new document is attached to the same
            ' viewer.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = rptCryDoc
            report.CrystalReportViewer1.Visible = True
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub day_wise_report_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sales_rad.Checked = True
        day_rad.Checked = True
        ' Apostrophes in the status-bar username are doubled, so O'Neil becomes O''Neil inside the
        ' N'' literal.
        obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= N'" + inventory_management.ToolStripStatusLabel3.Text.Replace("'", "''") + "' and a.[screen_name]='day_wise_rpt'")

        ' Only the first row counts, and with no row or with "full permission" the button stays
        ' enabled.
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "deny" Then
                display_btn.Enabled = False
            ElseIf obj.dt.Rows(0)(0).ToString = "read" Then
                display_btn.Enabled = False
            ElseIf obj.dt.Rows(0)(0).ToString = "modify" Then
                display_btn.Enabled = False
            ElseIf obj.dt.Rows(0)(0).ToString = "full permission" Then
            End If
        Else

        End If
    End Sub

    Private Sub display_btn_Click(sender As Object, e As EventArgs) Handles display_btn.Click
        ' The range includes both picker dates, so sales dated on either end are kept.
        report.CrystalReportViewer1.SelectionFormula = "{sales_invoice.date} >= DateValue('" & Trim(fromdate.Value) & "') and {sales_invoice.date} <= DateValue('" & Trim(todate.Value) & "')"
        reportshow()
    End Sub
End Class
