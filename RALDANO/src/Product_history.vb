''' <summary>
''' Every voucher line (purchase, sale, return, opening stock, damage ...) of the products whose
''' barcode or name matches, with date, voucher and client.
''' </summary>
Public Class Product_history
    ''' <summary>
    ''' The query's parameters and its result table are both kept on this one object, so datafetch
    ''' clears and sets parameters before gettable and reads dt only after it.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Set once on load; "AR" picks the Arabic texts, product and client columns and grid headers,
    ''' and any other value gives English.
    ''' </summary>
    Dim language As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Its result is appended right after an AND in datafetch's WHERE clause, so it must be a
    ''' complete condition on the given alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub themes()
        ClassThemeManager.StyleButton(searchbtn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    Private Sub Product_history_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        language = Class_sharedData.Language
        If language = "AR" Then
            Headerlabel.Text = "سجل الصنف"
            Label1.Text = "الباركود / الاسم"
            searchbtn.Text = "بحث"
            exitbtn.Text = "خروج"
        End If
        themes()
        ClassFormControls.ApplyDateFormat(fromDate, "date")
        ClassFormControls.ApplyDateFormat(toDate, "date")
        ' The search range defaults to the last month up to today.
        fromDate.Value = DateTime.Today.AddMonths(-1)
        toDate.Value = DateTime.Today
        Me.ActiveControl = item_txt
    End Sub

    Private Sub datafetch()
        Try
            ' Blank or whitespace-only input runs no query, so the grid keeps whatever it showed
            ' before.
            If item_txt.Text.Trim() = "" Then
                item_txt.Focus()
                Exit Sub
            End If
            obj.cmd.Parameters.Clear()
            ' The barcode must equal the whole trimmed text, while the name matches it anywhere;
            ' typing "tea" finds "Green Tea 1kg". Any % or _ the user types also acts as a LIKE
            ' wildcard.
            obj.cmd.Parameters.AddWithValue("@barcode", item_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@name", "%" & item_txt.Text.Trim() & "%")
            ' Both bounds are midnight, so if V.[date] holds a time of day, rows later than
            ' midnight on the end day fall outside the range.
            obj.cmd.Parameters.AddWithValue("@from", fromDate.Value.Date)
            obj.cmd.Parameters.AddWithValue("@to", toDate.Value.Date)
            Dim productName As String = If(language = "AR", "B.[product_name_AR]", "B.[product_name_EN]")
            ' In the SQL, a client with no ledger match or an empty name falls back to the walk-in
            ' client text. Rows are sorted with the newest date first, then by voucher number
            ' descending.
            Dim clientName As String = If(language = "AR", "L.[ledger_name_ar]", "L.[ledger_name]")
            ' The voucher header of a line is the one of the same number and voucher type.
            obj.gettable("SELECT V.[date], T.[voucherName], T.[voucher_no], COALESCE(NULLIF(" & clientName & ", ''), V.[walk_in_client]) AS [client_name], " &
                         "B.[barcode], " & productName & " AS [product_name], T.[um], T.[qty], T.[price], T.[Item_total] " &
                         "FROM [voucher_transaction_view] T " &
                         "INNER JOIN [product_master_quick_search] B ON T.[itemid] = B.[itemId] " &
                         "INNER JOIN [voucher_invoice_view] V ON V.[voucher_no] = T.[voucher_no] AND V.[voucher_type_id] = T.[voucher_type_id] AND V.[company] = T.[company] AND V.[branch] = T.[branch] " &
                         "LEFT OUTER JOIN [account_ledger] L ON V.[client] = L.[Id] " &
                         "WHERE (B.[barcode] = @barcode OR B.[product_name_EN] LIKE @name OR B.[product_name_AR] LIKE @name) " &
                         "AND V.[date] >= @from AND V.[date] <= @to AND " & GetCompanyBranchFilter("T") &
                         " ORDER BY V.[date] DESC, T.[voucher_no] DESC")
            ' The grid's columns are named after the SQL aliases, so the header keys below must
            ' match those aliases.
            records_Gridview.DataSource = obj.dt
            ' In each entry, index 0 holds the English header and index 1 the Arabic one.
            Dim headers As New Dictionary(Of String, String()) From {
                {"date", {"Date", "التاريخ"}}, {"voucherName", {"Voucher", "نوع السند"}}, {"voucher_no", {"Voucher No", "رقم السند"}},
                {"client_name", {"Client", "العميل"}}, {"barcode", {"Barcode", "الباركود"}}, {"product_name", {"Product", "المنتج"}},
                {"um", {"Unit", "الوحدة"}}, {"qty", {"Qty", "الكمية"}}, {"price", {"Price", "السعر"}}, {"Item_total", {"Total", "الإجمالي"}}}
            For Each h In headers
                If records_Gridview.Columns.Contains(h.Key) Then records_Gridview.Columns(h.Key).HeaderText = If(language = "AR", h.Value(1), h.Value(0))
            Next
            If records_Gridview.Columns.Contains("product_name") Then records_Gridview.Columns("product_name").Width = 220
            If records_Gridview.Columns.Contains("client_name") Then records_Gridview.Columns("client_name").Width = 180
        Catch ex As Exception
            ' Any failure, including an SQL error, only shows a message, and the grid keeps its
            ' earlier data.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        datafetch()
    End Sub

    Private Sub item_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles item_txt.KeyDown
        ' Pressing Enter in the search box runs the same search as the button.
        If e.KeyCode = Keys.Enter Then datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
