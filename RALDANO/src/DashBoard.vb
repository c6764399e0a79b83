''' <summary>
''' Start page of the trading windows (inventory_management, parentForm1, ParentForm2, ParentForm3):
''' shown behind the other MDI children, with figure cards for today's and this month's sales,
''' returns and purchases, and the latest sales invoices.
''' </summary>
Public Class DashBoard
    ''' <summary>
    ''' Every query on this form runs through this one object: parameters are added to its cmd,
    ''' gettable runs the SQL, and the result is read back from its dt, so each query must clear the
    ''' parameters left by the one before.
    ''' </summary>
    Dim obj As New Class1
    Dim language As String
    Dim CompanyId As String
    ''' <summary>
    ''' Holds the cards in the order they were built; ArrangeKpiCards lays them out in this order
    ''' and SetCard finds them here by name.
    ''' </summary>
    Private kpiCards As New List(Of Panel)

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' An empty CompanyId means the shared settings have not been read yet, so they are loaded
        ' before the filter text is built.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
    End Sub

    ' Embed the dashboard as the back MDI child of parentForm
    Public Shared Sub ShowInParent(ByVal parentForm As Form)
        Try
            If parentForm Is Nothing OrElse parentForm.IsDisposed Then Exit Sub
            ' Security master screen "Dashboard": a denied group does not see the figures.
            If New ClassPermission().GetPermission("Dashboard") = "deny" Then Exit Sub
            If Not parentForm.IsMdiContainer Then parentForm.IsMdiContainer = True

            ' My.Forms keeps a single default instance, so opening several parent windows moves
            ' that same dashboard to the most recent one.
            With My.Forms.DashBoard
                .MdiParent = parentForm
                .FormBorderStyle = FormBorderStyle.None
                .WindowState = FormWindowState.Normal
                .Dock = DockStyle.Fill
                .Show()
                .SendToBack()
                .RefreshDashboardData(False)
            End With

            ' Any other visible child is brought forward again so that the dashboard stays behind
            ' it.
            For Each child As Form In parentForm.MdiChildren
                If child IsNot My.Forms.m_DashBoard AndAlso child.Visible Then child.BringToFront()
            Next
        Catch ex As Exception
            ' The parent window opens even when the dashboard cannot be shown.
        End Try
    End Sub

    Private Sub DashBoard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        ClassThemeManager.StyleButton(refreshbtn, "info")
        ClassThemeManager.StyleGrid(recent_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
        Headerlabel.Text = If(language = "AR", "لوحة القيادة", "Dashboard")
        lblRecent.Text = If(language = "AR", "أحدث فواتير المبيعات", "Latest Sales Invoices")
        refreshbtn.Text = If(language = "AR", "تحديث", "Refresh")
        BuildKpiCards()
    End Sub

    ''' <summary>
    ''' One card per figure; the tag is the name of its value label and sub label.
    ''' </summary>
    Private Sub BuildKpiCards()
        ' Both Load and RefreshDashboardData call this method, so this guard keeps the cards from
        ' being built twice.
        If kpiCards.Count > 0 Then Return
        ' Each row holds the card name that SetCard looks for, then the English title, then the
        ' Arabic title.
        Dim titles As String(,) = {
            {"salesToday", "Today's Sales", "مبيعات اليوم"},
            {"salesReturnToday", "Today's Sales Returns", "مرتجع المبيعات اليوم"},
            {"purchaseToday", "Today's Purchases", "مشتريات اليوم"},
            {"purchaseReturnToday", "Today's Purchase Returns", "مرتجع المشتريات اليوم"},
            {"salesMonth", "This Month's Sales", "مبيعات الشهر"},
            {"purchaseMonth", "This Month's Purchases", "مشتريات الشهر"}}
        Dim colors As Color() = {Color.FromArgb(33, 150, 243), Color.FromArgb(244, 67, 54), Color.FromArgb(76, 175, 80),
                                 Color.FromArgb(255, 152, 0), Color.FromArgb(92, 107, 192), Color.FromArgb(0, 150, 136)}
        For i As Integer = 0 To titles.GetLength(0) - 1
            Dim card As New Panel With {.Name = titles(i, 0), .BackColor = Color.White, .Size = New Size(260, 100), .BorderStyle = BorderStyle.FixedSingle}
            ' With Dock Top, the label added last sits highest, so these three are added in
            ' reverse: title on top, then the value, then the sub line.
            card.Controls.Add(New Label With {.Name = "sub", .Dock = DockStyle.Top, .Height = 22, .ForeColor = Color.Gray, .Font = New Font("Segoe UI", 8.5F), .TextAlign = ContentAlignment.MiddleCenter})
            card.Controls.Add(New Label With {.Name = "value", .Dock = DockStyle.Top, .Height = 40, .ForeColor = colors(i), .Font = New Font("Segoe UI", 16.0F, FontStyle.Bold), .Text = "0.00", .TextAlign = ContentAlignment.MiddleCenter})
            card.Controls.Add(New Label With {.Name = "title", .Dock = DockStyle.Top, .Height = 30, .ForeColor = Color.White, .BackColor = colors(i), .Font = New Font("Segoe UI", 9.5F, FontStyle.Bold),
                                              .Text = If(language = "AR", titles(i, 2), titles(i, 1)), .TextAlign = ContentAlignment.MiddleCenter})
            kpiPanel.Controls.Add(card)
            kpiCards.Add(card)
        Next
        ArrangeKpiCards()
    End Sub

    ''' <summary>
    ''' Lays the cards out in as many columns as fit the width (at least 200 px each) and sizes the
    ''' card strip to the rows used; the invoice list takes the rest.
    ''' </summary>
    Public Sub ArrangeKpiCards()
        If kpiCards.Count = 0 Then Return
        Const gap As Integer = 12
        ' Worked example for a client width of 880: avail is 868 and cols is Min(6, 880 \ 212) =
        ' 4, so each card is (868 - 36) \ 4 = 208 wide. That gives 2 rows and a strip 2 × 112 + 6
        ' = 230 high. A width below 212 still gives one column of width 200.
        Dim avail As Integer = Math.Max(200, kpiPanel.ClientSize.Width - gap)
        Dim cols As Integer = Math.Max(1, Math.Min(kpiCards.Count, (avail + gap) \ (200 + gap)))
        Dim cardWidth As Integer = (avail - gap * (cols - 1)) \ cols
        For i As Integer = 0 To kpiCards.Count - 1
            ' Card i goes in column i Mod cols and row i \ cols, with a 6 px margin and 12 px
            ' between cards.
            kpiCards(i).SetBounds(gap \ 2 + (i Mod cols) * (cardWidth + gap), gap \ 2 + (i \ cols) * (100 + gap), cardWidth, 100)
        Next
        Dim rows As Integer = (kpiCards.Count + cols - 1) \ cols
        kpiPanel.Height = rows * (100 + gap) + gap \ 2
    End Sub

    Private Sub DashBoard_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ArrangeKpiCards()
    End Sub

    ''' <summary>
    ''' A name that matches no card changes nothing.
    ''' </summary>
    Private Sub SetCard(ByVal cardName As String, ByVal amount As Decimal, ByVal subText As String)
        For Each card As Panel In kpiCards
            If card.Name = cardName Then
                card.Controls("value").Text = amount.ToString("N2")
                card.Controls("sub").Text = subText
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reloads the figures. With showErrors False a failed query leaves its card as it was, as the
    ''' other dashboards do; True reports the error.
    ''' </summary>
    Public Sub RefreshDashboardData(ByVal showErrors As Boolean)
        Try
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
            BuildKpiCards()
            Dim monthStart As New Date(Date.Today.Year, Date.Today.Month, 1)
            Dim invoicesWord As String = If(language = "AR", " فاتورة", " invoices")
            ' Each row gives a table, the card for today's figure, and the card for the month's
            ' figure; an empty name means that table has no month card.
            Dim tables As String(,) = {{"Sales_invoice", "salesToday", "salesMonth"}, {"Sales_Return", "salesReturnToday", ""},
                                       {"purchase_invoice", "purchaseToday", "purchaseMonth"}, {"purchase_return", "purchaseReturnToday", ""}}
            For i As Integer = 0 To tables.GetLength(0) - 1
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@today", Date.Today)
                obj.cmd.Parameters.AddWithValue("@monthStart", monthStart)
                ' The WHERE clause limits rows to the month so far. The two CASE columns pick out
                ' today's rows from those, and the last two columns total the whole month. ISNULL
                ' turns an empty month into 0, and COUNT skips the NULL that CASE gives for other
                ' days.
                obj.gettable("SELECT ISNULL(SUM(CASE WHEN [date] = @today THEN [net_amt] END), 0), COUNT(CASE WHEN [date] = @today THEN 1 END), ISNULL(SUM([net_amt]), 0), COUNT(*) " &
                             "FROM [" & tables(i, 0) & "] WHERE " & GetCompanyBranchFilter("") & " AND [date] >= @monthStart AND [date] <= @today")
                If obj.dt.Rows.Count > 0 Then
                    Dim row As DataRow = obj.dt.Rows(0)
                    ' Val turns an empty or non-numeric cell into 0, so a missing total shows as
                    ' 0.00.
                    SetCard(tables(i, 1), CDec(Val(row(0).ToString())), CInt(Val(row(1).ToString())) & invoicesWord)
                    If tables(i, 2) <> "" Then SetCard(tables(i, 2), CDec(Val(row(2).ToString())), CInt(Val(row(3).ToString())) & invoicesWord)
                End If
            Next

            ' The invoice list takes no parameters, so the ones left from the loop are removed.
            obj.cmd.Parameters.Clear()
            ' The LEFT JOIN keeps invoices that have no ledger account; for those, the customer
            ' shown falls back to walk_in_client. TOP 15 with ORDER BY Id DESC gives the 15 most
            ' recently added invoices.
            obj.gettable("SELECT TOP 15 A.[voucher_no] AS [" & If(language = "AR", "رقم الفاتورة", "Invoice No") & "], A.[date] AS [" & If(language = "AR", "التاريخ", "Date") & "], " &
                         "ISNULL(" & If(language = "AR", "B.[ledger_name_ar]", "B.[ledger_name]") & ", A.[walk_in_client]) AS [" & If(language = "AR", "العميل", "Customer") & "], " &
                         "A.[net_amt] AS [" & If(language = "AR", "الصافي", "Net Amount") & "] " &
                         "FROM [Sales_invoice] A LEFT JOIN [account_ledger] B ON A.[client] = B.[Id] WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.[Id] DESC")
            recent_Gridview.DataSource = obj.dt
            ' Formats are set only when the expected four columns are present; column 1 is the
            ' date and column 3 the net amount.
            If recent_Gridview.Columns.Count = 4 Then
                recent_Gridview.Columns(1).DefaultCellStyle.Format = ClassFormControls.DateFormatPattern
                recent_Gridview.Columns(3).DefaultCellStyle.Format = "N2"
            End If
        Catch ex As Exception
            If showErrors Then MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub refreshbtn_Click(sender As Object, e As EventArgs) Handles refreshbtn.Click
        ' A manual refresh reports errors, while the silent refresh done at startup does not.
        RefreshDashboardData(True)
    End Sub
End Class
