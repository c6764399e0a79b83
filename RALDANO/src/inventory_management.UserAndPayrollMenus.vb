' Wires the main window's menu items and toolbar buttons to the child windows they open, so that
' inventory_management serves as the MDI container for the invoicing, master-data, accounting
' report, HR and payroll screens. Most handlers set a form's MdiParent to this window and call
' Show, and some also call BringToFront so that a window already open is raised above the other
' children. The invoice submission and user permission handlers first close their form, then size
' it to almost fill the primary screen's working area before showing it. The client statement
' handler closes its ledger form and sets a ledger type and heading on it before showing it. The
' price check screen differs from the rest: each click creates a new form and shows it modally.
Partial Public Class inventory_management
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds six colours as Shared fields, so callers read them as RGBColors.color1 and so on
    ''' without creating the structure; each is built from red, green and blue components in the
    ''' range 0 to 255.
    ''' </summary>
    Structure RGBColors
        Public Shared color1 As Color = Color.FromArgb(172, 126, 241)
        Public Shared color2 As Color = Color.FromArgb(33, 41, 52)
        Public Shared color3 As Color = Color.FromArgb(253, 138, 114)
        Public Shared color4 As Color = Color.FromArgb(95, 77, 221)
        Public Shared color5 As Color = Color.FromArgb(249, 88, 155)
        Public Shared color6 As Color = Color.FromArgb(24, 161, 251)

    End Structure

    ''' <summary>
    ''' Opens Zatca_invoice as a child window placed at a fixed size and position instead of its
    ''' designer size. It closes the form first, caps its maximum size, forces the Normal state and
    ''' manual positioning, then sets bounds computed from the primary screen before attaching it to
    ''' this window and showing it.
    ''' </summary>
    Private Sub invoiceSubmissionBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles invoiceSubmissionBtn.Click
        Zatca_invoice.Close()
        ' The cap comes from the screen the form is on, while the bounds below come from the
        ' primary screen, so on a multi-monitor setup the two can differ.
        Zatca_invoice.MaximumSize = Screen.FromControl(Zatca_invoice).WorkingArea.Size
        ' SetBounds would not size a maximised or minimised window as intended, so the window is
        ' put back to the Normal state first.
        Zatca_invoice.WindowState = FormWindowState.Normal
        ' With Manual, Show keeps the location given to SetBounds instead of applying the
        ' designer's start position.
        Zatca_invoice.StartPosition = FormStartPosition.Manual
        Dim screenRectangle As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' For a working area of 1920 by 1040 at 0,0, h is 1040 - 145 = 895 and w is 1920 - 15 =
        ' 1905, giving bounds of 5, 0, 1905, 895.
        Dim h As Integer = screenRectangle.Height - 145
        Dim w As Integer = screenRectangle.Width - 15
        Zatca_invoice.SetBounds(screenRectangle.Left + 5, screenRectangle.Top + 0, w, h)
        ' MdiParent is set before Show so that the form opens inside this container rather than as
        ' a separate top-level window.
        Zatca_invoice.MdiParent = Me
        Zatca_invoice.Show()
    End Sub

    Private Sub ClientsMergeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClientsMergeToolStripMenuItem.Click
        ClientMergeForm.MdiParent = Me
        ClientMergeForm.Show()
    End Sub

    ''' <summary>
    ''' Opens the same counterOpeningBalance form as the Counter Register menu item, so changes to
    ''' how that form opens belong in both handlers.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton4.Click
        counterOpeningBalance.MdiParent = Me
        counterOpeningBalance.Show()
    End Sub

    Private Sub UserManagementToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UserManagementToolStripMenuItem1.Click
        user_master.MdiParent = Me
        user_master.Show()
    End Sub

    Private Sub UserPermisionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UserPermisionToolStripMenuItem.Click
        ' The comparison is an exact, case-sensitive string match. When the login theme mode is
        ' "Advanced", the handler returns before anything is closed or shown, so this menu item
        ' does nothing.
        If (login.theme_mode = "Advanced") Then
            Return
        End If
        ' Uses the same close, cap, resize and show steps as the invoice submission handler, with
        ' the same 145 and 15 pixel margins, so a change to one layout likely belongs in the other
        ' too.
        Security_master.Close()
        Security_master.MaximumSize = Screen.FromControl(Security_master).WorkingArea.Size
        Security_master.WindowState = FormWindowState.Normal
        Security_master.StartPosition = FormStartPosition.Manual
        Dim screenRectangle As Rectangle = Screen.PrimaryScreen.WorkingArea
        Dim h As Integer = screenRectangle.Height - 145
        Dim w As Integer = screenRectangle.Width - 15
        Security_master.SetBounds(screenRectangle.Left + 5, screenRectangle.Top + 0, w, h)
        Security_master.MdiParent = Me
        Security_master.Show()
    End Sub

    Private Sub UserDutyScheduleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UserDutyScheduleToolStripMenuItem.Click
        shiftDuty.MdiParent = Me
        shiftDuty.Show()
    End Sub

    Private Sub CounterRegisterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CounterRegisterToolStripMenuItem.Click
        counterOpeningBalance.MdiParent = Me
        counterOpeningBalance.Show()
    End Sub

    Private Sub pricecheckIcon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pricecheckIcon.Click
        ' A new PriceCheckForm is created on every click, and Using disposes it once the modal
        ' ShowDialog call returns.
        Using pcf = New PriceCheckForm()
            ' Setting Owner keeps the dialog above this window and ties it to this window's
            ' lifetime. ShowDialog then blocks this handler until the dialog closes.
            pcf.Owner = Me
            pcf.ShowDialog()
        End Using
    End Sub
    Private Sub PaymentTypeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PaymentTypeToolStripMenuItem.Click
        paymentType.MdiParent = Me
        paymentType.Show()
    End Sub

    Private Sub TrialBalanceReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TrialBalanceReportToolStripMenuItem.Click
        Trial_Balance_Report.MdiParent = Me
        Trial_Balance_Report.Show()
    End Sub

    Private Sub DueReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DueReportToolStripMenuItem.Click
        DueReport.MdiParent = Me
        DueReport.Show()
    End Sub

    Private Sub TradingPLAccountReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TradingPLAccountReportToolStripMenuItem.Click
        Trading_and_Profit_and_Loss_Account_rpt.MdiParent = Me
        Trading_and_Profit_and_Loss_Account_rpt.Show()
    End Sub
    Private Sub TaxPercentageMasterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TaxPercentageMasterToolStripMenuItem.Click
        VAT_master.MdiParent = Me
        VAT_master.Show()
    End Sub

    Private Sub InvoicePrintFormatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InvoicePrintFormatToolStripMenuItem.Click
        InvoiceFormat_settings.MdiParent = Me
        InvoiceFormat_settings.Show()
    End Sub

    Private Sub BaseUnitChangeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BaseUnitChangeToolStripMenuItem.Click
        barcode_converter.MdiParent = Me
        barcode_converter.Show()
    End Sub

    Private Sub ProductBulkUpdationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProductBulkUpdationToolStripMenuItem.Click
        ProductBulkUpdationForm.MdiParent = Me
        ProductBulkUpdationForm.Show()
    End Sub

    Private Sub SubCategoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubCategoryToolStripMenuItem.Click
        SubCategoryForm.MdiParent = Me
        SubCategoryForm.Show()
    End Sub

    Private Sub BrandMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrandMasterToolStripMenuItem.Click
        BrandForm.MdiParent = Me
        BrandForm.Show()
    End Sub

    Private Sub TermsAndConditionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TermsAndConditionsToolStripMenuItem.Click
        TermsAndConditionsForm.MdiParent = Me
        TermsAndConditionsForm.Show()
    End Sub

    Private Sub PaymentTermsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PaymentTermsToolStripMenuItem.Click
        PaymentTermsForm.MdiParent = Me
        PaymentTermsForm.Show()
    End Sub

    Private Sub ClientStatementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClientStatementToolStripMenuItem.Click
        ' The ledger form is closed first so that the ledger type and heading set below are in
        ' place before the window shown to the user appears.
        Client_account_ledger.Close()
        ' The ledger type decides which ledger the shared Client_account_ledger form works on.
        ' This handler fixes it to "Sundry Debtors", which lets the same form serve other ledger
        ' types from other callers.
        Client_account_ledger.ledger_type = "Sundry Debtors"
        ' Only the exact value "AR" selects the Arabic heading. Any other language value,
        ' including an empty one, gets the English heading.
        If (language = "AR") Then
            Client_account_ledger.Label7.Text = "كشف حساب عميل"
        Else
            Client_account_ledger.Label7.Text = "Customer Account Statement"
        End If
        Client_account_ledger.MdiParent = Me
        Client_account_ledger.Show()
    End Sub

    Private Sub BalanceSheetToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BalanceSheetToolStripMenuItem1.Click
        BalanceSheet_report.MdiParent = Me
        BalanceSheet_report.Show()
    End Sub

    Private Sub CashFlowReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CashFlowReportToolStripMenuItem.Click
        CashFlowReport.MdiParent = Me
        CashFlowReport.Show()
        ' BringToFront raises the report if it was already open behind other MDI children, where
        ' Show alone would leave its z-order unchanged.
        CashFlowReport.BringToFront()
    End Sub

    Private Sub IncomeAndExpenditureToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles IncomeAndExpenditureToolStripMenuItem1.Click
        Income_and_Expenditure_Form.MdiParent = Me
        Income_and_Expenditure_Form.Show()
        Income_and_Expenditure_Form.BringToFront()
    End Sub

    Private Sub BranchProfileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BranchProfileToolStripMenuItem.Click
        BranchListForm.MdiParent = Me
        BranchListForm.Show()
        BranchListForm.BringToFront()
    End Sub

    Private Sub VoucherTypeMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VoucherTypeMasterToolStripMenuItem.Click
        VoucherTypeForm.MdiParent = Me
        VoucherTypeForm.Show()
        VoucherTypeForm.BringToFront()
    End Sub
    Private Sub dashboardTooltipbtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dashboardTooltipbtn.Click
        ShowDashboard()
    End Sub

    Private Sub LeaveTypeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LeaveTypeToolStripMenuItem.Click
        Employee_leaveTypes_masterForm.MdiParent = Me
        Employee_leaveTypes_masterForm.Show()
        Employee_leaveTypes_masterForm.BringToFront()
    End Sub

    Private Sub WorkingLocationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WorkingLocationToolStripMenuItem.Click
        Employee_working_location_masterForm.MdiParent = Me
        Employee_working_location_masterForm.Show()
        Employee_working_location_masterForm.BringToFront()
    End Sub

    Private Sub DesignationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesignationToolStripMenuItem.Click
        Employee_designation_masterForm.MdiParent = Me
        Employee_designation_masterForm.Show()
        Employee_designation_masterForm.BringToFront()
    End Sub

    Private Sub DepartmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DepartmentToolStripMenuItem.Click
        Employee_department_masterForm.MdiParent = Me
        Employee_department_masterForm.Show()
        Employee_department_masterForm.BringToFront()
    End Sub

    Private Sub EmployeesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmployeesToolStripMenuItem.Click
        EmployeeDetailsFormForm.MdiParent = Me
        EmployeeDetailsFormForm.Show()
        EmployeeDetailsFormForm.BringToFront()
    End Sub

    Private Sub LeaveApplicationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LeaveApplicationsToolStripMenuItem.Click
        Employee_leaveForm.MdiParent = Me
        Employee_leaveForm.Show()
        Employee_leaveForm.BringToFront()
    End Sub

    Private Sub AttendanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttendanceToolStripMenuItem.Click
        Employee_attendanceForm.MdiParent = Me
        Employee_attendanceForm.Show()
        Employee_attendanceForm.BringToFront()
    End Sub

    Private Sub LoansAdvancesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoansAdvancesToolStripMenuItem.Click
        Employee_loanForm.MdiParent = Me
        Employee_loanForm.Show()
        Employee_loanForm.BringToFront()
    End Sub

    Private Sub EmployeeSalaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmployeeSalaryToolStripMenuItem.Click
        Employee_salaryDetailsForm.MdiParent = Me
        Employee_salaryDetailsForm.Show()
        Employee_salaryDetailsForm.BringToFront()
    End Sub

    Private Sub PayrollProcessingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PayrollProcessingToolStripMenuItem.Click
        Employee_salary_slipForm.MdiParent = Me
        Employee_salary_slipForm.Show()
        Employee_salary_slipForm.BringToFront()
    End Sub

    Private Sub DocumentsRecordsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentsRecordsToolStripMenuItem.Click
        Document_record.MdiParent = Me
        Document_record.Show()
        Document_record.BringToFront()
    End Sub

    Private Sub PaySlipToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PaySlipToolStripMenuItem.Click
        staff_salary_slip.MdiParent = Me
        staff_salary_slip.Show()
        staff_salary_slip.BringToFront()
    End Sub

    ''' <summary>
    ''' Opens the same Document_record form as the Documents Records menu item, so both entries lead
    ''' to one window.
    ''' </summary>
    Private Sub DocumentRecordToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DocumentRecordToolStripMenuItem1.Click
        Document_record.MdiParent = Me
        Document_record.Show()
        Document_record.BringToFront()
    End Sub

    Private Sub PayrollHRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PayrollHRToolStripMenuItem.Click

    End Sub

    Private Sub PayrollHRToolStripMenuItem_DoubleClick(sender As Object, e As EventArgs) Handles PayrollHRToolStripMenuItem.DoubleClick

    End Sub

    ''' <summary>
    ''' The menu text turns black while its dropdown is open. The DropDownClosed handler below sets
    ''' it back to white, so the two colours must change together.
    ''' </summary>
    Private Sub PayrollHRToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles PayrollHRToolStripMenuItem.DropDownOpened
        PayrollHRToolStripMenuItem.ForeColor = Color.Black
    End Sub
    Private Sub PayrollHRToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles PayrollHRToolStripMenuItem.DropDownClosed
        PayrollHRToolStripMenuItem.ForeColor = Color.White
    End Sub

    Private Sub FinacialReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FinacialReportsToolStripMenuItem.Click

    End Sub

    Private Sub PDFPurchaseInvoiceImportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PDFPurchaseInvoiceImportToolStripMenuItem.Click

        ' Follows the same attach, show and raise pattern as the payroll handlers above.
        Pdf_Purchase_invoice_Form.MdiParent = Me
        Pdf_Purchase_invoice_Form.Show()
        Pdf_Purchase_invoice_Form.BringToFront()

    End Sub
End Class
