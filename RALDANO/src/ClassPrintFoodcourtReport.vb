' Builds and prints food court sales reports on narrow receipt paper, in one of four layouts
' chosen by Mode. Print drives the whole flow. It loads the company header and resolves the
' receipt printer. It then runs the mode's SQL query against the invoice and transaction views
' into in-memory lists with running totals, and only after that sets up a PrintDocument. Each
' PrintPage call draws the header, the column headers, as many rows as fit and the grand totals,
' passing the y position ByRef so each part stacks below the last. Paging state (currentPage,
' currentRowIndex, currentSubItemIndex, drawInvoiceHeaderPending, totalsDrawn) lives in fields, is
' reset by BeginPrint, and lets each page resume where the previous one stopped.
Imports System.Drawing.Printing


''' <summary>
''' Prints the food court reports — Invoice Summary, Invoice Details,
''' Item Summary and Group Summary — in 50 mm / 80 mm receipt formats.
''' Figures and totals are read from the sales invoice views in the database.
''' </summary>
Public Class ClassPrintFoodcourtReport

#Region "ENUMS"

    ''' <summary>
    ''' Mode picks the query in LoadReportData, the column layout in DrawTableHeader, the renderer
    ''' in PrintDocument_PrintPage and the list checked by HasAnyRows. A value outside these four
    ''' loads nothing, so HasAnyRows returns False.
    ''' </summary>
    Public Enum ReportType
        InvoiceSummary = 0      ' Foodcourt Summary – Rpt Format 50mm / 80mm
        InvoiceDetails = 1      ' Foodcourt Details – Rpt Format 50mm / 80mm
        ItemSummary = 2         ' Item Summary      – Rpt Format 50mm / 80mm
        GroupSummary = 3        ' Group Summary     – Rpt Format 50mm / 80mm
    End Enum

#End Region

#Region "PROPERTIES"

    ''' <summary>
    ''' Parent window for the printer-selection and preview dialogs; Nothing shows them without an
    ''' owner form.
    ''' </summary>
    Public Property OwnerForm As Form = Nothing
    Public Property Mode As ReportType = ReportType.InvoiceSummary

    ''' <summary>
    ''' Filled from Class_sharedData by the constructor. The queries turn it into a number with Val,
    ''' so non-numeric text becomes 0, and LoadCompanyDetails then falls back to the shared id and
    ''' finally to 1.
    ''' </summary>
    Public Property CompanyId As String = ""
    ''' <summary>
    ''' Added to the invoice filter only when Class_db_selection.DataSharing is "No"; otherwise
    ''' invoices of every branch of the company are reported.
    ''' </summary>
    Public Property BranchId As String = ""
    ''' <summary>
    ''' IsArabic compares this case-insensitively with "AR". Any other value gives English labels,
    ''' left-to-right column order and the English name columns.
    ''' </summary>
    Public Property Language As String = "EN"

    ' Report meta
    Public Property VoucherName As String = ""
    ''' <summary>
    ''' Used as the print job name, and as the printed title only when VoucherName is empty. With
    ''' both empty, the title falls back to "Sales Invoice" and the job name to "Foodcourt Report".
    ''' </summary>
    Public Property ReportTitle As String = ""
    ''' <summary>
    ''' Only the date part is used: BuildInvoiceWhereClause formats both bounds as yyyy-MM-dd and
    ''' compares them, inclusive, with the invoice date cast to DATE.
    ''' </summary>
    Public Property FromDate As Date = Date.Today
    Public Property ToDate As Date = Date.Today
    ''' <summary>
    ''' Display-only overrides for the printed date range. When empty, the header shows FromDate and
    ''' ToDate as dd/MM/yyyy; they never change the query.
    ''' </summary>
    Public Property FromDateText As String = ""
    Public Property ToDateText As String = ""

    ' Optional filters (captured from the screen)
    Public Property InvoiceNo As String = ""
    ''' <summary>
    ''' Each text filter is ignored when blank and trimmed otherwise. ClientId and ItemId apply only
    ''' when IsNumeric accepts them. GroupName and PaymentType are matched against the Arabic or
    ''' English name column, depending on Language.
    ''' </summary>
    Public Property UsernameFilter As String = ""
    Public Property PaymentType As String = ""
    Public Property ClientId As String = ""
    Public Property GroupName As String = ""
    Public Property ItemId As String = ""

    ' Printer
    Public Property PrinterName As String = ""
    ''' <summary>
    ''' Any value containing "50" switches to the 50 mm layout (width 180, smaller fonts); empty or
    ''' anything else gives the 80 mm layout. LoadPrinterSettings fills it only while it is still
    ''' empty.
    ''' </summary>
    Public Property PrinterType As String = ""

    ' Company header
    Public Property CompanyName As String = ""
    ''' <summary>
    ''' LoadCompanyDetails overwrites these on every Print call when the company record loads. An
    ''' empty line is skipped in the page-1 header and takes no height.
    ''' </summary>
    Public Property CompanyAddress1 As String = ""
    Public Property CompanyAddress2 As String = ""
    Public Property CompanyTaxNo As String = ""

#End Region

#Region "DATA MODELS"

    ''' <summary>
    ''' One two-line entry per invoice in the Invoice Summary. InvoiceDate already holds display
    ''' text from FormatSqlDate, and VatAmt is the sum of the four tax amount columns.
    ''' </summary>
    Public Class SummaryInvoiceRow
        Public Property VoucherNo As String = ""
        Public Property InvoiceDate As String = ""
        Public Property GrossAmt As Decimal = 0D
        Public Property Discount As Decimal = 0D
        Public Property VatAmt As Decimal = 0D
        Public Property NetAmt As Decimal = 0D
    End Class

    ''' <summary>
    ''' Serves two modes: a single transaction line in Invoice Details, or an aggregated
    ''' name-and-price line in Item Summary, where Qty and Amount are sums. Price is the unit price
    ''' with its tax rates applied, rounded to two places.
    ''' </summary>
    Public Class DetailItemRow
        Public Property ItemName As String = ""
        Public Property Qty As Decimal = 0D
        Public Property Price As Decimal = 0D
        Public Property Amount As Decimal = 0D
    End Class

    ''' <summary>
    ''' Invoice header amounts plus its item lines. The amounts come from the invoice view, not from
    ''' summing Items, and NetAmt is what prints as the invoice total.
    ''' </summary>
    Public Class DetailInvoiceBlock
        Public Property VoucherNo As String = ""
        Public Property InvoiceDate As String = ""
        Public Property GrossAmt As Decimal = 0D
        Public Property Discount As Decimal = 0D
        Public Property VatAmt As Decimal = 0D
        Public Property NetAmt As Decimal = 0D
        Public Property Items As New List(Of DetailItemRow)()
    End Class

    ''' <summary>
    ''' One per distinct group name; lines whose item has no group are collected under an empty
    ''' name.
    ''' </summary>
    Public Class GroupSummaryRow
        Public Property GroupName As String = ""
        Public Property Amount As Decimal = 0D
    End Class

#End Region

