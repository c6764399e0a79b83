' Wires the main form's quick-action buttons and sidebar menus to the program's entry screens,
' master screens and reports. Each sidebar handler highlights its button and builds a dictionary
' of cards, each with an English and an Arabic caption. It passes that dictionary to
' PopulateSubPanel with a callback that picks the target from an integer index. Voucher screens
' are chosen through the shared ParentVoucher and AccountParentVoucher values, which are assigned
' just before the opener runs. Two private methods load Crystal Reports files from the reports
' folder beside the executable, apply the database logon and show them in the shared report viewer
' form.
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports Guna.UI2.WinForms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Partial Public Class ParentForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a Crystal selection formula for one account group, loads the client details report in
    ''' the current language and shows it in the shared viewer form. It is called from the master
    ''' reports menu with "Sundry Debtors" or "Sundry Creditors".
    ''' </summary>
    Private Sub ShowClientDetailsReport(parentGroup As String)
        ' Closes the card panel first so the menu is gone before the report window opens.
        HideSubPanel()

        Try
            ' Starts empty and is always replaced by one of the two branches below.
            Dim selectionFormula As String = ""
            ' Only the exact value "No" adds the branch filter. Any other value, empty included,
            ' filters by company and group only, across all branches.
            If DataSharing = "No" Then
                ' Val turns the id strings into numbers, and text that is not numeric gives 0. For
                ' example, CompanyId "3", BranchId "1" and group Sundry Debtors give
                ' {client_details_view.company} = 3 AND {client_details_view.branch} = 1 AND
                ' {client_details_view.account_group_name} = 'Sundry Debtors'.
                selectionFormula = "{client_details_view.company} = " & Val(CompanyId) & " AND {client_details_view.branch} = " & Val(BranchId) & " AND {client_details_view.account_group_name} = '" & parentGroup & "'"

            Else
                ' Same formula without the branch clause. With CompanyId "3" it reads
                ' {client_details_view.company} = 3 AND {client_details_view.account_group_name} =
                ' 'Sundry Debtors'.
                selectionFormula = "{client_details_view.company} = " & Val(CompanyId) & " AND {client_details_view.account_group_name} = '" & parentGroup & "'"
            End If
            ' The formula is set on the viewer here and on the report document below, so both
            ' carry the same filter.
            report.CrystalReportViewer1.SelectionFormula = selectionFormula
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' A fresh document is created on every call, so a previous report's formula or
            ' parameter does not carry over.
            Dim ObjRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' Only "AR" picks the Arabic layout. Every other language value falls back to the
            ' English file.
            If language = "AR" Then
                ObjRpt.Load(Application.StartupPath + "\reports\client_details_Ar.rpt")

            Else ' default English
                ObjRpt.Load(Application.StartupPath + "\reports\client_details_En.rpt")
            End If

            ' Logon is applied after Load and before the formula, parameter and refresh, because
            ' the loaded file must exist before its connection can be set.
            ApplyReportLogon(ObjRpt)
            ObjRpt.RecordSelectionFormula = selectionFormula
            ' The .rpt file must define a parameter named parentGroup. If it does not, the call
            ' throws and the catch below shows the error instead of the report.
            ObjRpt.SetParameterValue("parentGroup", parentGroup)
            ' Here RefreshReport is called before the new document is attached as ReportSource,
            ' while categoryRpt attaches first and refreshes after.
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = ObjRpt
            report.CrystalReportViewer1.Visible = True
            report.Show()
        Catch ex As Exception
            ' Any failure in the steps above lands here, including a missing .rpt file, a logon
            ' problem or a bad formula. The message box shows the exception source and message,
            ' and the report form is not shown.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try
    End Sub
    ''' <summary>
    ''' Loads the category report with no selection formula, parameter or language variant and shows
    ''' it in the shared viewer form. It follows the same close, load, logon and show sequence as
    ''' ShowClientDetailsReport.
    ''' </summary>
    Private Sub categoryRpt()
        HideSubPanel()
        Try
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            Dim ObjRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' The path is built from the executable's folder, so the reports folder must sit next
            ' to the application.
            ObjRpt.Load(Application.StartupPath + "\reports\Category.rpt")
            ' Logon is set before the document is handed to the viewer.
            ApplyReportLogon(ObjRpt)
            report.CrystalReportViewer1.ReportSource = ObjRpt
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            report.Show()
        Catch ex As Exception
            ' Same message box as the client report: any error leaves the report form hidden.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try


    End Sub
    ''' <summary>
    ''' The quick-action buttons set the shared ParentVoucher type and then call Voucherform_open,
    ''' so the assignment must come first for the form to open as the chosen type.
    ''' </summary>
    Private Sub sales_invoice_addition_btn_Click(sender As Object, e As EventArgs) Handles sales_invoice_addition_btn.Click
        ParentVoucher = "Sales Invoice"
        Voucherform_open()
    End Sub

    ''' <summary>
    ''' A sales return is entered as a "Credit Note" voucher, the same value the sales menu uses for
    ''' its return card.
    ''' </summary>
    Private Sub sales_return_addition_btn_Click(sender As Object, e As EventArgs) Handles sales_return_addition_btn.Click
        ParentVoucher = "Credit Note"
        Voucherform_open()

    End Sub

    Private Sub purchase_invoice_addition_btn_Click(sender As Object, e As EventArgs) Handles purchase_invoice_addition_btn.Click
        ParentVoucher = "Purchase Invoice"
        Voucherform_open()
    End Sub

    ''' <summary>
    ''' A purchase return is entered as a "Debit Note" voucher, matching the purchase menu's return
    ''' card.
    ''' </summary>
    Private Sub purchase_return_addtion_btn_Click(sender As Object, e As EventArgs) Handles purchase_return_addtion_btn.Click
        ParentVoucher = "Debit Note"
        Voucherform_open()
    End Sub

    ''' <summary>
    ''' The stock and product quick actions open forms directly through showMdiForm and do not touch
    ''' ParentVoucher.
    ''' </summary>
    Private Sub stock_addition_btn_Click(sender As Object, e As EventArgs) Handles stock_addition_btn.Click
        showMdiForm(Stock_status)
    End Sub

    Private Sub product_master_addition_btn_Click(sender As Object, e As EventArgs) Handles product_master_addition_btn.Click
        showMdiForm(Product_Master)
    End Sub

    Private Sub quotation_main_btn_Click(sender As Object, e As EventArgs) Handles quotation_main_btn.Click
        ParentVoucher = "Quotation"
        Voucherform_open()
    End Sub

    ''' <summary>
    ''' GunaButton3 opens the voucher screen as a "Contract", the same type as card 8 of the sales
    ''' menu.
    ''' </summary>
    Private Sub GunaButton3_Click(sender As Object, e As EventArgs) Handles GunaButton3.Click
        ParentVoucher = "Contract"
        Voucherform_open()
    End Sub

    ''' <summary>
    ''' Sales menu: eight cards, each opening a voucher screen for a sales-side document type.
    ''' </summary>
    Private Sub sales_main_btn_Click(sender As Object, e As EventArgs) Handles sales_main_btn.Click
        HighlightSidebarButton(sales_main_btn)
        ' Keys btn1 to btn8 hold an English caption and an Arabic caption. The Case numbers in the
        ' callback below run in step with these keys, so a new card needs both a key and a
        ' matching Case.
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"SALES INVOICE", "فاتورة مبيعات"}},
        {"btn2", {"SALES RETURN", "مرتجع مبيعات"}},
        {"btn3", {"SALES POS", "فاتورة نقاط البيع"}},
        {"btn4", {"SALES RETURN POS", "مرتجع نقاط البيع"}},
        {"btn5", {"QUOTATION", "عرض سعر"}},
        {"btn6", {"SALES ORDER", "طلب مبيعات"}},
        {"btn7", {"DELIVERY CHALLAN", "إشعار تسليم"}},
        {"btn8", {"CONTRACT", "عقد"}}
    }
        ' The callback gets the chosen card's index. An index with no Case does nothing.
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             Case 1
                                                                 ParentVoucher = "Sales Invoice"
                                                                 Voucherform_open()
                                                             Case 2
                                                                 ParentVoucher = "Credit Note"
                                                                 Voucherform_open()
                                                             ' The POS cards reuse the "Sales Invoice" and
                                                             ' "Credit Note" types from cards 1 and 2 but open
                                                             ' the point-of-sale screen instead of the standard
                                                             ' voucher form.
                                                             Case 3
                                                                 ParentVoucher = "Sales Invoice"
                                                                 sales_POS_form_open()
                                                             Case 4
                                                                 ParentVoucher = "Credit Note"
                                                                 sales_POS_form_open()
                                                             Case 5
                                                                 ParentVoucher = "Quotation"
                                                                 Voucherform_open()
                                                             Case 6
                                                                 ParentVoucher = "Sales Order"
                                                                 Voucherform_open()
                                                             Case 7
                                                                 ParentVoucher = "Delivery Challan"
                                                                 Voucherform_open()
                                                             Case 8
                                                                 ParentVoucher = "Contract"
                                                                 Voucherform_open()
                                                         End Select
                                                     End Sub)

    End Sub

    ''' <summary>
    ''' Purchase menu: three cards mapped to invoice, return ("Debit Note") and order vouchers, all
    ''' through ParentVoucher and Voucherform_open.
    ''' </summary>
    Private Sub purchase_main_btn_Click(sender As Object, e As EventArgs) Handles purchase_main_btn.Click
        HighlightSidebarButton(purchase_main_btn)
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"PURCHASE INVOICE", "فاتورة مشتريات"}},
        {"btn2", {"PURCHASE RETURN", "مرتجع مشتريات"}},
        {"btn3", {"PURCHASE ORDER", "طلب شراء"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             Case 1
                                                                 ParentVoucher = "Purchase Invoice"
                                                                 Voucherform_open()
                                                             Case 2
                                                                 ParentVoucher = "Debit Note"
                                                                 Voucherform_open()
                                                             Case 3
                                                                 ParentVoucher = "Purchase Order"
                                                                 Voucherform_open()
                                                         End Select
                                                     End Sub)
    End Sub

    ''' <summary>
    ''' Stock voucher menu. Damage and opening stock are voucher types, while stock adjustment opens
    ''' its own form.
    ''' </summary>
    Private Sub othervoucherbtn_Click(sender As Object, e As EventArgs) Handles othervoucherbtn.Click
        HighlightSidebarButton(othervoucherbtn)
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"DAMAGED ITEMS", "المواد التالفة"}},
        {"btn2", {"OPENING STOCK", "مخزون أولي"}},
        {"btn3", {"STOCK ADJUSTMENT", "تعديل المخزون"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             Case 1
                                                                 ParentVoucher = "Damage"
                                                                 Voucherform_open()
                                                             Case 2
                                                                 ParentVoucher = "Opening Stock"
                                                                 Voucherform_open()
                                                             ' Card 3 goes straight to Stock_Maintanance and
                                                             ' leaves ParentVoucher unchanged.
                                                             Case 3
                                                                 showMdiForm(Stock_Maintanance)
                                                         End Select
                                                     End Sub)
    End Sub

    ''' <summary>
    ''' Accounting voucher menu. It sets AccountParentVoucher rather than ParentVoucher and opens
    ''' through accountVoucherform_open, so the two voucher families keep separate type values.
    ''' </summary>
    Private Sub voucherentrybtn_Click(sender As Object, e As EventArgs) Handles voucherentrybtn.Click
        HighlightSidebarButton(voucherentrybtn)
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"PAYMENT VOUCHER", "سند صرف"}},
        {"btn2", {"RECEIPT VOUCHER", "سند قبض"}},
        {"btn3", {"CONTRA VOUCHER", "قيد تسوية"}},
        {"btn4", {"JOURNAL VOUCHER", "قيد اليومية"}},
        {"btn5", {"EXPENSE VOUCHER", "سند مصاريف"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             Case 1
                                                                 AccountParentVoucher = "Payment"
                                                                 accountVoucherform_open()
                                                             Case 2
                                                                 AccountParentVoucher = "Receipt"
                                                                 accountVoucherform_open()
                                                             Case 3
                                                                 AccountParentVoucher = "Contra"
                                                                 accountVoucherform_open()
                                                             Case 4
                                                                 AccountParentVoucher = "Journal"
                                                                 accountVoucherform_open()
                                                             ' The expense card uses the value "Expenses", the
                                                             ' same string the reports menu assigns for the
                                                             ' expenses report.
                                                             Case 5
                                                                 AccountParentVoucher = "Expenses"
                                                                 accountVoucherform_open()
                                                         End Select
                                                     End Sub)
    End Sub

    ''' <summary>
    ''' Master data menu with thirteen cards. Cards 1 to 4 reuse one ClientDetailForm for four
    ''' account groups, and the rest open their own forms.
    ''' </summary>
    Private Sub master_main_btn_Click(sender As Object, e As EventArgs) Handles master_main_btn.Click
        HighlightSidebarButton(master_main_btn)
        ' Customers, suppliers, banks and expense accounts are not separate forms. They are the
        ' same client form filtered by a parent account group name.
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"CUSTOMER", "العملاء"}},
        {"btn2", {"SUPPLIER", "الموردين"}},
        {"btn3", {"BANK", "البنوك"}},
        {"btn4", {"EXPENSES MASTER", "حسابات المصروفات"}},
        {"btn5", {"STATE", "الولاية"}},
        {"btn6", {"CITY", "المدينة"}},
        {"btn7", {"TAX MASTER", "الضرائب"}},
        {"btn8", {"PAYMENT TYPE", "طرق الدفع"}},
        {"btn9", {"PAYMENT TERMS", "شروط الدفع"}},
        {"btn10", {"NATURE OF ACCOUNT", "طبيعة الحسابات"}},
        {"btn11", {"ACCOUNT GROUP", "مجموعة الحسابات"}},
        {"btn12", {"LEDGER ACCOUNT", "حسابات الأستاذ"}},
        {"btn13", {"VOUCHER TYPE MASTER", "أنواع السندات"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             ' Each of cases 1 to 4 closes the form first, so any
                                                             ' open copy is dismissed before the group name and
                                                             ' header are changed, then shows it again as a child
                                                             ' of this form.
                                                             Case 1
                                                                 ClientDetailForm.Close()
                                                                 ' Customers map to the "Sundry Debtors" group, the
                                                                 ' same group string the customer details report and
                                                                 ' client statement use.
                                                                 ClientDetailForm.ParentGroup_String = "Sundry Debtors"
                                                                 ClientDetailForm.Headerlabel.Text = "Customer Detail"
                                                                 ' Manual start position is needed for the Location
                                                                 ' assignment to take effect. Otherwise WinForms
                                                                 ' places the child by its own default rules.
                                                                 ClientDetailForm.StartPosition = FormStartPosition.Manual
                                                                 ClientDetailForm.Location = New Point(50, 80)
                                                                 ' The form is attached as an MDI child of this form
                                                                 ' before Show, so it opens inside the main window.
                                                                 ClientDetailForm.MdiParent = Me
                                                                 ClientDetailForm.Show()
                                                             Case 2
                                                                 ClientDetailForm.Close()
                                                                 ' Suppliers map to "Sundry Creditors", matching the
                                                                 ' supplier details report.
                                                                 ClientDetailForm.ParentGroup_String = "Sundry Creditors"
                                                                 ClientDetailForm.Headerlabel.Text = "Supplier Detail"
                                                                 ClientDetailForm.StartPosition = FormStartPosition.Manual
                                                                 ClientDetailForm.Location = New Point(50, 80)
                                                                 ClientDetailForm.MdiParent = Me
                                                                 ClientDetailForm.Show()
                                                             Case 3
                                                                 ClientDetailForm.Close()
                                                                 ' Banks use the same form with the "Bank Accounts"
                                                                 ' group and a Bank Detail header.
                                                                 ClientDetailForm.ParentGroup_String = "Bank Accounts"
                                                                 ClientDetailForm.Headerlabel.Text = "Bank Detail"
                                                                 ClientDetailForm.StartPosition = FormStartPosition.Manual
                                                                 ClientDetailForm.Location = New Point(50, 80)
                                                                 ClientDetailForm.MdiParent = Me
                                                                 ClientDetailForm.Show()
                                                             Case 4
                                                                 ClientDetailForm.Close()
                                                                 ' The expenses master lists "Indirect Expenses"
                                                                 ' accounts in the same client form.
                                                                 ClientDetailForm.ParentGroup_String = "Indirect Expenses"
                                                                 ClientDetailForm.Headerlabel.Text = "Expense Detail"
                                                                 ClientDetailForm.StartPosition = FormStartPosition.Manual
                                                                 ClientDetailForm.Location = New Point(50, 80)
                                                                 ClientDetailForm.MdiParent = Me
                                                                 ClientDetailForm.Show()
                                                             ' Cases 5 to 13 open their forms through showMdiForm
                                                             ' without closing them first.
                                                             Case 5 : showMdiForm(StateMaster)
                                                             Case 6 : showMdiForm(CityMaster)
                                                             ' The TAX MASTER card opens VAT_master.
                                                             Case 7 : showMdiForm(VAT_master)
                                                             Case 8 : showMdiForm(paymentType)
                                                             Case 9 : showMdiForm(PaymentTermsForm)
                                                             Case 10 : showMdiForm(natureOfAccountsForm)
                                                             Case 11 : showMdiForm(accountGroupForm)
                                                             ' The LEDGER ACCOUNT card opens
                                                             ' accountLedgerreportForm.
                                                             Case 12 : showMdiForm(accountLedgerreportForm)
                                                             Case 13 : showMdiForm(VoucherTypeForm)
                                                         End Select
                                                     End Sub)

    End Sub

    ''' <summary>
    ''' Inventory menu: seven cards, each opening a master or tool form through showMdiForm.
    ''' </summary>
    Private Sub inventory_btn_Click(sender As Object, e As EventArgs) Handles inventory_btn.Click
        HighlightSidebarButton(inventory_btn)
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"PRODUCT MASTER", "المنتجات"}},
        {"btn2", {"CATEGORY MASTER", "الفئات"}},
        {"btn3", {"SUB CATEGORY", "الفئات الفرعية"}},
        {"btn4", {"BRAND MASTER", "العلامة التجارية"}},
        {"btn5", {"UNIT MASTER", "الوحدات"}},
        {"btn6", {"PRODUCT BULK UPDATION", "تحديث جماعي"}},
        {"btn7", {"PRODUCT FINDER", "مستكشف المنتجات"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             ' PRODUCT MASTER opens the same form as the product
                                                             ' master quick-action button.
                                                             Case 1 : showMdiForm(Product_Master)
                                                             Case 2 : showMdiForm(category)
                                                             Case 3 : showMdiForm(SubCategoryForm)
                                                             Case 4 : showMdiForm(BrandForm)
                                                             Case 5 : showMdiForm(unit_master)
                                                             Case 6 : showMdiForm(ProductBulkUpdationForm)
                                                             ' The PRODUCT FINDER card opens PriceCheckForm.
                                                             Case 7 : showMdiForm(PriceCheckForm)
                                                         End Select
                                                     End Sub)

    End Sub

    ''' <summary>
    ''' Utilities menu: five cards that open barcode and merge tools through showMdiForm.
    ''' </summary>
    Private Sub utilities_main_btn_Click(sender As Object, e As EventArgs) Handles utilities_main_btn.Click
        HighlightSidebarButton(utilities_main_btn)
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"BARCODE PRINT", "طباعة الباركوود"}},
        {"btn2", {"BARCODE MERGE", "دمج الباركوود"}},
        {"btn3", {"BASE UNIT CHANGE", "تحويل الوحدة الأساسية"}},
        {"btn4", {"CLIENTS MERGE", "دمج العملاء"}},
        {"btn5", {"PRODUCT LOCATION", "موقع الصنف"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             Case 1 : showMdiForm(Barcode_print)
                                                             Case 2 : showMdiForm(Barcode_merge)
                                                             ' The BASE UNIT CHANGE card opens barcode_converter.
                                                             Case 3 : showMdiForm(barcode_converter)
                                                             Case 4 : showMdiForm(ClientMergeForm)
                                                             ' PRODUCT LOCATION opens location_finder.
                                                             Case 5 : showMdiForm(location_finder)
                                                         End Select
                                                     End Sub)

    End Sub
    ''' <summary>
    ''' Inventory reports menu. Three cards open report forms, and two go through
    ''' voucherreportformOpen with a voucher type name.
    ''' </summary>
    Private Sub inventory_reports_btn_Click(sender As Object, e As EventArgs) Handles inventory_reports_btn.Click
        HighlightSidebarButton(inventory_reports_btn)
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"STOCK REPORT", "تقرير المخزون"}},
        {"btn2", {"ITEM STOCK STATUS", "حالة مخزون المواد"}},
        {"btn3", {"EXPIRY REPORT", "تقرير انتهاء الصلاحية"}},
        {"btn4", {"OPENING STOCK REPORT", "تقرير المخزون الأولي"}},
        {"btn5", {"DAMAGE REPORT", "تقرير التالف"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             Case 1 : showMdiForm(stock_movement)
                                                             ' ITEM STOCK STATUS opens Stock_status, the same
                                                             ' form as the stock quick-action button.
                                                             Case 2 : showMdiForm(Stock_status)
                                                             Case 3 : showMdiForm(ExpiryDateRpt)
                                                             ' Opening stock and damage reports pass the same
                                                             ' type strings that the stock voucher menu assigns
                                                             ' to ParentVoucher, so report and entry use
                                                             ' identical names.
                                                             Case 4 : voucherreportformOpen("Opening Stock")
                                                             Case 5 : voucherreportformOpen("Damage")
                                                         End Select
                                                     End Sub)

    End Sub

    ''' <summary>
    ''' Master reports menu. Products opens a form, while categories and client details go through
    ''' the Crystal Reports methods above.
    ''' </summary>
    Private Sub master_report_btn_Click(sender As Object, e As EventArgs) Handles master_report_btn.Click
        HighlightSidebarButton(master_report_btn)
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"PRODUCT REPORT", "تقرير المنتجات"}},
        {"btn2", {"CATEGORY REPORT", "تقرير الفئات"}},
        {"btn3", {"CUSTOMER DETAILS", "تفاصيل العملاء"}},
        {"btn4", {"SUPPLIER DETAILS", "تفاصيل الموردين"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             Case 1 : showMdiForm(product_master_rpt)
                                                             ' The category report runs in the viewer form and
                                                             ' does not use showMdiForm.
                                                             Case 2 : categoryRpt()
                                                             ' Customer and supplier details differ only in the
                                                             ' account group passed, which ends up in both the
                                                             ' selection formula and the report parameter.
                                                             Case 3 : ShowClientDetailsReport("Sundry Debtors")
                                                             Case 4 : ShowClientDetailsReport("Sundry Creditors")

                                                         End Select
                                                     End Sub)

    End Sub

    ''' <summary>
    ''' Transaction reports menu. Cards 1 to 8 pass voucher type names to voucherreportformOpen, and
    ''' cards 9 to 12 open history and account voucher report forms.
    ''' </summary>
    Private Sub reports_main_btn_Click(sender As Object, e As EventArgs) Handles reports_main_btn.Click
        HighlightSidebarButton(reports_main_btn)
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"SALES REPORT", "تقرير المبيعات"}},
        {"btn2", {"SALES RETURN REPORT", "تقرير مرتجع المبيعات"}},
        {"btn3", {"PURCHASE REPORT", "تقرير المشتريات"}},
        {"btn4", {"PURCHASE RETURN REPORT", "تقرير مرتجع المشتريات"}},
        {"btn5", {"QUOTATION REPORT", "تقرير عروض الأسعار"}},
        {"btn6", {"SALES ORDER REPORT", "تقرير طلبات المبيعات"}},
        {"btn7", {"PURCHASE ORDER REPORT", "تقرير طلبات الشراء"}},
        {"btn8", {"CONTRACT REPORT", "تقرير العقود"}},
        {"btn9", {"TRANSACTION REPORT", "تقرير المعاملات"}},
        {"btn10", {"PAYMENT REPORT", "تقرير المدفوعات"}},
        {"btn11", {"RECEIPT REPORT", "تقرير المقبوضات"}},
        {"btn12", {"EXPENSES REPORT", "تقرير المصاريف"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             ' The strings passed in cases 1 to 8 are the same
                                                             ' type names the entry menus assign to
                                                             ' ParentVoucher. For example, the sales return
                                                             ' report uses "Credit Note".
                                                             Case 1 : voucherreportformOpen("Sales Invoice")
                                                             Case 2 : voucherreportformOpen("Credit Note")
                                                             Case 3 : voucherreportformOpen("Purchase Invoice")
                                                             Case 4 : voucherreportformOpen("Debit Note")
                                                             Case 5 : voucherreportformOpen("Quotation")
                                                             Case 6 : voucherreportformOpen("Sales Order")
                                                             Case 7 : voucherreportformOpen("Purchase Order")
                                                             Case 8 : voucherreportformOpen("Contract")
                                                             ' The transaction history form is closed before it
                                                             ' is shown again.
                                                             Case 9
                                                                 Transaction_history.Close()
                                                                 showMdiForm(Transaction_history)
                                                             ' Cases 10 to 12 share one report form. Each closes
                                                             ' it, sets AccountParentVoucher while it is closed
                                                             ' and then shows it, so the type is in place before
                                                             ' showMdiForm runs.
                                                             Case 10
                                                                 ReportAccountVoucher.Close()
                                                                 AccountParentVoucher = "Payment"
                                                                 showMdiForm(ReportAccountVoucher)
                                                             Case 11
                                                                 ReportAccountVoucher.Close()
                                                                 AccountParentVoucher = "Receipt"
                                                                 showMdiForm(ReportAccountVoucher)
                                                             Case 12
                                                                 ReportAccountVoucher.Close()
                                                                 ' "Expenses" matches the value the expense voucher
                                                                 ' card uses for entry.
                                                                 AccountParentVoucher = "Expenses"
                                                                 showMdiForm(ReportAccountVoucher)

                                                         End Select
                                                     End Sub)

    End Sub

    ''' <summary>
    ''' Financial reports menu with eleven cards. Most report forms are closed before being shown
    ''' again, while the daybook and tax report open directly.
    ''' </summary>
    Private Sub financial_reports_btn_Click(sender As Object, e As EventArgs) Handles financial_reports_btn.Click
        HighlightSidebarButton(financial_reports_btn)
        ' The doubled ampersand in card 8 shows as a single & on controls that treat & as a
        ' mnemonic prefix.
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"DAYBOOK", "دفتر اليومية"}},
        {"btn2", {"PROFIT REPORT", "تقرير الأرباح"}},
        {"btn3", {"VAT REPORT", "تقرير الضريبة"}},
        {"btn4", {"DUE REPORT", "تقرير المستحقات"}},
        {"btn5", {"CLIENT STATEMENT", "كشف حساب عميل"}},
        {"btn6", {"LEDGER REPORT", "تقرير الأستاذ العام"}},
        {"btn7", {"TRIAL BALANCE", "ميزان المراجعة"}},
        {"btn8", {"TRADING, P && L ACCOUNT REPORT", "حساب المتاجرة والأرباح والخسائر"}},
        {"btn9", {"INCOME AND EXPENDITURE", "الإيرادات والمصروفات"}},
        {"btn10", {"CASH FLOW REPORT", "تقرير التدفق النقدي"}},
        {"btn11", {"BALANCE SHEET", "الميزانية العمومية"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             Case 1 : showMdiForm(daybook)
                                                             ' Close then showMdiForm is the pattern for the
                                                             ' profit, due, ledger, trial balance, trading,
                                                             ' income, cash flow and balance sheet cards.
                                                             Case 2
                                                                 Profit_rpt.Close()
                                                                 showMdiForm(Profit_rpt)
                                                             Case 3 : showMdiForm(TaxReportForm)
                                                             Case 4
                                                                 DueReport.Close()
                                                                 showMdiForm(DueReport)
                                                             ' The client statement card sets ledger_type to
                                                             ' "Sundry Debtors" and picks the heading by language
                                                             ' before showing the form. These assignments come
                                                             ' after Close so they apply to the form being shown.
                                                             Case 5
                                                                 Client_account_ledger.Close()
                                                                 Client_account_ledger.ledger_type = "Sundry Debtors"
                                                                 ' Only "AR" gets the Arabic heading, and any other
                                                                 ' language value gets the English text.
                                                                 Client_account_ledger.Label7.Text = If(language = "AR", "كشف حساب عميل", "Customer Account Statement")
                                                                 showMdiForm(Client_account_ledger)
                                                             Case 6
                                                                 LedgerReport.Close()
                                                                 showMdiForm(LedgerReport)
                                                             Case 7
                                                                 Trial_Balance_Report.Close()
                                                                 showMdiForm(Trial_Balance_Report)
                                                             Case 8
                                                                 Trading_and_Profit_and_Loss_Account_rpt.Close()
                                                                 showMdiForm(Trading_and_Profit_and_Loss_Account_rpt)
                                                             Case 9
                                                                 Income_and_Expenditure_Form.Close()
                                                                 showMdiForm(Income_and_Expenditure_Form)
                                                             Case 10
                                                                 CashFlowReport.Close()
                                                                 showMdiForm(CashFlowReport)
                                                             Case 11
                                                                 BalanceSheet_report.Close()
                                                                 showMdiForm(BalanceSheet_report)
                                                         End Select
                                                     End Sub)

    End Sub

    ''' <summary>
    ''' User administration menu on GunaButton9: three cards for users, their permissions and the
    ''' duty schedule, each opened through showMdiForm.
    ''' </summary>
    Private Sub GunaButton9_Click(sender As Object, e As EventArgs) Handles GunaButton9.Click
        HighlightSidebarButton(GunaButton9)
        Dim buttons As New Dictionary(Of String, String()) From {
        {"btn1", {"USER MANAGEMENT", "إدارة المستخدمين"}},
        {"btn2", {"USER SECURITY", "صلاحيات المستخدمين"}},
        {"btn3", {"DUTY SCHEDULE", "جدول المناوبة"}}
    }
        PopulateSubPanel(buttons, DefaultCardColors, Sub(idx As Integer)
                                                         Select Case idx
                                                             Case 1 : showMdiForm(user_master)
                                                             Case 2 : showMdiForm(Security_master)
                                                             ' The DUTY SCHEDULE card opens shiftDuty.
                                                             Case 3 : showMdiForm(shiftDuty)
                                                         End Select
                                                     End Sub)

    End Sub


End Class
