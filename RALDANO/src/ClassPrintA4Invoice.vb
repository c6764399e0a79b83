' Builds an A4 invoice with Crystal Reports and then prints it, saves it as a PDF or shows it. The
' caller fills the public fields (voucher number, print mode, client id, owner form) and calls
' A4_InvoicePrint. That method reads this machine's printer settings and loads per-voucher print
' options through invoiceprint. It then picks a template by voucher type, language, letterhead and
' tax/discount columns, and passes the options to the template's formula fields. Company, branch,
' user, language and voucher type are copied from Class_sharedData at construction, and again
' whenever CompanyId is still empty.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class ClassPrintA4Invoice
    ''' <summary>
    ''' Query helper used by printer_settings; each result is read back from obj.dt right after its
    ''' gettable call.
    ''' </summary>
    Dim obj As New Class1

    Public invoiceprint As New ClassInvoicePrintFields
    ' Cached values from Class_sharedData
        Public UserId As String = ""
        ''' <summary>
        ''' These stay empty until InitializeSharedData runs; several methods treat an empty
        ''' CompanyId as the sign to reload them.
        ''' </summary>
        Public CompanyId As String = ""
        Public BranchId As String = ""
        Public language As String = ""
    
    ''' <summary>
    ''' Voucher number, used in the credit payment lookup (with single quotes doubled) and in the
    ''' PDF file name.
    ''' </summary>
    Public VoucherNo As String = ""
    ''' <summary>
    ''' Voucher type name. It selects the delivery templates when it equals "Delivery Challan" or
    ''' "Delivery Note", keys the payment table lookup and starts the PDF file name.
    ''' InitializeSharedData overwrites it.
    ''' </summary>
    Public Parent_Voucher As String = ""
    Public printer_type_str As String = ""
    ''' <summary>
    ''' Chooses the output: "Print", "Pdf" or "Display". Any other value outputs nothing unless
    ''' print_status is 1.
    ''' </summary>
    Public PrintMode As String = ""
    Public additional_printer_name_str As String = ""
    Public reciept_ptr_str As String = ""
    Public print_copy_str As String = ""
    Public clientIdTxt As String = ""
    ''' <summary>
    ''' When this is 1 and PrintMode is neither "Print" nor "Pdf", one copy goes to the receipt
    ''' printer and the flag is reset to 0, so it covers a single call.
    ''' </summary>
    Public print_status As Integer = 0
    
    ' Owner form for modal dialog positioning
    Public OwnerForm As System.Windows.Forms.Form = Nothing
    
    ' Properties for QR code functionality
    Public company_name_str As String = ""
    Public vat_no_str As String = ""
    Public pbQrCodeImg As New PictureBox

    ''' <summary>
    ''' Returns the value held by Class_db_selection; nothing is cached here.
    ''' </summary>
    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Reloads the cached ids first when CompanyId is empty. It then returns the condition from
    ''' Class_db_selection, which callers put after AND in their WHERE clauses.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        ' Use the centralized filter function from Class_db_selection
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the current session values. Calling it again picks up later changes in
    ''' Class_sharedData, and it replaces any Parent_Voucher the caller set.
    ''' </summary>
    Public Sub InitializeSharedData()
        ' Load cached values from Class_sharedData
        Parent_Voucher = Class_sharedData.ParentVoucher
        UserId = Class_sharedData.UserId
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
    End Sub

    Public Sub New()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Payment table for the voucher type. It is set only when the previous balance option is on,
    ''' and an empty value skips the credit lookup.
    ''' </summary>
    Private paymentTableName As String = ""

    Private Sub printer_settings()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        ' Reads the printer row for this computer, company and branch; only the first returned row
        ' is used.
        obj.gettable("select [receipt_printer1], [printing_copy], [Printer_type], [aditional_Printer] from [printer_settings] where system_name ='" & SystemInformation.ComputerName & "' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            ' An empty receipt printer column leaves all three printer fields as they were.
            If obj.dt.Rows(0)(0).ToString = "" Then
            Else
                reciept_ptr_str = obj.dt.Rows(0)(0).ToString
                print_copy_str = obj.dt.Rows(0)(1).ToString
                Dim printerType = obj.dt.Rows(0)(2).ToString
                ' An additional printer is kept only for receipt-type settings: the exact text
                ' "Reciept", or any value starting with "Receipt" in any case. For example,
                ' "RECEIPT 80mm" with a name in column 3 sets it, while "A4" clears it.
                If (printerType = "Reciept" OrElse printerType.StartsWith("Receipt", StringComparison.OrdinalIgnoreCase)) AndAlso obj.dt.Rows(0)(3).ToString <> "" Then
                    additional_printer_name_str = obj.dt.Rows(0)(3).ToString
                Else
                    additional_printer_name_str = ""
                End If
            End If
        Else
        End If
    End Sub

    Public Sub A4_InvoicePrint()
    Dim report As ReportDocument = Nothing
    Try
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        ' The report is created first so the Finally block can pass it to CloseUnlessShown.
        report = New ReportDocument
        
        ' Printer settings are read again on every call, before any printing decision uses them.
        printer_settings()

        ' Loads the print options for this voucher type into invoiceprint; with no voucher type
        ' the options keep their earlier values.
        If Not String.IsNullOrEmpty(Parent_Voucher) Then invoiceprint.invoicePrintingFields(Parent_Voucher)

        ' Choose the report template
        If Parent_Voucher = "Delivery Challan" Or Parent_Voucher = "Delivery Note" Then

            ' Delivery vouchers use template 4 whatever the tax and discount columns are. Any
            ' letterhead value other than "No" picks the letterhead version, and language "AR"
            ' picks Arabic while anything else picks English.
            If invoiceprint.headerFormat_withLetterhead_status = "No" Then
                If language = "AR" Then
                    report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_AR_A4_4.rpt")
                Else
                    report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_EN_A4_4.rpt")
                End If
            Else
                If language = "AR" Then
                    report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_AR_A4_LetterHead_4.rpt")
                Else
                    report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_EN_A4_LetterHead_4.rpt")
                End If
            End If
        Else

            ' Other vouchers map their tax/discount settings to a template number: both "No" gives
            ' 3, tax only gives 2, both "Yes" gives 1. Tax "No" with discount "Yes" matches no
            ' branch, so no template is loaded on that path.
            If invoiceprint.headerFormat_withLetterhead_status = "No" Then

                If language = "AR" Then
                    If invoiceprint.TaxColumn_status = "No" And invoiceprint.DiscountColumn_status = "No" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_AR_A4_3.rpt")
                    ElseIf invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "No" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_AR_A4_2.rpt")
                    ElseIf invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "Yes" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_AR_A4_1.rpt")
                    End If
                Else
                    If invoiceprint.TaxColumn_status = "No" And invoiceprint.DiscountColumn_status = "No" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_EN_A4_3.rpt")
                    ElseIf invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "No" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_EN_A4_2.rpt")
                    ElseIf invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "Yes" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_EN_A4_1.rpt")
                    End If
                End If
            Else
                If language = "AR" Then
                    If invoiceprint.TaxColumn_status = "No" And invoiceprint.DiscountColumn_status = "No" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_AR_A4_LetterHead_3.rpt")
                    ElseIf invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "No" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_AR_A4_LetterHead_2.rpt")
                    ElseIf invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "Yes" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_AR_A4_LetterHead_1.rpt")
                    End If
                Else
                    If invoiceprint.TaxColumn_status = "No" And invoiceprint.DiscountColumn_status = "No" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_EN_A4_LetterHead_3.rpt")
                    ElseIf invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "No" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_EN_A4_LetterHead_2.rpt")
                    ElseIf invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "Yes" Then
                        report.Load(Application.StartupPath & "\reports\invoiceTemplate\Invoice_EN_A4_LetterHead_1.rpt")
                    End If
                End If
            End If
        End If

        ClassCrystalReport.ApplyReportLogon(report)

        ' Get ledger balance and credit amount
        Dim previousBalance As Decimal = 0
        Dim creditAmount As Decimal = 0

        ' The balance figures are worked out only when this option is "Yes"; otherwise both stay 0
        ' and print as "0.00".
        If invoiceprint.PreviousBalance_status = "Yes" Then
            Dim clientBalance As New ClassLedgerBalance
            ' The balance is looked up by clientIdTxt, so the caller sets it before calling.
            clientBalance.getLedgerBalance(clientIdTxt)
            previousBalance = clientBalance.ledgerBalance

            Dim clstable As New ClassTableNameData
            clstable.TableName(Parent_Voucher)
            paymentTableName = clstable.paymentTable

            If paymentTableName <> "" Then
                ' Get credit amount from the payment rows named "Credit"
                Dim objCreditPayment As New Class1
                ' Joins this voucher's payment rows to their type names and filters the payment
                ' types by company and branch.
                objCreditPayment.gettable("SELECT B.[payment_type_name], A.[amount] FROM [" & paymentTableName & "] A INNER JOIN [payment_type] B ON A.[payment_type_id] = B.id WHERE A.voucher_no = '" & Replace(VoucherNo, "'", "''") & "' AND " & GetCompanyBranchFilter("B"))
                If objCreditPayment.dt.Rows.Count > 0 Then
                    For Each dr As DataRow In objCreditPayment.dt.Rows
                        ' The match is exact and case-sensitive, and each "Credit" row overwrites
                        ' the one before. For example, rows Cash 50, Credit 30 and Credit 20 give
                        ' creditAmount 20.
                        If dr("payment_type_name").ToString() = "Credit" Then
                            creditAmount = Val(dr("amount").ToString())
                        End If
                    Next
                End If
            End If

        End If

        ' Terms and conditions handling
        Dim termsAndCondtionsFormat As String = ""
        ' Terms format 1 wins over format 2; with neither set, the subreports get an empty string.
        If invoiceprint.termsAndCondtions_1_Status = "Yes" Then
            termsAndCondtionsFormat = "Format1"
        ElseIf invoiceprint.termsAndCondtions_2_Status = "Yes" Then
            termsAndCondtionsFormat = "Format2"
        End If

        ' Company header format
        Dim companyHeaderFormat As String = ""
        ' The first header format flagged "Yes" is used, checking 1 to 6 in order. For example, if
        ' formats 2 and 5 are both "Yes", the result is "Format2". Client formats below follow the
        ' same rule.
        If invoiceprint.headerFormat_1_status = "Yes" Then
            companyHeaderFormat = "Format1"
        ElseIf invoiceprint.headerFormat_2_status = "Yes" Then
            companyHeaderFormat = "Format2"
        ElseIf invoiceprint.headerFormat_3_status = "Yes" Then
            companyHeaderFormat = "Format3"
        ElseIf invoiceprint.headerFormat_4_status = "Yes" Then
            companyHeaderFormat = "Format4"
        ElseIf invoiceprint.headerFormat_5_status = "Yes" Then
            companyHeaderFormat = "Format5"
        ElseIf invoiceprint.headerFormat_6_status = "Yes" Then
            companyHeaderFormat = "Format6"
        End If

        ' Client format
        Dim ClientFormat As String = ""
        If invoiceprint.ClientFormat_1_status = "Yes" Then
            ClientFormat = "Format1"
        ElseIf invoiceprint.ClientFormat_2_status = "Yes" Then
            ClientFormat = "Format2"
        ElseIf invoiceprint.ClientFormat_3_status = "Yes" Then
            ClientFormat = "Format3"
        ElseIf invoiceprint.ClientFormat_4_status = "Yes" Then
            ClientFormat = "Format4"
        ElseIf invoiceprint.ClientFormat_5_status = "Yes" Then
            ClientFormat = "Format5"
        ElseIf invoiceprint.ClientFormat_6_status = "Yes" Then
            ClientFormat = "Format6"
        End If

        ' previous_balance = previous balance minus credit amount
        ' current_balance = previous_balance plus credit amount
        Dim previous_balance As Decimal = previousBalance - creditAmount  ' Previous balance minus credit
        ' Adding the credit back gives the ledger balance again. For example, a balance of 500
        ' with a credit of 120 prints previous 380 and current 500.
        Dim current_balance As Decimal = previous_balance + creditAmount  ' Plus credit amount

        ' Initialize report before setting formula fields
        ClassCrystalReport.CloseShownReport(My.Forms.report.CrystalReportViewer1)

        ' Pass values to Crystal Reports
        SetFormulaField(report, "pricewithTax_status", "'" & invoiceprint.pricewithTax_status & "'")
        ' Each value is wrapped in single quotes so the formula text becomes a string literal; for
        ' example, Yes becomes 'Yes'.
        SetFormulaField(report, "businessType_status", "'" & invoiceprint.BusinessType_status & "'")
        SetFormulaField(report, "signatureSpaceStatus", "'" & invoiceprint.signatureSpaceStatus & "'")
        SetFormulaField(report, "bankDetailstatus", "'" & invoiceprint.bankDetailstatus & "'")
        SetFormulaField(report, "BankDetailsWithSignPlace_status", "'" & invoiceprint.BankDetailsWithSignPlace_status & "'")
        SetFormulaField(report, "addressfooterstatus", "'" & invoiceprint.addressfooterstatus & "'")
        SetFormulaField(report, "ItemPrintBothName_status", "'" & invoiceprint.ItemPrintBothName_status & "'")
        SetFormulaField(report, "LogoinInvoice_status", "'" & invoiceprint.LogoinInvoice_status & "'")
        SetFormulaField(report, "amountInwordsStatus", "'" & invoiceprint.amountInwordsStatus & "'")
        SetFormulaField(report, "mobileNo_display_Status", "'" & invoiceprint.MobileNoCompany_status & "'")
        SetFormulaField(report, "rowLine", "'" & invoiceprint.rowline & "'")
        SetFormulaField(report, "CompanyHeaderFormat", "'" & companyHeaderFormat & "'")
        SetFormulaField(report, "ClientFormat", "'" & ClientFormat & "'")

        ' Previous Balance status and values
        SetFormulaField(report, "PreviousBalance_status", "'" & invoiceprint.PreviousBalance_status & "'")
        ' Format of Val gives two decimals; for example, 1234.5 prints as '1234.50'.
        SetFormulaField(report, "previous_balance", "'" & Format(Val(previous_balance), "0.00") & "'")
        SetFormulaField(report, "current_balance", "'" & Format(Val(current_balance), "0.00") & "'")

        SetFormulaField(report, "FooterOnTop_status", "'" & invoiceprint.FooterOnTop_status & "'")

        ' Also update all subreports
        For Each subReport As ReportDocument In report.Subreports
            ' Subreports get only the mobile number, logo, header, client and terms fields. The
            ' terms format is set only here, not on the main report.
            SetFormulaField(subReport, "mobileNo_display_Status", "'" & invoiceprint.MobileNoCompany_status & "'")
            SetFormulaField(subReport, "LogoinInvoice_status", "'" & invoiceprint.LogoinInvoice_status & "'")
            SetFormulaField(subReport, "CompanyHeaderFormat", "'" & companyHeaderFormat & "'")
            SetFormulaField(subReport, "ClientFormat", "'" & ClientFormat & "'")
            SetFormulaField(subReport, "termsAndCondtionsFormat", "'" & termsAndCondtionsFormat & "'")
        Next

        ' The viewer is bound and refreshed in every mode, so printing and PDF export also load
        ' the report into the shared viewer, though it is shown only in Display mode.
        My.Forms.report.CrystalReportViewer1.ReportSource = report
            My.Forms.report.CrystalReportViewer1.Visible = True
            My.Forms.report.CrystalReportViewer1.RefreshReport()

            ' The order of checks decides the output. An additional printer beats the copy count,
            ' "Print" and "Pdf" beat print_status, and "Display" is checked last.
            If PrintMode = "Print" And additional_printer_name_str <> "" Then
                report.PrintOptions.PrinterName = additional_printer_name_str
                ' PrintToPrinter(1, True, 0, 0) sends one collated copy, and 0 for both page
                ' bounds prints all pages.
                report.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)

            ElseIf PrintMode = "Print" Then
                ' A copy setting of 2 sends two separate print jobs to the receipt printer. Any
                ' other value prints once, including an empty one, which Val turns into 0.
                If Val(print_copy_str) = 2 Then
                    report.PrintOptions.PrinterName = reciept_ptr_str
                    report.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)
                    report.PrintOptions.PrinterName = reciept_ptr_str
                    report.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)
                Else

                    If Not String.IsNullOrEmpty(reciept_ptr_str) Then
                        report.PrintOptions.PrinterName = reciept_ptr_str
                    Else
                        MsgBox("Printer name is not set or invalid.")
                        ' Returning here still runs the Finally block.
                        Return
                    End If

                    report.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)

                End If
            ElseIf PrintMode = "Pdf" Then
                Dim CrDiskFileDestinationOptions As New DiskFileDestinationOptions()
                Dim CrFormatTypeOptions As New PdfRtfWordFormatOptions()
                ' The file goes in the "invoice" folder under the application directory, named as
                ' type-number.pdf.
                CrDiskFileDestinationOptions.DiskFileName = (Application.StartupPath & "\invoice\" & Parent_Voucher & "-" & VoucherNo & ".pdf")

                With report.ExportOptions
                    .ExportDestinationType = ExportDestinationType.DiskFile
                    .ExportFormatType = ExportFormatType.PortableDocFormat
                    .DestinationOptions = CrDiskFileDestinationOptions
                    .FormatOptions = CrFormatTypeOptions
                End With
                report.Export()
            ElseIf print_status = 1 Then

                report.PrintOptions.PrinterName = reciept_ptr_str
                report.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)
                print_status = 0

            ElseIf PrintMode = "Display" Then


                My.Forms.report.CrystalReportViewer1.EnableDrillDown = False

                ' Set modal form behavior - proper way to center on owner form
                ' Try to set owner safely - if it fails, fall back to independent dialog
                Try
                    ' A form that is not an MDI child owns the dialog directly, and an MDI child
                    ' hands ownership to its MdiParent. Any failure leaves the dialog without an
                    ' owner.
                    If OwnerForm IsNot Nothing AndAlso Not OwnerForm.IsMdiChild Then
                        My.Forms.report.Owner = OwnerForm
                    ElseIf OwnerForm IsNot Nothing AndAlso OwnerForm.MdiParent IsNot Nothing Then
                        My.Forms.report.Owner = OwnerForm.MdiParent
                    Else
                        My.Forms.report.Owner = Nothing
                    End If
                Catch
                    My.Forms.report.Owner = Nothing
                End Try

                ' Blocks until the viewer window is closed.
                My.Forms.report.ShowDialog()
            End If


    Catch ex As Exception
        ' Any exception in building or outputting the report is shown in a message box instead of
        ' being passed to the caller.
        MsgBox("Error in A4_InvoicePrint: " & ex.Message)
    Finally
        ' The report the viewer holds stays open; it is closed when the next report replaces it.
        ClassCrystalReport.CloseUnlessShown(My.Forms.report.CrystalReportViewer1, report)
    End Try
End Sub

    ''' <summary>
    ''' Each field is set on its own, so one missing name does not stop the others. The value must
    ''' already be valid formula text.
    ''' </summary>
    Private Sub SetFormulaField(rpt As ReportDocument, fieldName As String, value As String)
        Try
            rpt.DataDefinition.FormulaFields(fieldName).Text = value
        Catch ex As Exception
            ' Handle error if formula field doesn't exist
        End Try
    End Sub


End Class
