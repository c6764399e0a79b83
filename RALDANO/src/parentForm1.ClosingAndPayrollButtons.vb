' Opens the main window's menu and button choices as child windows of this form, and asks for
' confirmation before the application shuts down. Most handlers set the target form's MdiParent to
' this form and then call Show on its default instance. Some handlers first close that instance,
' reset its layout or fields, or write Class_sharedData.ParentVoucher, and each does so before
' Show. Shutdown happens in two stages: FormClosing asks in Arabic or English and may cancel, and
' FormClosed then ends the whole process.
Imports System.Data.SqlClient

Partial Public Class parentForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The MdiParent assignment has to come before Show so that the window opens inside this form's
    ''' client area rather than as a separate top-level window.
    ''' </summary>
    Private Sub updateBtn_Click(sender As Object, e As EventArgs) Handles updateBtn.Click
        AboutBox1.MdiParent = Me
        AboutBox1.Show()
    End Sub
    ''' <summary>
    ''' This runs only when FormClosing left Cancel as False. End then stops the entire process at
    ''' once, so no code placed after this point runs.
    ''' </summary>
    Private Sub parentForm1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub parentForm1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim message As String

            ' The language is read from the status label text here, while the customer statement
            ' handler reads the language field. Any text other than "AR", including an empty
            ' label, gives the English prompt.
            If ToolStripStatusLabel5.Text = "AR" Then

                message = "هل أنت متأكد من أنك تريد الإغلاق؟"

            Else

                message = "Are you sure you want to close?"

            End If


            Dim result = MessageBox.Show(message, "Confirm Close", MessageBoxButtons.YesNo)

            ' Only Yes lets the close go ahead. No keeps the main window and all of its child
            ' windows open.
            If result = DialogResult.Yes Then
                e.Cancel = False ' Allow the form to close
            Else
                e.Cancel = True  ' Prevent the form from closing
            End If

        Catch ex As Exception
            ' If an exception is raised before Cancel is set, e.Cancel keeps its incoming value,
            ' so an error here does not by itself stop the close.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub vehicleBtn_Click(sender As Object, e As EventArgs) Handles vehicleBtn.Click
        vehicleDetailForm.MdiParent = Me
        vehicleDetailForm.Show()
    End Sub

    Private Sub submittion_rpt_btn_Click(sender As Object, e As EventArgs) Handles submittion_rpt_btn.Click
        ' Closing the default instance disposes it, so the next reference creates a new form. The
        ' report therefore always opens fresh with the bounds set below, never as a reused window.
        ZatcaSubmissionReportForm.Close()
        ' The size cap comes from the screen that hosts the form, but the bounds below are taken
        ' from the primary screen.
        ZatcaSubmissionReportForm.MaximumSize = Screen.FromControl(ZatcaSubmissionReportForm).WorkingArea.Size
        ZatcaSubmissionReportForm.WindowState = FormWindowState.Normal ' Ensure the form is in normal state
        ' Manual start position is needed, or the bounds given to SetBounds would be overridden
        ' when the form is shown.
        ZatcaSubmissionReportForm.StartPosition = FormStartPosition.Manual ' Set start position to manual
        Dim screenSize As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' For example, a working area at 0,0 sized 1920 by 1040 gives left 5, top 0, width 1905
        ' and height 860.
        ZatcaSubmissionReportForm.SetBounds(screenSize.Left + 5, screenSize.Top, screenSize.Width - 15, screenSize.Height - 180)

        ZatcaSubmissionReportForm.MdiParent = Me

        ZatcaSubmissionReportForm.Show()
    End Sub

    Private Sub SalesPOSbtn_Click(sender As Object, e As EventArgs) Handles SalesPOSbtn.Click
        ' The shared voucher label is written before the POS form is opened. The credit-note
        ' button calls the same routine with "Credit Note".
        Class_sharedData.ParentVoucher = "Sales Invoice"
        sales_POS_form_open()
    End Sub

    Private Sub sales_returnPOSmainBtn_Click(sender As Object, e As EventArgs) Handles sales_returnPOSmainBtn.Click
        Class_sharedData.ParentVoucher = "Credit Note"
        sales_POS_form_open()
    End Sub

    Private Sub expireMainBtn_Click(sender As Object, e As EventArgs) Handles expireMainBtn.Click

        ExpiryDateRpt.MdiParent = Me
        ExpiryDateRpt.Show()
    End Sub

    Private Sub customerstatementBtn_Click(sender As Object, e As EventArgs) Handles customerstatementBtn.Click
        ' The ledger is closed first so that ledger_type and the heading below are set on a new
        ' instance rather than on a window that is already open.
        Client_account_ledger.Close()
        ' Other callers can open the same ledger form with a different ledger_type, which is why
        ' this one fixes it to "Sundry Debtors".
        Client_account_ledger.ledger_type = "Sundry Debtors"
        ' The heading text is chosen from the language field, and any value other than "AR" gives
        ' English.
        If language = "AR" Then
            Client_account_ledger.Label7.Text = "كشف حساب عميل"
        Else
            Client_account_ledger.Label7.Text = "Customer Account Statement"
        End If

        Client_account_ledger.MdiParent = Me

        Client_account_ledger.Show()
    End Sub

    Private Sub seviceBtn_Click(sender As Object, e As EventArgs) Handles seviceBtn.Click
        customer_services.MdiParent = Me
        customer_services.Show()
    End Sub

    Private Sub ComplaintMasterBtn_Click(sender As Object, e As EventArgs) Handles ComplaintMasterBtn.Click
        Complaint_master.MdiParent = Me
        Complaint_master.Show()
    End Sub

    Private Sub ClientsMergeBtn_Click(sender As Object, e As EventArgs) Handles ClientsMergeBtn.Click
        ClientMergeForm.MdiParent = Me
        ClientMergeForm.Show()
    End Sub

    Private Sub counterregisterBtn_Click(sender As Object, e As EventArgs) Handles counterregisterBtn.Click
        counterOpeningBalance.MdiParent = Me
        counterOpeningBalance.Show()
    End Sub

    Private Sub dutyschedulebtn_Click(sender As Object, e As EventArgs) Handles dutyschedulebtn.Click
        shiftDuty.MdiParent = Me
        shiftDuty.Show()
    End Sub

    Private Sub minimize_btn_Click(sender As Object, e As EventArgs) Handles minimize_btn.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub TrialBalanceRpt_btn_Click(sender As Object, e As EventArgs) Handles TrialBalanceRpt_btn.Click
        Trial_Balance_Report.MdiParent = Me
        Trial_Balance_Report.Show()
    End Sub

    Private Sub duereportBtn_Click(sender As Object, e As EventArgs) Handles duereportBtn.Click
        DueReport.MdiParent = Me
        DueReport.Show()
    End Sub

    Private Sub ProductBulkUpdationBtn_Click(sender As Object, e As EventArgs) Handles ProductBulkUpdationBtn.Click
        ProductBulkUpdationForm.MdiParent = Me
        ProductBulkUpdationForm.Show()
    End Sub

    Private Sub PaymentMasterNtn_Click(sender As Object, e As EventArgs) Handles PaymentMasterNtn.Click
        paymentType.MdiParent = Me
        paymentType.Show()
    End Sub

    Private Sub tax_masterBtm_Click(sender As Object, e As EventArgs) Handles tax_masterBtm.Click
        VAT_master.MdiParent = Me
        VAT_master.Show()
    End Sub

    Private Sub SubCategyBtn_Click(sender As Object, e As EventArgs) Handles SubCategyBtn.Click
        SubCategoryForm.MdiParent = Me
        SubCategoryForm.Show()
    End Sub

    Private Sub brandMasterBtn_Click(sender As Object, e As EventArgs) Handles brandMasterBtn.Click
        BrandForm.MdiParent = Me
        BrandForm.Show()
    End Sub

    Private Sub TermsAndConditionsBtn_Click(sender As Object, e As EventArgs) Handles TermsAndConditionsBtn.Click
        TermsAndConditionsForm.MdiParent = Me
        TermsAndConditionsForm.Show()
    End Sub

    Private Sub PaymentTermsBtn_Click(sender As Object, e As EventArgs) Handles PaymentTermsBtn.Click
        PaymentTermsForm.MdiParent = Me
        PaymentTermsForm.Show()
    End Sub

    Private Sub TradingBtn_Click(sender As Object, e As EventArgs) Handles TradingBtn.Click
        Trading_and_Profit_and_Loss_Account_rpt.MdiParent = Me
        Trading_and_Profit_and_Loss_Account_rpt.Show()
    End Sub

    Private Sub IncAndExpBtn_Click(sender As Object, e As EventArgs) Handles IncAndExpBtn.Click
        Income_and_Expenditure_Form.MdiParent = Me
        Income_and_Expenditure_Form.Show()
        ' BringToFront raises the window when it is already open behind other children. The
        ' handlers without this call may leave an open form hidden.
        Income_and_Expenditure_Form.BringToFront()
    End Sub

    Private Sub CashFlowBtn_Click(sender As Object, e As EventArgs) Handles CashFlowBtn.Click
        CashFlowReport.MdiParent = Me
        CashFlowReport.Show()
        CashFlowReport.BringToFront()
    End Sub

    Private Sub BalanceSheetBtn_Click(sender As Object, e As EventArgs) Handles BalanceSheetBtn.Click
        BalanceSheet_report.MdiParent = Me
        BalanceSheet_report.Show()
    End Sub

