''' <summary>
''' Maps a parent voucher name to the database table names and ledger names used for that voucher
''' type, storing them in properties that callers read after calling one of the three mapping
''' methods. TableName fills the table set, ledgerNameData fills the ledger and accounts voucher
''' names, and AccountsTableName turns an accounts voucher name into its table. Each property keeps
''' its value until a later call overwrites it. The names ledgerNameData writes to
''' accountsVoucher_name, Receipt and Payment, are inputs AccountsTableName recognizes, so the two
''' calls can be chained.
''' </summary>
Public Class ClassTableNameData
    Public Property InvoiceTable As String
    Public Property TransactionTable As String
    Public Property InvoiceQRTable As String
    Public Property InvoiceFooterTable As String
    Public Property InvoiceEditTable As String
    Public Property TransactionEditTable As String
    Public Property InvoiceTempTable As String
    Public Property TransactionTempTable As String
    Public Property InvoiceQRTempTable As String

    Public Property paymentTable As String

    Public Property ledger_name As String

    Public Property accountsVoucher_name As String

    Public Property AccountVoucherTableName As String
    Public Property vehicleTransaction As String
    ''' <summary>
    ''' Clears every table property first, so an unmatched voucher name leaves them all empty. Table
    ''' names are never carried over from an earlier call. ledger_name, accountsVoucher_name and
    ''' AccountVoucherTableName are not reset here.
    ''' </summary>
    Public Sub TableName(Parent_Voucher As String)
        InvoiceTable = ""
        TransactionTable = ""
        InvoiceQRTable = ""
        InvoiceFooterTable = ""
        InvoiceEditTable = ""
        TransactionEditTable = ""
        InvoiceTempTable = ""
        TransactionTempTable = ""
        InvoiceQRTempTable = ""
        paymentTable = ""
        vehicleTransaction = ""

        Select Case Parent_Voucher

            Case "Sales Invoice"
                InvoiceTable = "sales_invoice"
                TransactionTable = "sales_transaction"
                ' GenerateAndSaveQRCodeAndBarcode lowercases this name and maps inv_qr_code back
                ' to Sales Invoice, so that mapping depends on this spelling.
                InvoiceQRTable = "inv_QR_code"
                InvoiceFooterTable = "invoice_footer"
                InvoiceEditTable = "edited_sales_invoice"
                TransactionEditTable = "edited_sales_transaction"
                InvoiceTempTable = "sales_invoice_temp"
                TransactionTempTable = "sales_transaction_temp"
                InvoiceQRTempTable = "inv_QR_code_temp"
                paymentTable = "Sales_payment_detail"
                vehicleTransaction = "vehicle_sales_transaction"
            ' Only the invoice, transaction, QR, payment and vehicle tables are set here. The
            ' footer, edit and temp tables stay empty. The QR table name maps back to Credit Note
            ' in the QR generator.
            Case "Credit Note"
                InvoiceTable = "Sales_Return"
                TransactionTable = "Sales_transaction_return"
                InvoiceQRTable = "Inv_return_QR_code"
                paymentTable = "Sales_Return_payment_detail"
                vehicleTransaction = "vehicle_sales_Return_transaction"
            Case "Quotation"
                InvoiceTable = "quotation_invoice"
                TransactionTable = "quotation_transaction"
                InvoiceFooterTable = "footer_quotation"
            Case "Sales Order"
                InvoiceTable = "Sales_order_invoice"
                TransactionTable = "Sales_order_transaction"
            Case "Delivery Challan"
                InvoiceTable = "Delivery_Challan_invoice"
                TransactionTable = "Delivery_Challan_transaction"
            Case "Purchase Invoice"
                InvoiceTable = "purchase_invoice"
                TransactionTable = "purchase_transaction"
                paymentTable = "Purchase_payment_detail"
            Case "Debit Note"
                InvoiceTable = "purchase_return"
                TransactionTable = "purchase_transaction_return"
                ' Lowercased, this becomes purchase_return_qr_code, which the QR generator maps
                ' back to Debit Note.
                InvoiceQRTable = "purchase_return_QR_code"
                paymentTable = "Purchase_Return_payment_detail"
            Case "Purchase Order"
                InvoiceTable = "purchase_order_invoice"
                TransactionTable = "purchase_order_transaction"
            Case "Damage"
                InvoiceTable = "damage_invoice"
                TransactionTable = "damage_transaction"
            Case "Opening Stock"
                InvoiceTable = "opening_stock"
                TransactionTable = "opening_stock_transaction"
            Case "Contract"
                InvoiceTable = "Contract_invoice"
                TransactionTable = "Contract_transaction"
                InvoiceFooterTable = "footer_contract"
        End Select
    End Sub

    Public Sub ledgerNameData(Parent_Voucher As String)
        Select Case Parent_Voucher

            Case "Sales Invoice"
                ledger_name = "Sales"
                accountsVoucher_name = "Receipt"
            Case "Credit Note"
                ledger_name = "Sales Return"
                accountsVoucher_name = "Payment"
            Case "Purchase Invoice"
                ledger_name = "Purchase"
                accountsVoucher_name = "Payment"
            Case "Debit Note"
                ledger_name = "Purchase Return"
                accountsVoucher_name = "Receipt"
            ' Only ledger_name is set here, so accountsVoucher_name keeps whatever an earlier call
            ' left in it.
            Case "Damage"
                ledger_name = "Purchase"
            ' Any other voucher, such as Quotation, clears both names.
            Case Else
                ledger_name = ""
                accountsVoucher_name = ""
        End Select
    End Sub

    ''' <summary>
    ''' There is no fallback branch. An unrecognized name, for example Sales, leaves
    ''' AccountVoucherTableName at its previous value, or Nothing if it was never set.
    ''' </summary>
    Public Sub AccountsTableName(Parent_Voucher As String)

        If Parent_Voucher = "Receipt" Then
            AccountVoucherTableName = "receipt_voucher"
        ElseIf Parent_Voucher = "Payment" Or Parent_Voucher = "Expenses" Then
            AccountVoucherTableName = "payments_voucher"
        ElseIf Parent_Voucher = "Contra" Then
            AccountVoucherTableName = "contra_voucher"
        ElseIf Parent_Voucher = "Journal" Then
            AccountVoucherTableName = "journal_voucher"
        End If
    End Sub

End Class