#Region "PRIVATE DATA SETS"

    ''' <summary>
    ''' LoadReportData clears all four lists and fills only the one for the current Mode; the
    ''' renderers read it through currentRowIndex.
    ''' </summary>
    Private summaryRows As New List(Of SummaryInvoiceRow)()
    Private detailInvoices As New List(Of DetailInvoiceBlock)()
    Private itemSummaryRows As New List(Of DetailItemRow)()
    Private groupSummaryRows As New List(Of GroupSummaryRow)()

    ''' <summary>
    ''' Grand totals printed by DrawGrandTotalsBlock. The two invoice modes add each invoice's
    ''' header amounts once. Item and Group Summary add only line amounts to totalNet and leave the
    ''' other three at 0, which is why those modes print only the net line.
    ''' </summary>
    Private totalGross As Decimal = 0D
    Private totalDiscount As Decimal = 0D
    Private totalVat As Decimal = 0D
    Private totalNet As Decimal = 0D

#End Region

#Region "CONSTRUCTOR"

    ''' <summary>
    ''' Copies company, branch and language from Class_sharedData so a new instance works without
    ''' setting them.
    ''' </summary>
    Public Sub New()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Public so a caller can re-read the shared session values; it overwrites any CompanyId,
    ''' BranchId and Language already set on the instance.
    ''' </summary>
    Public Sub InitializeSharedData()
        Me.CompanyId = CStr(Class_sharedData.company_id)
        Me.BranchId = CStr(Class_sharedData.branch_id)
        Me.Language = Class_sharedData.Language
    End Sub

#End Region

#Region "HELPER FUNCTIONS"

    ''' <summary>
    ''' Re-reads the shared session values when CompanyId is empty, then returns the filter text
    ''' built by Class_db_selection for the given alias. LoadPrinterSettings appends that text
    ''' directly after an AND.
    ''' </summary>
    Private Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. it's becomes
    ''' it''s; null or empty input gives an empty string.
    ''' </summary>
    Private Shared Function EscapeSql(val As String) As String
        If String.IsNullOrEmpty(val) Then Return ""
        Return val.Replace("'", "''")
    End Function

    Private Function IsArabic() As Boolean
        Return String.Equals(Language, "AR", StringComparison.OrdinalIgnoreCase)
    End Function

    '  Active printing width (used by print renderer)
    Private activePrintWidth As Integer = 285

    '  Rendering-state variables (per page generation)
    Private currentPage As Integer = 1
    ''' <summary>
    ''' Paging cursors shared by the row renderers across PrintPage calls. currentRowIndex is the
    ''' next invoice, item or group to draw; currentSubItemIndex is the next line inside the current
    ''' invoice in Invoice Details. PrintDocument_BeginPrint resets them; without that, a second run
    ''' such as printing from the preview would start past the last row.
    ''' </summary>
    Private currentRowIndex As Integer = 0
    Private currentSubItemIndex As Integer = 0
    ''' <summary>
    ''' True when the next Invoice Details line must be preceded by its invoice header: at the start
    ''' of each invoice and after a page break inside one.
    ''' </summary>
    Private drawInvoiceHeaderPending As Boolean = True
    ''' <summary>
    ''' Set once the grand totals are drawn, so any later DrawGrandTotalsBlock call in the same run
    ''' returns without drawing them again.
    ''' </summary>
    Private totalsDrawn As Boolean = False
    ''' <summary>
    ''' Left edge for every drawn element; all column offsets are measured from here.
    ''' </summary>
    Private Const leftMargin As Integer = 4

#End Region

#Region "DATA LOADERS"

    ''' <summary>
    ''' Fills the company header fields for the current language, falling back to the other
    ''' language's text whenever the preferred one is empty.
    ''' </summary>
    Public Sub LoadCompanyDetails()
        ' Val yields 0 for empty or non-numeric text, so the id falls back to the shared company
        ' id and then to 1.
        Dim companyIdInt As Integer = CInt(Val(CompanyId))
        If companyIdInt <= 0 Then companyIdInt = CInt(Val(Class_sharedData.company_id))
        If companyIdInt <= 0 Then companyIdInt = 1

        ' Any failure here is swallowed; the header is then filled, if at all, by the direct query
        ' below.
        Try
            Dim company As New ClassCompanyDetails()
            company.Load(companyIdInt)
            If IsArabic() Then
                CompanyName = If(String.IsNullOrEmpty(company.CompanyNameAR), company.CompanyNameEN, company.CompanyNameAR)
                CompanyAddress1 = If(String.IsNullOrEmpty(company.StreetNameAR), company.StreetName, company.StreetNameAR)
                ' City and district are joined with a space and trimmed, so a missing part leaves
                ' no stray space; with both missing the line is empty and is not printed.
                CompanyAddress2 = Trim((If(String.IsNullOrEmpty(company.CityNameAR), company.CityName, company.CityNameAR)) &
                                    " " &
                                    (If(String.IsNullOrEmpty(company.DistrictAR), company.District, company.DistrictAR)))
            Else
                CompanyName = If(String.IsNullOrEmpty(company.CompanyNameEN), company.CompanyNameAR, company.CompanyNameEN)
                CompanyAddress1 = If(String.IsNullOrEmpty(company.StreetName), company.StreetNameAR, company.StreetName)
                CompanyAddress2 = Trim((If(String.IsNullOrEmpty(company.CityName), company.CityNameAR, company.CityName)) &
                                    " " &
                                    (If(String.IsNullOrEmpty(company.District), company.DistrictAR, company.District)))
            End If
            ' If turns a Nothing tax number into an empty string before trimming.
            CompanyTaxNo = If(company.TaxNo, "").Trim()
        Catch
        End Try

        ' Fallback to direct db query for company name and tax number
        If String.IsNullOrEmpty(CompanyName) Then
            ' Runs only when no name was obtained. It reads the first row of company_profile
            ' without any company condition, and its errors are swallowed too.
            Try
                Dim conn As New Class1()
                conn.gettable("SELECT TOP 1 ISNULL(company_name_en, '') AS company_name_en, ISNULL(company_name_ar, '') AS company_name_ar, ISNULL(tax_no, '') AS tax_no FROM company_profile")
                If conn.dt IsNot Nothing AndAlso conn.dt.Rows.Count > 0 Then
                    Dim row As DataRow = conn.dt.Rows(0)
                    CompanyName = If(IsArabic(), row("company_name_ar").ToString().Trim(), row("company_name_en").ToString().Trim())
                    ' An empty Arabic name falls back to the English one; in English mode this
                    ' just assigns the same value again.
                    If String.IsNullOrEmpty(CompanyName) Then CompanyName = row("company_name_en").ToString().Trim()
                    CompanyTaxNo = row("tax_no").ToString().Trim()
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Resolves PrinterName and PrinterType without overwriting values the caller already set. It
    ''' tries, in order: branch-filtered printer_settings for this computer, then the same table for
    ''' the company only, then the Computer_settings table (name only), and finally an installed
    ''' printer whose name looks like a receipt printer. An exception ends the search with whatever
    ''' was found so far.
    ''' </summary>
    Public Sub LoadPrinterSettings()
        Try
            Dim systemName As String = SystemInformation.ComputerName
            Dim conn As New Class1()
            conn.gettable("SELECT [receipt_printer1], [Printer_type] FROM [printer_settings] WHERE system_name ='" & EscapeSql(systemName) & "' AND " & GetCompanyBranchFilter())
            If conn.dt IsNot Nothing AndAlso conn.dt.Rows.Count > 0 Then
                If String.IsNullOrEmpty(PrinterName) Then PrinterName = conn.dt.Rows(0)("receipt_printer1").ToString().Trim()
                If String.IsNullOrEmpty(PrinterType) Then PrinterType = conn.dt.Rows(0)("Printer_type").ToString().Trim()
            End If

            ' Fallback – no branch filter in case the printer settings are company-wide
            If String.IsNullOrEmpty(PrinterName) OrElse String.IsNullOrEmpty(PrinterType) Then
                ' Here the company is compared as quoted text, while the invoice queries compare
                ' it as a number.
                conn.gettable("SELECT [receipt_printer1], [Printer_type] FROM [printer_settings] WHERE system_name ='" & EscapeSql(systemName) & "' AND company = '" & EscapeSql(CompanyId) & "'")
                If conn.dt IsNot Nothing AndAlso conn.dt.Rows.Count > 0 Then
                    If String.IsNullOrEmpty(PrinterName) Then PrinterName = conn.dt.Rows(0)("receipt_printer1").ToString().Trim()
                    If String.IsNullOrEmpty(PrinterType) Then PrinterType = conn.dt.Rows(0)("Printer_type").ToString().Trim()
                End If
            End If

            ' Last fallback – Computer_settings legacy table
            If String.IsNullOrEmpty(PrinterName) Then
                ' This fallback supplies only the name. PrinterType stays empty unless an earlier
                ' query set it, and empty means the 80 mm layout.
                conn.gettable("SELECT reciept_printer FROM [Computer_settings] WHERE system_name ='" & EscapeSql(systemName) & "'")
                If conn.dt IsNot Nothing AndAlso conn.dt.Rows.Count > 0 Then PrinterName = conn.dt.Rows(0)("reciept_printer").ToString().Trim()
            End If

            ' Heuristic default: prefer 80mm / receipt style name
            If String.IsNullOrEmpty(PrinterName) Then
                ' Takes the first installed printer, in the order the system lists them, whose
                ' lowercase name contains any of these substrings. If none matches, PrinterName
                ' stays empty: preview then uses the default printer, and direct printing asks the
                ' user.
                For Each p As String In PrinterSettings.InstalledPrinters
                    Dim lower As String = p.ToLower()
                    If lower.Contains("80") OrElse lower.Contains("receipt") OrElse lower.Contains("pos") OrElse lower.Contains("thermal") OrElse lower.Contains("xp-") Then
                        PrinterName = p
                        Exit For
                    End If
                Next
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Builds the shared WHERE clause for the invoice header view [voucher_invoice_view]
    ''' (aliased as V).
    ''' </summary>
    Private Function BuildInvoiceWhereClause() As String
        ' Both bounds are whole days because the view's date is cast to DATE before comparing, so
        ' an invoice late in the evening of ToDate is still included.
        Dim fromText As String = Me.FromDate.ToString("yyyy-MM-dd")
        Dim toText As String = Me.ToDate.ToString("yyyy-MM-dd")

        Dim sql As String =
                "CAST(V.[date] AS DATE) >= '" & fromText & "' AND CAST(V.[date] AS DATE) <= '" & toText & "' " &
                "AND V.[company] = " & CStr(Val(CompanyId)) & " "

        ' Branch is filtered only when data is not shared between branches.
        If Class_db_selection.DataSharing = "No" Then
            sql &= "AND V.[branch] = " & CStr(Val(BranchId)) & " "
        End If

        ' Restricts the voucher type. The N prefix makes the literal Unicode, so Arabic voucher
        ' names compare correctly.
        If Not String.IsNullOrEmpty(Me.VoucherName) Then
            sql &= "AND V.[voucherName] = N'" & EscapeSql(Me.VoucherName) & "' "
        End If

        If Not String.IsNullOrWhiteSpace(Me.InvoiceNo) Then
            sql &= "AND V.[voucher_no] = N'" & EscapeSql(Me.InvoiceNo.Trim()) & "' "
        End If

        If Not String.IsNullOrWhiteSpace(Me.UsernameFilter) Then
            sql &= "AND V.[username] = N'" & EscapeSql(Me.UsernameFilter.Trim()) & "' "
        End If

        ' IsNumeric accepts text such as "12.7"; CInt(Val(...)) then rounds it to 13 before it is
        ' used as the client id.
        If IsNumeric(Me.ClientId) Then
            sql &= "AND V.[client] = " & CStr(CInt(Val(Me.ClientId))) & " "
        End If

        ' Payment type is tested with EXISTS against the payment details of the same invoice. An
        ' invoice paid by several methods is kept once if any of them matches, and its amounts are
        ' not repeated by a join.
        If Not String.IsNullOrWhiteSpace(Me.PaymentType) Then
            Dim ptCol As String = If(IsArabic(), "payment_type_name_ar", "payment_type_name")
            sql &= "AND EXISTS (SELECT 1 FROM [voucher_payment_details] P " &
                    "WHERE P.[company] = V.[company] AND P.[branch] = V.[branch] " &
                    "AND P.[voucher_no] = V.[voucher_no] AND P.[voucherName] = V.[voucherName] " &
                    "AND P.[" & ptCol & "] = N'" & EscapeSql(Me.PaymentType.Trim()) & "') "
        End If

        ' The returned text has no leading AND and ends with a space, so callers put it straight
        ' after WHERE and may append BuildItemFilterClause.
        Return sql
    End Function

    ''' <summary>
    ''' Extra WHERE conditions on the item (I) and group (G) joins, used by the
    ''' item-level queries. Each condition starts with AND and ends with a space.
    ''' </summary>
    Private Function BuildItemFilterClause() As String
        ' Empty when neither filter is set, so the item queries keep only the header conditions.
        Dim sql As String = ""
        If Not String.IsNullOrWhiteSpace(Me.GroupName) Then
            ' The group filter refers to the G alias, which only the three item-level queries
            ' join; the Invoice Summary query never appends this clause.
            Dim grpCol As String = If(IsArabic(), "Group_name_ar", "Group_name_en")
            sql &= "AND G.[" & grpCol & "] = N'" & EscapeSql(Me.GroupName.Trim()) & "' "
        End If
        If IsNumeric(Me.ItemId) Then
            sql &= "AND I.[Id] = " & CStr(CInt(Val(Me.ItemId))) & " "
        End If
        Return sql
    End Function

    ''' <summary>
    ''' Executes the report query and fills the report data structures and totals.
    ''' </summary>
    Public Sub LoadReportData()
        ' Everything is reset first, so each Print call starts from empty lists and zero totals
        ' instead of adding to the previous run.
        summaryRows.Clear()
        detailInvoices.Clear()
        itemSummaryRows.Clear()
        groupSummaryRows.Clear()
        totalGross = 0D
        totalDiscount = 0D
        totalVat = 0D
        totalNet = 0D

        ' gettable fills conn.dt; each branch treats a Nothing table as no rows.
        Dim conn As New Class1()
        Dim hdrWhere As String = BuildInvoiceWhereClause()
        Dim itemWhere As String = BuildItemFilterClause()

        Select Case Me.Mode

            ' One row per invoice header; the group and item filters do not apply in this mode
            ' because no item tables are joined.
            Case ReportType.InvoiceSummary
                ' ─── Invoice Level summary row per voucher (no item detail)
                Dim sql As String =
                        "SELECT V.[voucher_no], V.[date], " &
                        "  ISNULL(V.[gross_amt], 0) AS gross_amt, " &
                        "  ISNULL(V.[discount], 0) AS discount, " &
                        "  (ISNULL(V.[vat_cgst_amount], 0) + ISNULL(V.[sgst_amount], 0) + ISNULL(V.[igst_amount], 0) + ISNULL(V.[cess_amount], 0)) AS vat_amt, " &
                        "  ISNULL(V.[net_amt], 0) AS net_amt " &
                        "FROM [voucher_invoice_view] V " &
                        "WHERE " & hdrWhere &
                        "ORDER BY V.[date] ASC, V.[Id] ASC"
                conn.gettable(sql)
                If conn.dt IsNot Nothing Then
                    For Each row As DataRow In conn.dt.Rows
                        Dim r As New SummaryInvoiceRow()
                        r.VoucherNo = row("voucher_no").ToString().Trim()
                        r.InvoiceDate = FormatSqlDate(row("date"))
                        r.GrossAmt = ToDec(row("gross_amt"))
                        r.Discount = ToDec(row("discount"))
                        r.VatAmt = ToDec(row("vat_amt"))
                        r.NetAmt = ToDec(row("net_amt"))
                        summaryRows.Add(r)

                        totalGross += r.GrossAmt
                        totalDiscount += r.Discount
                        totalVat += r.VatAmt
                        totalNet += r.NetAmt
                    Next
                End If

            Case ReportType.InvoiceDetails
                ' ─── Invoice Detail with item breakdown
                Dim priceCol As String = If(IsArabic(), "item_name_AR", "item_name_EN")
                ' Unit price raised by the four tax rates and rounded to two places, e.g. price 10
                ' with rates totalling 15 gives ROUND(10 * 1.15, 2) = 11.50.
                Dim priceCalc As String = "ROUND(ISNULL(T.[price], 0) * (1.0 + (ISNULL(T.[vat_cgst_rate], 0) + ISNULL(T.[sgst_rate], 0) + ISNULL(T.[igst_rate], 0) + ISNULL(T.[cess_rate], 0)) / 100.0), 2)"
                ' Names and groups resolve through item_menu: when a menu row has a parent item,
                ' the name and group come from that parent, otherwise from the item itself, and a
                ' missing Arabic name falls back to English. The INNER JOIN drops invoices without
                ' transaction lines, and the item filter drops invoices with no matching line.
                Dim sql As String =
                        "SELECT V.[Id] AS inv_id, V.[voucher_no], V.[date], " &
                        "  ISNULL(V.[gross_amt], 0) AS gross_amt, " &
                        "  ISNULL(V.[discount], 0) AS discount, " &
                        "  (ISNULL(V.[vat_cgst_amount], 0) + ISNULL(V.[sgst_amount], 0) + ISNULL(V.[igst_amount], 0) + ISNULL(V.[cess_amount], 0)) AS vat_amt, " &
                        "  ISNULL(V.[net_amt], 0) AS net_amt, " &
                        "  ISNULL(I.[" & priceCol & "], ISNULL(I.[item_name_EN], '')) AS item_name, " &
                        "  ISNULL(T.[qty], 0) AS qty, " &
                        "  " & priceCalc & " AS price, " &
                        "  ISNULL(T.[Item_total], 0) AS item_total " &
                        "FROM [voucher_invoice_view] V " &
                        "INNER JOIN [voucher_transaction_view] T " &
                        "ON T.[company] = V.[company] AND T.[branch] = V.[branch] " &
                        "AND T.[voucher_no] = V.[voucher_no] AND T.[voucher_type_id] = V.[voucher_type_id] " &
                        "LEFT JOIN [item_menu] M ON M.[itemId] = T.[itemid] " &
                        "LEFT JOIN [item_master] I ON I.[Id] = COALESCE(M.[parrent_item], T.[itemid]) " &
                        "LEFT JOIN [Item_group_master] G ON G.[id] = I.[group_id] " &
                        "WHERE " & hdrWhere & itemWhere &
                        "ORDER BY V.[date] ASC, V.[Id] ASC, T.[sl_no] ASC"

                ' Group item rows into blocks keyed by invoice id and number
                conn.gettable(sql)
                ' Rows arrive sorted by invoice date, id and line number, so blocks are created in
                ' print order and each block keeps its lines in order. The dictionary only detects
                ' the first row of each invoice; detailInvoices holds the order.
                If conn.dt IsNot Nothing Then
                    Dim blocks As New Dictionary(Of String, DetailInvoiceBlock)()
                    For Each row As DataRow In conn.dt.Rows
                        ' The key joins id and number with a | so that different invoice ids
                        ' sharing a number stay separate blocks.
                        Dim key As String = row("inv_id").ToString() & "|" & row("voucher_no").ToString()
                        Dim block As DetailInvoiceBlock = Nothing
                        If Not blocks.TryGetValue(key, block) Then
                            block = New DetailInvoiceBlock()
                            block.VoucherNo = row("voucher_no").ToString().Trim()
                            block.InvoiceDate = FormatSqlDate(row("date"))
                            block.GrossAmt = ToDec(row("gross_amt"))
                            block.Discount = ToDec(row("discount"))
                            block.VatAmt = ToDec(row("vat_amt"))
                            block.NetAmt = ToDec(row("net_amt"))
                            blocks(key) = block
                            detailInvoices.Add(block)

                            ' Header amounts are added once per invoice, on its first row; adding
                            ' them per item row would multiply them by the line count. With an
                            ' item or group filter they are still whole-invoice amounts.
                            totalGross += block.GrossAmt
                            totalDiscount += block.Discount
                            totalVat += block.VatAmt
                            totalNet += block.NetAmt
                        End If
                        Dim itemRow As New DetailItemRow()
                        itemRow.ItemName = row("item_name").ToString().Trim()
                        itemRow.Qty = ToDec(row("qty"))
                        itemRow.Price = ToDec(row("price"))
                        itemRow.Amount = ToDec(row("item_total"))
                        block.Items.Add(itemRow)
                    Next
                End If

            Case ReportType.ItemSummary
                ' --- Item‑level summary (grand totals, per item)
                Dim priceCol As String = If(IsArabic(), "item_name_AR", "item_name_EN")
                Dim priceCalc As String = "ROUND(ISNULL(T.[price], 0) * (1.0 + (ISNULL(T.[vat_cgst_rate], 0) + ISNULL(T.[sgst_rate], 0) + ISNULL(T.[igst_rate], 0) + ISNULL(T.[cess_rate], 0)) / 100.0), 2)"
                ' Lines are grouped by resolved name and by taxed unit price, so one item sold at
                ' two prices prints as two rows, e.g. 3 at 11.50 and 2 at 12.00. Total quantity
                ' and amount are sums within each group.
                Dim sql As String =
                        "SELECT ISNULL(I.[" & priceCol & "], ISNULL(I.[item_name_EN], '')) AS item_name, " &
                        "  SUM(ISNULL(T.[qty], 0)) AS total_qty, " &
                        "  " & priceCalc & " AS price, " &
                        "  SUM(ISNULL(T.[Item_total], 0)) AS total_amt " &
                        "FROM [voucher_invoice_view] V " &
                        "INNER JOIN [voucher_transaction_view] T " &
                        "ON T.[company] = V.[company] AND T.[branch] = V.[branch] " &
                        "AND T.[voucher_no] = V.[voucher_no] AND T.[voucher_type_id] = V.[voucher_type_id] " &
                        "LEFT JOIN [item_menu] M ON M.[itemId] = T.[itemid] " &
                        "LEFT JOIN [item_master] I ON I.[Id] = COALESCE(M.[parrent_item], T.[itemid]) " &
                        "LEFT JOIN [Item_group_master] G ON G.[id] = I.[group_id] " &
                        "WHERE " & hdrWhere & itemWhere &
                        "GROUP BY ISNULL(I.[" & priceCol & "], ISNULL(I.[item_name_EN], '')), " & priceCalc & " " &
                        "ORDER BY item_name ASC"
                conn.gettable(sql)
                If conn.dt IsNot Nothing Then
                    For Each row As DataRow In conn.dt.Rows
                        Dim it As New DetailItemRow()
                        it.ItemName = row("item_name").ToString().Trim()
                        it.Qty = ToDec(row("total_qty"))
                        it.Price = ToDec(row("price"))
                        it.Amount = ToDec(row("total_amt"))
                        itemSummaryRows.Add(it)

                        ' Only the net total accumulates here; it equals the sum of the amounts
                        ' printed in the rows.
                        totalNet += it.Amount
                    Next
                End If

            Case ReportType.GroupSummary
                ' --- Group‑level Summary (group item totals aggregated)
                Dim grpCol As String = If(IsArabic(), "Group_name_ar", "Group_name_en")
                ' Uses the same joins as the item queries, grouped by the group name for the
                ' current language with the English name as fallback. Lines whose item has no
                ' group end up under an empty name.
                Dim sql As String =
                        "SELECT ISNULL(G.[" & grpCol & "], ISNULL(G.[Group_name_en], '')) AS grp_name, " &
                        "  SUM(ISNULL(T.[Item_total], 0)) AS total_amt " &
                        "FROM [voucher_invoice_view] V " &
                        "INNER JOIN [voucher_transaction_view] T " &
                        "ON T.[company] = V.[company] AND T.[branch] = V.[branch] " &
                        "AND T.[voucher_no] = V.[voucher_no] AND T.[voucher_type_id] = V.[voucher_type_id] " &
                        "LEFT JOIN [item_menu] M ON M.[itemId] = T.[itemid] " &
                        "LEFT JOIN [item_master] I ON I.[Id] = COALESCE(M.[parrent_item], T.[itemid]) " &
                        "LEFT JOIN [Item_group_master] G ON G.[id] = I.[group_id] " &
                        "WHERE " & hdrWhere & itemWhere &
                        "GROUP BY ISNULL(G.[" & grpCol & "], ISNULL(G.[Group_name_en], '')) " &
                        "ORDER BY grp_name ASC"
                conn.gettable(sql)
                If conn.dt IsNot Nothing Then
                    For Each row As DataRow In conn.dt.Rows
                        Dim gs As New GroupSummaryRow()
                        gs.GroupName = row("grp_name").ToString().Trim()
                        gs.Amount = ToDec(row("total_amt"))
                        groupSummaryRows.Add(gs)

                        totalNet += gs.Amount
                    Next
                End If
        End Select

    End Sub

#End Region

#Region "PRINT METHOD"

    ''' <summary>
    ''' Prints (or shows a Print Preview dialog for) the selected Foodcourt report.
    ''' Content that does not fit on one page continues on further pages.
    ''' </summary>
    Public Sub Print(Optional isPreview As Boolean = True)
        ' Order matters here. Company and printer details must be loaded before the data, and
        ' before Is50mmReceipt reads PrinterType. Errors not handled inside the loaders, such as a
        ' failing report query, end in the single error message box below.
        Try
            LoadCompanyDetails()
            LoadPrinterSettings()
            LoadReportData()

            ' When the selected mode loaded no rows, nothing is printed or previewed; the user
            ' only sees a notice.
            If Not HasAnyRows() Then
                Dim emptyMsg As String = If(IsArabic(),
                        "لا توجد بيانات للعرض.",
                        "No records found to display.")
                MessageBox.Show(emptyMsg, "Foodcourt Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim doc As New PrintDocument()
            doc.DocumentName = If(String.IsNullOrEmpty(ReportTitle), "Foodcourt Report", ReportTitle)

            If Not String.IsNullOrEmpty(PrinterName) Then doc.PrinterSettings.PrinterName = PrinterName

            If isPreview Then
                ' In preview, an invalid saved printer is replaced by default settings so the
                ' preview still renders. The real printer is chosen later through the replaced
                ' toolbar button.
                If Not doc.PrinterSettings.IsValid Then
                    doc.PrinterSettings = New PrinterSettings()
                End If
            Else
                ' Direct printing asks for a printer only when none was resolved or the named one
                ' is invalid. Cancelling aborts without printing; a chosen printer is kept in
                ' PrinterName.
                If String.IsNullOrEmpty(PrinterName) OrElse Not doc.PrinterSettings.IsValid Then
                    Using dlg As New PrintDialog()
                        dlg.Document = doc
                        If dlg.ShowDialog(OwnerForm) = DialogResult.OK Then
                            PrinterName = doc.PrinterSettings.PrinterName
                        Else
                            Return
                        End If
                    End Using
                End If
            End If

            Dim use50mm As Boolean = Is50mmReceipt()
            ' Drawing width for every renderer: 180 for 50 mm paper and 285 for 80 mm. PrintPage
            ' reads this field, not PrinterType, for the width.
            activePrintWidth = If(use50mm, 180, 285)

            ' Margins and PaperSize dimensions are in hundredths of an inch.
            doc.DefaultPageSettings.Margins = New Margins(4, 4, 8, 8)
            Dim ps As PaperSize = doc.DefaultPageSettings.PaperSize
            If use50mm Then
                ' Only oversized papers are swapped for a receipt-sized custom size (A4, 827 wide
                ' and 1169 tall, exceeds the width limit in both layouts). A paper that already
                ' fits is kept.
                If ps.Width > 230 OrElse ps.Height > 1200 Then
                    doc.DefaultPageSettings.PaperSize = New PaperSize("Receipt50mm", 197, 1169)
                End If
            Else
                ' 80mm wide — replace larger paper sizes with a receipt page
                If ps.Width > 350 OrElse ps.Height > 1200 Then
                    doc.DefaultPageSettings.PaperSize = New PaperSize("Receipt80mm", 300, 1169)
                End If
            End If

            ' Wire handlers
            AddHandler doc.BeginPrint, AddressOf PrintDocument_BeginPrint
            ' BeginPrint fires at the start of each print or preview run and resets the paging
            ' fields before PrintPage draws page 1.
            AddHandler doc.PrintPage, AddressOf PrintDocument_PrintPage

            If isPreview Then
                Using ppd As New PrintPreviewDialog()
                    ppd.Document = doc
                    ppd.WindowState = FormWindowState.Maximized
                    ppd.PrintPreviewControl.Zoom = 1.0
                    ' Opens the printer dialog and, on OK, prints the same document to the chosen
                    ' printer. The handlers then render every page again from the state that
                    ' BeginPrint resets.
                    Dim printWithSetup As EventHandler = Sub(s, ev)
                                                             Using setupDlg As New PrintDialog()
                                                                 setupDlg.Document = doc
                                                                 setupDlg.UseEXDialog = True
                                                                 If setupDlg.ShowDialog(ppd) = DialogResult.OK Then
                                                                     PrinterName = doc.PrinterSettings.PrinterName
                                                                     doc.Print()
                                                                 End If
                                                             End Using
                                                         End Sub
                    ' The first ToolStrip with items is treated as the preview toolbar, and its
                    ' first item as the print button. That item is replaced by a button with the
                    ' same image that goes through printWithSetup.
                    For Each c As Control In ppd.Controls
                        Dim ts As ToolStrip = TryCast(c, ToolStrip)
                        If ts IsNot Nothing AndAlso ts.Items.Count > 0 Then
                            Dim printBtn As ToolStripItem = ts.Items(0)
                            Dim setupBtn As New ToolStripButton() With {
                                .Image = printBtn.Image,
                                .DisplayStyle = ToolStripItemDisplayStyle.Image,
                                .ToolTipText = "Print (Select Printer)"
                            }
                            AddHandler setupBtn.Click, printWithSetup
                            ts.Items.RemoveAt(0)
                            ts.Items.Insert(0, setupBtn)
                            Exit For
                        End If
                    Next
                    ' Mono's preview has a ToolBar instead; its first button gets the same printer dialog.
                    ClassFormControls.HookMonoPreviewPrint(ppd, Sub() printWithSetup(ppd, EventArgs.Empty))
                    ppd.ShowDialog(OwnerForm)
                End Using
            Else
                ' Sends pages straight to the resolved printer without a preview.
                doc.Print()
            End If

        Catch ex As Exception
            MessageBox.Show("Foodcourt Report Print Error: " & ex.Message,
                            "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintDocument_BeginPrint(sender As Object, e As PrintEventArgs)
        currentPage = 1
        currentRowIndex = 0
        currentSubItemIndex = 0
        drawInvoiceHeaderPending = True
        totalsDrawn = False
    End Sub

    ''' <summary>
    ''' Renders one page of the Foodcourt report: header, column header, rows and footer.
    ''' Requests another page while rows or totals remain that do not fit.
    ''' </summary>
    Public Sub PrintDocument_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        ' use50 is re-evaluated from PrinterType on each page for font sizes and row heights,
        ' while the width comes from activePrintWidth set in Print.
        Dim use50 As Boolean = Is50mmReceipt()

        Dim w As Integer = activePrintWidth
        Dim l As Integer = leftMargin
        Dim top As Integer = 8
        Const bottomMargin As Integer = 24
        ' Page bottom leaves 24 for the footer, e.g. a 1169-tall receipt page gives 1145. A
        ' missing height, or one below 400, falls back to 1050 so rows always have room.
        Dim pageBottom As Integer = If(e.PageBounds.Height > 0, e.PageBounds.Height - bottomMargin, 1050)
        If pageBottom < 400 Then pageBottom = 1050

        Dim ar As Boolean = IsArabic()

        ' Dynamically scale fonts for compact 50mm width printing
        Dim hdrFontSize As Single = If(use50, 8.2F, 10.0F)
        Dim normFontSize As Single = If(use50, 6.5F, 7.8F)
        Dim titleFontSize As Single = If(use50, 7.8F, 9.2F)
        Dim colHdrFontSize As Single = If(use50, 6.2F, 7.2F)
        Dim rowFontSize As Single = If(use50, 6.2F, 7.4F)
        Dim tFontSize As Single = If(use50, 6.5F, 7.8F)
        Dim sumFontSize As Single = If(use50, 7.2F, 8.5F)
        Dim footerFontSize As Single = If(use50, 5.8F, 6.8F)

        ' All fonts, brushes and pens are created and disposed on every page.
        Using fontHeader As New Font("Arial", hdrFontSize, FontStyle.Bold),
              fontNormal As New Font("Arial", normFontSize, FontStyle.Regular),
              fontTitle As New Font("Arial", titleFontSize, FontStyle.Bold),
              fontColHdr As New Font("Arial", colHdrFontSize, FontStyle.Bold),
              fontRow As New Font("Arial", rowFontSize, FontStyle.Regular),
              fontRowB As New Font("Arial", tFontSize, FontStyle.Bold),
              fontTotal As New Font("Arial", sumFontSize, FontStyle.Bold),
              fontFooter As New Font("Arial", footerFontSize, FontStyle.Regular)

            Using brushBlack As New SolidBrush(Color.Black),
                  brushMuted As New SolidBrush(Color.FromArgb(80, 80, 80))

                Using penThick As New Pen(Color.Black, 1.4F),
                      penLine As New Pen(Color.Black, 0.9F),
                      penThin As New Pen(Color.Gray, 0.7F)

                    ' Arabic mirroring is done by swapping which of sfNear and sfFar each column
                    ' uses, not by a right-to-left text flag.
                    Dim sfCenter As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    ' NoClip on the row and total formats: under Mono the print graphics places text in points
                    ' but clips it to its layout box in hundredths of an inch, which cuts boxed text away.
                    Dim sfNear As New StringFormat() With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoClip}
                    Dim sfFar As New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoClip}

                    ' y runs down the page. The header helpers return the new y, and the renderers
                    ' take it ByRef, so the footer below lands just after the last drawn content.
                    Dim y As Integer = top

                    '  1. DRAW COMPACT REPORT HEADER
                    y = DrawReportHeader(g, l, y, w, use50, ar, fontHeader, fontNormal, fontTitle, brushBlack, penThick, penLine, sfCenter, sfNear, sfFar)

                    '  2. DRAW COMPACT TABLE HEADER
                    y = DrawTableHeader(g, l, y, w, use50, ar, fontColHdr, brushBlack, penLine, sfNear, sfFar)

                    '  3. RENDER TABLE RECORD ROWS
                    Dim pagingBroken As Boolean = False
                    ' Each renderer draws from the shared cursors until a row or the totals would
                    ' cross pageBottom, then returns True. It returns False only once the totals
                    ' have been drawn, in this call or an earlier one.
                    Select Case Me.Mode
                        Case ReportType.InvoiceSummary
                            pagingBroken = RenderInvoiceSummaryRows(g, l, y, w, pageBottom, use50, ar, fontRow, fontTotal, brushBlack, penLine, penThin, sfNear, sfFar)
                        Case ReportType.InvoiceDetails
                            pagingBroken = RenderInvoiceDetailRows(g, l, y, w, pageBottom, use50, ar, fontRow, fontRowB, fontTotal, brushBlack, penLine, penThin, sfNear, sfFar)
                        Case ReportType.ItemSummary
                            pagingBroken = RenderItemSummaryRows(g, l, y, w, pageBottom, use50, ar, fontRow, fontTotal, brushBlack, penLine, penThin, sfNear, sfFar)
                        Case ReportType.GroupSummary
                            pagingBroken = RenderGroupSummaryRows(g, l, y, w, pageBottom, use50, ar, fontRow, fontTotal, brushBlack, penLine, penThin, sfNear, sfFar)
                    End Select

                    '  4. DRAW FOOTER AND SET MULTIPAGE LOOP CONTINUATION

                    If pagingBroken Then
                        ' On a page that breaks, the footer goes at the fixed page bottom and
                        ' shows the page number before it is incremented for the next page.
                        DrawPageFooter(g, l, pageBottom + 4, w, ar, fontFooter, brushMuted, penThin, sfNear, sfFar)
                        currentPage += 1
                        e.HasMorePages = True
                    Else
                        DrawPageFooter(g, l, y + 6, w, ar, fontFooter, brushMuted, penThin, sfNear, sfFar)
                        e.HasMorePages = False
                    End If
                End Using
            End Using
        End Using
    End Sub

#End Region

#Region "PRINT RENDERING UTILITIES"

    ''' <summary>
    ''' Draws the company and report header on page 1, and a short continuation line on later pages.
    ''' </summary>
    Private Function DrawReportHeader(g As Graphics, leftX As Integer, y As Integer, w As Integer, use50mm As Boolean, ar As Boolean,
                                      fontCompany As Font, fontSub As Font, fontTitle As Font,
                                      brushBlack As Brush, penThick As Pen, penLine As Pen,
                                      sfCenter As StringFormat, sfNear As StringFormat, sfFar As StringFormat) As Integer

        ' Each optional line is skipped when empty and takes no height, so y advances only for
        ' lines drawn; e.g. on 80 mm with just a name and tax number, y grows by 18 + 13 before
        ' the divider. The returned y is where the column header starts.
        If currentPage = 1 Then
            ' Company Name
            If Not String.IsNullOrEmpty(CompanyName) Then
                g.DrawString(CompanyName, fontCompany, brushBlack, New Rectangle(leftX, y, w, If(use50mm, 15, 18)), sfCenter)
                y += If(use50mm, 15, 18)
            End If

            ' Company Addresses
            If Not String.IsNullOrEmpty(CompanyAddress1) Then
                g.DrawString(CompanyAddress1, fontSub, brushBlack, New Rectangle(leftX, y, w, 13), sfCenter)
                y += 13
            End If
            If Not String.IsNullOrEmpty(CompanyAddress2) Then
                g.DrawString(CompanyAddress2, fontSub, brushBlack, New Rectangle(leftX, y, w, 13), sfCenter)
                y += 13
            End If

            ' Company Tax Number Line
            If Not String.IsNullOrEmpty(CompanyTaxNo) Then
                g.DrawString(CompanyTaxNo, fontSub, brushBlack, New Rectangle(leftX, y, w, 13), sfCenter)
                y += 13
            End If

            y += 2
            g.DrawLine(penLine, leftX, y, leftX + w, y)
            y += 3

            ' Report / Voucher Title
            Dim rptTitle As String = If(Not String.IsNullOrEmpty(Me.VoucherName), Me.VoucherName,
                                        If(Not String.IsNullOrEmpty(Me.ReportTitle), Me.ReportTitle, "Sales Invoice"))
            g.DrawString(rptTitle, fontTitle, brushBlack, New Rectangle(leftX, y, w, If(use50mm, 15, 18)), sfCenter)
            y += If(use50mm, 16, 19)

            ' Filter Date Range
            Dim fDateStr As String = If(Not String.IsNullOrEmpty(Me.FromDateText), Me.FromDateText, FromDate.ToString("dd/MM/yyyy"))
            Dim tDateStr As String = If(Not String.IsNullOrEmpty(Me.ToDateText), Me.ToDateText, ToDate.ToString("dd/MM/yyyy"))
            Dim rangeText As String
            If ar Then
                rangeText = "من تاريخ: " & fDateStr & "  إلى: " & tDateStr
            Else
                rangeText = "Date From: " & fDateStr & "  To: " & tDateStr
            End If
            g.DrawString(rangeText, fontSub, brushBlack, New Rectangle(leftX, y, w, 14), sfCenter)
            y += 15

            g.DrawLine(penThick, leftX, y, leftX + w, y)
            y += 2
        Else
            Dim contText As String = If(ar, "تابع التقرير", "Report (Cont.)")
            g.DrawString(contText, fontSub, brushBlack, New Rectangle(leftX, y, w, 13), sfCenter)
            y += 14
            g.DrawLine(penThick, leftX, y, leftX + w, y)
            y += 2
        End If

        Return y
    End Function

    ''' <summary>
    ''' Draws the column headers for the selected report type.
    ''' </summary>
    Private Function DrawTableHeader(g As Graphics, leftX As Integer, y As Integer, w As Integer, use50mm As Boolean, ar As Boolean,
                                     fontColHdr As Font, brushBlack As Brush, penLine As Pen,
                                     sfNear As StringFormat, sfFar As StringFormat) As Integer

        ' Column boxes here must match the ones the matching row renderer draws, which repeat the
        ' same widths, so changing a width means changing both.
        Select Case Me.Mode
            Case ReportType.InvoiceSummary
                ' Invoice Summary needs two header rows because each invoice prints on two lines:
                ' number and date, then the four amounts.
                Dim hRowH As Integer = If(use50mm, 13, 15)
                ' Invoice No / Date header row
                Dim colA As String = If(ar, "رقم الفاتورة", "Invoice No.")
                Dim colB As String = If(ar, "التاريخ :", "Date :")
                g.DrawString(colA, fontColHdr, brushBlack, New Rectangle(leftX + 2, y, w \ 2, hRowH), If(ar, sfFar, sfNear))
                g.DrawString(colB, fontColHdr, brushBlack, New Rectangle(leftX + (w \ 2), y, (w \ 2) - 2, hRowH), If(ar, sfNear, sfFar))
                y += hRowH

                ' Gross / Discount / Vat / Net Amount header four-column headers
                Dim q As Integer = w \ 4
                Dim hGross As String = If(ar, "الإجمالي", "Gross Amt")
                Dim hDisc As String = If(ar, "الخصم", "Disc")
                Dim hVat As String = If(ar, "الضريبة", "Vat")
                Dim hNet As String = If(ar, "الصافي", "Net Amt")

                ' Quarter columns: w \ 4 gives 71 on 80 mm, and the last column takes the
                ' remainder, 285 - 213 = 72. In Arabic the order is reversed so Net sits at the
                ' left.
                If ar Then
                    g.DrawString(hNet, fontColHdr, brushBlack, New Rectangle(leftX, y, q, hRowH), sfNear)
                    g.DrawString(hVat, fontColHdr, brushBlack, New Rectangle(leftX + q, y, q, hRowH), sfNear)
                    g.DrawString(hDisc, fontColHdr, brushBlack, New Rectangle(leftX + (q * 2), y, q, hRowH), sfNear)
                    g.DrawString(hGross, fontColHdr, brushBlack, New Rectangle(leftX + (q * 3), y, w - (q * 3), hRowH), sfFar)
                Else
                    g.DrawString(hGross, fontColHdr, brushBlack, New Rectangle(leftX + 2, y, q, hRowH), sfNear)
                    g.DrawString(hDisc, fontColHdr, brushBlack, New Rectangle(leftX + q, y, q, hRowH), sfFar)
                    g.DrawString(hVat, fontColHdr, brushBlack, New Rectangle(leftX + (q * 2), y, q, hRowH), sfFar)
                    g.DrawString(hNet, fontColHdr, brushBlack, New Rectangle(leftX + (q * 3), y, w - (q * 3) - 2, hRowH), sfFar)
                End If
                y += hRowH

            Case ReportType.InvoiceDetails, ReportType.ItemSummary
                ' Four column header widths
                Dim hRowH As Integer = If(use50mm, 14, 16)
                Dim iW As Integer = If(use50mm, 28, 38)
                Dim qW As Integer = If(use50mm, 34, 48)
                Dim pW As Integer = If(use50mm, 40, 56)
                ' The name column gets what remains: 285 - 38 - 48 - 56 = 143 on 80 mm and 180 -
                ' 102 = 78 on 50 mm. In English order the boxes are name (aW), qty (iW wide),
                ' price (qW) and amount (pW), and DrawFourColItemRow uses the same order.
                Dim aW As Integer = w - iW - qW - pW

                Dim itmHdr As String = If(ar, "الصنف", "Item")
                Dim qtyHdr As String = If(ar, "الكمية", "Qty")
                Dim prcHdr As String = If(ar, "السعر", "Price")
                Dim amtHdr As String = If(ar, "المبلغ", "Amount")

                ' Arabic mirrors the order, with the amount at the left in pW and the name at the
                ' right in aW, so the table reads right to left.
                If ar Then
                    g.DrawString(amtHdr, fontColHdr, brushBlack, New Rectangle(leftX + 1, y, pW, hRowH), sfNear)
                    g.DrawString(prcHdr, fontColHdr, brushBlack, New Rectangle(leftX + pW, y, qW, hRowH), sfNear)
                    g.DrawString(qtyHdr, fontColHdr, brushBlack, New Rectangle(leftX + pW + qW, y, iW, hRowH), sfNear)
                    g.DrawString(itmHdr, fontColHdr, brushBlack, New Rectangle(leftX + pW + qW + iW, y, aW - 2, hRowH), sfFar)
                Else
                    g.DrawString(itmHdr, fontColHdr, brushBlack, New Rectangle(leftX + 2, y, aW, hRowH), sfNear)
                    g.DrawString(qtyHdr, fontColHdr, brushBlack, New Rectangle(leftX + aW, y, iW, hRowH), sfFar)
                    g.DrawString(prcHdr, fontColHdr, brushBlack, New Rectangle(leftX + aW + iW, y, qW, hRowH), sfFar)
                    g.DrawString(amtHdr, fontColHdr, brushBlack, New Rectangle(leftX + aW + iW + qW, y, pW - 2, hRowH), sfFar)
                End If
                y += hRowH

            Case ReportType.GroupSummary
                Dim hRowH As Integer = If(use50mm, 14, 16)
                ' The fixed width (80 or 55) goes to the amount column and the group name takes
                ' the rest, e.g. 205 on 80 mm.
                Dim gW As Integer = If(use50mm, 55, 80)
                Dim aW As Integer = w - gW

                Dim grpHdr As String = If(ar, "المجموعة", "Group Name")
                Dim amtHdr As String = If(ar, "المبلغ", "Amount")

                If ar Then
                    g.DrawString(amtHdr, fontColHdr, brushBlack, New Rectangle(leftX + 2, y, gW, hRowH), sfNear)
                    g.DrawString(grpHdr, fontColHdr, brushBlack, New Rectangle(leftX + gW, y, aW - 2, hRowH), sfFar)
                Else
                    g.DrawString(grpHdr, fontColHdr, brushBlack, New Rectangle(leftX + 2, y, aW, hRowH), sfNear)
                    g.DrawString(amtHdr, fontColHdr, brushBlack, New Rectangle(leftX + aW, y, gW - 2, hRowH), sfFar)
                End If
                y += hRowH
        End Select

        ' Rule under the column headers; the first row starts 2 below it.
        g.DrawLine(penLine, leftX, y, leftX + w, y)
        y += 2
        Return y
    End Function

#Region "ROW RENDERERS"

    Private Function RenderInvoiceSummaryRows(g As Graphics, leftX As Integer, ByRef y As Integer, w As Integer, pageBottom As Integer, use50mm As Boolean, ar As Boolean,
                                              fontRow As Font, fontTotal As Font, brushBlack As Brush, penLine As Pen, penThin As Pen,
                                              sfNear As StringFormat, sfFar As StringFormat) As Boolean
        ' Each invoice uses exactly rowSpace: two text rows, 2 of extra spacing and a rule with 2
        ' after it, e.g. 15 * 2 + 4 = 34 on 80 mm. Checking that before drawing keeps an invoice's
        ' two lines on the same page.
        Dim hRowH As Integer = If(use50mm, 13, 15)
        Dim rowSpace As Integer = (hRowH * 2) + 4
        Dim q As Integer = w \ 4

        While currentRowIndex < summaryRows.Count
            If y + rowSpace > pageBottom Then Return True

            Dim itm As SummaryInvoiceRow = summaryRows(currentRowIndex)
            ' Row 1
            If ar Then
                g.DrawString(itm.VoucherNo, fontRow, brushBlack, New Rectangle(leftX + (w \ 2), y, (w \ 2) - 2, hRowH), sfFar)
                g.DrawString(itm.InvoiceDate, fontRow, brushBlack, New Rectangle(leftX + 2, y, w \ 2, hRowH), sfNear)
            Else
                g.DrawString(itm.VoucherNo, fontRow, brushBlack, New Rectangle(leftX + 2, y, w \ 2, hRowH), sfNear)
                g.DrawString(itm.InvoiceDate, fontRow, brushBlack, New Rectangle(leftX + (w \ 2), y, (w \ 2) - 2, hRowH), sfFar)
            End If
            y += hRowH

            ' Row 2
            If ar Then
                g.DrawString(itm.NetAmt.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX, y, q, hRowH), sfNear)
                g.DrawString(itm.VatAmt.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + q, y, q, hRowH), sfNear)
                g.DrawString(itm.Discount.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + (q * 2), y, q, hRowH), sfNear)
                g.DrawString(itm.GrossAmt.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + (q * 3), y, w - (q * 3), hRowH), sfFar)
            Else
                g.DrawString(itm.GrossAmt.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + 2, y, q, hRowH), sfNear)
                g.DrawString(itm.Discount.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + q, y, q, hRowH), sfFar)
                g.DrawString(itm.VatAmt.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + (q * 2), y, q, hRowH), sfFar)
                g.DrawString(itm.NetAmt.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + (q * 3), y, w - (q * 3) - 2, hRowH), sfFar)
            End If
            y += (hRowH + 2)
            g.DrawLine(penThin, leftX, y, leftX + w, y)
            y += 2

            ' The cursor advances only after a row is fully drawn, so a page break leaves it on
            ' the row to draw next.
            currentRowIndex += 1
        End While

        ' Print Final grand total block
        Return DrawGrandTotalsBlock(g, leftX, y, w, pageBottom, use50mm, ar, True, fontTotal, brushBlack, penLine, sfNear, sfFar)
    End Function

    Private Function RenderInvoiceDetailRows(g As Graphics, leftX As Integer, ByRef y As Integer, w As Integer, pageBottom As Integer, use50mm As Boolean, ar As Boolean,
                                             fontRow As Font, fontRowBold As Font, fontTotal As Font, brushBlack As Brush, penLine As Pen, penThin As Pen,
                                             sfNear As StringFormat, sfFar As StringFormat) As Boolean
        Dim hRowH As Integer = If(use50mm, 13, 15)
        Dim iW As Integer = If(use50mm, 28, 38)
        Dim qW As Integer = If(use50mm, 34, 48)
        Dim pW As Integer = If(use50mm, 40, 56)
        Dim aW As Integer = w - iW - qW - pW

        While currentRowIndex < Me.detailInvoices.Count
            Dim block As DetailInvoiceBlock = Me.detailInvoices(currentRowIndex)

            ' Draw the invoice header line when pending (new invoice or new page)
            If drawInvoiceHeaderPending Then
                ' Requires room for the header and at least one line, so a header is never left
                ' alone at the bottom of a page.
                If y + (hRowH * 2) > pageBottom Then Return True

                Dim hdrA As String = If(ar, "فاتورة رقم: " & block.VoucherNo, "Invoice No : " & block.VoucherNo)
                Dim hdrB As String = If(ar, "التاريخ: " & block.InvoiceDate, "Date : " & block.InvoiceDate)
                If ar Then
                    g.DrawString(hdrA, fontRowBold, brushBlack, New Rectangle(leftX + (w \ 2), y, (w \ 2) - 2, hRowH), sfFar)
                    g.DrawString(hdrB, fontRowBold, brushBlack, New Rectangle(leftX + 2, y, w \ 2, hRowH), sfNear)
                Else
                    g.DrawString(hdrA, fontRowBold, brushBlack, New Rectangle(leftX + 2, y, w \ 2, hRowH), sfNear)
                    g.DrawString(hdrB, fontRowBold, brushBlack, New Rectangle(leftX + (w \ 2), y, (w \ 2) - 2, hRowH), sfFar)
                End If
                y += hRowH + 1
                drawInvoiceHeaderPending = False
            End If

            ' Render items
            While currentSubItemIndex < block.Items.Count
                ' A page break inside an invoice keeps currentSubItemIndex and marks the header
                ' pending, so the next page repeats the invoice header and continues with the next
                ' line.
                If y + hRowH > pageBottom Then
                    drawInvoiceHeaderPending = True ' Force header draw on new printing page
                    Return True
                End If

                Dim itm As DetailItemRow = block.Items(currentSubItemIndex)
                DrawFourColItemRow(g, leftX, y, w, aW, iW, qW, pW, hRowH, ar, itm, fontRow, brushBlack, sfNear, sfFar)
                y += hRowH
                currentSubItemIndex += 1
            End While

            ' Row footprint for sub-total
            If y + (hRowH + 5) > pageBottom Then Return True

            ' The total line prints the invoice's NetAmt from the header view. In English the
            ' label spans the qty and price columns and the amount sits under Amount. When the
            ' check above moves this line to the next page, the pending flag is still False, so
            ' that page starts with the total line itself.
            Dim totalText As String = If(ar, "الإجمالي :", "Total :")
            If ar Then
                g.DrawString(block.NetAmt.ToString("N2"), fontRowBold, brushBlack, New Rectangle(leftX + 2, y, pW, hRowH), sfNear)
                g.DrawString(totalText, fontRowBold, brushBlack, New Rectangle(leftX + pW, y, w - pW - 2, hRowH), sfNear)
            Else
                g.DrawString(totalText, fontRowBold, brushBlack, New Rectangle(leftX + aW, y, iW + qW, hRowH), sfFar)
                g.DrawString(block.NetAmt.ToString("N2"), fontRowBold, brushBlack, New Rectangle(leftX + aW + iW + qW, y, pW - 2, hRowH), sfFar)
            End If
            y += hRowH + 2
            g.DrawLine(penThin, leftX, y, leftX + w, y)
            y += 2

            ' Finishing an invoice moves to the next block, restarts its line cursor and marks its
            ' header pending.
            currentRowIndex += 1
            currentSubItemIndex = 0
            drawInvoiceHeaderPending = True
        End While

        ' Print Final grand total block
        Return DrawGrandTotalsBlock(g, leftX, y, w, pageBottom, use50mm, ar, True, fontTotal, brushBlack, penLine, sfNear, sfFar)
    End Function

    Private Function RenderItemSummaryRows(g As Graphics, leftX As Integer, ByRef y As Integer, w As Integer, pageBottom As Integer, use50mm As Boolean, ar As Boolean,
                                           fontRow As Font, fontTotal As Font, brushBlack As Brush, penLine As Pen, penThin As Pen,
                                           sfNear As StringFormat, sfFar As StringFormat) As Boolean
        Dim hRowH As Integer = If(use50mm, 14, 16)
        Dim iW As Integer = If(use50mm, 28, 38)
        Dim qW As Integer = If(use50mm, 34, 48)
        Dim pW As Integer = If(use50mm, 40, 56)
        Dim aW As Integer = w - iW - qW - pW

        While currentRowIndex < Me.itemSummaryRows.Count
            ' Reserves the row plus the 1 of spacing and the rule with 2 after it, e.g. 16 + 3 =
            ' 19 on 80 mm.
            If y + (hRowH + 3) > pageBottom Then Return True

            Dim itm As DetailItemRow = Me.itemSummaryRows(currentRowIndex)
            DrawFourColItemRow(g, leftX, y, w, aW, iW, qW, pW, hRowH, ar, itm, fontRow, brushBlack, sfNear, sfFar)
            y += hRowH + 1
            g.DrawLine(penThin, leftX, y, leftX + w, y)
            y += 2
            currentRowIndex += 1
        End While

        ' Passes False for the breakdown, so only Net Amount prints; this mode accumulates only
        ' totalNet.
        Return DrawGrandTotalsBlock(g, leftX, y, w, pageBottom, use50mm, ar, False, fontTotal, brushBlack, penLine, sfNear, sfFar)
    End Function

    Private Function RenderGroupSummaryRows(g As Graphics, leftX As Integer, ByRef y As Integer, w As Integer, pageBottom As Integer, use50mm As Boolean, ar As Boolean,
                                            fontRow As Font, fontTotal As Font, brushBlack As Brush, penLine As Pen, penThin As Pen,
                                            sfNear As StringFormat, sfFar As StringFormat) As Boolean
        ' Rows are taller than in the other modes (15 or 18); each one reserves hRowH + 3 for its
        ' spacing and rule.
        Dim hRowH As Integer = If(use50mm, 15, 18)
        Dim grpW As Integer = If(use50mm, 55, 80)
        Dim amtW As Integer = w - grpW

        While currentRowIndex < Me.groupSummaryRows.Count
            If y + (hRowH + 3) > pageBottom Then Return True

            Dim itm As GroupSummaryRow = Me.groupSummaryRows(currentRowIndex)
            If ar Then
                g.DrawString(itm.Amount.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + 2, y, grpW, hRowH), sfNear)
                g.DrawString(itm.GroupName, fontRow, brushBlack, New Rectangle(leftX + grpW, y, amtW - 2, hRowH), sfFar)
            Else
                g.DrawString(itm.GroupName, fontRow, brushBlack, New Rectangle(leftX + 2, y, amtW, hRowH), sfNear)
                g.DrawString(itm.Amount.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + amtW, y, grpW - 2, hRowH), sfFar)
            End If

            y += hRowH + 1
            g.DrawLine(penThin, leftX, y, leftX + w, y)
            y += 2
            currentRowIndex += 1
        End While

        Return DrawGrandTotalsBlock(g, leftX, y, w, pageBottom, use50mm, ar, False, fontTotal, brushBlack, penLine, sfNear, sfFar)
    End Function

#End Region

#Region "SHARED SUB-DRAWING UTILITIES"

    ''' <summary>
    ''' Uniform helper that prints a 4-column item table row.
    ''' </summary>
    Private Shared Sub DrawFourColItemRow(g As Graphics, leftX As Integer, y As Integer, w As Integer, iW As Integer, qW As Integer, pW As Integer, aW As Integer, rowH As Integer, ar As Boolean, itm As DetailItemRow,
                                          fontRow As Font, brushBlack As Brush, sfNear As StringFormat, sfFar As StringFormat)
        ' Widths are taken by position. Callers pass the name-column width first, then the qty,
        ' price and amount widths, so iW, qW, pW and aW here hold those four in that order. This
        ' lines the cells up with DrawTableHeader in both Arabic and English. Quantities are also
        ' formatted with two decimals.
        If ar Then
            ' Amount | Price | Qty | Item
            g.DrawString(itm.Amount.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + 1, y, aW, rowH), sfNear)
            g.DrawString(itm.Price.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + aW, y, pW, rowH), sfNear)
            g.DrawString(itm.Qty.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + aW + pW, y, qW, rowH), sfNear)
            g.DrawString(itm.ItemName, fontRow, brushBlack, New Rectangle(leftX + aW + pW + qW, y, iW - 2, rowH), sfFar)
        Else
            ' Item Name | Qty | Price | Amount
            g.DrawString(itm.ItemName, fontRow, brushBlack, New Rectangle(leftX + 2, y, iW, rowH), sfNear)
            g.DrawString(itm.Qty.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + iW, y, qW, rowH), sfFar)
            g.DrawString(itm.Price.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + iW + qW, y, pW, rowH), sfFar)
            g.DrawString(itm.Amount.ToString("N2"), fontRow, brushBlack, New Rectangle(leftX + iW + qW + pW, y, aW - 2, rowH), sfFar)
        End If
    End Sub

    ''' <summary>
    ''' Draws the grand totals block at the end of the report body.
    ''' Returns True when it does not fit on the current page.
    ''' </summary>
    Private Function DrawGrandTotalsBlock(g As Graphics, leftX As Integer, ByRef y As Integer, w As Integer, pageBottom As Integer, use50mm As Boolean, ar As Boolean,
                                          includeBreakdown As Boolean, fontTotal As Font, brushBlack As Brush, penLine As Pen, sfNear As StringFormat, sfFar As StringFormat) As Boolean
        If totalsDrawn Then Return False ' Never double draw total block

        Dim hRowH As Integer = If(use50mm, 15, 17)
        Dim sumLines As Integer = If(includeBreakdown, 4, 1)
        ' Height reserved is one hRowH per printed line plus 6. With the breakdown on 80 mm that
        ' is 17 * 4 + 6 = 74, a little more than the 3 + 68 actually used.
        Dim totalReq As Integer = (hRowH * sumLines) + 6

        ' Returning True without drawing makes the renderer request a new page. There its row loop
        ' is already finished, so the totals are drawn at the top of that page.
        If y + totalReq > pageBottom Then Return True ' Continue on the next page

        ' Totals divider
        g.DrawLine(penLine, leftX, y, leftX + w, y)
        y += 3

        If includeBreakdown Then
            DrawTotalLine(g, leftX, y, w, hRowH, ar, If(ar, "المبلغ الإجمالي", "Gross Amount"), totalGross, fontTotal, brushBlack, sfNear, sfFar)
            y += hRowH

            ' Discounts lines
            DrawTotalLine(g, leftX, y, w, hRowH, ar, If(ar, "الخصم", "Discount"), totalDiscount, fontTotal, brushBlack, sfNear, sfFar)
            y += hRowH

            ' VAT lines
            DrawTotalLine(g, leftX, y, w, hRowH, ar, If(ar, "مبلغ الضريبة", "Vat Amount"), totalVat, fontTotal, brushBlack, sfNear, sfFar)
            y += hRowH
        End If

        ' Final Net total summary line
        DrawTotalLine(g, leftX, y, w, hRowH, ar, If(ar, "صافي المبلغ", "Net Amount"), totalNet, fontTotal, brushBlack, sfNear, sfFar)
        y += hRowH

        ' Marks the totals as done, so the renderer returns False and PrintPage ends the job.
        totalsDrawn = True
        Return False
    End Function

    ''' <summary>
    ''' Prints a single total line: a label and its amount.
    ''' </summary>
    Private Shared Sub DrawTotalLine(g As Graphics, leftX As Integer, y As Integer, w As Integer, rowH As Integer, ar As Boolean, label As String, value As Decimal,
                                     fontTotal As Font, brushBlack As Brush, sfNear As StringFormat, sfFar As StringFormat)
        ' The label gets 58% of the width, rounded, e.g. CInt(285 * 0.58) = 165, leaving 120 for
        ' the amount; on 50 mm it is 104 and 76.
        Dim lblW As Integer = CInt(w * 0.58)
        Dim amtW As Integer = w - lblW

        If ar Then
            ' Amount Left | Label Right
            g.DrawString(value.ToString("N2"), fontTotal, brushBlack, New Rectangle(leftX + 2, y, amtW, rowH), sfNear)
            g.DrawString(label, fontTotal, brushBlack, New Rectangle(leftX + amtW, y, lblW - 2, rowH), sfFar)
        Else
            ' Label Left | Amount Right
            g.DrawString(label, fontTotal, brushBlack, New Rectangle(leftX + 2, y, lblW, rowH), sfNear)
            g.DrawString(value.ToString("N2"), fontTotal, brushBlack, New Rectangle(leftX + lblW, y, amtW - 2, rowH), sfFar)
        End If
    End Sub

    ''' <summary>
    ''' Draws the page footer with the print date/time and the page number.
    ''' </summary>
    Private Sub DrawPageFooter(g As Graphics, leftX As Integer, y As Integer, w As Integer, ar As Boolean, fontFooter As Font,
                               brushMuted As Brush, penThin As Pen, sfNear As StringFormat, sfFar As StringFormat)
        g.DrawLine(penThin, leftX, y, leftX + w, y)
        y += 3

        ' The time is taken as each page is rendered, so a preview and a later print can show
        ' different times.
        Dim printStr As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm")
        Dim pageStr As String = If(ar, "صفحة " & currentPage, "Page " & currentPage)

        g.DrawString(printStr, fontFooter, brushMuted, New Rectangle(leftX, y, w \ 2, 13), sfNear)
        g.DrawString(pageStr, fontFooter, brushMuted, New Rectangle(leftX + (w \ 2), y, w \ 2, 13), sfFar)
    End Sub

