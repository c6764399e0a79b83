''' <summary>
''' Holds process-wide session state and voucher-group lists as Shared fields, so every form and
''' helper reads and writes the same values, for instance Language read by Class_MessageHelper and
''' company_id and branch_id read by Class_db_selection's filter. ApplyReceiptScale looks up the
''' printer type recorded for this computer and shrinks receipt drawing when that type contains
''' "50".
''' </summary>
Public Class Class_sharedData
    ''' <summary>
    ''' Integer fields default to 0 until assigned, so a company/branch filter built before they are
    ''' set uses '0'.
    ''' </summary>
    Public Shared company_id As Integer
    Public Shared branch_id As Integer
    Public Shared UserId As Integer
    Public Shared company_country As String
    Public Shared Username As String
    Public Shared SuperUsername As String
    Public Shared Role As String
    Public Shared userprofilePic As Image
    Public Shared Language As String
    Public Shared shortcuts As String
    Public Shared ParentVoucher As String
    Public Shared ReportParentVoucher As String
    Public Shared AccountParentVoucher As String
    Public Shared Shoptype As String
    Public Shared Servername As String
    Public Shared Taxtype As String
    Public Shared Clients_data As String
    Public Shared Stock_keeping As String
    Public Shared MainForm As Form
    Public Shared serach_id_str As String
    Public Shared financialYear As String

    ' License status
    ''' <summary>License expiry date. Empty string means no expiry date available.</summary>
    Public Shared LicenseExpiryDate As String = ""
    ''' <summary>Remaining license days.</summary>
    Public Shared LicenseRemainingDays As Integer = 0

    ''' <summary>
    ''' "Sales Invoice POS" and "Credit Note POS" appear only in JournalEntryParent_Voucher, and
    ''' Purchase Order belongs to both the creditor and the non-payment groups.
    ''' </summary>
    Public Shared parentVouchers_for_Sundry_Creditors As String() = {"Purchase Invoice", "Debit Note", "Purchase Order", "Damage", "Opening Stock"}
    Public Shared parentVouchers_for_Sundry_Debtors As String() = {"Sales Invoice", "Credit Note", "Contract", "Delivery Challan", "Quotation", "Sales Order"}
    Public Shared parentVouchers_for_rowWiseItemEntry As String() = {"Purchase Invoice", "Debit Note", "Opening Stock", "Damage", "Sales Order"}
    Public Shared parentVouchers_for_purchase_Price As String() = {"Purchase Invoice", "Debit Note", "Opening Stock"}
    Public Shared JournalEntryParent_Voucher As String() = {"Sales Invoice", "Purchase Invoice", "Credit Note", "Debit Note", "Sales Invoice POS", "Credit Note POS"}
    Public Shared NonpaymentParent_Voucher As String() = {"Purchase Order", "Damage", "Opening Stock", "Contract", "Delivery Challan", "Quotation", "Sales Order"}

    Public Shared ledger_for_debit As String() = {"Sundry Debtors", "Bank Accounts", "Cash In Hand", "Capital A/c"}

    ''' <summary>
    ''' Returns a zoom factor to apply to Graphics before drawing.
    ''' If the fetched Printer_type contains "50", drawing is scaled to about 63%.
    ''' </summary>
    Public Shared Function ApplyReceiptScale(e As System.Drawing.Printing.PrintPageEventArgs) As Single
        Dim zoom As Single = 1.0F
        Try
            Dim systemName As String = SystemInformation.ComputerName
            Dim ds As New Class1
            ' Prefer company/branch specific printer settings when available
            Dim printerType As String = ""
            ' The first lookup is limited to the current company and branch; if it finds no row or
            ' an empty type, the second drops that limit and takes the first row for the computer
            ' name.
            ds.gettable("SELECT [Printer_type] FROM [printer_settings] WHERE system_name = '" & systemName & "' AND " &
                            Class_db_selection.GetCompanyBranchFilter(""))
            If ds.dt IsNot Nothing AndAlso ds.dt.Rows.Count > 0 Then
                printerType = ds.dt.Rows(0)("Printer_type").ToString().Trim()
            End If
            ' Fallback: try system-only scope if not found
            If String.IsNullOrEmpty(printerType) Then
                ds.gettable("SELECT [Printer_type] FROM [printer_settings] WHERE system_name = '" & systemName & "'")
                If ds.dt IsNot Nothing AndAlso ds.dt.Rows.Count > 0 Then
                    printerType = ds.dt.Rows(0)("Printer_type").ToString().Trim()
                End If
            End If
            ' Matching is a substring search, so "POS-50" or "150" both trigger the reduced scale
            ' while "80mm" keeps 1.0.
            If Not String.IsNullOrEmpty(printerType) AndAlso printerType.IndexOf("50", StringComparison.OrdinalIgnoreCase) >= 0 Then
                zoom = 0.6315789F
                If e IsNot Nothing AndAlso e.Graphics IsNot Nothing Then
                    ' ScaleTransform multiplies onto the Graphics' current transform, so calling
                    ' this twice on one page shrinks drawing twice.
                    e.Graphics.ScaleTransform(zoom, zoom)
                End If
            End If
        Catch ex As Exception
            ' If any error occurs while reading/applying printer scale, ignore and use default
        End Try

        ' Any query or drawing error leaves the factor as it stood at that point, normally 1.0.
        Return zoom
    End Function



End Class
