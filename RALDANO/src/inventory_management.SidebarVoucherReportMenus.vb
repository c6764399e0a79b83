' Handles the main MDI window's sidebar buttons, menu items and toolbar buttons, most of which
' open another form, usually by setting MdiParent to this window and calling Show. Voucher entry
' and report items first store a voucher name, either in the shared Class_sharedData fields or in
' a property of the target form, and only then open the form, so that value is in place before the
' form appears. Several openers close the target form before setting it up again and size it to
' most of the primary screen's working area, using the same inset arithmetic that formOpen repeats
' as a shared helper. The close button goes through end_code, which asks for confirmation in
' Arabic or English and ends the whole program on Yes.
Partial Public Class inventory_management
    Inherits System.Windows.Forms.Form

    Private Sub end_code()
        Try
            Dim exitMessage As String
            ' The prompt language follows ToolStripStatusLabel5: only the exact text "AR" picks
            ' the Arabic-language prompt, and any other value, including empty text or a different
            ' case, falls back to English.
            If ToolStripStatusLabel5.Text = "AR" Then
                exitMessage = "هل أنت متأكد من أنك تريد الإغلاق؟"
            Else
                exitMessage = "Are you sure you want to close?"
            End If
            ' Only a Yes answer reaches End, which stops the whole process at once rather than
            ' closing this form, so no form closing events or other Visual Basic code run after
            ' it; No returns with every window still open.
            If MessageBox.Show(exitMessage, "Confirm Close", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                End
            Else
                ' Do nothing and leave the parent MDIChild form open
            End If
        Catch ex As Exception
            ' Any exception raised while building or showing the prompt is reported in a message
            ' box with its source and message, and the program keeps running.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, Title:="Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' The voucher name goes into the shared Class_sharedData.ParentVoucher before either opener
    ''' runs, so it is already set when the form opens; the exact text "Vegitables" in Shoptype
    ''' sends the user to the POS form, and every other shop type to the general voucher form.
    ''' </summary>
    Private Sub PurchaseOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PurchaseOrderToolStripMenuItem.Click
        Class_sharedData.ParentVoucher = "Purchase Order"
        If Class_sharedData.Shoptype = "Vegitables" Then sales_POS_form_open() Else Voucherform_open()
    End Sub

    ''' <summary>
    ''' Same routing as the purchase order item, with "Sales Order" as the stored voucher name.
    ''' </summary>
    Private Sub SalesOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesOrderToolStripMenuItem.Click
        Class_sharedData.ParentVoucher = "Sales Order"
        If Class_sharedData.Shoptype = "Vegitables" Then sales_POS_form_open() Else Voucherform_open()
    End Sub
    ''' <summary>
    ''' Warehouse transfer and its return each open a separate form as a non-modal MDI child of this
    ''' window.
    ''' </summary>
    Private Sub goods_transfer_btn_Click(sender As Object, e As EventArgs)
        Warehouse_transfer.MdiParent = Me
        Warehouse_transfer.Show()
    End Sub
    Private Sub goods_transfer_return_btn_Click(sender As Object, e As EventArgs)
        Warehouse_transfer_return.MdiParent = Me
        Warehouse_transfer_return.Show()
    End Sub

    Public Sub transaction_history_form_open()
        If login.theme_mode = "Advanced" Then

        Else

            ' Outside the "Advanced" theme the form is closed first and then reattached and shown,
            ' so a copy already on screen is shut before it is shown again as a child of this
            ' window.
            Transaction_history.Close()
            Transaction_history.MdiParent = Me
            Transaction_history.Show()
        End If
    End Sub
    Private Sub product_master_btn_Click(sender As Object, e As EventArgs)
        Product_Master.MdiParent = Me
        Product_Master.Show()
    End Sub
    Private Sub category_master_btn_Click(sender As Object, e As EventArgs)
        category.MdiParent = Me
        category.Show()
    End Sub
    Private Sub unit_master_btn_Click(sender As Object, e As EventArgs)
        unit_master.MdiParent = Me
        unit_master.Show()
    End Sub
    Private Sub RouteMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RouteMasterToolStripMenuItem.Click

    End Sub
    Private Sub warehouse_master_btn_Click(sender As Object, e As EventArgs)
        werehouse.MdiParent = Me
        werehouse.Show()
    End Sub
    Private Sub user_master_btn_Click(sender As Object, e As EventArgs)
        user_master.MdiParent = Me
        user_master.Show()
    End Sub
    Private Sub account_type_btn_Click(sender As Object, e As EventArgs)
        Accounts_type.MdiParent = Me
        Accounts_type.Show()
    End Sub
    Private Sub project_items_btn_Click(sender As Object, e As EventArgs)
        ' project is set to 1 before Project_items is shown, so the value already holds 1 when
        ' that form is displayed.
        project = 1
        Project_items.MdiParent = Me
        Project_items.Show()
    End Sub
    Private Sub location_master_btn_Click(sender As Object, e As EventArgs)
        location_master.MdiParent = Me
        location_master.Show()
    End Sub
    Private Sub stock_adjust_btn_Click(sender As Object, e As EventArgs)
        Stock_Maintanance.MdiParent = Me
        Stock_Maintanance.Show()
    End Sub
    Private Sub date_closing_btn_Click(sender As Object, e As EventArgs)
        Daily_Closing.MdiParent = Me
        Daily_Closing.Show()
    End Sub
    Private Sub barcode_merge_btn_Click(sender As Object, e As EventArgs)
        Barcode_merge.MdiParent = Me
        Barcode_merge.Show()
    End Sub
    Private Sub sku_upc_conv_btn_Click(sender As Object, e As EventArgs)
        barcode_converter.MdiParent = Me
        barcode_converter.Show()
    End Sub
    Private Sub accounts_lock_btn_Click(sender As Object, e As EventArgs)
        Accounts_lock.MdiParent = Me
        Accounts_lock.Show()
    End Sub
    Private Sub bill_entry_btn_Click(sender As Object, e As EventArgs)
        bill_entry.MdiParent = Me
        bill_entry.Show()
    End Sub
    Private Sub product_location_btn_Click(sender As Object, e As EventArgs)
        location_finder.MdiParent = Me
        location_finder.Show()
    End Sub
    Private Sub barcode_printing_btn_Click(sender As Object, e As EventArgs)
        Barcode_print.MdiParent = Me
        Barcode_print.Show()
    End Sub
    Private Sub product_master_addition_btn_Click(sender As Object, e As EventArgs)
        Product_Master.MdiParent = Me
        Product_Master.Show()
    End Sub
    ''' <summary>
    ''' Shared by the stock addition and stock status buttons, so both open the same Stock_status
    ''' form with the same layout.
    ''' </summary>
    Private Sub stock_form_open()
        If login.theme_mode = "Advanced" Then

        Else
            Stock_status.Close()
            ' MaximumSize is taken from the screen that holds the form, which caps later resizing
            ' and maximising to that screen's working area.
            Stock_status.MaximumSize = Screen.FromControl(Stock_status).WorkingArea.Size
            Stock_status.WindowState = FormWindowState.Normal
            ' Manual StartPosition stops Windows from choosing its own position, so the bounds set
            ' below are the ones used.
            Stock_status.StartPosition = FormStartPosition.Manual
            Dim bnd As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' Leaves a 5-pixel left margin and trims 15 pixels from the width and 145 from the
            ' height; for a 1920 by 1040 working area at the origin, the form gets left 5, top 0,
            ' width 1905 and height 895.
            Stock_status.SetBounds(bnd.Left + 5, bnd.Top, bnd.Width - 15, bnd.Height - 145)
            Stock_status.MdiParent = Me
            Stock_status.Show()
        End If
    End Sub
    Private Sub stock_addition_btn_Click(sender As Object, e As EventArgs)
        stock_form_open()
    End Sub
    Private Sub route_master_btn_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub complaint_master_btn_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub received_item_btn_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Each main sidebar button's LostFocus handler sets Hist_Count back to 0, so moving focus away
    ''' from any of them clears the count.
    ''' </summary>
    Private Sub purchase_main_btn_LostFocus(sender As Object, e As EventArgs)
        Hist_Count = 0
    End Sub

    Private Sub sales_main_btn_LostFocus(sender As Object, e As EventArgs)
        Hist_Count = 0
    End Sub

    Private Sub Customer_Service_btn_LostFocus(sender As Object, e As EventArgs)
        Hist_Count = 0
    End Sub

    Private Sub master_main_btn_LostFocus(sender As Object, e As EventArgs)
        Hist_Count = 0
    End Sub

    Private Sub utilities_main_btn_LostFocus(sender As Object, e As EventArgs)
        Hist_Count = 0
    End Sub

    Private Sub tax_main_btn_LostFocus(sender As Object, e As EventArgs)
        Hist_Count = 0
    End Sub

    Private Sub accounts_main_btn_LostFocus(sender As Object, e As EventArgs)
        Hist_Count = 0
    End Sub

    Private Sub reports_main_btn_LostFocus(sender As Object, e As EventArgs)
        Hist_Count = 0
    End Sub

    ''' <summary>
    ''' Delegates to the public transaction_history_form_open, so the button and any other caller go
    ''' through the same opening steps.
    ''' </summary>
    Private Sub transaction_history_btn_Click(sender As Object, e As EventArgs)
        transaction_history_form_open()
    End Sub
    Private Sub ItemHistoryToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ItemHistoryToolStripMenuItem1.Click
        ' The menu item and the item history account button both open the same Product_history
        ' form.
        Product_history.MdiParent = Me
        Product_history.Show()
    End Sub
    Private Sub tax_master_btn_Click(sender As Object, e As EventArgs)
        VAT_master.MdiParent = Me
        VAT_master.Show()
    End Sub
    Private Sub vat_ledger_btn_Click(sender As Object, e As EventArgs)
        Vat_calc.MdiParent = Me
        Vat_calc.Show()
    End Sub
    Private Sub stock_ac_btn_Click(sender As Object, e As EventArgs)
        stock_account.MdiParent = Me
        stock_account.Show()
    End Sub

    Private Sub capital_ac_btn_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub client_ac_btn_Click(sender As Object, e As EventArgs)
        Client_account_ledger.MdiParent = Me
        Client_account_ledger.Show()
    End Sub

    Private Sub item_history_ac_btn_Click(sender As Object, e As EventArgs)
        Product_history.MdiParent = Me
        Product_history.Show()
    End Sub

    Private Sub stock_status_btn_Click(sender As Object, e As EventArgs)
        stock_form_open()
    End Sub

    ''' <summary>
    ''' Shared helper that gives any form the full-screen child layout used elsewhere in this class,
    ''' with the target form and the MDI parent passed in; AccountLedgerToolStripMenuItem is its
    ''' only caller in this file.
    ''' </summary>
    Public Shared Sub formOpen(formName As Form, mdiParent As Form)
        ' Check if the form is disposed before attempting to reopen it
        If formName.IsDisposed Then
            ' A disposed form cannot be shown again, so the call fails early with
            ' InvalidOperationException instead of reaching Show; callers must pass a live
            ' instance.
            Throw New InvalidOperationException("The form has already been disposed and cannot be reopened.")
        End If
        ' Hide, unlike the Close used by the other openers, keeps the instance alive, so the same
        ' form and its state can be shown again by the next call.
        formName.Hide()
        formName.MaximumSize = Screen.FromControl(formName).WorkingArea.Size
        formName.WindowState = FormWindowState.Normal
        formName.StartPosition = FormStartPosition.Manual
        Dim bnd As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Same inset arithmetic as stock_form_open: 5 pixels in from the left, and 15 pixels
        ' narrower and 145 shorter than the primary screen's working area.
        formName.SetBounds(bnd.Left + 5, bnd.Top, bnd.Width - 15, bnd.Height - 145)
        formName.MdiParent = mdiParent
        formName.Show()
    End Sub
    ''' <summary>
    ''' Unlike the sidebar product buttons, this item shows Product_Master modally with this window
    ''' as owner rather than as an MDI child, so this handler does not return until the dialog
    ''' closes.
    ''' </summary>
    Private Sub ProductMasterToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ProductMasterToolStripMenuItem2.Click
        Product_Master.Owner = Me
        Product_Master.ShowDialog()
    End Sub

    Private Sub CategoryToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CategoryToolStripMenuItem1.Click
        category.MdiParent = Me
        category.Show()
    End Sub

    Private Sub UnitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnitToolStripMenuItem.Click
        unit_master.MdiParent = Me
        unit_master.Show()
    End Sub
    Private Sub StoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StoreToolStripMenuItem.Click
        werehouse.MdiParent = Me
        werehouse.Show()
    End Sub

    Private Sub InventoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventoryToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' The top-level menu text turns black while its dropdown is open and back to white when it
    ''' closes; the same pair of handlers is repeated for the Settings, Zatca, financial reports and
    ''' voucher entry menus.
    ''' </summary>
    Private Sub InventoryToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles InventoryToolStripMenuItem.DropDownClosed
        InventoryToolStripMenuItem.ForeColor = Color.White
    End Sub

    Private Sub InventoryToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles InventoryToolStripMenuItem.DropDownOpened
        InventoryToolStripMenuItem.ForeColor = Color.Black
    End Sub


    Private Sub SettingsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem1.Click

    End Sub

    Private Sub SettingsToolStripMenuItem1_DropDownClosed(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem1.DropDownClosed
        SettingsToolStripMenuItem1.ForeColor = Color.White
    End Sub

    Private Sub SettingsToolStripMenuItem1_DropDownOpened(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem1.DropDownOpened
        SettingsToolStripMenuItem1.ForeColor = Color.Black
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        Settings.MdiParent = Me
        Settings.Show()
    End Sub

    Private Sub NatureOfAccountsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NatureOfAccountsToolStripMenuItem.Click
        natureOfAccountsForm.MdiParent = Me
        natureOfAccountsForm.Show()
    End Sub

    Private Sub AccountGroupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccountGroupToolStripMenuItem.Click
        accountGroupForm.MdiParent = Me
        accountGroupForm.Show()

    End Sub

    Private Sub AccountLedgerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccountLedgerToolStripMenuItem.Click
        ' Goes through formOpen, which hides rather than closes, so accountLedgerreportForm must
        ' not already be disposed or formOpen throws.
        formOpen(accountLedgerreportForm, Me)
    End Sub

    Private Sub StateMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StateMasterToolStripMenuItem.Click
        StateMaster.MdiParent = Me
        StateMaster.Show()
    End Sub

    Private Sub CityMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CityMasterToolStripMenuItem.Click
        CityMaster.MdiParent = Me
        CityMaster.Show()
    End Sub

    Private Sub ZatcaSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZatcaSettingsToolStripMenuItem.Click
        zatcaIntegration.MdiParent = Me
        zatcaIntegration.Show()
    End Sub

    ''' <summary>
    ''' These two handlers react to the invoice submission item's dropdown, but the item whose
    ''' colour they change is ZatcaToolStripMenuItem.
    ''' </summary>
    Private Sub ZatcaInvoiceSubmissionToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles ZatcaInvoiceSubmissionToolStripMenuItem.DropDownClosed
        ZatcaToolStripMenuItem.ForeColor = Color.White
    End Sub

    Private Sub ZatcaInvoiceSubmissionToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles ZatcaInvoiceSubmissionToolStripMenuItem.DropDownOpened
        ZatcaToolStripMenuItem.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Closed, resized and shown with the same layout steps and inset arithmetic as
    ''' stock_form_open, but with no theme check.
    ''' </summary>
    Private Sub ZatcaInvoiceSubmissionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZatcaInvoiceSubmissionToolStripMenuItem.Click
        Zatca_invoice.Close()
        Zatca_invoice.MaximumSize = Screen.FromControl(Zatca_invoice).WorkingArea.Size
        Zatca_invoice.WindowState = FormWindowState.Normal
        Zatca_invoice.StartPosition = FormStartPosition.Manual
        Dim bnd As Rectangle = Screen.PrimaryScreen.WorkingArea
        Zatca_invoice.SetBounds(bnd.Left + 5, bnd.Top, bnd.Width - 15, bnd.Height - 145) 'use form Bounds for refrence
        Zatca_invoice.MdiParent = Me
        Zatca_invoice.Show()
    End Sub

    Private Sub VoucherSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VoucherSettingsToolStripMenuItem.Click
        VoucherSettings.MdiParent = Me
        VoucherSettings.Show()
    End Sub

    ''' <summary>
    ''' Contract vouchers, like Opening Stock further down, always go to the general voucher form,
    ''' whatever Shoptype holds.
    ''' </summary>
    Private Sub ContractInvoiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContractInvoiceToolStripMenuItem.Click
        Class_sharedData.ParentVoucher = "Contract"
        Voucherform_open()
    End Sub
    Private Sub QuotationReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuotationReportToolStripMenuItem.Click
        voucherreportformOpen("Quotation")
    End Sub

    Private Sub ContractReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContractReportToolStripMenuItem.Click
        voucherreportformOpen("Contract")
    End Sub

    Private Sub DeliveryChallanReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeliveryChallanReportToolStripMenuItem.Click
        voucherreportformOpen("Delivery Challan")
    End Sub

    Private Sub SalesOrderToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SalesOrderToolStripMenuItem1.Click
        voucherreportformOpen("Sales Order")
    End Sub

    Private Sub PurchaseOrderToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PurchaseOrderToolStripMenuItem1.Click
        voucherreportformOpen("Purchase Order")
    End Sub

    Private Sub CompanyProfileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompanyProfileToolStripMenuItem.Click
        CompanyProfile.MdiParent = Me
        CompanyProfile.Show()
    End Sub

    ''' <summary>
    ''' Every voucher report menu item passes its voucher name here, so one voucherReportForm serves
    ''' the Quotation, Contract, Delivery Challan, Sales Order and Purchase Order reports.
    ''' </summary>
    Private Sub voucherreportformOpen(VoucherName As String)
        ' Closing first means that picking a different report while one is open does not just
        ' bring the old window forward; the name is assigned before Show, so it is already in
        ' place when the form appears.
        voucherReportForm.Close()
        voucherReportForm.MdiParent = Me
        voucherReportForm.report_VoucherName = VoucherName
        voucherReportForm.Show()
    End Sub

    Private Sub FinacialReportsToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles FinacialReportsToolStripMenuItem.DropDownClosed
        FinacialReportsToolStripMenuItem.ForeColor = Color.White
    End Sub

    Private Sub FinacialReportsToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles FinacialReportsToolStripMenuItem.DropDownOpened
        FinacialReportsToolStripMenuItem.ForeColor = Color.Black
    End Sub

    Private Sub LedgerReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LedgerReportToolStripMenuItem.Click
        LedgerReport.MdiParent = Me
        LedgerReport.Show()
    End Sub

    Private Sub VatReportToolStripMenuItem1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The bank and expense items reuse ClientDetailForm and differ only in the ledger group string
    ''' and header text written before it is shown.
    ''' </summary>
    Private Sub BankAccountToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles BankAccountToolStripMenuItem1.Click
        ClientDetailForm.Close()
        ClientDetailForm.ParentGroup_String = "Bank Accounts"
        ClientDetailForm.Headerlabel.Text = "Bank Detail"
        ClientDetailForm.MdiParent = Me
        ClientDetailForm.StartPosition = FormStartPosition.Manual
        ' Manual StartPosition makes this fixed offset of 50, 80 inside the parent's client area
        ' take effect instead of a default position.
        ClientDetailForm.Location = New Point(50, 80)
        ClientDetailForm.Show()
    End Sub

    Private Sub ExpensesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpensesToolStripMenuItem.Click
        ClientDetailForm.Close()
        ClientDetailForm.ParentGroup_String = "Indirect Expenses"
        ClientDetailForm.Headerlabel.Text = "Expense Detail"
        ClientDetailForm.MdiParent = Me
        ClientDetailForm.StartPosition = FormStartPosition.Manual
        ClientDetailForm.Location = New Point(50, 80)
        ClientDetailForm.Show()
    End Sub

    ''' <summary>
    ''' Account voucher items store their type in Class_sharedData.AccountParentVoucher, which is
    ''' separate from the ParentVoucher used by inventory vouchers, before opening the shared form.
    ''' </summary>
    Private Sub PaymentVoucherToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PaymentVoucherToolStripMenuItem.Click
        Class_sharedData.AccountParentVoucher = "Payment"
        accountVoucherform_open()

    End Sub

    Private Sub ReceiptVoucherToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReceiptVoucherToolStripMenuItem.Click
        Class_sharedData.AccountParentVoucher = "Receipt"
        accountVoucherform_open()
    End Sub

    Private Sub ContraVoucherToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContraVoucherToolStripMenuItem.Click
        Class_sharedData.AccountParentVoucher = "Contra"
        accountVoucherform_open()
    End Sub

    Private Sub ExpenseVoucherToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpenseVoucherToolStripMenuItem.Click
        Class_sharedData.AccountParentVoucher = "Expenses"
        accountVoucherform_open()
    End Sub

    Private Sub JournalVoucherToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JournalVoucherToolStripMenuItem.Click
        Class_sharedData.AccountParentVoucher = "Journal"
        accountVoucherform_open()
    End Sub

    ''' <summary>
    ''' Public, so it can be called from outside this form; it follows stock_form_open's close,
    ''' resize and show steps and also removes the border.
    ''' </summary>
    Public Sub accountVoucherform_open()
        AccountsVoucherDetailForm.Close()
        ' With no border the form has no title bar or sizing frame, so its size comes only from
        ' the SetBounds call below.
        AccountsVoucherDetailForm.FormBorderStyle = FormBorderStyle.None
        AccountsVoucherDetailForm.MaximumSize = Screen.FromControl(AccountsVoucherDetailForm).WorkingArea.Size
        AccountsVoucherDetailForm.WindowState = FormWindowState.Normal
        AccountsVoucherDetailForm.StartPosition = FormStartPosition.Manual
        Dim bnd As Rectangle = Screen.PrimaryScreen.WorkingArea
        AccountsVoucherDetailForm.SetBounds(bnd.Left + 5, bnd.Top, bnd.Width - 15, bnd.Height - 145) 'use form Bounds for refrence
        AccountsVoucherDetailForm.MdiParent = Me
        AccountsVoucherDetailForm.Show()
    End Sub

    Private Sub VoucherEntryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VoucherEntryToolStripMenuItem.Click

    End Sub

    Private Sub VoucherEntryToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles VoucherEntryToolStripMenuItem.DropDownClosed
        VoucherEntryToolStripMenuItem.ForeColor = Color.White
    End Sub

    Private Sub VoucherEntryToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles VoucherEntryToolStripMenuItem.DropDownOpened
        VoucherEntryToolStripMenuItem.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' The receipt, payment and expenses reports share ReportAccountVoucher; each handler closes
    ''' it, writes the voucher type to its ParentVoucher and then shows it, the same order
    ''' voucherreportformOpen uses.
    ''' </summary>
    Private Sub ReceiptReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReceiptReportToolStripMenuItem.Click
        ReportAccountVoucher.Close()
        ReportAccountVoucher.ParentVoucher = "Receipt"
        ReportAccountVoucher.MdiParent = Me
        ReportAccountVoucher.Show()
    End Sub

    Private Sub PaymentReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PaymentReportToolStripMenuItem.Click
        ReportAccountVoucher.Close()
        ReportAccountVoucher.ParentVoucher = "Payment"
        ReportAccountVoucher.MdiParent = Me
        ReportAccountVoucher.Show()
    End Sub

    Private Sub ExpensesReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpensesReportToolStripMenuItem.Click
        ReportAccountVoucher.Close()
        ReportAccountVoucher.ParentVoucher = "Expenses"
        ReportAccountVoucher.MdiParent = Me
        ReportAccountVoucher.Show()
    End Sub

    Private Sub TransactionReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransactionReportToolStripMenuItem.Click
        vat_details.MdiParent = Me
        vat_details.Show()

    End Sub

    Private Sub DayBookToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles DayBookToolStripMenuItem3.Click
        daybook.MdiParent = Me
        daybook.Show()
    End Sub

    Private Sub VatReportToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles VatReportToolStripMenuItem.Click
        TaxReportForm.MdiParent = Me
        TaxReportForm.Show()
    End Sub

    Private Sub ProfitReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProfitReportToolStripMenuItem.Click
        Profit_rpt.MdiParent = Me
        Profit_rpt.Show()
    End Sub

    Private Sub updationbtn_Click(sender As Object, e As EventArgs) Handles updationbtn.Click
        AboutBox1.MdiParent = Me
        AboutBox1.Show()
    End Sub

    Private Sub ZatcaReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZatcaReportToolStripMenuItem.Click
        ZatcaSubmissionReportForm.Close()
        ZatcaSubmissionReportForm.MaximumSize = Screen.FromControl(ZatcaSubmissionReportForm).WorkingArea.Size
        ZatcaSubmissionReportForm.WindowState = FormWindowState.Normal
        ZatcaSubmissionReportForm.StartPosition = FormStartPosition.Manual
        Dim bnd As Rectangle = Screen.PrimaryScreen.WorkingArea
        ZatcaSubmissionReportForm.SetBounds(bnd.Left + 5, bnd.Top, bnd.Width - 15, bnd.Height - 145)
        ZatcaSubmissionReportForm.MdiParent = Me
        ZatcaSubmissionReportForm.Show()
    End Sub

    Private Sub ExpireDateReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpireDateReportToolStripMenuItem.Click
        ExpiryDateRpt.MdiParent = Me
        ExpiryDateRpt.Show()
    End Sub

    ''' <summary>
    ''' Damage vouchers follow the same Shoptype routing as purchase and sales orders.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        Class_sharedData.ParentVoucher = "Damage"
        If Class_sharedData.Shoptype = "Vegitables" Then sales_POS_form_open() Else Voucherform_open()
    End Sub

    ''' <summary>
    ''' Opening stock always goes to the general voucher form, with no Shoptype check.
    ''' </summary>
    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        Class_sharedData.ParentVoucher = "Opening Stock"
        Voucherform_open()
    End Sub

    ''' <summary>
    ''' The close button does not close this form directly; end_code asks first and ends the program
    ''' only on Yes.
    ''' </summary>
    Private Sub parentclosebtn_Click(sender As Object, e As EventArgs) Handles parentclosebtn.Click
        end_code()
    End Sub

    Private Sub minimize_btn_Click_1(sender As Object, e As EventArgs) Handles minimize_btn.Click
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Opens the same ExpiryDateRpt form as the expire date report menu item.
    ''' </summary>
    Private Sub expirealertmainBtn_Click(sender As Object, e As EventArgs) Handles expirealertmainBtn.Click
        ExpiryDateRpt.MdiParent = Me
        ExpiryDateRpt.Show()
    End Sub

    ''' <summary>
    ''' Customer master hides the master button panel and opens the ledger form fixed to the Sundry
    ''' Debtors group.
    ''' </summary>
    Private Sub customerMasterBtn_Click(sender As Object, e As EventArgs) Handles customerMasterBtn.Click
        masterFlowLayoutPanel.Visible = False
        parentgroupString = "Sundry Debtors"
        ' The group string is kept on this form and also copied into
        ' accountLedgerForm.ledgerGroup_String, so the ledger form receives Sundry Debtors before
        ' it is shown.
        accountLedgerForm.ledgerGroup_String = parentgroupString
        ' Disabling the group combo keeps the user from picking another group; ShowDialog with
        ' this window as owner then blocks this handler until the ledger form closes.
        accountLedgerForm.parentGroupCombo.Enabled = False
        accountLedgerForm.Owner = Me
        accountLedgerForm.ShowDialog()
    End Sub
End Class
