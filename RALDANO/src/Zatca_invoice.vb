' Lists sales invoices and credit notes that are still pending submission to ZATCA and sends them
' through ComposeSignXMLUBL, either one row at a time from the Submit cell or as a batch of
' checked rows. Load copies session values from Class_sharedData, reads the submit settings and
' integration settings, and fills the client filters; searchData runs only when the integration
' status is 1. Each submission writes ClearanceStatus and ResponseCode back into its row and
' colours the row: LightGreen for PASSED or CLEARED, Red for FAILED. Orange and Blue rows are left
' out of batch submission and header toggling, and the Submit cell refuses them. All queries share
' one obj instance and read obj.dt straight after each gettable call, because the next query
' replaces those results.
Imports System.Data.SqlClient
Imports System.Globalization

Public Class Zatca_invoice
    ''' <summary>
    ''' Shared by every query in the form, so each caller reads obj.dt before any other gettable
    ''' call runs.
    ''' </summary>
    Dim obj As New Class1
    '----------------company data-------------------------------
    Dim id_number As String = ""
    ''' <summary>
    ''' One instance serves both the single-row path in CellContentClick and the batch path in
    ''' submitBtn_Click.
    ''' </summary>
    Dim zatcafunctionXmlCreation As New ZatcaXmlcreation
    ''' <summary>
    ''' Reset to empty before each submission and then set from the row's ZatcaInvoiceType text to
    ''' "Sales Invoice" or "Credit Note"; if it stays empty the row is not sent.
    ''' </summary>
    Dim Parent_Voucher As String
    '---new
    Dim InvoiceEditTableName As String
    Dim TransactionEditTableName As String
    Dim InvoiceTempTableName As String
    Dim TransactionTempTableName As String
    Dim InvoiceQRTempTableName As String
    ''' <summary>
    ''' Filled by zatcaIntegrationsData; Load loads rows and enables submitBtn only when it equals
    ''' 1, and it keeps its default of 0 when no settings row exists.
    ''' </summary>
    Dim ZatcaIntegrationStatus As Integer
    ''' <summary>
    ''' Passed unchanged as the first argument of every ComposeSignXMLUBL call.
    ''' </summary>
    Dim ZatcaIntegrationType As String = ""

    ''' <summary>
    ''' Taken from zatca_settings, or the current time when the column is NULL; the date filter in
    ''' searchData compares against the settings column in SQL, not this field.
    ''' </summary>
    Dim submitStartDate As DateTime
    Dim productlanguage As String = ""

    ''' <summary>
    ''' When it equals "AutoSubmit", get_zatcasettings hides every manual submission control.
    ''' </summary>
    Dim submitType As String = ""

    ''' <summary>
    ''' Session values copied from Class_sharedData in Load; language decides every "AR" or English
    ''' label in the form.
    ''' </summary>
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
    ''' Returns the company and branch condition that every query here appends after WHERE or AND;
    ''' pass "a" for joined queries that alias the table as A, and "" for single-table queries.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Applies the shared theme styles to the three buttons, the grid and the form header.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleGunaButton(submitBtn, "primary")
        ClassThemeManager.StyleGunaButton(searchbtn, "info")
        ClassThemeManager.StyleGunaButton(exitBtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Gives each known column a fixed pixel width and lets ClientName take the remaining space.
    ''' Each column is checked with Contains first, so a column that is missing is skipped. Any
    ''' exception is swallowed, so layout problems never stop Load or searchData. It runs again
    ''' after every reload because rebuilding the rows can reset sizing.
    ''' </summary>
    Private Sub ApplyGridResolutionOptimization()
        Try
            ' 1. selectAll column - fixed narrow width
            If records_Gridview.Columns.Contains("selectAll") Then
                ' The checkbox column stays narrow and ignores auto-sizing, matching the settings
                ' Load applies to the same column.
                With records_Gridview.Columns("selectAll")
                    .Width = 45
                    .MinimumWidth = 45
                    .Frozen = True ' Freeze first column so it's always visible when scrolling
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End With
            End If

            ' 2. Voucherno
            If records_Gridview.Columns.Contains("Voucherno") Then
                With records_Gridview.Columns("Voucherno")
                    .Width = 110
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End With
            End If

            ' 4. ZatcaInvoiceType
            If records_Gridview.Columns.Contains("ZatcaInvoiceType") Then
                With records_Gridview.Columns("ZatcaInvoiceType")
                    .Width = 135
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End With
            End If

            ' 6. invDate
            If records_Gridview.Columns.Contains("invDate") Then
                With records_Gridview.Columns("invDate")
                    .Width = 140
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End With
            End If

            ' 7. Netamount
            If records_Gridview.Columns.Contains("Netamount") Then
                With records_Gridview.Columns("Netamount")
                    .Width = 90
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End With
            End If

            ' 8. Submitteddate
            If records_Gridview.Columns.Contains("Submitteddate") Then
                With records_Gridview.Columns("Submitteddate")
                    .Width = 140
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End With
            End If

            ' 9. Status
            If records_Gridview.Columns.Contains("Status") Then
                With records_Gridview.Columns("Status")
                    .Width = 90
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End With
            End If

            ' 10. ResponseCode
            If records_Gridview.Columns.Contains("ResponseCode") Then
                With records_Gridview.Columns("ResponseCode")
                    .Width = 90
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End With
            End If

            ' 11. Submit
            If records_Gridview.Columns.Contains("Submit") Then
                With records_Gridview.Columns("Submit")
                    .Width = 75
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End With
            End If

            ' 3. ClientName - fill remaining space, but set minimum width to prevent collapsing
            If records_Gridview.Columns.Contains("ClientName") Then
                ' Set after the fixed columns so that Fill only shares out the width those columns
                ' leave; on a narrow form the 100-pixel minimum makes the grid scroll
                ' horizontally.
                With records_Gridview.Columns("ClientName")
                    .MinimumWidth = 100
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End With
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The order of steps matters. Session values come first because language drives the combo text
    ''' and grid tooltips. The hidden invoicezatcacode column must exist before searchData writes to
    ''' it. Settings may hide columns before rows are loaded. The integration status must be read
    ''' before deciding whether to load rows. When the status is not 1 the grid stays empty and
    ''' CalculateSummary shows zero counts and totals.
    ''' </summary>
    Private Sub Zatca_invoice_Load(sender As Object, e As EventArgs) Handles Me.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id


        ' Hide the status column inside TableLayoutPanel1
        TableLayoutPanel1.ColumnStyles(1).SizeType = SizeType.Absolute
        ' A zero absolute width hides the status filter cell; the combo only carries the Pending
        ' label, because searchData filters on 'Pending' in the SQL itself.
        TableLayoutPanel1.ColumnStyles(1).Width = 0
        statusCombo.Items.Clear()
        If language = "AR" Then
            statusCombo.Items.Add("بانتظار الإرسال")
            statusCombo.Text = "بانتظار الإرسال"
        Else
            statusCombo.Items.Add("Pending")
            statusCombo.Text = "Pending"
        End If


        ' "All" is the value searchData treats as no invoice-type filter.
        zatcainvoiceTypeCombo.Text = "All"

        themes()

        ' First, ensure the invoicezatcacode column exists
        If Not records_Gridview.Columns.Contains("invoicezatcacode") Then
            ' This hidden column carries each row's invoicezatcacode, which CalculateSummary uses
            ' to tell returns from sales; searchData runs the same check because it can be called
            ' without Load.
            Dim hiddenColumn = New DataGridViewTextBoxColumn()
            hiddenColumn.Name = "invoicezatcacode"
            hiddenColumn.HeaderText = "Invoice Zatca Code"
            hiddenColumn.Visible = False
            records_Gridview.Columns.Add(hiddenColumn)

        Else
            records_Gridview.Columns("invoicezatcacode").Visible = False

        End If
        ' The grid is editable but every column except selectAll is read-only, so the row
        ' checkboxes are the only cells a user can change.
        records_Gridview.ReadOnly = False
        For Each col As DataGridViewColumn In records_Gridview.Columns
            If col.Name = "selectAll" Then
                col.ReadOnly = False
                col.Width = 45
                col.MinimumWidth = 45
                col.Frozen = True
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col.HeaderText = ""
                col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                If language = "AR" Then
                    col.HeaderCell.ToolTipText = "تحديد الكل / إلغاء تحديد الكل"
                Else
                    col.HeaderCell.ToolTipText = "Select All / Deselect All"
                End If
            Else
                col.ReadOnly = True
            End If
        Next
        ' With EditOnEnter one click puts a checkbox in edit mode; CurrentCellDirtyStateChanged
        ' then commits it at once, so the value is readable straight away.
        records_Gridview.EditMode = DataGridViewEditMode.EditOnEnter
        ApplyGridResolutionOptimization()
        get_zatcasettings()
        clientData()

        zatcaIntegrationsData()
        If ZatcaIntegrationStatus = 1 Then
            searchData()
            submitBtn.Enabled = True
        Else
            CalculateSummary()
        End If
    End Sub

    ''' <summary>
    ''' Reads only the first settings row for this company and branch; with no row, submitType stays
    ''' empty and the manual submit controls remain visible.
    ''' </summary>
    Private Sub get_zatcasettings()
        obj.gettable("select [submittype],[submitStartDate],[productNamelanguage]    FROM [zatca_settings] where " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then

            submitType = obj.dt.Rows(0)(0).ToString
            If Not IsDBNull(obj.dt.Rows(0)(1)) Then
                ' The value is converted through its text form, so Convert.ToDateTime parses it
                ' with the current culture.
                submitStartDate = Convert.ToDateTime(obj.dt.Rows(0)(1).ToString)
            Else
                submitStartDate = DateTime.Now
            End If
            productlanguage = obj.dt.Rows(0)(2).ToString

            ' Any other submitType value leaves the Submit column, checkbox column and button as
            ' the designer set them.
            If submitType = "AutoSubmit" Then
                ' if this setting in zatca is on  will hide the submit column
                records_Gridview.Columns.Item("Submit").Visible = False
                records_Gridview.Columns.Item("selectAll").Visible = False
                submitBtn.Visible = False
            End If

        End If


    End Sub
    ''' <summary>
    ''' Takes the first zatcaIntegration row for this company and branch; with no row, both fields
    ''' keep their defaults.
    ''' </summary>
    Private Sub zatcaIntegrationsData()
        obj.gettable("Select  [integrationstatus]  ,[integrationType]  FROM [zatcaIntegration] where " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            ZatcaIntegrationStatus = CInt(obj.dt.Rows(0)(0).ToString())
            ZatcaIntegrationType = obj.dt.Rows(0)(1).ToString()
        End If
    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works in two passes over the grid: the first counts checked rows, to reject an empty
    ''' selection and size the progress bar; the second submits the eligible rows. EndEdit comes
    ''' first so that a checkbox still in edit mode is counted with its new value.
    ''' </summary>
    Private Sub submitBtn_Click(sender As Object, e As EventArgs) Handles submitBtn.Click
        Try
            ' Ensure any active edits are committed (especially checkbox values)
            records_Gridview.EndEdit()

            Dim selectedCount As Integer = 0
            For Each row As DataGridViewRow In records_Gridview.Rows
                If Not row.IsNewRow Then
                    ' If(..., False) treats a checkbox cell that was never set (Nothing) as
                    ' unchecked.
                    Dim isSelected As Boolean = Convert.ToBoolean(If(row.Cells("selectAll").Value, False))
                    If isSelected Then selectedCount += 1
                End If
            Next

            If selectedCount = 0 Then
                If language = "AR" Then
                    MessageBox.Show("يرجى تحديد فاتورة واحدة على الأقل للمتابعة.", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("Please select at least one invoice to submit.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Exit Sub
            End If

            ' Setup progress bar
            Guna2ProgressBar1.Value = 0
            ' The maximum equals the number of checked rows, but rows skipped further down (blank
            ' voucher, already PASSED or CLEARED, Orange or Blue) do not advance the bar. For
            ' example, 5 checked rows with 1 already CLEARED leave the bar at 4 of 5 before it is
            ' hidden.
            Guna2ProgressBar1.Maximum = Math.Max(1, selectedCount)
            Guna2ProgressBar1.Visible = True
            Guna2ProgressBar1.Style = ProgressBarStyle.Continuous


            Dim processed As Integer = 0
            ' Disabled for the whole loop so a second click cannot start another batch; Finally
            ' re-enables it even when an exception escapes.
            submitBtn.Enabled = False

            For Each row As DataGridViewRow In records_Gridview.Rows
                Try
                    If row.IsNewRow Then Continue For
                    Dim isSelected As Boolean = Convert.ToBoolean(If(row.Cells("selectAll").Value, False))
                    If Not isSelected Then Continue For

                    Dim vnoCell = row.Cells("Voucherno").Value
                    Dim vno As String = If(vnoCell IsNot Nothing, vnoCell.ToString(), "")
                    If String.IsNullOrWhiteSpace(vno) Then Continue For

                    Dim statusStr As String = If(row.Cells("Status").Value IsNot Nothing, row.Cells("Status").Value.ToString(), "")
                    ' Rows already accepted are skipped even when checked, so a re-run never sends
                    ' them twice.
                    If statusStr = "PASSED" OrElse statusStr = "CLEARED" Then Continue For

                    Dim bg = row.DefaultCellStyle.BackColor
                    ' Orange and Blue rows are excluded by the same rule used in
                    ' GetHeaderCheckState, ToggleAllPendingInvoices and the Submit cell.
                    If bg = Color.Orange OrElse bg = Color.Blue Then Continue For

                    Dim vType As String = If(row.Cells("ZatcaInvoiceType").Value?.ToString(), "")
                    Parent_Voucher = ""
                    ' Maps the grid text to the parent voucher kind, for example "Simplified
                    ' Credit Note" to "Credit Note". Any other text leaves Parent_Voucher empty,
                    ' so the row is not sent but still advances the progress bar.
                    If vType = "Standard Invoice" Or vType = "Simplified Invoice" Then
                        Parent_Voucher = "Sales Invoice"
                    ElseIf vType = "Standard Credit Note" Or vType = "Simplified Credit Note" Then
                        Parent_Voucher = "Credit Note"
                    End If

                    If Not String.IsNullOrEmpty(Parent_Voucher) AndAlso Not String.IsNullOrEmpty(vno) Then
                        ' A result of Nothing is recorded as FAILED below; otherwise the returned
                        ' ClearanceStatus and ResponseCode are copied into the row.
                        Dim zatcaResult = zatcafunctionXmlCreation.ComposeSignXMLUBL(ZatcaIntegrationType, vno, Parent_Voucher)
                        ' Always set Submitteddate for consistency, whether zatcaResult is Nothing or not
                        row.Cells("Submitteddate").Value = DateTime.Now

                        If zatcaResult IsNot Nothing Then
                            row.Cells("Status").Value = zatcaResult.ClearanceStatus
                            row.Cells("ResponseCode").Value = zatcaResult.ResponseCode
                            Select Case zatcaResult.ClearanceStatus
                                Case "PASSED", "CLEARED"
                                    row.DefaultCellStyle.BackColor = Color.LightGreen
                                    ' The checkbox of an accepted row is cleared so it no longer
                                    ' counts as a selection.
                                    row.Cells("selectAll").Value = False
                                Case "FAILED"
                                    row.DefaultCellStyle.BackColor = Color.Red
                                ' Any status other than PASSED, CLEARED or FAILED resets the row
                                ' to White.
                                Case Else
                                    row.DefaultCellStyle.BackColor = Color.White
                            End Select
                        Else
                            row.Cells("Status").Value = "FAILED"
                            row.DefaultCellStyle.BackColor = Color.Red
                        End If
                    End If

                    processed += 1
                    If processed <= Guna2ProgressBar1.Maximum Then
                        Guna2ProgressBar1.Value = processed
                    End If
                Catch inner As Exception
                    Try
                        row.Cells("Submitteddate").Value = DateTime.Now
                        row.Cells("Status").Value = "FAILED"
                        row.Cells("ResponseCode").Value = inner.Message
                        row.DefaultCellStyle.BackColor = Color.Red
                    Catch
                    End Try
                    processed += 1
                    If processed <= Guna2ProgressBar1.Maximum Then
                        Guna2ProgressBar1.Value = processed
                    End If
                End Try
            Next

            ' Success message
            If language = "AR" Then
                ' The same message is shown whatever status each row received; the per-row results
                ' are visible in the grid colours only until searchData reloads.
                MessageBox.Show("تم إرسال الفاتورة بنجاح إلى zatca", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Invoice submitted successfully to zatca", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' The reload replaces the in-grid results with a fresh query of pending rows, so rows
            ' the database no longer marks Pending drop out of the list.
            searchData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            submitBtn.Enabled = True
            Guna2ProgressBar1.Visible = False
        End Try
    End Sub

    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        searchData()
    End Sub


    ''' <summary>
    ''' Rebuilds the grid from the database. It builds the SQL with the current filters, maps each
    ''' result row to display values and adds it to the grid, then resets layout and scroll
    ''' position, repaints the header checkbox and recomputes the summary. Every previous checkbox
    ''' selection and row colour is lost.
    ''' </summary>
    Private Sub searchData()
        ' Clears parameters left on the shared command; this query puts its filter values inline
        ' and adds none.
        obj.cmd.Parameters.Clear()
        Dim invNbr As String
        Dim invTypeCode As String
        Dim invcodetype As String
        Dim client As String
        Dim date_time As String
        Dim netAmountText As String
        Dim clearancexmlDate As String
        Dim Status As String
        Dim responseCodeText As String
        If Not records_Gridview.Columns.Contains("invoicezatcacode") Then
            ' Create the hidden invoicezatcacode column
            Dim hiddenColumn = New DataGridViewTextBoxColumn()
            hiddenColumn.Name = "invoicezatcacode"
            hiddenColumn.HeaderText = "Invoice Zatca Code"
            hiddenColumn.Visible = False
            records_Gridview.Columns.Add(hiddenColumn)
        Else
            'if exist make it invisible
            records_Gridview.Columns("invoicezatcacode").Visible = False

        End If
        ' Clearing the rows here discards checkbox state and colours before the new rows are
        ' added.
        records_Gridview.Rows.Clear()
        ' The zatca_settings join is LEFT OUTER, but A.[date] >= E.submitStartDate in WHERE is not
        ' true when E has no matching row or a NULL start date. Such invoices are therefore
        ' excluded, just as with an inner join. Only rows with status 'Pending' are returned.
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
, [responseCode],c.[tax_no],a.[invoiceType],a.[invoicezatcacode]
        FROM [pihTable]  A 
	

        INNER JOIN [invoice_type] B ON A.inv_type = B.id 
        LEFT OUTER JOIN [account_ledger] C ON A.client = C.Id 
        LEFT OUTER JOIN [reportingClearanceTable] D ON A.voucher_no = D.voucher_no and A.[invoicezatcacode]=D.[invoicezatcacode]
      left outer join [zatca_settings] E on A.company=e.company where  A.[date]>= E.submitStartDate  and a.[status]='Pending' and " & GetCompanyBranchFilter("a") & " 
   "

        ' Each optional filter becomes one condition, and they are ANDed onto the base WHERE
        ' clause.
        Dim filters As New List(Of String)

        If zatcainvoiceTypeCombo.Text <> "All" Then
            ' Single quotes are doubled for the SQL literal, so a combo value of A'B becomes
            ' N'A''B'.
            filters.Add("a.[invoiceType]  = N'" & zatcainvoiceTypeCombo.Text.Replace("'", "''") & "'")
        End If

        If Not String.IsNullOrEmpty(client_combobox.Text) Then
            ' Matches either the English or the Arabic ledger name exactly, because the client
            ' combo shows one or the other depending on language.
            filters.Add("(c.[ledger_name] = N'" & client_combobox.Text.Replace("'", "''") & "' OR c.[ledger_name_ar] = N'" & client_combobox.Text.Replace("'", "''") & "')")
        End If

        If Not String.IsNullOrEmpty(wlakinclientCombo.Text) Then
            ' A partial match with wildcards on both sides; the empty first item of the walk-in
            ' combo means no filter.
            filters.Add("[walkin_client]  LIKE N'%" & wlakinclientCombo.Text.Replace("'", "''") & "%'")
        End If

        If filters.Count > 0 Then
            query += " AND " & String.Join(" AND ", filters)
        End If

        ' Rows come back oldest first, by date and then by time.
        query += "ORDER BY A.[date], A.[time] ASC"
        obj.gettable(query)

        If obj.dt.Rows.Count > 0 Then
            For r As Integer = 0 To obj.dt.Rows.Count - 1

                Dim row As DataRow = obj.dt.Rows(r)
                invNbr = row("voucher_no").ToString()
                ' The displayed invoice type name follows the UI language.
                If language = "AR" Then
                    invTypeCode = row("invoice_type_ar").ToString()
                Else
                    invTypeCode = row("invoice_type_EN").ToString()
                End If

                ' Trimmed names feed both the language fallback and the cash-account check below;
                ' a LEFT JOIN with no ledger gives empty strings here.
                Dim ledgerNameEn As String = row("ledger_name").ToString().Trim()
                Dim ledgerNameAr As String = row("ledger_name_ar").ToString().Trim()
                Dim walkinClientVal As String = row("walkin_client").ToString().Trim()

                ' Variables
                Dim resolvedClientName As String = ""
                Dim isCashVoucher As Boolean

                ' Logic: determine correct language name
                If language = "AR" Then
                    ' The name in the UI language is preferred, and the other language is used
                    ' when it is empty.
                    resolvedClientName = If(ledgerNameAr <> "", ledgerNameAr, ledgerNameEn)
                Else
                    resolvedClientName = If(ledgerNameEn <> "", ledgerNameEn, ledgerNameAr)
                End If

                ' Logic: if it's a cash account, use walk-in client
                isCashVoucher = Not (resolvedClientName <> "" AndAlso
                    Not resolvedClientName.Equals("Cash A/c", StringComparison.OrdinalIgnoreCase) AndAlso
                    Not resolvedClientName.Equals("Cash", StringComparison.OrdinalIgnoreCase) AndAlso
                    resolvedClientName <> "حساب نقدي" AndAlso resolvedClientName <> "النقدية" AndAlso
                    Not ledgerNameEn.Equals("Cash A/c", StringComparison.OrdinalIgnoreCase) AndAlso
                    Not ledgerNameEn.Equals("Cash", StringComparison.OrdinalIgnoreCase) AndAlso
                    ledgerNameAr <> "حساب نقدي") OrElse
                   ledgerNameAr = "النقدية"

                ' isCashVoucher is true when the resolved name is empty, or when the resolved
                ' name, the English ledger name or the Arabic ledger name equals one of the cash
                ' account names. For example, with the English UI, ledger "Cash A/c" and walk-in
                ' "X", the grid shows "X". With no ledger and no walk-in name it shows the
                ' localized cash label.
                If isCashVoucher Then
                    If walkinClientVal <> "" Then
                        client = walkinClientVal
                    Else
                        client = If(language = "AR", "حساب نقدي", "Cash A/c")
                    End If
                Else
                    client = resolvedClientName
                End If

                Dim datePart As Date
                Dim timePart As DateTime

                ' Date and time are stored separately; both must parse, and the display joins
                ' FormatDate's output with a 24-hour time such as 14:05:09.
                If Date.TryParse(row("date").ToString(), datePart) AndAlso DateTime.TryParse(row("time").ToString(), timePart) Then
                    date_time = ClassFormControls.FormatDate(datePart) & " " & timePart.ToString("HH:mm:ss")
                Else
                    date_time = "Invalid Date/Time"
                End If

                ' Already formatted by SQL FORMAT 'N2' with thousands separators, for example
                ' "1,234.50"; CalculateSummary removes the commas before parsing.
                netAmountText = row("net_amt").ToString()

                ' Pending rows show the localized pending label in the Submitteddate, Status and
                ' ResponseCode columns instead of stored values.
                If row("Status").ToString() = "Pending" Then
                    If language = "AR" Then
                        clearancexmlDate = "بانتظار الإرسال"
                        Status = "بانتظار الإرسال"
                        responseCodeText = "بانتظار الإرسال"
                    Else
                        clearancexmlDate = "Pending"
                        Status = "Pending"
                        responseCodeText = "Pending"
                    End If

                Else
                    clearancexmlDate = row("clearancexmlDate").ToString()

                    Status = row("Status").ToString()
                    responseCodeText = row("responseCode").ToString()
                End If


                ' This text, such as "Standard Invoice", is what the submit paths compare against
                ' when they choose Parent_Voucher.
                invcodetype = row("invoiceType").ToString()
                Dim invoicezatcacode = row("invoicezatcacode").ToString()
                ' The values passed to Rows.Add fill grid columns by position, so their order must
                ' match the column order from selectAll through Submit.
                Dim localizedSubmitText As String
                If language = "AR" Then
                    localizedSubmitText = "إرسال"
                Else
                    localizedSubmitText = "Submit"
                End If
                ' Add each row to the DataGridView
                Dim index As Integer = records_Gridview.Rows.Add(
                    False,
                    invNbr,
                    invTypeCode,
                    invcodetype, ' Use invcodetype
                    client,
                    date_time,
                    netAmountText,
                    clearancexmlDate,
                    Status,
                    responseCodeText,
                    localizedSubmitText
                )

                ' Store the ZATCA invoice code in the hidden column
                records_Gridview.Rows(index).Cells("invoicezatcacode").Value = invoicezatcacode

                ' The hidden code column is filled by name rather than by position; only PASSED,
                ' CLEARED and FAILED rows get a colour, and pending rows keep the default
                ' background.
                With records_Gridview.Rows(index)
                    If Status = "PASSED" Or Status = "CLEARED" Then
                        .DefaultCellStyle.BackColor = Color.LightGreen
                    ElseIf Status = "FAILED" Then
                        .DefaultCellStyle.BackColor = Color.Red
                    End If
                End With
            Next
        End If
        ' Ensure all changes (including checkbox values) are committed
        records_Gridview.EndEdit()
        ' Runs after the rows are in place so the fixed widths and the Fill column apply to the
        ' new content.
        ApplyGridResolutionOptimization()

        ' Ensure horizontal scroll starts from the beginning (first column visible)
        Try
            ' Brings the view back to the first column when a previous scroll position survives
            ' the reload.
            If records_Gridview.HorizontalScrollingOffset > 0 Then
                records_Gridview.HorizontalScrollingOffset = 0
            End If
        Catch
            ' Ignore if property is not accessible
        End Try

        ' Set current cell to first column to ensure proper focus and scroll position
        ' Use Voucherno instead of selectAll to ensure first column is always visible
        If records_Gridview.Rows.Count > 0 AndAlso records_Gridview.Columns.Contains("Voucherno") Then
            ' Under EditOnEnter, making a checkbox cell current would put it in edit mode; a
            ' Voucherno cell avoids that.
            records_Gridview.CurrentCell = records_Gridview.Rows(0).Cells("Voucherno")
        End If

        ' Keep header checkbox in sync (but don't auto-check boxes)
        If records_Gridview.Columns.Contains("selectAll") Then
            ' Column index with row -1 repaints only the header cell, and CellPainting recomputes
            ' the header state from the new rows.
            records_Gridview.InvalidateCell(records_Gridview.Columns("selectAll").Index, -1)
        End If
        CalculateSummary()

    End Sub

    ''' <summary>
    ''' Totals come from the rows in the grid, not from the database, so they follow the current
    ''' filters. For example, a code 388 row of "1,000.00" and a code 381 row of "-200.00" give 1
    ''' sale totalling 1,000.00 and 1 return totalling 200.00. A row whose amount does not parse is
    ''' still counted, with 0 added to the total.
    ''' </summary>
    Private Sub CalculateSummary()
        ' Initialize counters and totals
        Dim salesCount As Integer = 0
        Dim salesTotal As Decimal = 0
        Dim salesReturnCount As Integer = 0
        Dim salesReturnTotal As Decimal = 0

        ' Iterate through each row in the gridview
        For Each row As DataGridViewRow In records_Gridview.Rows
            ' Skip empty rows
            If row.IsNewRow Then
                Continue For
            End If

            ' Get the invoice zatca code and net amount
            ' Trim to handle any leading/trailing whitespace
            Dim invoiceZatcaCode As String = ""
            ' A missing column or an empty cell leaves the code empty, and the row is counted as a
            ' sale.
            If records_Gridview.Columns.Contains("invoicezatcacode") AndAlso row.Cells("invoicezatcacode").Value IsNot Nothing Then
                invoiceZatcaCode = row.Cells("invoicezatcacode").Value.ToString().Trim()
            End If
            Dim netAmountStr As String = If(row.Cells("Netamount").Value IsNot Nothing,
                                            row.Cells("Netamount").Value.ToString().Replace(",", "").Trim(),
                                            "0")
            Dim netAmountValue As Decimal = 0
            ' Parsing with the invariant culture after the commas are removed turns "1,234.50"
            ' into 1234.50 whatever the machine's culture is.
            Decimal.TryParse(netAmountStr, NumberStyles.Any, CultureInfo.InvariantCulture, netAmountValue)

            ' Code 381 counts as a sales return; all other codes count as sales
            Dim isSalesReturn As Boolean = False

            ' Check for Credit Note codes (Sales Returns)
            If invoiceZatcaCode = "381" Then
                ' Only code 381 counts as a return; 388, 383, empty codes and any other code all
                ' fall through to the sales branch.
                isSalesReturn = True
            ElseIf invoiceZatcaCode = "388" OrElse invoiceZatcaCode = "383" Then
                isSalesReturn = False
            End If

            ' Increment counts and totals based on categorization
            If isSalesReturn Then
                ' Returns are added as absolute values, so negative and positive amounts both
                ' raise the return total.
                salesReturnCount += 1
                salesReturnTotal += Math.Abs(netAmountValue) ' Use absolute value for returns
            Else
                salesCount += 1
                salesTotal += netAmountValue
            End If
        Next

        ' Update TextBoxes with formatted values
        No_of_Sales_txt.Text = salesCount.ToString()
        ' Totals are printed with the invariant N2 format, for example 1234.5 becomes 1,234.50.
        SalesAmount_txt.Text = salesTotal.ToString("N2", CultureInfo.InvariantCulture)
        No_of_Sales_Returns_txt.Text = salesReturnCount.ToString()
        SalesReturnAmount_txt.Text = salesReturnTotal.ToString("N2", CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Fills the two client filters. The ledger list is active accounts under the debtors group
    ''' plus the cash ledger; both branches run the same query and differ only in which name column
    ''' they display and return. The walk-in list holds the distinct non-empty walk-in names from
    ''' sales invoices, after a blank first entry that means no filter.
    ''' </summary>
    Private Sub clientData()
        If language = "AR" Then
            ' The ledger combo binds directly to obj.dt; SelectedIndex -1 leaves its text empty,
            ' so searchData adds no client filter at first.
            obj.gettable("SELECT   [ledger_name],[ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c') and " & GetCompanyBranchFilter("a") & " ")
            obj.cmd.Parameters.Clear()
            client_combobox.DataSource = obj.dt
            client_combobox.DisplayMember = "ledger_name_ar"
            client_combobox.ValueMember = "ledger_name_ar"
            client_combobox.SelectedIndex = -1
        Else
            obj.gettable("SELECT   [ledger_name],[ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c') and " & GetCompanyBranchFilter("a") & " ")
            obj.cmd.Parameters.Clear()
            client_combobox.DataSource = obj.dt
            client_combobox.DisplayMember = "ledger_name"
            client_combobox.ValueMember = "ledger_name"
            client_combobox.SelectedIndex = -1
        End If
        ' Query to retrieve walk-in clients
        obj.gettable("

            SELECT 
                 [walk_in_client] 
              FROM 
                  [Sales_invoice]
              WHERE 
                  [walk_in_client] <> '' and " & GetCompanyBranchFilter("") & " 
              GROUP BY 
                  [walk_in_client] 
              ORDER BY 
                 [walk_in_client]  ASC;
            ")
        ' Clears any parameters left on the shared command after the query.
        obj.cmd.Parameters.Clear()

        ' Add an empty row
        Dim emptyRow As DataTable = New DataTable()
        ' A new one-column table lets the blank choice sit before the database rows, and ImportRow
        ' copies the rows into it so the combo does not depend on obj.dt afterwards.
        emptyRow.Columns.Add("walk_in_client", GetType(String))
        Dim newRow As DataRow = emptyRow.NewRow()
        newRow("walk_in_client") = ""
        emptyRow.Rows.Add(newRow)

        ' Import existing rows from obj.dt into emptyRow
        For Each row As DataRow In obj.dt.Rows
            emptyRow.ImportRow(row)
        Next
        ' Set the data source for combo box walk-in client
        wlakinclientCombo.DataSource = emptyRow
        wlakinclientCombo.DisplayMember = "walk_in_client"
        wlakinclientCombo.ValueMember = "walk_in_client"
        ' Set the selected index to the first item (empty string)
        wlakinclientCombo.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Mouse state for the header checkbox: set by the enter, leave, down and up handlers and read
    ''' by CellPainting to pick the hot or pressed look.
    ''' </summary>
    Private isHeaderCellHot As Boolean = False
    Private isHeaderCellPressed As Boolean = False

    ''' <summary>
    ''' RowIndex &gt;= 0 ignores header clicks, which ColumnHeaderMouseClick handles. A checkbox
    ''' click is committed at once. A click on the Submit cell sends that one row after checking its
    ''' status and colour, and updates the row in place without reloading the grid or the summary.
    ''' </summary>
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

            ' Now get the clicked column
            If records_Gridview.Columns(e.ColumnIndex).Name = "selectAll" Then
                ' Commit the edit first before checking value
                records_Gridview.CommitEdit(DataGridViewDataErrorContexts.Commit)
                records_Gridview.EndEdit()
            End If

            If records_Gridview.Columns(e.ColumnIndex).Name = "Submit" Then
                Try

                    ' A PASSED or CLEARED row is not sent again; the user only sees a message.
                    If records_Gridview.Rows(e.RowIndex).Cells("Status").Value.ToString = "PASSED" Or records_Gridview.Rows(e.RowIndex).Cells("Status").Value.ToString = "CLEARED" Then
                        If language = "AR" Then
                            MsgBox("تم الإرسال مسبقاً")
                        Else
                            MsgBox("Already Submitted")
                        End If


                    Else
                        ' Check if the row background color is orange
                        If records_Gridview.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Orange Then
                            ' Display the following message if the background color is orange
                            If language = "AR" Then
                                ' Orange and Blue rows stop here with a validation message,
                                ' matching the rows the batch path skips.
                                MessageBox.Show("تفاصيل العميل غير مكتملة.", "خطأ في التحقق", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Enter Customer Details Missing.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                            Exit Sub
                        ElseIf records_Gridview.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Blue Then
                            ' Display the following message if the background color is blue
                            If language = "AR" Then
                                MessageBox.Show("اسم المنتج يجب أن يحتوي على أحرف.", "خطأ في التحقق", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Product Name Should be required in character.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                            Exit Sub
                        End If


                        ' Uses the same type-to-parent mapping as the batch path; an unrecognized
                        ' type ends the handler without sending.
                        Parent_Voucher = ""
                        If records_Gridview.Rows(e.RowIndex).Cells("ZatcaInvoiceType").Value.ToString = "Standard Invoice" Or records_Gridview.Rows(e.RowIndex).Cells("ZatcaInvoiceType").Value.ToString = "Simplified Invoice" Then
                            Parent_Voucher = "Sales Invoice"
                        ElseIf records_Gridview.Rows(e.RowIndex).Cells("ZatcaInvoiceType").Value.ToString = "Standard Credit Note" Or records_Gridview.Rows(e.RowIndex).Cells("ZatcaInvoiceType").Value.ToString = "Simplified Credit Note" Then

                            Parent_Voucher = "Credit Note"
                        End If
                        If String.IsNullOrEmpty(Parent_Voucher) Then Exit Sub
                        Dim vno As String = CStr(records_Gridview.Rows(e.RowIndex).Cells("Voucherno").Value)
                        ' Status, response code and colour follow the same rules as the batch
                        ' path, but the row checkbox is left unchanged.
                        Dim zatcaResult = zatcafunctionXmlCreation.ComposeSignXMLUBL(ZatcaIntegrationType, vno, Parent_Voucher)
                        records_Gridview.Rows(e.RowIndex).Cells("Submitteddate").Value = DateTime.Now
                        records_Gridview.Rows(e.RowIndex).Cells("Status").Value = zatcaResult.ClearanceStatus
                        records_Gridview.Rows(e.RowIndex).Cells("ResponseCode").Value = zatcaResult.ResponseCode


                        ' Update the row color based on the status of the Clearance
                        Select Case zatcaResult.ClearanceStatus
                            Case "PASSED", "CLEARED"
                                records_Gridview.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightGreen
                            Case "FAILED"
                                records_Gridview.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Red
                            Case Else
                                records_Gridview.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                        End Select


                    End If


                Catch ex As Exception
                    ' Any exception, including one thrown by the submission call, is shown as a
                    ' message and the row keeps its previous values.
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

        End If

    End Sub

    ' Determine header checkbox state based on rows still pending submission
    Private Function GetHeaderCheckState() As CheckState
        ' Counts eligible rows (not PASSED or CLEARED, not Orange or Blue) and how many are
        ' checked. For example, 4 eligible with 2 checked gives Indeterminate, 4 of 4 gives
        ' Checked, and 0 eligible or 0 checked gives Unchecked. It runs on every header repaint,
        ' and any exception falls back to Unchecked.
        Try
            Dim totalPendingSendRows As Integer = 0
            Dim checkedPendingSendRows As Integer = 0

            For Each row As DataGridViewRow In records_Gridview.Rows
                If row.IsNewRow Then
                    Continue For
                End If

                ' A status of Nothing compares unequal to both strings, so a row with an empty
                ' status counts as eligible.
                Dim statusValue As String = row.Cells("Status").Value?.ToString()
                Dim isPendingSend As Boolean = statusValue <> "PASSED" AndAlso
                                               statusValue <> "CLEARED" AndAlso
                                               row.DefaultCellStyle.BackColor <> Color.Orange AndAlso
                                               row.DefaultCellStyle.BackColor <> Color.Blue

                If isPendingSend Then
                    totalPendingSendRows += 1
                    Dim isChecked As Boolean = Convert.ToBoolean(If(row.Cells("selectAll").Value, False))
                    If isChecked Then
                        checkedPendingSendRows += 1
                    End If
                End If
            Next

            If totalPendingSendRows = 0 OrElse checkedPendingSendRows = 0 Then
                Return CheckState.Unchecked
            ElseIf checkedPendingSendRows = totalPendingSendRows Then
                Return CheckState.Checked
            Else
                Return CheckState.Indeterminate
            End If
        Catch ex As Exception
            Return CheckState.Unchecked
        End Try
    End Function

    ' Toggle all Pending Send invoices (not PASSED) based on current header state
    Private Sub ToggleAllPendingInvoices()
        ' Moves the current cell off the checkbox column first so the header click does not also
        ' toggle the row checkbox being edited.
        Try
            ' First, commit any pending edits and move focus away from checkboxes
            records_Gridview.EndEdit()
            If records_Gridview.CurrentCell IsNot Nothing AndAlso
               records_Gridview.CurrentCell.OwningColumn.Name = "selectAll" Then
                ' Move focus to another column to prevent multiple click events
                If records_Gridview.Columns.Contains("Voucherno") Then
                    records_Gridview.CurrentCell = records_Gridview.CurrentRow.Cells("Voucherno")
                Else
                    records_Gridview.CurrentCell = Nothing
                End If
            End If

            ' From Unchecked or Indeterminate every eligible row becomes checked; only from
            ' Checked are they all cleared.
            Dim currentHeaderState As CheckState = GetHeaderCheckState()
            ' If header is fully checked, uncheck all; otherwise check all eligible rows
            Dim newValue As Boolean = (currentHeaderState <> CheckState.Checked)

            For Each row As DataGridViewRow In records_Gridview.Rows
                If row.IsNewRow Then
                    Continue For
                End If
                Dim statusValue As String = row.Cells("Status").Value?.ToString()
                Dim isPendingSend As Boolean = statusValue <> "PASSED" AndAlso
                                               statusValue <> "CLEARED" AndAlso
                                               row.DefaultCellStyle.BackColor <> Color.Orange AndAlso
                                               row.DefaultCellStyle.BackColor <> Color.Blue
                ' Ineligible rows are always unchecked, so a toggle also clears any stale
                ' selection on rows already accepted or flagged.
                If isPendingSend Then
                    row.Cells("selectAll").Value = newValue
                Else
                    row.Cells("selectAll").Value = False
                End If
            Next

            ' End the edit to commit changes
            records_Gridview.EndEdit()

            ' Force refresh to update the header checkbox
            records_Gridview.Invalidate()
        Catch ex As Exception

        End Try
    End Sub

    ' Handle custom drawing of select all checkbox
    Private Sub records_Gridview_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles records_Gridview.CellPainting
        ' Paint the header cell for select all column (RowIndex = -1 means header row)
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso
           records_Gridview.Columns(e.ColumnIndex).Name = "selectAll" Then
            ' Only the selectAll header cell is drawn by hand: background and border come from the
            ' grid, the checkbox glyph is drawn here, and Handled stops the default header
            ' content.
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
            Dim headerState As CheckState = GetHeaderCheckState()

            Dim checkSize As Size = New Size(14, 14)
            ' Get actual checkbox size from renderer if available
            If Application.RenderWithVisualStyles Then
                ' The glyph size from the visual-style renderer replaces the 14 by 14 default used
                ' in classic mode.
                checkSize = CheckBoxRenderer.GetGlyphSize(e.Graphics, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal)
            End If

            ' Center the checkbox horizontally and vertically in the header cell
            Dim checkX As Integer = Math.Max(e.CellBounds.Left + 2, e.CellBounds.Left + (e.CellBounds.Width - checkSize.Width) \ 2)
            ' Centers the glyph in the cell; for a 45-pixel cell and a 13-pixel glyph, (45 - 13) \
            ' 2 = 16 pixels from the left edge. Math.Max keeps it at least 2 pixels inside when
            ' the cell is smaller than the glyph.
            Dim checkY As Integer = Math.Max(e.CellBounds.Top + 2, e.CellBounds.Top + (e.CellBounds.Height - checkSize.Height) \ 2)
            Dim checkBoxLocation As Point = New Point(checkX, checkY)

            ' Create a rectangle for the checkbox
            Dim checkBoxRect As Rectangle = New Rectangle(checkBoxLocation, checkSize)

            ' Draw the checkbox with proper state based on header state
            If Application.RenderWithVisualStyles Then
                ' Use modern CheckBoxRenderer with visual styles
                Dim glyphState As System.Windows.Forms.VisualStyles.CheckBoxState

                ' Map header state to visual state
                Select Case headerState
                    ' Each header state has pressed, hot and normal glyphs; pressed wins over hot
                    ' when both flags are set.
                    Case CheckState.Checked
                        If isHeaderCellPressed Then
                            glyphState = System.Windows.Forms.VisualStyles.CheckBoxState.CheckedPressed
                        ElseIf isHeaderCellHot Then
                            glyphState = System.Windows.Forms.VisualStyles.CheckBoxState.CheckedHot
                        Else
                            glyphState = System.Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal
                        End If
                    Case CheckState.Indeterminate
                        If isHeaderCellPressed Then
                            glyphState = System.Windows.Forms.VisualStyles.CheckBoxState.MixedPressed
                        ElseIf isHeaderCellHot Then
                            glyphState = System.Windows.Forms.VisualStyles.CheckBoxState.MixedHot
                        Else
                            glyphState = System.Windows.Forms.VisualStyles.CheckBoxState.MixedNormal
                        End If
                    Case Else ' Unchecked
                        If isHeaderCellPressed Then
                            glyphState = System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedPressed
                        ElseIf isHeaderCellHot Then
                            glyphState = System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedHot
                        Else
                            glyphState = System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal
                        End If
                End Select

                ' Draw checkbox using renderer
                CheckBoxRenderer.DrawCheckBox(e.Graphics, checkBoxLocation, glyphState)
            Else
                ' Fallback to ControlPaint for classic rendering mode
                Dim headerButtonState As ButtonState = ButtonState.Normal

                ' Determine button state
                Select Case headerState
                    Case CheckState.Checked
                        headerButtonState = ButtonState.Checked
                    Case CheckState.Indeterminate
                        ' Classic rendering has no mixed glyph, so Indeterminate is drawn as a
                        ' checked box in the inactive style; the hot flag has no effect in this
                        ' branch.
                        headerButtonState = ButtonState.Checked Or ButtonState.Inactive
                    Case Else ' Unchecked
                        headerButtonState = ButtonState.Normal
                End Select

                ' Add pressed state if needed
                If isHeaderCellPressed Then
                    ' Pushed is added on top of the state so a pressed header looks pressed in
                    ' classic mode too.
                    headerButtonState = headerButtonState Or ButtonState.Pushed
                End If

                ' Draw the checkbox with modern style
                ControlPaint.DrawCheckBox(e.Graphics, checkBoxRect, headerButtonState)
            End If

            ' Without Handled the grid would paint the header cell again over the custom checkbox.
            e.Handled = True
        End If
    End Sub




    ''' <summary>
    ''' Hot tracking covers only the selectAll header cell; row cells and other headers do not
    ''' change these flags.
    ''' </summary>
    Private Sub records_Gridview_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellMouseEnter
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso
           records_Gridview.Columns(e.ColumnIndex).Name = "selectAll" Then
            isHeaderCellHot = True
            ' Force repaint of the header cell only (no row parameter)
            records_Gridview.InvalidateCell(e.ColumnIndex, -1)
        End If
    End Sub

    Private Sub records_Gridview_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellMouseLeave
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso
           records_Gridview.Columns(e.ColumnIndex).Name = "selectAll" Then
            ' Pressed is cleared as well, so dragging off the header with the button held does not
            ' leave it drawn pressed.
            isHeaderCellHot = False
            isHeaderCellPressed = False
            ' Force repaint of the header cell only (no row parameter)
            records_Gridview.InvalidateCell(e.ColumnIndex, -1)
        End If
    End Sub

    ' Handle mouse down for select all checkbox
    Private Sub records_Gridview_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles records_Gridview.CellMouseDown
        ' Only the left button sets the pressed look, matching ColumnHeaderMouseClick, which
        ' toggles only on the left button.
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso
           e.Button = MouseButtons.Left AndAlso
           records_Gridview.Columns(e.ColumnIndex).Name = "selectAll" Then
            isHeaderCellPressed = True
            records_Gridview.InvalidateCell(e.ColumnIndex, -1)
        End If
    End Sub

    ' Handle mouse up for select all checkbox
    Private Sub records_Gridview_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles records_Gridview.CellMouseUp
        ' Clears the pressed look; the toggle itself happens in ColumnHeaderMouseClick, not here.
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso
           e.Button = MouseButtons.Left AndAlso
           records_Gridview.Columns(e.ColumnIndex).Name = "selectAll" Then
            isHeaderCellPressed = False
            records_Gridview.InvalidateCell(e.ColumnIndex, -1)
        End If
    End Sub

    ' Handle header cell clicks to toggle all pending invoices
    Private Sub records_Gridview_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles records_Gridview.ColumnHeaderMouseClick
        Try
            If e.Button = MouseButtons.Left AndAlso
               e.ColumnIndex >= 0 AndAlso
               records_Gridview.Columns(e.ColumnIndex).Name = "selectAll" Then
                ' A click anywhere in the selectAll header cell toggles, not only on the drawn
                ' glyph.
                ToggleAllPendingInvoices()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ' Handle individual row checkbox changes to update the select all checkbox state
    Private Sub records_Gridview_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellValueChanged
        Try

            ' Row checkbox changes repaint the header so its tri-state glyph follows the new
            ' selection count.
            If e.RowIndex >= 0 AndAlso
               e.ColumnIndex >= 0 AndAlso
               records_Gridview.Columns(e.ColumnIndex).Name = "selectAll" Then
                ' Update the select all header checkbox
                records_Gridview.InvalidateCell(records_Gridview.Columns("selectAll").Index, -1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' Handle when checkbox in DataGridView is clicked (checked/unchecked)
    Private Sub records_Gridview_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles records_Gridview.CurrentCellDirtyStateChanged
        ' Commit the cell value change immediately when checkbox is clicked
        ' This ensures the checkbox value is properly updated and readable
        If records_Gridview.IsCurrentCellDirty AndAlso
           TypeOf records_Gridview.CurrentCell Is DataGridViewCheckBoxCell Then
            ' Committing here makes CellValueChanged fire at the click instead of when the
            ' checkbox cell loses focus, so the header state updates at once.
            records_Gridview.CommitEdit(DataGridViewDataErrorContexts.Commit)
            records_Gridview.EndEdit()
            ' Force refresh to update the select all checkbox state
            If records_Gridview.Columns.Contains("selectAll") Then
                records_Gridview.InvalidateCell(records_Gridview.Columns("selectAll").Index, -1)
            End If
        End If
    End Sub

    Private Sub Zatca_invoice_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the form shows the main button panel of the parent POS form again.
        My.Forms.ParentForm1_POS.mainBtn_panel.Visible = True
    End Sub
End Class
