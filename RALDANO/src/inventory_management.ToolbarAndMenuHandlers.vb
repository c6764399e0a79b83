' Routes the main window's menu and toolbar clicks to the forms they open: most handlers make the
' target an MDI child of this window and show it, while voucher entry first sets the shared
' ParentVoucher value and then calls Voucherform_open or sales_POS_form_open, chosen by Shoptype.
' Those two openers turn this window into an MDI container if needed, close and dispose any live
' instance of their form, size it to the primary screen's working area and show it, so callers
' must set ParentVoucher before calling them. Menu headers switch their text to black while their
' drop-down is open and back to white when it closes. ActivateButton, DisableButton and Reset
' share currentBtn and leftBorderBtn to mark which side-panel button is selected.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Runtime.InteropServices

Partial Public Class inventory_management
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' duty gates the sales, credit-note and POS sales entry points below, and form_Open opens the
    ''' customer form for the ledger group it is given.
    ''' </summary>
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim duty As New Class_dutyshift
    Dim columnVisibility As New Class_column_visibility
    Dim form_Open As New ClassFormOpen
    Dim userPermission As String = ""
    Dim dynamicpanel As New Panel
    ''' <summary>
    ''' Grid row height in pixels, 30 by default; this and the other Friend theme values can be read
    ''' by other code in the same assembly, while the Dim colours are private to this class.
    ''' </summary>
    Friend grid_row_height As Integer = 30
    Friend form__back_color As Color = Color.MintCream
    Dim form_font_color As Color = Color.Black
    Friend grid_header_back_color As Color = Color.LightSeaGreen
    Friend grid_header_font_color As Color = Color.Black
    Friend grid_alter_back_color As Color = Color.White
    Friend grid_alter_font_color As Color = Color.Black
    Friend grid_default_back_color As Color = Color.WhiteSmoke
    Friend grid_default_font_color As Color = Color.Black
    Friend grid_sel_back_color As Color = Color.DodgerBlue
    Dim caption_back_color As Color = Color.MediumTurquoise
    Dim caption_font_color As Color = Color.AliceBlue
    Dim button_color As Color = Color.DarkTurquoise
    Dim button_font_color As Color = Color.Black
    Dim form_border_color As Color = Color.MintCream
    Dim form_border_font_color As Color = Color.MintCream
    Dim Hist_Count As Integer = 0

    ''' <summary>
    ''' Credit Note, Purchase Invoice, Sales Invoice, Opening Stock and Damage reports all go
    ''' through voucherreportformOpen, told apart only by the voucher type string passed in.
    ''' </summary>
    Private Sub SalesReturnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesReturnToolStripMenuItem.Click
        voucherreportformOpen("Credit Note")
    End Sub
    Private Sub AboutUsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutUsToolStripMenuItem.Click
        ' Setting MdiParent before Show makes the form open inside this window's client area
        ' instead of as a separate top-level window; most handlers below follow this same two-step
        ' pattern.
        AboutBox1.MdiParent = Me
        AboutBox1.Show()
    End Sub
    Private Sub PurchaseDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PurchaseDetailsToolStripMenuItem.Click
        voucherreportformOpen("Purchase Invoice")
    End Sub
    Private Sub SalesDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesDetailsToolStripMenuItem.Click
        voucherreportformOpen("Sales Invoice")
    End Sub
    Private Sub StockDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockDetailsToolStripMenuItem.Click
        Stock_report.MdiParent = Me
        Stock_report.Show()
    End Sub
    Private Sub ItemExpireDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItemExpireDetailsToolStripMenuItem.Click
        Expire_rpt.MdiParent = Me
        Expire_rpt.Show()
    End Sub
    Private Sub BarcodePrintToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Barcode_print.MdiParent = Me
        Barcode_print.Show()
    End Sub
    Private Sub CustomerMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomerMasterToolStripMenuItem.Click
        ' parentgroupString is a shared value, so it stays "Sundry Debtors" after this call until
        ' another handler, such as the supplier button, overwrites it.
        parentgroupString = "Sundry Debtors"
        form_Open.ShowClientForm(parentgroupString)
    End Sub
    Private Sub close_btn_Click(sender As Object, e As EventArgs) Handles close_btn.Click
        ' Hides the master buttons panel that ToolStripButton3 makes visible.
        masterFlowLayoutPanel.Visible = False
    End Sub
    Private Sub PurchaseInvoiceToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PurchaseInvoiceToolStripMenuItem1.Click


    End Sub
    Private Sub product_m_btn_Click(sender As Object, e As EventArgs) Handles product_m_btn.Click
        ' The panel is hidden before ShowDialog because ShowDialog blocks this handler until
        ' Product_Master closes, and Owner keeps the dialog above this window.
        masterFlowLayoutPanel.Visible = False
        Product_Master.Owner = Me
        Product_Master.ShowDialog()
    End Sub

    Private Sub category_m_btn_Click(sender As Object, e As EventArgs) Handles category_m_btn.Click
        category.MdiParent = Me
        category.Show()
        masterFlowLayoutPanel.Visible = False
    End Sub

    Private Sub supplier_m_btn_Click(sender As Object, e As EventArgs) Handles supplier_m_btn.Click
        masterFlowLayoutPanel.Visible = False
        ' The creditor group is pushed into the ledger form and its group combo is disabled, so a
        ' ledger opened from here stays under "Sundry Creditors"; ShowDialog then blocks until the
        ' form closes.
        parentgroupString = "Sundry Creditors"
        accountLedgerForm.ledgerGroup_String = parentgroupString
        accountLedgerForm.parentGroupCombo.Enabled = False
        accountLedgerForm.Owner = Me
        accountLedgerForm.ShowDialog()
    End Sub
    Private Sub VATToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles VATToolStripMenuItem1.Click
        Vat_calc.MdiParent = Me
        Vat_calc.Show()
    End Sub
    Private Sub QuotationToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles QuotationToolStripMenuItem1.Click
        ParentVoucher = "Quotation"

        ' A Shoptype of "Vegitables" sends every voucher type to the POS-style form; any other
        ' value uses the general voucher form, which reads the ParentVoucher set just above.
        If Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else

            Voucherform_open()
        End If
    End Sub
    Private Sub ItemStockToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItemStockToolStripMenuItem.Click
        ' Closing first ensures the size and position settings below are applied before the form
        ' is shown as an MDI child again.
        Stock_status.Close()
        Stock_status.MaximumSize = Screen.FromControl(Stock_status).WorkingArea.Size
        Stock_status.WindowState = FormWindowState.Normal
        Stock_status.StartPosition = FormStartPosition.Manual
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' The form is inset 5 px from the left and made 15 px narrower and 145 px shorter than the
        ' working area; for a 1920×1040 area at (0,0) the bounds become x 5, y 0, width 1905,
        ' height 895.
        Stock_status.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 145)

        Stock_status.MdiParent = Me
        Stock_status.Show()
    End Sub
    Private Sub BarcodeMergeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BarcodeMergeToolStripMenuItem.Click
        Barcode_merge.MdiParent = Me
        Barcode_merge.Show()
    End Sub

    Private Sub StockMovementDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockMovementDetailsToolStripMenuItem.Click
        stock_movement.MdiParent = Me
        stock_movement.Show()
    End Sub
    Private Sub AccountsToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles AccountsToolStripMenuItem.DropDownClosed
        ' Paired with the DropDownOpened handler that sets black, so the header text is white only
        ' while its drop-down is shut.
        AccountsToolStripMenuItem.ForeColor = Color.White
    End Sub

    Private Sub ReportsToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles ReportsToolStripMenuItem.DropDownClosed
        ReportsToolStripMenuItem.ForeColor = Color.White
    End Sub
    Private Sub AccountsLockToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccountsLockToolStripMenuItem.Click
        Accounts_lock.MdiParent = Me
        Accounts_lock.Show()
    End Sub
    Private Sub DeletesSalesInvoiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeletesSalesInvoiceToolStripMenuItem.Click
        Deleted_sales_invoice_rpt.MdiParent = Me
        Deleted_sales_invoice_rpt.Show()
        ' One report form serves both deleted-invoice reports and the mode text tells them apart;
        ' it is set after Show, so code that runs during the form's first Load still sees the
        ' previous invoice_mode text.
        Deleted_sales_invoice_rpt.invoice_mode.Text = "Sales"
    End Sub

    Private Sub DeletedPurchaseInvoiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeletedPurchaseInvoiceToolStripMenuItem.Click
        Deleted_sales_invoice_rpt.MdiParent = Me
        Deleted_sales_invoice_rpt.Show()
        Deleted_sales_invoice_rpt.invoice_mode.Text = "Purchase"
    End Sub
    Private Sub BlueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BlueToolStripMenuItem.Click
        ' Looks for the MDI client area among this window's controls and recolours it, which
        ' changes the background behind all child forms.
        For Each Item As Control In Me.Controls
            Try
                ' The implicit conversion throws InvalidCastException for every control that is
                ' not an MdiClient; the empty Catch skips those, so only the client area is
                ' recoloured.
                Dim MdiClient As MdiClient = Item
                MdiClient.BackColor = Color.SteelBlue

            Catch ex As System.InvalidCastException
            End Try
        Next
    End Sub

    Private Sub YellowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles YellowToolStripMenuItem.Click
        For Each Item As Control In Me.Controls
            Try
                Dim MdiClient As MdiClient = Item
                MdiClient.BackColor = Color.LightYellow

            Catch ex As System.InvalidCastException
            End Try
        Next
    End Sub


    Private Sub GreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GreenToolStripMenuItem.Click
        For Each Item As Control In Me.Controls
            Try
                Dim MdiClient As MdiClient = Item
                MdiClient.BackColor = Color.Green

            Catch ex As System.InvalidCastException
            End Try
        Next
    End Sub

    Private Sub StockTransferToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockTransferToolStripMenuItem.Click
        Stock_transfer.MdiParent = Me
        Stock_transfer.Show()
    End Sub

    Private Sub AccountTypeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccountTypeToolStripMenuItem.Click
        Accounts_type.MdiParent = Me
        Accounts_type.Show()
    End Sub

    Private Sub LateBillingToolStripMenuItem_Click(sender As Object, e As EventArgs)
        late_billing.MdiParent = Me
        late_billing.Show()
    End Sub

    Private Sub BillEntryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BillEntryToolStripMenuItem.Click
        bill_entry.MdiParent = Me
        bill_entry.Show()
    End Sub

    Private Sub AccountProcessingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccountProcessingToolStripMenuItem.Click
        account_processing.MdiParent = Me
        account_processing.Show()
    End Sub

    Private Sub DayBookToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles DayBookToolStripMenuItem2.Click
        daybook.MdiParent = Me
        daybook.Show()
    End Sub

    Private Sub StockAccountToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockAccountToolStripMenuItem.Click
        stock_account.MdiParent = Me
        stock_account.Show()
    End Sub
    Sub Voucherform_open()
        ' Assigning MdiParent needs the parent to be an MDI container, so the flag is switched on
        ' here before the child form is attached.
        If Me.IsMdiContainer = False Then
            Me.IsMdiContainer = True
        End If

        ' Code to handle the new form
        If Not voucherForm Is Nothing Then
            ' A form that is still open is closed and disposed so that each call shows the voucher
            ' form fresh for the ParentVoucher value its caller just set.
            If voucherForm.IsDisposed = False Then
                voucherForm.Close()
                voucherForm.Dispose()
            End If
        End If
        With voucherForm
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Same bounds rule as the stock status form: 5 px left inset, 15 px narrower and 145 px
        ' shorter than the primary working area.
        voucherForm.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 145)

        ' If MdiParent cannot be set, the error is shown and the method returns without showing
        ' the form, so no top-level copy of it appears.
        Try
            voucherForm.MdiParent = Me
        Catch ex As ArgumentException
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Exit Sub
        End Try


        voucherForm.Show()
    End Sub
    ''' <summary>
    ''' Mirrors Voucherform_open step for step but works on sales_invoice_POS; the callers pick
    ''' between the two on Shoptype, except the POS sales menu, which always uses this one.
    ''' </summary>
    Sub sales_POS_form_open()
        If Me.IsMdiContainer = False Then
            Me.IsMdiContainer = True
        End If

        ' Code to handle the new form
        If Not sales_invoice_POS Is Nothing Then
            If sales_invoice_POS.IsDisposed = False Then
                sales_invoice_POS.Close()
                sales_invoice_POS.Dispose()
            End If
        End If
        With sales_invoice_POS
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        sales_invoice_POS.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 145)

        Try
            sales_invoice_POS.MdiParent = Me
        Catch ex As ArgumentException
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Exit Sub
        End Try


        sales_invoice_POS.Show()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click


        ' Sales entry opens only when dutyshiftsales returns True for the current username;
        ' otherwise the click does nothing.
        If duty.dutyshiftsales(username) Then

            salesform()

        End If

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ParentVoucher = "Purchase Invoice"
        ' Purchase invoices take the same Shoptype split as the other voucher buttons, but with no
        ' duty-shift check.
        If Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else

            Voucherform_open()
        End If
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        masterFlowLayoutPanel.Visible = True
    End Sub
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Barcode_print.MdiParent = Me
        Barcode_print.Show()
    End Sub

    Private Sub PurchaseInvoiceToolStripMenuItem1_DropDownClosed(sender As Object, e As EventArgs) Handles PurchaseInvoiceToolStripMenuItem1.DropDownClosed
        ' Each menu header has a DropDownOpened/DropDownClosed pair like this one that flips its
        ' text between black and white.
        PurchaseInvoiceToolStripMenuItem1.ForeColor = Color.White
    End Sub

    Private Sub PurchaseInvoiceToolStripMenuItem1_DropDownOpened(sender As Object, e As EventArgs) Handles PurchaseInvoiceToolStripMenuItem1.DropDownOpened

        PurchaseInvoiceToolStripMenuItem1.ForeColor = Color.Black

    End Sub

    Private Sub MasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MasterToolStripMenuItem.Click

    End Sub

    Private Sub MasterToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles MasterToolStripMenuItem.DropDownClosed

        MasterToolStripMenuItem.ForeColor = Color.White


    End Sub

    Private Sub MasterToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles MasterToolStripMenuItem.DropDownOpened
        MasterToolStripMenuItem.ForeColor = Color.Black
    End Sub

    Private Sub InvoiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InvoiceToolStripMenuItem.Click

    End Sub

    Private Sub InvoiceToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles InvoiceToolStripMenuItem.DropDownClosed

        InvoiceToolStripMenuItem.ForeColor = Color.White

    End Sub

    Private Sub InvoiceToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles InvoiceToolStripMenuItem.DropDownOpened

        InvoiceToolStripMenuItem.ForeColor = Color.Black

    End Sub

    Private Sub TToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles TToolStripMenuItem.DropDownClosed
        TToolStripMenuItem.ForeColor = Color.White

    End Sub

    Private Sub TToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles TToolStripMenuItem.DropDownOpened
        TToolStripMenuItem.ForeColor = Color.Black
    End Sub

    Private Sub ReportsToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles ReportsToolStripMenuItem.DropDownOpened
        ReportsToolStripMenuItem.ForeColor = Color.Black

    End Sub

    Private Sub StockStatusToolStripMenuItem1_DropDownClosed(sender As Object, e As EventArgs) Handles StockStatusToolStripMenuItem1.DropDownClosed
        StockStatusToolStripMenuItem1.ForeColor = Color.White

    End Sub

    Private Sub StockStatusToolStripMenuItem1_DropDownOpened(sender As Object, e As EventArgs) Handles StockStatusToolStripMenuItem1.DropDownOpened
        StockStatusToolStripMenuItem1.ForeColor = Color.Black

    End Sub

    Private Sub AccountsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccountsToolStripMenuItem.Click

    End Sub

    Private Sub AccountsToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles AccountsToolStripMenuItem.DropDownOpened
        AccountsToolStripMenuItem.ForeColor = Color.Black

    End Sub

    Private Sub WindowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WindowsToolStripMenuItem.Click

    End Sub

    Private Sub WindowsToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles WindowsToolStripMenuItem.DropDownClosed
        WindowsToolStripMenuItem.ForeColor = Color.White

    End Sub

    Private Sub WindowsToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles WindowsToolStripMenuItem.DropDownOpened
        WindowsToolStripMenuItem.ForeColor = Color.Black

    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ' Toolbar twin of the ItemStock menu item: same close, resize, bounds and MDI steps.
        Stock_status.Close()
        Stock_status.MaximumSize = Screen.FromControl(Stock_status).WorkingArea.Size
        Stock_status.WindowState = FormWindowState.Normal
        Stock_status.StartPosition = FormStartPosition.Manual
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Stock_status.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 145)

        Stock_status.MdiParent = Me
        Stock_status.Show()
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        TaxReportForm.MdiParent = Me
        TaxReportForm.Show()
    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        daybook.MdiParent = Me
        daybook.Show()
    End Sub

    Private Sub GoodsTransferToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoodsTransferToolStripMenuItem.Click
        Warehouse_transfer.MdiParent = Me
        Warehouse_transfer.Show()
    End Sub

    Private Sub GoodsTransferDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoodsTransferDetailsToolStripMenuItem.Click
        goods_transfer_rpt.MdiParent = Me
        goods_transfer_rpt.Show()
    End Sub

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Warehouse_transfer.MdiParent = Me
        Warehouse_transfer.Show()
    End Sub

    Private Sub ProjectItemsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProjectItemsToolStripMenuItem.Click
        ' project is set to 1 before Project_items is shown, so any code in that form reading it
        ' on load sees 1.
        project = 1
        Project_items.MdiParent = Me
        Project_items.Show()
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        ParentVoucher = "Debit Note"
        If Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else

            Voucherform_open()
        End If
    End Sub

    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        ' Credit notes use the same duty-shift gate as sales entry, through creditnoteform.
        If duty.dutyshiftsales(username) Then

            creditnoteform()

        End If

    End Sub
    ''' <summary>
    ''' Sets ParentVoucher to "Credit Note" and opens the form chosen by Shoptype; callers here run
    ''' it only after the duty check passes.
    ''' </summary>
    Private Sub creditnoteform()
        ParentVoucher = "Credit Note"
        If Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else

            Voucherform_open()
        End If
    End Sub

    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        ParentVoucher = "Quotation"
        If Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else

            Voucherform_open()
        End If
    End Sub

    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        Warehouse_transfer_return.MdiParent = Me
        Warehouse_transfer_return.Show()
    End Sub

    Private Sub ItemExpireStockToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItemExpireStockToolStripMenuItem.Click
        expire_alert.Close()
        ' The maximum size is taken from the working area of the screen holding Stock_status, then
        ' the same inset bounds as the stock status form are applied to expire_alert.
        expire_alert.MaximumSize = Screen.FromControl(Stock_status).WorkingArea.Size
        expire_alert.WindowState = FormWindowState.Normal
        expire_alert.StartPosition = FormStartPosition.Manual
        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        expire_alert.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 145)

        expire_alert.MdiParent = Me
        expire_alert.Show()
    End Sub

    Private Sub OpeningStockToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpeningStockToolStripMenuItem.Click
        voucherreportformOpen("Opening Stock")
    End Sub

    Private Sub DamageItemsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DamageItemsToolStripMenuItem.Click
        voucherreportformOpen("Damage")
    End Sub

    Private Sub EditedSalesInvoiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditedSalesInvoiceToolStripMenuItem.Click
        edited_invoice_rpt.MdiParent = Me
        edited_invoice_rpt.Show()
    End Sub

    Private Sub DiscountMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiscountMasterToolStripMenuItem.Click
        discount_master.MdiParent = Me
        discount_master.Show()
    End Sub

    Private Sub VatReportToolStripMenuItem_Click(sender As Object, e As EventArgs)
        vat_details.MdiParent = Me
        vat_details.Show()
    End Sub

    Private Sub TransactionHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransactionHistoryToolStripMenuItem.Click

        transaction_history_form_open()
    End Sub

    Private Sub TransactionDeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransactionDeleteToolStripMenuItem.Click
        transaction_delete.MdiParent = Me
        transaction_delete.Show()
    End Sub

    Private Sub LocationMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LocationMasterToolStripMenuItem.Click
        location_master.MdiParent = Me
        location_master.Show()
    End Sub

    Private Sub ProductLocationFinderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProductLocationFinderToolStripMenuItem.Click
        location_finder.MdiParent = Me
        location_finder.Show()
    End Sub

    Private Sub CashInHandToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CashInHandToolStripMenuItem.Click
        Cash_in_hand.MdiParent = Me
        Cash_in_hand.Show()
    End Sub

    Private Sub StaffMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StaffMasterToolStripMenuItem.Click
        Employee_masterForm.MdiParent = Me
        Employee_masterForm.Show()
    End Sub

    Private Sub BackupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackupToolStripMenuItem.Click
        ' MdiParent is set before Show, as in the other handlers of this form.
        backup.MdiParent = Me
        backup.Show()
    End Sub

    Private Sub SalesInvoicePOSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesInvoicePOSToolStripMenuItem.Click

        If duty.dutyshiftsales(username) Then
            ' ParentVoucher is assigned only once the duty check passes, so a refused click leaves
            ' the previous voucher type in place.
            ParentVoucher = "Sales Invoice"
            sales_POS_form_open()

        End If


    End Sub
    Private Sub DeliveryNoteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeliveryNoteToolStripMenuItem.Click
        ' Delivery challans always use the general voucher form, whatever Shoptype holds.
        ParentVoucher = "Delivery Challan"
        Voucherform_open()
    End Sub
    ''' <summary>
    ''' Returns the selected side button to its idle colours; with "AR" in ToolStripStatusLabel5
    ''' text and image both align right, otherwise both align left.
    ''' </summary>
    Private Sub DisableButton()
        If currentBtn IsNot Nothing Then
            currentBtn.BaseColor = Color.FromArgb(33, 41, 52)
            currentBtn.ForeColor = Color.FromArgb(248, 228, 153)
            If ToolStripStatusLabel5.Text = "AR" Then
                currentBtn.TextAlign = HorizontalAlignment.Right
                currentBtn.ImageAlign = HorizontalAlignment.Right
            Else
                currentBtn.TextAlign = HorizontalAlignment.Left
                currentBtn.ImageAlign = HorizontalAlignment.Left
            End If
        End If
    End Sub
    ''' <summary>
    ''' Marks senderBtn as the current button: it gets the active background, its text and image are
    ''' put on opposite sides, and the accent bar leftBorderBtn moves to its row.
    ''' </summary>
    Private Sub ActivateButton(ByVal senderBtn As Object, ByVal customColor As Color)
        If senderBtn IsNot Nothing Then
            ' CType throws InvalidCastException if the sender is not a GunaButton; a Nothing
            ' sender skips the whole block and leaves currentBtn as it was.
            currentBtn = CType(senderBtn, Guna.UI.WinForms.GunaButton)
            currentBtn.BaseColor = Color.FromArgb(55, 65, 73)
            currentBtn.ForeColor = Color.FromArgb(248, 228, 153)
            If ToolStripStatusLabel5.Text = "AR" Then
                currentBtn.TextAlign = HorizontalAlignment.Right
                currentBtn.ImageAlign = HorizontalAlignment.Left
                ' In "AR" layout the accent bar sits at x 200, otherwise at x 0, always at the
                ' button's Y; a button at Y 120 puts the bar at (200,120) or (0,120).
                leftBorderBtn.Location = New Point(200, currentBtn.Location.Y)
            Else
                currentBtn.TextAlign = HorizontalAlignment.Left
                currentBtn.ImageAlign = HorizontalAlignment.Right
                leftBorderBtn.Location = New Point(0, currentBtn.Location.Y)
            End If

            leftBorderBtn.BackColor = Color.FromArgb(253, 138, 114)
            leftBorderBtn.Visible = True
            ' BringToFront keeps the bar drawn above the button it now overlaps.
            leftBorderBtn.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Runs InitializeComponent before InitializeSharedData, then removes the caption text and
    ''' control box so the window shows no standard title text or caption buttons.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
        Me.Text = String.Empty
        Me.ControlBox = False
        Me.DoubleBuffered = True
        ' MaximizedBounds is set to the primary working area, so maximizing, as maximize_btn does,
        ' fills the screen but leaves the taskbar uncovered.
        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea
    End Sub
    ''' <summary>
    ''' Clears the selection: DisableButton restores currentBtn's idle look and the accent bar is
    ''' hidden.
    ''' </summary>
    Private Sub Reset()
        DisableButton()
        leftBorderBtn.Visible = False
    End Sub

    Private Sub GunaButton1_Click(sender As Object, e As EventArgs)
        ' Both this button and shutdown_btn call end_code.
        end_code()
    End Sub

    Private Sub shutdown_btn_Click(sender As Object, e As EventArgs)
        end_code()
    End Sub

    Private Sub maximize_btn_Click(sender As Object, e As EventArgs)
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub minimize_btn_Click(sender As Object, e As EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

End Class
