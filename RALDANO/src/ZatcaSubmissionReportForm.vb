' Lists sales invoices with their ZATCA submission status for the current company and branch,
' filtered by date range, status, ZATCA invoice type, ledger client and walk-in client, and totals
' them into sales and return figures. On load the form copies the session values from
' Class_sharedData, fills the filter combos in the user's language, and then loads settings,
' client lists and the integration type through the shared obj helper, reading each result from
' obj.dt. A search builds one SQL query with the user's filter values bound as parameters and
' fills the grid row by row. CalculateSummaryReport then reads the grid back, so the totals are
' computed from the rows on screen rather than from the query.
Imports System.Globalization

Public Class ZatcaSubmissionReportForm
    Dim obj As New Class1
    Dim id_number As String = ""
    Dim zatcafunctionXmlCreation As New ZatcaXmlcreation
    Dim Parent_Voucher As String
    Dim InvoiceTableName As String
    Dim TransactionTableName As String
    Dim InvoiceQRTableName As String
    Dim InvoiceEditTableName As String
    Dim TransactionEditTableName As String
    Dim InvoiceTempTableName As String
    Dim TransactionTempTableName As String
    Dim InvoiceQRTempTableName As String
    ''' <summary>
    ''' Filled from the zatcaIntegration table on load; it stays empty when no row matches the
    ''' company/branch filter.
    ''' </summary>
    Dim ZatcaIntegrationType As String = ""
    ''' <summary>
    ''' Holds the settings start date, falling back to the current time when the column is null. The
    ''' search does not read this field; it filters on the settings table's own submitStartDate
    ''' column.
    ''' </summary>
    Dim submitStartDate As Date
    Dim productlanguage As String = ""

    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form

    Dim CompanyId As String
    Dim BranchId As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns a SQL fragment that is concatenated straight into each WHERE clause below. The alias
    ''' is passed as "a" when the filtered table is aliased A, and as "" for unaliased single-table
    ''' queries.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub themes()
        ClassThemeManager.StyleGunaButton(searchbtn, "info")
        ClassThemeManager.StyleGunaButton(exitBtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)

    End Sub
    ''' <summary>
    ''' Language must be read before the combos are filled, because it decides which label set is
    ''' added. Both label sets include "All", and searchData treats "All" and the Arabic "all" label
    ''' as "no status filter".
    ''' </summary>
    Private Sub ZatcaSubmissionReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm

        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")
        statusCombo.Items.Clear()
        If language = "AR" Then
            statusCombo.Items.AddRange(New Object() {"الكل", "بانتظار الإرسال", "PASSED", "CLEARED", "Reject"})
            statusCombo.Text = "الكل"
            zatcainvoiceTypeCombo.Text = "All"
        Else
            statusCombo.Items.AddRange(New Object() {"All", "Pending", "PASSED", "CLEARED", "Reject"})
            statusCombo.Text = "All"
            zatcainvoiceTypeCombo.Text = "All"

        End If

        themes()
        ' The four loaders run in sequence, and each one reads obj.dt right after its own gettable
        ' call, so each must consume its result before the next query runs.
        get_zatcasettings()
        clientData()
        zatcaIntegrationsData()

    End Sub
    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click

        searchData()

    End Sub
    Private Sub get_zatcasettings()

        obj.gettable("select [submitStartDate],[productNamelanguage]    FROM [zatca_settings]  where   " & GetCompanyBranchFilter("") & " ")

        If obj.dt.Rows.Count > 0 Then
            ' Only the first row is used, so the settings are taken as one row per company/branch.
            ' The from-date picker is reset to today whether or not a start date is stored.
            If Not IsDBNull(obj.dt.Rows(0).Item(0)) Then
                submitStartDate = Convert.ToDateTime(obj.dt.Rows(0).Item(0).ToString)
            Else
                submitStartDate = Date.Now
            End If
            fromdate.Value = Date.Now
            productlanguage = obj.dt.Rows(0).Item(1).ToString
        End If

    End Sub
    Private Sub zatcaIntegrationsData()
        obj.gettable("Select  [integrationType]  FROM [zatcaIntegration] where   " & GetCompanyBranchFilter("") & " ")

        If obj.dt.Rows.Count > 0 Then
            ZatcaIntegrationType = obj.dt.Rows(0).Item(0).ToString
        End If

    End Sub
    Private Sub searchData()
        obj.cmd.Parameters.Clear()

        ' The from value is cut to midnight of the picked day, while the to value keeps the
        ' picker's time of day. For example, a to-date picker showing 10:30 leaves out invoices
        ' stored later that same day.
        Dim fromDateValue As Date = Trim(fromdate.Value.Date.ToString)
        Dim toDateValue As Date = todate.Value.ToString
        obj.cmd.Parameters.AddWithValue("@fromDate", fromDateValue)
        obj.cmd.Parameters.AddWithValue("@toDate", toDateValue)


        ' The hidden code column is created on the first search and then only kept hidden. It is
        ' appended after the designer columns, so the nine positional values in Rows.Add below
        ' still fill the first nine columns.
        If Not records_Gridview.Columns.Contains("invoicezatcacode") Then
            Dim invoiceCodeCol As New DataGridViewTextBoxColumn()
            invoiceCodeCol.Name = "invoicezatcacode"
            invoiceCodeCol.HeaderText = "Invoice Zatca Code"
            invoiceCodeCol.Visible = False
            records_Gridview.Columns.Add(invoiceCodeCol)
        Else
            records_Gridview.Columns("invoicezatcacode").Visible = False
        End If

        records_Gridview.Rows.Clear()


        ' The join to zatca_settings is a LEFT JOIN, but the WHERE clause compares A.[date] with
        ' E.submitStartDate, so invoices with no matching settings row, or a null start date, are
        ' dropped. The extra filters are appended after the date range with AND, and ORDER BY is
        ' added last.
        Dim query As String = "
                    SELECT 
            A.[voucher_no]
           ,[invoice_type_EN],[invoice_type_ar]
           ,c.ledger_name ,c.ledger_name_ar
           ,[walkin_client]
           ,A.[date],
           A.[time],
