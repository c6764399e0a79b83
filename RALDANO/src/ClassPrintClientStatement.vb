' Builds and prints a bilingual Arabic/English customer or supplier account statement laid out for
' a 285-unit-wide receipt page. Statement data reaches the header properties and the Items list
' from one of two sources: the ledger form's controls and grid (LoadFromForm), or a DataTable
' (LoadFromDataTable). Company and client names and numbers are filled in from layered database
' lookups. Print picks a printer from stored settings or a dialog, then previews or prints a fresh
' PrintDocument whose BeginPrint and PrintPage handlers share currentItemIndex and currentPage to
' spread the items over pages. Data must be loaded before Print is called; PrintLedger does both
' steps in that order.
Imports System.Drawing.Printing

Public Class ClassPrintClientStatement

    ''' <summary>
    ''' Parent window for the printer and preview dialogs. LoadFromForm sets it, and when it is a
    ''' Client_account_ledger the printer picked in the dialog is written back to it.
    ''' </summary>
    Public Property OwnerForm As Form = Nothing

    Public Property LedgerId As String = ""
    Public Property ClientName As String = ""
    Public Property ClientNameEn As String = ""
    Public Property ClientNameAr As String = ""
    Public Property MobileNo As String = ""
    Public Property TaxNo As String = ""
    Public Property CRNo As String = ""
    Public Property LicenseNo As String = ""

    Public Property FromDate As String = ""
    Public Property ToDate As String = ""
    ''' <summary>
    ''' "Sundry Creditors" switches every title, label and balance status to supplier wording; any
    ''' other value, including this default, prints customer wording.
    ''' </summary>
    Public Property LedgerType As String = "Sundry Debtors"
    ''' <summary>
    ''' Only changes the first-page title to its summary form; the rows printed come from Items
    ''' either way.
    ''' </summary>
    Public Property IsSummary As Boolean = False
    ''' <summary>
    ''' PrintPage compares this to "AR" ignoring case to pick the mirrored Arabic layout, while
    ''' LoadFromDataTable's caption choices need exactly "AR".
    ''' </summary>
    Public Property Language As String = "AR"

    ''' <summary>
    ''' These four totals are printed as loaded; PrintPage never recomputes them from Items, and
    ''' only LoadFromForm sets them.
    ''' </summary>
    Public Property OpeningBalance As Decimal = 0D
    Public Property TotalDebit As Decimal = 0D
    Public Property TotalCredit As Decimal = 0D
    Public Property NetBalance As Decimal = 0D

    Public Property CompanyId As String = ""
    Public Property BranchId As String = ""
    ''' <summary>
    ''' Reads through to Class_db_selection on every access; nothing is cached here.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Get company/branch filter for SQL queries based on DataSharing mode
    ''' Similar to Class_db_selection.GetCompanyBranchFilter
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Initialize CompanyId and BranchId if empty
        If String.IsNullOrEmpty(CompanyId) Then
            ' Only an empty CompanyId triggers this, yet it also resets BranchId, UserName and
            ' Language to the session values.
            InitializeSharedData()
        End If

        ' The alias is passed through unchanged; this instance's CompanyId and BranchId are not
        ' handed to the shared helper, so the filter text comes from Class_db_selection alone.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Initialize CompanyId, BranchId, and other fields from shared data
    ''' </summary>
    Public Sub InitializeSharedData()
        ' Overwrites all four fields unconditionally, so calling this after LoadFromForm replaces
        ' the form's values with the session's.
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        UserName = Class_sharedData.Username
        Language = Class_sharedData.Language
    End Sub

    ''' <summary>
    ''' Printed in the page footer; when empty there, the session user name is used instead.
    ''' </summary>
    Public Property UserName As String = ""
    ''' <summary>
    ''' A non-empty value makes LoadPrinterSettings skip its database lookups; Print also fills it
    ''' with the printer chosen in the dialog.
    ''' </summary>
    Public Property PrinterName As String = ""
    ''' <summary>
    ''' "Display" shows a maximised print preview; any other value sends the document straight to
    ''' the printer.
    ''' </summary>
    Public Property PrintMode As String = "Print"

    ''' <summary>
    ''' Filled by LoadCompanyDetails; the tax and CR numbers are always printed on the first page,
    ''' even when they end up empty.
    ''' </summary>
    Public Property CompanyTaxNo As String = ""
    Public Property CompanyCRNo As String = ""
    Public Property CompanyNameAr As String = ""
    Public Property CompanyNameEn As String = ""
    Public Property CompanyPhone As String = ""
    Public Property CompanyLogo As Image = Nothing

    ''' <summary>
    ''' Each Load method clears and rebuilds this list; PrintPage walks it in order starting at
    ''' currentItemIndex.
    ''' </summary>
    Public Property Items As New List(Of StatementItem)

    Public Class StatementItem
        ''' <summary>
        ''' "Opening" and "Old" rows print shaded, bold and spanning the date and particulars
        ''' columns; every other value prints as an ordinary transaction row.
        ''' </summary>
        Public Property RowType As String = "Transaction"
        Public Property TransDate As String = ""
        Public Property Particulars As String = ""
        Public Property VoucherNo As String = ""
        Public Property Debit As Decimal = 0D
        Public Property Credit As Decimal = 0D
        Public Property Balance As Decimal = 0D
    End Class

    ''' <summary>
    ''' Index of the next item to draw. It persists between PrintPage calls so a page break resumes
    ''' at the row that did not fit.
    ''' </summary>
    Private currentItemIndex As Integer = 0
    ''' <summary>
    ''' One-based page number. Page 1 gets the full header; later pages get a one-line continuation
    ''' header.
    ''' </summary>
    Private currentPage As Integer = 1
    ''' <summary>
    ''' Width used to centre the logo; the drawing code also uses the literal 285 for its centred
    ''' text boxes.
    ''' </summary>
    Private Const printWidth As Integer = 285

    Public Sub New()
        ' Seeds company, branch, user and language from the session so the object is usable before
        ' any Load call.
        InitializeSharedData()
    End Sub

    Public Sub LoadFromForm(ledgerForm As Client_account_ledger)
        ' A null form leaves every property and Items untouched.
        If ledgerForm Is Nothing Then Exit Sub

        OwnerForm = ledgerForm

        LedgerId = ledgerForm.ledgerIdtxt.Text.Trim
        ClientName = ledgerForm.clientnameTxt.Text.Trim
        MobileNo = ledgerForm.mobile_no_txt.Text.Trim
        TaxNo = ledgerForm.tax_no_txt.Text.Trim
        CRNo = ledgerForm.cr_no_txt.Text.Trim
        LicenseNo = ledgerForm.license_no_txt.Text.Trim
        ' An unchecked date picker means no bound, so the first-page period line is built from
        ' whichever dates remain.
        FromDate = If(ledgerForm.fromdate.Checked, ledgerForm.fromdate.Text, "")
        ToDate = If(ledgerForm.todate.Checked, ledgerForm.todate.Text, "")
        LedgerType = ledgerForm.ledgertype
        IsSummary = ledgerForm.SummaryReport_rad.Checked
        Language = ledgerForm.language
        ' Each of these three takes the form's value unless it is empty, falling back to the
        ' session value.
        UserName = If(Not String.IsNullOrEmpty(ledgerForm.username), ledgerForm.username, Class_sharedData.Username)
        CompanyId = If(Not String.IsNullOrEmpty(ledgerForm.CompanyId), ledgerForm.CompanyId, Class_sharedData.company_id)
        BranchId = If(Not String.IsNullOrEmpty(ledgerForm.BranchId), ledgerForm.BranchId, Class_sharedData.branch_id)
        PrinterName = ledgerForm.reciept_ptr_str

        ' Val parses the leading numeric part of the text and yields 0 for text that does not
        ' start with a number.
        OpeningBalance = Val(ledgerForm.openingBalTxt.Text)
        TotalDebit = Val(ledgerForm.debit_lbl.Text)
        TotalCredit = Val(ledgerForm.credit_lbl.Text)
        NetBalance = Val(ledgerForm.bal_lbl.Text)

        ' Company details load before FetchClientNames, and both run after CompanyId and BranchId
        ' are set, because the client query appends the company/branch filter.
        LoadCompanyDetails()
        FetchClientNames(LedgerId)

        Items.Clear()

        For Each row As DataGridViewRow In ledgerForm.DataGridView1.Rows
            ' The grid's placeholder row for new entries holds no data and is skipped.
            If row.IsNewRow Then Continue For
            ' Each field tries the named columns first and then a fixed cell index, so grids whose
            ' columns are named either way map to the same fields.
            Dim particulars = GetCellValue(row, {"Column3", "Particulars"}, 1)
            Dim voucherNo = GetCellValue(row, {"Column4", "VoucherNo"}, 2)
            Dim transDate = GetCellValue(row, {"Column5", "Date"}, 3)
            Dim debit = CDec(Val(GetCellValue(row, {"Column6", "Debit"}, 5)))
            ' Credit has a single name, so a grid without a column named "Credit" reads cell 6.
            Dim credit = CDec(Val(GetCellValue(row, {"Credit"}, 6)))
            ' Val on an empty string yields 0, so blank cells become zero amounts.
            Dim balance = CDec(Val(GetCellValue(row, {"Column9", "Balance", "Column7"}, 7)))

            Dim rowType = "Transaction"
            ' The test is a case-insensitive substring match anywhere in the text against an
            ' English or an Arabic keyword, so "Opening Balance" becomes an Opening row. Opening
            ' is checked first and wins when both Opening and Old keywords appear.
            If particulars.IndexOf("Opening", StringComparison.OrdinalIgnoreCase) >= 0 OrElse particulars.IndexOf("افتتاح", StringComparison.OrdinalIgnoreCase) >= 0 Then
                rowType = "Opening"
            ElseIf particulars.IndexOf("Old", StringComparison.OrdinalIgnoreCase) >= 0 OrElse particulars.IndexOf("قديم", StringComparison.OrdinalIgnoreCase) >= 0 Then
                rowType = "Old"
            End If

            Items.Add(New StatementItem With {
                .RowType = rowType,
                .TransDate = transDate,
                .Particulars = particulars,
                .VoucherNo = voucherNo,
                .Debit = debit,
                .Credit = credit,
                .Balance = balance
            })
        Next
    End Sub

    Private Function GetCellValue(
        row As DataGridViewRow,
        colNames As String(),
        fallbackIndex As Integer) As String
        Try
            ' Any failure inside, such as a failing ToString, is swallowed by the empty Catch and
            ' also yields "".
            If row Is Nothing OrElse row.DataGridView Is Nothing Then Return ""
            ' Names are tried in the given order, and a named column whose cell is Nothing falls
            ' through to the next name. Example: with "Column3" holding Nothing and no
            ' "Particulars" column, the value comes from cell 1.
            For Each colName As String In colNames
                If row.DataGridView.Columns.Contains(colName) Then
                    Dim val = row.Cells(colName).Value
                    ' Only Nothing is skipped; a DBNull cell converts to "" through ToString and
                    ' is returned as such.
                    If val IsNot Nothing Then Return val.ToString().Trim()
                End If
            Next
            ' The index is range-checked, so a grid with fewer cells returns "" instead of
            ' throwing.
            If fallbackIndex >= 0 AndAlso fallbackIndex < row.Cells.Count Then
                Dim val = row.Cells(fallbackIndex).Value
                If val IsNot Nothing Then Return val.ToString().Trim()
            End If
        Catch
        End Try
        Return ""
    End Function

    Public Sub LoadFromDataTable(dt As DataTable)
        ' A null table leaves Items as they were. Otherwise Items is fully replaced, while the
        ' header fields and totals keep their current values.
        If dt Is Nothing Then Exit Sub

        Items.Clear()
        For Each row As DataRow In dt.Rows
            ' Missing columns never throw; each field falls back to a default, and a table without
            ' row_type treats every row as a transaction.
            Dim rowType = If(dt.Columns.Contains("row_type"), row("row_type").ToString(), "Transaction")
            Dim voucherName = If(dt.Columns.Contains("voucher_name"), row("voucher_name").ToString(), "")
            Dim voucherNameAr = If(dt.Columns.Contains("voucher_name_ar"), row("voucher_name_ar").ToString(), "")
            ' With Language "AR" the Arabic voucher name is used when present; otherwise the
            ' English one is used, which may be "".
            Dim particulars = If(Language = "AR" AndAlso Not String.IsNullOrEmpty(voucherNameAr), voucherNameAr, voucherName)
            Dim voucherNo = If(dt.Columns.Contains("voucher_no"), row("voucher_no").ToString(), "")
            ' Values go through their text and Val, so numeric and string columns are read the
            ' same way and non-numeric text becomes 0.
            Dim debit = CDec(If(dt.Columns.Contains("debit"), Val(row("debit").ToString()), 0D))
            Dim credit = CDec(If(dt.Columns.Contains("credit"), Val(row("credit").ToString()), 0D))
            Dim balance = CDec(If(dt.Columns.Contains("balance"), Val(row("balance").ToString()), 0D))
            Dim openingValue = CDec(If(dt.Columns.Contains("opening"), Val(row("opening").ToString()), 0D))
            Dim transDate As String = ""
            ' A DBNull date, or a table without a date column, leaves the row's date blank.
            If dt.Columns.Contains("date") AndAlso Not row("date") Is DBNull.Value Then
                Dim d As DateTime
                ' Parsed dates are formatted by ClassFormControls.FormatDate. Text that does not
                ' parse keeps only what precedes the first space, which drops a trailing time
                ' part.
                If DateTime.TryParse(row("date").ToString(), d) Then
                    transDate = ClassFormControls.FormatDate(d)
                Else
                    transDate = row("date").ToString().Split(" "c)(0)
                End If
            End If

            ' An Opening row ignores the debit, credit, voucher and date columns. It shows the
            ' value from the opening column as its balance, under a fixed caption in the current
            ' language.
            If rowType = "Opening" Then
                Items.Add(New StatementItem With {
                    .RowType = "Opening",
                    .Particulars = If(Language = "AR", "رصيد اول الحساب", "Opening Balance"),
                    .VoucherNo = "",
                    .TransDate = "",
                    .Debit = 0D,
                    .Credit = 0D,
                    .Balance = openingValue
                })
            ElseIf rowType = "Old" Then
                ' An Old row is dropped entirely when both its debit and credit are zero.
                If debit <> 0D OrElse credit <> 0D Then
                    Items.Add(New StatementItem With {
                        .RowType = "Old",
                        .Particulars = If(Language = "AR", "الرصيد القديم", "Old Balance"),
                        .VoucherNo = "",
                        .TransDate = "",
                        .Debit = debit,
                        .Credit = credit,
                        .Balance = balance
                    })
                End If
            Else
                ' Any row_type other than "Opening" or "Old" lands here and is stored as a
                ' Transaction.
                Items.Add(New StatementItem With {
                    .RowType = "Transaction",
                    .Particulars = particulars,
                    .VoucherNo = voucherNo,
                    .TransDate = transDate,
                    .Debit = debit,
                    .Credit = credit,
                    .Balance = balance
                })
            End If
        Next
    End Sub

    ''' <summary>
    ''' Single quotes in the id are doubled. When no row is found or the query fails, ClientNameEn
    ''' and ClientNameAr are left empty.
    ''' </summary>
    Private Sub FetchClientNames(id As String)
        ' A blank id exits before the names are cleared, so names from an earlier call stay in
        ' place.
        If String.IsNullOrWhiteSpace(id) Then Exit Sub
        ' Clearing first means a lookup that finds nothing or throws leaves no names from a
        ' previous ledger.
        ClientNameEn = ""
        ClientNameAr = ""
        Try
            Dim cls As New Class1
            ' The query adds the company/branch filter, which can run InitializeSharedData first
            ' when CompanyId is empty.
            cls.gettable(
                "SELECT TOP 1 [ledger_name], [ledger_name_ar] FROM [account_ledger] WHERE [id] = '" +
                id.Replace("'", "''") + "' and " + GetCompanyBranchFilter(""))
            ' Results are read from cls.dt after gettable, and only the first row is used.
            If cls.dt IsNot Nothing AndAlso cls.dt.Rows.Count > 0 Then
                ClientNameEn = cls.dt.Rows(0)("ledger_name").ToString().Trim()
                ClientNameAr = cls.dt.Rows(0)("ledger_name_ar").ToString().Trim()
            End If
        Catch
        End Try
    End Sub

    Public Sub LoadCompanyDetails()
        ' The company id resolves in order: this instance's CompanyId, then the session's
        ' company_id, then 1. Example: CompanyId "" gives Val 0, and a session value "3" gives 3;
        ' with both empty or non-numeric the id is 1.
        Dim _compId As Integer = CInt(Val(CompanyId))
        If _compId <= 0 Then _compId = CInt(Val(Class_sharedData.company_id))
        If _compId <= 0 Then _compId = 1

        ' The branch id has no default. If both sources give 0 it stays 0, and the branch lookup
        ' below is skipped.
        Dim _branchId As Integer = CInt(Val(BranchId))
        If _branchId <= 0 Then _branchId = CInt(Val(Class_sharedData.branch_id))

        ' 1. Try ClassCompanyDetails
        Try
            ' Step one always runs and copies each non-empty value it finds, replacing what the
            ' fields already held. Later steps only fill fields that are still empty, so earlier
            ' sources take precedence.
            Dim cd As New ClassCompanyDetails()
            cd.Load(_compId)
            If Not String.IsNullOrEmpty(cd.TaxNo) Then CompanyTaxNo = cd.TaxNo.Trim()
            If Not String.IsNullOrEmpty(cd.CRNo) Then CompanyCRNo = cd.CRNo.Trim()
            If Not String.IsNullOrEmpty(cd.CompanyNameAR) Then CompanyNameAr = cd.CompanyNameAR.Trim()
            If Not String.IsNullOrEmpty(cd.CompanyNameEN) Then CompanyNameEn = cd.CompanyNameEN.Trim()
            ' The mobile number wins over the landline; the landline is used only when the mobile
            ' is empty.
            If Not String.IsNullOrEmpty(cd.MobileNo) Then
                CompanyPhone = cd.MobileNo.Trim()
            ElseIf Not String.IsNullOrEmpty(cd.LandLineNo) Then
                CompanyPhone = cd.LandLineNo.Trim()
            End If
            If cd.Logo IsNot Nothing Then CompanyLogo = cd.Logo
        Catch
        End Try

        ' 2. Branch-specific fallback
        Dim cls As New Class1
        ' Runs only for a known branch and only when the tax or CR number is still missing. It
        ' fills tax, CR and phone, but never the names or the logo.
        If _branchId > 0 AndAlso (String.IsNullOrEmpty(CompanyTaxNo) OrElse String.IsNullOrEmpty(CompanyCRNo)) Then
            Try
                cls.gettable(
                    "SELECT ISNULL(tax_no, '') AS tax_no, ISNULL(CR_no, '') AS CR_no, ISNULL(Mob_no, '') AS Mob_no " &
                    "FROM branch_profile WHERE Id = '" & _branchId & "'")
                If cls.dt IsNot Nothing AndAlso cls.dt.Rows.Count > 0 Then
                    Dim r = cls.dt.Rows(0)
                    Dim branchTax = r("tax_no").ToString().Trim()
                    Dim branchCR = r("CR_no").ToString().Trim()
                    Dim mob = r("Mob_no").ToString().Trim()
                    If Not String.IsNullOrEmpty(branchTax) AndAlso String.IsNullOrEmpty(CompanyTaxNo) Then CompanyTaxNo = branchTax
                    If Not String.IsNullOrEmpty(branchCR) AndAlso String.IsNullOrEmpty(CompanyCRNo) Then CompanyCRNo = branchCR
                    If Not String.IsNullOrEmpty(mob) AndAlso String.IsNullOrEmpty(CompanyPhone) Then CompanyPhone = mob
                End If
            Catch
            End Try
        End If

        ' 3. Company profile DB fallback
        If String.IsNullOrEmpty(CompanyTaxNo) OrElse String.IsNullOrEmpty(CompanyCRNo) OrElse String.IsNullOrEmpty(CompanyNameAr) Then
            ' Runs when tax, CR or the Arabic name is still empty, reading the company_profile row
            ' for the resolved id.
            Try
                Dim q = "SELECT ISNULL(tax_no, '') AS tax_no, ISNULL(CR_no, '') AS CR_no, " &
                     "ISNULL(company_name_ar, '') AS company_name_ar, ISNULL(company_name_en, '') AS company_name_en, " &
                     "ISNULL(Mob_no, '') AS Mob_no, ISNULL(Lan_no, '') AS Lan_no, logo FROM company_profile"
                If _compId > 0 Then
                    q &= " WHERE id = '" & _compId & "'"
                End If
                cls.gettable(q)
                If cls.dt IsNot Nothing AndAlso cls.dt.Rows.Count > 0 Then
                    Dim r = cls.dt.Rows(0)
                    Dim profileTax = r("tax_no").ToString().Trim()
                    Dim profileCR = r("CR_no").ToString().Trim()
                    Dim nameAr = r("company_name_ar").ToString().Trim()
                    Dim nameEn = r("company_name_en").ToString().Trim()
                    Dim mobNo = r("Mob_no").ToString().Trim()
                    Dim lanNo = r("Lan_no").ToString().Trim()
                    If Not String.IsNullOrEmpty(profileTax) AndAlso String.IsNullOrEmpty(CompanyTaxNo) Then CompanyTaxNo = profileTax
                    If Not String.IsNullOrEmpty(profileCR) AndAlso String.IsNullOrEmpty(CompanyCRNo) Then CompanyCRNo = profileCR
                    If Not String.IsNullOrEmpty(nameAr) AndAlso String.IsNullOrEmpty(CompanyNameAr) Then CompanyNameAr = nameAr
                    If Not String.IsNullOrEmpty(nameEn) AndAlso String.IsNullOrEmpty(CompanyNameEn) Then CompanyNameEn = nameEn
                    ' The phone is filled only when still empty, preferring Mob_no and otherwise
                    ' taking Lan_no, even if that too is "".
                    If String.IsNullOrEmpty(CompanyPhone) Then CompanyPhone = If(Not String.IsNullOrEmpty(mobNo), mobNo, lanNo)
                    ' A logo already set by ClassCompanyDetails is kept; the stored bytes are
                    ' decoded only when no logo exists yet.
                    If CompanyLogo Is Nothing AndAlso Not r("logo") Is DBNull.Value Then
                        Try
                            ' A logo column holding something other than a byte array, or bytes
                            ' that are not an image, fails inside the inner Try and leaves the
                            ' logo Nothing without stopping the rest.
                            Dim logoBytes() As Byte = DirectCast(r("logo"), Byte())
                            Using ms As New IO.MemoryStream(logoBytes)
                                Using img As Image = Image.FromStream(ms)
                                    ' Image.FromStream needs its stream open for the image's
                                    ' lifetime, so the decoded image is copied into a new Bitmap
                                    ' before the stream and source image are disposed.
                                    CompanyLogo = New Bitmap(img)
                                End Using
                            End Using
                        Catch
                        End Try
                    End If
                End If
            Catch
            End Try
        End If

        ' 4. Final bare fallback
        If String.IsNullOrEmpty(CompanyTaxNo) OrElse String.IsNullOrEmpty(CompanyCRNo) Then
            ' Last resort when tax or CR is still empty: it takes the first company_profile row
            ' with no id condition and applies the same fill-only-empty rules.
            Try
                cls.gettable(
                    "SELECT TOP 1 ISNULL(tax_no, '') AS tax_no, ISNULL(CR_no, '') AS CR_no, " &
                    "ISNULL(company_name_ar, '') AS company_name_ar, ISNULL(company_name_en, '') AS company_name_en, " &
                    "ISNULL(Mob_no, '') AS Mob_no, ISNULL(Lan_no, '') AS Lan_no, logo FROM company_profile")
                If cls.dt IsNot Nothing AndAlso cls.dt.Rows.Count > 0 Then
                    Dim r = cls.dt.Rows(0)
                    Dim profileTax = r("tax_no").ToString().Trim()
                    Dim profileCR = r("CR_no").ToString().Trim()
                    Dim nameAr = r("company_name_ar").ToString().Trim()
                    Dim nameEn = r("company_name_en").ToString().Trim()
                    Dim mobNo = r("Mob_no").ToString().Trim()
                    Dim lanNo = r("Lan_no").ToString().Trim()
                    If Not String.IsNullOrEmpty(profileTax) AndAlso String.IsNullOrEmpty(CompanyTaxNo) Then CompanyTaxNo = profileTax
                    If Not String.IsNullOrEmpty(profileCR) AndAlso String.IsNullOrEmpty(CompanyCRNo) Then CompanyCRNo = profileCR
                    If Not String.IsNullOrEmpty(nameAr) AndAlso String.IsNullOrEmpty(CompanyNameAr) Then CompanyNameAr = nameAr
                    If Not String.IsNullOrEmpty(nameEn) AndAlso String.IsNullOrEmpty(CompanyNameEn) Then CompanyNameEn = nameEn
                    If String.IsNullOrEmpty(CompanyPhone) Then CompanyPhone = If(Not String.IsNullOrEmpty(mobNo), mobNo, lanNo)
                    If CompanyLogo Is Nothing AndAlso Not r("logo") Is DBNull.Value Then
                        Try
                            Dim logoBytes() As Byte = DirectCast(r("logo"), Byte())
                            Using ms As New IO.MemoryStream(logoBytes)
                                Using img As Image = Image.FromStream(ms)
                                    CompanyLogo = New Bitmap(img)
                                End Using
                            End Using
                        Catch
                        End Try
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    Public Sub LoadPrinterSettings()
        ' A printer name that is already known, from the form or an earlier dialog, skips all
        ' lookups.
        If Not String.IsNullOrEmpty(PrinterName) Then Exit Sub
        ' Any database error is swallowed and leaves PrinterName empty, so Print falls back to the
        ' printer dialog.
        Try
            ' The machine name keys every lookup; its single quotes are doubled for the SQL
            ' literal.
            Dim systemName = System.Windows.Forms.SystemInformation.ComputerName.Replace("'", "''")
            Dim cls As New Class1
            ' The lookups narrow in three steps: a row for this machine matching the
            ' company/branch filter, then any row for this machine, then the machine's entry in
            ' Computer_settings. Each later query runs only when the earlier ones left the name
            ' empty.
            cls.gettable("SELECT [receipt_printer1], [Printer_type] FROM [printer_settings] WHERE system_name ='" + systemName + "' AND " + GetCompanyBranchFilter(""))
            If cls.dt IsNot Nothing AndAlso cls.dt.Rows.Count > 0 Then
                PrinterName = cls.dt.Rows(0)("receipt_printer1").ToString().Trim()
            End If
            If String.IsNullOrEmpty(PrinterName) Then
                cls.gettable("SELECT [receipt_printer1] FROM [printer_settings] WHERE system_name ='" + systemName + "'")
                If cls.dt IsNot Nothing AndAlso cls.dt.Rows.Count > 0 Then
                    PrinterName = cls.dt.Rows(0)("receipt_printer1").ToString().Trim()
                End If
            End If
            If String.IsNullOrEmpty(PrinterName) Then
                cls.gettable("SELECT reciept_printer FROM [Computer_settings] WHERE system_name ='" + systemName + "'")
                If cls.dt IsNot Nothing AndAlso cls.dt.Rows.Count > 0 Then
                    PrinterName = cls.dt.Rows(0)("reciept_printer").ToString().Trim()
                End If
            End If
        Catch
        End Try
    End Sub

    Public Sub PrintLedger(ledgerForm As Client_account_ledger, Optional isDisplay As Boolean = False)
        ' All data is loaded from the form first, so the printer name stored on the form is known
        ' before Print looks for one.
        LoadFromForm(ledgerForm)
        PrintMode = If(isDisplay, "Display", "Print")
        ' Passing False does not reset PrintMode, so a Display mode set on the line above still
        ' shows a preview.
        Print(False)
    End Sub

    Public Sub Print(Optional isPreview As Boolean = False)
        Try
            ' A preview request forces Display; with False, the current PrintMode stays as set.
            If isPreview Then PrintMode = "Display"
            LoadPrinterSettings()

            ' Each call creates a new PrintDocument, so the handlers below are attached once to
            ' this document and never stack up across calls.
            Dim ptrDoc As New PrintDocument()

            If Not String.IsNullOrEmpty(PrinterName) Then
                ptrDoc.PrinterSettings.PrinterName = PrinterName
            End If

            ' The dialog appears when no printer name is known or the named printer is not valid;
            ' IsValid is checked after the name is assigned.
            If String.IsNullOrEmpty(PrinterName) OrElse Not ptrDoc.PrinterSettings.IsValid Then
                Using dlg As New PrintDialog()
                    dlg.Document = ptrDoc
                    If dlg.ShowDialog(OwnerForm) = DialogResult.OK Then
                        ' Writing the choice back to the ledger form lets the next LoadFromForm
                        ' pick it up, so later prints from that form skip the dialog.
                        PrinterName = ptrDoc.PrinterSettings.PrinterName
                        If TypeOf OwnerForm Is Client_account_ledger Then
                            CType(OwnerForm, Client_account_ledger).reciept_ptr_str = PrinterName
                        End If
                    Else
                        ' Cancelling the dialog ends without printing or previewing.
                        Exit Sub
                    End If
                End Using
            End If

            ' BeginPrint resets the page state before each print or preview run. PrintPage then
            ' draws one page per call until HasMorePages is False.
            AddHandler ptrDoc.BeginPrint, AddressOf PrintDocument_BeginPrint
            AddHandler ptrDoc.PrintPage, AddressOf PrintDocument_PrintPage

            If PrintMode = "Display" Then
                Using dlg As New PrintPreviewDialog()
                    dlg.Document = ptrDoc
                    dlg.WindowState = FormWindowState.Maximized
                    dlg.ShowDialog(OwnerForm)
                End Using
            Else
                ' Printing runs the same handlers as the preview, sending output to the printer
                ' assigned above.
                ptrDoc.Print()
            End If

        Catch ex As Exception
            ' Any exception during setup, preview or printing is reported in a message box instead
            ' of reaching the caller.
            MessageBox.Show("Thermal Statement Print Error: " & ex.Message, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintDocument_BeginPrint(sender As Object, e As PrintEventArgs)
        ' A preview and a later print, or a re-rendered preview, each start their own run, and
        ' each must begin at the first item and page 1.
        currentItemIndex = 0
        currentPage = 1
    End Sub

    Public Sub PrintDocument_PrintPage(sender As Object, e As PrintPageEventArgs)

        ' The scale returned here is also used below to stretch the page bottom into the same
        ' units as y.
        Dim sc As Single = Class_sharedData.ApplyReceiptScale(e)
        ' y is the running vertical position; each block below draws at y and then advances it by
        ' the block's height.
        Dim y As Integer = 8

        ' NoClip: under Mono the print graphics places text in points but clips it to its layout
        ' box in hundredths of an inch, which cuts boxed text away.
        Dim centerFmt As New StringFormat() With {.Alignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoClip}
        Dim leftFmt As New StringFormat() With {.Alignment = StringAlignment.Near, .FormatFlags = StringFormatFlags.NoClip}
        Dim rightFmt As New StringFormat() With {.Alignment = StringAlignment.Far, .FormatFlags = StringFormatFlags.NoClip}

        Dim solidPen As New Pen(Color.Black, 1.0F)
        Dim lightPen As New Pen(Color.LightGray, 1.0F)
        Dim thickPen As New Pen(Color.Black, 1.5F)

        Dim fontCompany As New Font("Arial", 11, FontStyle.Bold)
        Dim fontCompanyEn As New Font("Arial", 9.5F, FontStyle.Bold)
        Dim fontTitle As New Font("Arial", 11, FontStyle.Bold)
        Dim fontTitleEn As New Font("Arial", 9.5F, FontStyle.Bold)
        Dim fontNormal As New Font("Arial", 8, FontStyle.Regular)
        Dim fontNormalBold As New Font("Arial", 8, FontStyle.Bold)
        Dim fontBold As New Font("Arial", 9, FontStyle.Bold)
        Dim fontSmall As New Font("Arial", 7, FontStyle.Bold)
        Dim fontTblRow As New Font("Arial", 6.8F, FontStyle.Regular)
        Dim fontTblRowBold As New Font("Arial", 6.8F, FontStyle.Bold)
        Dim fontLabel As New Font("Arial", 7.2F, FontStyle.Regular)
        Dim fontLabelBold As New Font("Arial", 7.2F, FontStyle.Bold)
        Dim fontNetBalance As New Font("Arial", 11, FontStyle.Bold)

        Dim isArabic As Boolean = String.Equals(Language, "AR", StringComparison.OrdinalIgnoreCase)

        ' The table spans x 4 to 281, matching the horizontal rules drawn across the page.
        Dim tableFullWidth As Integer = 277
        Dim tableHeaderHeight As Integer = 24

        Dim colDateX As Integer
        Dim colDateW As Integer
        Dim colPartX As Integer
        Dim colPartW As Integer
        Dim colDebitX As Integer
        Dim colDebitW As Integer
        Dim colCreditX As Integer
        Dim colCreditW As Integer
        Dim colBalX As Integer
        Dim colBalW As Integer

        ' The Arabic layout mirrors the columns, with balance at the left and date at the right.
        ' Both layouts leave 2-unit gaps between columns inside the 4-to-281 table.
        If isArabic Then
            colBalX = 6 : colBalW = 54
            colCreditX = 62 : colCreditW = 40
            colDebitX = 104 : colDebitW = 40
            colPartX = 146 : colPartW = 86
            colDateX = 234 : colDateW = 45
        Else
            colDateX = 5 : colDateW = 47
            colPartX = 54 : colPartW = 86
            colDebitX = 142 : colDebitW = 42
            colCreditX = 186 : colCreditW = 42
            colBalX = 230 : colBalW = 49
        End If

        ' The usable bottom comes from the margin bounds; a value below 500 is replaced by 1050.
        Dim pageBottom As Integer = e.MarginBounds.Bottom
        If pageBottom <= 0 Then pageBottom = 1050
        If pageBottom < 500 Then pageBottom = 1050
        ' With a scale between 0 and 1, the bottom is divided by it so y can run further. Example:
        ' a bottom of 1000 at scale 0.8 becomes 1250, while a scale of 1 or more leaves it
        ' unchanged.
        If sc > 0 AndAlso sc < 1.0F Then pageBottom = CInt(CSng(pageBottom) / sc)
        ' Height kept free below the last row for the totals, balance box, status and footer
        ' lines.
        Dim footerReserve As Integer = 160

        ' Runs on every page. ClassCompanyDetails is consulted each time, but the database
        ' fallbacks run only while fields remain empty.
        LoadCompanyDetails()

        ' Page 1 carries the full company, title, period and client header; later pages get only a
        ' compact continuation line.
        If currentPage = 1 Then

            If CompanyLogo IsNot Nothing Then
                Try
                    Dim maxLogoW As Integer = 80
                    Dim maxLogoH As Integer = 50
                    Dim logoW = maxLogoW
                    Dim logoH = maxLogoH
                    If CompanyLogo.Width > 0 AndAlso CompanyLogo.Height > 0 Then
                        Dim ratio As Single = CSng(CompanyLogo.Width) / CSng(CompanyLogo.Height)
                        ' The logo is fitted into an 80 by 50 box keeping its aspect ratio, and
                        ' 1.6 is that box's width-to-height ratio. Example: a 200 by 100 image
                        ' (ratio 2) is drawn 80 by 40, and a square one is drawn 50 by 50 at x =
                        ' (285 - 50) \ 2 = 117.
                        If ratio > 1.6F Then logoH = CInt(logoW / ratio) Else logoW = CInt(logoH * ratio)
                    End If
                    Dim logoX As Integer = (printWidth - logoW) \ 2
                    e.Graphics.DrawImage(CompanyLogo, logoX, y, logoW, logoH)
                    ' A failure drawing the logo is swallowed, and y is then not advanced, so the
                    ' header continues directly.
                    y += logoH + 5
                Catch
                End Try
            End If

            ' A zero-height rectangle lets the centred text take whatever height it needs, while y
            ' advances by a fixed step.
            If Not String.IsNullOrEmpty(CompanyNameAr) Then
                Dim rAr As New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(CompanyNameAr, fontCompany, Brushes.Black, rAr, centerFmt)
                y += 18
            End If
            ' The English name is skipped when empty or identical to the Arabic one, so the same
            ' line is not printed twice.
            If Not String.IsNullOrEmpty(CompanyNameEn) AndAlso CompanyNameEn <> CompanyNameAr Then
                Dim rEn As New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(CompanyNameEn, fontCompanyEn, Brushes.Black, rEn, centerFmt)
                y += 16
            End If

            ' Each labelled line draws the value centred, the English label at the left and the
            ' Arabic label right-aligned, all at the same y.
            Dim valTax As String = CompanyTaxNo
            Dim rTaxVal As New RectangleF(0, y, 285, 15)
            e.Graphics.DrawString(valTax, fontBold, Brushes.Black, rTaxVal, centerFmt)
            e.Graphics.DrawString("VAT No:", fontLabelBold, Brushes.Black, 5, y)
            e.Graphics.DrawString("الرقم الضريبي:", fontLabelBold, Brushes.Black, New RectangleF(5, y, 275, 15), rightFmt)
            y += 16

            Dim valCR As String = CompanyCRNo
            Dim rCrVal As New RectangleF(0, y, 285, 15)
            e.Graphics.DrawString(valCR, fontBold, Brushes.Black, rCrVal, centerFmt)
            e.Graphics.DrawString("C.R. No:", fontLabelBold, Brushes.Black, 5, y)
            e.Graphics.DrawString("السجل التجاري:", fontLabelBold, Brushes.Black, New RectangleF(5, y, 275, 15), rightFmt)
            y += 16

            If Not String.IsNullOrEmpty(CompanyPhone) Then
                Dim rPhoneVal As New RectangleF(0, y, 285, 14)
                e.Graphics.DrawString(CompanyPhone, fontNormal, Brushes.Black, rPhoneVal, centerFmt)
                e.Graphics.DrawString("Tel:", fontLabel, Brushes.Black, 5, y)
                e.Graphics.DrawString("الهاتف:", fontLabel, Brushes.Black, New RectangleF(5, y, 275, 14), rightFmt)
                y += 14
            End If

            y += 3
            e.Graphics.DrawLine(solidPen, 4, y, 281, y)
            y += 5

            Dim titleEn As String
            Dim titleAr As String
            ' The title pair is chosen by ledger type and summary flag; any LedgerType other than
            ' "Sundry Creditors" gives the customer titles.
            If LedgerType = "Sundry Creditors" Then
                If IsSummary Then
                    titleEn = "SUPPLIER STATEMENT SUMMARY"
                    titleAr = "ملخص كشف حساب مورد"
                Else
                    titleEn = "SUPPLIER ACCOUNT STATEMENT"
                    titleAr = "كشف حساب مورد"
                End If
            Else
                If IsSummary Then
                    titleEn = "CUSTOMER STATEMENT SUMMARY"
                    titleAr = "ملخص كشف حساب عميل"
                Else
                    titleEn = "CUSTOMER ACCOUNT STATEMENT"
                    titleAr = "كشف حساب عميل"
                End If
            End If

            ' The current language's title comes first, in the larger title font.
            If isArabic Then
                e.Graphics.DrawString(titleAr, fontTitle, Brushes.Black, New RectangleF(0, y, 285, 16), centerFmt)
                y += 16
                e.Graphics.DrawString(titleEn, fontTitleEn, Brushes.Black, New RectangleF(0, y, 285, 14), centerFmt)
                y += 16
            Else
                e.Graphics.DrawString(titleEn, fontTitleEn, Brushes.Black, New RectangleF(0, y, 285, 14), centerFmt)
                y += 15
                e.Graphics.DrawString(titleAr, fontTitle, Brushes.Black, New RectangleF(0, y, 285, 16), centerFmt)
                y += 17
            End If

            Dim periodText As String = ""
            ' Both dates give a range, and only ToDate gives a "To:" line. Only FromDate, or
            ' neither date, prints no period line.
            If Not String.IsNullOrEmpty(FromDate) AndAlso Not String.IsNullOrEmpty(ToDate) Then
                periodText = FromDate & "  -  " & ToDate
            ElseIf Not String.IsNullOrEmpty(ToDate) Then
                periodText = "To: " & ToDate
            End If
            If Not String.IsNullOrEmpty(periodText) Then
                ' Arabic puts the label at the right and the value at the left; English does the
                ' opposite.
                If isArabic Then
                    e.Graphics.DrawString("الفترة / Period:", fontLabelBold, Brushes.Black, New RectangleF(5, y, 275, 14), rightFmt)
                    e.Graphics.DrawString(periodText, fontLabelBold, Brushes.Black, 5, y)
                Else
                    e.Graphics.DrawString("Period / الفترة:", fontLabelBold, Brushes.Black, 5, y)
                    e.Graphics.DrawString(periodText, fontLabelBold, Brushes.Black, New RectangleF(5, y, 275, 14), rightFmt)
                End If
                y += 15
            End If

            e.Graphics.DrawLine(solidPen, 4, y, 281, y)
            y += 4

            Dim lblCustEN As String = If(LedgerType = "Sundry Creditors", "Supplier:", "Customer:")
            Dim lblCustAR As String = If(LedgerType = "Sundry Creditors", "المورد:", "العميل:")

            e.Graphics.DrawString(lblCustEN, fontLabelBold, Brushes.Black, 5, y)
            e.Graphics.DrawString(lblCustAR, fontLabelBold, Brushes.Black, New RectangleF(5, y, 275, 14), rightFmt)
            y += 15

            ' The Arabic name from the ledger lookup is preferred; the form's client name is used
            ' only when that is empty.
            Dim clientNameToPrint As String = If(Not String.IsNullOrEmpty(ClientNameAr), ClientNameAr, ClientName)
            If Not String.IsNullOrEmpty(clientNameToPrint) Then
                Dim rNm As New RectangleF(0, y, 285, 16)
                e.Graphics.DrawString(clientNameToPrint, fontBold, Brushes.Black, rNm, centerFmt)
                y += 17
            End If
            ' The English name prints as a second line only when it differs from both the name
            ' already printed and the Arabic name.
            If Not String.IsNullOrEmpty(ClientNameEn) AndAlso ClientNameEn <> clientNameToPrint AndAlso ClientNameEn <> ClientNameAr Then
                Dim rNmEn As New RectangleF(0, y, 285, 15)
                e.Graphics.DrawString(ClientNameEn, fontNormalBold, Brushes.Black, rNmEn, centerFmt)
                y += 15
            End If

            ' The client's account number, mobile, VAT and CR lines each print only when
            ' non-empty, unlike the company's tax and CR lines.
            If Not String.IsNullOrEmpty(LedgerId) Then
                Dim rLid As New RectangleF(0, y, 285, 15)
                e.Graphics.DrawString(LedgerId, fontBold, Brushes.Black, rLid, centerFmt)
                e.Graphics.DrawString("A/C No:", fontLabelBold, Brushes.Black, 5, y)
                e.Graphics.DrawString("رقم الحساب:", fontLabelBold, Brushes.Black, New RectangleF(5, y, 275, 15), rightFmt)
                y += 15
            End If

            If Not String.IsNullOrEmpty(MobileNo) Then
                Dim rMob As New RectangleF(0, y, 285, 15)
                e.Graphics.DrawString(MobileNo, fontNormal, Brushes.Black, rMob, centerFmt)
                e.Graphics.DrawString("Mobile:", fontLabel, Brushes.Black, 5, y)
                e.Graphics.DrawString("الجوال:", fontLabel, Brushes.Black, New RectangleF(5, y, 275, 15), rightFmt)
                y += 15
            End If
            If Not String.IsNullOrEmpty(TaxNo) Then
                Dim rTax As New RectangleF(0, y, 285, 15)
                e.Graphics.DrawString(TaxNo, fontBold, Brushes.Black, rTax, centerFmt)
                e.Graphics.DrawString("VAT No:", fontLabelBold, Brushes.Black, 5, y)
                e.Graphics.DrawString("الرقم الضريبي:", fontLabelBold, Brushes.Black, New RectangleF(5, y, 275, 15), rightFmt)
                y += 15
            End If
            If Not String.IsNullOrEmpty(CRNo) Then
                Dim rCR As New RectangleF(0, y, 285, 15)
                e.Graphics.DrawString(CRNo, fontNormal, Brushes.Black, rCR, centerFmt)
                e.Graphics.DrawString("CR No:", fontLabel, Brushes.Black, 5, y)
                e.Graphics.DrawString("السجل التجاري:", fontLabel, Brushes.Black, New RectangleF(5, y, 275, 15), rightFmt)
                y += 15
            End If

            y += 3
            e.Graphics.DrawLine(solidPen, 4, y, 281, y)
            y += 4

        Else
            ' The continuation header puts page-numbered text in the current language at the left,
            ' with the client name centred on the same line.
            Dim contTitleEn As String
            If isArabic Then
                contTitleEn = If(LedgerType = "Sundry Creditors",
                    "كشف حساب مورد - صفحة " & currentPage.ToString(),
                    "كشف حساب عميل - صفحة " & currentPage.ToString())
            Else
                contTitleEn = If(LedgerType = "Sundry Creditors",
                    "Supplier Statement - Page " & currentPage.ToString(),
                    "Customer Statement - Page " & currentPage.ToString())
            End If
            e.Graphics.DrawString(contTitleEn, fontLabelBold, Brushes.Black, 5, y)

            Dim clientNameToPrint As String = If(Not String.IsNullOrEmpty(ClientNameAr), ClientNameAr, ClientName)
            e.Graphics.DrawString(clientNameToPrint, fontLabelBold, Brushes.Black, New RectangleF(0, y, 285, 14), centerFmt)
            y += 16
            e.Graphics.DrawLine(solidPen, 4, y, 281, y)
            y += 4
        End If

        ' The table header is drawn on every page, so each continued page repeats the column
        ' titles.
        e.Graphics.FillRectangle(Brushes.LightGray, 4, y, tableFullWidth, tableHeaderHeight)
        e.Graphics.DrawRectangle(Pens.Black, 4, y, tableFullWidth, tableHeaderHeight)

        ' The header has two 11-unit lines inside a 24-unit box: the current language's titles on
        ' top and the other language's below.
        If isArabic Then
            e.Graphics.DrawString("التاريخ", fontSmall, Brushes.Black, New RectangleF(colDateX, y + 1, colDateW, 11), centerFmt)
            e.Graphics.DrawString("البيان", fontSmall, Brushes.Black, New RectangleF(colPartX, y + 1, colPartW, 11), rightFmt)
            e.Graphics.DrawString("مدين", fontSmall, Brushes.Black, New RectangleF(colDebitX, y + 1, colDebitW, 11), rightFmt)
            e.Graphics.DrawString("دائن", fontSmall, Brushes.Black, New RectangleF(colCreditX, y + 1, colCreditW, 11), rightFmt)
            e.Graphics.DrawString("الرصيد", fontSmall, Brushes.Black, New RectangleF(colBalX, y + 1, colBalW, 11), rightFmt)

            e.Graphics.DrawString("Date", fontSmall, Brushes.Black, New RectangleF(colDateX, y + 12, colDateW, 11), centerFmt)
            e.Graphics.DrawString("Particulars", fontSmall, Brushes.Black, New RectangleF(colPartX, y + 12, colPartW, 11), rightFmt)
            e.Graphics.DrawString("Debit", fontSmall, Brushes.Black, New RectangleF(colDebitX, y + 12, colDebitW, 11), rightFmt)
            e.Graphics.DrawString("Credit", fontSmall, Brushes.Black, New RectangleF(colCreditX, y + 12, colCreditW, 11), rightFmt)
            e.Graphics.DrawString("Balance", fontSmall, Brushes.Black, New RectangleF(colBalX, y + 12, colBalW, 11), rightFmt)
        Else
            e.Graphics.DrawString("Date", fontSmall, Brushes.Black, colDateX, y + 1)
            e.Graphics.DrawString("Particulars", fontSmall, Brushes.Black, colPartX, y + 1)
            e.Graphics.DrawString("Debit", fontSmall, Brushes.Black, New RectangleF(colDebitX, y + 1, colDebitW, 11), rightFmt)
            e.Graphics.DrawString("Credit", fontSmall, Brushes.Black, New RectangleF(colCreditX, y + 1, colCreditW, 11), rightFmt)
            e.Graphics.DrawString("Balance", fontSmall, Brushes.Black, New RectangleF(colBalX, y + 1, colBalW, 11), rightFmt)

            e.Graphics.DrawString("التاريخ", fontSmall, Brushes.Black, colDateX, y + 12)
            e.Graphics.DrawString("البيان", fontSmall, Brushes.Black, colPartX, y + 12)
            e.Graphics.DrawString("مدين", fontSmall, Brushes.Black, New RectangleF(colDebitX, y + 12, colDebitW, 11), rightFmt)
            e.Graphics.DrawString("دائن", fontSmall, Brushes.Black, New RectangleF(colCreditX, y + 12, colCreditW, 11), rightFmt)
            e.Graphics.DrawString("الرصيد", fontSmall, Brushes.Black, New RectangleF(colBalX, y + 12, colBalW, 11), rightFmt)
        End If
        y += tableHeaderHeight + 2

        ' Items are drawn from currentItemIndex onward, so a later page resumes where the previous
        ' one stopped.
        While currentItemIndex < Items.Count

            Dim item = Items(currentItemIndex)

            ' The voucher number is appended to the particulars and wraps with them inside the
            ' particulars column.
            Dim rowFullText As String = item.Particulars
            If Not String.IsNullOrEmpty(item.VoucherNo) Then rowFullText &= " " & item.VoucherNo

            ' MeasureString with the column width gives the wrapped height. The row is at least 14
            ' units plus 2 of padding. Example: a measured height of 22.3 rounds up to 23 and
            ' gives 25, while anything under 14 gives 16.
            Dim partSize As SizeF = e.Graphics.MeasureString(rowFullText, fontTblRow, colPartW)
            Dim rowH As Integer = Math.Max(CInt(Math.Ceiling(partSize.Height)), 14) + 2

            Dim isLastItem As Boolean = (currentItemIndex = Items.Count - 1)
            ' The last item must leave room for the whole footer (160 units). Any other item needs
            ' only 22 more, for the continuation notice.
            Dim reserveNeeded As Integer = rowH + If(isLastItem, footerReserve, 22)
            ' When the row does not fit, the page ends with a continued notice and the row is not
            ' drawn. currentItemIndex stays on that row, so it opens the next page.
            If y + reserveNeeded > pageBottom Then
                Dim moreText As String
                If isArabic Then
                    moreText = "-- تابع / Continued --"
                Else
                    moreText = "-- Continued / تابع --"
                End If
                e.Graphics.DrawString(moreText, fontLabel, Brushes.Black, New RectangleF(0, y + 2, 285, 14), centerFmt)
                e.HasMorePages = True
                ' The page counter advances before exiting, so the next PrintPage call draws the
                ' continuation header with the new number.
                currentPage += 1
                ' Each call creates its own fonts, pens and formats, so they are disposed on this
                ' early exit as well as at the end.
                DisposeAll(centerFmt, leftFmt, rightFmt, solidPen, lightPen, thickPen, fontCompany, fontCompanyEn, fontTitle, fontTitleEn, fontNormal, fontNormalBold, fontBold, fontSmall, fontTblRow, fontTblRowBold, fontLabel, fontLabelBold, fontNetBalance)
                Exit Sub
            End If

            Dim fmtPart As StringFormat = If(isArabic, rightFmt, leftFmt)

            ' Opening and Old rows get a lightly shaded band across the table and bold text. A
            ' zero amount in these rows is left blank rather than shown as "-".
            If item.RowType = "Opening" OrElse item.RowType = "Old" Then
                Using shadeBrush As New SolidBrush(Color.FromArgb(248, 250, 252))
                    e.Graphics.FillRectangle(shadeBrush, 4, y, tableFullWidth, rowH)
                End Using

                If isArabic Then
                    ' In the Arabic layout the caption spans from the particulars column's left
                    ' edge to the date column's right edge: 234 + 45 - 146 = 133 units.
                    Dim spanW = colDateX + colDateW - colPartX
                    e.Graphics.DrawString(rowFullText, fontTblRowBold, Brushes.Black, New RectangleF(colPartX, y + 1, spanW, rowH - 2), rightFmt)
                Else
                    ' In the English layout the caption spans the date and particulars widths
                    ' together: 47 + 86 = 133 units.
                    e.Graphics.DrawString(rowFullText, fontTblRowBold, Brushes.Black, New RectangleF(colDateX, y + 1, colDateW + colPartW, rowH - 2), leftFmt)
                End If

                If item.Debit <> 0 Then
                    e.Graphics.DrawString(Format(item.Debit, "0.00"), fontTblRowBold, Brushes.Black, New RectangleF(colDebitX, y + 1, colDebitW, rowH - 2), rightFmt)
                End If
                If item.Credit <> 0 Then
                    e.Graphics.DrawString(Format(item.Credit, "0.00"), fontTblRowBold, Brushes.Black, New RectangleF(colCreditX, y + 1, colCreditW, rowH - 2), rightFmt)
                End If
                e.Graphics.DrawString(Format(item.Balance, "0.00"), fontTblRowBold, Brushes.Black, New RectangleF(colBalX, y + 1, colBalW, rowH - 2), rightFmt)

            Else
                ' Transaction rows show the date centred and the particulars aligned to the
                ' reading direction.
                e.Graphics.DrawString(item.TransDate, fontTblRow, Brushes.Black, New RectangleF(colDateX, y + 1, colDateW, rowH - 2), centerFmt)
                e.Graphics.DrawString(rowFullText, fontTblRow, Brushes.Black, New RectangleF(colPartX, y + 1, colPartW, rowH - 2), fmtPart)

                ' A zero amount prints as "-". A non-zero amount prints with two decimals and
                ' keeps its sign.
                Dim valDebit As String = If(item.Debit <> 0, Format(item.Debit, "0.00"), "-")
                Dim valCredit As String = If(item.Credit <> 0, Format(item.Credit, "0.00"), "-")

                e.Graphics.DrawString(valDebit, fontTblRow, Brushes.Black, New RectangleF(colDebitX, y + 1, colDebitW, rowH - 2), rightFmt)
                e.Graphics.DrawString(valCredit, fontTblRow, Brushes.Black, New RectangleF(colCreditX, y + 1, colCreditW, rowH - 2), rightFmt)

                e.Graphics.DrawString(Format(item.Balance, "0.00"), fontTblRow, Brushes.Black, New RectangleF(colBalX, y + 1, colBalW, rowH - 2), rightFmt)
            End If

            ' Each row is followed by a light separator and a 1-unit gap, so a row takes rowH + 1
            ' of vertical space.
            y += rowH
            e.Graphics.DrawLine(lightPen, 4, y, 281, y)
            y += 1

            currentItemIndex += 1
        End While

        ' Reached once every remaining item has fitted; the footer drawn from here relies on the
        ' reserve checked for the last item.
        y += 3
        e.Graphics.DrawLine(thickPen, 4, y, 281, y)
        y += 5

        ' Arabic places the labels at the right and the values at the left; English reverses that.
        ' The values are the loaded totals, not sums of Items.
        If isArabic Then
            e.Graphics.DrawString("رصيد أول المدة / Opening Bal:", fontLabelBold, Brushes.Black, New RectangleF(100, y, 180, 14), rightFmt)
            e.Graphics.DrawString(Format(OpeningBalance, "0.00"), fontLabelBold, Brushes.Black, New RectangleF(5, y, 90, 14), leftFmt)
            y += 15
            e.Graphics.DrawString("إجمالي مدين / Total Debit:", fontLabelBold, Brushes.Black, New RectangleF(100, y, 180, 14), rightFmt)
            e.Graphics.DrawString(Format(TotalDebit, "0.00"), fontLabelBold, Brushes.Black, New RectangleF(5, y, 90, 14), leftFmt)
            y += 15
            e.Graphics.DrawString("إجمالي دائن / Total Credit:", fontLabelBold, Brushes.Black, New RectangleF(100, y, 180, 14), rightFmt)
            e.Graphics.DrawString(Format(TotalCredit, "0.00"), fontLabelBold, Brushes.Black, New RectangleF(5, y, 90, 14), leftFmt)
            y += 15
        Else
            e.Graphics.DrawString("Opening Bal / رصيد أول:", fontLabelBold, Brushes.Black, 5, y)
            e.Graphics.DrawString(Format(OpeningBalance, "0.00"), fontLabelBold, Brushes.Black, New RectangleF(130, y, 150, 14), rightFmt)
            y += 15
            e.Graphics.DrawString("Total Debit / إجمالي مدين:", fontLabelBold, Brushes.Black, 5, y)
            e.Graphics.DrawString(Format(TotalDebit, "0.00"), fontLabelBold, Brushes.Black, New RectangleF(130, y, 150, 14), rightFmt)
            y += 15
            e.Graphics.DrawString("Total Credit / إجمالي دائن:", fontLabelBold, Brushes.Black, 5, y)
            e.Graphics.DrawString(Format(TotalCredit, "0.00"), fontLabelBold, Brushes.Black, New RectangleF(130, y, 150, 14), rightFmt)
            y += 15
        End If

        e.Graphics.DrawLine(lightPen, 4, y, 281, y)
        y += 4

        ' A 32-unit box holds the current-balance label and, below it, the net balance in a larger
        ' font.
        Dim netBoxRect As New Rectangle(4, y, tableFullWidth, 32)
        Using netBrush As New SolidBrush(Color.FromArgb(243, 244, 246))
            e.Graphics.FillRectangle(netBrush, netBoxRect)
        End Using
        e.Graphics.DrawRectangle(thickPen, netBoxRect)

        If isArabic Then
            e.Graphics.DrawString("الرصيد الحالي / Current Balance:", fontLabelBold, Brushes.Black, New RectangleF(8, y + 2, tableFullWidth - 16, 14), rightFmt)
            e.Graphics.DrawString(Format(NetBalance, "0.00"), fontNetBalance, Brushes.Black, New RectangleF(8, y + 14, tableFullWidth - 16, 16), centerFmt)
        Else
            e.Graphics.DrawString("Current Balance / الرصيد الحالي:", fontLabelBold, Brushes.Black, 8, y + 2)
            e.Graphics.DrawString(Format(NetBalance, "0.00"), fontNetBalance, Brushes.Black, New RectangleF(8, y + 14, tableFullWidth - 8, 16), rightFmt)
        End If
        y += 36

        ' The status follows the sign of NetBalance. Positive means owed by the customer or to the
        ' supplier, negative means the reverse, and zero means settled. Example: a customer with a
        ' NetBalance of -50 gets the advance/credit wording.
        Dim statusText As String = ""
        If LedgerType = "Sundry Creditors" Then
            If isArabic Then
                statusText = If(NetBalance > 0D, "مستحق للمورد / Due to Supplier",
                          If(NetBalance < 0D, "رصيد مدين / Debit Balance", "مسدد بالكامل / Settled"))
            Else
                statusText = If(NetBalance > 0D, "Due to Supplier / مستحق للمورد",
                          If(NetBalance < 0D, "Debit Balance / رصيد مدين", "Settled / مسدد بالكامل"))
            End If
        Else
            If isArabic Then
                statusText = If(NetBalance > 0D, "مطلوب من العميل / Due from Customer",
                          If(NetBalance < 0D, "رصيد دائن / Advance Payment", "مسدد بالكامل / Settled"))
            Else
                statusText = If(NetBalance > 0D, "Due from Customer / مطلوب من العميل",
                          If(NetBalance < 0D, "Advance / Credit / رصيد دائن", "Settled / مسدد بالكامل"))
            End If
        End If

        e.Graphics.DrawString(statusText, fontLabelBold, Brushes.Black, New RectangleF(4, y, tableFullWidth, 14), centerFmt)
        y += 16

        e.Graphics.DrawLine(solidPen, 4, y, 281, y)
        y += 4

        ' An empty UserName falls back to the session user.
        Dim usernameFoot As String = If(Not String.IsNullOrEmpty(UserName), UserName, Class_sharedData.Username)
        If isArabic Then
            e.Graphics.DrawString("المستخدم: " & usernameFoot, fontLabel, Brushes.Black, New RectangleF(120, y, 160, 14), rightFmt)
            ' The timestamp is taken when the page is drawn, so a preview and a later print of the
            ' same statement can show different times.
            e.Graphics.DrawString(Date.Now.ToString("yyyy-MM-dd hh:mm tt"), fontLabel, Brushes.Black, 5, y)
        Else
            e.Graphics.DrawString("User: " & usernameFoot, fontLabel, Brushes.Black, 5, y)
            e.Graphics.DrawString(Date.Now.ToString("yyyy-MM-dd hh:mm tt"), fontLabel, Brushes.Black, New RectangleF(5, y, 275, 14), rightFmt)
        End If
        y += 15

        Dim footerEn As String
        If isArabic Then
            footerEn = "شكراً لتعاملكم معنا / Thank You"
        Else
            footerEn = "Thank You / شكراً لتعاملكم معنا"
        End If
        e.Graphics.DrawString(footerEn, fontLabelBold, Brushes.Black, New RectangleF(4, y, 277, 14), centerFmt)
        y += 25

        ' Clearing HasMorePages ends the run after this page.
        e.HasMorePages = False

        ' Resetting here lets the same instance be printed or previewed again, even without a
        ' BeginPrint event.
        currentItemIndex = 0
        currentPage = 1
        DisposeAll(centerFmt, leftFmt, rightFmt, solidPen, lightPen, thickPen, fontCompany, fontCompanyEn, fontTitle, fontTitleEn, fontNormal, fontNormalBold, fontBold, fontSmall, fontTblRow, fontTblRowBold, fontLabel, fontLabelBold, fontNetBalance)
    End Sub

    ''' <summary>
    ''' Disposes each non-null argument in order; PrintPage uses it for the fonts, pens and string
    ''' formats it creates on each call.
    ''' </summary>
    Private Shared Sub DisposeAll(ParamArray items As IDisposable())
        For Each d As IDisposable In items
            If d IsNot Nothing Then d.Dispose()
        Next
    End Sub

End Class
