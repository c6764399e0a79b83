' Builds a filtered summary report of vouchers for one parent voucher type and prints it through a
' print preview. On load the form reads the user, company, branch and language from
' Class_sharedData. It titles itself from voucher_type_master, fills the filter combo boxes and
' restricts them by the user's Reports permission. The PrintPage handler calls PrintInvoice once
' per page. The first call, with currentItemIndex at 0, loads the column layout and the matching
' rows, and later calls continue from that index. Totals build up across pages and are printed
' after the last row, after which the paging state is reset for the next run.
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Reflection.Emit
Public Class VoucherReportSummaryFilterForm
    ''' <summary>
    ''' Shared query helper. Each query below clears obj.cmd.Parameters, adds its own parameters,
    ''' calls gettable and reads the result from obj.dt, so parameters from one query do not carry
    ''' into the next.
    ''' </summary>
    Dim obj As New Class1
    '--- Page and layout settings ---

    Dim pageNumberHeight As Integer = linegap
    ''' <summary>
    ''' Printable width used by every horizontal calculation: the outer border, centred titles,
    ''' right-aligned text and the rule under the rows.
    ''' </summary>
    Const pageWidth As Integer = 790
    ''' <summary>
    ''' 1100 - 20 = 1080. The row loop stops 50 above this, and the footer is drawn at pageHeight -
    ''' margin, 1070.
    ''' </summary>
    Dim pageHeight As Integer = 1100 - pageNumberHeight
    Dim footerHieght As Integer = 0
    Dim margin As Integer = 10

    Dim invoiceSummaryHeight As Integer = 130
    ''' <summary>
    ''' With the defaults this works out to 1080 - 130 = 950.
    ''' </summary>
    Dim summaryLine As Integer = pageHeight - invoiceSummaryHeight


    ' --- Font and styling settings for page 2 onwards ---
    Dim itemheaderfont As New Font("Arial", 9, FontStyle.Bold)
    Dim itemfont As New Font("Arial", 8, FontStyle.Regular)
    Dim footerfont As New Font("Arial", 8, FontStyle.Italic)
    Dim brush As New SolidBrush(Color.Black)


    ''' <summary>
    ''' Holds the current row's voucher number while the print loop passes it to PrintRowData.
    ''' </summary>
    Dim voucher_no As String

    '--- Pagination variables ---
    Dim currentItemIndex As Integer = 0
    ''' <summary>
    ''' Row count of transactionData, set by LoadInvoiceData. The print loop stops when
    ''' currentItemIndex reaches it.
    ''' </summary>
    Dim totalItems As Integer = 0
    ''' <summary>
    ''' Rows returned by the filtered query, indexed by currentItemIndex across successive PrintPage
    ''' calls.
    ''' </summary>
    Private transactionData As DataTable

    ' --- Font and styling settings for page 1 ---
    Dim summaryFont As New Font("Arial", 11, FontStyle.Bold)
    Dim smallFont As New Font("Arial", 11, FontStyle.Regular)
    Dim descriptionfont As New Font("Arial", 7, FontStyle.Regular)
    Dim boldFont As New Font("Arial", 14, FontStyle.Bold)
    Dim arabicFont As New Font("Arial", 16, FontStyle.Bold)

    ''' <summary>
    ''' Vertical step before the sub header box. Through the field height it is also the 25-unit
    ''' step between printed rows.
    ''' </summary>
    Const headergap As Integer = 25
    ''' <summary>
    ''' Vertical step between lines. It also places the Arabic column labels 20 below the English
    ''' ones inside the header box.
    ''' </summary>
    Const linegap As Integer = 20
    Const labelColonSpacing As Integer = 100
    Const labelColonSpacing_forrightside As Integer = 90
    ''' <summary>
    ''' Set to StringAlignment.Far in PrintInvoice, so a string drawn at x with it ends at x. Amount
    ''' columns use it so their right edges line up.
    ''' </summary>
    Dim rightAlign As New StringFormat()
    ''' <summary>
    ''' Alignment is switched per language in LoadTransactionHeadercolumnPosition, Far for Arabic
    ''' and Near otherwise. It is used for the text columns and labels.
    ''' </summary>
    Dim stringFormat As New StringFormat

    Dim firstcolumnStartX As Integer = 200
    Dim secondcolumnStartX As Integer = 500

    Dim additionalMarginForFirst As Integer = 0
    Dim additionalMarginForSecond As Integer = 70
    Dim additionalMarginForThird As Integer = 80

    '--- Variables to store Invoice Header Data ---
    Dim voucherType As String

    Dim VoucherDate As String
    Dim VoucherTime As String
    Dim LedgerNameEn As String
    Dim LedgerNameAr As String
    Dim walkinclient As String


    Dim CleintTaxNumber As String
    Dim ClientCRNumber As String
    Dim ClientLicenceNumber As String
    Dim ClientMobileNumber As String
    Dim ClientStreetName As String

    Dim cityName_ar As String
    Dim stateName_ar As String
    Dim country_ar As String
    Dim dateValue As Date
    Dim timeValue As TimeSpan

    ''' <summary>
    ''' Left x, 10, of the English date-range line in the sub header.
    ''' </summary>
    Dim labelX As Integer = margin
    Dim printed As Boolean = False
    ''' <summary>
    ''' Vertical advance per printed row, 25, also used in the check that a row still fits on the
    ''' page.
    ''' </summary>
    Dim height As Integer = headergap

    'const objects
    Dim pen As New Pen(Color.Black, 1)

    ''' <summary>
    ''' The rule above the totals runs from x 10 to 790 - 10 = 780.
    ''' </summary>
    Dim lineStartX As Integer = margin
    Dim lineEndX As Integer = pageWidth - margin

    ''' <summary>
    ''' 1-based page number for the footer. It is incremented when more pages follow and reset to 1
    ''' after the last page.
    ''' </summary>
    Private currentPage As Integer = 1
    Dim footer1 As String
    Dim footer2 As String
    Dim footer3 As String
    Dim footer4 As String
    Dim footer5 As String
    ''' <summary>
    ''' Voucher type being reported on, copied from Class_sharedData on load. It selects the title,
    ''' the table names, and whether creditor or debtor ledgers are listed.
    ''' </summary>
    Public ParentVoucher As String

    ''' <summary>
    ''' X positions of the table columns, set per language by LoadTransactionHeadercolumnPosition
    ''' before anything is drawn.
    ''' </summary>
    Private margin_voucherNo As Integer
    Private margin_date As Integer
    Private margin_client As Integer
    Private margin_grossAmt As Integer
    Private margin_discount As Integer
    Private margin_taxAmount As Integer
    Private margin_NetAmount As Integer

    Private margin_borcode_line As Integer
    Private margin_product_name_line As Integer
    Private summaryX As Integer
    Private summaryColonSpacing As Integer
    Private margin_summaryTotal As Integer

    Private QrcodeMargin As Integer
    Private footermargin As Integer
    Private totalItemLocation As Integer
    Private totalItemcount As Integer
    Private totalItemcolen As Integer

    ''' <summary>
    ''' Table names resolved from ParentVoucher by ClassTableNameData. InvoiceTableName is formatted
    ''' into the FROM clause of the report query.
    ''' </summary>
    Dim InvoiceTableName As String
    Dim TransactionTableName As String
    Dim InvoiceQRTableName As String
    Dim InvoiceFooterTableName As String


    Dim ClientName As String
    ''' <summary>
    ''' Date range as last applied by LoadInvoiceData. PageSubHeader prints it, which is why the
    ''' data must be loaded before the sub header on the first page.
    ''' </summary>
    Dim from_datefilter As Date
    Dim to_datefilter As Date
    Dim Clientfilter As String

    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String

    ''' <summary>
    ''' Applies the shared report styling to the two buttons, the form and its header label.
    ''' </summary>
    Private Sub themes()

        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub

    Private Sub VoucherReportSummaryFilterForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read first, because the title query, tableName_fetch and masterData all depend on it.
        ParentVoucher = Class_sharedData.ReportParentVoucher

        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")
        themes()
        ' Parameters are cleared before and after, so this query sees only @ParentVoucher,
        ' @CompanyId and @BranchId.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@ParentVoucher", If(ParentVoucher, String.Empty))
        AddCompanyBranchParameters()
        obj.gettable("Select  [voucher_name],[voucher_name_ar]   FROM [voucher_type_master] where voucher_name= @ParentVoucher and company  =@CompanyId and  branch  =@BranchId ")
        obj.cmd.Parameters.Clear()

        ' With no matching voucher type, the header label keeps its designer text. Otherwise a
        ' voucher name of Sales, for example, gives "Sales Report ".
        If obj.dt.Rows.Count > 0 Then
            If language = "AR" Then
                Headerlabel.Text = obj.dt.Rows(0).Item(1).ToString & " " & "تقرير "
            Else : Headerlabel.Text = obj.dt.Rows(0).Item(0).ToString & " " & "Report "

            End If
        End If
        ' Order matters: table names first, then the filter lists, then permission, which may
        ' overwrite the user combo text that masterData just bound.
        tableName_fetch()
        masterData()
        permission()

    End Sub
    Private Sub tableName_fetch()
        ' The name lookup is rerun at the start of every print run, so the names follow the
        ' current ParentVoucher.
        Dim tableNames As New ClassTableNameData()
        tableNames.TableName(ParentVoucher)
        InvoiceTableName = tableNames.InvoiceTable
        TransactionTableName = tableNames.TransactionTable
        InvoiceQRTableName = tableNames.InvoiceQRTable
        InvoiceFooterTableName = tableNames.InvoiceFooterTable

    End Sub
    ''' <summary>
    ''' Null company or branch IDs are sent as empty strings, so both placeholders always have a
    ''' parameter.
    ''' </summary>
    Private Sub AddCompanyBranchParameters()
        obj.cmd.Parameters.AddWithValue("@CompanyId", If(CompanyId, String.Empty))
        obj.cmd.Parameters.AddWithValue("@BranchId", If(BranchId, String.Empty))
    End Sub
    ''' <summary>
    ''' The client list depends on language and voucher type. Parent vouchers listed in
    ''' parentVouchers_for_Sundry_Creditors get Sundry Creditors ledgers and the rest get Sundry
    ''' Debtors; Cash A/c is included either way. In Arabic the Arabic ledger name is both shown and
    ''' used as the value, which is why LoadInvoiceData then compares against ledger_name_AR.
    ''' </summary>
    Private Sub masterData()

        If language = "AR" Then
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(ParentVoucher) Then
                obj.cmd.Parameters.Clear()
                AddCompanyBranchParameters()
                obj.gettable("SELECT   [ledger_name],[ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c')   and a.company  =@CompanyId and  a.branch  =@BranchId order by ledger_name_ar asc")
                obj.cmd.Parameters.Clear()
                clientcombobox.DataSource = obj.dt
                clientcombobox.DisplayMember = "ledger_name_ar"
                clientcombobox.ValueMember = "ledger_name_ar"
                ' Starting with no selection leaves the combo text empty, so LoadInvoiceData adds
                ' no client filter unless the user picks one.
                clientcombobox.SelectedIndex = -1
            Else
                obj.cmd.Parameters.Clear()
                AddCompanyBranchParameters()
                obj.gettable("SELECT   [ledger_name],[ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c')   and a.company  =@CompanyId and  a.branch  =@BranchId order by ledger_name_ar asc")
                obj.cmd.Parameters.Clear()
                clientcombobox.DataSource = obj.dt
                clientcombobox.DisplayMember = "ledger_name_ar"
                clientcombobox.ValueMember = "ledger_name_ar"
                clientcombobox.SelectedIndex = -1


            End If
        Else
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(ParentVoucher) Then
                obj.cmd.Parameters.Clear()
                AddCompanyBranchParameters()
                obj.gettable("SELECT   [ledger_name],[ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c')  and a.company  =@CompanyId and  a.branch  =@BranchId order by ledger_name asc")
                obj.cmd.Parameters.Clear()
                clientcombobox.DataSource = obj.dt
                clientcombobox.DisplayMember = "ledger_name"
                clientcombobox.ValueMember = "ledger_name"
                clientcombobox.SelectedIndex = -1
            Else
                obj.cmd.Parameters.Clear()
                AddCompanyBranchParameters()
                obj.gettable("SELECT   [ledger_name],[ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c')  and a.company  =@CompanyId and  a.branch  =@BranchId order by ledger_name asc")
                obj.cmd.Parameters.Clear()
                clientcombobox.DataSource = obj.dt
                clientcombobox.DisplayMember = "ledger_name"
                clientcombobox.ValueMember = "ledger_name"
                clientcombobox.SelectedIndex = -1


            End If
        End If


        obj.cmd.Parameters.Clear()
        AddCompanyBranchParameters()
        ' GROUP BY collapses duplicate user names into one entry each.
        obj.gettable("select [Username]  FROM [user_master] where status='Yes' and company  =@CompanyId and  branch  =@BranchId GROUP BY Username ")
        obj.cmd.Parameters.Clear()
        username_combobox.DataSource = obj.dt
        username_combobox.DisplayMember = "Username"
        username_combobox.ValueMember = "Username"
        username_combobox.SelectedIndex = -1

        ' Invoice types are not filtered by company or branch. The parameters were cleared just
        ' before, and none are added here.
        obj.gettable("select invoice_type_EN,invoice_type_ar FROM [invoice_type] ")
        obj.cmd.Parameters.Clear()
        invtypecombo.DataSource = obj.dt
        ' Arabic mode shows and stores invoice_type_ar, matching the F.invoice_type_AR comparison
        ' in LoadInvoiceData.
        If language = "AR" Then
            invtypecombo.DisplayMember = "invoice_type_ar"
            invtypecombo.ValueMember = "invoice_type_ar"
            invtypecombo.SelectedIndex = -1
        Else
            invtypecombo.DisplayMember = "invoice_type_EN"
            invtypecombo.ValueMember = "invoice_type_EN"
            invtypecombo.SelectedIndex = -1
        End If

        obj.cmd.Parameters.Clear()
        AddCompanyBranchParameters()
        ' The chosen name is later compared as text against A.Payment_type.
        obj.gettable("SELECT   [payment_type_name] FROM [payment_type] where company  =@CompanyId and  branch  =@BranchId")
        obj.cmd.Parameters.Clear()
        paytypecomb.DataSource = obj.dt
        paytypecomb.DisplayMember = "payment_type_name"
        paytypecomb.ValueMember = "payment_type_name"
        paytypecomb.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Applies the user's group permission for the Reports screen, taking the first row returned.
    ''' Deny disables the search button and locks the user filter to the name in the main form's
    ''' status label. Read only locks the user filter. Modify, Full Permission, any other value and
    ''' no row leave the form unchanged.
    ''' </summary>
    Private Sub permission()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@Username", If(username, String.Empty))
        obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= @Username and a.[screen_name]='Reports'")
        obj.cmd.Parameters.Clear()

        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "Deny" Then
                searchBtn.Enabled = False
                ' Setting this text makes LoadInvoiceData add the G.Username filter, and disabling
                ' the combo keeps the user from clearing it. The report then covers only that
                ' user's vouchers.
                username_combobox.Text = inventory_management.ToolStripStatusLabel3.Text
                username_combobox.Enabled = False

            ElseIf obj.dt.Rows(0).Item(0).ToString = "Read" Then
                username_combobox.Text = inventory_management.ToolStripStatusLabel3.Text
                username_combobox.Enabled = False
            ElseIf obj.dt.Rows(0).Item(0).ToString = "Modify" Then

            ElseIf obj.dt.Rows(0).Item(0).ToString = "Full Permission" Then


            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' The invoice table joins the ledger, location and invoice type tables with LEFT OUTER joins,
    ''' so vouchers without a client or type still appear. Date, company and branch are always
    ''' bound. Each non-empty filter control adds one AND clause and its parameter, so leaving every
    ''' control empty returns all vouchers in the date range.
    ''' </summary>
    Private Sub LoadInvoiceData()

        ' Query to fetch values from invoice_master table (with account_ledger joined)
        obj.cmd.Parameters.Clear()

        ' String.Format places only the table name. Every value from the filter controls goes in
        ' through a parameter.
        Dim itemQuery As String = String.Format("
        SELECT 
            A.[voucher_no], F.[invoice_type_EN], F.[invoice_type_AR], A.[walk_in_client], A.[date], A.[time], 
            A.[sub_total], A.[discount], A.[gross_amt], A.[tax_amt], A.[net_amt], A.[Return_amt], A.[freight_amt],
            A.[discountFromNet], A.[rounding_off], A.[Net_payable], A.[Payment_type], A.[Paid_amt1], A.[Payment_type2], 
            A.[Paid_amt2], A.[Bal_amt], A.[advance_amt], A.[client_balanace], 
            B.ledger_name, B.ledger_name_ar, B.tax_no, B.cr_no, B.license_no, B.Lan_no, B.Mob_no, B.StreetName, 
            B.Additional_StreetName, B.building_no, B.PlotIdentification, B.CitySubdivisionName, B.pincode, 
            B.district, B.email, C.country, C.country_ar, D.stateName, D.stateName_ar, E.cityName, E.cityName_ar
        FROM [{0}] A
        LEFT OUTER JOIN [account_ledger] B ON A.client = B.id
        LEFT OUTER JOIN CountryMaster C ON B.country = C.ID
        LEFT OUTER JOIN stateMaster D ON B.state = D.ID
        LEFT OUTER JOIN cityMaster E ON B.cityName = E.ID
        LEFT OUTER JOIN [invoice_type] F ON A.invoice_type = F.id
          left outer join [user_master]G on a.username=g.userID 
       WHERE (A.date BETWEEN @FromDate AND @ToDate)  and a.company  =@CompanyId and  a.branch  =@BranchId ", InvoiceTableName)

        ' Based on Screen 1 selection, add more columns and 'WHERE' condition:
        from_datefilter = ClassFormControls.FormatDisplayDate(fromdate.Value)
        ' The formatted dates are kept in fields so PageSubHeader prints the same range that was
        ' queried.
        to_datefilter = ClassFormControls.FormatDisplayDate(todate.Value)

        obj.cmd.Parameters.AddWithValue("@FromDate", from_datefilter)
        obj.cmd.Parameters.AddWithValue("@ToDate", to_datefilter)
        AddCompanyBranchParameters()

        ' Each condition is added together with a parameter of the same name, so the clause list
        ' and the parameter list always grow together.
        Dim conditions As New List(Of String)()

        If Not String.IsNullOrEmpty(voucherNotxt.Text) Then
            conditions.Add("A.voucher_no = @VoucherNo")
            obj.cmd.Parameters.AddWithValue("@VoucherNo", voucherNotxt.Text)
        End If

        ' In Arabic the combos hold Arabic values, as set up in masterData, so the Arabic columns
        ' are compared; otherwise the English ones are.
        If language = "AR" Then
            If Not String.IsNullOrEmpty(clientcombobox.Text) Then
                conditions.Add("B.ledger_name_AR = @Client")
                obj.cmd.Parameters.AddWithValue("@Client", clientcombobox.Text)
            End If
            If Not String.IsNullOrEmpty(invtypecombo.Text) Then
                conditions.Add("F.invoice_type_AR = @InvoiceType")
                obj.cmd.Parameters.AddWithValue("@InvoiceType", invtypecombo.Text)
            End If
        Else
            If Not String.IsNullOrEmpty(clientcombobox.Text) Then
                conditions.Add("B.ledger_name = @Client")
                obj.cmd.Parameters.AddWithValue("@Client", clientcombobox.Text)
            End If
            If Not String.IsNullOrEmpty(invtypecombo.Text) Then
                conditions.Add("F.invoice_type_EN = @InvoiceType")
                obj.cmd.Parameters.AddWithValue("@InvoiceType", invtypecombo.Text)
            End If
        End If

        ' Matches the user joined from user_master through a.username = userID.
        If Not String.IsNullOrEmpty(username_combobox.Text) Then
            conditions.Add("G.Username = @Username")
            obj.cmd.Parameters.AddWithValue("@Username", username_combobox.Text)
        End If

        If Not String.IsNullOrEmpty(paytypecomb.Text) Then
            conditions.Add("A.Payment_type = @PaymentType")
            obj.cmd.Parameters.AddWithValue("@PaymentType", paytypecomb.Text)
        End If

        ' Combine all filters dynamically
        If conditions.Count > 0 Then
            ' For example, a voucher number plus a payment type append " AND A.voucher_no =
            ' @VoucherNo AND A.Payment_type = @PaymentType" after the branch condition.
            itemQuery &= " AND " & String.Join(" AND ", conditions)
        End If
        ' Date-then-time order is the print order, and so decides which rows fall on each page.
        itemQuery &= " ORDER BY A.[date] asc, A.[time] asc"


        ' The row count drives the print loop and the page-total estimate.
        transactionData = obj.gettable(itemQuery)
        totalItems = transactionData.Rows.Count

    End Sub
    ''' <summary>
    ''' The Arabic layout mirrors the English one: the voucher number sits at the right (780) and
    ''' the net amount at the left (100). The shared stringFormat is switched to Far, so text
    ''' columns end at their x instead of starting there.
    ''' </summary>
    Private Sub LoadTransactionHeadercolumnPosition()
        If language = "AR" Then
            margin_voucherNo = 780
            margin_date = 695
            margin_client = 620
            margin_grossAmt = 350
            margin_discount = 250
            margin_taxAmount = 180
            margin_NetAmount = 100

            margin_product_name_line = 700
            summaryX = 350
            summaryColonSpacing = 120
            margin_summaryTotal = 100

            ' --- Set string alignment for Arabic text in table ---
            stringFormat.Alignment = StringAlignment.Far

            footermargin = pageWidth - margin
            QrcodeMargin = 650
            ' --- Total items location in page footer ---
            totalItemLocation = 590
            totalItemcolen = 600 ' for item count(:) header
            totalItemcount = 630 ' for count header X space

        Else
            ' English columns. The amount columns are drawn with rightAlign, so 560, 620, 700 and
            ' 780 are their right edges, and the net amount ends at the right margin.
            margin_voucherNo = 15
            margin_date = 100
            margin_client = 200
            margin_grossAmt = 560
            margin_discount = 620
            margin_taxAmount = 700
            margin_NetAmount = 780

            margin_borcode_line = 100
            margin_product_name_line = 200
            summaryX = 450
            summaryColonSpacing = 650
            margin_summaryTotal = 780

            stringFormat.Alignment = StringAlignment.Near

            footermargin = margin
            QrcodeMargin = linegap
            ' --- Total items location in page footer ---
            totalItemLocation = 200
            totalItemcolen = 360
            totalItemcount = 375
        End If

    End Sub

    '--- Main printing routine triggered for each page ---
    Public Sub PrintInvoice(ByVal e As PrintPageEventArgs)

        ' Called once per page. currentItemIndex doubles as the first-page flag: at 0 the tables,
        ' layout and rows are reloaded, the totals reset and the report header drawn. Rows print
        ' until the page is full, and HasMorePages then asks for another call. After the last row,
        ' the totals and footer print and the paging state is reset.
        rightAlign.Alignment = StringAlignment.Far

        ' Re-read on every page so the footer shows the current user.
        username = Class_sharedData.Username

        '--- Printing configuration for regular items ---
        Dim dataAreaHeight As Integer = 30
        Dim itemBoxHeight As Integer = 40
        ' minItemLines and dataAreaHeight, both 30, are used only in the page-count estimate
        ' below, as rows per page.
        Dim minItemLines As Integer = 30
        Dim currentLineY As Integer = 0

        ' Loading happens only at the start of a run; later pages reuse transactionData and the
        ' column layout.
        If currentItemIndex = 0 Then

            tableName_fetch()

            LoadTransactionHeadercolumnPosition()
            ' Must run before PageSubHeader, which prints the date fields this call sets.
            LoadInvoiceData()

        End If
        ' --- Initialize printing settings ---
        Dim footerStartY As Integer = pageHeight - margin
        Dim linespace As Integer = 0


        ' Outer border from (10, 10), 770 wide and 1060 high.
        e.Graphics.DrawRectangle(Pens.Black, margin, margin, pageWidth - (margin * 2), pageHeight - (margin * 2))
        Dim y As Integer = 10
        Dim totalPages As Integer

        Dim pageItemsCount As Integer = 0

        Dim Subtotal As Decimal = 0
        Dim discount As Decimal = 0
        Dim taxAmount As Decimal = 0
        Dim NetAmount As Decimal = 0

        ' Static locals survive between PrintPage calls, so the totals accumulate across pages.
        ' They are zeroed only when a run starts at index 0.
        Static summarySubtotal As Decimal = 0
        Static summarydiscount As Decimal = 0
        Static summaryTaxAmount As Decimal = 0
        Static summaryNetAmount As Decimal = 0
        If currentItemIndex = 0 Then
            summarySubtotal = 0
            summarydiscount = 0
            summaryTaxAmount = 0
            summaryNetAmount = 0
        End If


        ' --- Print page header and invoice header on first page only ---
        If currentItemIndex = 0 Then

            ' Drawn on the first page only. PageSubHeader takes y ByRef and leaves it on the date
            ' line, and 20 more is added below it.
            Dim pageHeader As New ClassPageHeader()

            pageHeader.PrintHeader(e, y)

            PageSubHeader(e, y)

            y += linegap

        End If


        ' --- Print item list header ---
        PrintItemHeader(e, y, linespace, currentLineY)
        ' Moves past the 40-high column header box plus 5. A row then prints only while its
        ' 25-unit slot ends at or above 1030, which is pageHeight - 50. On a continuation page
        ' rows start at 55, so 39 fit: y = 55, 80, …, 1005.
        y += 45
        ' --- Loop through and print invoice items ---
        While currentItemIndex < totalItems And y + height <= pageHeight - 50

            Dim row = transactionData.Rows(currentItemIndex)

            voucher_no = row("voucher_no")
            VoucherDate = row("date")

            ' Cleared for each row so a null ledger name never shows the previous row's name.
            LedgerNameEn = String.Empty
            LedgerNameAr = String.Empty
            If Not IsDBNull(row("ledger_name")) Then
                LedgerNameEn = row("ledger_name")
            End If

            If Not IsDBNull(row("ledger_name_ar")) Then
                LedgerNameAr = row("ledger_name_ar")
            End If

            ' For Cash A/c, the walk-in client name is shown when present. Otherwise, and for
            ' every other ledger, the ledger name in the current language is shown.
            If LedgerNameEn = "Cash A/c" Then
                If Not IsDBNull(row("walk_in_client")) AndAlso row("walk_in_client") <> "" Then
                    ClientName = row("walk_in_client")
                Else
                    If language = "AR" Then
                        ClientName = LedgerNameAr
                    Else
                        ClientName = LedgerNameEn
                    End If
                End If
            Else
                If language = "AR" Then
                    ClientName = LedgerNameAr
                Else
                    ClientName = LedgerNameEn
                End If
            End If

            ' Math.Round with two digits uses banker's rounding by default: 2.345 gives 2.34 and
            ' 2.355 gives 2.36. The totals add these rounded values, so each total equals the sum
            ' of its printed column.
            Subtotal = Math.Round(Convert.ToDecimal(row("sub_total")), 2)
            discount = Math.Round(Convert.ToDecimal(row("discount")), 2)
            taxAmount = Math.Round(Convert.ToDecimal(row("tax_amt")), 2)
            NetAmount = Math.Round(Convert.ToDecimal(row("net_amt")), 2)

            PrintRowData(e, voucher_no, VoucherDate, ClientName, Subtotal, discount, taxAmount, NetAmount, y)


            summarySubtotal += Subtotal
            summarydiscount += discount
            summaryTaxAmount += taxAmount
            summaryNetAmount += NetAmount

            y += height

            ' Advancing the index is what lets the next PrintPage call resume at the following
            ' row.
            currentItemIndex += 1
            pageItemsCount += 1

        End While
        ' After the last row, the totals are drawn at the fixed y of 1030, pageHeight - 50,
        ' wherever the rows ended.
        If currentItemIndex >= totalItems Then
            y = pageHeight - 50
            y = PrintItemSummary(e, summarySubtotal, summarydiscount, summaryTaxAmount, summaryNetAmount, y)
        End If
        y += linegap
        ' --- Calculate total pages ---

        Dim remainingItems As Integer = totalItems - dataAreaHeight
        'add plus 1 for summary page
        If remainingItems > 0 Then
            ' The estimate assumes 30 rows per page. For example, 75 rows leave 45, ceil(45 / 30)
            ' = 2, giving 3 pages; 30 or fewer rows give 1.
            totalPages = 1 + Math.Ceiling(remainingItems / minItemLines)
        Else
            totalPages = 1
        End If
        ' --- Print footer and page number ---
        PrintPageFooter(e, y, currentPage, totalPages)

        ' The row index alone decides whether another page follows.
        If currentItemIndex < totalItems Then
            e.HasMorePages = True
            currentPage += 1
        Else
            e.HasMorePages = False
            currentPage = 1
            ' Resetting here lets a later run of the same document start again from the first row,
            ' with fresh totals and page numbers.
            currentItemIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Places text so its right edge sits 10 inside the page width. For text 200 wide, x = 790 -
    ''' 200 - 10 = 580.
    ''' </summary>
    Private Sub RightAlignText(ByVal e As PrintPageEventArgs, ByVal text As String, ByVal yPos As Integer, ByVal font As Font)

        Dim textSize As SizeF = e.Graphics.MeasureString(text, font)
        Dim xPos As Integer = CInt(pageWidth - textSize.Width - 10) ' 10px margin from right

        e.Graphics.DrawString(text, font, brush, xPos, yPos)

    End Sub

    ' --- Prints page sub header on top of each page ---
    Private Sub PageSubHeader(ByVal e As PrintPageEventArgs, ByRef y As Integer)

        ' --- Define padding and calculate text width ---
        y += headergap
        ' Draws the grey title box and the date range. y gains 25 before the 40-high box and 45
        ' after it, so the caller continues from the date line.
        Dim itemBoxHeight As Integer = 40
        Dim paddingY As Integer = 0

        Dim title As String = ""

        ' The title comes from the same voucher_type_master lookup used for the form header, read
        ' again at print time.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@ParentVoucher", If(ParentVoucher, String.Empty))
        AddCompanyBranchParameters()
        obj.gettable("Select  [voucher_name],[voucher_name_ar]   FROM [voucher_type_master] where voucher_name= @ParentVoucher and company  =@CompanyId and  branch  =@BranchId ")
        obj.cmd.Parameters.Clear()

        ' With no matching row the title stays empty and the box is drawn blank.
        If obj.dt.Rows.Count > 0 Then
            If language = "AR" Then
                title = obj.dt.Rows(0).Item(1).ToString & " " & "تقرير "
            Else : title = obj.dt.Rows(0).Item(0).ToString & " " & "Report "

            End If
        End If

        Dim headerHeight As Integer = itemBoxHeight
        Dim textSize As SizeF = e.Graphics.MeasureString(title, smallFont)
        ' Centred horizontally: a title 150 wide gives x = (790 - 150) / 2 = 320. Vertically it is
        ' centred in the 40-high box.
        Dim textX As Integer = (pageWidth - textSize.Width) / 2

        ' --- Draw header background and Rectangle border and text ---
        Dim lightGrayBrush As New SolidBrush(Color.LightGray)
        e.Graphics.FillRectangle(lightGrayBrush, margin, y, pageWidth - (margin * 2), headerHeight)
        ' The temporary brush is disposed right after the fill; the border and text use other
        ' objects.
        lightGrayBrush.Dispose()
        e.Graphics.DrawRectangle(Pens.Black, margin, y, pageWidth - (margin * 2), headerHeight)
        e.Graphics.DrawString(title, smallFont, brush, textX, y + (headerHeight - textSize.Height) / 2)

        ' --- Move cursor below the box and initialize invoice header y ---
        y += 45

        ' The Arabic date line is right-aligned through RightAlignText. The English one starts at
        ' labelX and uses the shared stringFormat.
        If language = "AR" Then
            RightAlignText(e, "تاريخ : " & from_datefilter & "      إلى :" & to_datefilter, y, smallFont)
        Else
            e.Graphics.DrawString("Date : " & from_datefilter & "      To :" & to_datefilter, smallFont, brush, labelX, y, stringFormat)

        End If


    End Sub

    ''' <summary>
    ''' y is ByVal, so the caller moves past the box itself. Text columns use stringFormat and
    ''' amount columns use rightAlign, matching the data rows in both languages.
    ''' </summary>
    Private Sub PrintItemHeader(ByVal e As PrintPageEventArgs, ByVal y As Integer, ByVal columnMiddlelineheight As Integer, columnlineheight As Integer)


        Dim headerColor As Color = Color.LightGray
        Dim headerPadding As Integer = 0
        Dim headerHeight As Integer = 40 ' Increased height for vertical centering
        Dim headerWidth As Integer = pageWidth - (margin * 2)

        ' --- Draw header background and Rectangle border---

        e.Graphics.FillRectangle(New SolidBrush(headerColor), margin, y, headerWidth, headerHeight)
        e.Graphics.DrawRectangle(Pens.Black, margin, y, headerWidth, headerHeight)

        '--- English Header Item Table Columns ---

        e.Graphics.DrawString("Voucher No", itemheaderfont, brush, margin_voucherNo + headerPadding, y + headerPadding, stringFormat)

        e.Graphics.DrawString("Date", itemheaderfont, brush, margin_date + headerPadding, y + headerPadding, stringFormat)

        e.Graphics.DrawString("Client", itemheaderfont, brush, margin_client + headerPadding, y + headerPadding, stringFormat)

        e.Graphics.DrawString("Gross Amount", itemheaderfont, brush, margin_grossAmt + headerPadding, y + headerPadding, rightAlign)

        e.Graphics.DrawString("Discount", itemheaderfont, brush, margin_discount + headerPadding, y + headerPadding, rightAlign)

        e.Graphics.DrawString("Tax Amount", itemheaderfont, brush, margin_taxAmount + headerPadding, y + headerPadding, rightAlign)

        e.Graphics.DrawString("Net Amount", itemheaderfont, brush, margin_NetAmount + headerPadding, y + headerPadding, rightAlign)

        '--- Arabic Header Item Table Columns ---

        y += linegap

        ' Arabic labels share the English column positions, one line lower.
        e.Graphics.DrawString("رقم القسيمة", itemheaderfont, brush, margin_voucherNo + headerPadding, y + headerPadding, stringFormat)

        e.Graphics.DrawString("تاريخ", itemheaderfont, brush, margin_date + headerPadding, y + headerPadding, stringFormat)

        e.Graphics.DrawString("عميل", itemheaderfont, brush, margin_client + headerPadding, y + headerPadding, stringFormat)

        e.Graphics.DrawString("المبلغ الإجمالي", itemheaderfont, brush, margin_grossAmt + headerPadding, y + headerPadding, rightAlign)

        e.Graphics.DrawString("خصم", itemheaderfont, brush, margin_discount + headerPadding, y + headerPadding, rightAlign)

        e.Graphics.DrawString("ضريبة", itemheaderfont, brush, margin_taxAmount + headerPadding, y + headerPadding, rightAlign)

        e.Graphics.DrawString("إجمالي", itemheaderfont, brush, margin_NetAmount + headerPadding, y + headerPadding, rightAlign)


    End Sub

    ' --- Prints an item row in the table ---
    Private Sub PrintRowData(ByVal e As PrintPageEventArgs, ByVal voucher_no As String, ByVal VoucherDate As String, ByVal ClientName As String,
                             ByVal Subtotal As Decimal, ByVal discount As Decimal, ByVal taxAmount As Decimal, ByVal NetAmount As Decimal,
                             ByVal y As Integer)
        ' --- Print item data with truncation if necessary ---


        Dim remainingTextClient As String = If(ClientName, "").Trim()

        ' Names longer than 40 characters become the first 40 plus "...", 43 characters in all.
        If remainingTextClient.Length > 40 Then
            ' truncate long client names to 40 characters
            remainingTextClient = remainingTextClient.Substring(0, 40) & "..."
        End If


        ' Arabic mode draws the text columns with rightAlign. The shared stringFormat is also Far
        ' in that mode, so text ends at the column x either way.
        Dim stringFormat As New System.Drawing.StringFormat
        If language = "AR" Then
            stringFormat = rightAlign
        Else
            stringFormat = Me.stringFormat
        End If

        e.Graphics.DrawString(voucher_no.ToString(), itemfont, brush, margin_voucherNo, y, stringFormat)
        e.Graphics.DrawString(VoucherDate.ToString(), itemfont, brush, margin_date, y, stringFormat)
        e.Graphics.DrawString(remainingTextClient.ToString(), itemfont, brush, margin_client, y, stringFormat)
        e.Graphics.DrawString(Subtotal.ToString(), itemfont, brush, margin_grossAmt, y, rightAlign)
        e.Graphics.DrawString(discount.ToString(), itemfont, brush, margin_discount, y, rightAlign)
        e.Graphics.DrawString(taxAmount.ToString(), itemfont, brush, margin_taxAmount, y, rightAlign)
        e.Graphics.DrawString(NetAmount.ToString(), itemfont, brush, margin_NetAmount, y, rightAlign)

        ' The rule 15 below the row's top separates rows within the 25-unit step.
        e.Graphics.DrawLine(pen, margin, y + 15, pageWidth - margin, y + 15)

    End Sub
    ' --- Prints summary (Totals, VAT, Discount, etc.) ---
    Private Function PrintItemSummary(ByVal e As PrintPageEventArgs, ByVal summarySubtotal As Decimal, ByVal summarydiscount As Decimal, ByVal summaryTaxAmount As Decimal, ByVal summaryNetAmount As Decimal, ByVal y As Integer) As Integer

        ' Draws a full-width rule, then the label and the four totals 5 below it. They use the
        ' same x positions and right alignment as the data columns, so each total sits under its
        ' column. The y of the totals line is returned.
        e.Graphics.DrawLine(pen, lineStartX, y, lineEndX, y)
        y += 5
        e.Graphics.DrawString("Total / المجموع ", summaryFont, brush, margin_client, y, stringFormat)
        e.Graphics.DrawString(summarySubtotal, summaryFont, brush, margin_grossAmt, y, rightAlign)     'Setting it to 560 (right alignment: 560 - textwidth = starting point for x)

        e.Graphics.DrawString(summarydiscount, summaryFont, brush, margin_discount, y, rightAlign)
        e.Graphics.DrawString(summaryTaxAmount, summaryFont, brush, margin_taxAmount, y, rightAlign)
        e.Graphics.DrawString(summaryNetAmount, summaryFont, brush, margin_NetAmount, y, rightAlign)

        Return y

    End Function

    '--- Prints the footer and page number ---
    Private Sub PrintPageFooter(ByVal e As PrintPageEventArgs, ByVal y As Integer, ByVal currentPage As Integer, ByVal totalPages As Integer)

        ' The preparer name and the page number share the line at pageHeight - margin, 1070. In
        ' Arabic the name is right-aligned to end at x 300; in English it starts at x 50.
        If language = "AR" Then
            e.Graphics.DrawString(username & "  موظف المبيعات ", footerfont, brush, 300, pageHeight - margin, rightAlign)
        Else
            e.Graphics.DrawString("Prepared By : " & username, footerfont, brush, 50, pageHeight - margin, stringFormat)
        End If
        '--- Page Number ---

        Dim pageText As String = "Page " & currentPage & " of " & totalPages
        Dim pageTextWidth As Single = e.Graphics.MeasureString(pageText, footerfont).Width
        ' Centred: text 80 wide gives x = (790 - 80) / 2 = 355.
        Dim pageX As Integer = (pageWidth - pageTextWidth) / 2 ' Centered horizontally
        e.Graphics.DrawString(pageText, footerfont, brush, pageX, pageHeight - margin)

    End Sub

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        ' The filter controls are read when the first page is rendered through PrintInvoice and
        ' LoadInvoiceData.
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Every page event goes through PrintInvoice, which sets HasMorePages and keeps the paging
    ''' state between calls.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        'Handles page printing by calling the appropriate layout
        PrintInvoice(e)
    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Close()
    End Sub

    Private Sub PrintPreviewDialog1_Load(sender As Object, e As EventArgs) Handles PrintPreviewDialog1.Load

    End Sub
End Class
