' Builds the petrol-station dashboard. It loads today's sales and purchase totals, active pump and
' nozzle counts, tank stock levels and recent sales from SQL Server or PostgreSQL into labels and
' two grids. For each tank row it also draws an animated liquid gauge card. The Load handler sets
' the shared session fields and picks the connection object before the first LoadDashboardData
' call, and every query runs through that one late-bound object. The tank rows are bound to the
' grid and turned into cards. A timer then moves each card's fill toward its target and repaints
' it, and the Paint handler reads that animated value.
Imports System.Drawing.Drawing2D

Public Class PetrolStation_DashboardForm

    ''' <summary>
    ''' Late-bound connection, chosen in the Load handler. Every query in LoadDashboardData calls
    ''' cmd, gettable and dt on it, so it must be set before any data is loaded.
    ''' </summary>
    Dim obj As Object
    ''' <summary>
    ''' Both connection objects are created with the form, whichever server is selected; only the
    ''' one assigned to obj is used.
    ''' </summary>
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection

    Dim UserId As String
    Dim UserName As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String

    ' Animation timer and state for the tank gauge cards
    Private WithEvents tankAnimTimer As New Timer With {.Interval = 35}
    ''' <summary>
    ''' Card panels in display order, kept so the timer tick can update each card without walking
    ''' the control tree. It is cleared whenever the cards are rebuilt.
    ''' </summary>
    Private tankCards As New List(Of Panel)
    ''' <summary>
    ''' One phase shared by every card, so all the waves move in step. It stays within 0 to 2π
    ''' because the tick wraps it.
    ''' </summary>
    Private wavePhase As Double = 0.0


    ''' <summary>
    ''' Loads the session fields on first use, so this works even before the Load handler has run.
    ''' The returned text is spliced straight after WHERE and joined with AND, so it must be a
    ''' complete condition. Pass the table alias when the query joins tables, as the tank ("T") and
    ''' recent-sales ("A") queries do.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session values from Class_sharedData into this form. GetCompanyBranchFilter uses
    ''' the empty CompanyId as its cue to call this.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ' Embed this form as MDI child
    Public Shared Sub ShowInParent(ByVal parentForm As Form)
        Try
            ' A missing or disposed parent ends the call quietly; any other failure is swallowed
            ' by the Catch below.
            If parentForm Is Nothing OrElse parentForm.IsDisposed Then Exit Sub

            ' Ensure the parent form is an MDI container
            If Not parentForm.IsMdiContainer Then
                parentForm.IsMdiContainer = True
            End If

            ' My.Forms gives the default instance, creating it again if it was disposed. Show
            ' raises Load the first time, which already loads the data, so the call below mainly
            ' refreshes an instance that was already open.
            With My.Forms.PetrolStation_DashboardForm
                .MdiParent = parentForm
                .FormBorderStyle = FormBorderStyle.None
                .WindowState = FormWindowState.Normal
                .Dock = DockStyle.Fill
                .Show()
                .SendToBack() ' Keep dashboard at the back
                .LoadDashboardData() ' Load data when shown
            End With

            ' Ensure any other MDI children stay in front
            For Each child As Form In parentForm.MdiChildren
                ' Visible children other than the dashboard are raised, so the dashboard sits
                ' behind any open work forms.
                If child IsNot My.Forms.m_PetrolStation_DashboardForm AndAlso child.Visible Then
                    child.BringToFront()
                End If
            Next
        Catch ex As Exception
            ' Silently fail if form cannot be embedded
        End Try
    End Sub

    Private Sub PetrolStation_DashboardForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Must run first: ApplyLocalization reads language, and the query filters depend on
            ' the session company and branch.
            InitializeSharedData()

            ' This choice must agree with isPostgres in LoadDashboardData. The default server uses
            ' Class1, and any other server uses the PostgreSQL connection.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            themes()
            ApplyLocalization()
            LoadDashboardData()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub ApplyLocalization()
        ' Only the exact value "AR" switches to Arabic and right-to-left layout. Any other value,
        ' including an empty or unset one, gives English. The pump, tank and card footer
        ' sub-labels repeat this check separately.
        If language = "AR" Then
            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "لوحة تحكم محطة الوقود"
            Headerlabel.Text = "لوحة تحكم محطة الوقود"
            lblTodaySalesTitle.Text = "مبيعات اليوم"
            lblTodayPurchTitle.Text = "مشتريات اليوم"
            lblPumpsTitle.Text = "المضخات النشطة"
            lblLowTanksTitle.Text = "خزانات منخفضة"
            lblTanksGridTitle.Text = "مستويات مخزون الخزانات"
            lblSalesGridTitle.Text = "أحدث مبيعات اليوم"

            btnFuelSale.Text = "مبيعات الوقود"
            btnFuelPurchase.Text = "مشتريات الوقود"
            btnTankStock.Text = "مخزون الخزانات"
            btnFuelPrice.Text = "أسعار الوقود"
            btnSalesReport.Text = "تقرير المبيعات"
            btnMeterReading.Text = "قراءة العداد"
            refreshbtn.Text = "تحديث"
            exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Petrol Station Dashboard"
            Headerlabel.Text = "Petrol Station Dashboard"
            lblTodaySalesTitle.Text = "Today's Sales"
            lblTodayPurchTitle.Text = "Today's Purchases"
            lblPumpsTitle.Text = "Active Pumps"
            lblLowTanksTitle.Text = "Low Stock Tanks"
            lblTanksGridTitle.Text = "Tank Stock Levels"
            lblSalesGridTitle.Text = "Today's Recent Sales"

            btnFuelSale.Text = "Fuel Sale"
            btnFuelPurchase.Text = "Fuel Purchase"
            btnTankStock.Text = "Tank Stock"
            btnFuelPrice.Text = "Fuel Price"
            btnSalesReport.Text = "Sales Report"
            btnMeterReading.Text = "Meter Reading"
            refreshbtn.Text = "Refresh"
            exitbtn.Text = "Close"
        End If
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(btnFuelSale, "primary")
        ClassThemeManager.StyleButton(btnFuelPurchase, "info")
        ClassThemeManager.StyleButton(btnTankStock, "info")
        ClassThemeManager.StyleButton(btnFuelPrice, "info")
        ClassThemeManager.StyleButton(btnSalesReport, "primary")
        ClassThemeManager.StyleButton(btnMeterReading, "info")
        ClassThemeManager.StyleButton(refreshbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(tanks_Gridview)
        ClassThemeManager.StyleGrid(sales_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Runs five independent blocks, each in its own Try with an empty Catch. A failed query leaves
    ''' that block's labels or grid as they were, and the next block still runs. Refresh, the Load
    ''' handler and ShowInParent all call this.
    ''' </summary>
    Public Sub LoadDashboardData()
        ' Must agree with the obj choice in the Load handler. When the selected server equals the
        ' default, the SQL Server dialect (brackets, ISNULL, TOP) is used; otherwise the
        ' PostgreSQL dialect (quoted aliases, COALESCE, LIMIT) is used.
        Dim isPostgres As Boolean = (Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server)

        ' Both bounds are inclusive in the queries below, so "today" spans midnight through
        ' 23:59:59 of the local date.
        Dim startOfDay As String = Date.Today.ToString("yyyy-MM-dd 00:00:00")
        Dim endOfDay As String = Date.Today.ToString("yyyy-MM-dd 23:59:59")

        ' 1. Load Today's Sales
        Try
            ' The command object is shared across every query, so parameters are cleared before
            ' each one.
            obj.cmd.Parameters.Clear()
            Dim qrySales As String
            If Not isPostgres Then
                qrySales = "SELECT ISNULL(SUM(net_amt), 0), ISNULL(SUM(QuantityLiters), 0) FROM [PetrolStation_Sales] WHERE " & GetCompanyBranchFilter() & " AND [Date] >= '" & startOfDay & "' AND [Date] <= '" & endOfDay & "'"
            Else
                qrySales = "SELECT COALESCE(SUM(net_amt), 0), COALESCE(SUM(quantity_liters), 0) FROM public.petrol_station_sales WHERE " & GetCompanyBranchFilter() & " AND date >= '" & startOfDay & "' AND date <= '" & endOfDay & "'"
            End If
            obj.gettable(qrySales)
            ' Both sums are wrapped in ISNULL/COALESCE, so a day with no sales yields 0 rather
            ' than NULL. ToDec also maps NULL or unparseable text to 0.
            If obj.dt.Rows.Count > 0 Then
                lblTodaySalesVal.Text = ToDec(obj.dt.Rows(0)(0)).ToString("N2")
                lblTodaySalesSub.Text = ToDec(obj.dt.Rows(0)(1)).ToString("N2") & " L"
            End If
        Catch
        End Try

        ' 2. Load Today's Purchases
        Try
            obj.cmd.Parameters.Clear()
            Dim qryPurch As String
            If Not isPostgres Then
                qryPurch = "SELECT ISNULL(SUM(net_amt), 0), ISNULL(SUM(QuantityLiters), 0) FROM [PetrolStation_FuelPurchases] WHERE " & GetCompanyBranchFilter() & " AND [date] >= '" & startOfDay & "' AND [date] <= '" & endOfDay & "'"
            Else
                qryPurch = "SELECT COALESCE(SUM(net_amt), 0), COALESCE(SUM(quantity_liters), 0) FROM public.petrol_station_fuel_purchases WHERE " & GetCompanyBranchFilter() & " AND date >= '" & startOfDay & "' AND date <= '" & endOfDay & "'"
            End If
            obj.gettable(qryPurch)
            If obj.dt.Rows.Count > 0 Then
                lblTodayPurchVal.Text = ToDec(obj.dt.Rows(0)(0)).ToString("N2")
                lblTodayPurchSub.Text = ToDec(obj.dt.Rows(0)(1)).ToString("N2") & " L"
            End If
        Catch
        End Try

        ' 3. Load Pumps
        Try
            obj.cmd.Parameters.Clear()
            Dim qryPumps As String
            If Not isPostgres Then
                qryPumps = "SELECT COUNT(*) FROM [PetrolStation_Pumps] WHERE Status = 'Active' AND " & GetCompanyBranchFilter()
            Else
                qryPumps = "SELECT COUNT(*) FROM public.petrol_station_pumps WHERE status = 'Active' AND " & GetCompanyBranchFilter()
            End If

            obj.gettable(qryPumps)
            ' Val on the text of the first cell. An empty result or a non-numeric value gives 0,
            ' and so does no row at all.
            Dim activePumpsCount As Integer = If(obj.dt.Rows.Count > 0, CInt(Val(obj.dt.Rows(0)(0).ToString())), 0)

            obj.cmd.Parameters.Clear()
            Dim qryNozzles As String
            If Not isPostgres Then
                qryNozzles = "SELECT COUNT(*) FROM [PetrolStation_Nozzles] WHERE Status = 'Active' AND " & GetCompanyBranchFilter()
            Else
                qryNozzles = "SELECT COUNT(*) FROM public.petrol_station_nozzles WHERE status = 'Active' AND " & GetCompanyBranchFilter()
            End If
            obj.gettable(qryNozzles)
            Dim activeNozzlesCount As Integer = If(obj.dt.Rows.Count > 0, CInt(Val(obj.dt.Rows(0)(0).ToString())), 0)

            lblPumpsVal.Text = activePumpsCount.ToString()
            lblPumpsSub.Text = activeNozzlesCount.ToString() & If(language = "AR", " فوهة نشطة", " Active Nozzles")
        Catch
        End Try

        ' 4. Load Tank Stock
        Try
            obj.cmd.Parameters.Clear()
            Dim qryTanks As String
            If Not isPostgres Then
                ' Both dialects give identical column aliases (Tank, Fuel, Level (L), Capacity
                ' (L), Min (L)), because RenderTankCards, the low-stock count and
                ' HighlightLowStockRows all index by those names. Renaming an alias here breaks
                ' all three.
                qryTanks = "SELECT TankCode AS [Code], TankName AS [Tank], FuelName AS [Fuel], CurrentStockLiters AS [Level (L)], CapacityLiters AS [Capacity (L)], MinThresholdLiters AS [Min (L)], Status AS [Status] FROM [dbo].[petrol_station_stock] WHERE " & GetCompanyBranchFilter() & " ORDER BY TankCode"
            Else
                qryTanks = "SELECT T.tank_code AS ""Code"", T.tank_name AS ""Tank"", COALESCE(F.fuel_name, '') AS ""Fuel"", T.current_level_liters AS ""Level (L)"", T.capacity_liters AS ""Capacity (L)"", T.min_threshold_liters AS ""Min (L)"", T.status AS ""Status"" FROM public.petrol_station_tanks T LEFT JOIN public.petrol_station_fuel_types F ON T.fuel_type_id = F.id WHERE " & GetCompanyBranchFilter("T") & " ORDER BY T.tank_code"
            End If
            obj.gettable(qryTanks)
            ' The grid is bound before the highlighting step, which needs rows. An exception
            ' inside RenderTankCards skips the count and highlighting, since all three share this
            ' Try.
            tanks_Gridview.DataSource = obj.dt
            ' Render animated liquid gauge cards
            RenderTankCards(obj.dt)

            ' Count low stock (where level <= min)
            Dim totalTanks As Integer = obj.dt.Rows.Count
            Dim lowStockTanks As Integer = 0
            ' A tank counts as low when its level is at or below its minimum. For example, level
            ' 500 and minimum 500 counts, and a NULL level (0) with a NULL minimum (0) also
            ' counts.
            For Each dr As DataRow In obj.dt.Rows
                If ToDec(dr("Level (L)")) <= ToDec(dr("Min (L)")) Then lowStockTanks += 1
            Next
            lblLowTanksVal.Text = lowStockTanks.ToString()
            lblLowTanksSub.Text = totalTanks.ToString() & If(language = "AR", " إجمالي الخزانات", " Total Tanks")

            ' Highlight low stock rows in tank grid
            HighlightLowStockRows()
        Catch
        End Try

        ' 5. Load Recent Sales
        Try
            obj.cmd.Parameters.Clear()
            Dim qryRecentSales As String
            If Not isPostgres Then
                ' The 25 highest Ids come first. The left joins with ISNULL keep sales that have
                ' no matching pump or fuel type, showing an empty name.
                qryRecentSales = "SELECT TOP 25 A.voucher_no AS [Voucher], ISNULL(P.PumpName, '') AS [Pump], ISNULL(F.FuelName, '') AS [Fuel], A.QuantityLiters AS [Qty (L)], A.net_amt AS [Net] FROM [PetrolStation_Sales] A LEFT JOIN [PetrolStation_Pumps] P ON A.PumpID = P.Id LEFT JOIN [PetrolStation_FuelTypes] F ON A.FuelTypeID = F.Id WHERE " & GetCompanyBranchFilter("A") & " AND A.[Date] >= '" & startOfDay & "' AND A.[Date] <= '" & endOfDay & "' ORDER BY A.Id DESC"
            Else
                qryRecentSales = "SELECT A.voucher_no AS ""Voucher"", COALESCE(P.pump_name, '') AS ""Pump"", COALESCE(F.fuel_name, '') AS ""Fuel"", A.quantity_liters AS ""Qty (L)"", A.net_amt AS ""Net"" FROM public.petrol_station_sales A LEFT JOIN public.petrol_station_pumps P ON A.pump_id = P.id LEFT JOIN public.petrol_station_fuel_types F ON A.fuel_type_id = F.id WHERE " & GetCompanyBranchFilter("A") & " AND A.date >= '" & startOfDay & "' AND A.date <= '" & endOfDay & "' ORDER BY A.id DESC LIMIT 25"
            End If
            obj.gettable(qryRecentSales)
            sales_Gridview.DataSource = obj.dt
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Apply conditional formatting: highlight tank grid rows where Level &lt;= Min.
    ''' </summary>
    Private Sub HighlightLowStockRows()
        Try
            ' Uses the same level-versus-minimum rule as the low-stock count. It has to run after
            ' DataSource is set, and its Catch hides a grid that lacks those columns.
            For Each row As DataGridViewRow In tanks_Gridview.Rows
                Dim level As Decimal = ToDec(row.Cells("Level (L)").Value)
                Dim minLevel As Decimal = ToDec(row.Cells("Min (L)").Value)
                If level <= minLevel Then
                    row.DefaultCellStyle.BackColor = Color.FromArgb(255, 235, 235)
                    row.DefaultCellStyle.ForeColor = Color.DarkRed
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Converts a database value to Decimal. Nothing, DBNull or text that fails Decimal.TryParse
    ''' gives 0, because TryParse leaves the result at 0 on failure. Parsing follows the current
    ''' culture.
    ''' </summary>
    Private Shared Function ToDec(val As Object) As Decimal
        If val Is Nothing OrElse val Is DBNull.Value Then Return 0D
        Dim result As Decimal = 0D
        Decimal.TryParse(val.ToString(), result)
        Return result
    End Function

    ' ── Liquid Gauge Card Renderer ─────────────────────────────────────────────

    Private Class TankCardData
        ''' <summary>
        ''' Stored in each card's Tag. CurrentAnimatedPct is the only member that changes after
        ''' creation: the timer tick writes it and TankCard_Paint reads it.
        ''' </summary>
        Public Property TankName As String
        Public Property FuelName As String
        Public Property LevelLiters As Decimal
        Public Property CapacityLiters As Decimal
        Public Property MinLiters As Decimal
        ' Current animated fill percentage (0.0 - 1.0)
        Public Property CurrentAnimatedPct As Single
    End Class

    ''' <summary>
    ''' Rebuilds every gauge card from the tank rows. A Nothing table yields no cards, and the timer
    ''' then stays stopped.
    ''' </summary>
    Private Sub RenderTankCards(dt As DataTable)
        If Paneltank Is Nothing Then Return
        ' The timer is stopped before tankCards is cleared, so a tick never walks a half-rebuilt
        ' list.
        tankAnimTimer.Stop()
        tankCards.Clear()
        wavePhase = 0.0

        Paneltank.SuspendLayout()
        ' The old controls are copied to an array before Clear so they can still be disposed after
        ' removal. That disposes the previous flow panel and its cards too.
        Dim oldControls(Paneltank.Controls.Count - 1) As Control
        Paneltank.Controls.CopyTo(oldControls, 0)
        Paneltank.Controls.Clear()
        For Each oldCtrl As Control In oldControls
            oldCtrl.Dispose()
        Next

        ' No wrapping plus AutoScroll keeps all cards on one row and scrolls horizontally when
        ' they do not fit.
        Dim flow As New FlowLayoutPanel With {
            .Dock = DockStyle.Fill,
            .FlowDirection = FlowDirection.LeftToRight,
            .WrapContents = False,
            .AutoScroll = True,
            .BackColor = Color.Transparent,
            .Padding = New Padding(0),
            .Margin = New Padding(0)
        }

        If dt IsNot Nothing Then
            For Each dr As DataRow In dt.Rows
                ' CurrentAnimatedPct starts at 0, so every reload makes each gauge fill up again
                ' from empty.
                Dim tankData As New TankCardData With {
                    .TankName = dr("Tank").ToString(),
                    .FuelName = dr("Fuel").ToString(),
                    .LevelLiters = ToDec(dr("Level (L)")),
                    .CapacityLiters = ToDec(dr("Capacity (L)")),
                    .MinLiters = ToDec(dr("Min (L)")),
                    .CurrentAnimatedPct = 0.0F
                }

                ' Fixed at 288 × 140 px. The paint code places the header at y 8–10, the gauge at
                ' y 34–100 and the footer at y 106–119 within that height.
                Dim card As New Panel With {
                .Size = New Size(288, 140),
                .Margin = New Padding(0, 2, 12, 2),
                .BackColor = Color.White,
                .Tag = tankData
            }
                ' Enable double buffering via reflection (DoubleBuffered is Protected in WinForms)
                EnableDoubleBuffering(card)

                ' Painting is entirely custom; the panel itself holds no child controls.
                AddHandler card.Paint, AddressOf TankCard_Paint
                flow.Controls.Add(card)
                tankCards.Add(card)
            Next
        End If

        Paneltank.Controls.Add(flow)
        Paneltank.ResumeLayout()

        ' Start the animation only when there are cards
        If tankCards.Count > 0 Then
            ' Ticks every 35 ms, as set on the field.
            tankAnimTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' Each tick eases every card's CurrentAnimatedPct toward its target fill and invalidates it,
    ''' so TankCard_Paint redraws the liquid and moves the wave.
    ''' </summary>
    Private Sub tankAnimTimer_Tick(sender As Object, e As EventArgs) Handles tankAnimTimer.Tick
        ' Advance wave phase (full cycle ~ 6.28 rad / 0.18 per tick = ~35 ticks ~ 1.2 s @ 35 ms)
        wavePhase += 0.18
        ' Subtracting one full cycle keeps the phase small without changing the sine values drawn
        ' from it.
        If wavePhase >= 2 * Math.PI Then wavePhase -= 2 * Math.PI

        For i As Integer = 0 To tankCards.Count - 1
            Dim card = tankCards(i)
            If card.IsDisposed Then Continue For
            Dim data = TryCast(card.Tag, TankCardData)
            If data Is Nothing Then Continue For

            ' Normalise: cap > 0 required
            Dim capacity As Decimal = Math.Max(data.CapacityLiters, 0D)
            ' Same clamping as in TankCard_Paint. A level above capacity is capped (12000 L in a
            ' 10000 L tank gives 100%), a negative level becomes 0, and zero capacity gives a 0%
            ' target.
            Dim level As Decimal = Math.Max(0D, Math.Min(data.LevelLiters, If(capacity > 0, capacity, data.LevelLiters)))
            Dim targetPct As Single = If(capacity > 0, Convert.ToSingle(Math.Max(0D, Math.Min(1D, level / capacity))), 0.0F)

            ' LERP toward target
            If Math.Abs(targetPct - data.CurrentAnimatedPct) < 0.003F Then
                ' Snapping within 0.003 ends the easing, which otherwise only ever gets closer.
                data.CurrentAnimatedPct = targetPct
            Else
                ' Each tick closes 16% of the remaining gap. From 0 toward 0.6 the fill is 0.096
                ' after one tick and about 0.177 after two.
                data.CurrentAnimatedPct += (targetPct - data.CurrentAnimatedPct) * 0.16F
            End If

            card.Invalidate()
        Next
    End Sub

    ''' <summary>
    ''' Stopping and disposing the timer prevents ticks from invalidating cards after the form is
    ''' gone.
    ''' </summary>
    Private Sub PetrolStation_DashboardForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        tankAnimTimer.Stop()
        tankAnimTimer.Dispose()
    End Sub

    ' Enable double-buffering on a control via reflection (the DoubleBuffered
    ' property is Protected so it cannot be set directly from outside the class).
    Private Shared Sub EnableDoubleBuffering(ctrl As Control)
        ' Only non-public instance properties are searched. If none is found the control stays as
        ' it is; a card repainted every tick would then flicker more.
        Dim prop = ctrl.GetType().GetProperty("DoubleBuffered",
            System.Reflection.BindingFlags.Instance Or
            System.Reflection.BindingFlags.NonPublic)
        If prop IsNot Nothing Then prop.SetValue(ctrl, True, Nothing)
    End Sub

    ''' <summary>
    ''' Draws a whole card on every repaint: the rounded background, a header with tank and fuel
    ''' names and a status chip, the tank gauge with animated liquid, the centred figures and the
    ''' footer.
    ''' </summary>
    Private Sub TankCard_Paint(sender As Object, e As PaintEventArgs)
        Dim card = TryCast(sender, Panel)
        If card Is Nothing Then Return
        Dim data = TryCast(card.Tag, TankCardData)
        If data Is Nothing Then Return

        Dim g = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

        ' w is always 288 and h 140 here, since the cards are created at a fixed size.
        Dim w As Integer = card.Width
        Dim h As Integer = card.Height

        ' Card background (white, rounded corners, thin border)
        Using bgPath As GraphicsPath = CreateRoundedRect(New Rectangle(0, 0, w - 1, h - 1), 8)
            Using bgBrush As New SolidBrush(Color.White)
                g.FillPath(bgBrush, bgPath)
            End Using
            Using borderPen As New Pen(Color.FromArgb(226, 232, 240), 1.0F)
                g.DrawPath(borderPen, bgPath)
            End Using
        End Using

        ' Derived values
        Dim capacity As Decimal = Math.Max(data.CapacityLiters, 0D)
        Dim level As Decimal = Math.Max(0D, Math.Min(data.LevelLiters, If(capacity > 0, capacity, data.LevelLiters)))
        ' fillPct is the clamped target, not the animated value. The percentage text therefore
        ' shows the final figure while the liquid is still rising.
        Dim fillPct As Single = If(capacity > 0, Convert.ToSingle(Math.Max(0D, Math.Min(1D, level / capacity))), 0.0F)
        ' Uses the raw level. An overfilled tank therefore shows 0 L free rather than a negative
        ' amount.
        Dim remaining As Decimal = Math.Max(0D, capacity - data.LevelLiters)
        Dim isLow As Boolean = data.LevelLiters <= data.MinLiters
        ' Critical applies at 15% full or less, or at half the minimum or below when a minimum is
        ' set. For example, 2500 L of 20000 L (12.5%) is critical, and so is 1900 L against a 4000
        ' L minimum.
        Dim isCritical As Boolean = (fillPct <= 0.15F OrElse (data.MinLiters > 0 AndAlso data.LevelLiters <= data.MinLiters * 0.5D))

        ' Status
        Dim statusText As String = If(isCritical, "CRITICAL", If(isLow, "LOW", "NORMAL"))
        ' Critical is checked first, so a tank that is both low and critical shows red, not amber.
        Dim statusColor As Color = If(isCritical, Color.FromArgb(220, 38, 38),
                                    If(isLow, Color.FromArgb(217, 119, 6),
                                              Color.FromArgb(22, 163, 74)))

        ' Header
        Using fontTitle As New Font("Segoe UI", 9.5F, FontStyle.Bold),
              fontSub As New Font("Segoe UI", 8.5F, FontStyle.Regular),
              fontChip As New Font("Segoe UI", 7.5F, FontStyle.Bold),
              brushTitle As New SolidBrush(Color.FromArgb(30, 41, 59)),
              brushSub As New SolidBrush(Color.FromArgb(100, 116, 139)),
              brushAccent As New SolidBrush(statusColor)
            ' The measured title width places the fuel name 2 px after the tank name.
            g.DrawString(data.TankName, fontTitle, brushTitle, 12, 8)
            Dim titleSize = g.MeasureString(data.TankName, fontTitle)

            ' Fuel name after the tank name
            If Not String.IsNullOrEmpty(data.FuelName) Then
                g.DrawString(data.FuelName, fontSub, brushSub, 14 + titleSize.Width, 9)
            End If

            ' Status chip on far right
            Using statusFmt As New StringFormat With {.Alignment = StringAlignment.Far}
                ' With Far alignment and a point origin, the text's right edge sits at w − 12.
                g.DrawString(statusText, fontChip, brushAccent, w - 12, 10, statusFmt)
            End Using
        End Using

        ' Liquid gauge area (inner rounded rect)
        Dim gaugeRect As New Rectangle(14, 34, w - 28, 66)

        ' Gauge top rim (ellipse-ish highlight strip) for a 3D look
        Using rimBrush As New SolidBrush(Color.FromArgb(71, 85, 105))
            Dim rimW As Integer = 26
            Dim rimH As Integer = 5
            ' A 26 × 5 px strip centred above the gauge's top edge, overlapping it by 1 px. The
            ' gauge rectangle is 260 × 66 px starting at (14, 34).
            g.FillRectangle(rimBrush, gaugeRect.X + (gaugeRect.Width - rimW) \ 2, gaugeRect.Y - rimH + 1, rimW, rimH)
        End Using

        ' Gauge feet
        Using footBrush As New SolidBrush(Color.FromArgb(51, 65, 85))
            ' Two 16 px feet, 18 px in from each side, starting 1 px above the gauge bottom.
            g.FillRectangle(footBrush, gaugeRect.X + 18, gaugeRect.Bottom - 1, 16, 4)
            g.FillRectangle(footBrush, gaugeRect.Right - 34, gaugeRect.Bottom - 1, 16, 4)
        End Using

        ' A 14 px corner radius on a 66 px tall gauge keeps each corner arc's 28 px diameter
        ' inside the rectangle.
        Using gaugePath As GraphicsPath = CreateRoundedRect(gaugeRect, 14)
            ' Draw background (empty tank interior)
            Using interiorBrush As New LinearGradientBrush(gaugeRect,
                                Color.FromArgb(30, 41, 59), Color.FromArgb(15, 23, 42),
                                LinearGradientMode.Vertical)
                g.FillPath(interiorBrush, gaugePath)
            End Using

            ' Fill Level
            Const WAVE_AMP As Double = 2.8

            Dim pct As Single = CType(data.CurrentAnimatedPct, Single)
            ' Uses the animated value. At 0.5 the liquid is CInt(66 × 0.5) = 33 px high, and at 0
            ' nothing is drawn.
            Dim fillHeight As Integer = CInt(gaugeRect.Height * pct)

            If fillHeight > 0 Then
                Dim waterlineY As Integer = gaugeRect.Bottom - fillHeight
                ' No wave below 2% or above 98%, so the crest cannot rise above the gauge or sink
                ' below its bottom.
                Dim waveAmp As Double = If(pct > 0.02F AndAlso pct < 0.98F, WAVE_AMP, 0.0)
                ' The fill rectangle starts one amplitude above the waterline (rounded up), so the
                ' gradient covers the crests. It is clamped so it never starts above the gauge.
                Dim topY As Integer = Math.Max(gaugeRect.Y, waterlineY - CInt(Math.Ceiling(waveAmp)))

                Dim fillRect As New Rectangle(gaugeRect.X, topY, gaugeRect.Width, gaugeRect.Bottom - topY + 1)
                Dim waterColorTop As Color = If(isCritical, Color.FromArgb(248, 113, 113), If(isLow, Color.FromArgb(251, 191, 36), Color.FromArgb(56, 189, 248)))
                Dim waterColorBottom As Color = If(isCritical, Color.FromArgb(185, 28, 28), If(isLow, Color.FromArgb(180, 83, 9), Color.FromArgb(3, 105, 161)))

                Dim waterPts As New List(Of PointF)()
                Dim step_px As Integer = 6
                ' One point every 6 px. With X = 14 and Right = 274, points fall at 14, 20, …,
                ' 272, and the check below adds the last point at 274. The divisor 28 gives a
                ' wavelength of about 176 px.
                For px As Integer = gaugeRect.X To gaugeRect.Right Step step_px
                    Dim angle As Double = (px - gaugeRect.X) / 28.0 + wavePhase
                    Dim yOff As Single = CType(waterlineY + Math.Sin(angle) * waveAmp, Single)
                    waterPts.Add(New PointF(px, yOff))
                Next
                If waterPts(waterPts.Count - 1).X < gaugeRect.Right Then
                    Dim angle As Double = (gaugeRect.Right - gaugeRect.X) / 28.0 + wavePhase
                    waterPts.Add(New PointF(gaugeRect.Right, CType(waterlineY + Math.Sin(angle) * waveAmp, Single)))
                End If

                ' The surface points plus the two bottom corners close the liquid shape.
                Using waterPath As New GraphicsPath()
                    waterPath.AddLines(waterPts.ToArray())
                    waterPath.AddLine(gaugeRect.Right, gaugeRect.Bottom, gaugeRect.X, gaugeRect.Bottom)
                    waterPath.CloseFigure()

                    ' The liquid is clipped to the rounded gauge so its square bottom corners do
                    ' not show. The clip is restored afterwards so that ticks, outline and text
                    ' are not clipped.
                    Dim savedClip = g.Clip
                    g.SetClip(gaugePath)

                    Using waterBrush As New LinearGradientBrush(fillRect, waterColorTop, waterColorBottom, LinearGradientMode.Vertical)
                        g.FillPath(waterBrush, waterPath)
                    End Using

                    Using waterLinePen As New Pen(Color.FromArgb(200, 255, 255, 255), 1.5F)
                        g.DrawLines(waterLinePen, waterPts.ToArray())
                    End Using

                    g.Clip = savedClip
                End Using
            End If

            Using tickPen As New Pen(Color.FromArgb(110, 255, 255, 255), 1.0F)
                For t As Integer = 1 To 3
                    ' Marks at a quarter, half and three quarters of the height. With CInt's
                    ' round-half-to-even these fall at y 50, 67 and 84.
                    Dim tickY As Integer = gaugeRect.Y + CInt(gaugeRect.Height * (t / 4.0F))
                    g.DrawLine(tickPen, gaugeRect.Right - 14, tickY, gaugeRect.Right - 6, tickY)
                Next
            End Using

            ' Draw outline over the filled area
            Using outlinePen As New Pen(Color.FromArgb(51, 65, 85), 1.2F)
                g.DrawPath(outlinePen, gaugePath)
            End Using
        End Using

        ' Big values inside gauge (liters and percentage)
        Dim levelStr As String = $"{data.LevelLiters:N0} L"
        ' The litres shown are the raw level, but the percentage is clamped, so 12000 L in a 10000
        ' L tank reads "12,000 L" and "100%".
        Dim pctStr As String = $"{Math.Round(fillPct * 100):0}%"
        Using volFmt As New StringFormat With {.Alignment = StringAlignment.Center}
        Using fontBig As New Font("Segoe UI", 12.0F, FontStyle.Bold), fontSm As New Font("Segoe UI", 8.5F, FontStyle.Bold)
            ' Each figure is drawn first in translucent black, 1 px down and right, then in white
            ' on top, as a drop shadow.
            Using shBrush As New SolidBrush(Color.FromArgb(150, 0, 0, 0))
                Dim levelY As Integer = gaugeRect.Y + 14
                g.DrawString(levelStr, fontBig, shBrush, New RectangleF(gaugeRect.X + 1, levelY + 1, gaugeRect.Width, 22), volFmt)
                g.DrawString(levelStr, fontBig, Brushes.White, New RectangleF(gaugeRect.X, levelY, gaugeRect.Width, 22), volFmt)

                g.DrawString(pctStr, fontSm, shBrush, New RectangleF(gaugeRect.X + 1, levelY + 23, gaugeRect.Width, 16), volFmt)
                g.DrawString(pctStr, fontSm, Brushes.White, New RectangleF(gaugeRect.X, levelY + 22, gaugeRect.Width, 16), volFmt)
            End Using
        End Using
        End Using

        ' Footer (total / free labels)
        Using fontFooterKey As New Font("Segoe UI", 7.2F, FontStyle.Regular),
              fontFooterVal As New Font("Segoe UI", 8.2F, FontStyle.Bold),
              brushFooterKey As New SolidBrush(Color.FromArgb(100, 116, 139)),
              brushFooterVal As New SolidBrush(Color.FromArgb(30, 41, 59))
            Using amtFmt As New StringFormat With {.Alignment = StringAlignment.Far}

            ' These labels follow the same "AR" check as ApplyLocalization. The litre figures keep
            ' the N0 format of the current culture.
            Dim lblTotal As String = If(language = "AR", "السعة الكلية", "Total Capacity")
            Dim lblFree As String = If(language = "AR", "المتاح / الحر", "Usage / Free")
            Dim capStr As String = $"{capacity:N0} L"
            Dim freeStr As String = $"{remaining:N0} L Free"

            g.DrawString(lblTotal, fontFooterKey, brushFooterKey, 12, 106)
            g.DrawString(capStr, fontFooterVal, brushFooterVal, 12, 119)

            ' Far alignment anchors the free-space text to the card's right edge, mirroring the
            ' capacity text on the left.
            g.DrawString(lblFree, fontFooterKey, brushFooterKey, w - 12, 106, amtFmt)
            g.DrawString(freeStr, fontFooterVal, brushFooterVal, w - 12, 119, amtFmt)
            End Using
        End Using
    End Sub

    ' GraphicsPath helper — creates a rounded-rectangle path
    Private Shared Function CreateRoundedRect(bounds As Rectangle, radius As Integer) As GraphicsPath
        ' Arcs run clockwise from the top-left corner, each with diameter 2 × radius. The bounds
        ' must be at least that wide and tall. The caller owns the returned path and must dispose
        ' it, as every caller here does with Using.
        Dim path As New GraphicsPath()
        Dim d As Integer = radius * 2
        path.AddArc(bounds.X, bounds.Y, d, d, 180, 90)
        path.AddArc(bounds.Right - d, bounds.Y, d, d, 270, 90)
        path.AddArc(bounds.Right - d, bounds.Bottom - d, d, d, 0, 90)
        path.AddArc(bounds.X, bounds.Bottom - d, d, d, 90, 90)
        path.CloseFigure()
        Return path
    End Function

    ' ─────────────────────────────────────────────────────────────────────────
    '  Helper to open child forms as MDI children of the parent
    ' ─────────────────────────────────────────────────────────────────────────
    Private Sub OpenChildForm(frm As Form)
        ' If the main form is missing or is not an MDI container, the form opens as an ordinary
        ' top-level window.
        If MainFormShared IsNot Nothing AndAlso MainFormShared.IsMdiContainer Then
            frm.MdiParent = MainFormShared
        End If
        ' Each button click creates a new instance, so repeated clicks open separate windows.
        frm.Show()
        frm.BringToFront()
    End Sub

    Private Sub btnFuelSale_Click(sender As Object, e As EventArgs) Handles btnFuelSale.Click
        OpenChildForm(New PetrolStation_FuelSaleForm())
    End Sub

    Private Sub btnFuelPurchase_Click(sender As Object, e As EventArgs) Handles btnFuelPurchase.Click
        OpenChildForm(New PetrolStation_FuelPurchaseForm())
    End Sub

    Private Sub btnTankStock_Click(sender As Object, e As EventArgs) Handles btnTankStock.Click
        OpenChildForm(New PetrolStation_TankStockForm())
    End Sub

    Private Sub btnFuelPrice_Click(sender As Object, e As EventArgs) Handles btnFuelPrice.Click
        OpenChildForm(New PetrolStation_Fuel_PriceForm())
    End Sub

    Private Sub btnSalesReport_Click(sender As Object, e As EventArgs) Handles btnSalesReport.Click
        OpenChildForm(New PetrolStation_salesReportForm())
    End Sub

    Private Sub btnMeterReading_Click(sender As Object, e As EventArgs) Handles btnMeterReading.Click
        OpenChildForm(New PetrolStation_ZozzleMeterReadingForm())
    End Sub

    Private Sub refreshbtn_Click(sender As Object, e As EventArgs) Handles refreshbtn.Click
        ' Re-runs every query and rebuilds the tank cards, so the gauges animate from empty again.
        LoadDashboardData()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

End Class
