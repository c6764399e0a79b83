' Prints a ledger report for a date range, either as a preview or on paper, with optional filters
' for ledger, voucher type and username. LoadInvoiceData runs one SQL query that returns each
' ledger's entries followed by three summary rows, and stores the result in transactionData. Each
' PrintPage event calls PrintInvoice, which draws one page and moves the shared currentItemIndex
' forward. On the first page it also sets the column positions and loads the data. At the last
' page currentPage and currentItemIndex are reset, so the next preview or print reloads
' everything. The form's Load handler first reads the session values, then permissions, then fills
' the filter combos, because the language and the company/branch filter decide both the combo
' contents and the filter columns.
Imports System.Drawing.Printing

Public Class ReportLedger
    ''' <summary>
    ''' One shared command and result holder serves every query in this form, so its parameters must
    ''' be cleared between queries: LoadInvoiceData clears them before adding new ones, and
    ''' masterData clears them after each lookup.
    ''' </summary>
    Dim obj As New Class1
    Dim pageNumberHeight As Integer = 20

    ''' <summary>
    ''' Every x coordinate below is measured within this width; the Arabic column positions run from
    ''' 780 down to 100, inside it.
    ''' </summary>
    Const pageWidth As Integer = 790
    ''' <summary>
    ''' Field initializers run in declaration order, so pageNumberHeight must stay above pageHeight,
    ''' which is computed from it: 1100 - 20 = 1080.
    ''' </summary>
    Dim pageHeight As Integer = 1100 - pageNumberHeight
    ''' <summary>
    ''' The page border starts at this offset, and the footer text is drawn at pageHeight - margin,
    ''' which is 1070.
    ''' </summary>
    Dim margin As Integer = 10

    Dim itemheaderfont As New Font("Arial", 9, FontStyle.Bold)
    Dim itemfont As New Font("Arial", 8, FontStyle.Regular)
    Dim footerfont As New Font("Arial", 8, FontStyle.Italic)
    Dim brush As New SolidBrush(Color.Black)

    Dim voucher_no As String
    ''' <summary>
    ''' Keeps its value across PrintPage calls, so each page resumes at the row after the last one
    ''' drawn; a value of 0 means a new document is starting, which triggers the data reload.
    ''' </summary>
    Dim currentItemIndex As Integer = 0
    Dim totalItems As Integer = 0
    Dim transactionData As DataTable
    Const headergap As Integer = 25
    Const linegap As Integer = 20
    Const labelColonSpacing As Integer = 100
    Const labelColonSpacing_forrightside As Integer = 90
    ''' <summary>
    ''' Recreated in PrintInvoice with Far alignment; amounts are always drawn with it, so their x
    ''' position is the right edge of the text.
    ''' </summary>
    Dim rightAlign As New StringFormat()
    ''' <summary>
    ''' Its alignment is set in LoadTransactionHeadercolumnPosition: Far for Arabic and Near
    ''' otherwise. The column headers and the English rows share it.
    ''' </summary>
    Dim stringFormat As New StringFormat()

    ''' <summary>
    ''' Row advance of 25 units per data row; CountRemainingPages uses the same value, so the page
    ''' total matches the real layout.
    ''' </summary>
    Dim height As Integer = headergap
    Dim pen As Pen = New Pen(Color.Black, 1)
    ''' <summary>
    ''' One-based; it goes up when another page follows and returns to 1 after the last page.
    ''' </summary>
    Dim currentPage As Integer = 1
    Public ParentVoucher As String

    ' Payment column positions
    Dim margin_voucherNo As Integer
    Dim margin_ledger As Integer
    Dim margin_date As Integer
    Dim margin_particulars As Integer
    Dim margin_narration As Integer
    Dim margin_voucherType As Integer
    Dim margin_debitAmount As Integer
    Dim margin_creditAmount As Integer
    ''' <summary>
    ''' Rounded to two decimals per row before drawing; a database NULL becomes 0.
    ''' </summary>
    Dim debit, credit As Decimal
    Dim oppositeLedgerName As String
    Private from_datefilter, to_datefilter As DateTime

    Dim narration_str As String
    Dim VoucherDate As String
    Dim voucherType As String
    Dim ledgerGroup As String
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    Dim userPermission As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Session values are read here and again on Load, so later changes to the shared session
    ''' before the form shows are picked up.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub
    ''' <summary>
    ''' Copies the session values into fields. It is called from the constructor, from Load and,
    ''' lazily, from GetCompanyBranchFilter.
    ''' </summary>
    Private Sub InitializeSharedData()
        ' Initialize shared session variables
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

    End Sub
    ' Serves as a link between the application and the mode of data sharing to filter the data being fetched
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure sessions are initialized before use
        If String.IsNullOrEmpty(CompanyId) Then
            ' Reloads the session values when CompanyId is still empty, so a filter asked for
            ' before initialisation still uses the current company and branch.
            InitializeSharedData()
        End If
        ' The returned fragment is placed directly into SQL text: with alias "a" in
        ' LoadInvoiceData and with no alias in masterData.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Fills transactionData with the report rows for the selected dates and filters, and sets
    ''' totalItems to their count.
    ''' </summary>
    Private Sub LoadInvoiceData()
        ' Parameters from any earlier run are removed first, because the same command object is
        ' reused each time.
        obj.cmd.Parameters.Clear()
        ' Only the date part of each picker is kept, and BETWEEN includes both end days.
        from_datefilter = fromdate.Value.Date
        to_datefilter = todate.Value.Date
        obj.cmd.Parameters.AddWithValue("@FromDate", from_datefilter)
        obj.cmd.Parameters.AddWithValue("@ToDate", to_datefilter)

        ' Four parts joined by UNION ALL. The first gives one row per entry. The other three each
        ' give one row per ledger: 'Total' with the summed amounts, a closing balance row, and
        ' 'Total Amount'. Summary rows take the ledger's latest date, and a time 1, 2 or 3 seconds
        ' after its latest time, so ORDER BY puts them after the entries in that order. Example:
        ' debits 500, credits 300 gives 'By Closing Balance' with Credit 200 and Debit NULL, then
        ' 'Total Amount' with 500 in both columns.
        Dim query As String = $"