FORMAT(A.net_amt , 'N2')  AS net_amt

           ,[clearancexmlDate]
,a.[status] AS [Status]
, [responseCode],c.[tax_no],a.[invoiceType],A.[invoicezatcacode]
        FROM [pihTable]  A 
	

        INNER JOIN [invoice_type] B ON A.inv_type = B.id 
        LEFT OUTER JOIN [account_ledger] C ON A.client = C.Id 
        LEFT OUTER JOIN [reportingClearanceTable] D ON A.voucher_no = D.voucher_no and A.[invoicezatcacode]=D.[invoicezatcacode]
      left outer join [zatca_settings] E on A.company=e.company where  A.[date]>= E.submitStartDate  and   " & GetCompanyBranchFilter("a") & " and 
        A.[date] >= @fromDate AND A.[date] <= @toDate
"





        Dim conditions As New List(Of String)

        If zatcainvoiceTypeCombo.Text <> "All" Then
            conditions.Add("a.[invoiceType]  = @invoiceType")
            obj.cmd.Parameters.AddWithValue("@invoiceType", zatcainvoiceTypeCombo.Text)
        End If

        ' Both Pending labels map to the stored literal 'Pending'. Any other selection, such as
        ' PASSED, CLEARED or Reject, is compared verbatim against a.[status].
        If statusCombo.Text <> "All" AndAlso statusCombo.Text <> "الكل" Then

            If Not String.IsNullOrEmpty(statusCombo.Text) Then

                If statusCombo.Text = "بانتظار الإرسال" OrElse statusCombo.Text = "Pending" Then
                    conditions.Add("a.[status] = 'Pending'")
                Else
                    conditions.Add("a.[status] = @status")
                    obj.cmd.Parameters.AddWithValue("@status", statusCombo.Text)
                End If
            End If


        End If
        ' The selected text is matched against both the English and the Arabic ledger name, so one
        ' condition works whichever name the combo shows.
        If Not String.IsNullOrEmpty(client_combobox.Text) Then
            conditions.Add("(c.[ledger_name] = @clientName OR c.[ledger_name_ar] = @clientName)")
            obj.cmd.Parameters.AddWithValue("@clientName", client_combobox.Text)
        End If

        ' This is a substring match: selecting "Ali" also returns walk-in names that merely
        ' contain "Ali". The empty first entry in this combo skips the filter entirely.
        If Not String.IsNullOrEmpty(wlakinclientCombo.Text) Then
            conditions.Add("[walkin_client]  LIKE N'%' + @walkinClient + N'%'")
            obj.cmd.Parameters.AddWithValue("@walkinClient", wlakinclientCombo.Text)
        End If

        If conditions.Count > 0 Then
            query &= " AND " & String.Join(" AND ", conditions)
        End If
        query &= " ORDER BY A.[date], A.[time] ASC"

        obj.gettable(query)


        If obj.dt.Rows.Count > 0 Then
            For dr As Integer = 0 To obj.dt.Rows.Count - 1
                Dim row = obj.dt.Rows(dr)
                Dim voucherNoValue As String = row("voucher_no").ToString()
                Dim invoicetype As String

                If language = "AR" Then
                    invoicetype = row("invoice_type_ar").ToString()
                Else
                    invoicetype = row("invoice_type_EN").ToString()
                End If

                Dim ledger_name As String = row("ledger_name").ToString().Trim()
                Dim ledger_name_ar As String = row("ledger_name_ar").ToString().Trim()
                Dim walkin_client As String = row("walkin_client").ToString().Trim()
                Dim clientDisplayName As String = ""

                If language = "AR" Then
                    clientDisplayName = If(ledger_name_ar <> "", ledger_name_ar, ledger_name)
                Else
                    clientDisplayName = If(ledger_name <> "", ledger_name, ledger_name_ar)
                End If

                ' A row counts as cash when the shown name is empty or matches a cash ledger name
                ' in either language. English names are compared ignoring case, Arabic names
                ' exactly, and both the display name and the raw names are checked.
                Dim isCashVoucher As Boolean =
   clientDisplayName = "" OrElse
   clientDisplayName.Equals("Cash A/c", StringComparison.OrdinalIgnoreCase) OrElse
   clientDisplayName.Equals("Cash", StringComparison.OrdinalIgnoreCase) OrElse
   clientDisplayName = "حساب نقدي" OrElse
   clientDisplayName = "النقدية" OrElse
