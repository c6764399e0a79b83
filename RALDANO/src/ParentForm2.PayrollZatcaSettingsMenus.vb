' Runs the main sidebar's payroll and HR, ZATCA submission, settings and about buttons. Each menu
' handler first highlights its own sidebar button. It then builds a dictionary that maps card keys
' to two-element label arrays, English first and Arabic second. It passes that dictionary, with
' DefaultCardColors, to PopulateSubPanel, together with a lambda that maps a 1-based index to the
' form to open. The Case numbers in each lambda follow the order of the btnN keys, so adding,
' removing or reordering an entry means editing the dictionary and the Select Case together.
Partial Public Class ParentForm2
    Inherits System.Windows.Forms.Form

#Region "MAIN NAVIGATION"

    Private Sub PayrollandHR_btn_Click(sender As Object, e As EventArgs) Handles PayrollandHR_btn.Click
        HighlightSidebarButton(PayrollandHR_btn)
        ' Dictionary.Add throws ArgumentException on a repeated key, so every btnN key must be
        ' unique. The eleven entries here pair with Cases 1 through 11 below.
        Dim items As New Dictionary(Of String, String())
        items.Add("btn1", {"PAYROLL PROCESSING", "معالجة الرواتب"})
        items.Add("btn2", {"EMPLOYEE SALARY", "رواتب الموظفين"})
        items.Add("btn3", {"LOANS / ADVANCES", "السلف والقروض"})
        items.Add("btn4", {"EMPLOYEES", "الموظفين"})
        items.Add("btn5", {"ATTENDANCE", "الحضور والانصراف"})
        items.Add("btn6", {"LEAVE APPLICATIONS", "طلبات الإجازة"})
        items.Add("btn7", {"LEAVE TYPE", "أنواع الإجازات"})
        items.Add("btn8", {"DEPARTMENT", "الأقسام"})
        items.Add("btn9", {"DESIGNATION", "المسمى الوظيفي"})
        items.Add("btn10", {"WORKING LOCATION", "مقر العمل"})
        items.Add("btn11", {"DOCUMENTS & RECORDS", "المستندات والسجلات"})
        ' The lambda receives the index of the chosen card. An index with no matching Case, such
        ' as 0 or 12, falls through the Select Case and opens nothing, because there is no Case
        ' Else. Each case passes the My.Forms default instance, so repeated clicks reach the same
        ' form object until that instance is disposed and recreated.
        PopulateSubPanel(items, DefaultCardColors, Sub(idx As Integer)
                                                       Select Case idx
                                                           Case 1
                                                               ' Case 1, PAYROLL PROCESSING, opens the salary slip
                                                               ' form. Case 2, EMPLOYEE SALARY, opens the salary
                                                               ' details form, so the label order here must stay
                                                               ' matched to these targets.
                                                               showMdiForm(My.Forms.Employee_salary_slipForm)
                                                           Case 2
                                                               showMdiForm(My.Forms.Employee_salaryDetailsForm)
                                                           Case 3
                                                               showMdiForm(My.Forms.Employee_loanForm)
                                                           Case 4
                                                               showMdiForm(My.Forms.EmployeeDetailsFormForm)
                                                           Case 5
                                                               showMdiForm(My.Forms.Employee_attendanceForm)
                                                           Case 6
                                                               showMdiForm(My.Forms.Employee_leaveForm)
                                                           Case 7
                                                               showMdiForm(My.Forms.Employee_leaveTypes_masterForm)
                                                           Case 8
                                                               showMdiForm(My.Forms.Employee_department_masterForm)
                                                           Case 9
                                                               showMdiForm(My.Forms.Employee_designation_masterForm)
                                                           Case 10
                                                               showMdiForm(My.Forms.Employee_working_location_masterForm)
                                                           Case 11
                                                               showMdiForm(My.Forms.Document_record)
                                                       End Select
                                                   End Sub)

    End Sub

    Private Sub GunaButton10_Click(sender As Object, e As EventArgs) Handles GunaButton10.Click
        ' Follows the same highlight, build and populate pattern as the payroll menu, but with
        ' only two cards.
        HighlightSidebarButton(GunaButton10)
        Dim items As New Dictionary(Of String, String())
        items.Add("btn1", {"INVOICE SUBMISSION", "إرسال الفواتير"})
        items.Add("btn2", {"SUBMISSION REPORT", "تقرير الإرسال"})
        PopulateSubPanel(items, DefaultCardColors, Sub(idx As Integer)
                                                       Select Case idx
                                                           Case 1
                                                               ' This menu opens its forms through formOpen rather
                                                               ' than showMdiForm, unlike the payroll and settings
                                                               ' menus. Any difference in how these two forms are
                                                               ' shown comes from that helper.
                                                               formOpen(My.Forms.Zatca_invoice)
                                                           Case 2
                                                               formOpen(My.Forms.ZatcaSubmissionReportForm)
                                                       End Select
                                                   End Sub)

    End Sub

    Private Sub Settings_main_btn_Click(sender As Object, e As EventArgs) Handles Settings_main_btn.Click
        ' The settings menu has seven entries, matched by Cases 1 through 7 in the lambda below.
        HighlightSidebarButton(Settings_main_btn)
        Dim items As New Dictionary(Of String, String())
        items.Add("btn1", {"COMPANY PROFILE", "ملف الشركة"})
        items.Add("btn2", {"GENERAL SETTINGS", "الإعدادات العامة"})
        items.Add("btn3", {"VOUCHER SETTINGS", "إعدادات السندات"})
        items.Add("btn4", {"VOUCHER TYPE MASTER", "أنواع السندات"})
        items.Add("btn5", {"INVOICE FORMAT", "تنسيق الفاتورة"})
        items.Add("btn6", {"ZATCA SETTINGS", "إعدادات هيئة الزكاة"})
        items.Add("btn7", {"TERMS AND CONDITIONS", "الشروط والأحكام"})
        PopulateSubPanel(items, DefaultCardColors, Sub(idx As Integer)
                                                       Select Case idx
                                                           Case 1
                                                               showMdiForm(My.Forms.CompanyProfile)
                                                           Case 2
                                                               showMdiForm(My.Forms.Settings)
                                                           Case 3
                                                               showMdiForm(My.Forms.VoucherSettings)
                                                           Case 4
                                                               showMdiForm(My.Forms.VoucherTypeForm)

                                                           Case 5
                                                               showMdiForm(My.Forms.InvoiceFormat_settings)
                                                           Case 6
                                                               ' Case 6, ZATCA SETTINGS, opens zatcaIntegration,
                                                               ' which is a different form from the two reached
                                                               ' through the ZATCA menu above.
                                                               showMdiForm(My.Forms.zatcaIntegration)
                                                           Case 7
                                                               showMdiForm(My.Forms.TermsAndConditionsForm)

                                                       End Select
                                                   End Sub)
    End Sub

    Private Sub about_us_main_btn_Click(sender As Object, e As EventArgs) Handles about_us_main_btn.Click
        HighlightSidebarButton(about_us_main_btn)
        ' This handler never calls PopulateSubPanel. It highlights its button and opens AboutBox1
        ' directly through showMdiForm, without offering a card choice.
        showMdiForm(My.Forms.AboutBox1)
    End Sub

#End Region
End Class
