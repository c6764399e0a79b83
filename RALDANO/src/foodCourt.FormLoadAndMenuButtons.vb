' Sets up the sales screen when it opens and rebuilds its menu of group buttons and item cards.
' Each database read goes through obj.gettable into the shared obj.dt, which the next query
' replaces, so every block reads its row right after its own query. Load places the notes and
' voucher search panels, resolves the voucher type, sizes the layout and builds the group buttons.
' It then reads SMS, duty-end, tax, token and printer settings and adjusts controls for the
' voucher type. Clicking a group button stores its text in A, and sub_button frees the old cards
' and lays out fresh ones for that group in a left-to-right grid, or right-to-left for Arabic.
#Region "Imports"
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing
Imports System.IO
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports Newtonsoft.Json
Imports System.Deployment.Internal.CodeSigning
Imports ChilkatDotNet47
Imports System.Web
Imports System.Math

#End Region

Partial Public Class foodCourt
    Inherits Form

#Region "Dynamic button and panel"

    ''' <summary>
    ''' Sets three absolute column widths. Column 0 fits one group button plus a vertical scrollbar
    ''' and 14 px of slack, so with Group_width "150" and a 17 px scrollbar it becomes 181. Column 3
    ''' is fixed at 100, and column 2 takes the itemGrid_hieght setting as it stands.
    ''' </summary>
    Private Sub mainflowTable_size()
        ' Table1: SideButtonFlowLayoutPanel column (0) - Width based on Group_width
        mainTableLayoutPanel1.ColumnStyles(0).SizeType = SizeType.Absolute
        ' Val turns a non-numeric setting into 0, so any width that is not a positive number falls
        ' back to 120. CreateDynamicButton uses the same rule, which keeps the column and the
        ' buttons the same width.
        Dim buttonWidth As Integer = If(Val(Group_width) > 0, CInt(Val(Group_width)), 120)
        mainTableLayoutPanel1.ColumnStyles(0).Width = buttonWidth + SystemInformation.VerticalScrollBarWidth + 14

        ' Table2: itemGridPanel column (3) - Fixed width
        mainTableLayoutPanel1.ColumnStyles(3).SizeType = SizeType.Absolute
        mainTableLayoutPanel1.ColumnStyles(3).Width = 100

        ' Table3: SalesGridPanel column (2) - Width based on itemGrid_hieght
        mainTableLayoutPanel1.ColumnStyles(2).SizeType = SizeType.Absolute
        mainTableLayoutPanel1.ColumnStyles(2).Width = CType(itemGrid_hieght, Single)

    End Sub

    ''' <summary>
    ''' Runs once when the form opens. Parent_Voucher and voucherId are resolved first and the
    ''' column sizes are set before the group buttons are built. The settings blocks that follow
    ''' each depend only on their own query's result in obj.dt.
    ''' </summary>
    Private Sub foodCourt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Move the notes and voucher search panels onto the form and hide them
        Try
            ' The designer color is captured before UpdateNotesButtonColor is called, so the
            ' original color is still on record.
            If NotesBtn IsNot Nothing Then notesBtnDefaultBackColor = NotesBtn.BackColor
            UpdateNotesButtonColor()
            If NotesPanel IsNot Nothing Then
                ' A control has only one parent, so the panel is taken out of its container and
                ' put directly on the form, where its location is relative to the form. It then
                ' starts hidden. Any exception during this panel setup is caught and ignored, so
                ' the rest of the load still runs.
                If NotesPanel.Parent IsNot Me Then
                    If NotesPanel.Parent IsNot Nothing Then NotesPanel.Parent.Controls.Remove(NotesPanel)
                    Me.Controls.Add(NotesPanel)
                End If
                NotesPanel.Visible = False
            End If
            If VoucherSerachPanel IsNot Nothing Then
                If VoucherSerachPanel.Parent IsNot Me Then
                    If VoucherSerachPanel.Parent IsNot Nothing Then VoucherSerachPanel.Parent.Controls.Remove(VoucherSerachPanel)
                    Me.Controls.Add(VoucherSerachPanel)
                End If
                VoucherSerachPanel.Visible = False
            End If
        Catch ex As Exception
        End Try

        InitializeSharedData()
        Parent_Voucher = Class_sharedData.ParentVoucher
        ClassFormControls.ApplyDateFormat(entrydate, "date")
        VoucherCaptionLabel.Text = Parent_Voucher
        ' Apostrophes in the voucher name are doubled so the name stays a valid SQL literal. When
        ' no row matches, voucherId keeps its earlier value and the caption keeps the English
        ' name.
        obj.gettable("Select  id,[voucher_name_ar]   FROM [voucher_type_master] where voucher_name= N'" & Replace(Parent_Voucher, "'", "''") & "' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            voucherId = obj.dt.Rows(0)("id").ToString()
            If language = "AR" Then VoucherCaptionLabel.Text = obj.dt.Rows(0)("voucher_name_ar").ToString()
        End If
        tableName_fetch()
        theme_color()
        password_data()
        token_date_update()
        Timer1.Start()
        buttonSize()
        mainflowTable_size()
        CreateDynamicButton()
        LoadPermission()

        ' SMS settings
        obj.gettable("select * FROM [sms_settings]")
        If obj.dt.Rows.Count > 0 Then
            url = obj.dt.Rows(0)(0).ToString()
            apikey = obj.dt.Rows(0)(1).ToString()
            msg1 = obj.dt.Rows(0)(3).ToString()
            msg2 = obj.dt.Rows(0)(4).ToString()
            sendername = obj.dt.Rows(0)(2).ToString()
            If CDbl(obj.dt.Rows(0)(10).ToString()) = 1 Then
                SMScheck_box.Checked = True
            Else
                SMScheck_box.Checked = False
            End If
            ' The enable flag wins over the default flag: when column 9 is not 1, the box is
            ' unchecked even if column 10 is 1. With no settings row at all, SMS stays off.
            If CDbl(obj.dt.Rows(0)(9).ToString()) = 1 Then
                SMScheck_box.Enabled = True
            Else
                SMScheck_box.Enabled = False
                SMScheck_box.Checked = False
            End If
        Else
            SMScheck_box.Enabled = False
            SMScheck_box.Checked = False
        End If

        ' Red is the marker for an active mode button, and sub_button treats online_btn as active
        ' when its back color is Color.Red. Dine-in therefore starts in the active style.
        dine_in_btn.BackColor = Color.Red
        dine_in_btn.ForeColor = Color.Yellow
        grid_headercolor = Color.FromArgb(30, 58, 138)
        Editing_Label.BackColor = grid_headercolor

        ' Report date: before the end of duty the report belongs to the previous day
        obj.gettable("SELECT duty_end FROM [work_schedule] where " & GetCompanyBranchFilter(""))
        ' duty_end is read as text, with characters 0–1 as the hour and 3–4 as the minutes.
        ' Passing the hour through CDbl drops its leading zero, so "03:00" becomes "3" & "00" =
        ' 300 as an HHMM number.
        Dim endHour As String = CStr(CDbl(obj.dt.Rows(0)(0).ToString().Substring(0, 2)) + 0)
        Dim endMinute As String = obj.dt.Rows(0)(0).ToString().Substring(3, 2)
        Dim dutyEnd As Integer = CInt(endHour & endMinute)
        Dim nowHour, nowMinute As String
        Dim nowTime As Integer
        Dim printEnabled As Boolean
        Dim screenWidth As Integer
        nowHour = DateTime.Now.ToString("HH:mm:ss.000").Substring(0, 2)
        nowMinute = DateTime.Now.ToString("HH:mm:ss.000").Substring(3, 2)
        nowTime = CInt(nowHour & nowMinute)
        ' Before the duty end, the report date is yesterday. With a 300 end, 02:15 (215) gives
        ' yesterday's date, while 14:30 (1430) gives today's date.
        If Not nowTime < dutyEnd Then
            report_date.Value = CDate(DateTime.Now.Date.ToString())
        Else
            report_date.Value = DateTime.Today.AddDays(-1)
        End If

        ' Tax settings
        obj.gettable("SELECT cast (b.tax_percentage as int),[Vat_apply_type],country FROM [settings] A inner join tax_master B on a.default_Tax_percentage =b.tax_name where " & GetCompanyBranchFilter("a"))
        If obj.dt.Rows.Count > 0 Then
            TAX_PERCENTAGE = CDec(obj.dt.Rows(0)(0).ToString())
            vat_status.Text = obj.dt.Rows(0)(1).ToString()
            vat_apply_type = obj.dt.Rows(0)(1).ToString()
            country_str = obj.dt.Rows(0)(2).ToString()
        End If

        ' Token number
        If Parent_Voucher = "Sales Invoice" Then
            ' The stored token_no is advanced by one and wraps after 199. So 57 gives 58, 199 or
            ' more gives 1, and a null column gives 0. Only Sales Invoice vouchers use a token.
            obj.gettable("SELECT [token_no] FROM [token_master] where " & GetCompanyBranchFilter(""))
            If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then
                token_no.Text = CStr(0)
            ElseIf CDbl(obj.dt.Rows(0)(0).ToString()) >= 199 Then
                token_no.Text = CStr(1)
            Else
                token_no.Text = CStr(CDbl(obj.dt.Rows(0)(0).ToString()) + 1)
            End If
        End If

        ' Printer settings of this computer
        obj.gettable("select [receipt_printer1], [invoice_format1], [receipt_printer2], [invoice_format2], [receipt_printer3], [invoice_format3], [receipt_printer4], [invoice_format4], [receipt_printer5], [invoice_format5], [Printing_mode], [printing_copy], [default_print_mode] from [printer_settings] where system_name ='" & SystemInformation.ComputerName & "' and " & GetCompanyBranchFilter(""))
        ' Printing starts enabled and is turned off only when a default_print_mode column exists
        ' and holds "Off", in any letter case. A machine with no settings row prints.
        printEnabled = True
        If obj.dt.Rows.Count > 0 Then
            reciept_ptr1_str = obj.dt.Rows(0)("receipt_printer1").ToString()
            reciept_ptr2_str = obj.dt.Rows(0)("receipt_printer2").ToString()
            invoice_format2 = obj.dt.Rows(0)("invoice_format2").ToString()
            reciept_ptr3_str = obj.dt.Rows(0)("receipt_printer3").ToString()
            reciept_ptr4_str = obj.dt.Rows(0)("receipt_printer4").ToString()
            reciept_ptr5_str = obj.dt.Rows(0)("receipt_printer5").ToString()
            printing_mode = obj.dt.Rows(0)("Printing_mode").ToString()
            printing_type = obj.dt.Rows(0)("invoice_format1").ToString()
            printing_copy = obj.dt.Rows(0)("printing_copy").ToString()
            If obj.dt.Columns.Contains("default_print_mode") AndAlso obj.dt.Rows(0)("default_print_mode").ToString().Equals("Off", StringComparison.OrdinalIgnoreCase) Then printEnabled = False
        End If
        Printcheck.Checked = printEnabled

        newnumber()
        clear()
        get_promotions()
        company_details()
        zatcaIntegrationsData()

        ' Each voucher type gets its own invzatcacode. A Credit Note also shows the origin invoice
        ' fields and hides the table, KOT and order recall buttons. A Debit Note keeps the Sales
        ' Invoice layout otherwise, and any other voucher name leaves invzatcacode unchanged.
        If Parent_Voucher = "Sales Invoice" Then
            invzatcacode = "388"
            origin_voucher_label.Visible = False
            origin_invoice_no.Visible = False
        ElseIf Parent_Voucher = "Credit Note" Then
            invzatcacode = "381"
            origin_voucher_label.Visible = True
            origin_invoice_no.Visible = True
            table_sel_btn.Visible = False
            kot_btn.Visible = False
            order_recall_btn.Visible = False
        ElseIf Parent_Voucher = "Debit Note" Then
            invzatcacode = "383"
        End If

        columnVisibility.column_visibility()
        column_visibility_status()
        voucherSettingsData()
        screenWidth = Screen.PrimaryScreen.Bounds.Width
        InitializeCartUI()
    End Sub

    ''' <summary>
    ''' Rebuilds the side column of group buttons, one per Item_group_master row with a
    ''' button_position, ordered by that position. Size, radius, colors and font come from the
    ''' Group_* settings only when those are set; otherwise the button keeps its own defaults. Each
    ''' button's Click leads to DynamicButton_Click.
    ''' </summary>
    Public Sub CreateDynamicButton()
        ' Suspending layout lets the panel arrange all new buttons in one pass at
        ' ResumeLayout(True), instead of once per Add.
        SideButtonFlowLayoutPanel.SuspendLayout()

        ' Clear ALL existing controls including non-button items (Labels, etc.)
        SideButtonFlowLayoutPanel.Controls.Clear()

        ' Set button width BEFORE creating buttons
        Dim buttonWidth As Integer = If(Val(Group_width) > 0, CInt(Val(Group_width)), 120)
        ' The column 0 width is set again here so the column fits the buttons even when this
        ' method is called on its own. The rule is the same as in mainflowTable_size.
        Dim scrollBarWidth As Integer = SystemInformation.VerticalScrollBarWidth

        ' Set Table1's column width BEFORE adding buttons
        If mainTableLayoutPanel1 IsNot Nothing AndAlso mainTableLayoutPanel1.ColumnStyles.Count > 0 Then
            mainTableLayoutPanel1.ColumnStyles(0).SizeType = SizeType.Absolute
            mainTableLayoutPanel1.ColumnStyles(0).Width = buttonWidth + scrollBarWidth + 14
        End If

        ' Groups with a null button_position never get a button. Because the list is ordered
        ' ascending, the lowest position appears at the top.
        Dim Groupsquery As String = "SELECT button_position, [Group_name_en], Group_name_ar FROM [Item_group_master] WHERE " & GetCompanyBranchFilter("") & " AND button_position IS NOT NULL ORDER BY button_position ASC"
        obj.gettable(Groupsquery)

        If obj.dt.Rows.Count > 0 Then
            ' Configure panel for vertical scrolling
            SideButtonFlowLayoutPanel.AutoScroll = True
            ' With no wrapping and a top-down flow, the buttons form a single column that scrolls
            ' vertically, and the extra column width leaves room for the scrollbar.
            SideButtonFlowLayoutPanel.WrapContents = False
            SideButtonFlowLayoutPanel.FlowDirection = FlowDirection.TopDown
            ' Top/bottom padding of 4 prevents top/bottom button cut-off
            SideButtonFlowLayoutPanel.Padding = New Padding(2, 4, 2, 4)

            For i As Integer = 0 To obj.dt.Rows.Count - 1
                Dim dynamicbutton As New Guna.UI.WinForms.GunaButton
                dynamicbutton.Name = "a" & i
                dynamicbutton.Image = Nothing
                dynamicbutton.Margin = New Padding(2, 3, 2, 3)
                dynamicbutton.TextAlign = HorizontalAlignment.Center

                ' Configure button appearance and behavior

                ' Set height from Group_hieght
                If Val(Group_hieght) > 0 Then
                    ' When Group_hieght is not a positive number, the button keeps its default
                    ' height.
                    dynamicbutton.Height = CInt(Val(Group_hieght))
                End If

                ' Set width (use the buttonWidth calculated earlier)
                dynamicbutton.Width = buttonWidth

                ' Set radius from Group_radius
                If Val(Group_radius) >= 0 Then
                    ' A radius of 0 gives square corners, and a negative setting leaves the
                    ' default radius.
                    dynamicbutton.Radius = CInt(Val(Group_radius))
                End If

                ' Set background color from Group_backcolor
                If Group_backcolor <> Color.Empty Then
                    dynamicbutton.BaseColor = Group_backcolor
                End If

                ' Set font color from Group_fontcolor
                If Group_fontcolor <> Color.Empty Then
                    dynamicbutton.ForeColor = Group_fontcolor
                End If

                ' Set hover colors
                dynamicbutton.OnHoverBaseColor = Color.FromArgb(0, 0, 255)  ' Blue hover
                dynamicbutton.OnHoverForeColor = Color.White

                ' Set font from Group_fontName, Group_fontsize, Group_font_style
                If Not String.IsNullOrEmpty(Group_fontName) AndAlso Group_fontsize > 0 Then
                    ' A font is built only when both the name and the size are set, so a partial
                    ' font setting keeps the default font.
                    dynamicbutton.Font = New Font(Group_fontName, Group_fontsize, Group_font_style)
                End If
                ' Set button text based on language
                If language = "AR" Then
                    dynamicbutton.Text = obj.dt.Rows(i)("Group_name_ar").ToString()
                Else
                    dynamicbutton.Text = obj.dt.Rows(i)("Group_name_en").ToString()
                End If
                ' Store the button text
                dynamiclabel_text = dynamicbutton.Text

                ' Add event handlers
                AddHandler dynamicbutton.LostFocus, New EventHandler(AddressOf DynamicButton_LostFocus)
                AddHandler dynamicbutton.Click, New EventHandler(AddressOf DynamicButton_Click)

                ' Add button to panel (in correct order)
                SideButtonFlowLayoutPanel.Controls.Add(dynamicbutton)
            Next
        End If

        ' Resume layout and refresh panel
        SideButtonFlowLayoutPanel.ResumeLayout(True)

    End Sub

    ''' <summary>
    ''' The clicked button's visible text is stored in A. sub_button filters groups by Group_name_ar
    ''' or Group_name_en, depending on language, so this text has to match that column exactly. The
    ''' method then restores every group button's configured colors before highlighting this one.
    ''' </summary>
    Private Sub DynamicButton_Click(sender As Object, e As EventArgs)
        Dim btn As Guna.UI.WinForms.GunaButton = CType(sender, Guna.UI.WinForms.GunaButton)
        A = btn.Text

        ' Reset all button colors
        For Each ctrl As Control In SideButtonFlowLayoutPanel.Controls
            If TypeOf ctrl Is Guna.UI.WinForms.GunaButton Then
                Dim button As Guna.UI.WinForms.GunaButton = CType(ctrl, Guna.UI.WinForms.GunaButton)
                ' Reset to default colors
                If Group_backcolor <> Color.Empty Then
                    button.BaseColor = Group_backcolor
                End If
                If Group_fontcolor <> Color.Empty Then
                    button.ForeColor = Group_fontcolor

                End If
            End If
        Next

        ' Highlight clicked button with cyan color
        Dim CyanBackground As Color = Color.FromArgb(0, 191, 255)  ' Cyan color
        ' A Color stored in a button's Tag replaces the default cyan highlight.
        ' CreateDynamicButton sets no Tag, so its buttons use cyan.
        If btn.Tag IsNot Nothing AndAlso TypeOf btn.Tag Is Color Then
            CyanBackground = CType(btn.Tag, Color)

        End If

        btn.BaseColor = CyanBackground
        btn.ForeColor = Color.White
        btn.BorderColor = CyanBackground

        ' The editing state is applied before the item cards are rebuilt, based on whether the
        ' editing banner is showing.
        If Editing_Label.Visible = True Then
            editing_block()
        Else
            editing_unlock()
        End If
        sub_button()


    End Sub
    ''' <summary>
    ''' Builds one card for each item row of the selected group A. Each card is a rounded panel
    ''' holding an optional picture, a name label and a price label, and all of them carry the same
    ''' Tag. Cards are placed by a moving (left, top) cursor that wraps rows against itemPanel's
    ''' width, which is captured once at the start.
    ''' </summary>
    Private Sub sub_button()
        Dim top As Integer = 10
        Dim left As Integer = 5
        panel_size_str = itemPanel.Width


        If language = "AR" Then
            top = 10
            ' In Arabic the cursor starts at the right edge, one card width plus 5 px in from the
            ' panel width.
            left = panel_size_str - item_width - 5
        Else
            top = 10
            left = 5
        End If
        ' Any open variant popup is closed and the old cards are disposed before Controls.Clear,
        ' so their images and fonts are released rather than only detached.
        CloseVariantPopup()
        ' Clear previous items from panel
        DisposeItemCards()
        itemPanel.Controls.Clear()
        ' Add item cards to UI
        itemPanel.HorizontalScroll.Enabled = False
        itemPanel.HorizontalScroll.Visible = False
        itemPanel.AutoScroll = True

        Dim i As Integer

        Dim priceExpr As String = GetEffectivePriceSqlExpr()

        ' The displayed price already includes tax: the effective price times (1 + rate/100),
        ' formatted by SQL with N2. A price of 100 at 15% therefore shows "115.00", and 1000 shows
        ' "1,150.00". Only rows whose item and menu entries have status '1' or null appear, and
        ' the inner joins drop any item that lacks a group, a tax row or a menu row.
        Dim query = "SELECT M.itemId, A.Id AS parent_id, ISNULL(A.variant_button_mode, 0) AS variant_button_mode, A.button_position, A.item_name_EN, A.item_name_ar, M.variation, FORMAT(" & priceExpr & " * (1 + C.tax_percentage / 100.0), 'N2') AS [price], B.Group_name_en, B.Group_name_ar, A.image, ISNULL(A.image_display_status, 0) AS image_display_status FROM [item_master] A INNER JOIN Item_group_master B ON A.[group_id] = B.[id] INNER JOIN tax_master C ON B.vat_cgst_tax_id = C.id INNER JOIN item_menu M ON M.parrent_item = A.Id WHERE (M.stock_status = '1' OR M.stock_status IS NULL) AND (A.status = '1' OR A.status IS NULL) AND " & GetCompanyBranchFilter("A") & " AND " & GetCompanyBranchFilter("M") & " "


        Dim whereClauses As New List(Of String)()

        ' Apply language-specific filtering
        If language = "AR" Then
            whereClauses.Add("B.Group_name_ar = N'" & Replace(A, "'", "''") & "'")
        Else
            whereClauses.Add("B.Group_name_en = N'" & Replace(A, "'", "''") & "'")
        End If

        ' Append WHERE clauses if any
        If whereClauses.Count > 0 Then
            query &= " AND " & String.Join(" AND ", whereClauses)
        End If

        ' Sort by button_position first, then Id (item_master), then itemId (item_menu) for variant order
        query &= " ORDER BY A.button_position ASC, A.Id ASC, M.itemId ASC"

        obj.gettable(query)

        If obj.dt.Rows.Count > 0 Then
            ' Track which parent items we've already created buttons for (to avoid duplicates when variant_button_mode = 1)
            Dim addedParentItems As New HashSet(Of String)()

            For i = 0 To obj.dt.Rows.Count - 1
                ' Get parent item ID and variant_button_mode for this row
                Dim parentItemId As String = If(obj.dt.Columns.Contains("parent_id"), obj.dt.Rows(i)("parent_id").ToString(), "")
                Dim variantButtonMode As Integer = 0

                If obj.dt.Columns.Contains("variant_button_mode") AndAlso Not IsDBNull(obj.dt.Rows(i)("variant_button_mode")) Then
                    variantButtonMode = Val(obj.dt.Rows(i)("variant_button_mode").ToString())
                End If

                ' If variant_button_mode = 1 (parent only), skip if we've already added this parent
                If variantButtonMode = 1 Then
                    If addedParentItems.Contains(parentItemId) Then
                        Continue For ' Skip this variation, only first (parent) is shown
                    End If
                    addedParentItems.Add(parentItemId) ' Mark parent as added
                End If
                ' End variant check

                Dim Name_str As String
                If language = "AR" Then
                    Name_str = obj.dt.Rows(i)("item_name_ar").ToString()
                Else
                    Name_str = obj.dt.Rows(i)("item_name_EN").ToString()
                End If
                Dim variation_str As String = obj.dt.Rows(i)("variation").ToString().Trim()
                Dim labelText As String = Name_str ' This will be the displayed/searched text
                Dim itemTagValue As String = ""
                If variantButtonMode = 1 Then
                    labelText = Name_str
                    itemTagValue = "PARENT:" & parentItemId
                Else

                    ' The variation is appended in brackets unless it is empty, is "0" or already
                    ' appears in the name. So "Tea" with "Large" becomes "Tea (Large)", while "Tea
                    ' Large" stays unchanged.
                    If Not String.IsNullOrEmpty(variation_str) AndAlso
                    variation_str <> "0" AndAlso
                    Not Name_str.Contains(variation_str) Then

                        labelText = Name_str & " (" & variation_str & ")"
                    End If
                    itemTagValue = obj.dt.Rows(i)("itemId").ToString()
                End If

                ' ✅ Create Styled Panel
                Dim pnl As New Guna.UI.WinForms.GunaElipsePanel()
                ' The card takes the current cursor position, and the cursor is advanced below for
                ' the next card.
                pnl.Location = New Point(left, top)

                ' In online mode, detected by online_btn being red, cards are teal with white text
                ' instead of the configured item colors.
                Dim isOnlineMode As Boolean = (online_btn.BackColor = Color.Red)
                If isOnlineMode Then
                    pnl.BaseColor = Color.Teal
                Else
                    pnl.BaseColor = item_backcolor
                End If

                pnl.Tag = itemTagValue

                ' Set properties from item_width and item_hieght
                pnl.Height = item_hieght
                pnl.Width = item_width
                pnl.Radius = item_radius

                Dim label_top As Integer = 10
                Dim label_left As Integer = 10

                If language = "AR" Then

                    ' Arabic layout mirrors this, starting one card width plus 5 in from the
                    ' panel width and stepping leftwards by item_width + 10.
                    If left - item_width - (label_left + item_width) <= 5 Then
                        top = top + item_hieght + label_top
                        left = panel_size_str - item_width - 5
                    Else
                        left = left - (item_width + label_left)
                    End If
                Else
                    ' The cursor moves by item_width + 10 and wraps when a card placed at the next
                    ' position would reach the panel width. With a panel 500 wide and cards 100
                    ' wide, cards start at 5, 115, 225 and 335. At 335 the test gives 335 + 100 +
                    ' 110 = 545 ≥ 500, so the fifth card starts a new row, item_hieght + 10 lower.
                    If left + item_width + (label_left + item_width) >= panel_size_str Then
                        top = top + item_hieght + label_top
                        left = 5
                    Else
                        left = left + (item_width + label_left)
                    End If
                End If

                itemPanel.Controls.Add(pnl)

                ' ✅ Create Styled Label
                Dim imgH As Integer = 0
                Dim label_height As Integer = CInt(item_width - 10)
                Dim lbli_label_hei As Integer

                Dim pic As New Guna.UI.WinForms.GunaPictureBox()

                Dim imageDisplayOn As Boolean = Val(obj.dt.Rows(i)("image_display_status").ToString) = 1
                ' An image is shown only when the display flag is 1 and the image column holds
                ' data.
                Dim showImage As Boolean = imageDisplayOn AndAlso Not IsDBNull(obj.dt.Rows(i)("image")) AndAlso obj.dt.Rows(i)("image").ToString <> ""

                ' ────────────────────────────────────────────────────────────
                ' LAYOUT CONSTANTS
                ' ────────────────────────────────────────────────────────────
                Dim PRICE_H   As Integer = 25   ' fixed bottom strip height
                Dim NAME_PAD  As Integer = 4    ' horizontal padding on each side
                Dim GAP       As Integer = 4    ' vertical gap between zones
                Dim MARGIN    As Integer = 5    ' panel inner margin

                If showImage Then
                    ' Image is ON: image area takes about half of the card height
                    imgH = Math.Max(40, CInt(CDbl(item_hieght) * 0.48))
                    pic.Image = Nothing
                    pic.Location = New Point(5, 5)
                    pic.Height = imgH
                    pic.Width = label_height
                    pic.SizeMode = PictureBoxSizeMode.Zoom
                    pic.Tag = itemTagValue   ' forward tag so the picture-click handler can resolve the item
                    pic.BaseColor = Color.Transparent

                    ' Apply to original item image
                    Dim img() As Byte = CType(obj.dt.Rows(i)("image"), Byte())
                    Using ms As New MemoryStream(img)
                        ' The picture is copied into a new Bitmap because an image loaded from a
                        ' stream depends on that stream. The copy stays usable after the Using
                        ' blocks close the stream.
                        Using srcImg As Image = Bitmap.FromStream(ms)
                            pic.Image = New Bitmap(srcImg)
                        End Using
                    End Using
                    pnl.Controls.Add(pic)
                End If

                Dim lbli As New Guna.UI.WinForms.GunaLabel()
                lbli.AutoSize = False

                ' Name label geometry
                If Not showImage Then
                    ' No image: name fills the panel above the price strip
                    lbli.Location = New Point(4, 4)
                    ' Without a picture, the name fills the card above the price strip, so a 120
                    ' px card gets an 87 px name label (120 − 25 − 8).
                    lbli_label_hei = CInt(item_hieght - PRICE_H - GAP * 2)
                    lbli.TextAlign = ContentAlignment.MiddleCenter
                Else
                    ' Image on: name sits directly below the image
                    Dim nameTop As Integer = MARGIN + imgH + NAME_PAD
                    lbli.Location = New Point(NAME_PAD, nameTop)
                    ' With a picture, the name starts 4 px below it. For a 120 px card with a 58
                    ' px picture, the name starts at 67 and is max(20, 120 − 67 − 25 − 4) = 24 px
                    ' tall.
                    lbli_label_hei = CInt(Math.Max(20, item_hieght - nameTop - PRICE_H - NAME_PAD))
                    lbli.TextAlign = ContentAlignment.TopCenter
                End If

                lbli.Size = New Size(CInt(item_width - 8), lbli_label_hei)

                If isOnlineMode Then
                    lbli.ForeColor = Color.White
                Else
                    lbli.ForeColor = item_fontcolor
                End If
                lbli.Text = labelText
                lbli.Tag = itemTagValue
                dynamiclabel_text = lbli.Text
                lbli.Font = New Font(item_fontName, item_fontsize, item_font_style)
                lbli.Name = "a" & i
                lbli.FlatStyle = FlatStyle.Flat

                pnl.Controls.Add(lbli)

                ' Price label — always bottom-anchored
                Dim lbl_qty As New Guna.UI.WinForms.GunaLabel()
                lbl_qty.AutoSize = False
                ' The price strip always sits 30 px above the card bottom and is 25 px tall,
                ' whether or not there is a picture.
                lbl_qty.Location = New Point(4, CInt(item_hieght - PRICE_H - 5))
                lbl_qty.Size = New Size(CInt(item_width - 8), PRICE_H)

                ' =========================================================
                '  FINAL PRICE LOGIC
                ' =========================================================

                Dim default_price_str As String

                If country_str = "India" Then
                    ' --- INDIA BRANCH ---
                    default_price_str =
                    "RS :  " &
                    Format(Val(obj.dt.Rows(i)("price").ToString().Replace(",", "")), "0.00")

                Else
                    ' --- SAUDI BRANCH ---
                    ' ✅ View-only price
                    Dim final_price As Decimal =
                    CDec(Val(obj.dt.Rows(i)("price").ToString().Replace(",", "")))

                    If language = "AR" Then
                        default_price_str = final_price & " : ريال"
                    Else
                        default_price_str = "SR : " & final_price
                    End If
                End If

                ' ---------------------------------------------------------
                ' LABEL SETUP
                ' ---------------------------------------------------------

                lbl_qty.TextAlign = ContentAlignment.BottomCenter
                lbl_qty.Text = default_price_str
                dynamiclabel_text = lbl_qty.Text
                ' The price label carries the same Tag as the name label, so a click on the panel,
                ' picture, name or price can resolve the same item or parent.
                lbl_qty.Tag = lbli.Tag
                lbl_qty.Name = "DynamicLabel1"
                lbl_qty.Font = New Font(item_fontName, item_fontsize, item_font_style)
                If isOnlineMode Then
                    lbl_qty.ForeColor = Color.White
                Else
                    lbl_qty.ForeColor = item_fontcolor
                End If
                lbl_qty.Name = "a" & i
                lbl_qty.FlatStyle = FlatStyle.Flat

                pnl.Controls.Add(lbl_qty)

                ' ✅ Assign Events
                AddHandler pnl.Click, AddressOf DynamicPanel_Click
                AddHandler pic.Click, AddressOf DynamicPicture_Click
                AddHandler lbli.Click, AddressOf DynamicLabel_Click
                AddHandler lbl_qty.Click, AddressOf DynamicLabel1_Click

            Next

        End If
    End Sub

    ''' <summary>
    ''' Frees the previous item cards. The list is copied with ToList because disposing a card
    ''' removes it from itemPanel.Controls during the loop. Each card's picture images and label
    ''' fonts are collected before the card is disposed and are disposed after it. The two designer
    ''' panels are skipped and stay in place.
    ''' </summary>
    Private Sub DisposeItemCards()
        ' Only the item cards are disposed; the designer's panels stay for Controls.Clear to remove.
        For Each card As Control In itemPanel.Controls.Cast(Of Control)().ToList()
            If card Is GunaElipsePanel1 OrElse card Is GunaLinePanel8 Then Continue For
            Dim leftovers As New List(Of IDisposable)()
            For Each child As Control In card.Controls
                If TypeOf child Is PictureBox AndAlso CType(child, PictureBox).Image IsNot Nothing Then leftovers.Add(CType(child, PictureBox).Image)
                If TypeOf child Is Label AndAlso child.Font IsNot Nothing Then leftovers.Add(child.Font)
            Next
            card.Dispose()
            For Each res As IDisposable In leftovers
                res.Dispose()
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills and optionally outlines a rounded rectangle. The bounds are shrunk by one pixel so the
    ''' right and bottom edges are drawn inside them, and nothing is drawn when either side is 1 px
    ''' or less.
    ''' </summary>
    Private Sub DrawRoundedCard(g As Graphics, bounds As Rectangle, radius As Integer, fillColor As Color, borderColor As Color, borderWidth As Integer)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim drawBounds As New Rectangle(bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
        If drawBounds.Width <= 0 OrElse drawBounds.Height <= 0 Then
            Return
        End If

        Using path As New Drawing2D.GraphicsPath()
            Dim diameter As Integer = radius * 2
            ' The corner diameter is capped at the smaller side. For 100×40 bounds with radius 30,
            ' the drawn area is 99×39 and the diameter 60 is capped to 39, which makes the short
            ' ends fully round.
            If diameter > drawBounds.Width Then diameter = drawBounds.Width
            If diameter > drawBounds.Height Then diameter = drawBounds.Height

            ' The four arcs run clockwise from the top-left corner, and CloseFigure joins the last
            ' arc back to the first to make one closed outline.
            path.AddArc(drawBounds.X, drawBounds.Y, diameter, diameter, 180, 90)
            path.AddArc(drawBounds.Right - diameter, drawBounds.Y, diameter, diameter, 270, 90)
            path.AddArc(drawBounds.Right - diameter, drawBounds.Bottom - diameter, diameter, diameter, 0, 90)
            path.AddArc(drawBounds.X, drawBounds.Bottom - diameter, diameter, diameter, 90, 90)
            path.CloseFigure()

            Using brush As New SolidBrush(fillColor)
                g.FillPath(brush, path)
            End Using

            If borderWidth > 0 Then
                Using pen As New Pen(borderColor, borderWidth)
                    g.DrawPath(pen, path)
                End Using
            End If
        End Using
    End Sub

#End Region

End Class
