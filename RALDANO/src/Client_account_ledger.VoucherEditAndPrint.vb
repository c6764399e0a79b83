' Turns the voucher named on a ledger row into an edit or print action, and prints the ledger
' statement itself. Each voucher name, Arabic or English, is first reduced to one standard English
' name, and that name picks either the inventory invoice path or the accounts voucher path.
' Editing opens the matching form through the parent MDI form when that parent is a known type,
' then loads the voucher by its number. Printing reads the thermal, A4 and display checkboxes and
' sends the output to a printer or a preview. Class_sharedData carries the voucher type to the
' forms and print classes. The printer names reciept_ptr_str and a4_ptr_str are filled on demand
' from printer_settings or from a print dialog.
Partial Public Class Client_account_ledger
    Inherits System.Windows.Forms.Form

    ' Declare MainFormShared variable


#Region "Voucher Handling Methods"

    ''' <summary>
    ''' Converts various language versions of voucher names to standard English names
    ''' </summary>
    Private Function GetStandardVoucherName(vName As String) As String
        ' A null or empty name maps to an empty string, so EditVoucher and PrintVoucher fall to
        ' Case Else and show their "not supported" message.
        If String.IsNullOrEmpty(vName) Then Return ""

        ' Matching is exact and case-sensitive on the trimmed text, so "sales invoice" in lower
        ' case is not recognised.
        Select Case vName.Trim()
            ' Sales Invoice (Arabic & English)
            Case "Sales Invoice", "Sales", "فاتورة المبيعات", "مبيعات"
                Return "Sales Invoice"

            ' Credit Note (Sales Return / اشعار دائن)
            Case "Credit Note", "Sales Return", "اشعار دائن", "مرتجع مبيعات", "مرتجع المبيعات"
                Return "Credit Note"

            ' Purchase Invoice
            Case "Purchase Invoice", "Purchase", "فاتورة المشتريات", "مشتريات"
                Return "Purchase Invoice"

            ' Debit Note (Purchase Return / اشعار مدين)
            Case "Debit Note", "Purchase Return", "اشعار مدين", "مرتجع مشتريات", "مرتجع المشتريات"
                Return "Debit Note"

            ' Receipt / Cash 
            Case "Receipt", "سند قبض", "قبض", "Cash Collection"
                Return "Receipt"

            ' Payment / Cash 
            Case "Payment", "Payments", "سند صرف", "صرف"
                Return "Payment"

            ' Expenses ( Expense)
            Case "Expenses", "Expense", "مصاريف"
                Return "Expenses"

            ' Contra (Transfer)
            Case "Contra", "تحويل", "قيد تحويل"
                Return "Contra"

            ' Journal (Adjustment)
            Case "Journal", "قيد يومية", "تسوية"
                Return "Journal"

            ' Unknown names come back trimmed but otherwise unchanged, and the callers' own Case
            ' Else then rejects them.
            Case Else
                Return vName.Trim()
        End Select
    End Function

    ''' <summary>
    ''' Returns sort order for voucher types - standard English names only
    ''' </summary>
    Private Function GetVoucherOrder(name As String) As Integer
        ' Expects a name already passed through GetStandardVoucherName. The sales and purchase
        ' sides share ranks 1–3, so "Sales Invoice" and "Purchase Invoice" both give 1, and any
        ' unlisted name, aliases included, ranks last with 7.
        Select Case name
            Case "Sales Invoice"
                Return 1
            Case "Receipt"
                Return 2
            Case "Credit Note"
                Return 3
            Case "Expenses"
                Return 4
            Case "Contra"
                Return 5
            Case "Journal"
                Return 6
            Case "Purchase Invoice"
                Return 1
            Case "Payment"
                Return 2
            Case "Debit Note"
                Return 3
            Case Else
                Return 7
        End Select
    End Function

    ''' <summary>
    ''' Routes an edit by standard type: inventory invoices go to the POS or voucher form, and
    ''' accounts vouchers go to AccountsVoucherForm. Each branch catches its own exceptions and
    ''' reports them in a message box.
    ''' </summary>
    Private Sub EditVoucher(vName As String, voucherNo As String)
        Dim stdName = GetStandardVoucherName(vName)

        Select Case stdName
            Case "Sales Invoice", "Credit Note", "Purchase Invoice", "Debit Note"
                Try
                    ' ParentVoucher is set before the form is opened, so it is already in place
                    ' when DATA_FETCH runs for this voucher number.
                    Class_sharedData.ParentVoucher = stdName ' Set ParentVoucher
                    ' Only the exact shop type "Vegitables" uses the POS sales form; every other
                    ' value uses the general voucher form.
                    If Class_sharedData.Shoptype = "Vegitables" Then
                        ' The opener lets a known parent form host the POS form, and DATA_FETCH
                        ' then loads the voucher in "Edit" mode.
                        sales_POS_form_open()
                        sales_invoice_POS.DATA_FETCH("Edit", voucherNo)
                        sales_invoice_POS.BringToFront()
                    Else
                        Voucherform_open()
                        voucherForm.DATA_FETCH("Edit", voucherNo)
                        voucherForm.BringToFront()
                    End If
                Catch ex As Exception
                    MessageBox.Show("Edit error: " & ex.Message, "Edit", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case "Receipt", "Payment", "Expenses", "Contra", "Journal"
                Try
                    ' Prefers this form's own MDI parent, then MainFormShared; with neither, the
                    ' accounts form opens as a top-level window.
                    Class_sharedData.AccountParentVoucher = stdName
                    Dim targetMDI As Form = Nothing
                    If Me.MdiParent IsNot Nothing AndAlso Me.MdiParent.IsMdiContainer Then
                        targetMDI = Me.MdiParent
                    ElseIf Me.MainFormShared IsNot Nothing AndAlso Me.MainFormShared.IsMdiContainer Then
                        targetMDI = Me.MainFormShared
                    End If
                    ' Closing first makes the next default-instance access create a fresh form,
                    ' and MdiParent has to be set before Show. The voucher number goes into
                    ' vouchernotxt before edit() is called.
                    AccountsVoucherForm.Close()
                    If targetMDI IsNot Nothing Then AccountsVoucherForm.MdiParent = targetMDI
                    AccountsVoucherForm.Show()
                    AccountsVoucherForm.vouchernotxt.Text = voucherNo
                    AccountsVoucherForm.edit()
                    AccountsVoucherForm.BringToFront()
                Catch ex As Exception
                    MessageBox.Show("Edit error: " & ex.Message, "Edit", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case Else
                MessageBox.Show("Edit not supported for voucher type: " & vName, "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select

    End Sub

    Private Sub PrintVoucher(vName As String, voucherNo As String)
        Dim stdName = GetStandardVoucherName(vName)
        Dim targetMDI As Form = If(Me.MdiParent IsNot Nothing AndAlso Me.MdiParent.IsMdiContainer, Me.MdiParent, If(Me.MainFormShared IsNot Nothing AndAlso Me.MainFormShared.IsMdiContainer, Me.MainFormShared, Nothing))

        ' Check print options
        Dim isThermal = ReceiptPrintCheckBox.Checked
        Dim isA4 = A4Printcheck.Checked
        ' Display is on when its box is checked or when neither thermal nor A4 is checked, so with
        ' all three boxes clear the output goes to a preview.
        Dim isDisplay = printDisplaycheck.Checked OrElse (Not isThermal AndAlso Not isA4)

        Select Case stdName
            Case "Sales Invoice", "Credit Note", "Purchase Invoice", "Debit Note"
                Try

                    Class_sharedData.ParentVoucher = stdName

                    ' Thermal takes precedence, so with both thermal and A4 checked an invoice
                    ' goes to the receipt printer.
                    If isThermal Then
                        ' Thermal printing
                        PrintThermalInvoice(stdName, voucherNo)
                    Else
                        ' A4 invoice printing
                        Dim classPrintA4 As New ClassPrintA4Invoice()

                        ' Set shared properties to ensure correct printer is used
                        classPrintA4.printer_type_str = If(String.IsNullOrEmpty(printer_type_str), "A4", printer_type_str)
                        ' An empty printer_type_str defaults to "A4". Mode "Print" is used only
                        ' when A4 is checked; otherwise the invoice is displayed.
                        classPrintA4.PrintMode = If(isA4, "Print", "Display")
                        classPrintA4.OwnerForm = Me

                        classPrintA4.VoucherNo = voucherNo
                        classPrintA4.Parent_Voucher = stdName
                        ' Setting a disposed default instance to Nothing makes the next
                        ' My.Forms.report access build a new report form, so the selection formula
                        ' never lands on a disposed viewer.
                        If My.Forms.report.IsDisposed = True Then
                            My.Forms.report = Nothing
                        End If
                        ' Filters voucher_invoice_view on both the number and the standard name,
                        ' e.g. voucher "105" with voucherName "Credit Note".
                        My.Forms.report.CrystalReportViewer1.SelectionFormula = "{voucher_invoice_view.voucher_no}='" & voucherNo & "' and {voucher_invoice_view.voucherName}='" & stdName & "' "

                        classPrintA4.A4_InvoicePrint()

                    End If
                Catch ex As Exception
                    MessageBox.Show("Print error: " & ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case "Receipt", "Payment", "Expenses", "Contra", "Journal"
                ' The thermal flag is passed on as isReceipt, and isDisplay is used only on this
                ' accounts path.
                PrintAccountsVoucher(stdName, voucherNo, isThermal, isA4, isDisplay)

            Case Else
                MessageBox.Show("Print not supported for voucher type: " & vName, "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select

    End Sub

    ''' <summary>
    ''' Print accounts voucher with options for thermal, A4, or dialog
    ''' These handle vouchers like Receipt, Payment, Expenses, Contra, Journal
    ''' </summary>
    Private Sub PrintAccountsVoucher(parentVoucher As String, voucherNo As String, isReceipt As Boolean, isA4 As Boolean, isDisplay As Boolean)
        ' The order of the checks sets precedence: receipt printer first, then A4, then preview.
        Try


            ' Both shared voucher-name fields receive the same standard name.
            Class_sharedData.AccountParentVoucher = parentVoucher
            Class_sharedData.ParentVoucher = parentVoucher

            ' Ensure Class_sharedData has required company/branch/user data for voucher query
            If Class_sharedData.company_id = 0 AndAlso Val(CompanyId) > 0 Then
                Class_sharedData.company_id = CInt(Val(CompanyId))
            End If
            If Class_sharedData.branch_id = 0 AndAlso Val(BranchId) > 0 Then
                Class_sharedData.branch_id = CInt(Val(BranchId))
            End If
            ' Language and user name are copied only when the shared values are empty.
            If String.IsNullOrEmpty(Class_sharedData.Language) Then
                Class_sharedData.Language = language
            End If
            If String.IsNullOrEmpty(Class_sharedData.Username) Then
                Class_sharedData.Username = username
            End If


            ' Ensure printer settings are loaded before printing
            If String.IsNullOrEmpty(reciept_ptr_str) OrElse String.IsNullOrEmpty(a4_ptr_str) Then
                printer_settings()
            End If

            Dim pd As New System.Drawing.Printing.PrintDocument()

            If isReceipt Then
                ' Use receipt printer
                If Not String.IsNullOrEmpty(reciept_ptr_str) Then
                    pd.PrinterSettings.PrinterName = reciept_ptr_str
                End If
                ' If still no printer set, show print dialog
                If String.IsNullOrEmpty(reciept_ptr_str) OrElse Not pd.PrinterSettings.IsValid Then
                    Using printDialog As New PrintDialog()
                        printDialog.Document = pd
                        If printDialog.ShowDialog(Me) = DialogResult.OK Then
                            reciept_ptr_str = pd.PrinterSettings.PrinterName
                        Else
                            Return ' User cancelled
                        End If
                    End Using
                End If
                ' The handler captures the voucher type and number and is attached just before
                ' Print, which raises PrintPage for each page.
                AddHandler pd.PrintPage, Sub(s, ev) VoucherReceiptPrint.PrintThermalReceipt(ev, parentVoucher, voucherNo)
                pd.Print()

            ElseIf isA4 Then
                ' Use A4 printer
                Dim printerToUse As String = If(Not String.IsNullOrEmpty(a4_ptr_str), a4_ptr_str, If(printer_type_str = "A4", reciept_ptr_str, ""))
                If Not String.IsNullOrEmpty(printerToUse) Then
                    pd.PrinterSettings.PrinterName = printerToUse
                End If
                ' If still no printer set, show print dialog
                If String.IsNullOrEmpty(printerToUse) OrElse Not pd.PrinterSettings.IsValid Then
                    Using printDialog As New PrintDialog()
                        printDialog.Document = pd
                        If printDialog.ShowDialog(Me) = DialogResult.OK Then
                            ' The picked printer is stored as the A4 printer for later prints.
                            a4_ptr_str = pd.PrinterSettings.PrinterName
                        Else
                            Return ' User cancelled
                        End If
                    End Using
                End If

                AddHandler pd.PrintPage, Sub(s, ev) VoucherReceiptPrint.PrintInvoice(ev, parentVoucher, voucherNo)
                pd.Print()

            Else
                ' Display in dialog
                ' Use saved printer_type_str to decide which content to show
                Dim useA4Settings As Boolean = (printer_type_str = "A4") OrElse (String.IsNullOrEmpty(reciept_ptr_str) AndAlso Not String.IsNullOrEmpty(a4_ptr_str))
                If useA4Settings Then
                    AddHandler pd.PrintPage, Sub(s, ev) VoucherReceiptPrint.PrintInvoice(ev, parentVoucher, voucherNo)
                Else
                    AddHandler pd.PrintPage, Sub(s, ev) VoucherReceiptPrint.PrintThermalReceipt(ev, parentVoucher, voucherNo)
                End If

                Using preview As New PrintPreviewDialog()
                    preview.Document = pd
                    preview.WindowState = FormWindowState.Maximized
                    ' Printing from the preview goes through HookMonoPreviewPrint with a callback
                    ' that calls pd.Print(). The dialog is disposed when the Using block ends.
                    ClassFormControls.HookMonoPreviewPrint(preview, Sub() pd.Print())
                    preview.ShowDialog(Me)
                End Using
            End If

        Catch ex As Exception
            MessageBox.Show("Print error: " & ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Print thermal invoice for Sales Invoice, Credit Note, Purchase Invoice, Debit Note
    ''' </summary>
    Private Sub PrintThermalInvoice(parentVoucher As String, voucherNo As String)
        ' Only the receipt printer matters here, so settings are reloaded only when
        ' reciept_ptr_str is empty, and the output always goes straight to the printer.
        Try
            ' Ensure printer settings are loaded before printing
            If String.IsNullOrEmpty(reciept_ptr_str) Then
                printer_settings()
            End If

            Dim pd As New System.Drawing.Printing.PrintDocument()

            ' Use receipt printer (thermal) - always print, no preview for invoice
            If Not String.IsNullOrEmpty(reciept_ptr_str) Then
                pd.PrinterSettings.PrinterName = reciept_ptr_str
            End If
            ' If still no printer set, show print dialog
            If String.IsNullOrEmpty(reciept_ptr_str) OrElse Not pd.PrinterSettings.IsValid Then
                Using printDialog As New PrintDialog()
                    printDialog.Document = pd
                    If printDialog.ShowDialog(Me) = DialogResult.OK Then
                        reciept_ptr_str = pd.PrinterSettings.PrinterName
                    Else
                        Return ' User cancelled
                    End If
                End Using
            End If
            ' The voucher number and type are set on the ClassPrintReceipt instance before it
            ' becomes the PrintPage handler.
            Dim printReceipt As New ClassPrintReceipt()
            printReceipt.VoucherNo = voucherNo
            printReceipt.Parent_Voucher = parentVoucher
            AddHandler pd.PrintPage, Sub(s, ev) printReceipt.PrintInvoice(ev)
            pd.Print()

        Catch ex As Exception
            MessageBox.Show("Thermal print error: " & ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



#End Region

    ''' <summary>
    ''' Delegates to the first known parent type that matches, checking MainFormShared before
    ''' Me.MdiParent and trying the four types in order. Only when neither is a known type does this
    ''' form close and reopen voucherForm itself.
    ''' </summary>
    Public Sub Voucherform_open()
        If TypeOf MainFormShared Is inventory_management Then
            DirectCast(MainFormShared, inventory_management).Voucherform_open()
        ElseIf TypeOf MainFormShared Is parentForm1 Then
            DirectCast(MainFormShared, parentForm1).Voucherform_open()
        ElseIf TypeOf MainFormShared Is ParentForm2 Then
            DirectCast(MainFormShared, ParentForm2).Voucherform_open()
        ElseIf TypeOf MainFormShared Is ParentForm3 Then
            DirectCast(MainFormShared, ParentForm3).Voucherform_open()
        ElseIf Me.MdiParent IsNot Nothing Then
            If TypeOf Me.MdiParent Is inventory_management Then
                DirectCast(Me.MdiParent, inventory_management).Voucherform_open()
            ElseIf TypeOf Me.MdiParent Is parentForm1 Then
                DirectCast(Me.MdiParent, parentForm1).Voucherform_open()
            ElseIf TypeOf Me.MdiParent Is ParentForm2 Then
                DirectCast(Me.MdiParent, ParentForm2).Voucherform_open()
            ElseIf TypeOf Me.MdiParent Is ParentForm3 Then
                DirectCast(Me.MdiParent, ParentForm3).Voucherform_open()
            Else
                voucherForm.Close()
                ' MdiParent is assigned only to a real MDI container, because Windows Forms
                ' rejects a parent that is not one.
                If Me.MdiParent.IsMdiContainer Then
                    voucherForm.MdiParent = Me.MdiParent
                End If
                voucherForm.Show()
            End If
        Else
            ' Fallback for standalone usage
            voucherForm.Close()
            ' In this branch Me.MdiParent is Nothing and MainFormShared is none of the four known
            ' types, so only its IsMdiContainer flag decides hosting.
            Dim targetMDI As Form = Nothing
            If MainFormShared IsNot Nothing AndAlso MainFormShared.IsMdiContainer Then
                targetMDI = MainFormShared
            End If
            If targetMDI IsNot Nothing Then
                voucherForm.MdiParent = targetMDI
            End If
            voucherForm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same order as Voucherform_open, but only inventory_management and parentForm1
    ''' are delegated to here.
    ''' </summary>
    Public Sub sales_POS_form_open()

        If TypeOf MainFormShared Is inventory_management Then
            DirectCast(MainFormShared, inventory_management).sales_POS_form_open()
        ElseIf TypeOf MainFormShared Is parentForm1 Then
            DirectCast(MainFormShared, parentForm1).sales_POS_form_open()
        ElseIf Me.MdiParent IsNot Nothing Then
            If TypeOf Me.MdiParent Is inventory_management Then
                DirectCast(Me.MdiParent, inventory_management).sales_POS_form_open()
            ElseIf TypeOf Me.MdiParent Is parentForm1 Then
                DirectCast(Me.MdiParent, parentForm1).sales_POS_form_open()
            Else
                sales_invoice_POS.Close()
                If Me.MdiParent.IsMdiContainer Then
                    sales_invoice_POS.MdiParent = Me.MdiParent
                End If
                sales_invoice_POS.Show()
            End If
        Else
            ' Fallback for standalone usage
            sales_invoice_POS.Close()
            Dim targetMDI As Form = Nothing
            If MainFormShared IsNot Nothing AndAlso MainFormShared.IsMdiContainer Then
                targetMDI = MainFormShared
            End If
            If targetMDI IsNot Nothing Then
                sales_invoice_POS.MdiParent = targetMDI
            End If
            sales_invoice_POS.Show()
        End If

    End Sub

#Region " print"

    Private Sub print_btn_Click(sender As Object, e As EventArgs) Handles print_btn.Click
        ' An empty grid prints nothing.
        If DataGridView1.RowCount > 0 Then
            print()
        End If
    End Sub

    Private Sub print()
        Try
            ' Use ClassPrintClientStatement for thermal printing when Receipt checkbox is checked
            If ReceiptPrintCheckBox.Checked Then
                Dim classPrint As New ClassPrintClientStatement()
                classPrint.PrintLedger(Me, False)
                Return
            End If

            ' For A4 printing, direct to A4 report
            Dim report_name As String = If(language = "AR", "client_statement_report_ar.rpt", "client_statement_report_en.rpt")
            Dim report_path As String = System.Windows.Forms.Application.StartupPath & "\reports\" & report_name

            ' Fallback to the other language report if exact language report not found
            If Not System.IO.File.Exists(report_path) Then
                report_name = If(language = "AR", "client_statement_report_en.rpt", "client_statement_report_ar.rpt")
                report_path = System.Windows.Forms.Application.StartupPath & "\reports\" & report_name
            End If

            ' When neither file exists, the warning shows the last path tried, which is the
            ' fallback language's file.
            If System.IO.File.Exists(report_path) Then
                reportshow_sp(report_path)
            Else
                MessageBox.Show("Report file not found: " & report_path, "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' Every exception here is reported under the "Connection Error" caption, whatever its
            ' source.
            MessageBox.Show("Error: " & ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
