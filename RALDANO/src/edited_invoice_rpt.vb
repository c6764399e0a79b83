''' <summary>
''' Lets the user pick a date range and, optionally, an invoice number, then shows edited sales
''' invoices in the shared report form's viewer. Clicking preview first writes a Crystal Reports
''' selection formula onto that viewer, then reportshow loads the Arabic or English layout and
''' passes the same dates as report parameters. reportshow1 follows the same steps with the deleted
''' purchase invoice layouts. Load errors are reported in a message box instead of being raised.
''' </summary>
Public Class edited_invoice_rpt

    Private Sub Priviewbtn_Click(sender As Object, e As EventArgs) Handles Priviewbtn.Click

        ' With no invoice number, only the date range filters the rows.
        If inv_no_txt.Text = "" Then
            report.CrystalReportViewer1.SelectionFormula = " {Edited_Sales_invoice.date} >= DateValue('" & Trim(fromdate.Value) & "') and {Edited_Sales_invoice.date} <= DateValue('" & Trim(todate.Value) & "')"

        ElseIf inv_no_txt.Text <> "" Then
            ' Val reads the leading number, so "12a" gives 12 and "abc" gives 0; invariant culture
            ' keeps any decimal point as a period inside the formula.
            report.CrystalReportViewer1.SelectionFormula = "{Edited_Sales_invoice.invoice_no}=" & Val(inv_no_txt.Text).ToString(Globalization.CultureInfo.InvariantCulture) & " and {Edited_Sales_invoice.date} >= DateValue('" & Trim(fromdate.Value) & "') and {Edited_Sales_invoice.date} <= DateValue('" & Trim(todate.Value) & "')"

        End If


        reportshow()

    End Sub

    Sub reportshow()

        Try

            Dim report1 As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            ' The layout language follows the main form's status label: "AR" selects the Arabic
            ' file, and any other text selects English.
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                report1.Load(Application.StartupPath & "\reports\Edited_sales_invoice_AR.rpt")
            Else
                report1.Load(Application.StartupPath & "\reports\Edited_sales_invoice_EN.rpt")
            End If
            ClassCrystalReport.ApplyReportLogon(report1)

            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' These parameter names must match those defined in the report file.
            report1.SetParameterValue("fromdate", fromdate.Value)
            report1.SetParameterValue("todate", todate.Value)

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = report1

            report.CrystalReportViewer1.Visible = True

            report.Show()


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Sub reportshow1()

        Try

            Dim report1 As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            ' Same language choice as reportshow, applied to the deleted purchase invoice files.
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                report1.Load(Application.StartupPath & "\reports\Deleted_purchase_invoice_AR.rpt")
            Else
                report1.Load(Application.StartupPath & "\reports\Deleted_purchase_invoice_EN.rpt")
            End If

            ClassCrystalReport.ApplyReportLogon(report1)

            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            report1.SetParameterValue("fromdate", fromdate.Value)
            report1.SetParameterValue("todate", todate.Value)

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = report1

            report.CrystalReportViewer1.Visible = True

            report.Show()


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub edited_invoice_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Both pickers get the same "date" format so the from and to values display consistently.
        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