ledger_name.Equals("Cash A/c", StringComparison.OrdinalIgnoreCase) OrElse
   ledger_name.Equals("Cash", StringComparison.OrdinalIgnoreCase) OrElse
   ledger_name_ar = "حساب نقدي" OrElse
   ledger_name_ar = "النقدية"

                Dim finalClientName As String = ""
                ' For cash rows the walk-in name is shown. When there is none, a cash label in the
                ' current language is shown instead, so the client cell is never left blank.
                If Not isCashVoucher Then
                    finalClientName = clientDisplayName
                Else
                    If walkin_client <> "" Then
                        finalClientName = walkin_client
                    Else
                        If language = "AR" Then
                            finalClientName = "حساب نقدي"
                        Else
                            finalClientName = "Cash A/c"
                        End If
                    End If
                End If


                Dim invDateText As String
                Dim datePart As Date
                Dim timePart As Date

                ' Validate and parse row("date") and row("time")
                If Date.TryParse(row("date").ToString(), datePart) AndAlso Date.TryParse(row("time").ToString(), timePart) Then
                    invDateText = ClassFormControls.FormatDate(datePart) & " " & timePart.ToString("HH:mm:ss")
                Else
                    invDateText = "Invalid Date/Time"
                End If

                Dim netAmountValue As String = row("net_amt").ToString()
                Dim submitDate As String
                Dim statusValue As String
                Dim responseCodeValue As String
                Dim invoicezatcacode As String
                Dim invoiceTypeZatca As String
                ' For pending rows, the submit date, status and response code cells all show the
                ' pending label in the current language, rather than whatever the database holds
                ' in those columns.
                If row("Status").ToString() = "Pending" OrElse row("Status").ToString() = "بانتظار الإرسال" Then
                    If language = "AR" Then
                        submitDate = "بانتظار الإرسال"
                        statusValue = "بانتظار الإرسال"
                        responseCodeValue = "بانتظار الإرسال"
                    Else
                        submitDate = "Pending"
                        statusValue = "Pending"
                        responseCodeValue = "Pending"
                    End If
                Else
                    submitDate = row("clearancexmlDate").ToString()
                    statusValue = row("Status").ToString()
                    responseCodeValue = row("responseCode").ToString()
                End If
                invoicezatcacode = row("invoicezatcacode").ToString()
                invoiceTypeZatca = row("invoiceType").ToString()

                ' The nine values are positional, so their order must match the designer column
                ' order. The hidden code is then set by name, because CalculateSummaryReport needs
                ' it.
                Dim rowIndex As Integer = records_Gridview.Rows.Add(
                voucherNoValue, invoicetype, invoiceTypeZatca, finalClientName, invDateText, netAmountValue, submitDate, statusValue, responseCodeValue)
                records_Gridview.Rows(rowIndex).Cells("invoicezatcacode").Value = invoicezatcacode

                ' Set row color based on status
                Dim currentRow = records_Gridview.Rows(rowIndex)
                ' Only PASSED/CLEARED and FAILED change the row colour. Every other status,
                ' including Pending and Reject, keeps the grid's default style.
                If statusValue = "PASSED" Or statusValue = "CLEARED" Then
                    currentRow.DefaultCellStyle.BackColor = Color.LightGreen
                ElseIf statusValue = "FAILED" Then
                    currentRow.DefaultCellStyle.BackColor = Color.Red
                End If
            Next
        End If

        ' Finalize the summary calculations
        CalculateSummaryReport()
    End Sub
    ''' <summary>
    ''' Classifies each visible grid row as a sale or a return and sums both. A row's kind is
    ''' decided by the hidden ZATCA code first: 381 is a return, and 388 or 383 is a sale. Only for
    ''' any other code do keyword matches in the ZATCA type column and then the invoice-type column
    ''' decide.
    ''' </summary>
    Private Sub CalculateSummaryReport()
        Dim salesCount As Integer = 0
        Dim salesTotalAmount As Decimal = 0

        Dim returnsCount As Integer = 0
        Dim returnsTotalAmount As Decimal = 0

        For Each row As DataGridViewRow In records_Gridview.Rows
            If row.IsNewRow Then Continue For

            Dim invZatcaCode As String = ""
            ' Each optional column is checked with Contains, and a missing column or null cell
            ' becomes an empty string. The Netamount column below is read without such a check, so
            ' the grid must have a column of that name.
            If records_Gridview.Columns.Contains("invoicezatcacode") Then
                invZatcaCode = If(row.Cells("invoicezatcacode").Value?.ToString().Trim(), "")
            End If

            Dim zatcaInvType As String = ""
            If records_Gridview.Columns.Contains("ZatcaInvoiceType") Then
                zatcaInvType = If(row.Cells("ZatcaInvoiceType").Value?.ToString().Trim(), "")
            End If

            Dim invTypeText As String = ""
            If records_Gridview.Columns.Contains("invType") Then
                invTypeText = If(row.Cells("invType").Value?.ToString().Trim(), "")
            End If

            ' The thousands separators from the SQL FORMAT are removed before parsing with the
            ' invariant culture. For example, "1,234.50" becomes 1234.50. A text that fails to
            ' parse leaves the amount at 0 rather than raising an error.
            Dim netAmountText As String = If(row.Cells("Netamount").Value?.ToString().Replace(",", "").Trim(), "0")
            Dim invoiceAmount As Decimal = 0
            Decimal.TryParse(netAmountText, NumberStyles.Any, CultureInfo.InvariantCulture, invoiceAmount)

            Dim isReturn As Boolean = False

            If invZatcaCode = "381" Then
                isReturn = True
            ElseIf invZatcaCode = "388" OrElse invZatcaCode = "383" Then
                isReturn = False
            Else
                If zatcaInvType.IndexOf("Credit Note", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                   zatcaInvType.IndexOf("Credit", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                   zatcaInvType.IndexOf("Return", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                   zatcaInvType.Contains("دائن") OrElse
                   zatcaInvType.Contains("مردود") OrElse
                   zatcaInvType.Contains("مرتجع") Then
                    isReturn = True

                ElseIf invTypeText.IndexOf("Credit Note", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                       invTypeText.IndexOf("Return", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                       invTypeText.Contains("دائن") OrElse
                       invTypeText.Contains("مردود") OrElse
                       invTypeText.Contains("مرتجع") Then
                    isReturn = True
                End If
            End If

            If isReturn Then
                returnsCount += 1
                ' Returns are added as absolute values, so a stored -50.00 and a stored 50.00 both
                ' add 50.00 to the return total. Sales keep their sign.
                returnsTotalAmount += Math.Abs(invoiceAmount)
            Else
                salesCount += 1
                salesTotalAmount += invoiceAmount
            End If

        Next

        No_of_Sales_txt.Text = salesCount.ToString()
        SalesAmount_txt.Text = salesTotalAmount.ToString("N2", CultureInfo.InvariantCulture)
        No_of_Sales_Returns_txt.Text = returnsCount.ToString()
        SalesReturnAmount_txt.Text = returnsTotalAmount.ToString("N2", CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Both language branches run the same query for active debtor and cash ledgers; only the bound
    ''' display and value column differs. SelectedIndex -1 leaves the combo text empty, so the first
    ''' search applies no client filter.
    ''' </summary>
    Private Sub clientData()
        If language = "AR" Then

            obj.gettable("SELECT   [ledger_name],[ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c') and  " & GetCompanyBranchFilter("a") & " ")
            obj.cmd.Parameters.Clear()

            client_combobox.DataSource = obj.dt
            client_combobox.DisplayMember = "ledger_name_ar"
            client_combobox.ValueMember = "ledger_name_ar"
            client_combobox.SelectedIndex = -1
        Else
            obj.gettable("SELECT   [ledger_name],[ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c') and  " & GetCompanyBranchFilter("a") & " ")
            obj.cmd.Parameters.Clear()

            client_combobox.DataSource = obj.dt
            client_combobox.DisplayMember = "ledger_name"
            client_combobox.ValueMember = "ledger_name"
            client_combobox.SelectedIndex = -1

        End If

        ' GROUP BY gives one entry per distinct non-empty walk-in name, in ascending order.
        obj.gettable("

            SELECT 
                 [walk_in_client] 
              FROM 
                  [Sales_invoice]
              WHERE 
                  [walk_in_client] <> '' and  " & GetCompanyBranchFilter("") & "
              GROUP BY 
                  [walk_in_client] 
              ORDER BY 
                 [walk_in_client]  ASC;
            ")

        obj.cmd.Parameters.Clear()

        '2.create_dt
        Dim dt_walkinClient As New DataTable

        '3.dt_column
        dt_walkinClient.Columns.Add("walk_in_client", GetType(String))

        '4.empty_row
        Dim empty_Row As DataRow = dt_walkinClient.NewRow
        empty_Row("walk_in_client") = ""
        dt_walkinClient.Rows.Add(empty_Row)

        '5.datarows_add
        For Each row As DataRow In obj.dt.Rows
            dt_walkinClient.ImportRow(row)
        Next

        wlakinclientCombo.DataSource = dt_walkinClient
        wlakinclientCombo.DisplayMember = "walk_in_client"
        wlakinclientCombo.ValueMember = "walk_in_client"
        wlakinclientCombo.SelectedIndex = 0
    End Sub
    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click

        Me.Close()
    End Sub

    Private Sub ZatcaSubmissionReportForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' On close the main form's button panel is shown again.
        ParentForm1_POS.mainBtn_panel.Visible = True
    End Sub


End Class
