' Builds a fuel sales report for a petrol station and prints it on a narrow receipt printer. The
' report has either one row per sale or totals grouped by fuel type, pump or shift. Print runs the
' steps in order: it loads the company header text, then this computer's printer name and type,
' then the report rows and running totals, querying SQL Server or PostgreSQL depending on the
' selected database server. Only then does it build a PrintDocument. BeginPrint resets a paging
' cursor, and PrintPage draws the header on page one, rows from the cursor onward and the totals
' block once, asking for another page whenever the next item would cross the bottom limit.
Imports System.Drawing.Printing

Public Class ClassPrintPetrolStation_salesReport

    ' ====================================================================
    '  ENUMS
    ' ====================================================================

    Public Enum ReportType
        SaleSummary      ' 0 — One row per voucher
        FuelTypeSummary  ' 1 — Grouped by fuel type
        PumpSummary      ' 2 — Grouped by pump
        ShiftSummary     ' 3 — Grouped by shift
    End Enum

    ' ====================================================================
    '  PROPERTIES
    ' ====================================================================

    Public Property OwnerForm As Form = Nothing
    ''' <summary>
    ''' Mode picks both the query in LoadReportData and the column layout in PrintPage. SaleSummary
    ''' fills saleRows; every other value fills groupedRows.
    ''' </summary>
    Public Property Mode      As ReportType = ReportType.SaleSummary

    ''' <summary>
    ''' Filled from Class_sharedData by the constructor. LoadCompanyDetails reads it with Val, so
    ''' empty or non-numeric text falls back to the shared company id and then to 1.
    ''' </summary>
    Public Property CompanyId   As String = ""
    Public Property BranchId    As String = ""
    ''' <summary>
    ''' IsArabic compares this with "AR" ignoring case; any other value gives English captions and
    ''' English-first company fields.
    ''' </summary>
    Public Property Language    As String = "EN"
    ''' <summary>
    ''' When not empty, this replaces the default text both as the document name and as the caption
    ''' printed on page one.
    ''' </summary>
    Public Property ReportTitle As String = ""

    ''' <summary>
    ''' Only the date part is used: BuildWhereClause stretches FromDate to 00:00:00 and ToDate to
    ''' 23:59:59, so equal From and To dates select that whole day.
    ''' </summary>
    Public Property FromDate    As Date = Date.Today
    Public Property ToDate      As Date = Date.Today

    ''' <summary>
    ''' Empty or zero filters are left out of the query; only a non-blank voucher number or an id
    ''' above zero narrows the rows.
    ''' </summary>
    Public Property VoucherNo   As String = ""
    Public Property ShiftId     As Integer = 0
    Public Property PumpId      As Integer = 0
    Public Property FuelTypeId  As Integer = 0
    Public Property ClientId    As Integer = 0

    ''' <summary>
    ''' Filters on A.username under the same column name for both database dialects.
    ''' </summary>
    Public Property UsernameId As Integer = 0
    ''' <summary>
    ''' A name set by the caller is kept, because LoadPrinterSettings fills it only when empty.
    ''' Print overwrites it with whatever printer the user picks in a print dialog.
    ''' </summary>
    Public Property PrinterName As String = ""

    ' ====================================================================
    '  COMPANY DETAILS (auto-loaded)
    ' ====================================================================

    Public Property PrinterType    As String = ""

    ''' <summary>
    ''' LoadCompanyDetails overwrites these on every Print when loading succeeds; if loading throws,
    ''' the earlier values stay.
    ''' </summary>
    Public Property CompanyName        As String = ""
    Public Property CompanyAddress1    As String = ""
    Public Property CompanyAddress2    As String = ""
    Public Property CompanyTaxNo       As String = ""

    ' ====================================================================
    '  INTERNAL DATA
    ' ====================================================================

    Private saleRows        As New List(Of SaleRow)
    ''' <summary>
    ''' Only the list that matches Mode is filled by LoadReportData, one entry per group name here
    ''' and one per sale in saleRows.
    ''' </summary>
    Private groupedRows     As New List(Of GroupedSaleRow)
    ''' <summary>
    ''' Running totals summed over whichever list was filled and drawn in the totals block;
    ''' totalDiscount gets values only in the per-sale mode and is not printed.
    ''' </summary>
    Private totalQty        As Decimal = 0
    Private totalGross      As Decimal = 0
    Private totalDiscount   As Decimal = 0
    Private totalTax        As Decimal = 0
    Private totalNet        As Decimal = 0

    ''' <summary>
    ''' Drawing width in page units, which Print sets to 180 for a 50 mm printer type and 285
    ''' otherwise. Every column width in PrintPage is a fraction of it.
    ''' </summary>
    Private activePrintWidth As Integer = 285
    Private Const leftMargin    As Integer = 4
    ''' <summary>
    ''' Paging cursor that survives between PrintPage calls. BeginPrint resets all three, so a
    ''' preview followed by a real print starts again from the first row.
    ''' </summary>
    Private currentPage As Integer = 1
    Private currentRowIndex As Integer = 0
    Private totalsDrawn As Boolean = False

    ' ====================================================================
    '  INITIALIZATION
    ' ====================================================================

    Sub New()
        ' Copies company, branch and language from shared data, so a new instance can query
        ' without setting them.
        InitializeSharedData()
    End Sub

    Sub InitializeSharedData()
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        Language = Class_sharedData.Language
    End Sub

    ''' <summary>
    ''' Reloads the shared values when CompanyId is empty, then returns the filter text from
    ''' Class_db_selection for the given alias; the report queries pass "A".
    ''' </summary>
    Private Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, turning ab'c
    ''' into ab''c; Nothing or empty gives an empty string.
    ''' </summary>
    Private Shared Function EscapeSql(val As String) As String
        If String.IsNullOrEmpty(val) Then Return ""
        Return val.Replace("'", "''")
    End Function

    Private Function IsArabic() As Boolean
        Return String.Equals(Language, "AR", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' True when the printer type contains "50" anywhere, ignoring case. An empty type selects the
    ''' 80 mm layout.
    ''' </summary>
    Private Function Is50mmReceipt() As Boolean
        Return Not String.IsNullOrEmpty(PrinterType) AndAlso PrinterType.IndexOf("50", StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ''' <summary>
    ''' Gives 0 for Nothing, DBNull or text that does not parse as a Decimal, so an unreadable cell
    ''' adds nothing to the totals.
    ''' </summary>
    Private Shared Function ToDec(val As Object) As Decimal
        If val Is Nothing OrElse val Is DBNull.Value Then Return 0D
        Dim d As Decimal = 0D
        Decimal.TryParse(val.ToString(), d)
        Return d
    End Function

    ''' <summary>
    ''' Returns yyyy-MM-dd when the value parses as a date, the trimmed original text when it does
    ''' not, and an empty string for Nothing or DBNull.
    ''' </summary>
    Private Shared Function FormatSqlDate(val As Object) As String
        If val Is Nothing OrElse val Is DBNull.Value Then Return ""
        Dim dt As DateTime
        If DateTime.TryParse(val.ToString(), dt) Then
            Return dt.ToString("yyyy-MM-dd")
        End If
        Return val.ToString().Trim()
    End Function

    ' ====================================================================
    '  AUTO-LOAD COMPANY DETAILS & PRINTER SETTINGS
    ' ====================================================================

    Sub LoadCompanyDetails()
        ' Val reads the leading number of the text, so "12abc" gives 12 and "" gives 0. Zero or
        ' less falls through to the shared id and finally to company 1.
        Dim compId As Integer = CInt(Val(CompanyId))
        If compId <= 0 Then compId = CInt(Val(Class_sharedData.company_id))
        If compId <= 0 Then compId = 1

        ' Any failure here leaves the name, address and tax fields unchanged, and printing still
        ' goes ahead.
        Try
            Dim comp As New ClassCompanyDetails()
            comp.Load(compId)

            If IsArabic() Then
                CompanyName = If(Not String.IsNullOrEmpty(comp.CompanyNameAR), comp.CompanyNameAR, comp.CompanyNameEN)
                CompanyAddress1 = If(Not String.IsNullOrEmpty(comp.StreetNameAR), comp.StreetNameAR, comp.StreetName)
                CompanyAddress2 = Trim((If(Not String.IsNullOrEmpty(comp.CityNameAR), comp.CityNameAR, comp.CityName) & " " &
                                        If(Not String.IsNullOrEmpty(comp.DistrictAR), comp.DistrictAR, comp.District)))
            Else
                CompanyName = If(Not String.IsNullOrEmpty(comp.CompanyNameEN), comp.CompanyNameEN, comp.CompanyNameAR)
                CompanyAddress1 = If(Not String.IsNullOrEmpty(comp.StreetName), comp.StreetName, comp.StreetNameAR)
                CompanyAddress2 = Trim((If(Not String.IsNullOrEmpty(comp.CityName), comp.CityName, comp.CityNameAR) & " " &
                                        If(Not String.IsNullOrEmpty(comp.District), comp.District, comp.DistrictAR)))
            End If
            ' If(comp.TaxNo, "") turns Nothing into an empty string so Trim cannot fail on it.
            CompanyTaxNo = If(comp.TaxNo, "").Trim()
        Catch
        End Try
    End Sub

    Sub LoadPrinterSettings()
        Try
            ' Equal default and selected servers mean SQL Server through Class1; different ones
            ' mean PostgreSQL. Typed as Object, so gettable and dt are bound late at run time.
            Dim ObjClassDatabase = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server,
                                      DirectCast(New Class_postgresqlConnection, Object),
                                      DirectCast(New Class1, Object))

            ' The computer name goes into a quoted literal, hence the escaping. Each dialect's
            ' query limits the result to one settings row, TOP 1 on SQL Server and LIMIT 1 on
            ' PostgreSQL.
            Dim pcName As String = EscapeSql(SystemInformation.ComputerName)
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ObjClassDatabase.gettable("SELECT TOP 1 [Printer_name], [Printer_type] FROM [Computer_settings] WHERE [system_name] = N'" & pcName & "' AND " & GetCompanyBranchFilter())
            Else
                ObjClassDatabase.gettable("SELECT ""Printer_name"", ""Printer_type"" FROM public.computer_settings WHERE system_name = '" & pcName & "' AND " & GetCompanyBranchFilter() & " LIMIT 1")
            End If

            ' Only fields that are still empty are taken from the first row, so caller values win;
            ' a DBNull cell becomes an empty string.
            If ObjClassDatabase.dt IsNot Nothing AndAlso ObjClassDatabase.dt.Rows.Count > 0 Then
                If String.IsNullOrEmpty(PrinterName) Then
                    PrinterName = If(IsDBNull(ObjClassDatabase.dt.Rows(0)(0)), "", ObjClassDatabase.dt.Rows(0)(0).ToString().Trim())
                End If
                If String.IsNullOrEmpty(PrinterType) Then
                    PrinterType = If(IsDBNull(ObjClassDatabase.dt.Rows(0)(1)), "", ObjClassDatabase.dt.Rows(0)(1).ToString().Trim())
                End If
            End If
        Catch
        End Try
    End Sub

    ' ====================================================================
    '  BUILD WHERE CLAUSE
    ' ====================================================================

    Private Function BuildWhereClause(isPg As Boolean) As String
        ' Builds the filter shared by every report query. Column names differ by dialect,
        ' bracketed on SQL Server and lower snake case on PostgreSQL, so isPg must match the
        ' connection that runs the query. Dates are written as literal text with the full-day
        ' bounds.
        Dim fromStr As String = FromDate.ToString("yyyy-MM-dd 00:00:00")
        Dim toStr As String = ToDate.ToString("yyyy-MM-dd 23:59:59")

        Dim dateCol As String = If(isPg, "A.date", "A.[Date]")
        ' The company and branch filter comes first so that every later condition can start with
        ' AND.
        Dim where As String = GetCompanyBranchFilter("A") & " AND " & dateCol & " >= '" & fromStr & "' AND " & dateCol & " <= '" & toStr & "'"

        ' The voucher number is trimmed and escaped because it is quoted; the numeric ids below
        ' are appended as plain integers.
        If Not String.IsNullOrWhiteSpace(VoucherNo) Then
            where &= " AND A.voucher_no = '" & EscapeSql(VoucherNo.Trim()) & "'"
        End If
        ' Each id filter is added only above zero, so 0 means every shift, pump, fuel type or
        ' client.
        If ShiftId > 0 Then
            where &= If(isPg, " AND A.shift_id = " & ShiftId, " AND A.ShiftID = " & ShiftId)
        End If
        If PumpId > 0 Then
            where &= If(isPg, " AND A.pump_id = " & PumpId, " AND A.PumpID = " & PumpId)
        End If
        If FuelTypeId > 0 Then
            where &= If(isPg, " AND A.fuel_type_id = " & FuelTypeId, " AND A.FuelTypeID = " & FuelTypeId)
        End If
        If ClientId > 0 Then
            where &= If(isPg, " AND A.client_id = " & ClientId, " AND A.clientID = " & ClientId)
        End If
        If UsernameId > 0 Then
            where &= " AND A.username = " & UsernameId
        End If

        Return where
    End Function

    ' ====================================================================
    '  LOAD REPORT DATA
    ' ====================================================================

    Sub LoadReportData()
        ' Clears both lists and all totals first, so calling this again, as each Print does, does
        ' not pile onto earlier results.
        saleRows.Clear()
        groupedRows.Clear()
        totalQty = 0 : totalGross = 0 : totalDiscount = 0 : totalTax = 0 : totalNet = 0

        ' The same flag picks the connection class, the dialect of BuildWhereClause and the query
        ' text, keeping all three in step.
        Dim isPg As Boolean = (Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server)
        Dim ObjClassDatabase = If(Not isPg, DirectCast(New Class1, Object), DirectCast(New Class_postgresqlConnection, Object))

        Dim whereClause As String = BuildWhereClause(isPg)

        Select Case Mode
            Case ReportType.SaleSummary
                Dim q As String
                If Not isPg Then
                    ' The left joins keep sales that have no matching pump or fuel, with an empty
                    ' name. Tax is the sum of the four tax columns with each null counted as zero,
                    ' and rows come ordered by date, then id.
                    q = "SELECT A.voucher_no, A.[Date] AS sale_date, " &
                        "ISNULL(P.PumpName, '') AS pump_name, ISNULL(F.FuelName, '') AS fuel_name, " &
                        "ISNULL(A.QuantityLiters, 0) AS qty, ISNULL(A.UnitPrice, 0) AS unit_price, " &
                        "ISNULL(A.gross_amt, 0) AS gross_amt, ISNULL(A.discount_amt, 0) AS discount_amt, " &
                        "(ISNULL(A.vat_cgst_amount, 0) + ISNULL(A.sgst_amount, 0) + ISNULL(A.igst_amount, 0) + ISNULL(A.cess_amount, 0)) AS tax_amt, " &
                        "ISNULL(A.net_amt, 0) AS net_amt " &
                        "FROM [PetrolStation_Sales] A " &
                        "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id " &
                        "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id " &
                        "WHERE " & whereClause & " ORDER BY A.[Date] ASC, A.Id ASC"
                Else
                    q = "SELECT A.voucher_no, A.date AS sale_date, " &
                        "COALESCE(P.pump_name, '') AS pump_name, COALESCE(F.fuel_name, '') AS fuel_name, " &
                        "COALESCE(A.quantity_liters, 0) AS qty, COALESCE(A.unit_price, 0) AS unit_price, " &
                        "COALESCE(A.gross_amt, 0) AS gross_amt, COALESCE(A.discount_amt, 0) AS discount_amt, " &
                        "(COALESCE(A.vat_cgst_amount, 0) + COALESCE(A.sgst_amount, 0) + COALESCE(A.igst_amount, 0) + COALESCE(A.cess_amount, 0)) AS tax_amt, " &
                        "COALESCE(A.net_amt, 0) AS net_amt " &
                        "FROM public.petrol_station_sales A " &
                        "LEFT JOIN public.petrol_station_pumps P ON A.pump_id = P.id " &
                        "LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id " &
                        "WHERE " & whereClause & " ORDER BY A.date ASC, A.id ASC"
                End If
                ObjClassDatabase.gettable(q)

                ' Each row becomes a SaleRow and is added to the totals in the same pass, so two
                ' rows with net 10.50 and 4.25 give totalNet 14.75. A Nothing table leaves the
                ' list empty, which Print reports as no records.
                If ObjClassDatabase.dt IsNot Nothing Then
                    For Each dr As DataRow In ObjClassDatabase.dt.Rows
                        Dim row As New SaleRow() With {
                            .VoucherNo = dr("voucher_no").ToString().Trim(),
                            .SaleDate = FormatSqlDate(dr("sale_date")),
                            .PumpName = dr("pump_name").ToString().Trim(),
                            .FuelName = dr("fuel_name").ToString().Trim(),
                            .QtyLiters = ToDec(dr("qty")),
                            .UnitPrice = ToDec(dr("unit_price")),
                            .GrossAmt = ToDec(dr("gross_amt")),
                            .Discount = ToDec(dr("discount_amt")),
                            .TaxAmt = ToDec(dr("tax_amt")),
                            .NetAmt = ToDec(dr("net_amt"))
                        }
                        saleRows.Add(row)
                        totalQty += row.QtyLiters : totalGross += row.GrossAmt
                        totalDiscount += row.Discount : totalTax += row.TaxAmt
                        totalNet += row.NetAmt
                    Next
                End If

            Case ReportType.FuelTypeSummary, ReportType.PumpSummary, ReportType.ShiftSummary
                ' grpCol is both the selected name and the GROUP BY expression, so sales with no
                ' matching fuel type, pump or shift fall into a single group labelled Unassigned.
                ' Only the join for the chosen grouping is added.
                Dim grpCol As String, joinClause As String
                If Not isPg Then
                    If Mode = ReportType.FuelTypeSummary Then
                        grpCol = "ISNULL(F.FuelName, N'Unassigned')" : joinClause = "LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id "
                    ElseIf Mode = ReportType.PumpSummary Then
                        grpCol = "ISNULL(P.PumpName, N'Unassigned')" : joinClause = "LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id "
                    Else
                        grpCol = "ISNULL(S.ShiftName, N'Unassigned')" : joinClause = "LEFT JOIN [PetrolStation_Shifts] S ON A.ShiftID = S.Id "
                    End If
                    ' Amounts are summed per group and sorted by group name. Discount is not
                    ' queried, so totalDiscount stays zero in the grouped modes.
                    Dim q = "SELECT " & grpCol & " AS grp_name, " &
                            "SUM(ISNULL(A.QuantityLiters, 0)) AS total_qty, SUM(ISNULL(A.gross_amt, 0)) AS total_gross, " &
                            "SUM(ISNULL(A.vat_cgst_amount, 0) + ISNULL(A.sgst_amount, 0) + ISNULL(A.igst_amount, 0) + ISNULL(A.cess_amount, 0)) AS total_tax, " &
                            "SUM(ISNULL(A.net_amt, 0)) AS total_net " &
                            "FROM [PetrolStation_Sales] A " & joinClause &
                            "WHERE " & whereClause & " GROUP BY " & grpCol & " ORDER BY grp_name ASC"
                    ObjClassDatabase.gettable(q)
                Else
                    If Mode = ReportType.FuelTypeSummary Then
                        grpCol = "COALESCE(F.fuel_name, 'Unassigned')" : joinClause = "LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id "
                    ElseIf Mode = ReportType.PumpSummary Then
                        grpCol = "COALESCE(P.pump_name, 'Unassigned')" : joinClause = "LEFT JOIN public.petrol_station_pumps P ON A.pump_id = P.id "
                    Else
                        grpCol = "COALESCE(S.shift_name, 'Unassigned')" : joinClause = "LEFT JOIN public.petrol_station_shifts S ON A.shift_id = S.id "
                    End If
                    Dim q = "SELECT " & grpCol & " AS grp_name, " &
                            "SUM(COALESCE(A.quantity_liters, 0)) AS total_qty, SUM(COALESCE(A.gross_amt, 0)) AS total_gross, " &
                            "SUM(COALESCE(A.vat_cgst_amount, 0) + COALESCE(A.sgst_amount, 0) + COALESCE(A.igst_amount, 0) + COALESCE(A.cess_amount, 0)) AS total_tax, " &
                            "SUM(COALESCE(A.net_amt, 0)) AS total_net " &
                            "FROM public.petrol_station_sales A " & joinClause &
                            "WHERE " & whereClause & " GROUP BY " & grpCol & " ORDER BY grp_name ASC"
                    ObjClassDatabase.gettable(q)
                End If

                ' Grand totals are the sums of the group totals; groups of 40.00 L and 60.00 L
                ' give a total quantity of 100.00.
                If ObjClassDatabase.dt IsNot Nothing Then
                    For Each dr As DataRow In ObjClassDatabase.dt.Rows
                        Dim row As New GroupedSaleRow() With {
                            .GroupName = dr("grp_name").ToString().Trim(),
                            .QtyLiters = ToDec(dr("total_qty")),
                            .GrossAmt = ToDec(dr("total_gross")),
                            .TaxAmt = ToDec(dr("total_tax")),
                            .NetAmt = ToDec(dr("total_net"))
                        }
                        groupedRows.Add(row)
                        totalQty += row.QtyLiters : totalGross += row.GrossAmt : totalTax += row.TaxAmt : totalNet += row.NetAmt
                    Next
                End If
        End Select
    End Sub

    ' ====================================================================
    '  PRINT ENTRY POINT
    ' ====================================================================

    Private Function HasAnyRows() As Boolean
        ' Checks only the list that Mode fills, since the other one was cleared and stays empty.
        If Mode = ReportType.SaleSummary Then Return saleRows.Count > 0
        Return groupedRows.Count > 0
    End Function

    ''' <summary>
    ''' The loads must run in this order: the printer lookup and report queries build their company
    ''' filter from CompanyId. With no rows, a message is shown and nothing is printed.
    ''' </summary>
    Sub Print(Optional isPreview As Boolean = True)
        Try
            LoadCompanyDetails()
            LoadPrinterSettings()
            LoadReportData()

            If Not HasAnyRows() Then
                Dim msg As String = If(IsArabic(), "لا توجد بيانات للعرض.", "No records found to display.")
                MessageBox.Show(msg, "Fuel Sales Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim printDoc As New PrintDocument()
            printDoc.DocumentName = If(Not String.IsNullOrEmpty(ReportTitle), ReportTitle, "Petrol Station Sales Report")

            ' For preview, an invalid printer name is replaced by default printer settings. For
            ' direct printing, a missing or invalid name opens a print dialog; cancelling ends
            ' Print, and OK saves the chosen name.
            If Not String.IsNullOrEmpty(PrinterName) Then printDoc.PrinterSettings.PrinterName = PrinterName
            If isPreview Then
                If Not printDoc.PrinterSettings.IsValid Then printDoc.PrinterSettings = New PrinterSettings()
            Else
                If String.IsNullOrEmpty(PrinterName) OrElse Not printDoc.PrinterSettings.IsValid Then
                    Using pd As New PrintDialog() : pd.Document = printDoc
                        If pd.ShowDialog(OwnerForm) = DialogResult.OK Then PrinterName = printDoc.PrinterSettings.PrinterName Else Return
                    End Using
                End If
            End If

            ' The 50 mm layout draws 180 wide and shrinks paper wider than 230 or taller than 1200
            ' to 197 by 1169. The other layout draws 285 wide and shrinks paper wider than 350 or
            ' taller than 1200 to 300 by 1169. PaperSize uses hundredths of an inch, so a Letter
            ' default of 850 wide is replaced.
            Dim is50 As Boolean = Is50mmReceipt()
            activePrintWidth = If(is50, 180, 285)
            ' Margins are 4 at the sides and 8 at the top and bottom, in hundredths of an inch.
            ' PrintPage takes its MarginBounds from these and the paper size.
            printDoc.DefaultPageSettings.Margins = New Margins(4, 4, 8, 8)
            Dim currentPaper As PaperSize = printDoc.DefaultPageSettings.PaperSize
            If is50 Then
                If currentPaper.Width > 230 OrElse currentPaper.Height > 1200 Then printDoc.DefaultPageSettings.PaperSize = New PaperSize("Receipt50mm", 197, 1169)
            Else
                If currentPaper.Width > 350 OrElse currentPaper.Height > 1200 Then printDoc.DefaultPageSettings.PaperSize = New PaperSize("Receipt80mm", 300, 1169)
            End If

            ' The handlers stay attached while the preview is open, so both preview rendering and
            ' any print started from the preview use the same paging code.
            AddHandler printDoc.BeginPrint, AddressOf PrintDocument_BeginPrint
            AddHandler printDoc.PrintPage, AddressOf PrintDocument_PrintPage

            If isPreview Then
                Using previewDialog As New PrintPreviewDialog()
                    previewDialog.Document = printDoc
                    previewDialog.WindowState = FormWindowState.Maximized
                    previewDialog.PrintPreviewControl.Zoom = 1.0
                    ' Swaps the first item of the first non-empty tool strip for a button with the
                    ' same image that opens a print dialog before printing; Exit For stops after
                    ' that one swap.
                    For Each ctrl As Control In previewDialog.Controls
                        Dim toolStrip = TryCast(ctrl, ToolStrip)
                        If toolStrip IsNot Nothing AndAlso toolStrip.Items.Count > 0 Then
                            Dim origPrintBtn = toolStrip.Items(0)
                            Dim newPrintBtn As New ToolStripButton() With {.Image = origPrintBtn.Image, .DisplayStyle = ToolStripItemDisplayStyle.Image, .ToolTipText = "Print (Select Printer)"}
                            AddHandler newPrintBtn.Click, Sub(s, ev)
                                                              Using printDialog As New PrintDialog()
                                                                  printDialog.Document = printDoc : printDialog.UseEXDialog = True
                                                                  ' On a single-line If, both statements after Then
                                                                  ' run only on OK, so cancelling neither changes
                                                                  ' PrinterName nor prints.
                                                                  If printDialog.ShowDialog(previewDialog) = DialogResult.OK Then PrinterName = printDoc.PrinterSettings.PrinterName : printDoc.Print()
                                                              End Using
                                                          End Sub
                            toolStrip.Items.RemoveAt(0) : toolStrip.Items.Insert(0, newPrintBtn) : Exit For
                        End If
                    Next
                    ' Hands the helper a callback that prints this same document.
                    ClassFormControls.HookMonoPreviewPrint(previewDialog, Sub() printDoc.Print())
                    previewDialog.ShowDialog(OwnerForm)
                End Using
            Else
                printDoc.Print()
            End If

            ' Reached after the preview closes or the direct print returns; both handlers are
            ' detached here.
            RemoveHandler printDoc.BeginPrint, AddressOf PrintDocument_BeginPrint
            RemoveHandler printDoc.PrintPage, AddressOf PrintDocument_PrintPage

        Catch ex As Exception
            ' Any exception from loading, dialogs or printing ends Print with this message.
            MessageBox.Show("Error printing report: " & ex.Message, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintDocument_BeginPrint(sender As Object, e As PrintEventArgs)
        ' Runs at the start of every print job, preview rendering included, so each job pages from
        ' row 0 with the header on its first page.
        currentPage = 1 : currentRowIndex = 0 : totalsDrawn = False
    End Sub

    ' ====================================================================
    '  RENDER ENGINE
    ' ====================================================================

    Private Sub PrintDocument_PrintPage(sender As Object, e As PrintPageEventArgs)
        ' Called once per page. y is the next free vertical position, and bottomBound keeps 16
        ' units clear above the bottom margin.
        Dim g = e.Graphics
        Dim y As Single = e.MarginBounds.Top
        Dim bottomBound As Single = e.MarginBounds.Bottom - 16
        Dim PW As Integer = activePrintWidth

        Dim fontTitle = New Font("Segoe UI", 10, FontStyle.Bold)
        Dim fontLabel = New Font("Segoe UI", 8.5F, FontStyle.Bold)
        Dim fontBody = New Font("Segoe UI", 8, FontStyle.Regular)
        Dim fontBold = New Font("Segoe UI", 8, FontStyle.Bold)
        ' NoClip: under Mono the print graphics places text in points but clips it to its layout
        ' box in hundredths of an inch, which cuts boxed text away.
        Dim sfC = New StringFormat() With {.Alignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoClip}
        Dim sfL = New StringFormat() With {.Alignment = StringAlignment.Near, .FormatFlags = StringFormatFlags.NoClip}
        Dim sfR = New StringFormat() With {.Alignment = StringAlignment.Far, .FormatFlags = StringFormatFlags.NoClip}

        ' ====== HEADER — page 1 only ======
        If currentPage = 1 Then
            ' The header appears on the first page only, and each line is drawn only when it has
            ' text. With every line present, y moves 18+14+14+16+16 = 78 units, then 4 more after
            ' the rule.
            If Not String.IsNullOrEmpty(CompanyName) Then
                g.DrawString(CompanyName, fontTitle, Brushes.Black, New RectangleF(leftMargin, y, PW, 18), sfC) : y += 18
            End If
            If Not String.IsNullOrEmpty(CompanyAddress1) Then
                g.DrawString(CompanyAddress1, fontBody, Brushes.Black, New RectangleF(leftMargin, y, PW, 14), sfC) : y += 14
            End If
            If Not String.IsNullOrEmpty(CompanyTaxNo) Then
                Dim ttxt = If(IsArabic(), "الرقم الضريبي: ", "VAT No: ") & CompanyTaxNo
                g.DrawString(ttxt, fontBody, Brushes.Black, New RectangleF(leftMargin, y, PW, 14), sfC) : y += 14
            End If
            Dim reportCaption = If(Not String.IsNullOrEmpty(ReportTitle), ReportTitle, If(IsArabic(), "تقرير مبيعات الوقود", "Fuel Sales Report"))
            g.DrawString(reportCaption, fontLabel, Brushes.Black, New RectangleF(leftMargin, y, PW, 16), sfC) : y += 16
            Dim dateRange = FromDate.ToString("yyyy-MM-dd") & "  -  " & ToDate.ToString("yyyy-MM-dd")
            g.DrawString(dateRange, fontBody, Brushes.Black, New RectangleF(leftMargin, y, PW, 14), sfC) : y += 16
            g.DrawLine(Pens.Black, leftMargin, y, leftMargin + PW, y) : y += 4
        End If

        ' ====== COLUMNS ======
        If Mode = ReportType.SaleSummary Then
            ' The fractions add up to 1, so at width 285 the columns are 79.8, 79.8, 62.7 and
            ' 62.7. Column headings sit outside the page-one block, so every page repeats them.
            Dim colV = PW * 0.28F : Dim colF = PW * 0.28F : Dim colQ = PW * 0.22F : Dim colN = PW * 0.22F
            g.DrawString(If(IsArabic(), "السند", "Voucher"), fontBold, Brushes.Black, New RectangleF(leftMargin, y, colV, 14), sfL)
            g.DrawString(If(IsArabic(), "الوقود", "Fuel"), fontBold, Brushes.Black, New RectangleF(leftMargin + colV, y, colF, 14), sfL)
            g.DrawString(If(IsArabic(), "الكمية", "Qty(L)"), fontBold, Brushes.Black, New RectangleF(leftMargin + colV + colF, y, colQ, 14), sfR)
            g.DrawString(If(IsArabic(), "الصافي", "Net"), fontBold, Brushes.Black, New RectangleF(leftMargin + colV + colF + colQ, y, colN, 14), sfR)
            y += 15 : g.DrawLine(Pens.Black, leftMargin, y, leftMargin + PW, y) : y += 3

            ' Data Rows for SaleSummary
            While currentRowIndex < saleRows.Count
                ' A row needs 16 units. When it would not fit, the page ends with currentRowIndex
                ' still on the undrawn row, so the next page starts with it; each drawn row moves
                ' y by 15.
                If y + 16 > bottomBound Then
                    e.HasMorePages = True : currentPage += 1 : Return
                End If
                Dim sr = saleRows(currentRowIndex)
                g.DrawString(sr.VoucherNo, fontBody, Brushes.Black, New RectangleF(leftMargin, y, colV, 14), sfL)
                g.DrawString(sr.FuelName, fontBody, Brushes.Black, New RectangleF(leftMargin + colV, y, colF, 14), sfL)
                g.DrawString(sr.QtyLiters.ToString("0.00"), fontBody, Brushes.Black, New RectangleF(leftMargin + colV + colF, y, colQ, 14), sfR)
                g.DrawString(sr.NetAmt.ToString("0.00"), fontBody, Brushes.Black, New RectangleF(leftMargin + colV + colF + colQ, y, colN, 14), sfR)
                y += 15
                currentRowIndex += 1
            End While
        Else
            ' Grouped layout at width 180 gives columns of 79.2, 46.8 and 54.0.
            Dim colN = PW * 0.44F : Dim colQ = PW * 0.26F : Dim colS = PW * 0.30F
            g.DrawString(If(IsArabic(), "البيان", "Name"), fontBold, Brushes.Black, New RectangleF(leftMargin, y, colN, 14), sfL)
            g.DrawString(If(IsArabic(), "الكمية", "Qty(L)"), fontBold, Brushes.Black, New RectangleF(leftMargin + colN, y, colQ, 14), sfR)
            g.DrawString(If(IsArabic(), "الصافي", "Net"), fontBold, Brushes.Black, New RectangleF(leftMargin + colN + colQ, y, colS, 14), sfR)
            y += 15 : g.DrawLine(Pens.Black, leftMargin, y, leftMargin + PW, y) : y += 3

            ' Data Rows for GroupedSummary
            While currentRowIndex < groupedRows.Count
                If y + 16 > bottomBound Then
                    e.HasMorePages = True : currentPage += 1 : Return
                End If
                Dim gr = groupedRows(currentRowIndex)
                g.DrawString(gr.GroupName, fontBody, Brushes.Black, New RectangleF(leftMargin, y, colN, 14), sfL)
                g.DrawString(gr.QtyLiters.ToString("0.00"), fontBody, Brushes.Black, New RectangleF(leftMargin + colN, y, colQ, 14), sfR)
                g.DrawString(gr.NetAmt.ToString("0.00"), fontBody, Brushes.Black, New RectangleF(leftMargin + colN + colQ, y, colS, 14), sfR)
                y += 15
                currentRowIndex += 1
            End While
        End If

        ' ====== TOTALS BLOCK ======
        If Not totalsDrawn Then
            ' The totals block uses 3+4+15+15+15+18 = 70 units. When that does not fit, the next
            ' page draws only headings, the row loop is already finished, and the totals follow.
            If y + 70 > bottomBound Then
                e.HasMorePages = True : currentPage += 1 : Return
            End If
            y += 3 : g.DrawLine(Pens.Black, leftMargin, y, leftMargin + PW, y) : y += 4
            Dim halfW As Single = PW * 0.5F
            g.DrawString(If(IsArabic(), "إجمالي الكمية (لتر):", "Total Qty (L):"), fontBold, Brushes.Black, New RectangleF(leftMargin, y, halfW, 14), sfL)
            g.DrawString(totalQty.ToString("0.00"), fontBold, Brushes.Black, New RectangleF(leftMargin + halfW, y, halfW, 14), sfR) : y += 15
            g.DrawString(If(IsArabic(), "الإجمالي قبل الضريبة:", "Total Gross:"), fontBody, Brushes.Black, New RectangleF(leftMargin, y, halfW, 14), sfL)
            g.DrawString(totalGross.ToString("0.00"), fontBody, Brushes.Black, New RectangleF(leftMargin + halfW, y, halfW, 14), sfR) : y += 15
            g.DrawString(If(IsArabic(), "إجمالي الضريبة:", "Total Tax:"), fontBody, Brushes.Black, New RectangleF(leftMargin, y, halfW, 14), sfL)
            g.DrawString(totalTax.ToString("0.00"), fontBody, Brushes.Black, New RectangleF(leftMargin + halfW, y, halfW, 14), sfR) : y += 15
            g.DrawString(If(IsArabic(), "صافي المبيعات:", "Total Net:"), fontLabel, Brushes.Black, New RectangleF(leftMargin, y, halfW, 16), sfL)
            g.DrawString(totalNet.ToString("0.00"), fontLabel, Brushes.Black, New RectangleF(leftMargin + halfW, y, halfW, 16), sfR) : y += 18
            ' Set after drawing, so a further PrintPage call never draws the totals twice.
            totalsDrawn = True
        End If

        ' Reaching this line means every row and the totals are drawn, so the job ends.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' One per sale from the per-sale query, with every amount already converted by ToDec;
    ''' PrintPage shows voucher, fuel, quantity and net.
    ''' </summary>
    Public Class SaleRow
        Public Property VoucherNo As String = ""
        Public Property SaleDate As String = ""
        Public Property PumpName As String = ""
        Public Property FuelName As String = ""
        Public Property QtyLiters As Decimal = 0D
        Public Property UnitPrice As Decimal = 0D
        Public Property GrossAmt As Decimal = 0D
        Public Property Discount As Decimal = 0D
        Public Property TaxAmt As Decimal = 0D
        Public Property NetAmt As Decimal = 0D
    End Class

    ''' <summary>
    ''' One per group name, holding that group's summed quantity, gross, tax and net.
    ''' </summary>
    Public Class GroupedSaleRow
        Public Property GroupName As String = ""
        Public Property QtyLiters As Decimal = 0D
        Public Property GrossAmt As Decimal = 0D
        Public Property TaxAmt As Decimal = 0D
        Public Property NetAmt As Decimal = 0D
    End Class
End Class
