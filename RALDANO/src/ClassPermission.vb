Imports Guna.UI2.WinForms.Suite
Imports System.Windows.Forms.LinkLabel

''' <summary>
''' Turns rows of security_master, matched through the current user's group in user_master, into
''' Enabled and Visible changes on the application's forms. Each Apply method asks GetPermission
''' about one screen name at a time. It then compares the lowercased text that comes back with fixed
''' values such as "deny", "read", "modify", "full" and "full permission". Every check runs its own
''' database query.
''' </summary>
Public Class ClassPermission
    ''' <summary>
    ''' Shared by every GetPermission call. Each call runs gettable and then reads obj.dt straight
    ''' away, so one screen's lookup is finished before the next query is issued.
    ''' </summary>
    Private ReadOnly obj As New Class1
    ''' <summary>
    ''' Copied from Class_sharedData.UserId by InitializeSharedData and placed in the permission
    ''' query's WHERE clause as the user to match.
    ''' </summary>
    Private UserId As String
    ''' <summary>
    ''' Also acts as the "not loaded yet" marker. While it is null or empty, GetPermission and
    ''' GetCompanyBranchFilter call InitializeSharedData again before doing anything else.
    ''' </summary>
    Private CompanyId As String
    ''' <summary>
    ''' Refreshed together with UserId and CompanyId each time InitializeSharedData runs.
    ''' </summary>
    Private BranchId As String
    ''' <summary>
    ''' Pass-through with no cached copy. Each read asks Class_db_selection again, so it reflects
    ''' the value there at the time of the read, not at construction.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' The returned text is appended directly after "AND" in GetPermission's query, so whatever
    ''' Class_db_selection returns must be a complete SQL condition. tableAlias lets the caller
    ''' qualify the columns; GetPermission passes "a", the alias it gives security_master.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        ' Ensure shared data is populated before building the filter
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        ' None of this class's own fields are passed on; only the alias is forwarded.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Copies the session values into the fields. It runs from the constructor and again whenever
    ''' CompanyId is still empty. Once CompanyId holds a value, later changes in Class_sharedData
    ''' are not seen here until this method is called explicitly.
    ''' </summary>
    Public Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ' Constructor – initialize shared data and objects.
    Public Sub New()
        Me.InitializeSharedData()
    End Sub

    ' Returns the permission string for the specified screen.
    ' Adjust the SQL if your column names differ.
    Public Function GetPermission(screenName As String) As String
        ' Ensure shared data is populated before building the queries
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        ' Finds the permission text for the user's group on one screen, limited by the
        ' company/branch condition. Single quotes are doubled before being placed inside the
        ' literals. For example, a screen name Owner's Report becomes 'Owner''s Report', which
        ' keeps the quote inside the string.
        obj.gettable("
        SELECT A.permision
        FROM security_master A
        INNER JOIN user_master B 
            ON A.group_name = B.group_name
        WHERE B.userID  ='" & Replace(UserId, "'", "''") & "'
          AND A.screen_name ='" & Replace(screenName, "'", "''") & "'
          AND " & GetCompanyBranchFilter("a"))

        ' Only the first returned cell is used. With no ORDER BY, if the group has several rows
        ' for the same screen, which one comes first is up to the database. Lowercasing lets
        ' stored values such as "Deny" or "DENY" match the lowercase comparisons in the Apply
        ' methods.
        If obj.dt.Rows.Count > 0 Then
            Return obj.dt.Rows(0)(0).ToString().ToLower()
        Else
            ' No matching row yields "allow". That value matches none of the "deny"/"read" tests,
            ' so those controls keep their current state. The Dashboard and profit checks require
            ' "full" or "full permission", though, so "allow" hides those.
            Return "allow"
        End If
    End Function

    ' Applies the permission conditions for ParentForm3.
    Public Sub ApplyParentForm3Permissions(form As ParentForm3)
        ' A Nothing form returns before any query is run.
        If form Is Nothing Then Return

        Dim perm As String
        ' This form only reacts to "deny". A "read" value leaves these buttons enabled, unlike
        ' ApplyParentForm1Permissions and ApplyInventoryManagementPermissions, where "read" also
        ' disables.
        perm = GetPermission("Sales")
        If perm = "deny" Then

            ' Each control is checked for Nothing before use, so a form instance without one of
            ' these buttons is skipped instead of raising an error. That holds for every button in
            ' this method.
            If form.saleButton IsNot Nothing Then form.saleButton.Enabled = False

        End If
        perm = GetPermission("Payment")
        If perm = "deny" Then

            ' The "Payment" screen governs accountVoucherBtn here. In the other Apply methods it
            ' governs the payment voucher and payment report controls.
            If form.accountVoucherBtn IsNot Nothing Then form.accountVoucherBtn.Enabled = False

        End If
        perm = GetPermission("Item Master")
        If perm = "deny" Then

            If form.InventoryMainBtn IsNot Nothing Then form.InventoryMainBtn.Enabled = False

        End If
        perm = GetPermission("Customer")
        If perm = "deny" Then

            ' The whole master section on this form follows the "Customer" screen. Other forms use
            ' "Customer Master" and many separate master screens instead.
            If form.masterMainBtn IsNot Nothing Then form.masterMainBtn.Enabled = False

        End If
        perm = GetPermission("Reports")
        If perm = "deny" Then

            If form.ReportsMainBtn IsNot Nothing Then form.ReportsMainBtn.Enabled = False

        End If
        perm = GetPermission("Settings")
        If perm = "deny" Then

            If form.settings_mainBtn IsNot Nothing Then form.settings_mainBtn.Enabled = False

        End If
        perm = GetPermission("Zatca Invoice Upload")
        If perm = "deny" Then

            If form.zatcaMainBtn IsNot Nothing Then form.zatcaMainBtn.Enabled = False

        End If
        ' Dashboard logic is inverted compared with the blocks above. The button stays only for
        ' "full" or "full permission"; any other value, including the default "allow", both
        ' disables and hides it.
        perm = GetPermission("Dashboard")
        If perm = "full permission" OrElse perm = "full" Then

        Else
            If form.dashboard_Btn IsNot Nothing Then
                form.dashboard_Btn.Enabled = False
                form.dashboard_Btn.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' form must not be Nothing, and unlike ApplyParentForm3Permissions the controls here are used
    ''' without checks, apart from ProductBulkUpdationBtn and dashboard_Btn. Both "deny" and "read"
    ''' disable, so a read-only user loses these entry points entirely.
    ''' </summary>
    Public Sub ApplyParentForm1Permissions(form As parentForm1)
        Dim perm As String

        ' The profit controls belong to voucherForm's default instance, not to the form passed in.
        ' Only that default instance changes here; a separately created voucherForm is handled by
        ' ApplyVoucherFormPermissions.
        perm = GetPermission("Financial Report")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or read.
            form.finiancialFlow2panel.Enabled = False
            voucherForm.ProfitBtn.Visible = False
            voucherForm.profitTxt.Visible = False
        Else
            ' Values other than deny/read/full/full permission, such as "allow" or "modify", leave
            ' the profit controls as they were. Their visibility then depends on whatever set them
            ' before this call.
            If perm = "full permission" OrElse perm = "full" Then
                ' Logic for full permission.
                voucherForm.ProfitBtn.Visible = True
                voucherForm.profitTxt.Visible = True
            End If
        End If

        ' The whole transaction report panel is switched off as one unit instead of button by
        ' button.
        perm = GetPermission("Reports")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.transactionReportFlowpanel.Enabled = False

        Else

        End If
        ' From here on each block follows the same pattern. "deny" or "read" disables the listed
        ' controls, and any other value leaves them unchanged. Nothing in these blocks sets
        ' Enabled back to True, so a second call with wider rights does not restore them.
        perm = GetPermission("Utilities")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.UtilitielsFlowLayoutPanel.Enabled = False

        Else

        End If
        ' One screen name can cover more than one control. Here both the submission button and its
        ' report button follow "Zatca Invoice Upload".
        perm = GetPermission("Zatca Invoice Upload")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.zatcainvoicesubmissionbtn.Enabled = False
            form.submittion_rpt_btn.Enabled = False
        Else

        End If
        perm = GetPermission("Settings")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.SettingsFlowLayoutPanel.Enabled = False

        Else

        End If
        perm = GetPermission("Payment")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.paymentVoucherBtn.Enabled = False
            form.payment_report_btn.Enabled = False
        Else

        End If
        perm = GetPermission("Receipt")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.receiptVoucherBtn.Enabled = False
            form.receipt_report_btn.Enabled = False
        Else

        End If
        perm = GetPermission("Contra")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.contraVoucherBtn.Enabled = False
        Else

        End If
        perm = GetPermission("Journal")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.journalVoucherBtn.Enabled = False

        Else

        End If
        perm = GetPermission("Expenses")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.expenseVoucherBtn.Enabled = False
            form.expensesmasterbtn.Enabled = False


        Else

        End If
        perm = GetPermission("Quotation")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.quotationBtn.Enabled = False
            form.Quotationrptbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Contract")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.contractBtn.Enabled = False
            form.contractrptbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Opening Stock")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.openingstockbtn.Enabled = False
            form.openingstockrptbtn.Enabled = False
        Else

        End If
        perm = GetPermission("Stock Adjustment")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.stockadjustmentbtn.Enabled = False

        Else

        End If
        ' The bulk-updation button is the only control in this method that is turned back on.
        ' "modify" or "full permission" sets it to True, while "full" and "allow" match neither
        ' branch and leave it unchanged. For example, "Modify" lowercases to "modify" and enables
        ' it; "full" leaves it as it was.
        perm = GetPermission("Product Master")
        If perm = "deny" OrElse perm = "read" Then
            form.productmasterbtn.Enabled = False
            form.masterrptBtn.Enabled = False
            If form.ProductBulkUpdationBtn IsNot Nothing Then form.ProductBulkUpdationBtn.Enabled = False
        ElseIf perm = "modify" OrElse perm = "full permission" Then
            If form.ProductBulkUpdationBtn IsNot Nothing Then form.ProductBulkUpdationBtn.Enabled = True
        End If
        ' The category, sub-category and brand buttons all follow the single "Category Master"
        ' screen.
        perm = GetPermission("Category Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.categorymasterbtn.Enabled = False
            form.category_rpt_btn.Enabled = False
            form.SubCategyBtn.Enabled = False
            form.brandMasterBtn.Enabled = False
        Else

        End If
        perm = GetPermission("Unit Master")
        If perm = "deny" OrElse perm = "read" Then
            form.unitmasterbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Barcode Merge")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.barcodemergebtn.Enabled = False

        Else

        End If
        perm = GetPermission("Base Unit Change")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.skutoupcconverterbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Tax")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.tax_masterBtm.Enabled = False

        Else

        End If
        perm = GetPermission("Payment Type")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.PaymentMasterNtn.Enabled = False

        Else

        End If
        perm = GetPermission("Sales Invoice POS")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.SalesPOSbtn.Enabled = False

        Else

        End If
        ' On this form saleButton follows "Sales Invoice", while ApplyParentForm3Permissions
        ' drives a saleButton from the "Sales" screen.
        perm = GetPermission("Sales Invoice")
        If perm = "deny" OrElse perm = "read" Then

            form.saleButton.Enabled = False

        Else

        End If
        ' The POS and non-POS credit note buttons are governed by two separate screen names, so
        ' each can be denied on its own.
        perm = GetPermission("Credit Note POS")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.sales_returnPOSmainBtn.Enabled = False

        Else

        End If
        perm = GetPermission("Credit Note")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.SalesReturnBtn.Enabled = False

        Else

        End If
        perm = GetPermission("Sales Order")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.salesOrderBtn.Enabled = False
            form.salesorderrptbtn.Enabled = False
        Else

        End If
        perm = GetPermission("Delivery Challan")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.deliveryChallanBtn.Enabled = False
            form.deliverychallanrptbtn.Enabled = False
        Else

        End If
        perm = GetPermission("Purchase Invoice")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.purchaseBtn.Enabled = False

        Else

        End If
        perm = GetPermission("Debit Note")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.purchasereturnBtn.Enabled = False

        Else

        End If
        perm = GetPermission("Customer Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.customermasterbtn.Enabled = False
            form.customerrpt_btn.Enabled = False
        Else

        End If
        perm = GetPermission("Supplier Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.suppliermasterbtn.Enabled = False
            form.supplier_detailsBtn.Enabled = False
        Else

        End If
        perm = GetPermission("Nature of Account")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.natureofaccountsbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Account Group")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.accountgroupbtn.Enabled = False

        Else

        End If
        perm = GetPermission("State Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.statemasterbtn.Enabled = False

        Else

        End If
        perm = GetPermission("City Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.citymasterbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Ledger Account")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.ledgeraccountbtn.Enabled = False

        Else

        End If
        ' Turning off user management and security buttons for "read" means a read-only group
        ' cannot reach the screens that edit these permission rows.
        perm = GetPermission("User Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.usermangementbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Security Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.usersecuritybtn.Enabled = False

        Else

        End If
        perm = GetPermission("Cash And Bank")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.bankmasterbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Sales Report")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.salesrptbtn.Enabled = False
            form.salesreturnrptbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Purchase Report")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.purchaserptbtn.Enabled = False
            form.purchasereturnrptbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Purchase Order")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.purchaseorderbtn.Enabled = False
            form.purchaseorderrptbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Damage")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.damageditembtn.Enabled = False
            form.damagerptbtn.Enabled = False
        Else

        End If
        perm = GetPermission("Product Location Finder")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.productlocationfinderbtn.Enabled = False

        Else

        End If

        perm = GetPermission("Daybook")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.daybookbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Vat Status")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.taxreportbtn.Enabled = False

        Else

        End If
        perm = GetPermission("Stock Status")
        If perm = "deny" OrElse perm = "read" Then
            form.stockbtn.Enabled = False
            form.stockRpt_btn.Enabled = False
        Else

        End If
        perm = GetPermission("Duty Schedule")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.dutyschedulebtn.Enabled = False

        Else

        End If
        ' As with the profit controls, this targets voucherForm's default instance rather than a
        ' control on form.
        perm = GetPermission("Price Check")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            voucherForm.priceCheckBtn.Enabled = False
        Else

        End If
        ' Same rule as in ApplyParentForm3Permissions: only "full" or "full permission" keeps
        ' dashboard_Btn. Anything else, including a missing row, disables and hides it.
        perm = GetPermission("Dashboard")
        If perm = "full permission" OrElse perm = "full" Then

        Else
            If form.dashboard_Btn IsNot Nothing Then
                form.dashboard_Btn.Enabled = False
                form.dashboard_Btn.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the screen checks to this form's menu items and toolbar buttons. form and the named
    ''' items must exist, because only ProductBulkUpdationToolStripMenuItem and dashboardTooltipbtn
    ''' are checked for Nothing. Some items are turned off by more than one screen, and none of
    ''' those are turned back on, so a denial on any one of those screens disables them.
    ''' </summary>
    Public Sub ApplyInventoryManagementPermissions(form As inventory_management)
        Dim perm As String

        ' Financial Report gates seven report menu items on this form, plus the profit controls on
        ' voucherForm's default instance. VatReportToolStripMenuItem is also turned off later by
        ' "Vat Status".
        perm = GetPermission("Financial Report")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or read.
            form.VatReportToolStripMenuItem.Enabled = False
            form.TransactionReportToolStripMenuItem.Enabled = False
            form.ProfitReportToolStripMenuItem.Enabled = False
            form.DueReportToolStripMenuItem.Enabled = False
            form.LedgerReportToolStripMenuItem.Enabled = False
            form.TrialBalanceReportToolStripMenuItem.Enabled = False
            form.TradingPLAccountReportToolStripMenuItem.Enabled = False
            voucherForm.ProfitBtn.Visible = False
            voucherForm.profitTxt.Visible = False
        Else

            ' As in ApplyParentForm1Permissions, only the two "full" spellings show the profit
            ' controls. Other non-denying values leave them untouched.
            If perm = "full permission" OrElse perm = "full" Then
                ' Logic for full permission.
                voucherForm.ProfitBtn.Visible = True
                voucherForm.profitTxt.Visible = True
            End If
        End If

        ' PurchaseDetailsToolStripMenuItem is also disabled by the "Purchase Invoice" and
        ' "Purchase Report" blocks, so denying any one of these three screens turns it off.
        perm = GetPermission("Reports")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.DeletedInvoiceToolStripMenuItem.Enabled = False
            form.PurchaseDetailsToolStripMenuItem.Enabled = False
            form.ProductMasterToolStripMenuItem1.Enabled = False
            form.PurchaseReturnToolStripMenuItem.Enabled = False
            form.TransactionHistoryToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Utilities")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.DateClosingToolStripMenuItem.Enabled = False
            form.AccountsLockToolStripMenuItem.Enabled = False
            form.BillEntryToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Zatca Invoice Upload")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.ZatcaInvoiceSubmissionToolStripMenuItem.Enabled = False
            form.ZatcaReportToolStripMenuItem.Enabled = False
            form.invoiceSubmissionBtn.Enabled = False
        Else

        End If
        perm = GetPermission("Settings")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.SettingsToolStripMenuItem1.Enabled = False
        Else

        End If
        perm = GetPermission("Payment")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.PaymentVoucherToolStripMenuItem.Enabled = False
            form.PaymentReportToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Receipt")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.ReceiptVoucherToolStripMenuItem.Enabled = False
            form.ReceiptReportToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Contra")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.ContraVoucherToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Journal")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.JournalVoucherToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Expenses")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.ExpenseVoucherToolStripMenuItem.Enabled = False
            form.ExpensesReportToolStripMenuItem.Enabled = False
        Else

        End If
        ' Disabling the separator together with the button and menu item keeps the quotation group
        ' consistent when it is denied.
        perm = GetPermission("Quotation")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.ToolStripButton12.Enabled = False
            form.QuotationToolStripMenuItem1.Enabled = False
            form.ToolStripSeparator12.Enabled = False
        Else

        End If
        perm = GetPermission("Contract")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.ContractInvoiceToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Opening Stock")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.StockMaintainToolStripMenuItem.Enabled = False
            form.ToolStripButton16.Enabled = False
        Else

        End If
        perm = GetPermission("Stock Adjustment")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.StockAdjustmentToolStripMenuItem.Enabled = False
        Else

        End If
        ' For "modify" or "full permission" the method re-enables items. The expiry alert button
        ' and its separator come back only when Class_sharedData.Shoptype is exactly "Super
        ' Market"; for any other shop type they are left as they are. Example: "Super Market" with
        ' "modify" enables both, while another shop type with "modify" changes only the
        ' bulk-updation item.
        perm = GetPermission("Product Master")
        If perm = "deny" OrElse perm = "read" Then
            form.product_m_btn.Enabled = False
            form.expirealertmainBtn.Enabled = False
            form.ToolStripSeparator4.Enabled = False
            If form.ProductBulkUpdationToolStripMenuItem IsNot Nothing Then form.ProductBulkUpdationToolStripMenuItem.Enabled = False
        ElseIf perm = "modify" OrElse perm = "full permission" Then
            If Class_sharedData.Shoptype = "Super Market" Then
                form.expirealertmainBtn.Enabled = True
                form.ToolStripSeparator4.Enabled = True
            End If
            If form.ProductBulkUpdationToolStripMenuItem IsNot Nothing Then form.ProductBulkUpdationToolStripMenuItem.Enabled = True
        End If
        perm = GetPermission("Category Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.CategoryToolStripMenuItem1.Enabled = False
            form.category_m_btn.Enabled = False
            form.SubCategoryToolStripMenuItem.Enabled = False
            form.BrandMasterToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Unit Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.UnitToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("Barcode Merge")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.BarcodeMergeToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("Base Unit Change")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.BaseUnitChangeToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("Sales Invoice POS")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.SalesInvoicePOSToolStripMenuItem.Enabled = False

        Else

        End If
        ' SalesDetailsToolStripMenuItem is also disabled by the "Sales Report" block, so either
        ' screen can turn it off.
        perm = GetPermission("Sales Invoice")
        If perm = "deny" OrElse perm = "read" Then

            form.SalesInvoiceToolStripMenuItem.Enabled = False
            form.ToolStripButton2.Enabled = False
            form.SalesDetailsToolStripMenuItem.Enabled = False
        Else

        End If
        ' These two items follow the "Credit Note" screen. The "Debit Note" block below drives a
        ' different pair.
        perm = GetPermission("Credit Note")
        If perm = "deny" OrElse perm = "read" Then
            form.PurchaseInvoiceToolStripMenuItem.Enabled = False
            form.ToolStripButton11.Enabled = False
        Else

        End If

        perm = GetPermission("Sales Order")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.SalesOrderToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("Delivery Challan")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.DeliveryNoteToolStripMenuItem.Enabled = False
            form.DeliveryChallanReportToolStripMenuItem.Enabled = False
        Else

        End If
        ' The "Purchase Invoice" screen here controls three items, one of which is the purchase
        ' details menu shared with "Reports" and "Purchase Report".
        perm = GetPermission("Purchase Invoice")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.PurchaseInvoiceToolStripMenuItem2.Enabled = False
            form.ToolStripButton1.Enabled = False
            form.PurchaseDetailsToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Debit Note")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.PurchaseToolStripMenuItem.Enabled = False
            form.ToolStripButton9.Enabled = False
        Else

        End If
        perm = GetPermission("Customer Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.CustomerToolStripMenuItem.Enabled = False
            form.CustomerMasterToolStripMenuItem.Enabled = False
            form.customerMasterBtn.Enabled = False
        Else

        End If
        ' Client merging is tied to "Supplier Master" rights, so a group without supplier rights
        ' cannot merge clients.
        perm = GetPermission("Supplier Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.SupplierToolStripMenuItem.Enabled = False
            form.SupplierMasterToolStripMenuItem.Enabled = False
            form.supplier_m_btn.Enabled = False
            form.ClientsMergeToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Nature of Account")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.NatureOfAccountsToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("Account Group")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.AccountGroupToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("State Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.StateMasterToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("City Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.CityMasterToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("Ledger Account")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.AccountLedgerToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("User Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.UserMasterToolStripMenuItem1.Enabled = False
            form.UserManagementToolStripMenuItem1.Enabled = False
        Else

        End If
        perm = GetPermission("Security Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.UserPermisionToolStripMenuItem.Enabled = False

        Else

        End If
        ' Warehouse and Discount Master checks exist on this form but not in
        ' ApplyParentForm1Permissions.
        perm = GetPermission("Warehouse Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.WarehouseToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("Discount Master")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.DiscountMasterToolStripMenuItem.Enabled = False

        Else

        End If
        perm = GetPermission("Purchase Order")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.PurchaseOrderToolStripMenuItem.Enabled = False
            form.PurchaseOrderToolStripMenuItem1.Enabled = False
        Else

        End If
        perm = GetPermission("Damage")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.DamageToolStripMenuItem1.Enabled = False
            form.ToolStripButton15.Enabled = False
        Else

        End If
        perm = GetPermission("Company Profile")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.CompanyProfileToolStripMenuItem.Enabled = False

        Else

        End If

        ' This repeats the disable of an item the "Sales Invoice" block may already have turned
        ' off. Setting Enabled to False twice has no further effect.
        perm = GetPermission("Sales Report")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.SalesDetailsToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Purchase Report")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.PurchaseDetailsToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Daybook")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.DayBookToolStripMenuItem1.Enabled = False

        Else

        End If
        ' A second way to disable VatReportToolStripMenuItem besides "Financial Report". The
        ' toolbar button is governed only here.
        perm = GetPermission("Vat Status")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.VatReportToolStripMenuItem.Enabled = False
            form.ToolStripButton7.Enabled = False
        Else

        End If
        perm = GetPermission("Stock Status")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.ToolStripButton5.Enabled = False
            form.ItemStockToolStripMenuItem.Enabled = False
            form.StockDetailsToolStripMenuItem.Enabled = False
        Else

        End If
        perm = GetPermission("Duty Schedule")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.UserDutyScheduleToolStripMenuItem.Enabled = False

        Else

        End If
        ' Turns off both this form's price check icon and the button on voucherForm's default
        ' instance.
        perm = GetPermission("Price Check")
        If perm = "deny" OrElse perm = "read" Then
            ' Logic for deny or allow.
            form.pricecheckIcon.Enabled = False
            voucherForm.priceCheckBtn.Enabled = False
        Else

        End If
        ' Same inverted rule as the other dashboard checks, applied to this form's tooltip button.
        ' Only "full" or "full permission" keeps it.
        perm = GetPermission("Dashboard")
        If perm = "full permission" OrElse perm = "full" Then

        Else
            If form.dashboardTooltipbtn IsNot Nothing Then
                form.dashboardTooltipbtn.Enabled = False
                form.dashboardTooltipbtn.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other Apply methods, this one sets the controls both ways. Calling it again after
    ''' the stored permission changes therefore always shows the current state, and it acts on the
    ''' instance passed in rather than the default instance.
    ''' </summary>
    Public Sub ApplyVoucherFormPermissions(form As voucherForm)
        If form Is Nothing Then Return

        ' Example: a stored "Full" lowercases to "full" and shows both controls. "modify", "read",
        ' or no row at all (returned as "allow") hides them.
        Dim perm As String = GetPermission("Financial Report")
        If perm = "full permission" OrElse perm = "full" Then
            form.ProfitBtn.Visible = True
            form.profitTxt.Visible = True
        Else
            form.ProfitBtn.Visible = False
            form.profitTxt.Visible = False
        End If
    End Sub
End Class