WITH FilteredData AS (
    SELECT 
        B.[ledger_name] AS Ledger,
        B.[ledger_name_ar] AS [Ledger Ar],
        A.[date] AS [Display Date],
        A.[time] AS [Display Time],
        A.[date] AS [Filter Date],
        A.[time] AS [Filter Time],
        C.[ledger_name] AS [Particulars],
        C.[ledger_name_ar] AS [Particulars Ar],
        [narration] AS [Narration],
        D.[voucher_name] AS [Display Voucher Type],
        D.[voucher_name_ar] AS [Display Voucher Type Ar],
        D.[voucher_name] AS [Filter Voucher Type],
        D.[voucher_name_ar] AS [Filter Voucher Type Ar],
        [voucher_no] AS [Voucher No],
        [debit_amount] AS [Debit Amount],
        [credit_amount] AS [Credit Amount],
		E.username as [Username]
    FROM 
        [journal_entry] A
    LEFT JOIN 
        [account_ledger] B ON A.ledger_name = B.id
    LEFT JOIN 
        [account_ledger] C ON A.opposit_ledger_name = C.id
    LEFT JOIN 
        [voucher_type_master] D ON A.voucher_type = D.id
    LEFT JOIN 
        [user_master] E ON A.username = E.userID

WHERE a.[Date] BETWEEN @FromDate AND @ToDate AND {GetCompanyBranchFilter("a")}

    UNION ALL

    SELECT 
        B.[ledger_name] AS Ledger,
        B.[ledger_name_ar] AS [Ledger Ar],
        NULL AS [Display Date],
        NULL AS [Display Time],
        MAX(A.[date]) AS [Filter Date],
        DATEADD(SECOND, 1, MAX(A.[time])) AS [Filter Time],
        '' AS [Particulars],
        '' AS [Particulars Ar],
        '' AS [Narration],
        '' AS [Display Voucher Type],
        '' AS [Display Voucher Type Ar],
        MAX(D.[voucher_name]) AS [Filter Voucher Type],
        MAX(D.[voucher_name_ar]) AS [Filter Voucher Type Ar],
        'Total' AS [Voucher No],
        SUM([debit_amount]) AS [Debit Amount],
        SUM([credit_amount]) AS [Credit Amount],
		max(E.username) as [Username]
    FROM 
        [journal_entry] A
    LEFT JOIN 
        [account_ledger] B ON A.ledger_name = B.id
    LEFT JOIN 
        [account_ledger] C ON A.opposit_ledger_name = C.id
    LEFT JOIN 
        [voucher_type_master] D ON A.voucher_type = D.id
    LEFT JOIN 
        [user_master] E ON A.username = E.userID

WHERE a.[Date] BETWEEN @FromDate AND @ToDate AND {GetCompanyBranchFilter("a")}
    GROUP BY 
        B.[ledger_name], B.[ledger_name_ar]


    UNION ALL

    SELECT 
        B.[ledger_name] AS Ledger,
        B.[ledger_name_ar] AS [Ledger Ar],
        NULL AS [Display Date],
        NULL AS [Display Time],
        MAX(A.[date]) AS [Filter Date],
        DATEADD(SECOND, 2, MAX(A.[time])) AS [Filter Time],
        '' AS [Particulars],
        '' AS [Particulars Ar],
        '' AS [Narration],
        '' AS [Display Voucher Type],
        '' AS [Display Voucher Type Ar],
        MAX(D.[voucher_name]) AS [Filter Voucher Type],
        MAX(D.[voucher_name_ar]) AS [Filter Voucher Type Ar],
        CASE 
            WHEN SUM([debit_amount]) > SUM([credit_amount]) 
            THEN 'By Closing Balance' 
            ELSE 'To Closing Balance' 
        END AS [Voucher No],
        CASE 
            WHEN SUM([credit_amount]) > SUM([debit_amount]) 
            THEN SUM([credit_amount]) - SUM([debit_amount]) 
            ELSE NULL 
        END AS [Debit Amount],
        CASE 
            WHEN SUM([debit_amount]) > SUM([credit_amount]) 
            THEN SUM([debit_amount]) - SUM([credit_amount]) 
            ELSE NULL 
        END AS [Credit Amount],
		max(E.username) as [Username]
    FROM 
        [journal_entry] A
    LEFT JOIN 
        [account_ledger] B ON A.ledger_name = B.id
    LEFT JOIN 
        [account_ledger] C ON A.opposit_ledger_name = C.id
    LEFT JOIN 
        [voucher_type_master] D ON A.voucher_type = D.id
    LEFT JOIN 
        [user_master] E ON A.username = E.userID

WHERE a.[Date] BETWEEN @FromDate AND @ToDate AND {GetCompanyBranchFilter("a")}
    GROUP BY 
        B.[ledger_name], B.[ledger_name_ar]

    UNION ALL

    SELECT 
        B.[ledger_name] AS Ledger,
        B.[ledger_name_ar] AS [Ledger Ar],
        NULL AS [Display Date],
        NULL AS [Display Time],
        MAX(A.[date]) AS [Filter Date],
        DATEADD(SECOND, 3, MAX(A.[time])) AS [Filter Time],
        '' AS [Particulars],
        '' AS [Particulars Ar],
        '' AS [Narration],
        '' AS [Display Voucher Type],
        '' AS [Display Voucher Type Ar],
        MAX(D.[voucher_name]) AS [Filter Voucher Type],
        MAX(D.[voucher_name_ar]) AS [Filter Voucher Type Ar],
        'Total Amount' AS [Voucher No],
        CASE 
            WHEN SUM([debit_amount]) >= SUM([credit_amount]) 
            THEN SUM([debit_amount])
            ELSE SUM([credit_amount])
        END AS [Debit Amount],
        CASE 
            WHEN SUM([debit_amount]) >= SUM([credit_amount]) 
            THEN SUM([debit_amount])
            ELSE SUM([credit_amount])
        END AS [Credit Amount],
		max(E.username) as [Username]
    FROM 
        [journal_entry] A
    LEFT JOIN 
        [account_ledger] B ON A.ledger_name = B.id
    LEFT JOIN 
        [account_ledger] C ON A.opposit_ledger_name = C.id
    LEFT JOIN 
        [voucher_type_master] D ON A.voucher_type = D.id
    LEFT JOIN 
        [user_master] E ON A.username = E.userID

WHERE a.[Date] BETWEEN @FromDate AND @ToDate AND {GetCompanyBranchFilter("a")}
    GROUP BY 
        B.[ledger_name], B.[ledger_name_ar]
)
SELECT *
FROM FilteredData
"
        ' The ledger condition applies to the combined result, so it uses the column aliases. The
        ' voucher type and username conditions apply to the entries inside each part, so the
        ' summary rows are computed from the selected entries only. Each value is passed as a
        ' parameter. A combo left empty adds no condition.
        Dim conditions As New List(Of String)()
        Dim entryConditions As New List(Of String)()
        ' In Arabic the ledger and voucher type filters compare against the Arabic name columns,
        ' matching what masterData bound to those combos.
        If language = "AR" Then
            If Not String.IsNullOrEmpty(ledgercombobox.Text) Then
                conditions.Add("[Ledger Ar] = @LedgerFilter")
                obj.cmd.Parameters.AddWithValue("@LedgerFilter", ledgercombobox.Text)
            End If

            If Not String.IsNullOrEmpty(vouchertypeCombo.Text) Then
                entryConditions.Add("D.[voucher_name_ar] = @VoucherTypeFilter")
                obj.cmd.Parameters.AddWithValue("@VoucherTypeFilter", vouchertypeCombo.Text)
            End If
        Else

            If Not String.IsNullOrEmpty(ledgercombobox.Text) Then
                conditions.Add("[Ledger] = @LedgerFilter")
                obj.cmd.Parameters.AddWithValue("@LedgerFilter", ledgercombobox.Text)
            End If

            If Not String.IsNullOrEmpty(vouchertypeCombo.Text) Then
                entryConditions.Add("D.[voucher_name] = @VoucherTypeFilter")
                obj.cmd.Parameters.AddWithValue("@VoucherTypeFilter", vouchertypeCombo.Text)
            End If
        End If

        ' The username filter is the same in both languages, because the username combo always
        ' holds the Username column.
        If Not String.IsNullOrEmpty(username_combobox.Text) Then
            entryConditions.Add("E.[username] = @UsernameFilter")
            obj.cmd.Parameters.AddWithValue("@UsernameFilter", username_combobox.Text)
        End If
        If entryConditions.Count > 0 Then
            ' The date condition text appears unchanged in all four parts, so Replace adds the
            ' entry conditions to each of them. For example, picking a voucher type and a user
            ' gives "BETWEEN @FromDate AND @ToDate AND D.[voucher_name] = @VoucherTypeFilter AND
            ' E.[username] = @UsernameFilter AND" followed by the company filter.
            query = query.Replace("a.[Date] BETWEEN @FromDate AND @ToDate", "a.[Date] BETWEEN @FromDate AND @ToDate AND " & String.Join(" AND ", entryConditions))
        End If
        If conditions.Count > 0 Then
            ' Added after "FROM FilteredData", so the WHERE works on the combined rows and can use
            ' aliases such as [Ledger].
            query += " WHERE " & String.Join(" AND ", conditions)
        End If

        ' Ordering by ledger first keeps each ledger's rows together; PrintInvoice relies on this
        ' to draw one group header per ledger on each page.
        query += " ORDER BY Ledger, [Filter Date], [Filter Time];"

        ' The paging loops in PrintInvoice and CountRemainingPages read these rows by index up to
        ' totalItems.
        transactionData = obj.gettable(query)
        totalItems = transactionData.Rows.Count


    End Sub
    ''' <summary>
    ''' Sets the x position of each column and the text alignment. For Arabic the positions fall
    ''' from right to left and the text ends at each x. For English the text starts at each x, and
    ''' the ledger and date columns share x = 20.
    ''' </summary>
    Private Sub LoadTransactionHeadercolumnPosition()

        If language = "AR" Then
            margin_ledger = 780
            margin_voucherNo = 780
            margin_date = 695
            margin_narration = 630
            margin_voucherType = 500
            margin_particulars = 400
            margin_debitAmount = 180
            margin_creditAmount = 100


            stringFormat.Alignment = StringAlignment.Far
        Else
            margin_ledger = linegap
            margin_date = linegap
            margin_particulars = labelColonSpacing
            margin_narration = 300
            margin_voucherType = 400
            margin_voucherNo = 500
            margin_debitAmount = 700
            margin_creditAmount = 770
            stringFormat.Alignment = StringAlignment.Near

        End If
    End Sub
    ''' <summary>
    ''' Draws one page per call. State carried in fields decides which rows come next and whether
    ''' more pages follow.
    ''' </summary>
    Public Sub PrintInvoice(ByVal e As PrintPageEventArgs)
        rightAlign = New StringFormat()
        rightAlign.Alignment = StringAlignment.Far
        username = Class_sharedData.Username

        ' Matches the 40-unit height of the band drawn by PrintItemHeader; together with the
        ' 10-unit gap, rows start 50 units below the band's top.
        Dim transactionItemsYlimit As Integer = 40
        Dim totalPages As Integer = 0
        Dim invoiceFooter As Integer = 0
        Dim y As Integer = 0
        Dim y_initial As Integer = 10
        Dim currentRowIndex As Integer = 0
        ' The data is loaded only when a document starts, so every page of one document works from
        ' the same rows, and each new preview or print queries again.
        If currentItemIndex = 0 Then
            LoadTransactionHeadercolumnPosition()
            LoadInvoiceData()
        End If

        ' Draw a rectangle border
        invoiceFooter = pageHeight - (margin + 10)
        ' The border covers 10 to 780 horizontally and 10 to 1070 vertically; invoiceFooter is
        ' 1080 - 20 = 1060, the y at which no more rows are begun.
        e.Graphics.DrawRectangle(Pens.Black, margin, margin, pageWidth - margin * 2, pageHeight - margin * 2)
        ' The page header appears only on the first page, after which y moves down by linegap
        ' before the column header.
        If currentItemIndex = 0 Then
            Dim pageHeader = New ClassPageHeader()
            pageHeader.PrintHeader(e, y_initial)

            y_initial += linegap
        End If
        PrintItemHeader(e, y_initial)
        ' On later pages y_initial goes from 10 to 60 here, which is the starting y that
        ' CountRemainingPages assumes.
        y_initial += transactionItemsYlimit + 10
        ' Cleared on every page, so the first row of each page draws its ledger header again, even
        ' when the ledger carries on from the page before.
        Dim currentGroup As String = ""

        ' The y check happens before each row is drawn, so the last row on a page begins above
        ' 1060.
        While currentItemIndex < totalItems And y_initial < invoiceFooter

            Dim dataRow = transactionData.Rows(currentItemIndex)


            ' Determine the current ledger group
            If language = "AR" Then
                ledgerGroup = dataRow("Ledger Ar")
            Else
                ledgerGroup = dataRow("Ledger")
            End If


            ' If the ledger name is different from the current group, print the group header
            If ledgerGroup <> currentGroup Then

                ' A group header takes 30 units: a rule line, a 10-unit gap, then the ledger name
                ' with a linegap below it.
                Dim sd = Pens.Black
                e.Graphics.DrawLine(sd, margin, y_initial, pageWidth - margin, y_initial)
                y_initial += 10
                ' Print the ledger header
                e.Graphics.DrawString("Ledger : " & ledgerGroup, itemheaderfont, brush, margin_ledger, y_initial, stringFormat)
                y_initial += linegap ' Increase Y to print data below the header

            End If



            ' Retrieve data from the datatable for the current item

            VoucherDate = If(dataRow("Display Date") IsNot DBNull.Value, dataRow("Display Date"), "")
            ' For summary rows this column holds the label text, such as 'Total' or 'To Closing
            ' Balance', so it prints in the voucher number column.
            voucher_no = dataRow("Voucher No")
            oppositeLedgerName = dataRow("Particulars")
            narration_str = If(dataRow("Narration") IsNot DBNull.Value, dataRow("Narration"), "")

            If language = "AR" Then
                voucherType = dataRow("Display Voucher Type Ar")

            Else
                voucherType = dataRow("Display Voucher Type")

            End If
            ' A NULL amount, such as the empty side of the closing balance row, prints as 0.
            debit = If(dataRow("Debit Amount") IsNot DBNull.Value, Math.Round(Convert.ToDecimal(dataRow("Debit Amount")), 2), 0D)
            credit = If(dataRow("Credit Amount") IsNot DBNull.Value, Math.Round(Convert.ToDecimal(dataRow("Credit Amount")), 2), 0D)

            ' Print the item row (adjust the Y position as needed)

            PrintRowData(e, VoucherDate, oppositeLedgerName, narration_str, voucherType, voucher_no, debit, credit, y_initial)
            y_initial += height


            ' Update the current group
            currentGroup = ledgerGroup
            ' currentItemIndex stays set after this call, which lets the next page start at the
            ' following row; currentRowIndex counts only the rows on this page.
            currentItemIndex = currentItemIndex + 1
            currentRowIndex = currentRowIndex + 1
        End While


        'summary area
        y_initial += linegap

        ' The total is this page number plus the pages the remaining rows need, laid out the same
        ' way as the later pages, group headers included.
        If totalItems > 0 Then
            ' Counts the pages still needed from the first row not yet printed; if every row
            ' fitted, CountRemainingPages returns 0 and the total equals this page's number.
            totalPages = currentPage + CountRemainingPages(currentItemIndex, invoiceFooter)
        Else
            ' With no rows, the page still shows its border, header and footer as "Page 1 of 1".
            totalPages = 1
        End If

        PrintPageFooter(e, y_initial, currentPage, totalPages)

        ' Setting HasMorePages asks the print system for another PrintPage call; the reset branch
        ' lets the next document start again from row 0 and reload data.
        If currentItemIndex < totalItems Then
            e.HasMorePages = True
            currentPage += 1
        Else
            e.HasMorePages = False
            currentPage = 1 ' Reset page number for the next document
            currentItemIndex = 0 ' Reset item index for the next document
        End If
    End Sub


    ''' <summary>
    ''' Simulates the layout of the pages still to come, without drawing. Each page starts at y =
    ''' 60, adds 30 for each new ledger header and 25 for each row, and stops when y reaches
    ''' invoiceFooter. Example: with a single ledger, the first row takes y to 115, and row n starts
    ''' at 90 + 25(n-1), so 39 rows fit on one page.
    ''' </summary>
    Private Function CountRemainingPages(ByVal startIndex As Integer, ByVal invoiceFooter As Integer) As Integer
        Dim pages As Integer = 0
        Dim index As Integer = startIndex
        While index < totalItems
            pages += 1
            Dim y As Integer = 10 + 40 + 10
            Dim group As String = ""
            While index < totalItems And y < invoiceFooter
                Dim row = transactionData.Rows(index)
                ' ToString is used so a NULL ledger name compares as an empty string here.
                Dim rowGroup As String = If(language = "AR", row("Ledger Ar").ToString(), row("Ledger").ToString())
                If rowGroup <> group Then y += 10 + linegap
                y += height
                group = rowGroup
                index += 1
            End While
        End While
        Return pages
    End Function

    ''' <summary>
    ''' Draws the grey column header band, 40 units tall. English labels go on the first line and
    ''' Arabic labels 20 units below, using the same x positions and alignments as the data rows so
    ''' they line up.
    ''' </summary>
    Private Sub PrintItemHeader(ByVal e As PrintPageEventArgs, ByVal y As Integer)
        Dim invoiceItemHeaderBgColor As Color = Color.LightGray
        Dim itemHeaderTextYPadding As Integer = 0
        Dim invoiceItemHeight As Integer = 40


        ' Define the header width
        Dim itemHeaderWidth As Integer = pageWidth - margin * 2


        ' Draw the background rectangle
        e.Graphics.FillRectangle(New SolidBrush(invoiceItemHeaderBgColor), margin, y, itemHeaderWidth, invoiceItemHeight)


        ' Draw the border rectangle
        e.Graphics.DrawRectangle(Pens.Black, margin, y, itemHeaderWidth, invoiceItemHeight)


        ' Print the header text
        e.Graphics.DrawString("Date", itemheaderfont, brush, margin_date + itemHeaderTextYPadding, y, stringFormat)
        e.Graphics.DrawString("Particulars", itemheaderfont, brush, margin_particulars, y + itemHeaderTextYPadding, stringFormat)
        e.Graphics.DrawString("Narration", itemheaderfont, brush, margin_narration, y + itemHeaderTextYPadding, stringFormat)
        e.Graphics.DrawString("Voucher Type", itemheaderfont, brush, margin_voucherType + itemHeaderTextYPadding, y + itemHeaderTextYPadding, stringFormat)
        e.Graphics.DrawString("Voucher No", itemheaderfont, brush, margin_voucherNo + itemHeaderTextYPadding, y + itemHeaderTextYPadding, stringFormat)
        ' Amount headers are always right-aligned, like the amounts below them: their right edges
        ' sit at 700 and 770 in English and at 180 and 100 in Arabic.
        e.Graphics.DrawString("Debit", itemheaderfont, brush, margin_debitAmount + itemHeaderTextYPadding, y + itemHeaderTextYPadding, rightAlign)
        e.Graphics.DrawString("Credit", itemheaderfont, brush, margin_creditAmount + itemHeaderTextYPadding, y + itemHeaderTextYPadding, rightAlign)
        y += linegap
        e.Graphics.DrawString("تاريخ", itemheaderfont, brush, margin_date + itemHeaderTextYPadding, y + itemHeaderTextYPadding, stringFormat)
        e.Graphics.DrawString("التفاصيل", itemheaderfont, brush, margin_particulars + itemHeaderTextYPadding, y + itemHeaderTextYPadding, stringFormat)
        e.Graphics.DrawString("السرد", itemheaderfont, brush, margin_narration + itemHeaderTextYPadding, y + itemHeaderTextYPadding, stringFormat)
        e.Graphics.DrawString("نوع القسيمة", itemheaderfont, brush, margin_voucherType + itemHeaderTextYPadding, y + itemHeaderTextYPadding, stringFormat)
        e.Graphics.DrawString("رقم القسيمة", itemheaderfont, brush, margin_voucherNo + itemHeaderTextYPadding, y + itemHeaderTextYPadding, stringFormat)
        e.Graphics.DrawString("ضريبة", itemheaderfont, brush, margin_debitAmount + itemHeaderTextYPadding, y + itemHeaderTextYPadding, rightAlign)
        e.Graphics.DrawString("إجمالي", itemheaderfont, brush, margin_creditAmount + itemHeaderTextYPadding, y + itemHeaderTextYPadding, rightAlign)

    End Sub
    ''' <summary>
    ''' Draws one data row at y. Long text is shortened so that neighbouring columns don't overlap.
    ''' </summary>
    Private Sub PrintRowData(ByVal e As PrintPageEventArgs, ByVal VoucherDate As String, ByVal oppositeLedgerName As String, ByVal narration_str As String, ByVal vouchertype As String, voucher_No As String, ByVal debit As Decimal, ByVal credit As Decimal, ByVal y As Integer)
        Const maxChars_opposit As Integer = 40
        Dim opposite As String = oppositeLedgerName
        ' A particulars name over 40 characters keeps its first 40 and gains "..". A 45-character
        ' name therefore prints as 42 characters.
        If opposite.Length > maxChars_opposit Then
            opposite = opposite.Substring(0, maxChars_opposit) & ".." ' Truncate and add ellipsis if too long
        End If
        Const maxChars As Integer = 15
        Dim Narration As String = narration_str
        ' Narration is cut much shorter, at 15 characters plus "..", because its column is
        ' narrower.
        If Narration.Length > maxChars Then
            Narration = Narration.Substring(0, maxChars) & ".." ' Truncate and add ellipsis if too long
        End If
        Dim stringFormat_row As New StringFormat
        ' Arabic rows use the right-aligned format so they match the Far-aligned headers; English
        ' rows use the shared Near format.
        If language = "AR" Then
            stringFormat_row = rightAlign
        Else
            stringFormat_row = stringFormat
        End If
        ' The caller passes an empty string for summary rows, so this check is only for Nothing;
        ' an empty date draws nothing visible.
        If VoucherDate IsNot Nothing Then
            e.Graphics.DrawString(VoucherDate.ToString(), itemfont, brush, margin_date, y, stringFormat_row)

        End If

        e.Graphics.DrawString(opposite.ToString(), itemfont, brush, margin_particulars, y, stringFormat_row)
        e.Graphics.DrawString(Narration.ToString(), itemfont, brush, margin_narration, y, stringFormat_row)
        e.Graphics.DrawString(vouchertype.ToString(), itemfont, brush, margin_voucherType, y, stringFormat_row)
        e.Graphics.DrawString(voucher_No.ToString(), itemfont, brush, margin_voucherNo, y, stringFormat_row)
        e.Graphics.DrawString(debit.ToString(), itemfont, brush, margin_debitAmount, y, rightAlign)
        e.Graphics.DrawString(credit.ToString(), itemfont, brush, margin_creditAmount, y, rightAlign)
    End Sub
    ''' <summary>
    ''' Draws the preparer's name and "Page X of Y" at pageHeight - margin (1070), just under the
    ''' border's bottom edge; the y argument does not affect placement.
    ''' </summary>
    Private Sub PrintPageFooter(ByVal e As PrintPageEventArgs, ByVal y As Integer, ByVal currentPage As Integer, ByVal totalPages As Integer)

        ' Display username on the left

        ' Display page number on the right
        If language = "AR" Then
            ' In Arabic the name is right-aligned, so it ends at x = 300.
            e.Graphics.DrawString(username & "  موظف المبيعات ", footerfont, brush, 300, pageHeight - margin, rightAlign)
        Else
            e.Graphics.DrawString("Prepared By : " & username, footerfont, brush, 50, pageHeight - margin, stringFormat)
        End If
        Dim pageText As String = "Page " & currentPage & " of " & totalPages
        ' Calculate center position for the page number
        Dim pageNumberSize As SizeF = e.Graphics.MeasureString(pageText, footerfont)
        ' Centres the page text across the page width; for example, text 80 units wide starts at
        ' (790 - 80) / 2 = 355.
        Dim centerX As Integer = (pageWidth - pageNumberSize.Width) / 2

        e.Graphics.DrawString(pageText, footerfont, brush, centerX, pageHeight - margin)

    End Sub
    ''' <summary>
    ''' Opening the preview makes the document render, which fires PrintPage and so loads data for
    ''' the current filters.
    ''' </summary>
    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click


        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        PrintPreviewDialog1.ShowDialog()
    End Sub
    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Called once per page until PrintInvoice sets HasMorePages to False.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        PrintInvoice(e)

    End Sub
    ''' <summary>
    ''' "deny" and "read" disable the search button, and "modify" and "full permission" enable it.
    ''' Any other value leaves the button as it was.
    ''' </summary>
    Private Sub LoadPermission()
        Dim clspermission As New ClassPermission
        userPermission = clspermission.GetPermission("Financial Report")
        Select Case userPermission
            Case "deny"
                searchBtn.Enabled = False
            Case "read"
                searchBtn.Enabled = False
            Case "modify"
                searchBtn.Enabled = True
            Case "full permission"
                searchBtn.Enabled = True
        End Select

    End Sub
    ''' <summary>
    ''' Session values must be loaded before masterData, because the language decides which name
    ''' columns fill the combos.
    ''' </summary>
    Private Sub ReportLedger_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")
        LoadPermission()
        masterData()
        ' Gives the preview dialog a callback that prints PrintDocument1 directly.
        ClassFormControls.HookMonoPreviewPrint(PrintPreviewDialog1, Sub() PrintDocument1.Print())
    End Sub
    ''' <summary>
    ''' Fills the ledger, username and voucher type combos from lookup queries limited by the
    ''' company/branch filter. Each combo is left with no selection, so by default LoadInvoiceData
    ''' adds no condition for it.
    ''' </summary>
    Private Sub masterData()
        If language = "AR" Then
            obj.gettable("SELECT [ledger_name_ar] FROM [account_ledger] where " & GetCompanyBranchFilter("") & " order by ledger_name_ar asc")
            obj.cmd.Parameters.Clear()
            ' The combo is bound to the table that gettable just filled, and the display and value
            ' columns are the same name column that LoadInvoiceData filters on.
            ledgercombobox.DataSource = obj.dt
            ledgercombobox.DisplayMember = "ledger_name_ar"
            ledgercombobox.ValueMember = "ledger_name_ar"
            ledgercombobox.SelectedIndex = -1
        Else
            obj.gettable("SELECT [ledger_name] FROM [account_ledger] where " & GetCompanyBranchFilter("") & " order by ledger_name asc")
            obj.cmd.Parameters.Clear()
            ledgercombobox.DataSource = obj.dt
            ledgercombobox.DisplayMember = "ledger_name"
            ledgercombobox.ValueMember = "ledger_name"
            ledgercombobox.SelectedIndex = -1
        End If

        ' Only users with status 'Yes' are listed, and GROUP BY removes duplicate usernames.
        obj.gettable("select [Username] FROM [user_master] where status='Yes' and " & GetCompanyBranchFilter("") & " GROUP BY Username ")
        obj.cmd.Parameters.Clear()
        username_combobox.DataSource = obj.dt
        username_combobox.DisplayMember = "Username"
        username_combobox.ValueMember = "Username"
        username_combobox.SelectedIndex = -1

        If language = "AR" Then
            obj.gettable("SELECT [voucher_name_ar] FROM [voucher_type_master] where " & GetCompanyBranchFilter("") & " order by voucher_name_ar ")
            obj.cmd.Parameters.Clear()
            vouchertypeCombo.DataSource = obj.dt
            vouchertypeCombo.DisplayMember = "voucher_name_ar"
            vouchertypeCombo.ValueMember = "voucher_name_ar"
            vouchertypeCombo.SelectedIndex = -1
        Else
            obj.gettable("SELECT [voucher_name] FROM [voucher_type_master] where " & GetCompanyBranchFilter("") & " order by voucher_name ")
            obj.cmd.Parameters.Clear()
            vouchertypeCombo.DataSource = obj.dt
            vouchertypeCombo.DisplayMember = "voucher_name"
            vouchertypeCombo.ValueMember = "voucher_name"
            vouchertypeCombo.SelectedIndex = -1

        End If
    End Sub
End Class
