''' <summary>
''' Past vouchers (sales, returns, purchases, quotations ...) by date, client and number, with the
''' lines of the chosen voucher. A voucher screen sets Parent_Voucher (and formName for the POS
''' screen) before Show; a double click then opens the voucher there.
''' </summary>
Public Class Transaction_history
    Dim obj As New Class1
    Dim language As String
    Dim CompanyId As String
    Public Parent_Voucher As String = ""
    Public formName As String = ""
    ' True when a voucher screen opened this form, so a voucher can be handed back to it.
    Dim fromVoucher As Boolean = False

    Public ReadOnly Property DataSharing As String
        Get
            ' GetCompanyBranchFilter's result is placed straight after "AND" in both queries, so
            ' it must be a complete SQL condition on the alias it is given ("V" for vouchers, "T"
            ' for lines).
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub themes()
        ClassThemeManager.StyleButton(searchbtn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(invoiceGrid)
        ClassThemeManager.StyleGrid(linesGrid)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    Private Sub Transaction_history_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The language is read before datafetch runs because datafetch uses it to choose the
            ' ledger name column and the grid headers.
            language = Class_sharedData.Language
            CompanyId = Class_sharedData.company_id
            If language = "AR" Then
                Headerlabel.Text = "سجل المعاملات"
                searchbtn.Text = "بحث"
                exitbtn.Text = "خروج"
            End If
            themes()
            ClassFormControls.ApplyDateFormat(fromDate, "date")
            ClassFormControls.ApplyDateFormat(toDate, "date")
            ' The search starts with the last month, for example a month back from today through
            ' today. Only the date part of each picker is sent as a parameter.
            fromDate.Value = DateTime.Today.AddMonths(-1)
            toDate.Value = DateTime.Today

            voucherCombo.Items.Clear()
            voucherCombo.Items.AddRange(New String() {"Sales Invoice", "Credit Note", "Purchase Invoice", "Debit Note", "Quotation", "Sales Order", "Purchase Order", "Delivery Challan", "Contract", "Damage", "Opening Stock"})
            ' A non-empty Parent_Voucher is the only thing that makes fromVoucher true. That flag
            ' locks the voucher type and, later, allows the double click to hand a voucher back.
            fromVoucher = Not String.IsNullOrEmpty(Parent_Voucher)
            If fromVoucher Then
                ' The POS screen names its vouchers "Sales Invoice POS"; its rows are Sales Invoices.
                voucherCombo.Text = If(Parent_Voucher.StartsWith("Sales Invoice"), "Sales Invoice", Parent_Voucher)
                voucherCombo.Enabled = False
            Else
                ' Index 0 is "Sales Invoice", the first name in the list above.
                voucherCombo.SelectedIndex = 0
            End If
            datafetch()
        Catch ex As Exception
            ' Any failure while loading is shown in a message box, and the form stays open.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Both datafetch and lines reuse obj.cmd and clear its parameters first, so no parameter from
    ''' the other query is left on the command. The client and voucher-number filters are added only
    ''' when their box is not blank after trimming.
    ''' </summary>
    Private Sub datafetch()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@voucher", voucherCombo.Text)
        obj.cmd.Parameters.AddWithValue("@from", fromDate.Value.Date)
        obj.cmd.Parameters.AddWithValue("@to", toDate.Value.Date)
        Dim nameColumn As String = If(language = "AR", "L.[ledger_name_ar]", "L.[ledger_name]")
        ' COALESCE(NULLIF(...)) shows the walk-in client name when the voucher has no matching
        ' ledger row, which gives NULL, or when the ledger name is an empty string.
        Dim qr As String = "SELECT V.[voucher_no], V.[date], COALESCE(NULLIF(" & nameColumn & ", ''), V.[walk_in_client]) AS [client_name], V.[gross_amt], V.[discount], V.[vat_cgst_amount], V.[net_amt], V.[Paid_amt], V.[Bal_amt] " &
                           "FROM [voucher_invoice_view] V LEFT OUTER JOIN [account_ledger] L ON V.[client] = L.[Id] " &
                           "WHERE V.[voucherName] = @voucher AND V.[date] >= @from AND V.[date] <= @to AND " & GetCompanyBranchFilter("V")
        If client_txt.Text.Trim() <> "" Then
            ' The text is wrapped in % so it matches anywhere in the name. For example, "tech"
            ' matches any ledger or walk-in name that contains "tech".
            obj.cmd.Parameters.AddWithValue("@client", "%" & client_txt.Text.Trim() & "%")
            qr &= " AND (L.[ledger_name] LIKE @client OR L.[ledger_name_ar] LIKE @client OR V.[walk_in_client] LIKE @client)"
        End If
        If voucher_no_txt.Text.Trim() <> "" Then
            obj.cmd.Parameters.AddWithValue("@voucher_no", "%" & voucher_no_txt.Text.Trim() & "%")
            qr &= " AND V.[voucher_no] LIKE @voucher_no"
        End If
        ' Newest dates come first. Within the same date, the higher Id comes first.
        obj.gettable(qr & " ORDER BY V.[date] DESC, V.[Id] DESC")
        invoiceGrid.DataSource = obj.dt
        ' The lines grid is emptied so it never shows the lines of a voucher from an earlier
        ' search.
        linesGrid.DataSource = Nothing
        ' Element 0 of each pair is the English header and element 1 is the Arabic one. A column
        ' that the query did not return is skipped by the Contains check.
        Dim headers As New Dictionary(Of String, String()) From {
            {"voucher_no", {"Voucher No", "رقم السند"}}, {"date", {"Date", "التاريخ"}}, {"client_name", {"Client", "العميل"}},
            {"gross_amt", {"Gross", "الإجمالي"}}, {"discount", {"Discount", "الخصم"}}, {"vat_cgst_amount", {"Tax", "الضريبة"}},
            {"net_amt", {"Net Amount", "الصافي"}}, {"Paid_amt", {"Paid", "المدفوع"}}, {"Bal_amt", {"Balance", "المتبقي"}}}
        For Each h In headers
            If invoiceGrid.Columns.Contains(h.Key) Then invoiceGrid.Columns(h.Key).HeaderText = If(language = "AR", h.Value(1), h.Value(0))
        Next
        If invoiceGrid.Columns.Contains("client_name") Then invoiceGrid.Columns("client_name").Width = 250
    End Sub

    Private Sub lines(voucherNo As String)
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@voucher", voucherCombo.Text)
        ' The number is matched exactly, together with the voucher type, because the same number
        ' may belong to a different voucher type.
        obj.cmd.Parameters.AddWithValue("@voucher_no", voucherNo)
        ' Restaurant lines point at item_menu, all others at product_items.
        Dim itemColumns As String
        Dim itemJoin As String
        If Class_sharedData.Shoptype = "Restaurant" OrElse Class_sharedData.Shoptype = "Coffee Shop" Then
            ' An empty barcode column keeps the same column names for both item sources, so one
            ' header map serves both.
            itemColumns = "'' AS [barcode], " & If(language = "AR", "B.[item_name_AR]", "B.[item_name_EN]")
            itemJoin = "LEFT OUTER JOIN [item_menu] M ON T.[itemid] = M.[itemId] LEFT OUTER JOIN [item_master] B ON M.[parrent_item] = B.[Id] "
        Else
            itemColumns = "B.[barcode], " & If(language = "AR", "B.[product_name_AR]", "B.[product_name_EN]")
            itemJoin = "LEFT OUTER JOIN [product_master_quick_search] B ON T.[itemid] = B.[itemId] "
        End If
        obj.gettable("SELECT T.[sl_no], " & itemColumns & " AS [item_name], T.[um], T.[qty], T.[price], T.[item_discount], T.[vat_cgst_amount], T.[Item_total] " &
                     "FROM [voucher_transaction_view] T " & itemJoin &
                     "WHERE T.[voucher_no] = @voucher_no AND T.[voucherName] = @voucher AND " & GetCompanyBranchFilter("T") & " ORDER BY T.[sl_no]")
        linesGrid.DataSource = obj.dt
        Dim headers As New Dictionary(Of String, String()) From {
            {"sl_no", {"No", "م"}}, {"barcode", {"Barcode", "الباركود"}}, {"item_name", {"Item", "الصنف"}}, {"um", {"Unit", "الوحدة"}},
            {"qty", {"Qty", "الكمية"}}, {"price", {"Price", "السعر"}}, {"item_discount", {"Discount", "الخصم"}},
            {"vat_cgst_amount", {"Tax", "الضريبة"}}, {"Item_total", {"Total", "الإجمالي"}}}
        For Each h In headers
            If linesGrid.Columns.Contains(h.Key) Then linesGrid.Columns(h.Key).HeaderText = If(language = "AR", h.Value(1), h.Value(0))
        Next
        If linesGrid.Columns.Contains("item_name") Then linesGrid.Columns("item_name").Width = 300
    End Sub

    Private Sub invoiceGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles invoiceGrid.CellClick
        ' A row index of -1 is a click on the header row, which has no voucher.
        If e.RowIndex < 0 Then Exit Sub
        lines(invoiceGrid.Rows(e.RowIndex).Cells("voucher_no").Value.ToString())
    End Sub

    Private Sub invoiceGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles invoiceGrid.CellDoubleClick
        ' A double click does nothing unless a voucher screen opened this form.
        If e.RowIndex < 0 OrElse Not fromVoucher Then Exit Sub
        Dim voucherNo As String = invoiceGrid.Rows(e.RowIndex).Cells("voucher_no").Value.ToString()
        Try
            ' The voucher goes back to the screen that opened this history, as a held invoice does.
            If formName = "POS_Invoice" Then
                sales_invoice_POS.DATA_FETCH("Edit", voucherNo)
                sales_invoice_POS.BringToFront()
            Else
                ' The chosen voucher is loaded in "Edit" mode on the caller's form. If DATA_FETCH
                ' throws, Close is skipped and this history stays open.
                voucherForm.DATA_FETCH("Edit", voucherNo)
                voucherForm.BringToFront()
            End If
            Me.Close()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        datafetch()
    End Sub

    ''' <summary>
    ''' One handler serves both search boxes, so Enter in either box reruns the search.
    ''' </summary>
    Private Sub client_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles client_txt.KeyDown, voucher_no_txt.KeyDown
        If e.KeyCode = Keys.Enter Then datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