#End Region

    ''' <summary>
    ''' Print checks this after LoadReportData and before building the document, so a Mode outside
    ''' the four cases counts as empty.
    ''' </summary>
    Private Function HasAnyRows() As Boolean
        Select Case Me.Mode
            Case ReportType.InvoiceSummary  : Return summaryRows.Count > 0
            Case ReportType.InvoiceDetails   : Return detailInvoices.Count > 0
            Case ReportType.ItemSummary      : Return itemSummaryRows.Count > 0
            Case ReportType.GroupSummary     : Return groupSummaryRows.Count > 0
            Case Else                          : Return False
        End Select
    End Function

#End Region

#Region "THERMAL PRINTER CONFIGURATION"

    Private Function Is50mmReceipt() As Boolean
        If String.IsNullOrEmpty(PrinterType) Then Return False
        Return PrinterType.IndexOf("50", StringComparison.OrdinalIgnoreCase) >= 0
    End Function

#End Region

#Region "UTILITY METHODS"

    ''' <summary>
    ''' Database nulls give 0. Text that does not parse in the current culture also gives 0, because
    ''' TryParse leaves the result at 0 on failure.
    ''' </summary>
    Private Shared Function ToDec(val As Object) As Decimal
        If val Is Nothing OrElse val Is DBNull.Value Then Return 0D
        Dim result As Decimal = 0D
        Decimal.TryParse(val.ToString(), result)
        Return result
    End Function

    ''' <summary>
    ''' Values that parse as dates print as yyyy-MM-dd, with any time dropped. Anything else prints
    ''' as its trimmed text, and null as an empty string.
    ''' </summary>
    Private Shared Function FormatSqlDate(val As Object) As String
        If val Is Nothing OrElse val Is DBNull.Value Then Return ""
        Dim dt As Date
        If Date.TryParse(val.ToString(), dt) Then Return dt.ToString("yyyy-MM-dd")
        Return val.ToString().Trim()
    End Function

#End Region

End Class
