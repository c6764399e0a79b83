' Opens the forms of the MDI main window from its buttons and reports each child form's position,
' size and parent before showing it. Voucher buttons first write a voucher type into
' Class_sharedData.ParentVoucher or AccountParentVoucher, then call a shared opener, so the opened
' form finds the type already set. When Class_sharedData.Shoptype is "Vegitables", most stock
' vouchers go to sales_invoice_POS instead of voucherForm. Many forms are reached through VB
' default instances, which are recreated on next access once closed or disposed, so closing one
' first gives a fresh form. Client reports build a Crystal Reports selection formula and load an
' Arabic or English report file based on language.
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Management
Imports Guna.UI2.WinForms
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports Npgsql
Imports System.Data.OleDb
Imports System.Data.Common
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Logging
Partial Public Class parentForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces any open voucherForm with a new instance sized to the primary screen and shown as
    ''' an MDI child of this window.
    ''' </summary>
    Public Sub Voucherform_open()
        ' form not in mdi container set it to
        If Me.IsMdiContainer = False Then
            Me.IsMdiContainer = True
        End If

        ' Close and dispose any existing instance of voucherForm
        If My.Forms.m_voucherForm IsNot Nothing AndAlso Not voucherForm.IsDisposed Then
            voucherForm.Close()
            voucherForm.Dispose()
        End If
        ' Configure voucherForm properties
        With voucherForm
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With
        ' Set the bounds of voucherForm based on the primary screen's working area
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Bounds are taken from the primary screen only; on a 1920x1040 working area at (0,0) this
        ' gives x 5, y 0, width 1905, height 880.
        voucherForm.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 160)

        ' If MdiParent fails, the method returns before Show, so the form is left unshown rather
        ' than opened outside the container.
        Try
            ' Attempt to set the MdiParent
            voucherForm.MdiParent = Me
        Catch ex As ArgumentException
            ' Handle the error if setting MdiParent fails
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Return ' Exit the sub if there's an issue with MdiParent
        End Try

        ' Show the form
        voucherForm.Show()

    End Sub
    ''' <summary>
    ''' Same steps as Voucherform_open, applied to sales_invoice_POS, which the voucher buttons use
    ''' when the shop type is "Vegitables".
    ''' </summary>
    Public Sub sales_POS_form_open()
        ' form not in mdi container set it to 
        If Me.IsMdiContainer = False Then
            Me.IsMdiContainer = True
        End If

        ' Close and dispose any existing instance of sales_invoice_POS
        If My.Forms.m_sales_invoice_POS IsNot Nothing AndAlso Not sales_invoice_POS.IsDisposed Then
            sales_invoice_POS.Close()
            sales_invoice_POS.Dispose()
        End If
        ' Configure sales_invoice_POS properties
        With sales_invoice_POS
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With
        ' Set the bounds of sales_invoice_POS based on the primary screen's working area
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Gives the same rectangle as voucherForm, for example 5, 0, 1905, 880 on a 1920x1040
        ' working area.
        sales_invoice_POS.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 160)

        Try
            ' Attempt to set the MdiParent
            sales_invoice_POS.MdiParent = Me
        Catch ex As ArgumentException
            ' Handle the error if setting MdiParent fails
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Return ' Exit the sub if there's an issue with MdiParent
        End Try

        ' Show the form
        sales_invoice_POS.Show()

    End Sub


    ''' <summary>
    ''' Asks for confirmation in Arabic when language is "AR", otherwise in English. A Yes answer
    ''' runs End, which stops the whole process at once without raising form closing events.
    ''' </summary>
    Private Sub end_code()
        Try
            Dim message As String
            ' Determine message based on the language
            If language = "AR" Then
                message = "هل أنت متأكد من أنك تريد الإغلاق؟"
            Else
                message = "Are you sure you want to close?"
            End If
            ' Show confirmation dialog
            If MessageBox.Show(message, "Confirm Close", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' Close the application
                End
            Else
                ' Answering No leaves the application and every open form as they were.
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception from building or showing the prompt is reported in a message box and
            ' the application keeps running.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Each voucher button follows this pattern: set ParentVoucher first, then open the form,
    ''' because the opened form depends on that shared value. The order cannot be reversed without
    ''' the form seeing the previous button's type.
    ''' </summary>
    Private Sub SalesReturnBtn_Click(sender As Object, e As EventArgs) Handles SalesReturnBtn.Click
        Class_sharedData.ParentVoucher = "Credit Note"
        ' The comparison is an exact, case-sensitive string match, so only the spelling
        ' "Vegitables" routes to the POS form.
        If Class_sharedData.Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else
            Voucherform_open()
        End If
    End Sub

    Private Sub parentclosebtn_Click(sender As Object, e As EventArgs) Handles parentclosebtn.Click
        end_code()
    End Sub

    Private Sub quotationBtn_Click(sender As Object, e As EventArgs) Handles quotationBtn.Click
        Class_sharedData.ParentVoucher = "Quotation"
        If Class_sharedData.Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else
            Voucherform_open()
        End If
    End Sub

    Private Sub salesOrderBtn_Click(sender As Object, e As EventArgs) Handles salesOrderBtn.Click
        Class_sharedData.ParentVoucher = "Sales Order"
        If Class_sharedData.Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else
            Voucherform_open()
        End If
    End Sub

    ''' <summary>
    ''' Contract has no shop-type branch and always opens voucherForm, as do Delivery Challan and
    ''' Opening Stock.
    ''' </summary>
    Private Sub contractBtn_Click(sender As Object, e As EventArgs) Handles contractBtn.Click
        Class_sharedData.ParentVoucher = "Contract"
        Voucherform_open()
    End Sub

    Private Sub deliveryChallanBtn_Click(sender As Object, e As EventArgs) Handles deliveryChallanBtn.Click
        Class_sharedData.ParentVoucher = "Delivery Challan"
        Voucherform_open()
    End Sub

    Private Sub purchaseBtn_Click(sender As Object, e As EventArgs) Handles purchaseBtn.Click
        Class_sharedData.ParentVoucher = "Purchase Invoice"
        If Class_sharedData.Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else
            Voucherform_open()
        End If
    End Sub

    Private Sub purchasereturnBtn_Click(sender As Object, e As EventArgs) Handles purchasereturnBtn.Click
        Class_sharedData.ParentVoucher = "Debit Note"
        If Class_sharedData.Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else
            Voucherform_open()
        End If
    End Sub


    ''' <summary>
    ''' Sets the class-level parentgroupString and clientModeString and copies them into a new
    ''' ClientDetailForm, so the same form serves customers ("Sundry Debtors") and suppliers
    ''' ("Sundry Creditors").
    ''' </summary>
    Private Sub customermasterbtn_Click(sender As Object, e As EventArgs) Handles customermasterbtn.Click
        parentgroupString = "Sundry Debtors"
        If language = "AR" Then
            clientModeString = "تفاصيل العميل"
        Else
            clientModeString = "Customer Detail"
        End If

        ' The Using block makes a separate instance that is shown modally and disposed when the
        ' dialog closes, independent of the ClientDetailForm default instance used by the expense
        ' and bank buttons.
        Using g As New ClientDetailForm
            g.ParentGroup_String = parentgroupString
            g.clientMode_String = clientModeString
            g.Owner = Me
            Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' This dialog is 250 pixels shorter than the working area, for example 1905x790 on
            ' 1920x1040.
            g.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 250)
            g.ShowDialog()
        End Using
    End Sub

    Private Sub suppliermasterbtn_Click(sender As Object, e As EventArgs) Handles suppliermasterbtn.Click
        parentgroupString = "Sundry Creditors"
        If language = "AR" Then
            clientModeString = "تفاصيل المورد"
        Else
            clientModeString = "Supplier Detail"
        End If

        Using g As New ClientDetailForm
            g.ParentGroup_String = parentgroupString
            g.clientMode_String = clientModeString
            g.Owner = Me
            Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            g.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 250)
            g.ShowDialog()
        End Using
    End Sub

    Private Sub statemasterbtn_Click(sender As Object, e As EventArgs) Handles statemasterbtn.Click
        ' These master and report buttons use the default instance as is; a form that is already
        ' open is just shown again with its current state, while a closed one comes back fresh.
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
    ''' Shared helper that positions any given form and shows it as an MDI child of mdiParent. It
    ''' throws for a disposed form, since Show cannot bring a disposed form back.
    ''' </summary>
    Public Shared Sub formOpen(formName As Form, mdiParent As Form)
        If formName.IsDisposed Then
            Throw New InvalidOperationException("The form has already been disposed and cannot be reopened.")
        End If
        ' The form is hidden before its bounds and parent are changed, so an already visible
        ' instance is moved and re-shown rather than drawn while it changes.
        formName.Hide()

        ' Set maximum size and appropriate window state
        formName.MaximumSize = Screen.FromControl(formName).WorkingArea.Size
        formName.WindowState = FormWindowState.Normal
        formName.StartPosition = FormStartPosition.Manual
        ' Set form bounds based on screen working area
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' These margins are narrower than the other openers: on 1920x1040 the form gets x 2, width
        ' 1910, height 860.
        formName.SetBounds(workingArea.Left + 2, workingArea.Top, workingArea.Width - 10, workingArea.Height - 180)
        ' Sets parent form and show form
        formName.MdiParent = mdiParent
        formName.Show()
    End Sub


    Private Sub productmasterbtn_Click(sender As Object, e As EventArgs) Handles productmasterbtn.Click
        ' Product_Master is shown modally with this window as owner, not as an MDI child, so the
        ' main window is blocked until it closes.
        Product_Master.Owner = Me
        Product_Master.ShowDialog()
    End Sub

    Private Sub categorymasterbtn_Click(sender As Object, e As EventArgs) Handles categorymasterbtn.Click
        category.MdiParent = Me
        category.Show()
    End Sub

    Private Sub unitmasterbtn_Click(sender As Object, e As EventArgs) Handles unitmasterbtn.Click
        unit_master.MdiParent = Me
        unit_master.Show()
    End Sub

    Private Sub stockbtn_Click(sender As Object, e As EventArgs) Handles stockbtn.Click
        stockForm()
    End Sub

    ''' <summary>
    ''' Reopens the Stock_status default instance inside the MDI area with a fixed size taken from
    ''' the screen.
    ''' </summary>
    Private Sub stockForm()
        ' If the form is open, Close disposes it, and the next reference to Stock_status below
        ' gets a new instance. Its size, state and parent are therefore applied to a fresh form.
        Stock_status.Close()
        'form bound to screen bounds
        Dim screenWorkingArea As Rectangle = Screen.FromControl(Stock_status).WorkingArea
        Stock_status.MaximumSize = screenWorkingArea.Size
        Stock_status.WindowState = FormWindowState.Normal
        Stock_status.StartPosition = FormStartPosition.Manual
        ' Set form bounds based on screen working area
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Stock_status.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 180)
        Stock_status.MdiParent = Me
        Stock_status.Show()
    End Sub

    'sale report buttons

    Private Sub salesrptbtn_Click(sender As Object, e As EventArgs) Handles salesrptbtn.Click
        voucherreportformOpen("Sales Invoice")
    End Sub

    Private Sub purchaserptbtn_Click(sender As Object, e As EventArgs) Handles purchaserptbtn.Click
        voucherreportformOpen("Purchase Invoice")
    End Sub

    Private Sub salesreturnrptbtn_Click(sender As Object, e As EventArgs) Handles salesreturnrptbtn.Click
        voucherreportformOpen("Credit Note")
    End Sub

    Private Sub purchasereturnrptbtn_Click(sender As Object, e As EventArgs) Handles purchasereturnrptbtn.Click
        voucherreportformOpen("Debit Note")
    End Sub

    Private Sub openingstockrptbtn_Click(sender As Object, e As EventArgs) Handles openingstockrptbtn.Click
        voucherreportformOpen("Opening Stock")
    End Sub

    Private Sub damagerptbtn_Click(sender As Object, e As EventArgs) Handles damagerptbtn.Click
        voucherreportformOpen("Damage")
    End Sub

    Private Sub contractrptbtn_Click(sender As Object, e As EventArgs) Handles contractrptbtn.Click
        voucherreportformOpen("Contract")
    End Sub

    Private Sub deliverychallanrptbtn_Click(sender As Object, e As EventArgs) Handles deliverychallanrptbtn.Click
        voucherreportformOpen("Delivery Challan")
    End Sub
    Private Sub salesorderrptbtn_Click(sender As Object, e As EventArgs) Handles salesorderrptbtn.Click
        voucherreportformOpen("Sales Order")
    End Sub
    Private Sub purchaseorderrptbtn_Click(sender As Object, e As EventArgs) Handles purchaseorderrptbtn.Click
        voucherreportformOpen("Purchase Order")
    End Sub
    ''' <summary>
    ''' Every sales and purchase report button goes through here, so one voucherReportForm serves
    ''' all voucher types and changes only report_VoucherName.
    ''' </summary>
    Private Sub voucherreportformOpen(VoucherName As String)
        ' Closing first ensures that a report already open for another voucher type does not keep
        ' its old name; the form shown is a fresh default instance.
        voucherReportForm.Close()
        voucherReportForm.MdiParent = Me
        ' Set after Close and before Show, so the new instance carries the chosen name, for
        ' example "Debit Note" from the purchase return button.
        voucherReportForm.report_VoucherName = VoucherName ' set parent voucher in voucherreport form
        voucherReportForm.Show()

    End Sub

    Private Sub zatcasettingsbtn_Click(sender As Object, e As EventArgs) Handles zatcasettingsbtn.Click
        zatcaIntegration.MdiParent = Me
        zatcaIntegration.Show()

    End Sub

    Private Sub vouchersettingsbtn_Click(sender As Object, e As EventArgs) Handles vouchersettingsbtn.Click
        VoucherSettings.MdiParent = Me
        VoucherSettings.Show()

    End Sub

    Private Sub settingsbtn_Click(sender As Object, e As EventArgs) Handles settingsbtn.Click

        Settings.MdiParent = Me
        Settings.Show()
    End Sub

    Private Sub usermangementbtn_Click(sender As Object, e As EventArgs) Handles usermangementbtn.Click

        user_master.MdiParent = Me
        user_master.Show()
    End Sub

    Private Sub usersecuritybtn_Click(sender As Object, e As EventArgs) Handles usersecuritybtn.Click
        ' Same close, size and reopen sequence as stockForm, so security settings always open in a
        ' new instance at 5, 0, width minus 15, height minus 180.
        Security_master.Close()
        'form bound to screen bounds
        Dim screenWorkingArea As Rectangle = Screen.FromControl(Security_master).WorkingArea
        Security_master.MaximumSize = screenWorkingArea.Size
        Security_master.WindowState = FormWindowState.Normal
        Security_master.StartPosition = FormStartPosition.Manual
        ' Set form bounds based on screen working area
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Security_master.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 180)
        Security_master.MdiParent = Me
        Security_master.Show()
    End Sub

    Private Sub Quotationrptbtn_Click(sender As Object, e As EventArgs) Handles Quotationrptbtn.Click
        voucherreportformOpen("Quotation")
    End Sub

    Private Sub barcodeprintbtn_Click(sender As Object, e As EventArgs) Handles barcodeprintbtn.Click

        Barcode_print.MdiParent = Me
        Barcode_print.Show()

    End Sub

    Private Sub barcodemergebtn_Click(sender As Object, e As EventArgs) Handles barcodemergebtn.Click

        Barcode_merge.MdiParent = Me
        Barcode_merge.Show()

    End Sub

    Private Sub skutoupcconverterbtn_Click(sender As Object, e As EventArgs) Handles skutoupcconverterbtn.Click
        barcode_converter.MdiParent = Me
        barcode_converter.Show()

    End Sub

    Private Sub productlocationfinderbtn_Click(sender As Object, e As EventArgs) Handles productlocationfinderbtn.Click
        location_finder.MdiParent = Me
        location_finder.Show()

    End Sub

    Private Sub purchaseorderbtn_Click(sender As Object, e As EventArgs) Handles purchaseorderbtn.Click
        Class_sharedData.ParentVoucher = "Purchase Order"
        If Class_sharedData.Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else
            Voucherform_open()
        End If
    End Sub

    Private Sub damageditembtn_Click(sender As Object, e As EventArgs) Handles damageditembtn.Click
        Class_sharedData.ParentVoucher = "Damage"
        If Class_sharedData.Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else
            Voucherform_open()
        End If
    End Sub

    Private Sub openingstockbtn_Click(sender As Object, e As EventArgs) Handles openingstockbtn.Click
        Class_sharedData.ParentVoucher = "Opening Stock"
        Voucherform_open()
    End Sub

    Private Sub stockadjustmentbtn_Click(sender As Object, e As EventArgs) Handles stockadjustmentbtn.Click
        Stock_Maintanance.MdiParent = Me
        Stock_Maintanance.Show()
    End Sub

    Private Sub zatcainvoicesubmissionbtn_Click(sender As Object, e As EventArgs) Handles zatcainvoicesubmissionbtn.Click
        ' Closing first means each click shows a new Zatca_invoice instance sized to the working
        ' area.
        Zatca_invoice.Close()
        'form bound to screen bounds
        Dim screenWorkingArea As Rectangle = Screen.FromControl(Zatca_invoice).WorkingArea
        Zatca_invoice.MaximumSize = screenWorkingArea.Size
        Zatca_invoice.WindowState = FormWindowState.Normal
        Zatca_invoice.StartPosition = FormStartPosition.Manual
        ' Set form bounds based on screen working area
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Zatca_invoice.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 180)
        Zatca_invoice.MdiParent = Me
        Zatca_invoice.Show()

    End Sub

    Private Sub daybookbtn_Click(sender As Object, e As EventArgs) Handles daybookbtn.Click

        daybook.MdiParent = Me
        daybook.Show()

    End Sub

    Private Sub taxreportbtn_Click(sender As Object, e As EventArgs) Handles taxreportbtn.Click

        TaxReportForm.MdiParent = Me
        TaxReportForm.Show()
    End Sub

    Private Sub paymentVoucherBtn_Click(sender As Object, e As EventArgs) Handles paymentVoucherBtn.Click
        Class_sharedData.AccountParentVoucher = "Payment"
        accountVoucherform_open()
    End Sub

    ''' <summary>
    ''' Shared opener for the Payment, Receipt, Expenses and Contra buttons; each sets
    ''' Class_sharedData.AccountParentVoucher just before calling it.
    ''' </summary>
    Public Sub accountVoucherform_open()

        ' Closing the open instance makes the form start again from a new instance, so a change of
        ' AccountParentVoucher takes effect even if the form was already on screen.
        AccountsVoucherDetailForm.Close()
        ' Removing the border leaves the form without a title bar, so its fixed bounds are the
        ' only thing placing it.
        AccountsVoucherDetailForm.FormBorderStyle = FormBorderStyle.None
        'form bound to screen bounds
        Dim screenWorkingArea As Rectangle = Screen.FromControl(AccountsVoucherDetailForm).WorkingArea
        AccountsVoucherDetailForm.MaximumSize = screenWorkingArea.Size
        AccountsVoucherDetailForm.WindowState = FormWindowState.Normal
        AccountsVoucherDetailForm.StartPosition = FormStartPosition.Manual
        ' Set form bounds based on screen working area
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' A 170 pixel margin at the bottom; on 1920x1040 the form is 1905 wide and 870 high.
        AccountsVoucherDetailForm.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 170)
        AccountsVoucherDetailForm.MdiParent = Me
        AccountsVoucherDetailForm.Show()

    End Sub
    Private Sub receiptVoucherBtn_Click(sender As Object, e As EventArgs) Handles receiptVoucherBtn.Click
        Class_sharedData.AccountParentVoucher = "Receipt"
        accountVoucherform_open()
    End Sub

    Private Sub expenseVoucherBtn_Click(sender As Object, e As EventArgs) Handles expenseVoucherBtn.Click
        Class_sharedData.AccountParentVoucher = "Expenses"
        accountVoucherform_open()
    End Sub

    Private Sub expensesmasterbtn_Click(sender As Object, e As EventArgs) Handles expensesmasterbtn.Click
        ' Unlike the customer and supplier buttons, this uses the ClientDetailForm default
        ' instance as a modeless MDI child and sets Headerlabel.Text directly instead of
        ' clientMode_String.
        ClientDetailForm.Close()
        ClientDetailForm.ParentGroup_String = "Indirect Expenses"
        ClientDetailForm.Headerlabel.Text = "Expense Detail"
        ClientDetailForm.MdiParent = Me
        ClientDetailForm.StartPosition = FormStartPosition.Manual
        ' With Manual start position, the form opens at a fixed point 50, 80 inside the MDI client
        ' area rather than taking the full working area.
        ClientDetailForm.Location = New Point(50, 80)
        ClientDetailForm.Show()
    End Sub

    Private Sub bankmasterbtn_Click(sender As Object, e As EventArgs) Handles bankmasterbtn.Click
        ' The bank button reuses the same default instance, so a click here closes an open expense
        ' detail form and reopens it with the "Bank Accounts" group.
        ClientDetailForm.Close()
        ClientDetailForm.ParentGroup_String = "Bank Accounts"
        ClientDetailForm.Headerlabel.Text = "Bank Detail"
        ClientDetailForm.MdiParent = Me
        ClientDetailForm.StartPosition = FormStartPosition.Manual
        ClientDetailForm.Location = New Point(50, 80)
        ClientDetailForm.Show()
    End Sub

    Private Sub contraVoucherBtn_Click(sender As Object, e As EventArgs) Handles contraVoucherBtn.Click
        Class_sharedData.AccountParentVoucher = "Contra"
        accountVoucherform_open()
    End Sub

    Private Sub CompanyProfileBtn_Click(sender As Object, e As EventArgs) Handles CompanyProfileBtn.Click

        CompanyProfile.MdiParent = Me
        CompanyProfile.Show()

    End Sub

    Private Sub invoiceFormatBtn_Click(sender As Object, e As EventArgs) Handles invoiceFormatBtn.Click

        InvoiceFormat_settings.MdiParent = Me
        InvoiceFormat_settings.Show()
    End Sub

    Private Sub ledgerReportBtn_Click(sender As Object, e As EventArgs) Handles ledgerReportBtn.Click

        LedgerReport.MdiParent = Me
        LedgerReport.Show()

    End Sub

    Private Sub masterrptBtn_Click(sender As Object, e As EventArgs) Handles masterrptBtn.Click
        product_master_rpt.MdiParent = Me
        product_master_rpt.Show()
    End Sub

    Private Sub customerrpt_btn_Click(sender As Object, e As EventArgs) Handles customerrpt_btn.Click

        Try
            ShowClientDetailsReport("Sundry Debtors")
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub supplier_detailsBtn_Click(sender As Object, e As EventArgs) Handles supplier_detailsBtn.Click
        Try
            ShowClientDetailsReport("Sundry Creditors")
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the client list report for one account group. DataSharing decides whether the branch
    ''' filter applies, and language decides which report file is loaded.
    ''' </summary>
    Private Sub ShowClientDetailsReport(parentGroup As String)
        Try
            Dim sql As String = ""
            ' Only the exact value "No" adds the branch condition; any other value filters by
            ' company alone.
            If DataSharing = "No" Then
                ' With CompanyId "3", BranchId "2" and "Sundry Debtors" this gives
                ' {client_details_view.company} = 3 AND {client_details_view.branch} = 2 AND
                ' {client_details_view.account_group_name} = 'Sundry Debtors'. Val turns the ids
                ' into numbers so they appear without quotes.
                sql = "{client_details_view.company} = " & Val(CompanyId) &
                        " AND {client_details_view.branch} = " & Val(BranchId) &
                        " AND {client_details_view.account_group_name} = '" & parentGroup & "'"
            Else
                sql = "{client_details_view.company} = " & Val(CompanyId) &
                      " AND {client_details_view.account_group_name} = '" & parentGroup & "'"
            End If

            ' The formula is set on the viewer before any new document is loaded, and stays on the
            ' viewer when the new ReportSource is assigned below.
            report.CrystalReportViewer1.SelectionFormula = sql
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument()

            ' Language "AR" selects client_details_Ar.rpt from the reports folder under the
            ' startup path; any other value selects client_details_En.rpt.
            If language = "AR" Then
                rptDoc.Load(Application.StartupPath & "\reports\client_details_Ar.rpt")
            Else
                rptDoc.Load(Application.StartupPath & "\reports\client_details_En.rpt")
            End If
            ' Logon details are applied before the parameter is set and before the document
            ' reaches the viewer. The parentGroup parameter gets the same group name used in the
            ' formula.
            ClassCrystalReport.ApplyReportLogon(rptDoc)
            rptDoc.SetParameterValue("parentGroup", parentGroup)
            ' RefreshReport runs before the new ReportSource is assigned, so it acts on whatever
            ' source the viewer held at that point.
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub stockRpt_btn_Click(sender As Object, e As EventArgs) Handles stockRpt_btn.Click
        Stock_report.MdiParent = Me
        Stock_report.Show()
    End Sub

    Private Sub category_rpt_btn_Click(sender As Object, e As EventArgs) Handles category_rpt_btn.Click
        Try
            Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
            rptDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument()


            ' Follows the same sequence as the client report but with no selection formula or
            ' parameter: load Category.rpt, apply logon, attach it, show it.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            rptDoc.Load(Application.StartupPath & "\reports\Category.rpt")
            ClassCrystalReport.ApplyReportLogon(rptDoc)
            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            ' Drill-down is turned off after the report is attached, so clicks in the viewer do
            ' not open sub-views of the category report.
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try


    End Sub

    ''' <summary>
    ''' The receipt, payment and expense report buttons share ReportAccountVoucher. Each closes it,
    ''' sets ParentVoucher and shows it again, so the open report always matches the last button
    ''' pressed.
    ''' </summary>
    Private Sub receipt_report_btn_Click(sender As Object, e As EventArgs) Handles receipt_report_btn.Click
        ReportAccountVoucher.Close()
        ' Set between Close and Show so the new instance carries "Receipt" when it is shown.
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

    Private Sub TransactionReport_btn_Click(sender As Object, e As EventArgs) Handles TransactionReport_btn.Click
        vat_details.MdiParent = Me
        vat_details.Show()

    End Sub

    Private Sub journalVoucherBtn_Click(sender As Object, e As EventArgs) Handles journalVoucherBtn.Click

    End Sub

    ''' <summary>
    ''' Profit_rpt is shown as an MDI child through its default instance, so an open copy is just
    ''' brought back with its current state.
    ''' </summary>
    Private Sub proft_rpt_btn_Click(sender As Object, e As EventArgs) Handles proft_rpt_btn.Click
        Profit_rpt.MdiParent = Me
        Profit_rpt.Show()
    End Sub
End Class
