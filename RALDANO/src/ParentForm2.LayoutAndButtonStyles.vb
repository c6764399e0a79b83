' Builds the main form's chrome for English or Arabic: the top bar, a quick-action button row and
' a docked sidebar menu. For Arabic it mirrors sides, positions and alignment by hand instead of
' relying on RightToLeft. ArrangeParentForm2Layout sets each control's text and then hands it to
' StyleQuickTopButton or StyleSidebarButton, whose results it relies on. For example, button
' widths are only known after styling. HighlightSidebarButton recolours the sidebar later, using
' the same inactive colours StyleSidebarButton applies. StyleSingleButtonUniform draws a coloured
' circle badge holding a whitened icon, or else a letter, using MakeImageWhite for the
' recolouring.
Imports System.Drawing.Imaging

Partial Public Class ParentForm2
    Inherits System.Windows.Forms.Form

    ' ========================
    ' Layout arrangement with RTL support
    ' ========================
    Public Sub ArrangeParentForm2Layout()

        Try
            ' Any language value other than exactly "AR" gets the English layout.
            Dim isAr As Boolean = (language = "AR")

            ' === TOP BAR ===
            If TableLayoutPanel1 IsNot Nothing Then
                ' RightToLeft stays off even in Arabic, because mirroring is done explicitly
                ' through Dock, SetBounds and alignment below.
                TableLayoutPanel1.RightToLeft = RightToLeft.No
                TableLayoutPanel1.BackColor = Color.White
                TableLayoutPanel1.Height = 34
            End If

            If GunaLabel2 IsNot Nothing Then
                GunaLabel2.Text = If(isAr, "نظام تخطيط موارد المؤسسات (ERP)", "ERP Application")
                GunaLabel2.TextAlign = ContentAlignment.MiddleLeft
            End If

            If CompanyDetails_label IsNot Nothing Then
                CompanyDetails_label.TextAlign = ContentAlignment.MiddleCenter
            End If

            If username_label IsNot Nothing Then
                username_label.TextAlign = ContentAlignment.MiddleRight
            End If

            ' === QUICK ACTION BAR (below the top bar) ===
            If GunaLinePanel3 IsNot Nothing Then
                GunaLinePanel3.RightToLeft = RightToLeft.No
                GunaLinePanel3.BackColor = Color.FromArgb(30, 41, 59)
                GunaLinePanel3.Height = 58

                ' Both user panels dock to the same side, so in Arabic the avatar and menu area
                ' move to the right edge.
                Dim userDock As DockStyle = If(isAr, DockStyle.Right, DockStyle.Left)

                If GunaLinePanel5 IsNot Nothing Then
                    GunaLinePanel5.Dock = userDock
                    GunaLinePanel5.Width = 64
                    GunaLinePanel5.BackColor = Color.FromArgb(30, 41, 59)
                End If

                If user_image_pic_box IsNot Nothing Then
                    ' The 48-pixel picture at y 5 is centred vertically in the 58-pixel bar: (58 -
                    ' 48) / 2 = 5.
                    user_image_pic_box.SetBounds(8, 5, 48, 48)
                End If

                If GunaLinePanel4 IsNot Nothing Then
                    GunaLinePanel4.Dock = userDock
                    GunaLinePanel4.Width = 156
                    GunaLinePanel4.BackColor = Color.FromArgb(30, 41, 59)
                End If

                If menu_bar_btn IsNot Nothing Then
                    menu_bar_btn.BaseColor = Color.FromArgb(51, 65, 85)
                    menu_bar_btn.OnHoverBaseColor = Color.FromArgb(71, 85, 105)
                    menu_bar_btn.Radius = 6
                    ' The menu button and username label swap places inside the 156-pixel panel.
                    ' In Arabic the label spans 4 to 104 and the button spans 110 to 148. In
                    ' English the button spans 8 to 46 and the label spans 52 to 150.
                    menu_bar_btn.SetBounds(If(isAr, 110, 8), 11, 38, 36)
                End If

                If username_lbl IsNot Nothing Then
                    username_lbl.AutoSize = False
                    username_lbl.ForeColor = Color.FromArgb(226, 232, 240)
                    username_lbl.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
                    If isAr Then
                        username_lbl.SetBounds(4, 11, 100, 36)
                        username_lbl.TextAlign = ContentAlignment.MiddleRight
                    Else
                        username_lbl.SetBounds(52, 11, 98, 36)
                        username_lbl.TextAlign = ContentAlignment.MiddleLeft
                    End If
                End If

                sales_invoice_addition_btn.Text = If(isAr, "فاتورة مبيعات", "Sales")
                sales_return_addition_btn.Text = If(isAr, "مرتجع مبيعات", "Sales Return")
                purchase_invoice_addition_btn.Text = If(isAr, "فاتورة مشتريات", "Purchase")
                purchase_return_addtion_btn.Text = If(isAr, "مرتجع مشتريات", "Purchase Return")
                stock_addition_btn.Text = If(isAr, "المخزون", "Stock")
                product_master_addition_btn.Text = If(isAr, "دليل الأصناف", "Product Master")
                quotation_main_btn.Text = If(isAr, "عرض سعر", "Quotation")
                GunaButton3.Text = If(isAr, "العقود", "Contract")
                ' This button is forced visible here, whatever state the designer gave it.
                GunaButton3.Visible = True

                ' Array order is the on-screen reading order: left to right in English, right to
                ' left in Arabic. Null entries are skipped below without leaving a gap.
                Dim quickButtons = New Guna.UI.WinForms.GunaButton() {
                    sales_invoice_addition_btn,
                    sales_return_addition_btn,
                    purchase_invoice_addition_btn,
                    purchase_return_addtion_btn,
                    stock_addition_btn,
                    product_master_addition_btn,
                    quotation_main_btn,
                    GunaButton3
                }

                Dim quickTopY As Integer = 11
                Dim gap As Integer = 8

                ' Each button must be styled before it is placed, because StyleQuickTopButton
                ' resizes it and the running X depends on the new width.
                If isAr Then
                    ' Buttons are laid out leftward from 230 pixels short of the right edge. For
                    ' example, with a 1200-pixel client width the start is 970. A 118-wide first
                    ' button lands at 852, and the next one starts from 844 after the gap.
                    Dim quickStartX As Integer = GunaLinePanel3.ClientSize.Width - 230
                    For Each quickButton As Guna.UI.WinForms.GunaButton In quickButtons
                        If quickButton Is Nothing Then Continue For
                        StyleQuickTopButton(quickButton, isAr)
                        quickStartX -= quickButton.Width
                        quickButton.Location = New Point(quickStartX, quickTopY)
                        ' The right anchor keeps the Arabic row attached to the right edge when
                        ' the bar is resized. The English row uses a left anchor for the same
                        ' reason.
                        quickButton.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                        quickStartX -= gap
                    Next
                Else
                    ' An offset of 230 puts the row past the 220 pixels (64 + 156) given to the
                    ' two user panels.
                    Dim quickStartX As Integer = 230
                    For Each quickButton As Guna.UI.WinForms.GunaButton In quickButtons
                        If quickButton Is Nothing Then Continue For
                        StyleQuickTopButton(quickButton, isAr)
                        quickButton.Location = New Point(quickStartX, quickTopY)
                        quickButton.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                        quickStartX += quickButton.Width + gap
                    Next
                End If
            End If

            ' === SIDEBAR MENU ===
            If MainPanel IsNot Nothing Then
                ' Layout is suspended so that the many Dock and size changes below cause one
                ' relayout at ResumeLayout instead of one per change.
                MainPanel.SuspendLayout()
                MainPanel.Dock = If(isAr, DockStyle.Right, DockStyle.Left)
                MainPanel.Width = 220
                MainPanel.BackColor = Color.FromArgb(15, 23, 42)
                MainPanel.AutoScroll = True

                dashboard_btn.Text = If(isAr, "لوحة القيادة", "Dashboard")
                sales_main_btn.Text = If(isAr, "المبيعات", "Sales")
                purchase_main_btn.Text = If(isAr, "المشتريات", "Purchase")
                othervoucherbtn.Text = If(isAr, "سندات أخرى", "Other Vouchers")
                voucherentrybtn.Text = If(isAr, "سندات الحسابات", "Voucher Entry")
                master_main_btn.Text = If(isAr, "البيانات الأساسية", "Master")
                inventory_btn.Text = If(isAr, "المخزون والأصناف", "Inventory")
                utilities_main_btn.Text = If(isAr, "الأدوات المساعدة", "Utilities")
                inventory_reports_btn.Text = If(isAr, "تقارير المخزون", "Inventory Reports")
                master_report_btn.Text = If(isAr, "تقارير البيانات", "Master Reports")
                reports_main_btn.Text = If(isAr, "التقارير", "Reports")
                financial_reports_btn.Text = If(isAr, "التقارير المالية", "Financial Reports")
                GunaButton9.Text = If(isAr, "إدارة المستخدمين", "User Management")
                GunaButton10.Text = If(isAr, "الفوترة الإلكترونية", "Zatca")
                Settings_main_btn.Text = If(isAr, "الإعدادات", "Settings")
                about_us_main_btn.Text = If(isAr, "حول البرنامج", "About Us")

                Dim sidebarButtons = New Guna.UI.WinForms.GunaButton() {
                    dashboard_btn,
                    sales_main_btn,
                    purchase_main_btn,
                    othervoucherbtn,
                    voucherentrybtn,
                    master_main_btn,
                    inventory_btn,
                    utilities_main_btn,
                    inventory_reports_btn,
                    master_report_btn,
                    reports_main_btn,
                    financial_reports_btn,
                    GunaButton9,
                    GunaButton10,
                    Settings_main_btn,
                    about_us_main_btn
                }

                ' Walking the array backwards gives dashboard_btn index 15 and about_us_main_btn
                ' index 0. Since WinForms docks higher child indices first, the array order
                ' becomes top-to-bottom order. Indices come from the array position, so a null
                ' entry does not shift the others.
                For i As Integer = sidebarButtons.Length - 1 To 0 Step -1
                    Dim btn = sidebarButtons(i)
                    If btn IsNot Nothing Then
                        StyleSidebarButton(btn, isAr)
                        MainPanel.Controls.SetChildIndex(btn, sidebarButtons.Length - 1 - i)
                    End If
                Next
                MainPanel.ResumeLayout(True)
            End If

            ' Sub-buttons panel
            If subBtnPanelLayoutPanel IsNot Nothing Then
                subBtnPanelLayoutPanel.RightToLeft = If(isAr, RightToLeft.Yes, RightToLeft.No)
                ' Index 0 puts this panel at the front of the form's z-order, so it is docked last
                ' and drawn above overlapping siblings.
                Controls.SetChildIndex(subBtnPanelLayoutPanel, 0)
            End If

        Catch ex As Exception
            ' Silent fail - don't break the app
        End Try
    End Sub

    ''' <summary>
    ''' Gives a quick-bar button its pill style and sets its size from its current text. The text
    ''' must therefore be assigned before this is called.
    ''' </summary>
    Private Sub StyleQuickTopButton(btn As Guna.UI.WinForms.GunaButton, isAr As Boolean)
        btn.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)

        Dim textWidth As Integer = TextRenderer.MeasureText(btn.Text, btn.Font).Width
        ' Width is the text width plus 46 pixels of room for the icon and padding, but never below
        ' 118. Text measuring 60 gives 106, which becomes 118. Text measuring 100 gives 146.
        btn.Size = New Size(Math.Max(118, textWidth + 46), 36)
        ' A radius of half the 36-pixel height makes fully rounded ends.
        btn.Radius = 18
        btn.BorderSize = 1
        btn.BorderColor = Color.FromArgb(71, 85, 105)

        btn.BaseColor = Color.FromArgb(51, 65, 85)
        btn.ForeColor = Color.FromArgb(248, 228, 153)

        btn.OnHoverBaseColor = Color.FromArgb(248, 228, 153)
        btn.OnHoverForeColor = Color.FromArgb(15, 23, 42)
        btn.OnHoverBorderColor = Color.FromArgb(248, 228, 153)

        btn.ImageSize = New Size(18, 18)
        btn.ImageAlign = If(isAr, HorizontalAlignment.Right, HorizontalAlignment.Left)
        btn.TextAlign = HorizontalAlignment.Center
        btn.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Docking every button to the top stacks them as full-width rows. Their order comes from the
    ''' child index set by the caller.
    ''' </summary>
    Private Sub StyleSidebarButton(btn As Guna.UI.WinForms.GunaButton, isAr As Boolean)
        btn.Dock = DockStyle.Top
        btn.Height = 42
        btn.Radius = 0
        btn.BorderSize = 0
        btn.BaseColor = Color.FromArgb(15, 23, 42)
        btn.OnHoverBaseColor = Color.FromArgb(30, 41, 59)
        btn.ForeColor = Color.FromArgb(226, 232, 240)
        btn.OnHoverForeColor = Color.FromArgb(248, 228, 153)
        btn.Font = New Font("Segoe UI", 9.5!, FontStyle.Bold)
        btn.ImageSize = New Size(20, 20)
        btn.Cursor = Cursors.Hand

        ' In Arabic the icon and text hug the right edge, using negative offsets to move inward
        ' from it. In English they hug the left edge with the mirrored positive offsets.
        If isAr Then
            btn.ImageAlign = HorizontalAlignment.Right
            btn.ImageOffsetX = -8
            btn.TextAlign = HorizontalAlignment.Right
            btn.TextOffsetX = -14
        Else
            btn.ImageAlign = HorizontalAlignment.Left
            btn.ImageOffsetX = 8
            btn.TextAlign = HorizontalAlignment.Left
            btn.TextOffsetX = 14
        End If
    End Sub

    ''' <summary>
    ''' Records the active button and recolours every GunaButton in the sidebar: the active one in
    ''' the highlight colours, all others back to StyleSidebarButton's base and text colours. Hover
    ''' colours are left untouched.
    ''' </summary>
    Private Sub HighlightSidebarButton(activeBtn As Guna.UI.WinForms.GunaButton)
        currentBtn = activeBtn
        ' currentBtn is updated even when there is no sidebar to repaint.
        If MainPanel Is Nothing Then Exit Sub

        For Each ctl As Control In MainPanel.Controls
            Dim candidate As Guna.UI.WinForms.GunaButton = TryCast(ctl, Guna.UI.WinForms.GunaButton)
            If candidate Is Nothing Then Continue For

            If candidate Is activeBtn Then
                candidate.BaseColor = Color.FromArgb(37, 99, 235)
                candidate.ForeColor = Color.White
            Else
                candidate.BaseColor = Color.FromArgb(15, 23, 42)
                candidate.ForeColor = Color.FromArgb(226, 232, 240)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns a button into a white card whose image is a filled circle of circleColor. The button's
    ''' existing Image is read as the icon to place inside the circle.
    ''' </summary>
    Private Sub StyleSingleButtonUniform(btn As Guna.UI.WinForms.GunaButton,
                                     text As String,
                                     circleColor As Color,
                                     targetWidth As Integer,
                                     buttonFont As Font,
                                     circleSize As Integer,
                                     Optional targetHeight As Integer = 75)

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

        If isAr Then
            ' Three spaces of padding keep the text clear of the circle image on its side. Arabic
            ' text keeps its case, while English text is upper-cased.
            btn.Text = text.Trim() & "   "
            btn.TextAlign = HorizontalAlignment.Right
        Else
            btn.Text = "   " & text.Trim().ToUpper()
            btn.TextAlign = HorizontalAlignment.Left
        End If

        btn.Font = buttonFont
        btn.ForeColor = Color.FromArgb(30, 41, 59)

        Dim originalImage As Image = btn.Image
        ' The badge is a new bitmap that becomes the button's Image. It is not disposed here.
        Dim circleBmp As New Bitmap(circleSize, circleSize)

        Using g As Graphics = Graphics.FromImage(circleBmp)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.Clear(Color.Transparent)

            Using br As New SolidBrush(circleColor)
                ' The ellipse is drawn at circleSize - 1 so that the anti-aliased edge stays
                ' inside the bitmap.
                g.FillEllipse(br, 0, 0, circleSize - 1, circleSize - 1)
            End Using

            ' The icon is drawn at a fixed 20 pixels and centred. With circleSize 40 it starts at
            ' (40 - 20) \ 2 = 10 on each axis. The whitened copy is disposed once it has been
            ' drawn.
            If originalImage IsNot Nothing Then
                Using whiteImage As Image = MakeImageWhite(originalImage)
                    Dim iconSize As Integer = 20
                    Dim x As Integer = (circleSize - iconSize) \ 2
                    Dim y As Integer = (circleSize - iconSize) \ 2
                    g.DrawImage(whiteImage, New Rectangle(x, y, iconSize, iconSize))
                End Using
            ElseIf text.Trim().Length > 0 Then
                Dim firstLetter As String = text.Trim().Substring(0, 1).ToUpper()
                Using f As New Font("Segoe UI", 11.0F, FontStyle.Bold)
                    Using bw As New SolidBrush(Color.White)
                        Dim size As SizeF = g.MeasureString(firstLetter, f)
                        Dim x As Single = (circleSize - size.Width) / 2
                        Dim y As Single = (circleSize - size.Height) / 2
                        g.DrawString(firstLetter, f, bw, x, y - 1)
                    End Using
                End Using
            End If
        End Using

        btn.Image = circleBmp
        btn.ImageSize = New Size(circleSize, circleSize)
        btn.ImageAlign = If(isAr, HorizontalAlignment.Right, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Returns a new bitmap of the same size in which every pixel's RGB is forced to full white
    ''' while its alpha is kept, so the icon's silhouette survives. Returns Nothing for a Nothing
    ''' input.
    ''' </summary>
    Private Function MakeImageWhite(original As Image) As Image
        If original IsNot Nothing Then
            Dim bmp As New Bitmap(original.Width, original.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                ' The zero RGB rows drop the source colour, and the last (translation) row adds 1
                ' to red, green and blue. The fourth row passes alpha through unchanged.
                Dim cm As New ColorMatrix(New Single()() {
                    New Single() {0, 0, 0, 0, 0},
                    New Single() {0, 0, 0, 0, 0},
                    New Single() {0, 0, 0, 0, 0},
                    New Single() {0, 0, 0, 1, 0},
                    New Single() {1, 1, 1, 0, 1}
                })
                Using ia As New ImageAttributes()
                    ia.SetColorMatrix(cm)
                    g.DrawImage(original, New Rectangle(0, 0, original.Width, original.Height),
                           0, 0, original.Width, original.Height,
                           GraphicsUnit.Pixel, ia)
                End Using
            End Using
            ' The caller owns the returned bitmap. StyleSingleButtonUniform disposes it with
            ' Using.
            Return bmp
        End If
        Return Nothing
    End Function

End Class
