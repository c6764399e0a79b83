' Shows deleted sales or purchase invoices from a chosen date range in Crystal Reports. The
' preview button checks invoice_mode and sets a record selection formula on the shared report
' form's viewer. It then calls the matching loader, which picks an Arabic or English layout,
' applies logon, closes any shown report, passes both dates as parameters and shows the viewer.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class Deleted_sales_invoice_rpt
    Private Sub Deleted_sales_invoice_rpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Priviewbtn_Click(sender As Object, e As EventArgs) Handles Priviewbtn.Click
        If (invoice_mode.Text = "Sales") Then
            ' Records whose deleted_date falls between the two picker values, inclusive at both
            ' ends, are kept. The dates are placed in the formula as text for DateValue to parse.
            report.CrystalReportViewer1.SelectionFormula = " {deleted_Sales_invoice.deleted_date} >= DateValue('" & Trim(fromdate.Value) & "') and {deleted_Sales_invoice.deleted_date} <= DateValue('" & Trim(todate.Value) & "')"
            reportshow()
        Else
            ' Any mode text other than exactly "Sales" takes this purchase branch.
            report.CrystalReportViewer1.SelectionFormula = " {deleted_purchase_invoice.deleted_date} >= DateValue('" & Trim(fromdate.Value) & "') and {deleted_purchase_invoice.deleted_date} <= DateValue('" & Trim(todate.Value) & "')"
            reportshow1()
        End If
    End Sub
    Sub reportshow()

        Try
            Dim MyReportDocument As New ReportDocument()

            ' Load the Crystal Report 
            If (inventory_management.ToolStripStatusLabel5.Text = "AR") Then
                ' Only the exact status text "AR" selects the Arabic layout; any other value falls
                ' back to English.
                MyReportDocument.Load(Application.StartupPath & "\reports\deleted_sales_invoice_AR.rpt")
            Else
                MyReportDocument.Load(Application.StartupPath & "\reports\deleted_sales_invoice_EN.rpt")
            End If

            ' Logon is applied before the viewer's previous report is closed and before parameters
            ' are set.
            ClassCrystalReport.ApplyReportLogon(MyReportDocument)
            ' Prepare Crystal Report Object 
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            MyReportDocument.SetParameterValue("fromdate", fromdate.Value)
            MyReportDocument.SetParameterValue("todate", todate.Value)

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = MyReportDocument
            report.CrystalReportViewer1.Visible = True
            report.Show()
            'show it up 

        Catch ex As Exception
            ' Any failure, such as a missing report file, ends here under a "Connection Error"
            ' title, and the report form is not shown.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub
    ''' <summary>
    ''' Follows the same steps as reportshow, but loads the purchase invoice layouts.
    ''' </summary>
    Sub reportshow1()

        Try
            Dim MyReportDocument As New ReportDocument()

            ' Load the Crystal Report 
            If (inventory_management.ToolStripStatusLabel5.Text = "AR") Then
                MyReportDocument.Load(Application.StartupPath & "\reports\Deleted_purchase_invoice_AR.rpt")
            Else
                MyReportDocument.Load(Application.StartupPath & "\reports\Deleted_purchase_invoice_EN.rpt")
            End If

            ClassCrystalReport.ApplyReportLogon(MyReportDocument)
            ' Prepare Crystal Report Object 
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            MyReportDocument.SetParameterValue("fromdate", fromdate.Value)
            MyReportDocument.SetParameterValue("todate", todate.Value)

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = MyReportDocument
            report.CrystalReportViewer1.Visible = True
            report.Show()
            'show it up 

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only this form closes; the report form stays open.
        Me.Close()
    End Sub
End Class
