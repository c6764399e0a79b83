''' <summary>
''' Main MDI shell window for the travels workspace. It has no title bar, so its own buttons handle
''' minimize and close. On load it fills the status strip and company caption from Class_sharedData
''' and the company_info table. Its button handlers then open child windows in one of three ways: as
''' MDI children sized to the primary screen's working area, as MDI children at a fixed point, or as
''' modal dialogs. Several handlers write a mode value (voucher type, account group) into shared
''' data or onto the target form before showing it, so that value must be set first.
''' </summary>
Public Class parentForm_travels

    ''' <summary>
    ''' Query helper used by main_data: gettable runs the SQL text and the rows are then read from
    ''' obj.dt.
    ''' </summary>
    Private obj As New Class1
    Private columnVisibility As New Class_column_visibility()
    Private MainButtonVisibility As New ClassMainButtonVisibilit
    Public form_caption_color_string_from_service As String
    Public dynamicpanel As Panel = New Panel()
    Public project As String
    Public serach_id_str As String
    Public ledger_type As String
    Public accounts_type_str As String
    Public barcode_column_type_str As String
    Public Category_column_type_str As String
    Public Batch_No_column_type_str As String
    Public Expiry_Date_column_type_str As String
    Public sale_panel_str As String
    Public Frieght_Amt_str As String
    Public route_str As String
    Public additional_barcode_str As String
    Public item_total_col_str As String
    Public Auto_Refresh_str As String
    Public edited_rpt_str As String
    Public deleted_rpt_str As String
    Public sales_adv_tot_str As String
    Public copy_inv_str As String
    Public disc_col_str As String
    Public clients_data_str As String
    Public save_msg As String
    Public del_msg As String
    Public shop_type_str As String
    Private parentgroupString As String
    Private clientModeString As String
    ''' <summary>
    ''' Tax type is copied into P_vat_status_str by main_data; the other names in this declaration
    ''' are not assigned here.
    ''' </summary>
    Public P_vat_status_str, P_stock_keeping_str, no_sales, accounts_keeping_status_str As String
    ''' <summary>
    ''' Both values are filled from Class_sharedData in main_data.
    ''' </summary>
    Public company_id, user_id As String
    ''' <summary>
    ''' The private fields down to BranchId are cached from Class_sharedData in the Load handler,
    ''' after main_data has already run.
    ''' </summary>
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' Delegates to Class_db_selection, so every read reflects the current shared value rather than
    ''' a copy held by this form.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Forwards to Class_db_selection; an omitted alias is passed on as an empty string.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub parentForm_travels_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' main_data runs before the private fields below are cached, so it reads Class_sharedData
        ' directly and sets language itself.
        main_data()
        login.Hide()


        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

    End Sub
    Public Sub New()
        InitializeComponent()
        ' With an empty caption and no control box the window has no system buttons;
        ' parentclosebtn and minimize_btn take their place.
        Text = String.Empty ' Remove title bar text
        ControlBox = False ' Hide control box (minimize, maximize, close buttons)

        Me.DoubleBuffered = True
        ' Limits a maximized window to the primary screen's working area, so it stops short of the
        ' taskbar.
        MaximizedBounds = Screen.PrimaryScreen.WorkingArea

    End Sub
    Private Sub main_data()
        ' Every step sits in one Try, so a failed company query or shared-data read ends the whole
        ' setup with a "Connection Error !!" box, and the labels after the failure are left unset.
        Try
            ' This label is overwritten later in this method with login.U_name, so that value is
            ' what finally shows.
            ToolStripStatusLabel3.Text = Class_sharedData.Username
            username_label.Text = Class_sharedData.Username
            ToolStripStatusLabel5.Text = Class_sharedData.Language
            language = Class_sharedData.Language

            shotcuts_toolstrip.Text = Class_sharedData.shortcuts
            company_id = Class_sharedData.company_id
            user_id = Class_sharedData.UserId

            ' Single quotes in the company id are doubled so the value stays inside the N'...'
            ' literal. Columns come back in the order English name, Arabic name, tax number.
            obj.gettable("SELECT  [company_name_EN],[company_name_AR]  ,[tax_no]  FROM [company_info] where [comp_code] =N'" & Replace(company_id, "'", "''") & "' ")
            If obj.dt.Rows.Count > 0 Then
                Dim vat_no_str As String
                ' The tax number is added only when present. Example: English name "Acme" with tax
                ' "300123" gives "Acme | 300123", and an empty tax gives just "Acme".
                If obj.dt.Rows(0)(2).ToString <> "" Then
                    vat_no_str = " | " & obj.dt.Rows(0)(2).ToString

                Else
                    vat_no_str = ""
                End If
                ' Only the exact value "AR" selects the Arabic name in column 1; any other
                ' language uses column 0.
                If language = "AR" Then
                    CompanyDetails_label.Text = obj.dt.Rows(0)(1).ToString & vat_no_str

                Else
                    CompanyDetails_label.Text = obj.dt.Rows(0)(0).ToString & vat_no_str


                End If


            End If
            save_msg = Class_MessageHelper.SaveMessage
            del_msg = Class_MessageHelper.DeleteMessage
            shop_type_str = Class_sharedData.Shoptype
            server_name_tool_strip.Text = Class_sharedData.Servername
            vat_status_tool_strip.Text = Class_sharedData.Taxtype
            P_vat_status_str = Class_sharedData.Taxtype

            ClassLicenseManager.UpdateStatusStripExpiry(ToolStripStatusLabel7)
            clients_data_str = Class_sharedData.Clients_data
            ToolStripStatusLabel2.Text = "User :"
            ToolStripStatusLabel3.Text = login.U_name
            ToolStripStatusLabel4.Text = "             Language :"
            color_tool_strip.Text = "             Color :"
            ' The leading spaces in these captions act as fixed spacing between status-strip
            ' items.
            ToolStripStatusLabel6.Text = "                                                                                                                                   Server Name : "
            culture_toolstrip.Text = Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName
            ' Set the background of the MDI client area
            For Each ctrl As Control In Me.Controls
                Try

                    Dim mdiClient As MdiClient = CType(ctrl, MdiClient)
                    mdiClient.BackColor = Color.WhiteSmoke
                Catch ex As InvalidCastException
                    ' Handle exception if casting is not successful
                End Try
            Next


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try


    End Sub


    Private Sub sales_travel_form()
        ' Setting MdiParent on a form whose parent is not an MDI container raises
        ' ArgumentException, so the container flag is switched on first.
        If Not Me.IsMdiContainer Then
            Me.IsMdiContainer = True
        End If

        ' Any live instance is closed and disposed before the window is configured and shown
        ' again.
        If sales_travel_service IsNot Nothing Then
            If Not sales_travel_service.IsDisposed Then
                sales_travel_service.Close()
                sales_travel_service.Dispose()
            End If
        End If

        With sales_travel_service
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With

        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Fills the working area with a 5px left offset. Example: a 1920x1040 working area gives
        ' bounds (5, 0, 1905, 970).
        sales_travel_service.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 70)

        ' If the parent assignment fails, the message is shown and the window is not displayed.
        Try
            sales_travel_service.MdiParent = Me
        Catch ex As ArgumentException
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Return
        End Try

        sales_travel_service.Show()
    End Sub
    Private Sub saleButton_Click(sender As Object, e As EventArgs) Handles saleButton.Click
        MenuPanel.Visible = False
        sales_travel_form()
    End Sub
    Private Sub paymentVoucherBtn_Click(sender As Object, e As EventArgs) Handles paymentVoucherBtn.Click
        ' The voucher type is stored in shared data before the form opens, so it is already in
        ' place when the form loads; the four voucher buttons differ only in this value.
        Class_sharedData.AccountParentVoucher = "Payment"
        accountVoucherform_open()

    End Sub
    Private Sub receiptVoucherBtn_Click(sender As Object, e As EventArgs) Handles receiptVoucherBtn.Click
        Class_sharedData.AccountParentVoucher = "Receipt"
        accountVoucherform_open()
    End Sub
    Private Sub contraVoucherBtn_Click(sender As Object, e As EventArgs) Handles contraVoucherBtn.Click
        Class_sharedData.AccountParentVoucher = "Contra"
        accountVoucherform_open()

    End Sub
    Private Sub expenseVoucherBtn_Click(sender As Object, e As EventArgs) Handles expenseVoucherBtn.Click
        Class_sharedData.AccountParentVoucher = "Expenses"
        accountVoucherform_open()

    End Sub

    Public Sub accountVoucherform_open()

        ' Closes any open instance first, then configures the form before it is shown again.
        AccountsVoucherDetailForm.Close()
        AccountsVoucherDetailForm.FormBorderStyle = FormBorderStyle.None
        AccountsVoucherDetailForm.MaximumSize = Screen.FromControl(AccountsVoucherDetailForm).WorkingArea.Size
        AccountsVoucherDetailForm.WindowState = FormWindowState.Normal
        AccountsVoucherDetailForm.StartPosition = FormStartPosition.Manual
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Same layout as the sales window but 170px shorter. Example: 1920x1040 gives (5, 0, 1905,
        ' 870).
        AccountsVoucherDetailForm.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 170)

        AccountsVoucherDetailForm.MdiParent = Me
        AccountsVoucherDetailForm.Show()


    End Sub
    Private Sub customermasterbtn_Click(sender As Object, e As EventArgs) Handles customermasterbtn.Click
        ' Customers and suppliers share ClientDetailForm and differ only in this account group and
        ' the caption chosen below.
        parentgroupString = "Sundry Debtors"

        If language = "AR" Then
            clientModeString = "تفاصيل العميل"
        Else
            clientModeString = "Customer Detail"
        End If


        ' This opens as a modal dialog, not an MDI child. The Using block disposes the window once
        ' ShowDialog returns, so each click builds a fresh form.
        Using clientWindow As New ClientDetailForm()
            ' Both properties are assigned before ShowDialog so the form has them when it loads.
            clientWindow.ParentGroup_String = parentgroupString
            clientWindow.clientMode_String = clientModeString
            clientWindow.Owner = Me ' Set the parentForm_travels form as the owner of the client window

            Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' Example: 1920x1040 gives bounds (5, 0, 1905, 790).
            clientWindow.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 250)

            clientWindow.ShowDialog()
        End Using

    End Sub
    Private Sub suppliermasterbtn_Click(sender As Object, e As EventArgs) Handles suppliermasterbtn.Click

        parentgroupString = "Sundry Creditors"
        If language = "AR" Then
            clientModeString = "تفاصيل المورد"
        Else
            clientModeString = "Supplier Detail"
        End If

        Using clientWindow As New ClientDetailForm()
            clientWindow.ParentGroup_String = parentgroupString
            clientWindow.clientMode_String = clientModeString
            clientWindow.Owner = Me ' Set the parentForm_travels form as the owner of the client window

            Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            clientWindow.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 250)

            clientWindow.ShowDialog()
        End Using

    End Sub
    Private Sub bankmasterbtn_Click(sender As Object, e As EventArgs) Handles bankmasterbtn.Click
        ' Unlike the customer and supplier buttons, bank and expense details reuse the
        ' ClientDetailForm default instance as an MDI child at a fixed point (50, 80), and the
        ' group is set after Close and before Show.
        ClientDetailForm.Close()
        ClientDetailForm.ParentGroup_String = "Bank Accounts"
        ClientDetailForm.Headerlabel.Text = "Bank Detail"
        ClientDetailForm.MdiParent = Me
        ClientDetailForm.StartPosition = FormStartPosition.Manual
        ClientDetailForm.Location = New Point(50, 80)
        ClientDetailForm.Show()
    End Sub
    Private Sub expensesmasterbtn_Click(sender As Object, e As EventArgs) Handles expensesmasterbtn.Click
        ClientDetailForm.Close()
        ClientDetailForm.ParentGroup_String = "Indirect Expenses"
        ClientDetailForm.Headerlabel.Text = "Expense Detail"
        ClientDetailForm.MdiParent = Me
        ClientDetailForm.StartPosition = FormStartPosition.Manual
        ClientDetailForm.Location = New Point(50, 80)
        ClientDetailForm.Show()
    End Sub
    Private Sub statemasterbtn_Click(sender As Object, e As EventArgs) Handles statemasterbtn.Click
        StateMaster.MdiParent = Me
        StateMaster.Show()
    End Sub
    Private Sub citymasterbtn_Click(sender As Object, e As EventArgs) Handles citymasterbtn.Click
        CityMaster.MdiParent = Me
        CityMaster.Show()
    End Sub
    Private Sub natureofaccountsbtn_Click(sender As Object, e As EventArgs) Handles natureofaccountsbtn.Click

        natureOfAccountsForm.MdiParent = Me
        natureOfAccountsForm.Show()
    End Sub
    Private Sub accountgroupbtn_Click(sender As Object, e As EventArgs) Handles accountgroupbtn.Click

        accountGroupForm.MdiParent = Me
        accountGroupForm.Show()
    End Sub
    Private Sub ledgeraccountbtn_Click(sender As Object, e As EventArgs) Handles ledgeraccountbtn.Click
        formOpen(accountLedgerreportForm, Me)
    End Sub
    ''' <summary>
    ''' Shared helper that opens a form as an MDI child of mdiParent, filling the working area with
    ''' a 2px left offset and 180px trimmed from the height.
    ''' </summary>
    Public Shared Sub formOpen(ByVal formName As Form, mdiParent As Form)

        ' A disposed form cannot be shown again, so the caller gets an exception instead.
        If formName.IsDisposed Then
            Throw New InvalidOperationException("The form has already been disposed and cannot be reopened.")
        End If
        ' The form is hidden while its size, state and parent change, then shown once at the end.
        formName.Hide()
        formName.MaximumSize = Screen.FromControl(formName).WorkingArea.Size
        formName.WindowState = FormWindowState.Normal
        formName.StartPosition = FormStartPosition.Manual

        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Example: a 1920x1040 working area gives bounds (2, 0, 1910, 860).
        formName.SetBounds(workingArea.Left + 2, workingArea.Top, workingArea.Width - 10, workingArea.Height - 180)

        formName.MdiParent = mdiParent
        formName.Show()

    End Sub
    Private Sub CompanyProfileBtn_Click(sender As Object, e As EventArgs) Handles CompanyProfileBtn.Click
        CompanyProfile.MdiParent = Me
        CompanyProfile.Show()

    End Sub
    Private Sub settingsbtn_Click(sender As Object, e As EventArgs) Handles settingsbtn.Click
        Settings.MdiParent = Me
        Settings.Show()

    End Sub
    Private Sub updateBtn_Click(sender As Object, e As EventArgs) Handles updateBtn.Click
        AboutBox1.MdiParent = Me
        AboutBox1.Show()

    End Sub
    Private Sub parentclosebtn_Click(sender As Object, e As EventArgs) Handles parentclosebtn.Click
        end_code()

    End Sub
    Private Sub minimize_btn_Click(sender As Object, e As EventArgs) Handles minimize_btn.Click
        Me.WindowState = FormWindowState.Minimized

    End Sub
    Private Sub end_code()
        Try
            Dim confirmationMessage As String
            If language = "AR" Then
                confirmationMessage = "هل أنت متأكد من أنك تريد الإغلاق؟"
            Else
                confirmationMessage = "Are you sure you want to close?"
            End If

            ' Yes runs End, which stops the whole process at once without the normal form-closing
            ' events; No leaves everything open.
            If MessageBox.Show(confirmationMessage, "Confirm Close", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                End

            Else

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub
    Private Sub salesBtn_Click(sender As Object, e As EventArgs) Handles salesBtn.Click
        sales_report_travels.MdiParent = Me
        sales_report_travels.Show()

    End Sub
    Private Sub receipt_report_btn_Click(sender As Object, e As EventArgs) Handles receipt_report_btn.Click
        ' One report form serves receipt, payment and expense vouchers. Closing it first and
        ' setting ParentVoucher before Show makes each button show its own voucher type.
        ReportAccountVoucher.Close()
        ReportAccountVoucher.ParentVoucher = "Receipt"
        ReportAccountVoucher.MdiParent = Me
        ReportAccountVoucher.Show()
    End Sub
    Private Sub payment_report_btn_Click(sender As Object, e As EventArgs) Handles payment_report_btn.Click
        ReportAccountVoucher.Close()
        ReportAccountVoucher.ParentVoucher = "Payment"
        ReportAccountVoucher.MdiParent = Me
        ReportAccountVoucher.Show()
    End Sub
    Private Sub expenses_report_btn_Click(sender As Object, e As EventArgs) Handles expenses_report_btn.Click
        ReportAccountVoucher.Close()
        ReportAccountVoucher.ParentVoucher = "Expenses"
        ReportAccountVoucher.MdiParent = Me
        ReportAccountVoucher.Show()
    End Sub
    Private Sub usermangementbtn_Click(sender As Object, e As EventArgs) Handles usermangementbtn.Click
        user_master.MdiParent = Me
        user_master.Show()

    End Sub
    Private Sub taxreportbtn_Click(sender As Object, e As EventArgs) Handles taxreportbtn.Click
        travelsTaxreport.MdiParent = Me
        travelsTaxreport.Show()

    End Sub


End Class
