Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Drawing2D

''' <summary>
''' Acts as the main window after login. It copies session values from Class_sharedData, fills the
''' header from the company profile, applies visibility and permission settings, styles the top
''' slide bar, and opens the dashboard. Each top-level menu button passes a numbered title
''' dictionary and an index-based handler to PopulateSubPanel, which builds the submenu. A submenu
''' handler sets a Class_sharedData voucher field where one is needed, then calls a helper that
''' opens the target form as an MDI child. The language field decides texts, alignment and report
''' files throughout. Function keys give shortcuts to some screens, and closing asks for
''' confirmation before the process ends.
''' </summary>
Public Class ParentForm3

    ' Properties for data sharing and company/branch filtering
    Public ReadOnly Property DataSharing() As String
        Get
            ' The value is read through on every access rather than cached.
            ' ShowClientDetailsReport compares it with "No" to decide whether the branch is added
            ' to the report filter.
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Loads the shared data on first use if CompanyId is still empty. tableAlias is passed through
    ''' unchanged.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            ' The constructor already calls InitializeSharedData, so this branch runs only when
            ' Class_sharedData.company_id was itself empty at that time. In that case every call
            ' reloads all six fields.
            InitializeSharedData()
        End If
        ' main_data appends the returned text directly after "WHERE ", so it has to be a complete
        ' condition on its own. Building it is left entirely to Class_db_selection.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ' Initialize shared data if not already set
    Private Sub InitializeSharedData()
        ' All six fields are overwritten together and nothing from an earlier call is kept. This
        ' runs from the constructor, from Load and possibly from GetCompanyBranchFilter, so the
        ' most recent call decides the values.
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' obj is used only by the two queries in main_data. Each read of obj.dt there comes directly
    ''' after the gettable call it belongs to.
    ''' </summary>
    Private obj As New Class1

    ' Add column visibility

    Dim columnVisibility As New Class_column_visibility
    Dim MainButtonVisibility As New ClassMainButtonVisibilit

    ' Shared data fields


    Dim UserId As String
    ''' <summary>
    ''' language is compared only with "AR". Any other value, including empty, gives the English
    ''' texts, left alignment and English report files.
    ''' </summary>
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    ''' <summary>
    ''' CompanyId and BranchId go into the Crystal selection formula through Val. CompanyId being
    ''' empty is also what triggers the reload in GetCompanyBranchFilter.
    ''' </summary>
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' These public copies are filled in main_data, separately from the private CompanyId and
    ''' UserId set in InitializeSharedData.
    ''' </summary>
    Public company_id As String
    Public user_id As String


    ''' <summary>
    ''' This button is created at runtime and is separate from the designer's dashboard_Btn.
    ''' </summary>
    Dim dashboardMainBtn As Guna.UI.WinForms.GunaButton

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Loading shared data here means language and the ids are already set before Load runs,
        ' and before any early call to GetCompanyBranchFilter.
        InitializeSharedData()
        ' Add any initialization after the InitializeComponent() call.
        Me.Text = String.Empty
        ' With no caption and no control box, the title bar shows no system buttons. minimize_btn
        ' and parentclosebtn provide minimize and close instead.
        Me.ControlBox = False
        ' Double buffering paints off-screen first, which reduces flicker while the many styled
        ' buttons repaint.
        Me.DoubleBuffered = True
        ' Limiting maximized bounds to the working area keeps the maximized window from covering
        ' the taskbar.
        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea
    End Sub

    ''' <summary>
    ''' Shared data is copied again here so values changed in Class_sharedData after construction
    ''' are used. main_data also reads the language and company directly.
    ''' </summary>
    Private Sub ParentForm3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shared data is refreshed before main_data because main_data reads language and the
        ' company id. Only after both has the login form served its purpose, so it is hidden here.
        InitializeSharedData()
        main_data()
        ' The login form is hidden, not closed. The process therefore keeps it until FormClosed or
        ' end_code calls End.
        login.Hide()

        ' ── Slide bar panel styling ──
        SlideBarPanel.Dock = DockStyle.Top
        ' 58 pixels fits the 44-pixel buttons from StyleFlowLayoutButtons plus 6 pixels of padding
        ' above and below (44 + 12 = 56), leaving 2 pixels spare.
        SlideBarPanel.Height = 58
        SlideBarPanel.FlowDirection = FlowDirection.LeftToRight
        ' With no wrapping and AutoScroll on, the buttons stay in one row. A horizontal scroll bar
        ' appears once their total width exceeds the panel.
        SlideBarPanel.WrapContents = False
        SlideBarPanel.AutoScroll = True
        SlideBarPanel.Padding = New Padding(6, 6, 6, 6)
        SlideBarPanel.BackColor = Color.White

        ' ── Sub-panel (submenu) styling ──
        If subBtnPanelLayoutPanel IsNot Nothing Then
            ' The submenu panel fills the space its container leaves and starts hidden.
            ' PopulateSubPanel makes it visible, and HideSubPanel hides it again.
            subBtnPanelLayoutPanel.Dock = DockStyle.Fill
            subBtnPanelLayoutPanel.BackColor = Color.WhiteSmoke
            subBtnPanelLayoutPanel.Padding = New Padding(24, 18, 24, 18)
            subBtnPanelLayoutPanel.FlowDirection = FlowDirection.LeftToRight
            subBtnPanelLayoutPanel.AutoScroll = True
            subBtnPanelLayoutPanel.WrapContents = True
            subBtnPanelLayoutPanel.Visible = False
        End If

        ' ── Ensure Dashboard button exists in SlideBarPanel ──
        EnsureDashboardButton()

        ' ── Style all flow buttons uniformly ──
        StyleFlowLayoutButtons(SlideBarPanel)

        ' ── Auto-open Dashboard ──
        If dashboard_Btn.Enabled Then
            ShowDashboard()
        End If
    End Sub

    Private Sub EnsureDashboardButton()
        ' Returning early leaves dashboardMainBtn unset, and the later styling pass then has
        ' nothing extra to style.
        If SlideBarPanel Is Nothing Then Return

        ' Create dashboard button if it doesn't exist
        If dashboardMainBtn Is Nothing OrElse dashboardMainBtn.IsDisposed Then
            dashboardMainBtn = New Guna.UI.WinForms.GunaButton With {
                .Name = "dashboardMainBtn",
                .Text = If(language = "AR", "لوحة القيادة", "Dashboard"),
                .Image = My.Resources.dashboard1
            }
            ' The handler is attached only when the button is created, so calling this method
            ' again does not add a second Click handler.
            AddHandler dashboardMainBtn.Click, AddressOf dashboardMainBtn_Click
        End If

        ' Add to panel if not already there
        If Not SlideBarPanel.Controls.Contains(dashboardMainBtn) Then
            SlideBarPanel.Controls.Add(dashboardMainBtn)
            ' Child index 0 makes it the first button in the flow order.
            SlideBarPanel.Controls.SetChildIndex(dashboardMainBtn, 0)
        End If
    End Sub

    Private Sub dashboardMainBtn_Click(sender As Object, e As EventArgs)
        ' The submenu is hidden before the dashboard is shown and refreshed.
        HideSubPanel()
        ShowDashboard()
        ' Only this button refreshes the dashboard data. The PictureBox1 and dashboard_Btn
        ' handlers show the dashboard without a refresh.
        DashBoard.RefreshDashboardData(False)
    End Sub

    Public Sub ShowDashboard()
        ' This is the single entry point used by Load, the runtime dashboard button, PictureBox1
        ' and dashboard_Btn, so hosting of the dashboard is decided in one place.
        DashBoard.ShowInParent(Me)
    End Sub

    Private Sub PictureBox1_Click_Dashboard(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Same as the runtime dashboard button, but without the data refresh.
        HideSubPanel()
        ShowDashboard()
    End Sub

    Private Sub ParentForm3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim msg As String
            ' The prompt text follows language, so an Arabic session gets the Arabic question with
            ' the English dialog title.
            If language = "AR" Then
                msg = "هل أنت متأكد من أنك تريد الإغلاق؟"
            Else
                msg = "Are you sure you want to close?"
            End If

            ' Only Yes lets the close continue; any other answer cancels it.
            If MessageBox.Show(msg, "Confirm Close", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        Catch ex As Exception
            ' If showing the dialog throws, e.Cancel keeps the value it arrived with, and the
            ' close goes ahead in the usual case.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' End stops the whole process, including the hidden login form, rather than only closing this
    ''' window.
    ''' </summary>
    Private Sub ParentForm3_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        End
    End Sub

    Private Sub minimize_btn_Click(sender As Object, e As EventArgs) Handles minimize_btn.Click
        ' Needed because ControlBox is off, which removes the system minimize button.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub parentclosebtn_Click(sender As Object, e As EventArgs) Handles parentclosebtn.Click
        ' The close button goes through end_code instead of Close. The confirmation is asked
        ' there, and End then stops the process without raising FormClosing, so the question is
        ' not asked twice.
        end_code()
    End Sub

    Private Sub end_code()
        Try
            Dim msg As String
            If language = "AR" Then
                msg = "هل أنت متأكد من أنك تريد الإغلاق؟"
            Else
                msg = "Are you sure you want to close?"
            End If

            ' On Yes, End stops the process straight away without running FormClosing or
            ' FormClosed. On No the method returns and the window stays as it was.
            If MessageBox.Show(msg, "Confirm Close", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                End
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ' Handling keyboard shortcuts
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Try
            ' Each handled key returns True, even when permission blocks the action, so the key is
            ' consumed and child forms never receive it. If an exception is caught, the function
            ' ends with VB's default return of False.
            Select Case keyData
                ' F1 opens the sales invoice unless its permission is denied.
                Case Keys.F1
                    ' Sales invoice
                    If New ClassPermission().GetPermission("Sales Invoice") <> "deny" Then
                        ' F1 checks ClassPermission by screen name, while F2, F4 and F10 read
                        ' per-key string fields on login. The two kinds of check are compared
                        ' against different strings.
                        Class_sharedData.ParentVoucher = "Sales Invoice"
                        Voucherform_open()
                    End If
                    Return True

                Case Keys.F4
                    ' Purchase invoice
                    If login.purchase_invoice_f4 = "Deny" Then
                    ElseIf login.purchase_invoice_f4 = "Read" Then
                    Else
                        Class_sharedData.ParentVoucher = "Purchase Invoice"
                        Voucherform_open()
                    End If
                    Return True

                Case Keys.F10
                    If login.stock_f10 = "Deny" Then
                    ElseIf login.stock_f10 = "Read" Then
                    Else
                        ' showMdiForm leaves other children open and sets no bounds. This is the
                        ' same form that the Reports menu's STOCK REPORT entry opens.
                        showMdiForm(stock_movement)
                    End If
                    Return True

                Case Keys.F2
                    If login.product_master_f2 = "Deny" Then
                    ElseIf login.product_master_f2 = "Read" Then
                    Else
                        ' F2 opens the same Product_Master form as the first Inventory submenu
                        ' entry, without the ParentVoucher step the voucher shortcuts need.
                        showMdiForm(Product_Master)
                    End If
                    Return True

                Case Else
                    ' Keys without a shortcut are passed to the base class, so normal keyboard
                    ' handling and child-form shortcuts still work for them.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Function

    Private Sub main_data()
        Try
            ' The label is filled from Class_sharedData directly, not from the username field
            ' copied in InitializeSharedData.
            username_label.Text = Class_sharedData.Username
            language = Class_sharedData.Language
            ' The shortcuts strip keeps its designer text when Class_sharedData.shortcuts is
            ' empty. Otherwise it shows the value in upper case.
            If Class_sharedData.shortcuts <> "" Then
                Me.shotcuts_toolstrip.Text = Class_sharedData.shortcuts.ToUpper
            End If
            ' These public copies hold the values as of this call, so code elsewhere reading
            ' company_id or user_id sees what was current at form load.
            company_id = Class_sharedData.company_id
            user_id = Class_sharedData.UserId

            ' Single quotes in company_id are doubled before it is embedded in the query text.
            ' Column indexes 0, 1 and 2 below follow the order of this SELECT list.
            obj.gettable("SELECT [company_name_EN],[company_name_AR],[tax_no] FROM [company_profile] where [id] =N'" & Replace(company_id, "'", "''") & "'")
            ' If no profile row matches the id, CompanyDetails_label keeps its designer text and
            ' the method moves on to the settings query.
            If obj.dt.Rows.Count > 0 Then
                Dim companyTaxNo As String
                ' The tax number is appended with a " | " separator only when it is not blank,
                ' giving for example "Name | taxno". Otherwise just the name is shown.
                If obj.dt.Rows(0)(2).ToString <> "" Then
                    companyTaxNo = " | " & obj.dt.Rows(0)(2).ToString
                Else
                    companyTaxNo = ""
                End If

                ' The Arabic name comes from column 1 and the English name from column 0. The same
                ' tax suffix is appended in both cases.
                If language = "AR" Then
                    CompanyDetails_label.Text = obj.dt.Rows(0)(1).ToString & companyTaxNo
                Else
                    CompanyDetails_label.Text = obj.dt.Rows(0)(0).ToString & companyTaxNo
                End If
            End If
            ' An empty alias is passed, so the filter uses unprefixed column names against
            ' [settings]. If CompanyId is still empty, this call also reloads shared data first.
            obj.gettable("SELECT [alert_appear] FROM [settings] WHERE " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                ' The expiry alert opens as an MDI child only when alert_appear is exactly Yes.
                If obj.dt.Rows(0)(0).ToString = "Yes" Then
                    ' The alert form becomes a child of this window before it is shown, so it
                    ' opens inside the MDI area rather than as a separate window.
                    expire_alert.MdiParent = Me
                    expire_alert.Show()
                End If
            End If
            ' set mdi form back ground color
            For Each ctl As Control In Me.Controls
                Try
                    Dim Mdi As MdiClient = ctl
                    Mdi.BackColor = Color.WhiteSmoke
                Catch ex As InvalidCastException
                End Try
            Next

            ' Set column visibility based on settings coulmn
            columnVisibility.column_visibility()

            ' Set main Button visibility based on settings function
            MainButtonVisibility.mainButton_visibility()

            ' Permissions are applied after the column and main-button visibility steps.
            LoadPermission()

        Catch ex As Exception
            ' Any exception ends main_data at that point. For example, a failed company query
            ' skips the settings query, both visibility steps and LoadPermission.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub LoadPermission()
        ' A new ClassPermission is created for each call. The form itself is passed so the
        ' permission class can act on this form's controls.
        Dim objPermission As New ClassPermission()
        objPermission.ApplyParentForm3Permissions(Me)
    End Sub

    ' ── Uniform button style for all FlowLayoutPanel buttons ──
    Private Sub StyleFlowLayoutButtons(panel As FlowLayoutPanel)
        ' A missing panel makes the method a no-op, matching the guard in EnsureDashboardButton.
        If panel Is Nothing Then Return

        ' Only GunaButton children are collected. Other controls in the panel keep their own look,
        ' and the button order follows the panel's child order.
        Dim btns As New List(Of Guna.UI.WinForms.GunaButton)
        For Each ctl As Control In panel.Controls
            If TypeOf ctl Is Guna.UI.WinForms.GunaButton Then
                btns.Add(DirectCast(ctl, Guna.UI.WinForms.GunaButton))
            End If
        Next

        ' With no buttons there is nothing to style, and the font below is never created.
        If btns.Count = 0 Then Return

        ' Map each button to a distinct color
        Dim btnColors As New Dictionary(Of Guna.UI.WinForms.GunaButton, Color)
        ' Colours are keyed by button reference. A designer button that is Nothing is simply
        ' skipped, and its slot then falls back to the default blue.
        If saleButton IsNot Nothing Then btnColors(saleButton) = Color.FromArgb(0, 210, 180)
        If accountVoucherBtn IsNot Nothing Then btnColors(accountVoucherBtn) = Color.FromArgb(255, 126, 0)
        If InventoryMainBtn IsNot Nothing Then btnColors(InventoryMainBtn) = Color.FromArgb(63, 81, 181)
        If masterMainBtn IsNot Nothing Then btnColors(masterMainBtn) = Color.FromArgb(127, 0, 255)
        If ReportsMainBtn IsNot Nothing Then btnColors(ReportsMainBtn) = Color.FromArgb(233, 30, 99)
        If settings_mainBtn IsNot Nothing Then btnColors(settings_mainBtn) = Color.FromArgb(120, 144, 156)
        If zatcaMainBtn IsNot Nothing Then btnColors(zatcaMainBtn) = Color.FromArgb(5, 117, 230)

        ' Uniform button width and height
        Dim targetWidth As Integer = 165
        Dim targetHeight As Integer = 44

        ' Uniform font for all buttons
        Dim buttonFont As New Font("Segoe UI", 9.5, FontStyle.Bold)
        ' A 32-pixel circle fits inside the 44-pixel button height with 6 pixels to spare above
        ' and below.
        Dim circleSize As Integer = 32

        ' Apply uniform styling to all buttons
        For Each btn In btns
            ' Buttons with no entry in btnColors, such as the dashboard and payroll buttons, fall
            ' back to this blue.
            Dim btnColor As Color = Color.FromArgb(5, 117, 230)
            If btnColors.ContainsKey(btn) Then
                btnColor = btnColors(btn)
            End If
            ' The button's current text is passed in. The styling method trims it before adding
            ' its own spacing, so a second styling pass does not pile up extra spaces.
            StyleSingleButtonUniform(btn, btn.Text, btnColor, targetWidth, buttonFont, circleSize, targetHeight)
        Next
    End Sub

    ''' <summary>
    ''' Replaces btn.Image with a circleSize square bitmap: a filled circle in circleColor with the
    ''' original icon drawn in white in the middle. If there is no icon, the first letter of text is
    ''' drawn instead, and if text is empty the circle is left blank. The text shown on the button
    ''' comes from the text parameter, trimmed, not from btn.Text.
    ''' </summary>
    Private Sub StyleSingleButtonUniform(btn As Guna.UI.WinForms.GunaButton, text As String, circleColor As Color, targetWidth As Integer, buttonFont As Font, circleSize As Integer, Optional targetHeight As Integer = 44)
        ' Button size and appearance - uniform for all buttons
        btn.BaseColor = Color.White
        ' Size is set explicitly, so the caller's target width and height override whatever the
        ' designer gave the button.
        btn.Radius = 8
        btn.BorderSize = 1
        btn.BorderColor = Color.FromArgb(230, 230, 230)
        btn.Cursor = Cursors.Hand
        btn.Size = New Size(targetWidth, targetHeight)

        ' Hover states
        btn.OnHoverBaseColor = Color.FromArgb(248, 249, 250)
        btn.OnHoverBorderColor = Color.FromArgb(200, 200, 200)
        btn.OnHoverForeColor = Color.FromArgb(44, 53, 64)
        btn.OnPressedColor = Color.FromArgb(240, 240, 240)

        ' Text formatting based on language
        Dim isArabic As Boolean = (language = "AR")

        ' Three spaces separate the text from the circular icon. Arabic text stays right-aligned
        ' next to a right-hand icon, and English text is upper-cased and left-aligned.
        If isArabic Then
            btn.Text = text.Trim() & "   "
            btn.TextAlign = HorizontalAlignment.Right
        Else
            btn.Text = "   " & text.Trim().ToUpper
            btn.TextAlign = HorizontalAlignment.Left
        End If

        ' Font styling - uniform
        btn.Font = buttonFont
        btn.ForeColor = Color.FromArgb(44, 53, 64)

        ' Get original icon
        Dim originalIcon As Image = btn.Image

        ' Create circular background with icon
        Dim circularImage As New Bitmap(circleSize, circleSize)
        Using g = Graphics.FromImage(circularImage)
            g.SmoothingMode = SmoothingMode.AntiAlias
            ' Clearing to transparent keeps the corners outside the ellipse see-through, so the
            ' button's white base shows around the circle.
            g.Clear(Color.Transparent)

            ' Draw circle background
            Using backgroundBrush As New SolidBrush(circleColor)
                ' Width and height are reduced by one so the ellipse edge stays inside the bitmap.
                ' For a size of 32, it spans pixels 0 to 31.
                g.FillEllipse(backgroundBrush, 0, 0, circleSize - 1, circleSize - 1)
            End Using

            ' Draw icon in center
            If originalIcon IsNot Nothing Then
                ' MakeImageWhite draws into a new bitmap, so the original icon object is not
                ' changed.
                Dim whiteIcon As Image = MakeImageWhite(originalIcon)
                ' The icon size is fixed at 18 pixels whatever circleSize is, so larger circles
                ' get a wider coloured ring around the same-sized icon.
                Dim iconSize As Integer = 18
                ' Centres an 18-pixel icon: (32 - 18) \ 2 = 7 on main buttons and (44 - 18) \ 2 =
                ' 13 on submenu buttons.
                Dim iconX As Integer = (circleSize - iconSize) \ 2
                Dim iconY As Integer = (circleSize - iconSize) \ 2
                g.DrawImage(whiteIcon, New Rectangle(iconX, iconY, iconSize, iconSize))
            ElseIf text.Length > 0 Then
                ' Draw first letter as icon if no icon available
                Dim letter As String = text.Substring(0, 1).ToUpper()
                Using letterFont As New Font("Segoe UI", 10, FontStyle.Bold)
                    Using letterBrush As New SolidBrush(Color.White)
                        ' Centring uses the measured string size. With a 32-pixel circle and a
                        ' letter 14 pixels wide, letterX = (32 - 14) / 2 = 9.
                        Dim letterSize As SizeF = g.MeasureString(letter, letterFont)
                        Dim letterX As Single = (circleSize - letterSize.Width) / 2
                        ' The extra -1 lifts the letter slightly to make up for the space above
                        ' glyphs in MeasureString.
                        Dim letterY As Single = (circleSize - letterSize.Height) / 2 - 1
                        g.DrawString(letter, letterFont, letterBrush, letterX, letterY)
                    End Using
                End Using
            End If
        End Using

        ' The button now owns the new bitmap. DisposeSubButtons disposes it again for submenu
        ' buttons.
        btn.Image = circularImage
        ' ImageSize matches the bitmap, so the circle is drawn at its real size without scaling.
        btn.ImageSize = New Size(circleSize, circleSize)

        ' Set image alignment
        If isArabic Then
            ' The icon goes on the same side as the text alignment: right for Arabic and left for
            ' English.
            btn.ImageAlign = HorizontalAlignment.Right
        Else
            btn.ImageAlign = HorizontalAlignment.Left
        End If
    End Sub

    Private Function MakeImageWhite(original As Image) As Image
        ' Returning Nothing keeps callers working on a missing image, although
        ' StyleSingleButtonUniform checks for Nothing before calling.
        If original Is Nothing Then Return Nothing
        ' The result has the same pixel size as the source, and the draw below maps the whole
        ' source rectangle onto it one to one.
        Dim bmp As New Bitmap(original.Width, original.Height)
        Using g = Graphics.FromImage(bmp)
            ' Every pixel becomes white and keeps its own alpha. The first three rows drop the
            ' source colour, the fourth copies alpha, and the last row adds full intensity to red,
            ' green and blue. For example, (10, 20, 30, alpha 128) becomes (255, 255, 255, alpha
            ' 128), so the icon shows as a white shape on the coloured circle.
            Dim colorMatrix As New Imaging.ColorMatrix(New Single()() {
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 1, 0},
                New Single() {1, 1, 1, 0, 1}
            })
            Dim attributes As New Imaging.ImageAttributes()
            attributes.SetColorMatrix(colorMatrix)
            ' The source rectangle is given in pixels and covers the whole original, so every
            ' pixel passes through the colour matrix once.
            g.DrawImage(original, New Rectangle(0, 0, original.Width, original.Height), 0, 0, original.Width, original.Height, GraphicsUnit.Pixel, attributes)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' Turns a submenu title into the screen name used for permission lookups. Input is trimmed and
    ''' upper-cased before matching. Report titles share the permission of the screen they report
    ''' on. An unmatched title is returned unchanged, so its permission entry must match the title
    ''' text as written.
    ''' </summary>
    Private Function MapTitleToPermissionScreen(titleEn As String) As String
        ' Matching works on a trimmed, upper-case copy, so "  sales invoice " matches "SALES
        ' INVOICE". The Case Else branch, however, returns the original argument unchanged.
        Select Case titleEn.Trim().ToUpper()

            ' ── Sales menu ──
            Case "SALES INVOICE", "SALES REPORT"
                ' Report titles and POS titles share the invoice's permission, so denying "Sales
                ' Invoice" disables SALES INVOICE, SALES POS and SALES REPORT together.
                Return "Sales Invoice"
            Case "SALES RETURN", "SALES RETURN REPORT"
                ' Sales returns map to the "Credit Note" permission, the same voucher name the
                ' Sales menu sets for its return entries.
                Return "Credit Note"
            Case "SALES POS"
                Return "Sales Invoice"
            Case "SALES RETURN POS"
                Return "Credit Note"
            Case "QUOTATION", "QUOTATION REPORT"
                Return "Quotation"
            Case "SALES ORDER", "SALES ORDER REPORT"
                Return "Sales Order"
            Case "CONTRACT", "CONTRACT REPORT"
                Return "Contract"
            Case "DELIVERY CHALLAN", "DELIVERY CHALLAN REPORT"
                Return "Delivery Challan"

            ' ── Purchase menu ──
            Case "PURCHASE INVOICE", "PURCHASE REPORT"
                Return "Purchase Invoice"
            Case "PURCHASE RETURN", "PURCHASE RETURN REPORT"
                ' Purchase returns map to "Debit Note", matching the ParentVoucher value the Sales
                ' menu sets for PURCHASE RETURN.
                Return "Debit Note"
            Case "PURCHASE ORDER", "PURCHASE ORDER REPORT"
                Return "Purchase Order"

            ' ── Stock / Inventory menu ──
            Case "DAMAGED ITEMS", "DAMAGE REPORT"
                Return "Damage"
            Case "OPENING STOCK", "OPENING STOCK REPORT"
                Return "Opening Stock"
            Case "STOCK ADJUSTMENT"
                Return "Stock Adjustment"

            ' ── Account / Voucher menu ──
            Case "PAYMENT VOUCHER", "PAYMENT REPORT"
                Return "Payment"
            Case "RECEIPT VOUCHER", "RECEIPT REPORT"
                Return "Receipt"
            Case "CONTRA VOUCHER"
                Return "Contra"
            Case "JOURNAL VOUCHER"
                Return "Journal"
            Case "EXPENSE VOUCHER", "EXPENSES REPORT"
                Return "Expenses"

            ' ── Inventory menu ──
            Case "PRODUCT MASTER", "PRODUCT REPORT", "PRODUCT BULK UPDATION"
                ' Three different titles share the "Item Master" permission, including the bulk
                ' update screen.
                Return "Item Master"
            Case "CATEGORY MASTER", "CATEGORY REPORT"
                Return "Category Master"
            Case "SUB CATEGORY"
                Return "Sub Category"
            Case "BRAND MASTER"
                Return "Brand Master"
            Case "UNIT MASTER"
                Return "Unit Master"

            ' ── Master menu ──
            Case "CUSTOMER", "CUSTOMER DETAILS"
                Return "Customer"
            Case "SUPPLIER", "SUPPLIER DETAILS"
                Return "Supplier"
            Case "BANK"
                Return "Bank"
            Case "EXPENSES MASTER"
                Return "Expenses Master"
            Case "STATE"
                Return "State"
            Case "CITY"
                Return "City"
            Case "ACCOUNT GROUP"
                Return "Account Group"
            Case "LEDGER ACCOUNT", "LEDGER REPORT"
                ' Both the master entry and the report of ledger accounts are governed by one
                ' "Ledger Account" permission.
                Return "Ledger Account"
            Case "TAX MASTER", "TAX REPORT", "VAT REPORT"
                ' VAT REPORT from the Reports menu shares the permission of TAX MASTER from the
                ' Master menu.
                Return "Tax Master"
            Case "PAYMENT TYPE"
                Return "Payment Type"
            Case "PAYMENT TERMS"
                Return "Payment Terms"
            Case "USER MANAGEMENT"
                Return "User Management"
            Case "USER SECURITY"
                Return "User Security"
            Case "DUTY SCHEDULE"
                Return "Duty Schedule"
            Case "BARCODE PRINT"
                Return "Barcode Print"
            Case "BARCODE MERGE"
                Return "Barcode Merge"
            Case "CLIENTS MERGE"
                Return "Client Merge"

            ' ── Reports menu ──
            Case "DAYBOOK"
                Return "Daybook"
            Case "STOCK REPORT", "ITEM STOCK STATUS"
                ' STOCK REPORT in Reports and ITEM STOCK STATUS in Inventory share the "Stock
                ' Status" permission.
                Return "Stock Status"
            Case "EXPIRY REPORT"
                Return "Expiry Report"
            Case "TERMS AND CONDITIONS", "TERMS & CONDITIONS"
                Return "Terms And Conditions"
            ' Both spellings of the trading report are listed because the reports menu passes the
            ' title with a doubled ampersand.
            Case "TRIAL BALANCE", "TRADING, P & L ACCOUNT REPORT",
                 "TRADING, P && L ACCOUNT REPORT", "INCOME AND EXPENDITURE",
                 "CASH FLOW REPORT", "BALANCE SHEET"
                ' All five financial statements are governed by a single "Financial Report"
                ' permission.
                Return "Financial Report"

            Case Else
                ' Unmatched titles such as "PRODUCT FINDER", "NATURE OF ACCOUNT" or "DUE REPORT"
                ' are returned exactly as the caller passed them, so their permission lookup uses
                ' the menu's English title text.
                Return titleEn
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds the submenu from scratch on every call. Earlier buttons are removed and the panel
    ''' is brought in front of the MDI area.
    ''' </summary>
    Private Sub PopulateSubPanel(titles As Dictionary(Of String, String()), colors As Color(), clickHandler As Action(Of Integer))
        ' Without the panel there is nowhere to place buttons, so the method does nothing and the
        ' caller's handler can never run.
        If subBtnPanelLayoutPanel Is Nothing Then Return

        ' Controls.Clear only removes controls without disposing them, so the submenu buttons are
        ' disposed first to release their handles, bitmaps and fonts.
        DisposeSubButtons()
        subBtnPanelLayoutPanel.Controls.Clear()
        subBtnPanelLayoutPanel.Visible = True
        ' BringToFront puts the panel above other controls in its container, so it is not hidden
        ' behind the MDI area when shown.
        subBtnPanelLayoutPanel.BringToFront()
        subBtnPanelLayoutPanel.AutoScroll = True
        subBtnPanelLayoutPanel.WrapContents = True
        subBtnPanelLayoutPanel.FlowDirection = FlowDirection.LeftToRight
        subBtnPanelLayoutPanel.Padding = New Padding(24, 18, 24, 18)

        ' One permission object serves every button in this menu, and a lookup is made per button.
        Dim objPermission As New ClassPermission()
        Dim btnCount As Integer = titles.Count

        ' Keys are read as btn1 to btnN, where N is titles.Count. The numbering must therefore be
        ' contiguous from 1, or the lookup throws. The idx passed to clickHandler is this
        ' position, so each menu's Select Case numbers must follow the same order as its titles.
        For idx As Integer = 1 To btnCount
            Dim key As String = "btn" & idx
            ' The English title is taken even in Arabic mode, so permission mapping works the same
            ' in both languages.
            Dim titleEn As String = titles(key)(0)
            Dim displayText As String = If(language = "AR", titles(key)(1), titleEn)

            ' Uniform colors for submenu buttons - matching flow layout
            Dim btnColor As Color = colors(((idx - 1) Mod colors.Length))

            ' Check permission for this button
            Dim permissionScreen As String = MapTitleToPermissionScreen(titleEn)
            ' Only the exact value "deny" disables a button below. Any other result, including an
            ' empty one, leaves it enabled.
            Dim permission As String = objPermission.GetPermission(permissionScreen)

            ' The "subBtn_" prefix is what DisposeSubButtons uses to pick out buttons made here.
            Dim subBtn As New Guna.UI.WinForms.GunaButton With {
                .Name = "subBtn_" & idx,
                .Text = displayText
            }
            ' Apply same style as flow buttons with increased height
            StyleSingleButtonUniform(subBtn, displayText, btnColor, 230, New Font("Segoe UI", 10, FontStyle.Bold), 44, 75)

            ' Apply permission
            If permission = "deny" Then
                ' A denied button is still added, so it shows greyed out in its place rather than
                ' being left out of the menu.
                subBtn.Enabled = False
            End If

            subBtnPanelLayoutPanel.Controls.Add(subBtn)

            ' A VB For variable is shared across iterations, so a lambda that captured idx
            ' directly would see its final value. This per-iteration copy makes each button pass
            ' its own position to clickHandler.
            Dim i As Integer = idx
            AddHandler subBtn.Click, Sub(s, ev)
                                         ' The submenu is hidden before the handler runs, so the
                                         ' screen it opens is not covered by the full-size panel.
                                         subBtnPanelLayoutPanel.Visible = False
                                         clickHandler.Invoke(i)
                                     End Sub
        Next
    End Sub

    Private Sub DisposeSubButtons()
        ' The controls are copied to an array first because disposing a control removes it from
        ' the collection being walked. With no controls, the array has length zero and the loop
        ' does nothing.
        Dim oldControls(subBtnPanelLayoutPanel.Controls.Count - 1) As Control
        subBtnPanelLayoutPanel.Controls.CopyTo(oldControls, 0)
        For Each ctl As Control In oldControls
            Dim oldBtn = TryCast(ctl, Guna.UI.WinForms.GunaButton)
            ' Only runtime submenu buttons are disposed. Any other control in the panel is left
            ' for Controls.Clear to remove.
            If oldBtn Is Nothing OrElse Not oldBtn.Name.StartsWith("subBtn_") Then Continue For
            ' The image and font are taken before Dispose so they can be released after the button
            ' is gone.
            Dim img As Image = oldBtn.Image
            Dim fnt As Font = oldBtn.Font
            oldBtn.Dispose()
            If img IsNot Nothing Then img.Dispose()
            fnt.Dispose()
        Next
    End Sub

    Private Sub HideSubPanel()
        ' Hiding keeps the buttons in place, so reopening the same menu still rebuilds them
        ' through PopulateSubPanel.
        If subBtnPanelLayoutPanel IsNot Nothing Then subBtnPanelLayoutPanel.Visible = False
    End Sub

    ''' <summary>
    ''' Closes every MDI child except the dashboard and formName, then opens formName. Afterwards
    ''' only the dashboard and this form remain.
    ''' </summary>
    Sub formOpen(ByVal formName As Form)
        HideSubPanel()
        ' The MDI container is switched on at first use, in case it was not already on when a
        ' child is opened.
        If Me.IsMdiContainer = False Then
            Me.IsMdiContainer = True
        End If

        Dim mdiChild As Form
        ' MdiChildren returns an array, so closing children while looping over it does not upset
        ' the loop.
        For Each mdiChild In Me.MdiChildren
            ' The dashboard is matched by type and the target by reference. Every other child is
            ' closed, and the target stays open and is re-shown.
            If TypeOf mdiChild IsNot DashBoard AndAlso mdiChild IsNot formName Then
                mdiChild.Close()
            End If
        Next

        With formName
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With

        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Fills the working area less margins. For a 1920 x 1040 area, the form is 1905 x 910 at
        ' (5, 0) relative to the working area.
        formName.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 130)

        ' MdiParent is set after the bounds, so the form appears in its final position inside the
        ' MDI area.
        formName.MdiParent = Me
        formName.Show()
    End Sub

    ''' <summary>
    ''' Callers set Class_sharedData.ParentVoucher before calling. Any open voucher form is closed
    ''' and disposed first.
    ''' </summary>
    Sub Voucherform_open()
        HideSubPanel()
        If Me.IsMdiContainer = False Then
            Me.IsMdiContainer = True
        End If

        If voucherForm IsNot Nothing AndAlso Not voucherForm.IsDisposed Then
            voucherForm.Close()
            voucherForm.Dispose()
        End If

        With voucherForm
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With

        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' The same bounds as formOpen: on a 1920 x 1040 working area the form is 1905 x 910,
        ' placed 5 pixels from the left edge.
        voucherForm.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 130)

        ' If MdiParent cannot be set, a message is shown and the form is not shown.
        Try
            voucherForm.MdiParent = Me
        Catch ex As ArgumentException
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Return
        End Try

        ' Other MDI children stay open. Only the previous voucher form is replaced.
        voucherForm.Show()
    End Sub

    ''' <summary>
    ''' Callers set Class_sharedData.ParentVoucher first. The same close-and-dispose and bounds
    ''' steps as Voucherform_open apply.
    ''' </summary>
    Sub sales_POS_form_open()
        HideSubPanel()
        If Me.IsMdiContainer = False Then
            Me.IsMdiContainer = True
        End If

        ' Same close-and-dispose step as Voucherform_open, applied to the POS form used by SALES
        ' POS and SALES RETURN POS.
        If sales_invoice_POS IsNot Nothing AndAlso Not sales_invoice_POS.IsDisposed Then
            sales_invoice_POS.Close()
            sales_invoice_POS.Dispose()
        End If

        With sales_invoice_POS
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With

        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' The bounds use the primary screen's working area, whichever screen this window is on.
        sales_invoice_POS.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 130)

        Try
            sales_invoice_POS.MdiParent = Me
        Catch ex As ArgumentException
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Return
        End Try

        sales_invoice_POS.Show()
    End Sub

    ''' <summary>
    ''' Callers set Class_sharedData.AccountParentVoucher first. Size is capped at the working area
    ''' of the form's screen.
    ''' </summary>
    Sub accountVoucherform_open()
        HideSubPanel()
        ' Closing first makes the form pick up the new AccountParentVoucher value when it is shown
        ' again.
        AccountsVoucherDetailForm.Close()
        AccountsVoucherDetailForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' The maximum size comes from the screen holding the form, while the bounds below use the
        ' primary screen, so the two can differ on a multi-monitor setup.
        AccountsVoucherDetailForm.MaximumSize = Screen.FromControl(AccountsVoucherDetailForm).WorkingArea.Size

        With AccountsVoucherDetailForm
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With

        Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        AccountsVoucherDetailForm.SetBounds(workingArea.Left + 5, workingArea.Top, workingArea.Width - 15, workingArea.Height - 130)

        ' Unlike the voucher and POS helpers, MdiParent is set without a Try, so an
        ' ArgumentException here goes up to the submenu click handler.
        AccountsVoucherDetailForm.MdiParent = Me
        AccountsVoucherDetailForm.Show()
    End Sub

    ''' <summary>
    ''' Unlike formOpen, this sets no bounds and leaves other MDI children open.
    ''' </summary>
    Private Sub showMdiForm(frm As Form)
        HideSubPanel()
        ' Other children stay open, and the form keeps whatever size and position it had or its
        ' designer gave it.
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub voucherreportformOpen(VoucherName As String)
        HideSubPanel()
        ' The report form is closed before report_VoucherName is set, so the new voucher name is
        ' in place before it shows again.
        voucherReportForm.Close()
        ' MdiParent is set after Close, so the reopened form is again hosted inside this window.
        voucherReportForm.MdiParent = Me
        voucherReportForm.report_VoucherName = VoucherName
        voucherReportForm.Show()
    End Sub

    Private Sub ShowClientDetailsReport(parentGroup As String)
        HideSubPanel()
        Try
            Dim selectionFormula As String = ""
            ' When DataSharing is No, the filter is limited to both company and branch; otherwise
            ' it uses the company only. Val gives 0 for an empty or non-numeric id.
            If DataSharing = "No" Then
                ' For example, CompanyId "3", BranchId "7" and group Sundry Debtors give
                ' {client_details_view.company} = 3 AND {client_details_view.branch} = 7 AND
                ' {client_details_view.account_group_name} = 'Sundry Debtors'. The group name is
                ' placed between single quotes as it is.
                selectionFormula = "{client_details_view.company} = " & Val(CompanyId) & " AND {client_details_view.branch} = " & Val(BranchId) & " AND {client_details_view.account_group_name} = '" & parentGroup & "'"
            Else
                selectionFormula = "{client_details_view.company} = " & Val(CompanyId) & " AND {client_details_view.account_group_name} = '" & parentGroup & "'"
            End If

            ' The formula is set on the viewer before the report source changes, so it applies to
            ' the report loaded below.
            report.CrystalReportViewer1.SelectionFormula = selectionFormula
            ' The previous report is cleared from the viewer before the new one is loaded. The
            ' file name follows the display language.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            Dim cryRpt As New ReportDocument

            If language = "AR" Then
                cryRpt.Load(Application.StartupPath & "\reports\client_details_Ar.rpt")
            Else
                cryRpt.Load(Application.StartupPath & "\reports\client_details_En.rpt")
            End If

            ' Logon details are applied right after loading and before the parameter and viewer
            ' steps, so the report can reach its data source when the viewer refreshes.
            ClassCrystalReport.ApplyReportLogon(cryRpt)

            ' The group goes to the report both as the parentGroup parameter and inside the
            ' selection formula.
            cryRpt.SetParameterValue("parentGroup", parentGroup)

            ' Here the viewer refreshes before the new source is assigned. categoryRpt assigns the
            ' source first and refreshes afterwards.
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = cryRpt
            report.CrystalReportViewer1.Visible = True
            ' The report form is shown without MdiParent being set in this method.
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub categoryRpt()
        HideSubPanel()
        Try
            ' The previous report is cleared from the shared viewer first, the same as for the
            ' client details report.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            Dim cryRpt As New ReportDocument

            ' The category report uses one file for both languages, unlike the client details
            ' report.
            cryRpt.Load(Application.StartupPath & "\reports\Category.rpt")
            ' Logon details are applied before the report is handed to the viewer.
            ClassCrystalReport.ApplyReportLogon(cryRpt)

            report.CrystalReportViewer1.ReportSource = cryRpt
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ' ============================================================
    ' MAIN BUTTON CLICK HANDLERS
    ' ============================================================

    ' ── Sales ────────────────────────────────────────────────────
    Private Sub saleButton_Click(sender As Object, e As EventArgs) Handles saleButton.Click
        ' The Sales menu also holds the purchase, order, stock and damage vouchers. Each titles
        ' key has to stay contiguous from btn1 for PopulateSubPanel's lookup.
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"SALES INVOICE", "فاتورة مبيعات"}},
            {"btn2", New String() {"SALES RETURN", "مرتجع مبيعات"}},
            {"btn3", New String() {"PURCHASE INVOICE", "فاتورة مشتريات"}},
            {"btn4", New String() {"PURCHASE RETURN", "مرتجع مشتريات"}},
            {"btn5", New String() {"SALES POS", "فاتورة نقاط البيع"}},
            {"btn6", New String() {"SALES RETURN POS", "مرتجع نقاط البيع"}},
            {"btn7", New String() {"QUOTATION", "عرض سعر"}},
            {"btn8", New String() {"SALES ORDER", "طلب مبيعات"}},
            {"btn9", New String() {"CONTRACT", "عقد"}},
            {"btn10", New String() {"DELIVERY CHALLAN", "إشعار تسليم"}},
            {"btn11", New String() {"PURCHASE ORDER", "طلب شراء"}},
            {"btn12", New String() {"DAMAGED ITEMS", "المواد التالفة"}},
            {"btn13", New String() {"OPENING STOCK", "مخزون أولي"}},
            {"btn14", New String() {"STOCK ADJUSTMENT", "تعديل المخزون"}}
        }
        ' Fourteen colours for fourteen titles, so no colour repeats in this menu.
        Dim colors As Color() = {
            Color.FromArgb(0, 210, 180), Color.FromArgb(255, 78, 80), Color.FromArgb(5, 117, 230), Color.FromArgb(225, 45, 85), Color.FromArgb(127, 0, 255), Color.FromArgb(0, 122, 255), Color.FromArgb(0, 150, 136),
            Color.FromArgb(255, 126, 0), Color.FromArgb(16, 185, 129), Color.FromArgb(239, 68, 68), Color.FromArgb(139, 92, 246), Color.FromArgb(245, 158, 11), Color.FromArgb(59, 130, 246), Color.FromArgb(107, 114, 128)
        }
        ' The Case numbers follow the btnN order in titles. Cases 5 and 6 open the POS form
        ' instead of the voucher form.
        PopulateSubPanel(titles, colors, Sub(idx)
                                             Select Case idx
                                                 Case 1
                                                     Class_sharedData.ParentVoucher = "Sales Invoice" : Voucherform_open()
                                                 Case 2
                                                     Class_sharedData.ParentVoucher = "Credit Note" : Voucherform_open()
                                                 Case 3
                                                     Class_sharedData.ParentVoucher = "Purchase Invoice" : Voucherform_open()
                                                 Case 4
                                                     Class_sharedData.ParentVoucher = "Debit Note" : Voucherform_open()
                                                 Case 5
                                                     Class_sharedData.ParentVoucher = "Sales Invoice" : sales_POS_form_open()
                                                 Case 6
                                                     Class_sharedData.ParentVoucher = "Credit Note" : sales_POS_form_open()
                                                 Case 7
                                                     Class_sharedData.ParentVoucher = "Quotation" : Voucherform_open()
                                                 Case 8
                                                     Class_sharedData.ParentVoucher = "Sales Order" : Voucherform_open()
                                                 Case 9
                                                     Class_sharedData.ParentVoucher = "Contract" : Voucherform_open()
                                                 Case 10
                                                     Class_sharedData.ParentVoucher = "Delivery Challan" : Voucherform_open()
                                                 Case 11
                                                     Class_sharedData.ParentVoucher = "Purchase Order" : Voucherform_open()
                                                 Case 12
                                                     Class_sharedData.ParentVoucher = "Damage" : Voucherform_open()
                                                 Case 13
                                                     Class_sharedData.ParentVoucher = "Opening Stock" : Voucherform_open()
                                                 Case 14
                                                     ' STOCK ADJUSTMENT sets no ParentVoucher and opens
                                                     ' its own form through showMdiForm instead of the
                                                     ' voucher form.
                                                     showMdiForm(Stock_Maintanance)
                                             End Select
                                         End Sub)
    End Sub

    Private Sub accountVoucherBtn_Click(sender As Object, e As EventArgs) Handles accountVoucherBtn.Click
        ' Each entry here maps through MapTitleToPermissionScreen to the same name that its case
        ' stores in AccountParentVoucher.
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"PAYMENT VOUCHER", "سند صرف"}},
            {"btn2", New String() {"RECEIPT VOUCHER", "سند قبض"}},
            {"btn3", New String() {"CONTRA VOUCHER", "قيد تسوية"}},
            {"btn4", New String() {"JOURNAL VOUCHER", "قيد اليومية"}},
            {"btn5", New String() {"EXPENSE VOUCHER", "سند مصاريف"}}
        }
        ' Five colours for five titles, so each button gets its own colour.
        Dim colors As Color() = {Color.FromArgb(0, 210, 180), Color.FromArgb(0, 122, 255), Color.FromArgb(127, 0, 255), Color.FromArgb(233, 30, 99), Color.FromArgb(255, 78, 80)}
        PopulateSubPanel(titles, colors, Sub(idx)
                                             Select Case idx
                                                 Case 1
                                                     ' The voucher type is stored before
                                                     ' accountVoucherform_open closes and reshows the
                                                     ' form, so the reopened form sees the new type.
                                                     Class_sharedData.AccountParentVoucher = "Payment"
                                                     accountVoucherform_open()
                                                 Case 2
                                                     Class_sharedData.AccountParentVoucher = "Receipt"
                                                     accountVoucherform_open()
                                                 Case 3
                                                     Class_sharedData.AccountParentVoucher = "Contra"
                                                     accountVoucherform_open()
                                                 Case 4
                                                     Class_sharedData.AccountParentVoucher = "Journal"
                                                     accountVoucherform_open()
                                                 Case 5
                                                     Class_sharedData.AccountParentVoucher = "Expenses"
                                                     accountVoucherform_open()
                                             End Select
                                         End Sub)
    End Sub

    ' ── Inventory ────────────────────────────────────────────────
    Private Sub InventoryMainBtn_Click(sender As Object, e As EventArgs) Handles InventoryMainBtn.Click
        ' PRODUCT FINDER has no mapping, so its permission is looked up under "PRODUCT FINDER"
        ' itself.
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"PRODUCT MASTER", "المنتجات"}},
            {"btn2", New String() {"CATEGORY MASTER", "الفئات"}},
            {"btn3", New String() {"SUB CATEGORY", "الفئات الفرعية"}},
            {"btn4", New String() {"BRAND MASTER", "العلامة التجارية"}},
            {"btn5", New String() {"UNIT MASTER", "الوحدات"}},
            {"btn6", New String() {"PRODUCT BULK UPDATION", "تحديث جماعي"}},
            {"btn7", New String() {"ITEM STOCK STATUS", "حالة مخزون المواد"}},
            {"btn8", New String() {"BARCODE PRINT", "طباعة الباركوود"}},
            {"btn9", New String() {"BARCODE MERGE", "دمج الباركوود"}},
            {"btn10", New String() {"PRODUCT FINDER", "مستكشف المنتجات"}}
        }
        ' Ten colours for ten titles. Some colours appear twice in the list, so equal neighbours
        ' can occur anyway.
        Dim colors As Color() = {Color.FromArgb(63, 81, 181), Color.FromArgb(0, 150, 136), Color.FromArgb(233, 30, 99), Color.FromArgb(255, 126, 0), Color.FromArgb(0, 210, 180), Color.FromArgb(127, 0, 255), Color.FromArgb(76, 175, 80), Color.FromArgb(0, 210, 180), Color.FromArgb(0, 122, 255), Color.FromArgb(255, 126, 0)}
        PopulateSubPanel(titles, colors, Sub(idx)
                                             Select Case idx
                                                 Case 1
                                                     showMdiForm(Product_Master)
                                                 Case 2
                                                     showMdiForm(category)
                                                 Case 3
                                                     showMdiForm(SubCategoryForm)
                                                 Case 4
                                                     showMdiForm(BrandForm)
                                                 Case 5
                                                     showMdiForm(unit_master)
                                                 Case 6
                                                     showMdiForm(ProductBulkUpdationForm)
                                                 Case 7
                                                     showMdiForm(Stock_status)
                                                 Case 8
                                                     showMdiForm(Barcode_print)
                                                 Case 9
                                                     showMdiForm(Barcode_merge)
                                                 Case 10
                                                     showMdiForm(PriceCheckForm)
                                             End Select
                                         End Sub)
    End Sub

    ' ── Master ───────────────────────────────────────────────────
    Private Sub masterMainBtn_Click(sender As Object, e As EventArgs) Handles masterMainBtn.Click
        ' NATURE OF ACCOUNT has no entry in MapTitleToPermissionScreen, so its permission name is
        ' the title as written.
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"CUSTOMER", "العملاء"}},
            {"btn2", New String() {"SUPPLIER", "الموردين"}},
            {"btn3", New String() {"BANK", "البنوك"}},
            {"btn4", New String() {"EXPENSES MASTER", "مصاريف"}},
            {"btn5", New String() {"STATE", "الولاية"}},
            {"btn6", New String() {"CITY", "المدينة"}},
            {"btn7", New String() {"ACCOUNT GROUP", "مجموعة الحسابات"}},
            {"btn8", New String() {"LEDGER ACCOUNT", "حسابات الأستاذ"}},
            {"btn9", New String() {"NATURE OF ACCOUNT", "طبيعة الحسابات"}},
            {"btn10", New String() {"TAX MASTER", "ضريبة"}},
            {"btn11", New String() {"PAYMENT TYPE", "طرق الدفع"}},
            {"btn12", New String() {"PAYMENT TERMS", "شروط الدفع"}},
            {"btn13", New String() {"USER MANAGEMENT", "إدارة المستخدمين"}},
            {"btn14", New String() {"USER SECURITY", "صلاحيات المستخدمين"}},
            {"btn15", New String() {"DUTY SCHEDULE", "جدول المناوبة"}},
            {"btn16", New String() {"CLIENTS MERGE", "دمج العملاء"}}
        }
        ' Eleven colours for sixteen titles, so btn12 to btn16 repeat the first five colours.
        Dim colors As Color() = {Color.FromArgb(0, 210, 180), Color.FromArgb(0, 122, 255), Color.FromArgb(127, 0, 255), Color.FromArgb(255, 126, 0), Color.FromArgb(233, 30, 99), Color.FromArgb(255, 78, 80), Color.FromArgb(0, 150, 136), Color.FromArgb(120, 144, 156), Color.FromArgb(156, 39, 176), Color.FromArgb(63, 81, 181), Color.FromArgb(76, 175, 80)}
        ' Cases 1 to 4 reuse ClientDetailForm with different account groups. It is closed first so
        ' the new group and header take effect before it is shown.
        PopulateSubPanel(titles, colors, Sub(idx)
                                             Select Case idx
                                                 Case 1
                                                     ClientDetailForm.Close()
                                                     ClientDetailForm.ParentGroup_String = "Sundry Debtors"
                                                     ClientDetailForm.Headerlabel.Text = "Customer Detail"
                                                     ClientDetailForm.StartPosition = FormStartPosition.Manual
                                                     ' These four entries place the form at a fixed point
                                                     ' inside the MDI area instead of using the
                                                     ' working-area bounds the voucher helpers use.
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
                                                 Case 5
                                                     showMdiForm(StateMaster)
                                                 Case 6
                                                     showMdiForm(CityMaster)
                                                 Case 7
                                                     showMdiForm(accountGroupForm)
                                                 Case 8
                                                     ' LEDGER ACCOUNT opens accountLedgerreportForm,
                                                     ' while LEDGER REPORT in the Reports menu opens
                                                     ' LedgerReport. Both map to the "Ledger Account"
                                                     ' permission.
                                                     showMdiForm(accountLedgerreportForm)
                                                 Case 9
                                                     showMdiForm(natureOfAccountsForm)
                                                 Case 10
                                                     showMdiForm(VAT_master)
                                                 Case 11
                                                     showMdiForm(paymentType)
                                                 Case 12
                                                     showMdiForm(PaymentTermsForm)
                                                 Case 13
                                                     showMdiForm(user_master)
                                                 Case 14
                                                     showMdiForm(Security_master)
                                                 Case 15
                                                     showMdiForm(shiftDuty)
                                                 Case 16
                                                     showMdiForm(ClientMergeForm)
                                             End Select
                                         End Sub)
    End Sub

    ' ── Reports ──────────────────────────────────────────────────
    Private Sub ReportsMainBtn_Click(sender As Object, e As EventArgs) Handles ReportsMainBtn.Click
        ' Titles without a mapping, such as PROFIT REPORT, TRANSACTION REPORT, COUNTER REGISTER,
        ' DUE REPORT and CLIENT STATEMENT, are permission-checked under their own title text.
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"DAYBOOK", "دفتر اليومية"}},
            {"btn2", New String() {"SALES REPORT", "تقرير المبيعات"}},
            {"btn3", New String() {"SALES RETURN REPORT", "تقرير مرتجع المبيعات"}},
            {"btn4", New String() {"PURCHASE REPORT", "تقرير المشتريات"}},
            {"btn5", New String() {"PURCHASE RETURN REPORT", "تقرير مرتجع المشتريات"}},
            {"btn6", New String() {"QUOTATION REPORT", "تقرير عروض الأسعار"}},
            {"btn7", New String() {"SALES ORDER REPORT", "تقرير طلبات المبيعات"}},
            {"btn8", New String() {"PURCHASE ORDER REPORT", "تقرير طلبات الشراء"}},
            {"btn9", New String() {"CONTRACT REPORT", "تقرير العقود"}},
            {"btn10", New String() {"DELIVERY CHALLAN REPORT", "تقرير إشعارات التسليم"}},
            {"btn11", New String() {"DAMAGE REPORT", "تقرير التالف"}},
            {"btn12", New String() {"OPENING STOCK REPORT", "تقرير المخزون الأولي"}},
            {"btn13", New String() {"PROFIT REPORT", "تقرير الأرباح"}},
            {"btn14", New String() {"TRANSACTION REPORT", "تقرير المعاملات"}},
            {"btn15", New String() {"PAYMENT REPORT", "تقرير المدفوعات"}},
            {"btn16", New String() {"RECEIPT REPORT", "تقرير المقبوضات"}},
            {"btn17", New String() {"EXPENSES REPORT", "تقرير المصاريف"}},
            {"btn18", New String() {"EXPIRY REPORT", "تقرير انتهاء الصلاحية"}},
            {"btn19", New String() {"CATEGORY REPORT", "تقرير الفئات"}},
            {"btn20", New String() {"PRODUCT REPORT", "تقرير المنتجات"}},
            {"btn21", New String() {"CUSTOMER DETAILS", "تفاصيل العملاء"}},
            {"btn22", New String() {"SUPPLIER DETAILS", "تفاصيل الموردين"}},
            {"btn23", New String() {"STOCK REPORT", "تقرير المخزون"}},
            {"btn24", New String() {"COUNTER REGISTER", "سجل الكاونتر"}},
            {"btn25", New String() {"VAT REPORT", "تقرير الضريبة"}},
            {"btn26", New String() {"DUE REPORT", "تقرير المستحقات"}},
            {"btn27", New String() {"LEDGER REPORT", "تقرير الأستاذ العام"}},
            {"btn28", New String() {"CLIENT STATEMENT", "كشف حساب عميل"}},
            {"btn29", New String() {"TRIAL BALANCE", "ميزان المراجعة"}},
            {"btn30", New String() {"TRADING, P && L ACCOUNT REPORT", "حساب المتاجرة والأرباح والخسائر"}},
            {"btn31", New String() {"INCOME AND EXPENDITURE", "الإيرادات والمصروفات"}},
            {"btn32", New String() {"CASH FLOW REPORT", "تقرير التدفق النقدي"}},
            {"btn33", New String() {"BALANCE SHEET", "الميزانية العمومية"}}
        }
        ' Eleven colours for thirty-three titles, so the list repeats three times. btn33 gets (33
        ' - 1) Mod 11 = 10, the last colour.
        Dim colors As Color() = {
            Color.FromArgb(0, 210, 180), Color.FromArgb(0, 122, 255), Color.FromArgb(127, 0, 255), Color.FromArgb(255, 126, 0), Color.FromArgb(233, 30, 99), Color.FromArgb(255, 78, 80), Color.FromArgb(0, 150, 136),
            Color.FromArgb(120, 144, 156), Color.FromArgb(156, 39, 176), Color.FromArgb(63, 81, 181), Color.FromArgb(76, 175, 80)
        }
        PopulateSubPanel(titles, colors, Sub(idx)
                                             Select Case idx
                                                 Case 1
                                                     showMdiForm(daybook)
                                                 Case 2
                                                     ' Cases 2 to 12 share voucherReportForm and differ
                                                     ' only in the voucher name passed in. These names
                                                     ' match the ParentVoucher values used by the Sales
                                                     ' menu.
                                                     voucherreportformOpen("Sales Invoice")
                                                 Case 3
                                                     voucherreportformOpen("Credit Note")
                                                 Case 4
                                                     voucherreportformOpen("Purchase Invoice")
                                                 Case 5
                                                     voucherreportformOpen("Debit Note")
                                                 Case 6
                                                     voucherreportformOpen("Quotation")
                                                 Case 7
                                                     voucherreportformOpen("Sales Order")
                                                 Case 8
                                                     voucherreportformOpen("Purchase Order")
                                                 Case 9
                                                     voucherreportformOpen("Contract")
                                                 Case 10
                                                     voucherreportformOpen("Delivery Challan")
                                                 Case 11
                                                     voucherreportformOpen("Damage")
                                                 Case 12
                                                     voucherreportformOpen("Opening Stock")
                                                 Case 13
                                                     ' These report forms are closed before showMdiForm,
                                                     ' so each opening starts again.
                                                     Profit_rpt.Close() : showMdiForm(Profit_rpt)
                                                 Case 14
                                                     Transaction_history.Close() : showMdiForm(Transaction_history)
                                                 Case 15
                                                     ' AccountParentVoucher is set before the shared
                                                     ' report form is shown, and that value selects the
                                                     ' voucher type.
                                                     ReportAccountVoucher.Close() : Class_sharedData.AccountParentVoucher = "Payment" : showMdiForm(ReportAccountVoucher)
                                                 Case 16
                                                     ReportAccountVoucher.Close() : Class_sharedData.AccountParentVoucher = "Receipt" : showMdiForm(ReportAccountVoucher)
                                                 Case 17
                                                     ReportAccountVoucher.Close() : Class_sharedData.AccountParentVoucher = "Expenses" : showMdiForm(ReportAccountVoucher)
                                                 Case 18
                                                     ' The expiry report opens without being closed
                                                     ' first, so an already open instance is just shown
                                                     ' again.
                                                     showMdiForm(ExpiryDateRpt)
                                                 Case 19
                                                     ' The category report goes through categoryRpt,
                                                     ' which loads a Crystal report into the shared
                                                     ' report viewer instead of opening a separate MDI
                                                     ' form.
                                                     categoryRpt()
                                                 Case 20
                                                     showMdiForm(product_master_rpt)
                                                 Case 21
                                                     ' Customer and supplier details are Crystal reports
                                                     ' filtered by account group. They use the same group
                                                     ' names the Master menu gives ClientDetailForm.
                                                     ShowClientDetailsReport("Sundry Debtors")
                                                 Case 22
                                                     ShowClientDetailsReport("Sundry Creditors")
                                                 Case 23
                                                     ' STOCK REPORT opens the same stock_movement form as
                                                     ' the F10 shortcut.
                                                     showMdiForm(stock_movement)
                                                 Case 24
                                                     showMdiForm(counterOpeningBalance)
                                                 Case 25
                                                     showMdiForm(TaxReportForm)
                                                 Case 26
                                                     DueReport.Close() : showMdiForm(DueReport)
                                                 Case 27
                                                     LedgerReport.Close() : showMdiForm(LedgerReport)
                                                 Case 28
                                                     ' The statement is fixed to Sundry Debtors, with its
                                                     ' heading chosen by language.
                                                     Client_account_ledger.Close()
                                                     Client_account_ledger.ledger_type = "Sundry Debtors"
                                                     If language = "AR" Then
                                                         Client_account_ledger.Label7.Text = "كشف حساب عميل"
                                                     Else
                                                         Client_account_ledger.Label7.Text = "Customer Account Statement"
                                                     End If
                                                     showMdiForm(Client_account_ledger)
                                                 Case 29
                                                     Trial_Balance_Report.Close() : showMdiForm(Trial_Balance_Report)
                                                 Case 30
                                                     Trading_and_Profit_and_Loss_Account_rpt.Close() : showMdiForm(Trading_and_Profit_and_Loss_Account_rpt)
                                                 Case 31
                                                     Income_and_Expenditure_Form.Close() : showMdiForm(Income_and_Expenditure_Form)
                                                 Case 32
                                                     CashFlowReport.Close() : showMdiForm(CashFlowReport)
                                                 Case 33
                                                     BalanceSheet_report.Close() : showMdiForm(BalanceSheet_report)
                                             End Select
                                         End Sub)
    End Sub

    ' ── Settings ─────────────────────────────────────────────────
    Private Sub settings_mainBtn_Click(sender As Object, e As EventArgs) Handles settings_mainBtn.Click
        ' Only TERMS AND CONDITIONS has a mapping here. The other five settings entries use their
        ' titles as permission names.
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"COMPANY PROFILE", "ملف الشركة"}},
            {"btn2", New String() {"ZATCA SETTINGS", "إعدادات هيئة الزكاة"}},
            {"btn3", New String() {"VOUCHER SETTINGS", "إعدادات السندات"}},
            {"btn4", New String() {"INVOICE FORMAT", "تنسيق الفاتورة"}},
            {"btn5", New String() {"GENERAL SETTINGS", "الإعدادات العامة"}},
            {"btn6", New String() {"TERMS AND CONDITIONS", "الشروط والأحكام"}}
        }
        ' Six colours for six titles.
        Dim colors As Color() = {Color.FromArgb(0, 210, 180), Color.FromArgb(0, 122, 255), Color.FromArgb(127, 0, 255), Color.FromArgb(255, 126, 0), Color.FromArgb(120, 144, 156), Color.FromArgb(233, 30, 99)}
        PopulateSubPanel(titles, colors, Sub(idx)
                                             Select Case idx
                                                 Case 1
                                                     showMdiForm(CompanyProfile)
                                                 Case 2
                                                     showMdiForm(zatcaIntegration)
                                                 Case 3
                                                     showMdiForm(VoucherSettings)
                                                 Case 4
                                                     showMdiForm(InvoiceFormat_settings)
                                                 Case 5
                                                     showMdiForm(Settings)
                                                 Case 6
                                                     showMdiForm(TermsAndConditionsForm)
                                             End Select
                                         End Sub)
    End Sub

    ' ── Zatca ────────────────────────────────────────────────────
    Private Sub zatcaMainBtn_Click(sender As Object, e As EventArgs) Handles zatcaMainBtn.Click
        ' Neither title has a mapping, so both are permission-checked under their own text.
        Dim titles As New Dictionary(Of String, String()) From {
            {"btn1", New String() {"INVOICE SUBMISSION", "إرسال الفواتير"}},
            {"btn2", New String() {"SUBMISSION REPORT", "تقرير الإرسال"}}
        }
        ' Two colours for two titles.
        Dim colors As Color() = {Color.FromArgb(0, 210, 180), Color.FromArgb(5, 117, 230)}
        PopulateSubPanel(titles, colors, Sub(idx)
                                             Select Case idx
                                                 Case 1
                                                     ' formOpen closes every other child except the
                                                     ' dashboard before opening the submission screens.
                                                     formOpen(Zatca_invoice)
                                                 Case 2
                                                     ' formOpen sets working-area bounds and closes other
                                                     ' children, as for the first entry.
                                                     formOpen(ZatcaSubmissionReportForm)
                                             End Select
                                         End Sub)
    End Sub

    ' ── Payroll & HR ─────────────────────────────────────────────
    Private Sub PayrollandHR_Btn_Click(sender As Object, e As EventArgs) Handles PayrollandHR_Btn.Click
        ' None of these titles appear in MapTitleToPermissionScreen, so each is permission-checked
        ' under its own English title.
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
        ' There are eleven titles and eleven colours, so no colour repeats in this menu.
        Dim colors As Color() = {Color.FromArgb(0, 210, 180), Color.FromArgb(0, 122, 255), Color.FromArgb(127, 0, 255), Color.FromArgb(255, 126, 0), Color.FromArgb(233, 30, 99), Color.FromArgb(255, 78, 80), Color.FromArgb(0, 150, 136), Color.FromArgb(120, 144, 156), Color.FromArgb(156, 39, 176), Color.FromArgb(63, 81, 181), Color.FromArgb(76, 175, 80)}
        PopulateSubPanel(titles, colors, Sub(idx)
                                             Select Case idx
                                                 Case 1
                                                     ' Every payroll entry opens through showMdiForm, so
                                                     ' several payroll screens can be open side by side.
                                                     showMdiForm(Employee_salary_slipForm)
                                                 Case 2
                                                     showMdiForm(Employee_salaryDetailsForm)
                                                 Case 3
                                                     showMdiForm(Employee_loanForm)
                                                 Case 4
                                                     showMdiForm(EmployeeDetailsFormForm)
                                                 Case 5
                                                     showMdiForm(Employee_attendanceForm)
                                                 Case 6
                                                     showMdiForm(Employee_leaveForm)
                                                 Case 7
                                                     showMdiForm(Employee_leaveTypes_masterForm)
                                                 Case 8
                                                     showMdiForm(Employee_department_masterForm)
                                                 Case 9
                                                     showMdiForm(Employee_designation_masterForm)
                                                 Case 10
                                                     showMdiForm(Employee_working_location_masterForm)
                                                 Case 11
                                                     showMdiForm(Document_record)
                                             End Select
                                         End Sub)
    End Sub

    ' ── Dashboard ────────────────────────────────────────────────
    Private Sub dashboard_Btn_Click(sender As Object, e As EventArgs) Handles dashboard_Btn.Click
        ' Unlike the other dashboard triggers, this handler does not call HideSubPanel, and
        ' ShowDashboard does not hide the submenu either.
        ShowDashboard()
    End Sub

End Class
