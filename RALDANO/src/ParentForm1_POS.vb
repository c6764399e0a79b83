' Runs the main MDI shell of the point-of-sale application. On construction and load it copies the
' session values from Class_sharedData, fills the header and status strip from the company_profile
' row, and reads the order printing type. The side menu in FlowLayoutPanel4 is restyled on load
' and again on every resize, and each of its buttons gets a colored circle drawn from its original
' image. Each menu click builds, once, a docked panel whose name starts with "dynamic", fills it
' with styled section buttons, and on later clicks only shows it again. Section buttons hide those
' panels and open child forms, either directly or through formOpen, which closes every other MDI
' child first. Closing the form asks for confirmation and then ends the process.
Imports CrystalDecisions.CrystalReports.Engine
Public Class ParentForm1_POS
    ''' <summary>
    ''' Query helper shared by main_data and printing_preferances. Each gettable call replaces
    ''' obj.dt, so each caller reads dt right after its own query and before any other query runs.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Holds the text of order_print_as_sales_bill from the first matching printing_preferances_pos
    ''' row. It stays Nothing when no row matches the company and branch filter.
    ''' </summary>
    Public order_printing_type As String

    ' Menu button fonts by size, and each menu button's own image before the circle replaced it.
    Private menuButtonFonts As New Dictionary(Of Single, Font)
    ''' <summary>
    ''' Filled the first time a button is styled, and the stored value may be Nothing. Later passes
    ''' redraw from this stored image, never from the circle bitmap already on the button, so icons
    ''' do not get painted over themselves on every resize.
    ''' </summary>
    Private originalButtonImages As New Dictionary(Of Guna.UI.WinForms.GunaButton, Image)

    ' Shared data fields
    Private UserId As String
    Private username As String
    ''' <summary>
    ''' Compared against "AR" to choose Arabic captions, right alignment and the Arabic report file.
    ''' It is set here and again in main_data, and any other value gets the English layout.
    ''' </summary>
    Private language As String
    Private MainFormShared As Form
    ''' <summary>
    ''' An empty value is how GetCompanyBranchFilter detects that InitializeSharedData has not run
    ''' yet. ShowClientDetailsReport converts it with Val, so a non-numeric id becomes 0 in the
    ''' report formula.
    ''' </summary>
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' company_id and user_id are public copies set only in main_data. company_id is the key used
    ''' for the company_profile lookup there.
    ''' </summary>
    Public company_id As String
    Public user_id As String

    ''' <summary>
    ''' Reads Class_db_selection on every access, with no local copy. ShowClientDetailsReport adds
    ''' the branch condition only when this equals "No".
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Get company and branch filter - delegates to Class_db_selection
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure shared data is initialized before using centralized source
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ' Initialize the shared data by pulling from Class_sharedData
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub


    ''' <summary>
    ''' Order matters here. The session snapshot is refreshed first, so printing_preferances finds
    ''' CompanyId set and the styling pass sees the right language. main_data then fills the header
    ''' before the login window is hidden. The resize handler is attached only after the first
    ''' styling pass.
    ''' </summary>
    Private Sub ParentForm1_POS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initialize shared data
        InitializeSharedData()
        main_data()
        ' The login window is hidden, not closed, after the header has been filled from the
        ' session data.
        login.Hide()
        printing_preferances()
        ' ========================================
        ' STYLE FLOWLAYOUTPANEL BUTTONS
        ' ========================================
        StyleFlowLayoutButtons(FlowLayoutPanel4)

        ' Re-style on window resize
        AddHandler FlowLayoutPanel4.SizeChanged, Sub(s, ea)
                                                     ' Every size change of the panel repeats the whole
                                                     ' pass, recomputing heights and building new circle
                                                     ' bitmaps for each visible button.
                                                     StyleFlowLayoutButtons(FlowLayoutPanel4)
                                                 End Sub
    End Sub

    ''' <summary>
    ''' Lays out the visible menu buttons as one column of equal height. The available height is
    ''' split among them, and the result is clamped to 42 to 58 pixels. A scrollbar allowance is
    ''' reserved when the column overflows, and font and circle size follow from the height. Each
    ''' button is then passed to StyleSingleButtonUniform with its color.
    ''' </summary>
    Private Sub StyleFlowLayoutButtons(panel As FlowLayoutPanel)
        If panel Is Nothing Then Return
        ' Layout is suspended so the size changes of all buttons are applied in one layout pass.
        ' Both return paths below call ResumeLayout to balance it.
        panel.SuspendLayout()
        ' A single top-down column with no wrapping. AutoScroll supplies the vertical scrollbar
        ' when the clamped heights no longer fit.
        panel.FlowDirection = FlowDirection.TopDown
        panel.WrapContents = False
        panel.AutoScroll = True

        ' Collect visible buttons
        Dim visibleButtons As New List(Of Guna.UI.WinForms.GunaButton)
        ' Only visible GunaButtons take part. Hidden ones keep their old size and are left out of
        ' the height split.
        For Each ctrl As Control In panel.Controls
            If TypeOf ctrl Is Guna.UI.WinForms.GunaButton Then
                Dim btn As Guna.UI.WinForms.GunaButton = DirectCast(ctrl, Guna.UI.WinForms.GunaButton)
                If btn.Visible Then
                    visibleButtons.Add(btn)
                End If
            End If
        Next

        ' Returning here also keeps the division by visibleButtons.Count below from ever dividing
        ' by zero.
        If visibleButtons.Count = 0 Then
            panel.ResumeLayout()
            Return
        End If

        ' --- Button-specific colors ---
        Dim buttonColorMap As New Dictionary(Of Guna.UI.WinForms.GunaButton, Color)

        ' Colors are tied to specific designer buttons. Each reference is null-checked, and any
        ' visible button not in this map falls back to the default color in the loop.
        If saleButton IsNot Nothing Then
            buttonColorMap(saleButton) = Color.FromArgb(0, 210, 180)
        End If

        If SalesReturnBtn IsNot Nothing Then
            buttonColorMap(SalesReturnBtn) = Color.FromArgb(255, 78, 80)
        End If

        If purchaseBtn IsNot Nothing Then
            buttonColorMap(purchaseBtn) = Color.FromArgb(0, 122, 255)
        End If

        If purchasereturnBtn IsNot Nothing Then
            buttonColorMap(purchasereturnBtn) = Color.FromArgb(255, 126, 0)
        End If

        If masterMainBtn IsNot Nothing Then
            buttonColorMap(masterMainBtn) = Color.FromArgb(127, 0, 255)
        End If

        If itemMaserMainBtn IsNot Nothing Then
            buttonColorMap(itemMaserMainBtn) = Color.FromArgb(0, 150, 136)
        End If

        If AccountsMainBtn IsNot Nothing Then
            buttonColorMap(AccountsMainBtn) = Color.FromArgb(63, 81, 181)
        End If

        If ReportsMainBtn IsNot Nothing Then
            buttonColorMap(ReportsMainBtn) = Color.FromArgb(233, 30, 99)
        End If

        If settings_mainBtn IsNot Nothing Then
            buttonColorMap(settings_mainBtn) = Color.FromArgb(120, 144, 156)
        End If

        If zatcaMainBtn IsNot Nothing Then
            buttonColorMap(zatcaMainBtn) = Color.FromArgb(5, 117, 230)
        End If

        If PayrollandHR_btn IsNot Nothing Then
            buttonColorMap(PayrollandHR_btn) = Color.FromArgb(14, 116, 144)
        End If

        ' --- Layout settings ---
        Dim buttonSpacing As Integer = 6
        ' The 8-pixel reserve is subtracted after padding, and the result never drops below 300. A
        ' client height of 600 with no padding gives 592. A client height of 250 gives 300, so the
        ' buttons overflow and the scroll logic below engages.
        Dim availableHeight As Integer = Math.Max(300, panel.ClientSize.Height - panel.Padding.Top - panel.Padding.Bottom - 8)

        ' Calculate button height
        Dim rawHeight As Integer = availableHeight \ visibleButtons.Count - buttonSpacing
        ' Integer division first, then spacing is removed. With 592 pixels and 11 buttons, 592 \
        ' 11 is 53, and 53 minus 6 is 47, which lies inside the clamp. With 300 pixels, 300 \ 11
        ' is 27, 27 minus 6 is 21, and it is raised to 42.
        Dim uniformButtonHeight As Integer = Math.Max(42, Math.Min(58, rawHeight))

        ' Check scrollbar
        Dim totalContentHeight As Integer = (uniformButtonHeight + buttonSpacing) * visibleButtons.Count
        ' The content height is checked against the same available height. With 47-pixel buttons,
        ' (47 + 6) * 11 is 583, which is not over 592, so no allowance is made. With 42-pixel
        ' buttons in 300 pixels, (42 + 6) * 11 is 528, so the system scrollbar width plus 4 is
        ' reserved.
        Dim scrollbarWidth As Integer = If(totalContentHeight > availableHeight, SystemInformation.VerticalScrollBarWidth + 4, 0)

        ' The width fills the client area minus padding, scrollbar allowance and a 12-pixel
        ' reserve, with a minimum of 180. A 250-pixel-wide panel with no padding and no scrollbar
        ' gives 238.
        Dim uniformButtonWidth As Integer = Math.Max(180, panel.ClientSize.Width - panel.Padding.Left - panel.Padding.Right - scrollbarWidth - 12)

        ' Font size
        Dim fontSize As Single = If(uniformButtonHeight >= 52, 9.5F, If(uniformButtonHeight >= 46, 9.0F, 8.5F))
        ' One Font object is built per size and shared by every button styled at that size.
        Dim buttonFont As Font = Nothing
        ' The font is created only on the first pass that needs this size. Every later resize
        ' reuses the same Font object.
        If Not menuButtonFonts.TryGetValue(fontSize, buttonFont) Then
            buttonFont = New Font("Segoe UI", fontSize, FontStyle.Bold)
            menuButtonFonts(fontSize) = buttonFont
        End If

        ' The circle is 14 pixels less than the button height, kept between 28 and 40. A 47-pixel
        ' button gets 33, a 58-pixel button gets 40 (capped from 44), and a 42-pixel button gets
        ' 28.
        Dim circleSize As Integer = Math.Max(28, Math.Min(40, uniformButtonHeight - 14))

        ' --- Style each button with its specific color ---
        For Each btn As Guna.UI.WinForms.GunaButton In visibleButtons
            ' Get color for this specific button
            Dim circleColor As Color = Color.FromArgb(5, 117, 230) ' Default
            ' Buttons without a mapped color keep the default set on the line above.
            If buttonColorMap.ContainsKey(btn) Then
                circleColor = buttonColorMap(btn)
            End If

            ' Get button identifier
            Dim buttonText As String = If(btn.Tag IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(btn.Tag.ToString()),
                                     btn.Tag.ToString(),
                                     btn.Text.Trim())

            ' The label is stored in Tag because StyleSingleButtonUniform pads Text and
            ' upper-cases English text. Later passes then read the unchanged caption instead of
            ' the modified Text.
            btn.Tag = buttonText
            ' The bottom margin of 4 plus the next button's top margin of 2 give the 6-pixel gap
            ' assumed by buttonSpacing in the height calculation.
            btn.Margin = New Padding(4, 2, 4, buttonSpacing - 2)

            StyleSingleButtonUniform(btn, buttonText, circleColor, uniformButtonWidth, buttonFont, circleSize, uniformButtonHeight)
        Next

        panel.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Applies the common card look used both by the side menu and by every section panel. It sets
    ''' size, hover colors, language-dependent text and alignment, and replaces the button image
    ''' with a circle of circleColor. The circle holds a whitened copy of the original image, or the
    ''' caption's first letter when there is no image. Section panels call it with width 230, circle
    ''' 44 and height 75.
    ''' </summary>
    Private Sub StyleSingleButtonUniform(btn As Guna.UI.WinForms.GunaButton, text As String, circleColor As Color, targetWidth As Integer, buttonFont As Font, circleSize As Integer, Optional targetHeight As Integer = 56)

        ' --- Basic button styling ---
        btn.BaseColor = Color.White
        ' Radius, border and hover colors are GunaButton properties, so the library handles the
        ' hover effect with no event handlers.
        btn.Radius = 10
        btn.BorderSize = 1
        btn.BorderColor = Color.FromArgb(230, 230, 230)
        btn.Cursor = Cursors.Hand

        ' Set uniform size
        btn.Size = New Size(targetWidth, targetHeight)

        ' --- Hover effects ---
        btn.OnHoverBaseColor = Color.FromArgb(248, 249, 250)
        btn.OnHoverBorderColor = Color.FromArgb(200, 200, 200)
        btn.OnHoverForeColor = Color.FromArgb(44, 53, 64)
        btn.OnPressedColor = Color.FromArgb(240, 240, 240)

        ' --- Text styling ---
        Dim isArabic As Boolean = (language = "AR")

        ' Arabic text is not upper-cased and gets trailing spaces to leave room next to the
        ' right-hand circle. English text is upper-cased and gets leading spaces for the left-hand
        ' circle.
        If isArabic Then
            btn.Text = text.Trim() & "  "
            btn.TextAlign = HorizontalAlignment.Right
        Else
            btn.Text = "  " & text.Trim().ToUpper()
            btn.TextAlign = HorizontalAlignment.Left
        End If

        ' The font belongs to the caller (the size cache or a fresh Font from the section
        ' builders) and is not disposed here.
        btn.Font = buttonFont
        btn.ForeColor = Color.FromArgb(44, 53, 64)

        ' --- Draw circular icon with button-specific color ---
        Dim originalImage As Image = Nothing
        ' The first call for a button records its current image as the original, even when that
        ' image is Nothing, so later calls keep using the same source.
        If Not originalButtonImages.TryGetValue(btn, originalImage) Then
            originalImage = btn.Image
            originalButtonImages(btn) = originalImage
        End If
        ' The image that is about to be replaced is saved so it can be released after the new
        ' bitmap is assigned.
        Dim previousImage As Image = btn.Image
        ' A new bitmap is built on every call because the circle size and color can differ between
        ' passes.
        Dim circleBitmap As New Bitmap(circleSize, circleSize)

        Using g As Graphics = Graphics.FromImage(circleBitmap)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' Clearing to transparent leaves the corners outside the circle see-through against
            ' the white button.
            g.Clear(Color.Transparent)

            ' Draw colored circle
            Using circleBrush As New SolidBrush(circleColor)
                ' Width and height are reduced by one so the ellipse's far edge stays inside the
                ' last pixel of the bitmap.
                g.FillEllipse(circleBrush, 0, 0, circleSize - 1, circleSize - 1)
            End Using

            ' Draw white icon inside circle
            If originalImage IsNot Nothing Then
                ' A white copy is made so the icon shows on any circle color. The copy is disposed
                ' as soon as it has been drawn, because the circle bitmap keeps its own pixels.
                Using whiteImage As Image = MakeImageWhite(originalImage)

                    ' The icon is always 22 pixels and centered. For a 44-pixel circle the offset
                    ' is (44 - 22) \ 2 = 11, and for a 33-pixel circle it is 11 \ 2 = 5.
                    Dim iconSize As Integer = 22
                    Dim iconX As Integer = (circleSize - iconSize) \ 2
                    Dim iconY As Integer = (circleSize - iconSize) \ 2

                    g.DrawImage(whiteImage, New Rectangle(iconX, iconY, iconSize, iconSize))
                End Using

            ElseIf text.Length > 0 Then
                ' No image - draw first letter
                Dim firstLetter As String = text.Substring(0, 1).ToUpper()

                Using letterFont As New Font("Segoe UI", 12.0F, FontStyle.Bold)
                    Using letterBrush As New SolidBrush(Color.White)
                        ' The letter is centered by its measured size. Drawing one pixel higher
                        ' compensates for the space GDI+ reserves below glyphs.
                        Dim letterSize As SizeF = g.MeasureString(firstLetter, letterFont)
                        Dim letterX As Single = (circleSize - letterSize.Width) / 2
                        Dim letterY As Single = (circleSize - letterSize.Height) / 2

                        g.DrawString(firstLetter, letterFont, letterBrush, letterX, letterY - 1)
                    End Using
                End Using
            End If
        End Using

        ' The new circle is assigned before the old image is released, so the button never holds a
        ' disposed image.
        btn.Image = circleBitmap
        ' Only earlier circle bitmaps made by this method are disposed. The recorded original is
        ' kept because the next pass draws from it again. On the first pass previousImage is the
        ' original itself, so nothing is disposed.
        If previousImage IsNot Nothing AndAlso previousImage IsNot originalImage Then
            previousImage.Dispose()
        End If
        ' ImageSize matches the bitmap, so the circle is shown at its real size without scaling.
        btn.ImageSize = New Size(circleSize, circleSize)

        ' The circle goes on the same side as the text alignment, so it sits beside the padded
        ' caption.
        If isArabic Then
            btn.ImageAlign = HorizontalAlignment.Right
        Else
            btn.ImageAlign = HorizontalAlignment.Left
        End If
    End Sub

    ''' <summary>
    ''' Returns a new bitmap of the same size in which every pixel is white with its original alpha,
    ''' so the shape of the icon is kept while its colors are dropped. Nothing gives Nothing. The
    ''' caller owns and must dispose the result.
    ''' </summary>
    Private Function MakeImageWhite(original As Image) As Image
        If original Is Nothing Then Return Nothing

        Dim bmp As New Bitmap(original.Width, original.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            ' In a GDI+ color matrix the red, green and blue rows are zero, so input color is
            ' dropped. The alpha row copies alpha unchanged, and the last (translation) row adds 1
            ' to red, green and blue, which makes every pixel white.
            Dim colorMatrix As New Imaging.ColorMatrix(New Single()() {
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 1, 0},
                New Single() {1, 1, 1, 0, 1}
            })
            Dim attributes As New Imaging.ImageAttributes()
            attributes.SetColorMatrix(colorMatrix)
            ' The source rectangle covers the full original in pixels and is drawn one-to-one, so
            ' the output lines up with the input exactly.
            g.DrawImage(original, New Rectangle(0, 0, original.Width, original.Height),
                   0, 0, original.Width, original.Height, GraphicsUnit.Pixel, attributes)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' InitializeComponent must run first because the later statements and the shared-data copy
    ''' touch designer state. The session values are loaded here so GetCompanyBranchFilter has them
    ''' even if it is called before Load.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' Initialize the shared data
        InitializeSharedData()
        ' With no title and no control box the window has no system buttons. Minimizing and
        ' closing go through minimize_btn and parentclosebtn.
        Me.Text = String.Empty
        Me.ControlBox = False
        Me.DoubleBuffered = True
        ' Maximizing is limited to the primary screen's working area, which excludes the taskbar.
        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea
    End Sub

    ''' <summary>
    ''' Loads the printing preferences of the current company and branch and keeps only
    ''' order_print_as_sales_bill in order_printing_type. Earlier values stay when no row matches.
    ''' </summary>
    Public Sub printing_preferances()
        Dim commandtext As String
        ' The default server gets bracket-quoted identifiers and the other server gets a
        ' double-quoted table name. Both lists select the same 13 columns in the same order.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            commandtext = "SELECT [comapny_name_en], [comapny_name_ar], [address], [logo], [item_name_en], [item_name_ar], [linecutoff_en], [linecutoff_ar], [token_no], [mobile_no_location], [salen_man], [parcel_type], [order_print_as_sales_bill] FROM [printing_preferances_pos] WHERE " & GetCompanyBranchFilter("")
        Else
            commandtext = "SELECT comapny_name_en, comapny_name_ar, address, logo, item_name_en, item_name_ar, linecutoff_en, linecutoff_ar, token_no, mobile_no_location, salen_man, parcel_type, order_print_as_sales_bill FROM ""printing_preferances_pos"" WHERE " & GetCompanyBranchFilter("")
        End If
        obj.gettable(commandtext)
        If obj.dt.Rows.Count > 0 Then
            ' Index 12 is the thirteenth selected column, order_print_as_sales_bill. Only the
            ' first matching row is read.
            order_printing_type = obj.dt.Rows(0).Item(12).ToString
        End If
    End Sub
    ''' <summary>
    ''' Fills the header and status strip from the session values and the company_profile row, then
    ''' colors the MDI client area. Any exception outside the per-control loop is caught and shown
    ''' in a message box titled as a connection error, and the rest of the method is skipped.
    ''' </summary>
    Private Sub main_data()

        'Define control to loop.
        Dim ctl As Control
        'Define MDI Client control to loop.
        Dim ctlMDI As MdiClient
        Dim taxlabel As String

        ' Try to loop all controls in the Mdi Form.
        Try
            ' These labels, the language field and the public ids are taken straight from
            ' Class_sharedData rather than from the fields copied by InitializeSharedData.
            ToolStripStatusLabel3.Text = Class_sharedData.Username
            username_label.Text = Class_sharedData.Username
            ToolStripStatusLabel5.Text = Class_sharedData.Language
            language = Class_sharedData.Language
            shotcuts_toolstrip.Text = Class_sharedData.shortcuts
            ToolStripStatusLabel3.Text = Class_sharedData.Username
            username_label.Text = Class_sharedData.Username
            ToolStripStatusLabel5.Text = Class_sharedData.Language
            language = Class_sharedData.Language
            shotcuts_toolstrip.Text = Class_sharedData.shortcuts
            company_id = Class_sharedData.company_id
            user_id = Class_sharedData.UserId

            'main data
            obj.gettable("SELECT  [company_name_EN],[company_name_AR]  ,[tax_no]  FROM [company_profile] where [id] =N'" & Replace(company_id, "'", "''") & "' ")
            If obj.dt.Rows.Count > 0 Then
                ' The tax number, when present, is appended after a bar. A tax_no of "12345" gives
                ' " | 12345", and an empty one adds nothing.
                If obj.dt.Rows(0).Item(2).ToString <> "" Then
                    taxlabel = " | " & obj.dt.Rows(0).Item(2).ToString
                Else
                    taxlabel = ""
                End If
                ' Column 1 is the Arabic company name and column 0 the English one, chosen by the
                ' language just copied above.
                If language = "AR" Then
                    CompanyDetails_label.Text = obj.dt.Rows(0).Item(1).ToString & taxlabel
                Else
                    CompanyDetails_label.Text = obj.dt.Rows(0).Item(0).ToString & taxlabel
                End If

            End If
            server_name_tool_strip.Text = Class_sharedData.Servername
            vat_status_tool_strip.Text = Class_sharedData.Taxtype

            ' Update status strip with expiry date for Admin users
            ClassLicenseManager.UpdateStatusStripExpiry(ToolStripStatusLabel7)

            'Set the language option labels according to the value got from SharedData.
            ToolStripStatusLabel2.Text = "User :"
            ' This replaces the session user name written to the same label earlier in the method
            ' with login.U_name.
            ToolStripStatusLabel3.Text = login.U_name
            ToolStripStatusLabel4.Text = "             Language :"
            color_tool_strip.Text = "             Color :"
            ' The long run of spaces acts as padding that pushes the caption to the right within
            ' the status strip.
            ToolStripStatusLabel6.Text = "                                                                                                                                   Server Name : "
            ' Shows the two-letter code of the current thread culture, which can differ from the
            ' application language setting.
            culture_toolstrip.Text = System.Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName

            ' The MDI client area is found by trying to cast each top-level control. Only a
            ' successful cast changes a background color.
            For Each ctl In Me.Controls
                Try

                    'Set the MDI Client in Mdi Form.
                    ctlMDI = CType(ctl, MdiClient)
                    ctlMDI.BackColor = Color.WhiteSmoke


                Catch exc As InvalidCastException

                    'Ignore controls that are not the MDI client.
                End Try
            Next
        Catch ex As Exception
            'If any error occurs, show it in user-friendly way.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the master-data section on its first click and only shows it afterwards. Every
    ''' section button shares one pattern: look the panel up by name among the form's direct
    ''' controls, create and fill it if missing, then show it on top. Captions are chosen by the
    ''' language at creation time, so a later language change does not relabel an existing panel.
    ''' </summary>
    Private Sub masterMainBtn_Click(sender As Object, e As EventArgs) Handles masterMainBtn.Click

        ' Every section panel is hidden before this one is shown, so only one section is visible
        ' at a time.
        hidden_panel()
        showMain_panel()

        ' Find or create the dynamic panel
        Dim dynamicPanel As Panel = Nothing
        ' The lookup only covers direct children of the form, which is where the panel is added
        ' below.
        For Each ctrl As Control In Me.Controls
            If ctrl.Name = "dynamicMasterPanel" Then
                dynamicPanel = CType(ctrl, Panel)
                Exit For
            End If
        Next

        ' The panel's name starts with "dynamic", which is what hidden_panel relies on to find and
        ' hide it.
        If dynamicPanel Is Nothing Then
            ' Create panel once
            dynamicPanel = New Panel() With {
            .Name = "dynamicMasterPanel",
            .Dock = DockStyle.Fill,
            .BackColor = Color.WhiteSmoke
        }

            ' Create FlowLayoutPanel inside
            Dim flowPanel As New System.Windows.Forms.FlowLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .BackColor = Color.Transparent,
            .Padding = New Padding(20),
            .FlowDirection = FlowDirection.LeftToRight,
            .AutoScroll = True
        }
            ' The flow panel is docked inside, so the buttons wrap left to right and AutoScroll
            ' adds a scrollbar when they overflow.
            dynamicPanel.Controls.Add(flowPanel)

            ' --- Define buttons ---
            Dim masterButtons As New Dictionary(Of String, String())
            ' Keys run from "btn1" to "btn15" to match the loop index. Index 0 holds the English
            ' caption and index 1 the Arabic one. A missing key would raise KeyNotFoundException
            ' in the loop.
            masterButtons.Add("btn1", New String() {"CUSTOMER", "العملاء"})
            masterButtons.Add("btn2", New String() {"SUPPLIER", "الموردين"})
            masterButtons.Add("btn3", New String() {"PRODUCT", "المنتجات"})
            masterButtons.Add("btn4", New String() {"CATEGORY", "الفئات"})
            masterButtons.Add("btn5", New String() {"UNIT", "الوحدات"})
            masterButtons.Add("btn6", New String() {"USER", "المستخدمين"})
            masterButtons.Add("btn7", New String() {"BANK", "البنوك"})
            masterButtons.Add("btn8", New String() {"EXPENSE", "المصاريف"})
            masterButtons.Add("btn9", New String() {"STATE", "الولايات"})
            masterButtons.Add("btn10", New String() {"CITY", "المدن"})
            masterButtons.Add("btn11", New String() {"ACCOUNT GROUP", "مجموعة الحسابات"})
            masterButtons.Add("btn12", New String() {"NATURE OF ACCOUNT", "طبيعة الحسابات"})
            masterButtons.Add("btn13", New String() {"LEDGER ACCOUNT", "حسابات الأستاذ"})
            masterButtons.Add("btn14", New String() {"TABLE MASTER", "الطاولات"})
            masterButtons.Add("btn15", New String() {"PAYMENT TYPE", "طرق الدفع"})

            ' Button colors
            Dim buttonColors() As Color = {
            Color.FromArgb(0, 210, 180),
            Color.FromArgb(0, 122, 255),
            Color.FromArgb(127, 0, 255),
            Color.FromArgb(255, 126, 0),
            Color.FromArgb(233, 30, 99),
            Color.FromArgb(255, 78, 80),
            Color.FromArgb(0, 150, 136),
            Color.FromArgb(120, 144, 156),
            Color.FromArgb(156, 39, 176),
            Color.FromArgb(63, 81, 181),
            Color.FromArgb(76, 175, 80)
        }

            ' --- Create buttons ---
            For i As Integer = 1 To 15
                Dim caption As String = If(language = "AR", masterButtons("btn" & i)(1), masterButtons("btn" & i)(0))
                ' (i - 1) Mod 11 wraps the index. Button 15 gives 14 Mod 11 = 3, so it takes the
                ' fourth color.
                Dim circleColor As Color = buttonColors((i - 1) Mod buttonColors.Length)

                Dim btn As New Guna.UI.WinForms.GunaButton() With {
                .Name = "dynamicMasterBtn" & i,
                .Text = caption
            }

                ' The button is added to the flow panel before it is styled, so it already has a
                ' parent when its size is applied.
                flowPanel.Controls.Add(btn)
                ' Section buttons use fixed values: width 230, circle 44, height 75, and a new
                ' bold 10-point font for each button.
                StyleSingleButtonUniform(btn, caption, circleColor, 230, New Font("Segoe UI", 10, FontStyle.Bold), 44, 75)

                ' A fresh copy is made on each pass so every handler keeps its own index, instead
                ' of all handlers sharing the loop variable's final value.
                Dim buttonIndex As Integer = i
                AddHandler btn.Click, Sub(s, ev)
                                          ' The section panel is hidden first, so the opened child
                                          ' form is not covered by the docked panel.
                                          hidden_panel()
                                          Select Case buttonIndex
                                              Case 1
                                                  ' Closing the default instance disposes it, so the
                                                  ' next reference creates a fresh form. That fresh
                                                  ' form takes this group, header and position before
                                                  ' Show runs its load code. Cases 2, 7 and 8 repeat
                                                  ' the steps with other groups.
                                                  ClientDetailForm.Close()
                                                  ClientDetailForm.ParentGroup_String = "Sundry Debtors"
                                                  ClientDetailForm.Headerlabel.Text = "Customer Detail"
                                                  ClientDetailForm.MdiParent = Me
                                                  ClientDetailForm.StartPosition = FormStartPosition.Manual
                                                  ClientDetailForm.Location = New Point(50, 80)
                                                  ClientDetailForm.Show()
                                              Case 2
                                                  ClientDetailForm.Close()
                                                  ClientDetailForm.ParentGroup_String = "Sundry Creditors"
                                                  ClientDetailForm.Headerlabel.Text = "Supplier Detail"
                                                  ClientDetailForm.MdiParent = Me
                                                  ClientDetailForm.StartPosition = FormStartPosition.Manual
                                                  ClientDetailForm.Location = New Point(50, 80)
                                                  ClientDetailForm.Show()
                                              Case 3
                                                  ' These forms are attached as MDI children and shown
                                                  ' without closing the other children, unlike the
                                                  ' formOpen path used by case 13.
                                                  Product_Master.MdiParent = Me
                                                  Product_Master.Show()
                                              Case 4
                                                  category.MdiParent = Me
                                                  category.Show()
                                              Case 5
                                                  unit_master.MdiParent = Me
                                                  unit_master.Show()
                                              Case 6
                                                  user_master.MdiParent = Me
                                                  user_master.Show()
                                              Case 7
                                                  ClientDetailForm.Close()
                                                  ClientDetailForm.ParentGroup_String = "Bank Accounts"
                                                  ClientDetailForm.Headerlabel.Text = "Bank Detail"
                                                  ClientDetailForm.MdiParent = Me
                                                  ClientDetailForm.StartPosition = FormStartPosition.Manual
                                                  ClientDetailForm.Location = New Point(50, 80)
                                                  ClientDetailForm.Show()
                                              Case 8
                                                  ClientDetailForm.Close()
                                                  ClientDetailForm.ParentGroup_String = "Indirect Expenses"
                                                  ClientDetailForm.Headerlabel.Text = "Expense Detail"
                                                  ClientDetailForm.MdiParent = Me
                                                  ClientDetailForm.StartPosition = FormStartPosition.Manual
                                                  ClientDetailForm.Location = New Point(50, 80)
                                                  ClientDetailForm.Show()
                                              Case 9
                                                  StateMaster.MdiParent = Me
                                                  StateMaster.Show()
                                              Case 10
                                                  CityMaster.MdiParent = Me
                                                  CityMaster.Show()
                                              Case 11
                                                  accountGroupForm.MdiParent = Me
                                                  accountGroupForm.Show()
                                              Case 12
                                                  natureOfAccountsForm.MdiParent = Me
                                                  natureOfAccountsForm.Show()
                                              Case 13
                                                  ' This goes through formOpen, so every other open
                                                  ' child window is closed first.
                                                  formOpen(accountLedgerreportForm)
                                              Case 14
                                                  TableMaster.MdiParent = Me
                                                  TableMaster.Show()
                                              Case 15
                                                  paymentType.MdiParent = Me
                                                  paymentType.Show()
                                          End Select
                                      End Sub
            Next

            ' Add panel to parent form
            Me.Controls.Add(dynamicPanel)
        End If

        ' Reached on every click. A panel hidden earlier by hidden_panel becomes visible again and
        ' is raised above the other controls.
        dynamicPanel.Visible = True
        dynamicPanel.BringToFront()
    End Sub

    ' --- Helper methods ---
    Private Sub hidden_panel()
        For Each ctrl As Control In Me.Controls
            If ctrl.Name IsNot Nothing AndAlso ctrl.Name.StartsWith("dynamic") Then
                ctrl.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the same pass as hidden_panel, hiding every direct child whose name starts with
    ''' "dynamic". The caller then shows its own panel.
    ''' </summary>
    Private Sub showMain_panel()
        For Each ctrl As Control In Me.Controls
            If ctrl.Name IsNot Nothing AndAlso ctrl.Name.StartsWith("dynamic") Then
                ctrl.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the item section on its first click, following the master-data pattern. The panel is
    ''' named "dynamicTestPanel", and its flow panel has no AutoScroll.
    ''' </summary>
    Private Sub itemMaserMainBtn_Click(sender As Object, e As EventArgs) Handles itemMaserMainBtn.Click
        hidden_panel()
        showMain_panel()

        ' Find or create the dynamic panel
        Dim dynamicPanel As Panel = Nothing
        For Each ctrl As Control In Me.Controls
            If ctrl.Name = "dynamicTestPanel" Then
                dynamicPanel = CType(ctrl, Panel)
                Exit For
            End If
        Next

        If dynamicPanel Is Nothing Then
            ' Create panel once
            dynamicPanel = New Panel() With {
            .Name = "dynamicTestPanel",
            .Dock = DockStyle.Fill,
            .BackColor = Color.WhiteSmoke
        }

            ' Create FlowLayoutPanel inside
            Dim flowPanel As New System.Windows.Forms.FlowLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .BackColor = Color.Transparent,
            .Padding = New Padding(20),
            .FlowDirection = FlowDirection.LeftToRight
        }
            dynamicPanel.Controls.Add(flowPanel)

            ' --- Define buttons ---
            Dim itemButtons As New Dictionary(Of String, String())
            itemButtons.Add("btn1", New String() {"FOOD / ITEMS", "المواد / الأطعمة"})
            itemButtons.Add("btn2", New String() {"ITEM GROUPS", "مجموعات المواد"})
            itemButtons.Add("btn3", New String() {"Item Modifiers", "مُعدِّلات العناصر"})
            itemButtons.Add("btn4", New String() {"Item Modifier Group", "مجموعة مُعدِّلات الصنف"})
            itemButtons.Add("btn5", New String() {"FOOD DELIVERY CHANNEL", "قنوات التوصيل"})
            itemButtons.Add("btn6", New String() {"MENU LIST", "قائمة الطعام"})
            ' Button colors
            Dim buttonColors() As Color = {
            Color.FromArgb(0, 210, 180),
            Color.FromArgb(255, 126, 0),
            Color.FromArgb(127, 0, 255),
            Color.FromArgb(0, 120, 215),
            Color.FromArgb(233, 30, 99),
            Color.FromArgb(76, 175, 80)
        }

            ' --- Create buttons with different colors ---
            For i As Integer = 1 To itemButtons.Count
                Dim caption As String = If(language = "AR", itemButtons("btn" & i)(1), itemButtons("btn" & i)(0))
                Dim circleColor As Color = buttonColors((i - 1) Mod buttonColors.Length) ' Cycle through colors

                Dim btn As New Guna.UI.WinForms.GunaButton() With {
            .Name = "dynamicTestBtn" & i,
            .Text = caption
        }

                flowPanel.Controls.Add(btn)
                StyleSingleButtonUniform(btn, caption, circleColor, 230, New Font("Segoe UI", 10, FontStyle.Bold), 44, 75)

                ' Add click handler for each button
                Dim buttonIndex As Integer = i
                AddHandler btn.Click, Sub(s, ev)

                                          ' Button-specific actions based on index
                                          hidden_panel()
                                          Select Case buttonIndex
                                              Case 1

                                                  ' ItemMaster is recreated by ItemMasterform_open.
                                                  ' The main menu panel is hidden afterwards so the
                                                  ' item form has the whole area.
                                                  ItemMasterform_open()
                                                  mainBtn_panel.Visible = False


                                              Case 2
                                                  ' Cases 2 to 5 attach their forms as MDI children
                                                  ' without closing the other open children.
                                                  ItemGroupMaster.MdiParent = Me
                                                  ItemGroupMaster.Show()

                                              Case 3
                                                  Item_Modifiers.MdiParent = Me
                                                  Item_Modifiers.Show()

                                              Case 4
                                                  Item_ModifierGroup.MdiParent = Me
                                                  Item_ModifierGroup.Show()

                                              Case 5
                                                  food_delivery_channel_Form.MdiParent = Me
                                                  food_delivery_channel_Form.Show()
                                                  food_delivery_channel_Form.BringToFront()

                                              Case 6
                                                  ' A new printer object is made on each click and
                                                  ' given this form and the current language before
                                                  ' printing.
                                                  Dim printer As New ClassPrintMenuList()
                                                  printer.OwnerForm = Me
                                                  printer.Language = Me.language
                                                  printer.Print(True) ' True for auto-print, False to preview first

                                          End Select
                                      End Sub
            Next

            ' Add panel to parent form
            Me.Controls.Add(dynamicPanel)
        End If

        dynamicPanel.Visible = True
        dynamicPanel.BringToFront()
    End Sub

    ' Styles standard buttons in a FlowLayoutPanel with uniform width and alternating colors
    Private Sub StyleStandardFlowLayoutButtons(panel As FlowLayoutPanel)

        ' Collect all button controls from the panel
        Dim buttons As New List(Of Button)
        For Each ctrl As Control In panel.Controls
            If TypeOf ctrl Is Button Then
                buttons.Add(DirectCast(ctrl, Button))
            End If
        Next

        If buttons.Count = 0 Then Return

        ' Create alternating color palette
        Dim colors() As Color = {
            Color.FromArgb(0, 210, 180),    ' Teal
            Color.FromArgb(127, 0, 255),    ' Purple  
            Color.FromArgb(255, 126, 0)     ' Orange
        }

        ' Calculate the maximum width needed
        Dim maxWidth As Integer = 0
        ' Fixed metrics: a 44-pixel circle with 15 pixels on each side and 25 pixels of right
        ' padding are added to the text width.
        Dim font As New Font("Segoe UI", 10, FontStyle.Bold)
        Dim circleSize As Integer = 44
        Dim leftCircleMargin As Integer = 15
        Dim spacingAfterCircle As Integer = 15
        Dim rightPadding As Integer = 25

        ' First pass: determine maximum width needed
        For Each btn As Button In buttons
            Dim textWidth As Integer = TextRenderer.MeasureText(btn.Text.ToUpper(), font).Width
            ' A button whose upper-cased caption measures 120 pixels needs 15 + 44 + 15 + 120 + 25
            ' = 219. The largest such total becomes the shared width.
            Dim totalNeeded As Integer = leftCircleMargin + circleSize + spacingAfterCircle + textWidth + rightPadding
            If totalNeeded > maxWidth Then
                maxWidth = totalNeeded
            End If
        Next

        ' Second pass: style all buttons with same dimensions but different colors
        For i As Integer = 0 To buttons.Count - 1
            Dim btn As Button = buttons(i)
            ' i Mod 3 cycles the colors, so buttons 0, 3 and 6 share the first color.
            Dim circleColor As Color = colors(i Mod colors.Length)
            StyleSingleStandardButtonUniform(btn, btn.Text, circleColor, maxWidth, font, circleSize)
        Next

    End Sub

    ' Styles a single standard button with a colored circle icon
    Private Sub StyleSingleStandardButtonUniform(btn As Button, text As String, circleColor As Color, targetWidth As Integer, buttonFont As Font, circleSize As Integer)

        ' --- Basic button styling ---
        btn.FlatStyle = FlatStyle.Flat
        btn.FlatAppearance.BorderSize = 1
        btn.FlatAppearance.BorderColor = Color.FromArgb(230, 230, 230)
        btn.BackColor = Color.White
        btn.Cursor = Cursors.Hand

        ' --- Height adjustment or scaling ---
        Dim defaultHeight As Integer = 75
        ' The height is never reduced. Buttons shorter than 75 are raised to 75, and taller ones
        ' keep their height.
        Dim uniformHeight As Integer = If(btn.Height > defaultHeight, btn.Height, defaultHeight)
        btn.Size = New Size(targetWidth, uniformHeight)

        ' --- Text and alignment ---
        Dim isArabic As Boolean = (language = "AR")

        ' Text and image share one alignment, so the circle sits on the same side as the padded
        ' caption.
        If isArabic Then
            btn.Text = text.Trim() & "   "
            btn.TextAlign = ContentAlignment.MiddleRight
            btn.ImageAlign = ContentAlignment.MiddleRight
        Else
            btn.Text = "   " & text.Trim().ToUpper()
            btn.TextAlign = ContentAlignment.MiddleLeft
            btn.ImageAlign = ContentAlignment.MiddleLeft
        End If

        btn.Font = buttonFont
        btn.ForeColor = Color.FromArgb(44, 53, 64)

        ' --- Draw circular icon with button-specific color ---
        Dim originalImage As Image = btn.Image
        Dim circleBitmap As New Bitmap(circleSize, circleSize)

        Using g As Graphics = Graphics.FromImage(circleBitmap)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.Clear(Color.Transparent)

            ' Draw colored circle
            Using circleBrush As New SolidBrush(circleColor)
                g.FillEllipse(circleBrush, 0, 0, circleSize - 1, circleSize - 1)
            End Using

            ' Draw white icon inside circle
            If originalImage IsNot Nothing Then
                Dim whiteImage As Image = MakeImageWhite(originalImage)

                Dim iconSize As Integer = 22
                Dim iconX As Integer = (circleSize - iconSize) \ 2
                Dim iconY As Integer = (circleSize - iconSize) \ 2

                g.DrawImage(whiteImage, New Rectangle(iconX, iconY, iconSize, iconSize))

            ElseIf text.Length > 0 Then
                ' Fallback: draw first letter if no image
                Dim firstLetter As String = text.Trim().Substring(0, 1).ToUpper()

                Using letterFont As New Font("Segoe UI", 12.0F, FontStyle.Bold)
                    Using letterBrush As New SolidBrush(Color.White)
                        Dim letterSize As SizeF = g.MeasureString(firstLetter, letterFont)
                        Dim letterX As Single = (circleSize - letterSize.Width) / 2
                        Dim letterY As Single = (circleSize - letterSize.Height) / 2

                        g.DrawString(firstLetter, letterFont, letterBrush, letterX, letterY - 1)
                    End Using
                End Using
            End If
        End Using

        ' --- Assign the final image ---
        btn.Image = circleBitmap

        ' --- Hover effects ---
        AddHandler btn.MouseEnter, Sub(s, ev)
                                       btn.BackColor = Color.FromArgb(248, 249, 250)
                                       btn.FlatAppearance.BorderColor = Color.FromArgb(200, 200, 200)
                                   End Sub
        AddHandler btn.MouseLeave, Sub(s, ev)
                                       btn.BackColor = Color.White
                                       btn.FlatAppearance.BorderColor = Color.FromArgb(230, 230, 230)
                                   End Sub
    End Sub

    ''' <summary>
    ''' Builds the accounts section on its first click, following the master-data pattern, with the
    ''' panel named "dynamicTest1Panel".
    ''' </summary>
    Private Sub AccountsMainBtn_Click(sender As Object, e As EventArgs) Handles AccountsMainBtn.Click
        hidden_panel()
        showMain_panel()

        ' Find or create the dynamic panel
        Dim dynamicPanel As Panel = Nothing
        For Each ctrl As Control In Me.Controls
            If ctrl.Name = "dynamicTest1Panel" Then
                dynamicPanel = CType(ctrl, Panel)
                Exit For
            End If
        Next

        If dynamicPanel Is Nothing Then
            ' Create panel once
            dynamicPanel = New Panel() With {
            .Name = "dynamicTest1Panel",
            .Dock = DockStyle.Fill,
            .BackColor = Color.WhiteSmoke
        }

            ' Create FlowLayoutPanel inside
            Dim flowPanel As New System.Windows.Forms.FlowLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .BackColor = Color.Transparent,
            .Padding = New Padding(20),
            .FlowDirection = FlowDirection.LeftToRight
        }
            dynamicPanel.Controls.Add(flowPanel)

            ' --- Define buttons ---
            Dim VoucherButtons As New Dictionary(Of String, String())
            VoucherButtons.Add("btn1", New String() {"PAYMENT", "سند صرف"})
            VoucherButtons.Add("btn2", New String() {"RECEIPT", "سند قبض"})
            VoucherButtons.Add("btn3", New String() {"CONTRA", "قيد تسوية"})
            VoucherButtons.Add("btn4", New String() {"EXPENSES", "سند مصاريف"})
            VoucherButtons.Add("btn5", New String() {"JOURNAL", "قيد اليومية"})
            VoucherButtons.Add("btn6", New String() {"SHIFT CLOSE", "إغلاق الوردية"})
            VoucherButtons.Add("btn7", New String() {"SET SHIFT TIME", "تحديد وقت الوردية"})
            VoucherButtons.Add("btn8", New String() {"WORK SCHEDULE", "جدول العمل"})
            VoucherButtons.Add("btn9", New String() {"TOKEN RESET", "إعادة تعيين الرمز"})


            ' Button colors
            Dim buttonColors() As Color = {
            Color.FromArgb(0, 210, 180),
            Color.FromArgb(0, 122, 255),
            Color.FromArgb(127, 0, 255),
            Color.FromArgb(255, 78, 80),
            Color.FromArgb(233, 30, 99),
            Color.FromArgb(245, 158, 11),
            Color.FromArgb(16, 185, 129),
            Color.FromArgb(120, 144, 156),
            Color.FromArgb(156, 39, 176)
        }

            ' --- Create 9 buttons with different colors ---
            For i As Integer = 1 To 9
                Dim caption As String = If(language = "AR", VoucherButtons("btn" & i)(1), VoucherButtons("btn" & i)(0))
                Dim circleColor As Color = buttonColors(i - 1)

                Dim btn As New Guna.UI.WinForms.GunaButton() With {
            .Name = "dynamicTest1Btn" & i,
            .Text = caption
        }

                flowPanel.Controls.Add(btn)
                StyleSingleButtonUniform(btn, caption, circleColor, 230, New Font("Segoe UI", 10, FontStyle.Bold), 44, 75)

                ' Add click handler for each button
                Dim buttonIndex As Integer = i
                AddHandler btn.Click, Sub(s, ev)

                                          ' Button-specific actions based on index
                                          hidden_panel()
                                          Select Case buttonIndex

                                              ' The first five buttons share one voucher form. The
                                              ' inner select only sets which voucher type
                                              ' Class_sharedData carries before it opens.
                                              Case 1 To 5
                                                  Select Case buttonIndex

                                                      Case 1
                                                          Class_sharedData.AccountParentVoucher = "Payment"

                                                      Case 2
                                                          Class_sharedData.AccountParentVoucher = "Receipt"

                                                      Case 3
                                                          Class_sharedData.AccountParentVoucher = "Contra"
                                                      Case 4
                                                          Class_sharedData.AccountParentVoucher = "Expenses"
                                                      Case 5
                                                          Class_sharedData.AccountParentVoucher = "Journal"

                                                  End Select
                                                  ' formOpen closes every other MDI child, but an
                                                  ' already open AccountsVoucherDetailForm is not
                                                  ' closed. It is resized and shown again instead.
                                                  formOpen(AccountsVoucherDetailForm)

                                              ' Cases 6 to 9 open their forms as MDI children
                                              ' without closing the others.
                                              Case 6
                                                  counterOpeningBalance.MdiParent = Me
                                                  counterOpeningBalance.Show()

                                              Case 7
                                                  shiftDuty.MdiParent = Me
                                                  shiftDuty.Show()

                                              Case 8
                                                  Work_schedule.MdiParent = Me
                                                  Work_schedule.Show()
                                              Case 9
                                                  token_master.MdiParent = Me
                                                  token_master.Show()

                                          End Select
                                      End Sub
            Next

            ' Add panel to parent form
            Me.Controls.Add(dynamicPanel)
        End If

        dynamicPanel.Visible = True
        dynamicPanel.BringToFront()
    End Sub

    ''' <summary>
    ''' Builds the reports section on its first click, following the master-data pattern, with the
    ''' panel named "dynamicReportsPanel" and AutoScroll on for its 33 buttons.
    ''' </summary>
    Private Sub ReportsMainBtn_Click(sender As Object, e As EventArgs) Handles ReportsMainBtn.Click
        hidden_panel()
        showMain_panel()

        ' Find or create the dynamic panel
        Dim dynamicPanel As Panel = Nothing
        For Each ctrl As Control In Me.Controls
            If ctrl.Name = "dynamicReportsPanel" Then
                dynamicPanel = CType(ctrl, Panel)
                Exit For
            End If
        Next

        If dynamicPanel Is Nothing Then
            ' Create panel once
            dynamicPanel = New Panel() With {
            .Name = "dynamicReportsPanel",
            .Dock = DockStyle.Fill,
            .BackColor = Color.WhiteSmoke
        }

            ' Create FlowLayoutPanel inside
            Dim flowPanel As New System.Windows.Forms.FlowLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .BackColor = Color.Transparent,
            .Padding = New Padding(20),
            .FlowDirection = FlowDirection.LeftToRight,
            .AutoScroll = True
        }
            dynamicPanel.Controls.Add(flowPanel)

            ' --- Define buttons ---
            Dim ReportsButtons As New Dictionary(Of String, String())
            ReportsButtons.Add("btn1", New String() {"DAYBOOK", "دفتر اليومية"})
            ReportsButtons.Add("btn2", New String() {"SALES REPORT", "تقرير المبيعات"})
            ReportsButtons.Add("btn3", New String() {"SALES RETURN REPORT", "تقرير مرتجع المبيعات"})
            ReportsButtons.Add("btn4", New String() {"PURCHASE REPORT", "تقرير المشتريات"})
            ReportsButtons.Add("btn5", New String() {"PURCHASE RETURN REPORT", "تقرير مرتجع المشتريات"})
            ReportsButtons.Add("btn6", New String() {"QUOTATION REPORT", "تقرير عروض الأسعار"})
            ReportsButtons.Add("btn7", New String() {"SALES ORDER REPORT", "تقرير طلبات المبيعات"})
            ReportsButtons.Add("btn8", New String() {"PURCHASE ORDER REPORT", "تقرير طلبات الشراء"})
            ReportsButtons.Add("btn9", New String() {"CONTRACT REPORT", "تقرير العقود"})
            ReportsButtons.Add("btn10", New String() {"DELIVERY CHALLAN REPORT", "تقرير إشعارات التسليم"})
            ReportsButtons.Add("btn11", New String() {"DAMAGE REPORT", "تقرير التالف"})
            ReportsButtons.Add("btn12", New String() {"OPENING STOCK REPORT", "تقرير المخزون الأولي"})
            ReportsButtons.Add("btn13", New String() {"PROFIT REPORT", "تقرير الأرباح"})
            ReportsButtons.Add("btn14", New String() {"TRANSACTION REPORT", "تقرير المعاملات"})
            ReportsButtons.Add("btn15", New String() {"PAYMENT REPORT", "تقرير المدفوعات"})
            ReportsButtons.Add("btn16", New String() {"RECEIPT REPORT", "تقرير المقبوضات"})
            ReportsButtons.Add("btn17", New String() {"EXPENSES REPORT", "تقرير المصاريف"})
            ReportsButtons.Add("btn18", New String() {"EXPIRY REPORT", "تقرير انتهاء الصلاحية"})
            ReportsButtons.Add("btn19", New String() {"CATEGORY REPORT", "تقرير الفئات"})
            ReportsButtons.Add("btn20", New String() {"PRODUCT REPORT", "تقرير المنتجات"})
            ReportsButtons.Add("btn21", New String() {"CUSTOMER DETAILS", "تفاصيل العملاء"})
            ReportsButtons.Add("btn22", New String() {"SUPPLIER DETAILS", "تفاصيل الموردين"})
            ReportsButtons.Add("btn23", New String() {"STOCK REPORT", "تقرير المخزون"})
            ReportsButtons.Add("btn24", New String() {"COUNTER REGISTER", "سجل الكاونتر"})
            ReportsButtons.Add("btn25", New String() {"VAT REPORT", "تقرير الضريبة"})
            ReportsButtons.Add("btn26", New String() {"DUE REPORT", "تقرير المستحقات"})
            ReportsButtons.Add("btn27", New String() {"LEDGER REPORT", "تقرير الأستاذ العام"})
            ReportsButtons.Add("btn28", New String() {"CLIENT STATEMENT", "كشف حساب عميل"})
            ReportsButtons.Add("btn29", New String() {"TRIAL BALANCE", "ميزان المراجعة"})
            ReportsButtons.Add("btn30", New String() {"TRADING, P && L ACCOUNT REPORT", "حساب المتاجرة والأرباح والخسائر"})
            ReportsButtons.Add("btn31", New String() {"INCOME AND EXPENDITURE", "الإيرادات والمصروفات"})
            ReportsButtons.Add("btn32", New String() {"CASH FLOW REPORT", "تقرير التدفق النقدي"})
            ReportsButtons.Add("btn33", New String() {"BALANCE SHEET", "الميزانية العمومية"})

            ' Button colors
            Dim buttonColors() As Color = {
            Color.FromArgb(0, 210, 180),
            Color.FromArgb(0, 122, 255),
            Color.FromArgb(127, 0, 255),
            Color.FromArgb(255, 126, 0),
            Color.FromArgb(233, 30, 99),
            Color.FromArgb(255, 78, 80),
            Color.FromArgb(0, 150, 136),
            Color.FromArgb(120, 144, 156),
            Color.FromArgb(156, 39, 176),
            Color.FromArgb(63, 81, 181),
            Color.FromArgb(76, 175, 80)
        }


            ' --- Create 33 buttons with different colors ---
            For i As Integer = 1 To ReportsButtons.Count
                Dim caption As String = If(language = "AR", ReportsButtons("btn" & i)(1), ReportsButtons("btn" & i)(0))
                Dim circleColor As Color = buttonColors((i - 1) Mod buttonColors.Length) ' Cycle through colors

                Dim btn As New Guna.UI.WinForms.GunaButton() With {
        .Name = "dynamicReportsBtn" & i,
        .Text = caption
    }

                flowPanel.Controls.Add(btn)
                StyleSingleButtonUniform(btn, caption, circleColor, 230, New Font("Segoe UI", 10, FontStyle.Bold), 44, 75)

                ' Add click handler for each button
                Dim buttonIndex As Integer = i
                AddHandler btn.Click, Sub(s, ev)

                                          ' Button-specific actions based on index
                                          hidden_panel()
                                          Select Case buttonIndex
                                              Case 1
                                                  daybook.MdiParent = Me
                                                  daybook.Show()
                                              Case 2
                                                  ' Sales and credit-note reports go to
                                                  ' foudcourt_voucher_reports, while the other voucher
                                                  ' reports in cases 4 to 12 share voucherReportForm.
                                                  ' Each helper recreates its form with the voucher
                                                  ' name.
                                                  salesAndREturnReportformOpen("Sales Invoice")
                                              Case 3
                                                  salesAndREturnReportformOpen("Credit Note")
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
                                                  Profit_rpt.MdiParent = Me
                                                  Profit_rpt.Show()
                                              Case 14
                                                  vat_details.MdiParent = Me
                                                  vat_details.Show()
                                              Case 15
                                                  ' Closing first gives a fresh instance with the new
                                                  ' ParentVoucher. Cases 16 and 17 repeat this with
                                                  ' "Receipt" and "Expenses".
                                                  ReportAccountVoucher.Close()
                                                  ReportAccountVoucher.ParentVoucher = "Payment"
                                                  ReportAccountVoucher.MdiParent = Me
                                                  ReportAccountVoucher.Show()
                                              Case 16
                                                  ReportAccountVoucher.Close()
                                                  ReportAccountVoucher.ParentVoucher = "Receipt"
                                                  ReportAccountVoucher.MdiParent = Me
                                                  ReportAccountVoucher.Show()
                                              Case 17
                                                  ReportAccountVoucher.Close()
                                                  ReportAccountVoucher.ParentVoucher = "Expenses"
                                                  ReportAccountVoucher.MdiParent = Me
                                                  ReportAccountVoucher.Show()

                                              Case 18
                                                  ExpiryDateRpt.MdiParent = Me
                                                  ExpiryDateRpt.Show()
                                              Case 19
                                                  ' Category and client-detail reports load Crystal
                                                  ' report files into the shared report viewer form
                                                  ' instead of opening a dedicated child form.
                                                  categoryRpt()
                                              Case 20
                                                  product_master_rpt.MdiParent = Me
                                                  product_master_rpt.Show()
                                              Case 21
                                                  ShowClientDetailsReport("Sundry Debtors")
                                              Case 22
                                                  ShowClientDetailsReport("Sundry Creditors")
                                              Case 23
                                                  Stock_report.MdiParent = Me
                                                  Stock_report.Show()
                                              Case 24

                                                  ' This opens the same form as the accounts section's
                                                  ' shift-close button.
                                                  counterOpeningBalance.MdiParent = Me
                                                  counterOpeningBalance.Show()
                                              Case 25
                                                  TaxReportForm.MdiParent = Me
                                                  TaxReportForm.Show()
                                              Case 26
                                                  DueReport.MdiParent = Me
                                                  DueReport.Show()
                                              Case 27
                                                  ReportLedger.MdiParent = Me
                                                  ReportLedger.Show()
                                              Case 28
                                                  ' The ledger is recreated as a customer statement,
                                                  ' and its heading is set by language before it is
                                                  ' shown.
                                                  Client_account_ledger.Close()
                                                  Client_account_ledger.ledger_type = "Sundry Debtors"
                                                  If language = "AR" Then
                                                      Client_account_ledger.Label7.Text = "كشف حساب عميل"
                                                  Else
                                                      Client_account_ledger.Label7.Text = "Customer Account Statement"
                                                  End If

                                                  Client_account_ledger.MdiParent = Me
                                                  Client_account_ledger.Show()
                                              Case 29
                                                  Trial_Balance_Report.MdiParent = Me
                                                  Trial_Balance_Report.Show()
                                              Case 30
                                                  Trading_and_Profit_and_Loss_Account_rpt.MdiParent = Me
                                                  Trading_and_Profit_and_Loss_Account_rpt.Show()
                                              Case 31
                                                  Income_and_Expenditure_Form.MdiParent = Me
                                                  Income_and_Expenditure_Form.Show()
                                                  Income_and_Expenditure_Form.BringToFront()
                                              Case 32
                                                  CashFlowReport.MdiParent = Me
                                                  CashFlowReport.Show()
                                                  CashFlowReport.BringToFront()

                                              Case 33
                                                  BalanceSheet_report.MdiParent = Me
                                                  BalanceSheet_report.Show()

                                          End Select
                                      End Sub
            Next

            ' Add panel to parent form
            Me.Controls.Add(dynamicPanel)
        End If

        dynamicPanel.Visible = True
        dynamicPanel.BringToFront()
    End Sub

    ''' <summary>
    ''' Closes the shared voucher report form so the next reference is a new instance, then sets the
    ''' voucher name before Show so the new instance loads with it.
    ''' </summary>
    Private Sub voucherreportformOpen(VoucherName As String)
        voucherReportForm.Close()
        voucherReportForm.MdiParent = Me
        voucherReportForm.report_VoucherName = VoucherName
        voucherReportForm.Show()
    End Sub


    ''' <summary>
    ''' Follows the same close-then-configure steps as voucherreportformOpen, but for the sales and
    ''' credit-note report form.
    ''' </summary>
    Private Sub salesAndREturnReportformOpen(VoucherName As String)
        foudcourt_voucher_reports.Close()
        foudcourt_voucher_reports.MdiParent = Me
        foudcourt_voucher_reports.report_VoucherName = VoucherName
        foudcourt_voucher_reports.Show()
    End Sub


    ''' <summary>
    ''' The voucher type is written to Class_sharedData before formOpen shows voucherForm, so the
    ''' form can read it while loading.
    ''' </summary>
    Private Sub purchaseBtn_Click(sender As Object, e As EventArgs) Handles purchaseBtn.Click

        Class_sharedData.ParentVoucher = "Purchase Invoice"
        formOpen(voucherForm)
    End Sub

    Private Sub purchasereturnBtn_Click(sender As Object, e As EventArgs) Handles purchasereturnBtn.Click
        ' Same path as purchase, with "Debit Note" as the voucher type.
        Class_sharedData.ParentVoucher = "Debit Note"
        formOpen(voucherForm)

    End Sub
    ''' <summary>
    ''' Opens formName as the only child window. It hides the section panels and the main menu
    ''' panel, closes every other MDI child, then sizes and shows the form.
    ''' </summary>
    Public Sub formOpen(formName As Form)
        hidden_panel()
        mainBtn_panel.Visible = False

        ' Check if the form is a MDI container
        If Not Me.IsMdiContainer Then
            ' The MdiParent assignment below needs this form to be an MDI container, so it is
            ' turned on if it is off.
            Me.IsMdiContainer = True ' If not, make it an MDI container
        End If

        ' Close any existing child forms
        For Each ChildForm As Form In Me.MdiChildren
            ' An already open formName is left open and only resized and shown again, so its
            ' current state survives.
            If ChildForm IsNot formName Then ChildForm.Close()
        Next

        ' Reset window state and use manual positioning
        With formName
            .WindowState = FormWindowState.Normal
            ' A manual start position keeps Show from overriding the bounds set below. With a
            ' working area of 1920 by 1040 at the origin, the form gets left 5, top 0, width 1905
            ' and height 960.
            .StartPosition = FormStartPosition.Manual
        End With

        ' Use primary screen's working area
        Dim screenArea As Rectangle = Screen.PrimaryScreen.WorkingArea

        ' Margins: 5 from left, 0 from top, -15 from right, -80 from bottom
        formName.SetBounds(
        screenArea.Left + 5,                 ' Left margin
        screenArea.Top,                     ' Top - 0
        screenArea.Width - 15,               ' Width reduced by 15
        screenArea.Height - 80               ' Height reduced by 80
    )

        ' Set the form as an MDI child
        formName.MdiParent = Me
        ' The parent is assigned after the bounds are set and before Show, so the form opens
        ' inside this window at the computed size.
        formName.Show()


    End Sub

    ''' <summary>
    ''' Recreates foodCourt from scratch each time and shows it as an MDI child sized to the working
    ''' area less 70 pixels of height. Unlike formOpen it leaves the other MDI children open.
    ''' </summary>
    Public Sub foodCourtform_open()

        If Not Me.IsMdiContainer Then
            Me.IsMdiContainer = True ' If not, make it an MDI container
        End If

        ' Close any existing child form
        If My.Forms.m_foodCourt IsNot Nothing AndAlso Not foodCourt.IsDisposed Then
            foodCourt.Close()
            foodCourt.Dispose() ' make sure it's fully disposed
        End If

        ' Reset window state and use manual positioning
        With foodCourt
            ' This reference creates the new instance, so its load code will see the ParentVoucher
            ' set by the caller.
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With

        ' Use primary screen's working area
        Dim screenArea As Rectangle = Screen.PrimaryScreen.WorkingArea

        ' Margins: 5 from left, 0 from top, -15 from right, -70 from bottom
        foodCourt.SetBounds(
        screenArea.Left + 5,      ' Left margin
        screenArea.Top,          ' Top at 0
        screenArea.Width - 15,    ' Width reduced by 15
        screenArea.Height - 70    ' Height reduced by 70
    )

        ' Set the form as an MDI child and show it
        Try
            ' If the parent cannot be set, a message is shown and the method returns without
            ' showing the form.
            foodCourt.MdiParent = Me
        Catch ex As ArgumentException
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Exit Sub ' Exit if error persists
        End Try

        foodCourt.Show()

    End Sub

    ''' <summary>
    ''' Recreates ItemMaster with the same steps as foodCourtform_open, but with 80 pixels taken off
    ''' the height. The other MDI children stay open.
    ''' </summary>
    Public Sub ItemMasterform_open()

        If Not Me.IsMdiContainer Then
            Me.IsMdiContainer = True ' If not, make it an MDI container
        End If

        ' Close any existing child form
        If My.Forms.m_ItemMaster IsNot Nothing AndAlso Not ItemMaster.IsDisposed Then
            ItemMaster.Close()
            ItemMaster.Dispose() ' make sure it's fully disposed
        End If

        ' Reset window state and use manual positioning
        With ItemMaster
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual

        End With

        ' Use primary screen's working area
        Dim screenArea As Rectangle = Screen.PrimaryScreen.WorkingArea

        ' Margins: 5 from left, 0 from top, -15 from right, -80 from bottom
        ItemMaster.SetBounds(
        screenArea.Left + 5,      ' Left margin
        screenArea.Top,          ' Top at 0
        screenArea.Width - 15,    ' Width reduced by 15
        screenArea.Height - 80    ' Height reduced by 80
    )

        ' Set the form as an MDI child and show it
        Try
            ItemMaster.MdiParent = Me
        Catch ex As ArgumentException
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Exit Sub ' Exit if error persists
        End Try

        ItemMaster.Show()

    End Sub
    Private Sub saleButton_Click(sender As Object, e As EventArgs) Handles saleButton.Click
        hidden_panel()
        ' The voucher type is set before foodCourtform_open creates the new form, so the form
        ' reads it when it loads.
        Class_sharedData.ParentVoucher = "Sales Invoice"
        foodCourtform_open()
        mainBtn_panel.Visible = False

    End Sub

    Private Sub SalesReturnBtn_Click(sender As Object, e As EventArgs) Handles SalesReturnBtn.Click
        hidden_panel()
        ' The credit-note mode uses the same form. Its background color is changed on the new
        ' instance after it is shown.
        Class_sharedData.ParentVoucher = "Credit Note"
        foodCourtform_open()
        foodCourt.BackColor = Color.Teal
        mainBtn_panel.Visible = False

    End Sub


    ''' <summary>
    ''' End stops the whole application as soon as this window has closed, without running any
    ''' further cleanup code.
    ''' </summary>
    Private Sub ParentForm1_POS_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        End
    End Sub
    ''' <summary>
    ''' Runs for any close of this form except the End in end_code. Cancelling keeps the window
    ''' open, and any error is shown while the close goes ahead.
    ''' </summary>
    Private Sub ParentForm1_POS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim q As String
            ' The language is read from the status label that main_data filled, not from the
            ' language field.
            If ToolStripStatusLabel5.Text = "AR" Then
                q = "هل أنت متأكد من أنك تريد الإغلاق؟"
            Else
                q = "Are you sure you want to close?"
            End If
            Dim result As DialogResult = MessageBox.Show(q, "Confirm Close", MessageBoxButtons.YesNo)
            If result = DialogResult.Yes Then
                e.Cancel = False
            Else
                e.Cancel = True
                Return
            End If
        Catch ex As Exception
            ' If any error occurs, show it in user-friendly way.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub
    Private Sub minimize_btn_Click(sender As Object, e As EventArgs) Handles minimize_btn.Click

        ' Provided because the form has no control box of its own.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' The custom close button skips FormClosing and goes through end_code's own confirmation.
    ''' </summary>
    Private Sub parentclosebtn_Click(sender As Object, e As EventArgs) Handles parentclosebtn.Click
        end_code()
    End Sub

    ''' <summary>
    ''' Asks once in the current language. Yes ends the process at once with End, which does not
    ''' raise this form's FormClosing, so the question is not asked twice. No returns with
    ''' everything left open.
    ''' </summary>
    Private Sub end_code()
        Try
            Dim q As String
            If language = "AR" Then
                q = "هل أنت متأكد من أنك تريد الإغلاق؟"
            Else
                q = "Are you sure you want to close?"
            End If
            Dim result As DialogResult = MessageBox.Show(q, "Confirm Close", MessageBoxButtons.YesNo)
            If result = DialogResult.Yes Then
                End
            Else
                Return
            End If
        Catch ex As Exception
            ' If any error occurs, show it in user-friendly way.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the settings section on its first click, following the master-data pattern, with the
    ''' panel named "dynamicSettingsPanel".
    ''' </summary>
    Private Sub settings_mainBtn_Click(sender As Object, e As EventArgs) Handles settings_mainBtn.Click
        hidden_panel()
        showMain_panel()

        ' Find or create the dynamic panel
        Dim dynamicPanel As Panel = Nothing
        For Each ctrl As Control In Me.Controls
            If ctrl.Name = "dynamicSettingsPanel" Then
                dynamicPanel = CType(ctrl, Panel)
                Exit For
            End If
        Next

        If dynamicPanel Is Nothing Then
            ' Create panel once
            dynamicPanel = New Panel() With {
            .Name = "dynamicSettingsPanel",
            .Dock = DockStyle.Fill,
            .BackColor = Color.WhiteSmoke
        }

            ' Create FlowLayoutPanel inside
            Dim flowPanel As New System.Windows.Forms.FlowLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .BackColor = Color.Transparent,
            .Padding = New Padding(20),
            .FlowDirection = FlowDirection.LeftToRight,
            .AutoScroll = True
        }
            dynamicPanel.Controls.Add(flowPanel)

            ' --- Define buttons ---
            Dim settingsButtons As New Dictionary(Of String, String())
            settingsButtons.Add("btn1", New String() {"COMPANY PROFILE", "ملف الشركة"})
            settingsButtons.Add("btn2", New String() {"ZATCA SETTINGS", "إعدادات هيئة الزكاة"})
            settingsButtons.Add("btn3", New String() {"VOUCHER SETTINGS", "إعدادات السندات"})
            settingsButtons.Add("btn4", New String() {"GENERAL SETTINGS", "الإعدادات العامة"})
            settingsButtons.Add("btn5", New String() {"INVOICE FORMAT", "تنسيق الفاتورة"})
            settingsButtons.Add("btn6", New String() {"TERMS AND CONDITIONS", "الشروط والأحكام"})

            ' Button colors
            Dim buttonColors() As Color = {
            Color.FromArgb(0, 210, 180),
            Color.FromArgb(0, 122, 255),
            Color.FromArgb(127, 0, 255),
            Color.FromArgb(255, 126, 0),
            Color.FromArgb(233, 30, 99),
            Color.FromArgb(76, 175, 80)
        }

            ' --- Create 6 buttons with different colors ---
            For i As Integer = 1 To 6
                Dim caption As String = If(language = "AR", settingsButtons("btn" & i)(1), settingsButtons("btn" & i)(0))
                ' Six colors for six buttons, indexed with i - 1 and no wrap, so the counts must
                ' stay equal.
                Dim circleColor As Color = buttonColors(i - 1)

                Dim btn As New Guna.UI.WinForms.GunaButton() With {
            .Name = "dynamicSettingsBtn" & i,
            .Text = caption
        }

                flowPanel.Controls.Add(btn)
                StyleSingleButtonUniform(btn, caption, circleColor, 230, New Font("Segoe UI", 10, FontStyle.Bold), 44, 75)

                ' Add click handler for each button
                Dim buttonIndex As Integer = i
                AddHandler btn.Click, Sub(s, ev)

                                          ' Button-specific actions based on index
                                          hidden_panel()
                                          Select Case buttonIndex
                                              ' Every settings form also hides the main menu
                                              ' panel. Other open MDI children are not closed.
                                              Case 1
                                                  CompanyProfile.MdiParent = Me
                                                  CompanyProfile.Show()
                                                  mainBtn_panel.Visible = False
                                              Case 2
                                                  zatcaIntegration.MdiParent = Me
                                                  zatcaIntegration.Show()
                                                  mainBtn_panel.Visible = False
                                              Case 3
                                                  VoucherSettings.MdiParent = Me
                                                  VoucherSettings.Show()
                                                  mainBtn_panel.Visible = False
                                              Case 4
                                                  Settings.MdiParent = Me
                                                  Settings.Show()
                                                  mainBtn_panel.Visible = False
                                              Case 5
                                                  InvoiceFormat_settings.MdiParent = Me
                                                  InvoiceFormat_settings.Show()
                                                  mainBtn_panel.Visible = False
                                              Case 6
                                                  TermsAndConditionsForm.MdiParent = Me
                                                  TermsAndConditionsForm.Show()
                                                  mainBtn_panel.Visible = False
                                          End Select
                                      End Sub
            Next

            ' Add panel to parent form
            Me.Controls.Add(dynamicPanel)
        End If

        dynamicPanel.Visible = True
        dynamicPanel.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows a payroll or HR form as an MDI child on top and hides the main menu panel. Unlike
    ''' formOpen it keeps the position and size the form has and closes nothing.
    ''' </summary>
    Private Sub OpenPayrollHRChildForm(targetForm As Form)
        targetForm.MdiParent = Me
        targetForm.Show()
        targetForm.BringToFront()
        mainBtn_panel.Visible = False
    End Sub

    ''' <summary>
    ''' Builds the payroll and HR section on its first click, following the master-data pattern,
    ''' with the panel named "dynamicPayrollHRPanel".
    ''' </summary>
    Private Sub PayrollandHR_btn_Click(sender As Object, e As EventArgs) Handles PayrollandHR_btn.Click
        hidden_panel()
        showMain_panel()

        ' Find or create the dynamic panel
        Dim dynamicPanel As Panel = Nothing
        For Each ctrl As Control In Me.Controls
            If ctrl.Name = "dynamicPayrollHRPanel" Then
                dynamicPanel = CType(ctrl, Panel)
                Exit For
            End If
        Next

        If dynamicPanel Is Nothing Then
            ' Create panel once
            dynamicPanel = New Panel() With {
            .Name = "dynamicPayrollHRPanel",
            .Dock = DockStyle.Fill,
            .BackColor = Color.WhiteSmoke
        }

            ' Create FlowLayoutPanel inside
            Dim flowPanel As New System.Windows.Forms.FlowLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .BackColor = Color.Transparent,
            .Padding = New Padding(20),
            .FlowDirection = FlowDirection.LeftToRight,
            .AutoScroll = True
        }
            dynamicPanel.Controls.Add(flowPanel)

            ' --- Define buttons ---
            Dim payrollHRButtons As New Dictionary(Of String, String())
            payrollHRButtons.Add("btn1", New String() {"PAYROLL PROCESSING", "معالجة الرواتب"})
            payrollHRButtons.Add("btn2", New String() {"EMPLOYEE SALARY", "رواتب الموظفين"})
            payrollHRButtons.Add("btn3", New String() {"LOANS / ADVANCES", "السلف والقروض"})
            payrollHRButtons.Add("btn4", New String() {"EMPLOYEES", "الموظفين"})
            payrollHRButtons.Add("btn5", New String() {"ATTENDANCE", "الحضور والانصراف"})
            payrollHRButtons.Add("btn6", New String() {"LEAVE APPLICATIONS", "طلبات الإجازة"})
            payrollHRButtons.Add("btn7", New String() {"LEAVE TYPE", "أنواع الإجازات"})
            payrollHRButtons.Add("btn8", New String() {"DEPARTMENT", "الأقسام"})
            payrollHRButtons.Add("btn9", New String() {"DESIGNATION", "المسمى الوظيفي"})
            payrollHRButtons.Add("btn10", New String() {"WORKING LOCATION", "مقر العمل"})
            payrollHRButtons.Add("btn11", New String() {"DOCUMENTS & RECORDS", "المستندات والسجلات"})

            ' Button colors
            Dim buttonColors() As Color = {
            Color.FromArgb(0, 210, 180),
            Color.FromArgb(0, 122, 255),
            Color.FromArgb(127, 0, 255),
            Color.FromArgb(255, 126, 0),
            Color.FromArgb(233, 30, 99),
            Color.FromArgb(255, 78, 80),
            Color.FromArgb(0, 150, 136),
            Color.FromArgb(120, 144, 156),
            Color.FromArgb(156, 39, 176),
            Color.FromArgb(63, 81, 181),
            Color.FromArgb(76, 175, 80)
        }

            ' --- Create buttons ---
            For i As Integer = 1 To payrollHRButtons.Count
                Dim caption As String = If(language = "AR", payrollHRButtons("btn" & i)(1), payrollHRButtons("btn" & i)(0))
                Dim circleColor As Color = buttonColors((i - 1) Mod buttonColors.Length)

                Dim btn As New Guna.UI.WinForms.GunaButton() With {
                .Name = "dynamicPayrollHRBtn" & i,
                .Text = caption
            }

                flowPanel.Controls.Add(btn)
                StyleSingleButtonUniform(btn, caption, circleColor, 230, New Font("Segoe UI", 10, FontStyle.Bold), 44, 75)

                ' Add click handler for each button
                Dim buttonIndex As Integer = i
                AddHandler btn.Click, Sub(s, ev)
                                          hidden_panel()
                                          Select Case buttonIndex
                                              Case 1
                                                  OpenPayrollHRChildForm(Employee_salary_slipForm)
                                              Case 2
                                                  OpenPayrollHRChildForm(Employee_salaryDetailsForm)
                                              Case 3
                                                  OpenPayrollHRChildForm(Employee_loanForm)
                                              Case 4
                                                  OpenPayrollHRChildForm(EmployeeDetailsFormForm)
                                              Case 5
                                                  OpenPayrollHRChildForm(Employee_attendanceForm)
                                              Case 6
                                                  OpenPayrollHRChildForm(Employee_leaveForm)
                                              Case 7
                                                  OpenPayrollHRChildForm(Employee_leaveTypes_masterForm)
                                              Case 8
                                                  OpenPayrollHRChildForm(Employee_department_masterForm)
                                              Case 9
                                                  OpenPayrollHRChildForm(Employee_designation_masterForm)
                                              Case 10
                                                  OpenPayrollHRChildForm(Employee_working_location_masterForm)
                                              Case 11
                                                  OpenPayrollHRChildForm(Document_record)
                                          End Select
                                      End Sub
            Next

            ' Add panel to parent form
            Me.Controls.Add(dynamicPanel)
        End If

        dynamicPanel.Visible = True
        dynamicPanel.BringToFront()
    End Sub

    ''' <summary>
    ''' Builds the two-button section on its first click, following the master-data pattern, with
    ''' the panel named "dynamicZatcaPanel".
    ''' </summary>
    Private Sub zatcaMainBtn_Click(sender As Object, e As EventArgs) Handles zatcaMainBtn.Click
        hidden_panel()
        showMain_panel()

        ' Find or create the dynamic panel
        Dim dynamicPanel As Panel = Nothing
        For Each ctrl As Control In Me.Controls
            If ctrl.Name = "dynamicZatcaPanel" Then
                dynamicPanel = CType(ctrl, Panel)
                Exit For
            End If
        Next

        If dynamicPanel Is Nothing Then
            ' Create panel once
            dynamicPanel = New Panel() With {
            .Name = "dynamicZatcaPanel",
            .Dock = DockStyle.Fill,
            .BackColor = Color.WhiteSmoke
        }

            ' Create FlowLayoutPanel inside
            Dim flowPanel As New System.Windows.Forms.FlowLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .BackColor = Color.Transparent,
            .Padding = New Padding(20),
            .FlowDirection = FlowDirection.LeftToRight,
            .AutoScroll = True
        }
            dynamicPanel.Controls.Add(flowPanel)

            ' --- Define buttons ---
            Dim ZatcaButtons As New Dictionary(Of String, String())
            ZatcaButtons.Add("btn1", New String() {"INVOICE SUBMISSION", "إرسال الفواتير"})
            ZatcaButtons.Add("btn2", New String() {"SUBMISSION REPORT", "تقرير الإرسال"})


            ' Button colors
            Dim buttonColors() As Color = {
            Color.FromArgb(0, 210, 180),
            Color.FromArgb(255, 126, 0)
        }

            ' --- Create 2 buttons ---
            For i As Integer = 1 To 2
                Dim caption As String = If(language = "AR", ZatcaButtons("btn" & i)(1), ZatcaButtons("btn" & i)(0))
                Dim circleColor As Color = buttonColors(i - 1)

                Dim btn As New Guna.UI.WinForms.GunaButton() With {
            .Name = "dynamicZatcaBtn" & i,
            .Text = caption
        }

                flowPanel.Controls.Add(btn)
                StyleSingleButtonUniform(btn, caption, circleColor, 230, New Font("Segoe UI", 10, FontStyle.Bold), 44, 75)

                ' Add click handler for each button
                Dim buttonIndex As Integer = i
                AddHandler btn.Click, Sub(s, ev)

                                          ' Button-specific actions based on index
                                          hidden_panel()
                                          Select Case buttonIndex
                                              Case 1
                                                  ' Both forms open through formOpen, so every other
                                                  ' MDI child is closed first.
                                                  formOpen(Zatca_invoice)
                                              Case 2
                                                  formOpen(ZatcaSubmissionReportForm)
                                          End Select
                                      End Sub
            Next

            ' Add panel to parent form
            Me.Controls.Add(dynamicPanel)
        End If

        dynamicPanel.Visible = True
        dynamicPanel.BringToFront()
    End Sub

    ''' <summary>
    ''' Loads the category report file from the reports folder beside the executable, applies the
    ''' database logon through ClassCrystalReport, and shows it in the shared report form. Any
    ''' failure, including a missing file, is shown in a message box.
    ''' </summary>
    Private Sub categoryRpt()
        Try
            Dim repo As New CrystalDecisions.CrystalReports.Engine.ReportDocument()

            repo.Load(Application.StartupPath & "\reports\Category.rpt")
            ' The logon is applied after Load and before the viewer refreshes the data.
            ClassCrystalReport.ApplyReportLogon(repo)

            report.CrystalReportViewer1.ReportSource = repo
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            report.Show()
        Catch ex As Exception
            ' If any error occurs, show it in user-friendly way.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the client details report filtered to one account group, using the Arabic or English
    ''' report file. The company filter always applies, and the branch filter is added only when
    ''' DataSharing is "No".
    ''' </summary>
    Private Sub ShowClientDetailsReport(parentGroup As String)
        Try
            ' Build the selection formula for company, branch and account group
            Dim condition As String = ""
            ' Ids go through Val, so they appear as numbers. With CompanyId "3", BranchId "2" and
            ' "Sundry Debtors" the formula is {client_details_view.company} = 3 AND
            ' {client_details_view.branch} = 2 AND {client_details_view.account_group_name} =
            ' 'Sundry Debtors'.
            If DataSharing = "No" Then
                condition = "{client_details_view.company} = " & Val(CompanyId) & " AND {client_details_view.branch} = " & Val(BranchId) & " AND {client_details_view.account_group_name} = '" & parentGroup & "'"
            Else
                condition = "{client_details_view.company} = " & Val(CompanyId) & " AND {client_details_view.account_group_name} = '" & parentGroup & "'"
            End If

            ' The formula is set on the viewer, and the old report source is cleared before the
            ' new document is attached.
            report.CrystalReportViewer1.SelectionFormula = condition
            report.CrystalReportViewer1.ReportSource = Nothing

            Dim repo As New ReportDocument()

            If language = "AR" Then
                ' The report file is chosen by language. Both versions must sit in the reports
                ' folder beside the executable.
                repo.Load(Application.StartupPath & "\reports\client_details_Ar.rpt")
            Else
                repo.Load(Application.StartupPath & "\reports\client_details_En.rpt")
            End If
            ClassCrystalReport.ApplyReportLogon(repo)

            ' Set the report parameter
            repo.SetParameterValue("parentGroup", parentGroup)

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = repo
            report.CrystalReportViewer1.Visible = True
            report.Show()
        Catch ex As Exception
            ' If any error occurs, show it in user-friendly way.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

End Class
