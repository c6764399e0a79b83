' Lets the user pick a date range and previews the stock movement report for sales invoices dated
' within it. Clicking preview turns both picker values into a Crystal Reports selection formula on
' the shared report form's viewer, then calls reportshow. That loads the Arabic or English report
' file, applies the logon, replaces the viewer's source and shows the form.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Public Class stock_movement
    Private Sub stock_movement_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClassFormControls.ApplyDateFormat(fromdate, "date") 'The user can read the date based on the cultur
        ClassFormControls.ApplyDateFormat(todate, "date") 'The user can read the date based on the cultur
    End Sub
    Private Sub Priviewbtn_Click(sender As Object, e As EventArgs) Handles Priviewbtn.Click
        Dim fromdate_date As String = ClassFormControls.FormatDisplayDate(fromdate.Value)
        Dim todate_date As String = ClassFormControls.FormatDisplayDate(todate.Value)
        Try
            ' Both bounds are inclusive. The dates go in as text through DateValue, so
            ' FormatDisplayDate must return a form Crystal can parse.
            report.CrystalReportViewer1.SelectionFormula = " {Sales_invoice.date} >= DateValue('" & fromdate_date & "') and {Sales_invoice.date} <= DateValue('" & todate_date & "')"

            reportshow()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Public Sub reportshow()
        Try
            Dim myReportDocument As New ReportDocument

            ' Only the status text "AR" chooses the Arabic layout; any other value, even empty,
            ' falls back to English.
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                myReportDocument.Load(Application.StartupPath & "\reports\Stock_movement_AR.rpt")
            Else
                myReportDocument.Load(Application.StartupPath & "\reports\Stock_movement_EN.rpt")
            End If
            ClassCrystalReport.ApplyReportLogon(myReportDocument)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            report.CrystalReportViewer1.ReportSource = myReportDocument
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            report.Show()
        Catch ex As Exception
            ' Load, logon and viewer errors all end here.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click

    End Sub
End Class
