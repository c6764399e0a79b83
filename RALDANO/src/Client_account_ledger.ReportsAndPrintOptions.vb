' Builds and shows client or supplier account statements with Crystal Reports from the ledger
' form. reportshow_sp loads a given report file, fills its parameters from the selected client,
' the date pickers and the report-type radios, then either prints straight to the A4 printer or
' opens a maximized viewer. due_reportshow builds a dues summary across all clients of one ledger
' mode, feeding data either through report parameters or through a bound stored-procedure table.
' Every parameter goes through SetReportParamIfExists, so a report lacking a parameter simply
' skips it. The remaining handlers keep the three print-mode checkboxes exclusive and re-run
' datafetch on date or report-type changes, except while isLoading is set.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Class Client_account_ledger
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' reportPath is the full path of the .rpt file to load; the method needs a client already
    ''' resolved into ledgerIdtxt.
    ''' </summary>
    Private Sub reportshow_sp(ByVal reportPath As String)
        Try
            Dim ledgerId As Integer
            ' If the ID text is not numeric, client details are reloaded for selectedClientName
            ' and the parse is retried; a second failure leaves ledgerId at 0, which the check
            ' below rejects.
            If Not Integer.TryParse(ledgerIdtxt.Text, ledgerId) Then
                loadClientDetails(selectedClientName)
                Integer.TryParse(ledgerIdtxt.Text, ledgerId)
            End If
            If ledgerId <= 0 Then
                MessageBox.Show(If(language = "AR", "الرجاء اختيار العميل", "Please select a client."), "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim cryRpt As ReportDocument = New ReportDocument
            cryRpt.Load(reportPath)
            ClassCrystalReport.ApplyReportLogon(cryRpt)
            ' Unchecked pickers widen the range to the extreme dates so the query sees an open
            ' range; the fixed yyyy-MM-dd format keeps these strings independent of the user's
            ' culture.
            Dim fromDt As String = If(fromdate.Checked, fromdate.Value.ToString("yyyy-MM-dd"), "1900-01-01")
            Dim toDt As String = If(todate.Checked, todate.Value.ToString("yyyy-MM-dd"), "9999-12-31")
            ' Any ledgertype other than "Sundry Creditors" is treated as debtors.
            Dim voucherModeBase As String = If(ledgertype = "Sundry Creditors", "Sundry Creditors", "Sundry Debtors")
            ' With the summary radio checked and a creditor ledger this gives "Sundry Creditors
            ' Summary"; the base value is kept separately for the header and voucher_mode below.
            Dim voucherModeStr As String = If(SummaryReport_rad.Checked, voucherModeBase & " Summary", voucherModeBase)
            ' Val followed by CInt turns a non-numeric CompanyId or BranchId into 0 instead of
            ' throwing.
            SetReportParamIfExists(cryRpt, "@company", CInt(Val(CompanyId)))
            SetReportParamIfExists(cryRpt, "@branch", CInt(Val(BranchId)))
            SetReportParamIfExists(cryRpt, "@ledger_id", ledgerId)
            SetReportParamIfExists(cryRpt, "@ledger_mode", voucherModeStr)
            SetReportParamIfExists(cryRpt, "@fromDate", fromDt)
            SetReportParamIfExists(cryRpt, "@toDate", toDt)
            SetReportParamIfExists(cryRpt, "@financialYear", CInt(Val(Class_sharedData.financialYear)))

            ' The unprefixed parameters below are display text, not query filters, so they use the
            ' picker's shown text; without a from-date the printed start is the ledger's first
            ' transaction date.
            Dim firstTxnDate As String = If(fromdate.Checked, fromdate.Text, GetFirstTransactionDate(ledgerId))
            Dim headerTitle As String
            If SummaryReport_rad.Checked Then
                headerTitle = If(voucherModeBase = "Sundry Creditors", "Supplier Account Statement Summary / ملخص كشف حساب المورد", "Customer Account Statement Summary / ملخص كشف حساب العميل")
            Else
                headerTitle = If(voucherModeBase = "Sundry Creditors", "Supplier Account Statement / كشف حساب المورد", "Customer Account Statement / كشف حساب عميل")
            End If
            SetReportParamIfExists(cryRpt, "header", headerTitle)
            SetReportParamIfExists(cryRpt, "customer", selectedClientName)
            SetReportParamIfExists(cryRpt, "fromdate", firstTxnDate)
            ' Without a to-date the printed end is today's date, formatted by FormatDate.
            SetReportParamIfExists(cryRpt, "todate", If(todate.Checked, todate.Text, ClassFormControls.FormatDate(DateTime.Now)))
            SetReportParamIfExists(cryRpt, "voucher_mode", voucherModeBase)
            If A4Printcheck.Checked Then
                Try
                    ' An empty a4_ptr_str leaves the printer stored in the report in place.
                    If Not String.IsNullOrEmpty(a4_ptr_str) Then cryRpt.PrintOptions.PrinterName = a4_ptr_str
                    ' One copy, not collated; the two zero page numbers request every page.
                    cryRpt.PrintToPrinter(1, False, 0, 0)
                    ' The document is closed only after a successful direct print; the viewer
                    ' paths keep it open because the viewer renders from it.
                    cryRpt.Close()
                    cryRpt.Dispose()
                Catch exPrint As Exception
                    ' On a print failure the same loaded and parameterised document is shown in
                    ' the viewer instead.
                    MessageBox.Show("Direct A4 Print error: " & exPrint.Message & vbCrLf & _
                                    "Showing report preview instead.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Dim report As report = New report()
                    report.CrystalReportViewer1.ReportSource = Nothing
                    report.CrystalReportViewer1.SelectionFormula = ""
                    report.CrystalReportViewer1.ReportSource = cryRpt
                    report.CrystalReportViewer1.Visible = True
                    report.WindowState = FormWindowState.Maximized
                    report.Show()
                    report.BringToFront()
                End Try
            Else
                Dim report As report = New report()
                ' Clearing the source and selection formula before assigning ensures no record
                ' filter is applied on top of the report's parameters.
                report.CrystalReportViewer1.ReportSource = Nothing
                report.CrystalReportViewer1.SelectionFormula = ""
                report.CrystalReportViewer1.ReportSource = cryRpt
                report.CrystalReportViewer1.Visible = True
                report.WindowState = FormWindowState.Maximized
                report.Show()
                report.BringToFront()
            End If
        Catch ex As Exception
            ' Failures in loading, logon or parameter setting all end here with a message box.
            MessageBox.Show("Error: " & ex.Message, "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first non-blank Column5 value in DataGridView1, else the earliest dated entry
    ''' for the ledger across five transaction tables, else the from-date picker's text.
    ''' </summary>
    Private Function GetFirstTransactionDate(ledgerId As Integer) As String
        Try
            For Each row As DataGridViewRow In DataGridView1.Rows
                ' Rows are scanned in grid order, so the result depends on how the grid is
                ' currently sorted.
                Dim borderCellValue = row.Cells("Column5").Value
                If borderCellValue IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(borderCellValue.ToString()) Then
                    Return borderCellValue.ToString()
                End If
            Next

            ' Each subquery yields the earliest date in one table (NULL when none match); the
            ' outer MIN over non-NULL values picks the overall earliest. The ledger ID is compared
            ' as a quoted value against client or ledger_name.
            Dim sqlStr As String = "SELECT MIN(d) FROM (" &
                "SELECT MIN([date]) as d FROM Sales_invoice WHERE " & GetCompanyBranchFilter("") & " AND client = '" & ledgerId & "' " &
                "UNION ALL " &
                "SELECT MIN([date]) as d FROM receipt_voucher WHERE " & GetCompanyBranchFilter("") & " AND ledger_name = '" & ledgerId & "' " &
                "UNION ALL " &
                "SELECT MIN([date]) as d FROM purchase_invoice WHERE " & GetCompanyBranchFilter("") & " AND client = '" & ledgerId & "' " &
                "UNION ALL " &
                "SELECT MIN([date]) as d FROM payments_voucher WHERE " & GetCompanyBranchFilter("") & " AND ledger_name = '" & ledgerId & "' " &
                "UNION ALL " &
                "SELECT MIN([date]) as d FROM openingBalance_entry WHERE " & GetCompanyBranchFilter("") & " AND ledger_name = '" & ledgerId & "'" &
                ") t WHERE d IS NOT NULL"
            ' gettable runs the query and leaves its result in sfn.dt.
            Dim sfn As New Class1
            sfn.gettable(sqlStr)
            If sfn.dt IsNot Nothing AndAlso sfn.dt.Rows.Count > 0 Then
                Dim firstDate = sfn.dt.Rows(0)(0)
                ' MIN over no rows still returns one row holding NULL, which this check filters
                ' out.
                If Not IsDBNull(firstDate) Then
                    Dim dt As DateTime
                    ' The value is parsed with the current culture; an unparseable value falls
                    ' through to the fallback.
                    If DateTime.TryParse(firstDate.ToString(), dt) Then
                        Return ClassFormControls.FormatDate(dt)
                    End If
                End If
            End If

        Catch Exception As Exception
        End Try

        ' Reached when the grid and the query both give nothing or when any step throws.
        Return fromdate.Text
    End Function

    ''' <summary>
    ''' Looks the name up case-insensitively among the report's declared parameters and sets it
    ''' under the report's own spelling; names the report does not declare are ignored, as are
    ''' errors while setting.
    ''' </summary>
    Private Sub SetReportParamIfExists(ByVal doc As ReportDocument, ByVal paramName As String, ByVal value As Object)
        Try
            If doc Is Nothing OrElse doc.DataDefinition Is Nothing OrElse doc.DataDefinition.ParameterFields Is Nothing Then Return
            For Each p As ParameterFieldDefinition In doc.DataDefinition.ParameterFields
                If String.Equals(p.Name, paramName, StringComparison.OrdinalIgnoreCase) Then
                    ' A Nothing value is passed as an empty string.
                    doc.SetParameterValue(p.Name, If(value, ""))
                    Exit For
                End If
            Next
        Catch exParam As Exception

        End Try
    End Sub

    Private Sub fromdate_ValueChanged(sender As Object, e As EventArgs) Handles fromdate.ValueChanged
        ' isLoading stops refetching while the form populates its controls.
        If isLoading Then Exit Sub
        previewbtn.Enabled = True
        Try
            ' Refetch only when a client is selected; otherwise just the preview button is
            ' re-enabled.
            If Not String.IsNullOrWhiteSpace(selectedClientName) Then datafetch()


        Catch Exception As Exception
            MessageBox.Show("Error: " & Exception.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub todate_ValueChanged(sender As Object, e As EventArgs) Handles todate.ValueChanged
        If isLoading Then Exit Sub
        previewbtn.Enabled = True
        Try
            If Not String.IsNullOrWhiteSpace(selectedClientName) Then datafetch()


        Catch Exception As Exception
            MessageBox.Show("Error: " & Exception.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    Private Sub ledgerIdtxt_TextChanged(sender As Object, e As EventArgs) Handles ledgerIdtxt.TextChanged
    End Sub
    ''' <summary>
    ''' The three print-mode checkboxes act as one exclusive choice; unchecking the others fires
    ''' their handlers, but those do nothing when unchecked, so no loop follows.
    ''' </summary>
    Private Sub ReceiptPrintCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ReceiptPrintCheckBox.CheckedChanged
        If ReceiptPrintCheckBox.Checked Then
            A4Printcheck.Checked = False
            printDisplaycheck.Checked = False
        End If
    End Sub
    Private Sub A4Printcheck_CheckedChanged(sender As Object, e As EventArgs) Handles A4Printcheck.CheckedChanged
        If A4Printcheck.Checked Then
            ReceiptPrintCheckBox.Checked = False
            printDisplaycheck.Checked = False
        End If
    End Sub

    Private Sub printDisplaycheck_CheckedChanged(sender As Object, e As EventArgs) Handles printDisplaycheck.CheckedChanged
        If printDisplaycheck.Checked Then
            ReceiptPrintCheckBox.Checked = False
            A4Printcheck.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' CheckedChanged fires for both the radio being cleared and the one being set; testing Checked
    ''' makes datafetch run once per switch.
    ''' </summary>
    Private Sub detailedReport_rad_CheckedChanged(sender As Object, e As EventArgs) Handles detailedReport_rad.CheckedChanged
        If isLoading Then Exit Sub
        If detailedReport_rad.Checked AndAlso Not String.IsNullOrWhiteSpace(selectedClientName) Then datafetch()
    End Sub

    Private Sub SummaryReport_rad_CheckedChanged(sender As Object, e As EventArgs) Handles SummaryReport_rad.CheckedChanged
        If isLoading Then Exit Sub
        If SummaryReport_rad.Checked AndAlso Not String.IsNullOrWhiteSpace(selectedClientName) Then datafetch()
    End Sub
    Private Sub dueRpt_btn_Click(sender As Object, e As EventArgs) Handles dueRpt_btn.Click

        due_reportshow()
    End Sub
    ''' <summary>
    ''' Shows the dues summary for all customers or all suppliers, chosen by CustomerRad, with
    ''' PendingClientsRad limiting it to pending balances.
    ''' </summary>
    Public Sub due_reportshow()

        Try
            ' Called before sp_client_due_list may be run below.
            EnsureClientStoredProcedures()
            Dim ledgerMode As String = If(CustomerRad.Checked, "Sundry Debtors", "Sundry Creditors")

            Dim showOnlyPending As Boolean = PendingClientsRad.Checked
            Dim onlyPendingInt As Integer = If(showOnlyPending, 1, 0)
            Dim yearVal As Integer = Val(Class_sharedData.financialYear)
            Dim companyIdInt As Integer = Val(CompanyId)
            Dim branchIdInt As Integer = Val(BranchId)

            ' Load the summary report
            Dim cryReport = New ReportDocument
            ' "AR" selects the Arabic layout; any other language value gets the English one.
            If language = "AR" Then
                cryReport.Load(Application.StartupPath & "\reports\client_statement_summary_report_ar.rpt")
            Else
                cryReport.Load(Application.StartupPath & "\reports\client_statement_summary_report_en.rpt")
            End If

            ClassCrystalReport.ApplyReportLogon(cryReport)
            ' Whether the report declares @company decides how data is supplied: through report
            ' parameters, or through a stored-procedure result bound as a table.
            Dim hasCompanyParam As Boolean = False
            For Each param As ParameterFieldDefinition In cryReport.DataDefinition.ParameterFields
                If String.Equals(param.Name, "@company", StringComparison.OrdinalIgnoreCase) Then
                    hasCompanyParam = True
                    Exit For
                End If
            Next
            If hasCompanyParam Then
                SetReportParamIfExists(cryReport, "@company", companyIdInt)
                SetReportParamIfExists(cryReport, "@branch", branchIdInt)
                SetReportParamIfExists(cryReport, "@ledger_mode", ledgerMode)
                For Each param As ParameterFieldDefinition In cryReport.DataDefinition.ParameterFields
                    If String.Equals(param.Name, "@onlyPending", StringComparison.OrdinalIgnoreCase) Then
                        ' @onlyPending may be declared boolean or numeric, so the value is matched
                        ' to its type; a checked pending radio gives True or 1.
                        If param.ValueType = CrystalDecisions.Shared.FieldValueType.BooleanField Then
                            cryReport.SetParameterValue(param.Name, showOnlyPending)
                        Else
                            cryReport.SetParameterValue(param.Name, onlyPendingInt)
                        End If
                        Exit For
                    End If
                Next
                SetReportParamIfExists(cryReport, "@financialYear", yearVal)
            Else
                ' Report uses SP tables — bind stored procedure output
                Dim ssql As New Class1
                ' The command's parameters are cleared before the stored-procedure parameters are
                ' added.
                ssql.cmd.Parameters.Clear()
                ssql.cmd.CommandType = CommandType.StoredProcedure
                ssql.cmd.CommandText = "sp_client_due_list"
                ssql.cmd.Parameters.AddWithValue("@company", companyIdInt)
                ssql.cmd.Parameters.AddWithValue("@branch", branchIdInt)
                ssql.cmd.Parameters.AddWithValue("@ledger_mode", ledgerMode)
                ssql.cmd.Parameters.AddWithValue("@onlyPending", onlyPendingInt)
                ' A year of 0 or less, including a non-numeric financialYear that Val turns into
                ' 0, is passed as NULL.
                ssql.cmd.Parameters.AddWithValue("@financialYear", If(yearVal > 0, CType(yearVal, Object), DBNull.Value))
                ssql.gettablestore("sp_client_due_list")
                ' When no table comes back, an empty table of the expected name is bound so the
                ' report still opens, with no rows.
                Dim bindTable As DataTable = If(ssql.dt IsNot Nothing, ssql.dt, New DataTable("client_due_list"))
                ClassCrystalReport.BindStoredProcTableDataSource(cryReport, "client_due_list", bindTable)

            End If
            ' Set customer/supplier type params
            If CustomerRad.Checked Then
                SetReportParamIfExists(cryReport, "header", "Customer Account Statement Summary/ ملخص كشف حساب العميل")
                SetReportParamIfExists(cryReport, "voucher_mode", "Sundry Debtors")
            Else
                SetReportParamIfExists(cryReport, "header", "Supplier Account Statement Summary/ ملخص كشف حساب المورد")
                SetReportParamIfExists(cryReport, "voucher_mode", "Sundry Creditors")
            End If

            Dim report As report = New report()
            report.CrystalReportViewer1.ReportSource = Nothing
            report.CrystalReportViewer1.SelectionFormula = ""
            report.CrystalReportViewer1.ReportSource = cryReport
            report.CrystalReportViewer1.Visible = True
            report.WindowState = FormWindowState.Maximized
            report.Show()
            report.BringToFront()
        Catch ex As Exception
            ' The message includes the exception's source as well as its text.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

End Class