#Region "Payroll Processing & HR Forms"
    ''' <summary>
    ''' Shared opener for the payroll and HR forms. It makes this form an MDI container first,
    ''' because assigning MdiParent to a form that is not a container throws. Show does nothing to a
    ''' window that is already visible, so BringToFront is what makes a second click visible to the
    ''' user.
    ''' </summary>
    Private Sub OpenPayrollHRForm(ByVal targetForm As Form)
        If Not Me.IsMdiContainer Then
            Me.IsMdiContainer = True
        End If

        targetForm.MdiParent = Me
        targetForm.Show()
        targetForm.BringToFront()
    End Sub

    Private Sub PayrollProcessing_btn_Click(sender As Object, e As EventArgs) Handles PayrollProcessing_btn.Click
        ' Each payroll and HR button passes its own default form instance, so clicking the same
        ' button twice reuses the one window instead of opening a copy.
        OpenPayrollHRForm(Employee_salary_slipForm)
    End Sub

    Private Sub Employee_Salary_btn_Click(sender As Object, e As EventArgs) Handles Employee_Salary_btn.Click
        OpenPayrollHRForm(Employee_salaryDetailsForm)
    End Sub

    Private Sub LoansandAdvances_btn_Click(sender As Object, e As EventArgs) Handles LoansandAdvances_btn.Click
        OpenPayrollHRForm(Employee_loanForm)
    End Sub

    Private Sub Employees_btn_Click(sender As Object, e As EventArgs) Handles Employees_btn.Click
        OpenPayrollHRForm(EmployeeDetailsFormForm)
    End Sub

    Private Sub Attendance_btn_Click(sender As Object, e As EventArgs) Handles Attendance_btn.Click
        OpenPayrollHRForm(Employee_attendanceForm)
    End Sub

    Private Sub LeaveApplications_btn_Click(sender As Object, e As EventArgs) Handles LeaveApplications_btn.Click
        OpenPayrollHRForm(Employee_leaveForm)
    End Sub

    Private Sub LeaveType_btn_Click(sender As Object, e As EventArgs) Handles LeaveType_btn.Click
        OpenPayrollHRForm(Employee_leaveTypes_masterForm)
    End Sub

    Private Sub Department_btn_Click(sender As Object, e As EventArgs) Handles Department_btn.Click
        OpenPayrollHRForm(Employee_department_masterForm)
    End Sub

    Private Sub Designation_btn_Click(sender As Object, e As EventArgs) Handles Designation_btn.Click
        OpenPayrollHRForm(Employee_designation_masterForm)
    End Sub

    Private Sub WorkingLocation_btn_Click(sender As Object, e As EventArgs) Handles WorkingLocation_btn.Click
        OpenPayrollHRForm(Employee_working_location_masterForm)
    End Sub

    Private Sub DocumentsRecords_btn_Click(sender As Object, e As EventArgs) Handles DocumentsRecords_btn.Click
        OpenPayrollHRForm(Document_record)
    End Sub

    Private Sub dashboard_Btn_Click(sender As Object, e As EventArgs) Handles dashboard_Btn.Click
        ' The dashboard button sits in this region but does not use the shared opener. It calls
        ' ShowDashboard instead.
        ShowDashboard()
    End Sub

#End Region
End Class
