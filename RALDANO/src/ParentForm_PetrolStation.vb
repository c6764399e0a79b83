' Builds the main window of the petrol-station module: a sidebar of buttons, a full-size panel of
' clickable tiles that each sidebar button fills with its own menu, and an MDI workspace where the
' chosen forms open. A sidebar click recolours the sidebar, then hands PopulateSubPanel a
' dictionary of English and Arabic titles plus a callback. PopulateSubPanel rebuilds the tiles,
' disables any tile whose English title the permission object reports as "deny", and makes each
' tile hide the panel before calling the callback with its 1-based position. The language field,
' read once at load, decides tile text, alignment, flow direction and some captions and messages.
Imports Guna.UI.WinForms

Public Class ParentForm_PetrolStation

    ''' <summary>
    ''' UI language code, compared only against "AR". Any other value, including the "EN" fallback,
    ''' gives the English layout.
    ''' </summary>
    Private language As String = "EN"
    ''' <summary>
    ''' Set by HighlightSidebarButton to the last highlighted sidebar button. Nothing else in this
    ''' class reads it.
    ''' </summary>
    Private currentBtn As Guna.UI.WinForms.GunaButton = Nothing
    ''' <summary>
    ''' Holds the single tile panel, which is created lazily and recreated if it has been disposed.
    ''' PopulateSubPanel refills it and HideSubPanel only hides it.
    ''' </summary>
    Private subBtnPanelLayoutPanel As FlowLayoutPanel = Nothing

    ''' <summary>
    ''' Tile circle colours, used in order. PopulateSubPanel wraps around when a menu has more tiles
    ''' than the 11 entries here.
    ''' </summary>
    Private ReadOnly DefaultCardColors As Color() = {
        Color.FromArgb(0, 210, 180),
        Color.FromArgb(5, 117, 230),
        Color.FromArgb(127, 0, 255),
        Color.FromArgb(255, 126, 0),
        Color.FromArgb(233, 30, 99),
        Color.FromArgb(255, 78, 80),
        Color.FromArgb(0, 150, 136),
        Color.FromArgb(63, 81, 181),
        Color.FromArgb(16, 185, 129),
        Color.FromArgb(245, 158, 11),
        Color.FromArgb(120, 144, 156)
    }

    Private Sub ParentForm_PetrolStation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Language is read once at load. Changing the shared value later does not re-localise
        ' tiles that already exist or the closing prompt.
        language = Class_sharedData.Language
        If String.IsNullOrEmpty(language) Then language = "EN"
        ' The panel must exist before any menu is shown. It starts hidden, so the dashboard is
        ' what the user first sees.
        EnsureSubBtnPanel()
        HighlightSidebarButton(dashboard_btn)
        PetrolStation_DashboardForm.ShowInParent(Me)
    End Sub

    Private Sub EnsureSubBtnPanel()
        ' Also rebuilds the panel if it was disposed, for example along with the form's controls,
        ' so later Visible and Controls calls never hit a disposed panel.
        If subBtnPanelLayoutPanel Is Nothing OrElse subBtnPanelLayoutPanel.IsDisposed Then
            subBtnPanelLayoutPanel = New FlowLayoutPanel() With {
                .Name = "subBtnPanelLayoutPanel",
                .Dock = DockStyle.Fill,
                .BackColor = Color.FromArgb(241, 245, 249),
                .Padding = New Padding(24, 18, 24, 18),
                .FlowDirection = FlowDirection.LeftToRight,
                .AutoScroll = True,
                .WrapContents = True,
                .Visible = False
            }
            Me.Controls.Add(subBtnPanelLayoutPanel)
            ' Index 0 is the front of the z-order. A Fill-docked control at the front is docked
            ' last, so it takes whatever space the other docked bars leave and draws over the MDI
            ' area.
            Me.Controls.SetChildIndex(subBtnPanelLayoutPanel, 0)
        End If
    End Sub

    Private Sub HighlightSidebarButton(ByVal activeBtn As Guna.UI.WinForms.GunaButton)
        currentBtn = activeBtn
        ' currentBtn is already updated even when there is no sidebar to recolour.
        If MainPanel Is Nothing Then Return
        ' Only GunaButtons placed directly in MainPanel are recoloured. Buttons nested in other
        ' containers inside it keep their colours.
        For Each ctrl As Control In MainPanel.Controls
            Dim b As Guna.UI.WinForms.GunaButton = TryCast(ctrl, Guna.UI.WinForms.GunaButton)
            If b IsNot Nothing Then
                If b Is activeBtn Then
                    b.BaseColor = Color.FromArgb(37, 99, 235)
                    b.ForeColor = Color.White
                Else
                    b.BaseColor = Color.FromArgb(33, 41, 52)
                    b.ForeColor = Color.FromArgb(248, 228, 153)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns a plain GunaButton into a tile: white card, a coloured border on hover, caption text,
    ''' and a generated circle image holding the caption's first letter. The button takes ownership
    ''' of the font and bitmap it is given. PopulateSubPanel disposes both when it clears the tiles.
    ''' </summary>
    Private Sub StyleSingleButtonUniform(ByVal btn As Guna.UI.WinForms.GunaButton, ByVal text As String, ByVal circleColor As Color, ByVal targetWidth As Integer, ByVal buttonFont As Font, ByVal circleSize As Integer, Optional ByVal targetHeight As Integer = 74)
        btn.BaseColor = Color.White
        btn.Radius = 10
        btn.BorderSize = 1
        btn.BorderColor = Color.FromArgb(226, 232, 240)
        btn.Cursor = Cursors.Hand
        btn.Size = New Size(targetWidth, targetHeight)
        btn.Margin = New Padding(8)
        btn.OnHoverBaseColor = Color.FromArgb(248, 250, 252)
        btn.OnHoverBorderColor = circleColor
        btn.OnHoverForeColor = Color.FromArgb(15, 23, 42)
        btn.OnPressedColor = Color.FromArgb(226, 232, 240)
        Dim isAr As Boolean = (language = "AR")
        ' Arabic captions are right-aligned with three trailing spaces, and English ones are
        ' upper-cased and left-aligned with three leading spaces. Either way the spaces keep the
        ' text off the circle image, which sits on the same side.
        If isAr Then
            btn.Text = text.Trim() & "   "
            btn.TextAlign = HorizontalAlignment.Right
        Else
            btn.Text = "   " & text.Trim().ToUpper()
            btn.TextAlign = HorizontalAlignment.Left
        End If
        btn.Font = buttonFont
        btn.ForeColor = Color.FromArgb(30, 41, 59)
        ' The bitmap is not disposed here because it becomes btn.Image below and must outlive this
        ' method.
        Dim circleBmp As New Bitmap(circleSize, circleSize)
        Using g As Graphics = Graphics.FromImage(circleBmp)
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            g.Clear(Color.Transparent)
            Using br As New SolidBrush(circleColor)
                ' The diameter is drawn one pixel short, so a 42-pixel bitmap gets a 41×41 circle
                ' and its anti-aliased edge is not clipped at the right and bottom.
                g.FillEllipse(br, 0, 0, circleSize - 1, circleSize - 1)
            End Using
            ' With an empty or all-space caption, the circle is drawn with no letter.
            If text.Trim().Length > 0 Then
                ' The letter is the first character of the trimmed caption. "TRADING, P && L
                ' ACCOUNT REPORT" gives "T", and an Arabic caption gives its first Arabic letter.
                Dim letter As String = text.Trim().Substring(0, 1).ToUpper()
                Using f As New Font("Segoe UI", 11, FontStyle.Bold)
                    Using bw As New SolidBrush(Color.White)
                        Dim letterSize As SizeF = g.MeasureString(letter, f)
                        ' The measured text box is centred in the circle. If a letter measured
                        ' 12×20 in a 42-pixel bitmap, it would start at (15, 11), and the y - 1
                        ' below lifts it one pixel.
                        Dim x As Single = (circleSize - letterSize.Width) / 2
                        Dim y As Single = (circleSize - letterSize.Height) / 2
                        g.DrawString(letter, f, bw, x, y - 1)
                    End Using
                End Using
            End If
        End Using
        btn.Image = circleBmp
        btn.ImageSize = New Size(circleSize, circleSize)
        btn.ImageAlign = If(isAr, HorizontalAlignment.Right, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Rebuilds the tile panel for one menu. titles must hold keys "btn1" up to "btnN" with no
    ''' gaps, where N is titles.Count. Each value is {English, Arabic}. clickHandler receives the
    ''' tile's number N, and the callers map that number to a form.
    ''' </summary>
    Private Sub PopulateSubPanel(ByVal titles As Dictionary(Of String, String()), ByVal colors As Color(), ByVal clickHandler As Action(Of Integer))
        EnsureSubBtnPanel()
        subBtnPanelLayoutPanel.SuspendLayout()
        ' The controls are copied into an array before Clear, so disposal does not run against the
        ' live collection. With no tiles, Count - 1 is -1 and the array is simply empty.
        Dim oldTiles(subBtnPanelLayoutPanel.Controls.Count - 1) As Control
        subBtnPanelLayoutPanel.Controls.CopyTo(oldTiles, 0)
        subBtnPanelLayoutPanel.Controls.Clear()
        For Each oldTile As Control In oldTiles
            Dim oldBtn As Guna.UI.WinForms.GunaButton = TryCast(oldTile, Guna.UI.WinForms.GunaButton)
            If oldBtn IsNot Nothing Then
                ' Image and Font are read before Dispose so they can still be released afterwards.
                ' Each tile got its own new Font and bitmap, so disposing them affects no other
                ' control.
                Dim oldImage As Image = oldBtn.Image
                Dim oldFont As Font = oldBtn.Font
                oldBtn.Dispose()
                If oldImage IsNot Nothing Then oldImage.Dispose()
                If oldFont IsNot Nothing Then oldFont.Dispose()
            Else
                oldTile.Dispose()
            End If
        Next
        ' Tiles always flow LeftToRight. With RightToLeft.Yes in Arabic, the flow runs from the
        ' right edge, so the first tile sits top-right.
        subBtnPanelLayoutPanel.RightToLeft = If(language = "AR", RightToLeft.Yes, RightToLeft.No)
        subBtnPanelLayoutPanel.FlowDirection = FlowDirection.LeftToRight
        subBtnPanelLayoutPanel.WrapContents = True
        subBtnPanelLayoutPanel.AutoScroll = True
        subBtnPanelLayoutPanel.Padding = New Padding(24, 18, 24, 18)
        ' Declared as Object so either permission class can be held and GetPermission is resolved
        ' late, at run time. Which class is used depends on whether the selected database server
        ' equals the default one.
        Dim CheckPermission As Object
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            CheckPermission = New ClassPermission
        Else
            CheckPermission = New ClassPermissionPostgresql
        End If
        ' Tiles are numbered from 1 in the same order as the dictionary keys, and that number is
        ' what clickHandler receives.
        For i As Integer = 1 To titles.Count
            Dim pName As String = "btn" & i
            Dim nameEN As String = titles(pName)(0)
            Dim btnText As String = If(language = "AR", titles(pName)(1), nameEN)
            ' The colour cycles through the palette. With 11 colours, tile 12 takes colors(11 Mod
            ' 11) = colors(0) and tile 13 takes colors(1).
            Dim circleColor As Color = colors((i - 1) Mod colors.Length)
            ' Permission is looked up by the English title in both languages, so the English
            ' strings act as permission keys. Only the exact value "deny" disables a tile.
            Dim permission As String = CheckPermission.GetPermission(nameEN)
            Dim btn As New Guna.UI.WinForms.GunaButton() With {
                .Name = "subBtn_" & i,
                .Text = btnText
            }
            ' Each tile gets a fresh Font, which StyleSingleButtonUniform hands to the button. The
            ' fixed 235×74 size lets WrapContents lay tiles out in even rows.
            StyleSingleButtonUniform(btn, btnText, circleColor, 235, New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold), 42, 74)
            If permission = "deny" Then btn.Enabled = False
            subBtnPanelLayoutPanel.Controls.Add(btn)
            ' The loop counter is copied so each lambda captures its own number. Capturing i
            ' directly would give every tile the counter's final value.
            Dim idx As Integer = i
            AddHandler btn.Click, Sub(s, ev)
                                      ' The panel is hidden before the callback, so the form it
                                      ' opens is not covered by the Fill-docked tile panel.
                                      HideSubPanel()
                                      clickHandler(idx)
                                  End Sub
        Next
        subBtnPanelLayoutPanel.ResumeLayout(True)
        ' Re-asserts front position in case other controls were added or reordered since the panel
        ' was created.
        Me.Controls.SetChildIndex(subBtnPanelLayoutPanel, 0)
        subBtnPanelLayoutPanel.Visible = True
        subBtnPanelLayoutPanel.BringToFront()
    End Sub

    Private Sub HideSubPanel()
        If subBtnPanelLayoutPanel IsNot Nothing Then
            subBtnPanelLayoutPanel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Used both with new instances, where every click opens another window, and with default form
    ''' instances, where the same window is reused. Centring is requested, but a form with an MDI
    ''' parent is placed inside the MDI area.
    ''' </summary>
    Private Sub showMdiForm(ByVal frm As Form)
        HideSubPanel()
        frm.MdiParent = Me
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()
        frm.BringToFront()
    End Sub

    ''' <summary>
    ''' Size for a form that should fill the workspace. It is taken from the MdiClient's client area
    ''' when one exists, and otherwise estimated from the screen minus the sidebar, top panel and
    ''' status strip. Width is at least 800 and height at least 500.
    ''' </summary>
    Private Function GetMdiWorkspaceBounds() As Rectangle
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is MdiClient Then
                ' A 1200×700 MdiClient gives (4, 4, 1190, 690). A 600-pixel-wide one is clamped up
                ' to a width of 800.
                Return New Rectangle(4, 4, Math.Max(800, ctrl.ClientSize.Width - 10), Math.Max(500, ctrl.ClientSize.Height - 10))
            End If
        Next
        ' A hidden or missing sidebar takes no width. Missing top and bottom bars fall back to
        ' heights of 68 and 22.
        Dim mainW As Integer = If(MainPanel IsNot Nothing AndAlso MainPanel.Visible, MainPanel.Width, 0)
        Dim topH As Integer = If(GunaLinePanel3 IsNot Nothing, GunaLinePanel3.Height, 68)
        Dim bottomH As Integer = If(StatusStrip IsNot Nothing, StatusStrip.Height, 22)
        Dim wa As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' On a 1920×1040 working area with a 220-pixel sidebar and the fallback heights, the
        ' result is (4, 4, 1684, 934).
        Return New Rectangle(4, 4, Math.Max(800, wa.Width - mainW - 16), Math.Max(500, wa.Height - topH - bottomH - 16))
    End Function

    ''' <summary>
    ''' Public entry point that reopens the voucher detail form borderless, sized to the workspace
    ''' and parented to this window.
    ''' </summary>
    Public Sub accountVoucherform_open()
        HideSubPanel()
        ' Closing first makes the next use of the default instance start from a fresh form.
        AccountsVoucherDetailForm.Close()
        AccountsVoucherDetailForm.FormBorderStyle = FormBorderStyle.None
        AccountsVoucherDetailForm.MaximumSize = Screen.FromControl(AccountsVoucherDetailForm).WorkingArea.Size
        AccountsVoucherDetailForm.WindowState = FormWindowState.Normal
        ' Manual start position plus Normal state lets the SetBounds call below decide position
        ' and size.
        AccountsVoucherDetailForm.StartPosition = FormStartPosition.Manual
        ' Bounds are computed before MdiParent is set, and the fallback branch in
        ' GetMdiWorkspaceBounds still depends on the current layout of this form.
        Dim mdiArea As Rectangle = GetMdiWorkspaceBounds()
        AccountsVoucherDetailForm.SetBounds(mdiArea.X, mdiArea.Y, mdiArea.Width, mdiArea.Height)
        AccountsVoucherDetailForm.MdiParent = Me
        AccountsVoucherDetailForm.Show()
        AccountsVoucherDetailForm.BringToFront()
    End Sub

    Private Sub voucherentrybtn_Click(sender As Object, e As EventArgs) Handles voucherentrybtn.Click
        HighlightSidebarButton(voucherentrybtn)
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"PAYMENT VOUCHER", "سند صرف"}},
            {"btn2", New String() {"RECEIPT VOUCHER", "سند قبض"}},
            {"btn3", New String() {"CONTRA VOUCHER", "قيد تسوية"}},
            {"btn4", New String() {"JOURNAL VOUCHER", "قيد اليومية"}},
            {"btn5", New String() {"EXPENSE VOUCHER", "سند مصاريف"}}
        }
        ' All five tiles open the same voucher form. Only the shared AccountParentVoucher value
        ' differs, and it is set just before the form is reopened.
        PopulateSubPanel(titles, DefaultCardColors,
            Sub(idx)
                Select Case idx
                    Case 1
                        Class_sharedData.AccountParentVoucher = "Payment"
                        Me.accountVoucherform_open()
                    Case 2
                        Class_sharedData.AccountParentVoucher = "Receipt"
                        Me.accountVoucherform_open()
                    Case 3
                        Class_sharedData.AccountParentVoucher = "Contra"
                        Me.accountVoucherform_open()
                    Case 4
                        Class_sharedData.AccountParentVoucher = "Journal"
                        Me.accountVoucherform_open()
                    Case 5
                        Class_sharedData.AccountParentVoucher = "Expenses"
                        Me.accountVoucherform_open()
                End Select
            End Sub)
    End Sub

    Private Sub Fuel_master_main_btn_Click(sender As Object, e As EventArgs) Handles Fuel_master_main_btn.Click
        HighlightSidebarButton(Fuel_master_main_btn)
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"FUEL TYPE MASTER", "أنواع الوقود"}},
            {"btn2", New String() {"FUEL PRICE UPDATE", "تحديث أسعار الوقود"}},
            {"btn3", New String() {"TANK MASTER", "إدارة الخزانات"}},
            {"btn4", New String() {"PUMP MASTER", "إدارة المضخات"}},
            {"btn5", New String() {"NOZZLE MASTER", "إدارة الفوهات"}}
        }
        PopulateSubPanel(titles, DefaultCardColors,
            Sub(idx)
                Select Case idx
                    ' Each click builds a new form instance, so repeated clicks open separate
                    ' windows.
                    Case 1 : showMdiForm(New PetrolStation_FuelTypeForm())
                    Case 2 : showMdiForm(New PetrolStation_Fuel_PriceForm())
                    Case 3 : showMdiForm(New PetrolStation_TankForm())
                    Case 4 : showMdiForm(New PetrolStation_PumpForm())
                    Case 5 : showMdiForm(New PetrolStation_NozzleForm())
                End Select
            End Sub)
    End Sub

    Private Sub dashboard_btn_Click(sender As Object, e As EventArgs) Handles dashboard_btn.Click
        HighlightSidebarButton(dashboard_btn)
        HideSubPanel()
        ' MdiChildren returns an array copy, so closing children inside the loop does not disturb
        ' the iteration. Only dashboard instances stay open.
        For Each f As Form In Me.MdiChildren
            If TypeOf f IsNot PetrolStation_DashboardForm Then f.Close()
        Next
        PetrolStation_DashboardForm.ShowInParent(Me)
    End Sub

    Private Sub sales_main_btn_Click(sender As Object, e As EventArgs) Handles sales_main_btn.Click
        HighlightSidebarButton(sales_main_btn)
        ' Opens the sale form directly, with no tile menu, and hides any tile menu that is open.
        showMdiForm(New PetrolStation_FuelSaleForm())
    End Sub

    Private Sub purchase_main_btn_Click(sender As Object, e As EventArgs) Handles purchase_main_btn.Click
        HighlightSidebarButton(purchase_main_btn)
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"FUEL PURCHASE", "مشتريات الوقود"}},
            {"btn2", New String() {"TANK DIP READING", "قراءة قياس الخزانات"}},
            {"btn3", New String() {"TANK STOCK", "مخزون الخزانات"}},
            {"btn4", New String() {"METER READING", "قراءة العداد"}}
        }
        PopulateSubPanel(titles, DefaultCardColors,
            Sub(idx)
                Select Case idx
                    Case 1 : showMdiForm(New PetrolStation_FuelPurchaseForm())
                    Case 2 : showMdiForm(New PetrolStation_TankReadingForm())
                    Case 3 : showMdiForm(New PetrolStation_TankStockForm())
                    Case 4 : showMdiForm(New PetrolStation_ZozzleMeterReadingForm())
                End Select
            End Sub)
    End Sub

    Private Sub sales_invoice_addition_btn_Click(sender As Object, e As EventArgs) Handles sales_invoice_addition_btn.Click
        ' Highlights the main sales button, not this one, since both open the same sale form.
        HighlightSidebarButton(sales_main_btn)
        showMdiForm(New PetrolStation_FuelSaleForm())
    End Sub

    ''' <summary>
    ''' Opens the form without changing the sidebar highlight.
    ''' </summary>
    Private Sub PriceChange_addition_btn_Click(sender As Object, e As EventArgs) Handles PriceChange_addition_btn.Click
        showMdiForm(New PetrolStation_Fuel_PriceForm())
    End Sub

    ''' <summary>
    ''' Same pattern: a shortcut that leaves the current highlight in place.
    ''' </summary>
    Private Sub stock_addition_btn_Click(sender As Object, e As EventArgs) Handles stock_addition_btn.Click
        showMdiForm(New PetrolStation_TankStockForm())
    End Sub

    Private Sub reports_main_btn_Click(sender As Object, e As EventArgs) Handles reports_main_btn.Click
        HighlightSidebarButton(reports_main_btn)
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"SALES REPORT", "تقرير المبيعات"}},
            {"btn2", New String() {"METER READING REPORT", "تقرير قراءة العداد"}}
        }
        PopulateSubPanel(titles, DefaultCardColors,
            Sub(idx)
                Select Case idx
                    Case 1 : showMdiForm(New PetrolStation_salesReportForm())
                    Case 2 : showMdiForm(New PetrolStation_ZozzleMeterReadingReportForm())
                End Select
            End Sub)
    End Sub

    Private Sub financial_reports_btn_Click(sender As Object, e As EventArgs) Handles financial_reports_btn.Click
        HighlightSidebarButton(financial_reports_btn)
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"DAYBOOK", "دفتر اليومية"}},
            {"btn2", New String() {"PROFIT REPORT", "تقرير الأرباح"}},
            {"btn3", New String() {"VAT REPORT", "تقرير الضريبة"}},
            {"btn4", New String() {"DUE REPORT", "تقرير المستحقات"}},
            {"btn5", New String() {"CLIENT STATEMENT", "كشف حساب عميل"}},
            {"btn6", New String() {"LEDGER REPORT", "تقرير الأستاذ العام"}},
            {"btn7", New String() {"TRIAL BALANCE", "ميزان المراجعة"}},
            {"btn8", New String() {"TRADING, P && L ACCOUNT REPORT", "حساب المتاجرة والأرباح والخسائر"}},
            {"btn9", New String() {"INCOME AND EXPENDITURE", "الإيرادات والمصروفات"}},
            {"btn10", New String() {"CASH FLOW REPORT", "تقرير التدفق النقدي"}},
            {"btn11", New String() {"BALANCE SHEET", "الميزانية العمومية"}}
        }
        PopulateSubPanel(titles, DefaultCardColors,
            Sub(idx)
                Select Case idx
                    ' Cases that call Close first reopen a fresh default instance. The day book,
                    ' VAT report and other cases without Close bring back the existing instance if
                    ' it is still open.
                    Case 1 : showMdiForm(daybook)
                    Case 2
                        Profit_rpt.Close()
                        showMdiForm(Profit_rpt)
                    Case 3 : showMdiForm(TaxReportForm)
                    Case 4
                        DueReport.Close()
                        showMdiForm(DueReport)
                    Case 5
                        Client_account_ledger.Close()
                        ' The ledger type and caption are set after Close, on the instance that is
                        ' about to be shown.
                        Client_account_ledger.ledger_type = "Sundry Debtors"
                        ' This caption follows the chosen language. The Master-menu headers for
                        ' ClientDetailForm are always English.
                        Client_account_ledger.Label7.Text = If(language = "AR", "كشف حساب عميل", "Customer Account Statement")
                        showMdiForm(Client_account_ledger)
                    Case 6
                        LedgerReport.Close()
                        showMdiForm(LedgerReport)
                    Case 7
                        Trial_Balance_Report.Close()
                        showMdiForm(Trial_Balance_Report)
                    Case 8
                        Trading_and_Profit_and_Loss_Account_rpt.Close()
                        showMdiForm(Trading_and_Profit_and_Loss_Account_rpt)
                    Case 9
                        Income_and_Expenditure_Form.Close()
                        showMdiForm(Income_and_Expenditure_Form)
                    Case 10
                        CashFlowReport.Close()
                        showMdiForm(CashFlowReport)
                    Case 11
                        BalanceSheet_report.Close()
                        showMdiForm(BalanceSheet_report)
                End Select
            End Sub)
    End Sub

    Private Sub PayrollandHR_btn_Click(sender As Object, e As EventArgs) Handles PayrollandHR_btn.Click
        HighlightSidebarButton(PayrollandHR_btn)
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"PAYROLL PROCESSING", "معالجة الرواتب"}},
            {"btn2", New String() {"EMPLOYEE SALARY", "رواتب الموظفين"}},
            {"btn3", New String() {"LOANS / ADVANCES", "السلف والقروض"}},
            {"btn4", New String() {"EMPLOYEES", "الموظفين"}},
            {"btn5", New String() {"ATTENDANCE", "الحضور والانصراف"}},
            {"btn6", New String() {"LEAVE APPLICATIONS", "طلبات الإجازة"}},
            {"btn7", New String() {"LEAVE TYPE", "أنواع الإجازات"}},
            {"btn8", New String() {"DEPARTMENT", "الأقسام"}},
            {"btn9", New String() {"DESIGNATION", "المسمى الوظيفي"}},
            {"btn10", New String() {"WORKING LOCATION", "مقر العمل"}},
            {"btn11", New String() {"DOCUMENTS & RECORDS", "المستندات والسجلات"}}
        }
        PopulateSubPanel(titles, DefaultCardColors,
            Sub(idx)
                Select Case idx
                    ' All HR entries reuse default form instances without closing them first, so
                    ' an open window is brought forward, not recreated.
                    Case 1 : showMdiForm(Employee_salary_slipForm)
                    Case 2 : showMdiForm(Employee_salaryDetailsForm)
                    Case 3 : showMdiForm(Employee_loanForm)
                    Case 4 : showMdiForm(EmployeeDetailsFormForm)
                    Case 5 : showMdiForm(Employee_attendanceForm)
                    Case 6 : showMdiForm(Employee_leaveForm)
                    Case 7 : showMdiForm(Employee_leaveTypes_masterForm)
                    Case 8 : showMdiForm(Employee_department_masterForm)
                    Case 9 : showMdiForm(Employee_designation_masterForm)
                    Case 10 : showMdiForm(Employee_working_location_masterForm)
                    Case 11 : showMdiForm(Document_record)
                End Select
            End Sub)
    End Sub

    Private Sub usermangement_btn_Click(sender As Object, e As EventArgs) Handles usermangement_btn.Click
        HighlightSidebarButton(usermangement_btn)
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"USER MANAGEMENT", "إدارة المستخدمين"}},
            {"btn2", New String() {"USER SECURITY", "صلاحيات المستخدمين"}},
            {"btn3", New String() {"DUTY SCHEDULE", "جدول المناوبة"}}
        }
        PopulateSubPanel(titles, DefaultCardColors,
            Sub(idx)
                Select Case idx
                    ' Each entry is a default instance, so a second click shows the same window
                    ' again.
                    Case 1 : showMdiForm(user_master)
                    Case 2 : showMdiForm(Security_master)
                    Case 3 : showMdiForm(shiftDuty)
                End Select
            End Sub)
    End Sub

    Private Sub Settings_main_btn_Click(sender As Object, e As EventArgs) Handles Settings_main_btn.Click
        HighlightSidebarButton(Settings_main_btn)
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"COMPANY PROFILE", "ملف الشركة"}},
            {"btn2", New String() {"GENERAL SETTINGS", "الإعدادات العامة"}},
            {"btn3", New String() {"VOUCHER SETTINGS", "إعدادات السندات"}},
            {"btn4", New String() {"VOUCHER TYPE MASTER", "أنواع السندات"}},
            {"btn5", New String() {"INVOICE FORMAT", "تنسيق الفاتورة"}},
            {"btn6", New String() {"ZATCA SETTINGS", "إعدادات هيئة الزكاة"}},
            {"btn7", New String() {"TERMS AND CONDITIONS", "الشروط والأحكام"}}
        }
        PopulateSubPanel(titles, DefaultCardColors,
            Sub(idx)
                Select Case idx
                    ' Tiles are numbered by dictionary position, so inserting a title renumbers
                    ' every later case here.
                    Case 1 : showMdiForm(CompanyProfile)
                    Case 2 : showMdiForm(Settings)
                    Case 3 : showMdiForm(VoucherSettings)
                    Case 4 : showMdiForm(VoucherTypeForm)
                    Case 5 : showMdiForm(InvoiceFormat_settings)
                    Case 6 : showMdiForm(zatcaIntegration)
                    Case 7 : showMdiForm(TermsAndConditionsForm)
                End Select
            End Sub)
    End Sub

    Private Sub Master_menu_btn_Click(sender As Object, e As EventArgs) Handles Master_menu_btn.Click
        HighlightSidebarButton(Master_menu_btn)
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"CUSTOMER", "العملاء"}},
            {"btn2", New String() {"SUPPLIER", "الموردين"}},
            {"btn3", New String() {"BANK", "البنوك"}},
            {"btn4", New String() {"EXPENSES MASTER", "حسابات المصروفات"}},
            {"btn5", New String() {"STATE", "الولاية"}},
            {"btn6", New String() {"CITY", "المدينة"}},
            {"btn7", New String() {"TAX MASTER", "الضرائب"}},
            {"btn8", New String() {"PAYMENT TYPE", "طرق الدفع"}},
            {"btn9", New String() {"PAYMENT TERMS", "شروط الدفع"}},
            {"btn10", New String() {"NATURE OF ACCOUNT", "طبيعة الحسابات"}},
            {"btn11", New String() {"ACCOUNT GROUP", "مجموعة الحسابات"}},
            {"btn12", New String() {"LEDGER ACCOUNT", "حسابات الأستاذ"}},
            {"btn13", New String() {"VOUCHER TYPE MASTER", "أنواع السندات"}}
        }
        PopulateSubPanel(titles, DefaultCardColors,
            Sub(idx)
                Select Case idx
                    ' Cases 1 to 4 reuse ClientDetailForm, changing only the account group and
                    ' header. It is closed first, so switching from customer to supplier gets a
                    ' fresh form, placed at a fixed (50, 80) offset inside the MDI area.
                    Case 1
                        ClientDetailForm.Close()
                        ClientDetailForm.ParentGroup_String = "Sundry Debtors"
                        ClientDetailForm.Headerlabel.Text = "Customer Detail"
                        ClientDetailForm.StartPosition = FormStartPosition.Manual
                        ClientDetailForm.Location = New Point(50, 80)
                        ClientDetailForm.MdiParent = Me
                        ClientDetailForm.Show()
                    Case 2
                        ClientDetailForm.Close()
                        ClientDetailForm.ParentGroup_String = "Sundry Creditors"
                        ClientDetailForm.Headerlabel.Text = "Supplier Detail"
                        ClientDetailForm.StartPosition = FormStartPosition.Manual
                        ClientDetailForm.Location = New Point(50, 80)
                        ClientDetailForm.MdiParent = Me
                        ClientDetailForm.Show()
                    Case 3
                        ClientDetailForm.Close()
                        ClientDetailForm.ParentGroup_String = "Bank Accounts"
                        ClientDetailForm.Headerlabel.Text = "Bank Detail"
                        ClientDetailForm.StartPosition = FormStartPosition.Manual
                        ClientDetailForm.Location = New Point(50, 80)
                        ClientDetailForm.MdiParent = Me
                        ClientDetailForm.Show()
                    Case 4
                        ClientDetailForm.Close()
                        ClientDetailForm.ParentGroup_String = "Indirect Expenses"
                        ClientDetailForm.Headerlabel.Text = "Expense Detail"
                        ClientDetailForm.StartPosition = FormStartPosition.Manual
                        ClientDetailForm.Location = New Point(50, 80)
                        ClientDetailForm.MdiParent = Me
                        ClientDetailForm.Show()
                    Case 5 : showMdiForm(StateMaster)
                    Case 6 : showMdiForm(CityMaster)
                    Case 7 : showMdiForm(VAT_master)
                    Case 8 : showMdiForm(paymentType)
                    Case 9 : showMdiForm(PaymentTermsForm)
                    Case 10 : showMdiForm(natureOfAccountsForm)
                    Case 11 : showMdiForm(accountGroupForm)
                    Case 12 : showMdiForm(accountLedgerreportForm)
                    ' Opens the same form as Settings tile 4.
                    Case 13 : showMdiForm(VoucherTypeForm)
                End Select
            End Sub)
    End Sub

    ''' <summary>
    ''' Asks for confirmation on every close request. Only Yes lets the close go ahead.
    ''' </summary>
    Private Sub ParentForm_PetrolStation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim message As String
            If language = "AR" Then
                message = "هل أنت متأكد من أنك تريد الإغلاق؟"
            Else
                message = "Are you sure you want to close?"
            End If
            ' The prompt text is localised, but the caption "Confirm Close" stays in English.
            Dim result = MessageBox.Show(message, "Confirm Close", MessageBoxButtons.YesNo)
            If result = DialogResult.Yes Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' End stops the whole application process once this window has closed, including any other
    ''' open forms.
    ''' </summary>
    Private Sub ParentForm_PetrolStation_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

End Class
