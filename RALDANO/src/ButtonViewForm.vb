' Shows a two-level product picker: a vertical strip of category buttons beside a grid of product
' tiles for the chosen category, and passes the barcode of a clicked tile to voucherForm. On load
' it copies user, language and company data from Class_sharedData, reads button sizes, colors and
' fonts from the buttonSize table, then builds one button per distinct category. A category click
' records the choice in searchType and search_item, recolors the strip and calls sub_button, which
' disposes the old tiles, queries the products and lays out new tiles. Every query goes through
' obj.gettable and its rows are read back from obj.dt, so each method reads its results before
' issuing the next query.
Imports System.IO

Public Class ButtonViewForm

    ''' <summary>
    ''' Single query helper used by every query in this form; its dt table is read right after each
    ''' gettable call, so results must be consumed before the next query runs.
    ''' </summary>
    Dim obj As New Class1

    'User information variables
    Private UserId As String
    Private UserName As String

    ''' <summary>
    ''' Compared with "AR" to choose Arabic columns in the SQL and right-to-left tile placement; any
    ''' other value uses English columns and left-to-right placement.
    ''' </summary>
    Private language As String
    Private MainFormShared As Form

    'Company and Branch variables
    Private CompanyId As String
    Private BranchId As String

    ''' <summary>
    ''' Checked against parentVouchers_for_purchase_Price in sub_button to decide whether tiles show
    ''' cost or sale price.
    ''' </summary>
    Private Parent_Voucher As String

    'search data
    Dim searchType As String = ""           'search all or category or anythig
    ''' <summary>
    ''' Text to search for; sub_button doubles its single quotes before placing it inside the SQL
    ''' literal.
    ''' </summary>
    Dim search_item As String = ""        'name of search catgory all or any category

    ' btn size and colors from database if value not showing than below default values are used for button UI
    Dim Group_height As Integer = 50
    Dim Group_width As Integer = 100
    Dim Group_radius As Integer = 5
    Dim Group_backcolor As Color = Color.FromArgb(33, 41, 52)
    Dim Group_fontcolor As Color = Color.White
    Dim Group_fontName As String = "Segoe UI"
    Dim Group_fontsize As Single = 10
    Dim Group_font_style As FontStyle = FontStyle.Regular

    ''' <summary>
    ''' Fallbacks for product tiles, replaced from the 'item' row; sub_button derives image, label
    ''' and price positions from item_height and item_width.
    ''' </summary>
    Dim item_height As Integer = 100
    Dim item_width As Integer = 100
    Dim item_radius As Integer = 5
    Dim item_backcolor As Color = Color.FromArgb(240, 240, 240)
    Dim item_fontcolor As Color = Color.Black
    Dim item_fontName As String = "Segoe UI"
    Dim item_fontsize As Single = 9
    Dim item_font_style As FontStyle = FontStyle.Regular

    ''' <summary>
    ''' Replaced by the width column of the 'itemGrid' row, or reset to 600 when that row is
    ''' missing.
    ''' </summary>
    Dim itemGrid_height As Integer = 600


    ''' <summary>
    ''' Must run before CreateDynamicButton, which reads language; GetCompanyBranchFilter also calls
    ''' it when CompanyId is still empty.
    ''' </summary>
    Private Sub InitializeSharedData()
        ' Set user information
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm

        ' Set company and branch information
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

    End Sub

    ' Property to access shared data from other forms
    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get

    End Property

    ' Standard method to get the filter string
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Check if shared data has been initialized
        If String.IsNullOrEmpty(CompanyId) Then
            ' Lazily fills the fields when this is called before Load has run; the filter text
            ' itself comes from Class_db_selection, so CompanyId only decides whether
            ' initialization is needed.
            InitializeSharedData()
        End If

        ' sub_button passes "a", the alias it gives product_master_quick_search in its joined
        ' queries; the other queries pass nothing.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function


    ''' <summary>
    ''' Order matters: shared data first for language and filters, then Parent_Voucher for price
    ''' selection in sub_button, then buttonSize so CreateDynamicButton builds with the loaded
    ''' sizes.
    ''' </summary>
    Private Sub ButtonViewForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Initialize shared data for company and branch
            InitializeSharedData()

            'get parent voucher number
            Parent_Voucher = Class_sharedData.ParentVoucher

            'button group abnd item display size
            buttonSize()
            CreateDynamicButton()

        Catch ex As Exception
            ' Exceptions from CreateDynamicButton, such as a failed query, end loading with this
            ' message; buttonSize catches its own errors, so those never reach here.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    '=== Get button size from data base =====
    Private Sub buttonSize()
        ' Reads three rows by buttonType ('group', 'item', 'itemGrid') and overwrites the matching
        ' fields. Columns are read by position after select *, so columns 1 to 8 must be height,
        ' width, radius, back color, font color, font name, font size and font style, in that
        ' order. The outer Catch swallows everything, so a failure leaves later fields at their
        ' defaults and earlier ones already loaded.
        Try
            ' ===== GROUP BUTTON SIZE =====
            obj.gettable("select * FROM [buttonSize] where buttonType='group' and " + GetCompanyBranchFilter())
            If (obj.dt.Rows.Count > 0) Then
                ' Val reads a leading number and yields 0 when there is none, e.g. "120px" gives
                ' 120 and "" gives 0, so bad values become 0 instead of throwing.
                Group_height = Val(obj.dt.Rows(0)(1).ToString())
                Group_width = Val(obj.dt.Rows(0)(2).ToString())
                Group_radius = Val(obj.dt.Rows(0)(3).ToString())

                Dim group_colorBack As String = obj.dt.Rows(0)(4).ToString()  ' String 
                Dim group_colorFont As String = obj.dt.Rows(0)(5).ToString()  ' String 

                Group_fontName = obj.dt.Rows(0)(6).ToString()          ' String
                Group_fontsize = Val(obj.dt.Rows(0)(7).ToString())     ' Numeric   
                Try
                    ' Case-insensitive, so "bold" and "Bold, Italic" both parse; an unknown name
                    ' throws and falls back to Regular.
                    Group_font_style = [Enum].Parse(GetType(FontStyle), obj.dt.Rows(0)(8).ToString(), True)
                Catch ex As Exception
                    Group_font_style = FontStyle.Regular
                End Try

                ' Apply background color
                Try
                    ' Tries a named color first; for a name FromName does not know, the ARGB value
                    ' equals Color.Empty's, which triggers the "R,G,B" parse below. E.g. "Navy"
                    ' resolves directly, while "12,34,56" becomes FromArgb(12, 34, 56).
                    Group_backcolor = Color.FromName(group_colorBack)

                    ' Check if it's a named color that couldn't be resolved
                    If Group_backcolor.ToArgb() = Color.Empty.ToArgb() Then
                        ' Try parsing as RGB values
                        Dim rgbValues() As String = group_colorBack.Split(",")
                        ' Text that is neither a known name nor three parts keeps the unresolved
                        ' FromName result; a non-numeric part or a value outside 0 to 255 throws
                        ' and selects LightGray.
                        If rgbValues.Length = 3 Then
                            Group_backcolor = Color.FromArgb(
                                CInt(rgbValues(0)),
                                CInt(rgbValues(1)),
                                CInt(rgbValues(2))
                            )
                        End If
                    End If
                Catch ex As Exception
                    Group_backcolor = Color.LightGray
                End Try

                ' Apply font color
                Try
                    ' Same name-then-RGB rule as the background, with Black when parsing throws.
                    Group_fontcolor = Color.FromName(group_colorFont)

                    ' Check if it's a named color that couldn't be resolved
                    If Group_fontcolor.ToArgb() = Color.Empty.ToArgb() Then
                        ' Try parsing as RGB values
                        Dim rgbValues() As String = group_colorFont.Split(",")
                        If rgbValues.Length = 3 Then
                            Group_fontcolor = Color.FromArgb(
                                CInt(rgbValues(0)),
                                CInt(rgbValues(1)),
                                CInt(rgbValues(2))
                            )
                        End If
                    End If
                Catch ex As Exception
                    Group_fontcolor = Color.Black
                End Try


            End If

            ' ===== PRODUCT ITEMS SIZE =====
            obj.gettable("select * FROM [buttonSize] where buttonType='item' and " + GetCompanyBranchFilter())
            ' Same column layout as the group row, read into the item_ fields used by the product
            ' tiles.
            If (obj.dt.Rows.Count > 0) Then
                item_height = Val(obj.dt.Rows(0)(1).ToString())
                item_width = Val(obj.dt.Rows(0)(2).ToString())
                item_radius = Val(obj.dt.Rows(0)(3).ToString())
                Dim Item_group_colorBack As String = obj.dt.Rows(0)(4).ToString()
                Dim Item_group_colorFont As String = obj.dt.Rows(0)(5).ToString()
                item_fontName = obj.dt.Rows(0)(6).ToString()
                item_fontsize = Val(obj.dt.Rows(0)(7).ToString())

                Try
                    item_font_style = [Enum].Parse(GetType(FontStyle), obj.dt.Rows(0)(8).ToString(), True)
                Catch ex As Exception
                    item_font_style = FontStyle.Regular
                End Try

                ' Apply background color
                Try
                    item_backcolor = Color.FromName(Item_group_colorBack)

                    ' Check if it's a named color that couldn't be resolved
                    If item_backcolor.ToArgb() = Color.Empty.ToArgb() Then
                        ' Try parsing as RGB values
                        Dim rgbValues() As String = Item_group_colorBack.Split(",")
                        If rgbValues.Length = 3 Then
                            item_backcolor = Color.FromArgb(
                                CInt(rgbValues(0)),
                                CInt(rgbValues(1)),
                                CInt(rgbValues(2))
                            )
                        End If
                    End If
                Catch ex As Exception
                    item_backcolor = Color.LightGray
                End Try

                ' Apply font color
                Try
                    item_fontcolor = Color.FromName(Item_group_colorFont)

                    ' Check if it's a named color that couldn't be resolved
                    If item_fontcolor.ToArgb() = Color.Empty.ToArgb() Then
                        ' Try parsing as RGB values
                        Dim rgbValues() As String = Item_group_colorFont.Split(",")
                        If rgbValues.Length = 3 Then
                            item_fontcolor = Color.FromArgb(
                                CInt(rgbValues(0)),
                                CInt(rgbValues(1)),
                                CInt(rgbValues(2))
                            )
                        End If
                    End If
                Catch ex As Exception
                    item_fontcolor = Color.Black
                End Try


            End If

            ' ===== GRID HEIGHT =====
            obj.gettable("select width FROM [buttonSize] where buttonType='itemGrid' and " + GetCompanyBranchFilter())
            ' Only the width column is selected for the 'itemGrid' row, and its value becomes
            ' itemGrid_height.
            If (obj.dt.Rows.Count > 0) Then
                itemGrid_height = Val(obj.dt.Rows(0)(0).ToString())
            Else
                itemGrid_height = 600  ' Default value
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the category strip with one button per distinct category in the current language,
    ''' each wired to DynamicButton_Click. StyleFlowLayoutButtons afterwards replaces width, base
    ''' color, fore color and font, so height and radius are what the database settings still
    ''' control on screen.
    ''' </summary>
    Public Sub CreateDynamicButton()
        ' Clear existing buttons
        SideButtonFlowLayoutPanel.Controls.Clear()
        Dim sql As String = ""

        ' GROUP BY on the single selected column returns each category once, so a category with
        ' many products still gets one button.
        If language = "AR" Then
            sql = "SELECT [category_ar] FROM [product_master_quick_search] WHERE item_type = 'Button View' AND " + GetCompanyBranchFilter() + " GROUP BY [category_ar] ORDER BY [category_ar] ASC"
        Else
            sql = "SELECT [category_en] FROM [product_master_quick_search] WHERE item_type = 'Button View' AND " + GetCompanyBranchFilter() + " GROUP BY [category_en] ORDER BY [category_en] ASC"

        End If

        obj.gettable(sql)

        If obj.dt.Rows.Count > 0 Then

            ' Configure the existing FlowLayoutPanel
            SideButtonFlowLayoutPanel.AutoScroll = True
            ' TopDown with WrapContents off stacks the buttons in one column, and AutoScroll
            ' scrolls it vertically.
            SideButtonFlowLayoutPanel.WrapContents = False
            SideButtonFlowLayoutPanel.FlowDirection = FlowDirection.TopDown

            ' Create GunaButtons for each category
            For i As Integer = 0 To obj.dt.Rows.Count - 1
                Dim btn As New Guna.UI.WinForms.GunaButton()

                ' Basic properties
                btn.Name = "a" & i

                btn.Image = Nothing

                ' Apply size from database settings
                btn.Height = Group_height
                ' Width here is temporary; the styling pass sets every button to the panel width
                ' minus 5.
                btn.Width = Group_width
                btn.Radius = Group_radius

                ' Apply colors from database settings
                btn.BaseColor = Group_backcolor ' Apply from database
                btn.ForeColor = Group_fontcolor  ' Apply from database

                ' Apply hover colors
                btn.OnHoverBaseColor = Color.FromArgb(25, 31, 38)
                btn.OnHoverForeColor = Color.White

                ' Apply font settings from database
                If Not String.IsNullOrEmpty(Group_fontName) AndAlso Group_fontsize > 0 Then
                    ' A blank font name or size 0 from the database keeps the control's default
                    ' font.
                    btn.Font = New Font(Group_fontName, Group_fontsize, Group_font_style)
                End If

                ' Set text from database
                btn.Text = obj.dt.Rows(i)(0).ToString()
                ' Add event handlers
                AddHandler btn.LostFocus, AddressOf DynamicButton_LostFocus
                ' The button text is the category name that DynamicButton_Click hands to
                ' sub_button as search_item.
                AddHandler btn.Click, AddressOf DynamicButton_Click

                ' Add to the panel
                SideButtonFlowLayoutPanel.Controls.Add(btn)


            Next
            ' Runs once after all buttons exist, because each palette color is chosen by the
            ' button's position in the panel.
            StyleFlowLayoutButtons(SideButtonFlowLayoutPanel) ' Call styling
        End If
    End Sub
    ''' <summary>
    ''' Every strip button returns to white with its palette color as text, then the clicked one is
    ''' filled with its palette color and white text. The palette color lives in Tag, set by
    ''' StyleFlowLayoutButtons; without it the deep-sky-blue fallback is used. sub_button then
    ''' reloads the tiles for the new search_item.
    ''' </summary>
    Private Sub DynamicButton_Click(sender As Object, e As EventArgs)
        Dim clickedButton As Guna.UI.WinForms.GunaButton = DirectCast(sender, Guna.UI.WinForms.GunaButton)
        ' "category" makes sub_button match category_en or category_ar exactly rather than by
        ' LIKE.
        searchType = "category"
        search_item = clickedButton.Text
        ' Reset ALL buttons to default (no category selected)
        For Each ctrl As Control In SideButtonFlowLayoutPanel.Controls
            If TypeOf ctrl Is Guna.UI.WinForms.GunaButton Then
                Dim btn As Guna.UI.WinForms.GunaButton = DirectCast(ctrl, Guna.UI.WinForms.GunaButton)

                ' Set all to default: no selection
                Dim defaultColor As Color = Color.FromArgb(0, 191, 255)
                If btn.Tag IsNot Nothing AndAlso TypeOf btn.Tag Is Color Then
                    defaultColor = DirectCast(btn.Tag, Color)
                End If

                btn.BaseColor = Color.White
                btn.ForeColor = defaultColor
                btn.BorderColor = Color.FromArgb(230, 230, 230)
            End If
        Next

        ' Highlight the clicked button
        Dim activeColor As Color = Color.FromArgb(0, 191, 255)
        If clickedButton.Tag IsNot Nothing AndAlso TypeOf clickedButton.Tag Is Color Then
            activeColor = DirectCast(clickedButton.Tag, Color)
        End If

        clickedButton.BaseColor = activeColor
        clickedButton.ForeColor = Color.White
        clickedButton.BorderColor = activeColor

        sub_button()

    End Sub

    Private Sub DynamicButton_LostFocus(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Gives each category button the same width and height and one of ten palette colors, assigned
    ''' in panel order and repeating: the eleventh button (i = 10) gets the first color again
    ''' because 10 Mod 10 = 0. The color is kept in Tag for DynamicButton_Click.
    ''' </summary>
    Private Sub StyleFlowLayoutButtons(panel As FlowLayoutPanel)
        Dim buttonList As New List(Of Guna.UI.WinForms.GunaButton)

        ' Collect all GunaButtons
        For Each ctrl As Control In panel.Controls
            If TypeOf ctrl Is Guna.UI.WinForms.GunaButton Then
                buttonList.Add(DirectCast(ctrl, Guna.UI.WinForms.GunaButton))
            End If
        Next

        If buttonList.Count = 0 Then Return

        ' Width & style config
        Dim targetWidth As Integer = panel.Width - 5
        ' Subtracting 5 leaves a margin, e.g. a 200-wide panel gives 195; a result under 70, such
        ' as 55 from a 60-wide panel, is replaced by 80.
        If targetWidth < 70 Then targetWidth = 80 ' minimum width

        ' Colors list (10 colors)
        Dim colors As New List(Of Color) From {
            Color.FromArgb(0, 210, 180),
            Color.FromArgb(255, 78, 80),
            Color.FromArgb(0, 122, 255),
            Color.FromArgb(255, 126, 0),
            Color.FromArgb(127, 0, 255),
            Color.FromArgb(0, 150, 136),
            Color.FromArgb(63, 81, 181),
            Color.FromArgb(233, 30, 99),
            Color.FromArgb(120, 144, 156),
            Color.FromArgb(5, 117, 230)
            }

        ' One shared bold font replaces the database font on every category button.
        Dim buttonFont As New Font("Segoe UI", 10, FontStyle.Bold)

        For i As Integer = 0 To buttonList.Count - 1
            Dim btn As Guna.UI.WinForms.GunaButton = buttonList(i)
            Dim btnColor As Color = colors(i Mod colors.Count)
            btn.Tag = btnColor

            ' Apply styling and consistent size
            StyleSingleButtonUniformNoIcon(btn, btn.Text, btnColor, targetWidth, buttonFont, If(Group_height > 0, Group_height, 60))
        Next
    End Sub
    ''' <summary>
    ''' Sets the resting look to white with a light gray border and colored text, the hover look to
    ''' the solid palette color with white text, and the pressed look to a 20% darker shade. Height
    ''' never shrinks: a 70-high button with targetHeight 60 stays 70.
    ''' </summary>
    Private Sub StyleSingleButtonUniformNoIcon(btn As Guna.UI.WinForms.GunaButton, text As String, btnColor As Color, targetWidth As Integer, buttonFont As Font, Optional targetHeight As Integer = 60)

        ' Define button style properties
        btn.BaseColor = Color.White
        btn.Radius = Group_radius
        btn.BorderSize = 1
        btn.BorderColor = Color.FromArgb(230, 230, 230)
        btn.Cursor = Cursors.Hand

        ' Consistent height
        Dim currentHeight As Integer = If(btn.Height > targetHeight, btn.Height, targetHeight)
        btn.Size = New Size(targetWidth, currentHeight)

        btn.OnHoverBaseColor = btnColor
        btn.OnHoverBorderColor = btnColor
        btn.OnHoverForeColor = Color.White
        btn.OnPressedColor = GetPressedColor(btnColor)

        ' Set button text (title)
        btn.Text = text.Trim()
        btn.TextAlign = HorizontalAlignment.Center
        btn.Font = buttonFont

        ' Set text color
        btn.ForeColor = btnColor
        btn.Image = Nothing
    End Sub
    ''' <summary>
    ''' Scales each channel by 0.8 and rounds with CInt, e.g. (0, 210, 180) becomes (0, 168, 144),
    ''' and 78 becomes 62 from 62.4. Alpha is not passed on, so the result is opaque; a byte times
    ''' 0.8 cannot exceed 255, so only the lower bound is guarded.
    ''' </summary>
    Private Function GetPressedColor(baseColor As Color) As Color
        Dim r As Integer = Math.Max(0, CInt(baseColor.R * 0.8))
        Dim g As Integer = Math.Max(0, CInt(baseColor.G * 0.8))
        Dim b As Integer = Math.Max(0, CInt(baseColor.B * 0.8))
        Return Color.FromArgb(r, g, b)
    End Function

    '===== item show according to the group button selection =============
    Dim panel_width As Integer
    ''' <summary>
    ''' Rebuilds the product tiles for searchType and search_item: disposes the current tiles, runs
    ''' one of four queries chosen by search mode and language, and adds one rounded panel per row
    ''' with an optional image, the product name and the VAT-inclusive price. Result columns are
    ''' used by position: 0 barcode, 1 name, 2 cost, 3 sale price, 5 image, 6 VAT rate.
    ''' </summary>
    Private Sub sub_button()

        Dim tile_y As Integer = 10
        Dim tile_x As Integer = 5

        ' Captured once so every row break in the loop below uses the same width.
        panel_width = itemPanel.Width
        If language = "AR" Then
            tile_y = 10
            ' Arabic rows start at the right edge, e.g. panel width 500 and item_width 100 put the
            ' first tile at x = 395.
            tile_x = panel_width - item_width - 5
        Else

            tile_y = 10
            tile_x = 5

        End If

        ' Tiles are disposed from the last index down, because a disposed control leaves its
        ' parent's Controls collection and forward indexes would skip entries.
        For k As Integer = itemPanel.Controls.Count - 1 To 0 Step -1
            DisposeItemTile(itemPanel.Controls(k))
        Next
        itemPanel.Controls.Clear() ' remove existing buttons
        ' Tiles wrap into rows within the panel width, so only vertical scrolling is needed.
        itemPanel.HorizontalScroll.Enabled = False ' Disable horizontal scroll
        itemPanel.HorizontalScroll.Visible = False ' Disable horizontal scrollbar visibility
        itemPanel.AutoScroll = True   ' enable if needed

        ' Doubling single quotes keeps text such as Kid's Wear inside the N'...' literal as Kid''s
        ' Wear.
        Dim safe_item As String = Replace(search_item, "'", "''")

        ' Product mode matches the name anywhere with LIKE '%text%'; every other mode requires an
        ' exact category match.
        If (searchType = "Product") Then
            If (language = "AR") Then
                ' The filter is qualified with "a" because Category_master and Product_images are
                ' joined in; the left join keeps products without an image, whose image column is
                ' then DBNull.
                obj.gettable("SELECT a.barcode, [product_name_ar],[cost] ,[sale_price] ,[wholesale_price] ,image,[VAT_CGST_Rate]" +
                                     " FROM product_master_quick_search A" +
                                     " INNER JOIN Category_master B ON A.Category=B.id" +
                                     " left outer join [Product_images] c on a.ProductId=c.ProductId" +
                                     " where item_type='Button View' and product_name_AR LIKE N'%" + safe_item + "%' and " + GetCompanyBranchFilter("a") + " order by product_name_ar asc ")
            Else
                obj.gettable("SELECT a.barcode, [product_name_en],[cost] ,[sale_price] ,[wholesale_price] ,image,[VAT_CGST_Rate]" +
                                     " FROM product_master_quick_search A" +
                                     " INNER JOIN Category_master B ON A.Category=B.id" +
                                     " left outer join [Product_images] c on a.ProductId=c.ProductId" +
                                     " where item_type='Button View' and product_name_EN LIKE N'%" + safe_item + "%' and " + GetCompanyBranchFilter("a") + " order by product_name_en asc ")
            End If

        Else
            If (language = "AR") Then
                obj.gettable("SELECT a.barcode, [product_name_ar],[cost] ,[sale_price] ,[wholesale_price] ,image,[VAT_CGST_Rate]" +
                                     " FROM product_master_quick_search A" +
                                     " INNER JOIN Category_master B ON A.Category=B.id" +
                                     " left outer join [Product_images] c on a.ProductId=c.ProductId" +
                                     " where item_type='Button View' and category_ar =N'" + safe_item + "' and " + GetCompanyBranchFilter("a") + " order by product_name_ar asc ")
            Else
                obj.gettable("SELECT a.barcode, [product_name_en],[cost] ,[sale_price] ,[wholesale_price] ,image,[VAT_CGST_Rate]" +
                             " FROM product_master_quick_search A" +
                             " INNER JOIN Category_master B ON A.Category=B.id" +
                             " left outer join [Product_images] c on a.ProductId=c.ProductId" +
                             " where item_type='Button View' and category_en =N'" + safe_item + "' and " + GetCompanyBranchFilter("a") + " order by product_name_en asc ")
            End If
        End If

        If obj.dt.Rows.Count > 0 Then

            For i As Integer = 0 To obj.dt.Rows.Count - 1

                ' Create the panel as a button
                Dim btn As New Guna.UI.WinForms.GunaElipsePanel()
                ' tile_x and tile_y hold what the previous iteration left.
                btn.Location = New Point(tile_x, tile_y)

                ' Fetch sale price and VAT rate
                Dim vatRate As Decimal = CDec(Val(obj.dt.Rows(i)(6).ToString()))
                Dim rate As Decimal
                Dim Saleprice As Decimal

                ' Vouchers listed in parentVouchers_for_purchase_Price show cost; all others show
                ' sale_price. Either value is rounded to three decimals before VAT is added.
                If Class_sharedData.parentVouchers_for_purchase_Price.Contains(Parent_Voucher) Then
                    ' Use cost for purchase-related vouchers
                    rate = CDec(Format(Val(obj.dt.Rows(i)(2).ToString()), "0.000"))
                Else
                    ' Use sale_price for sale-related vouchers
                    rate = CDec(Format(Val(obj.dt.Rows(i)(3).ToString()), "0.000"))
                End If
                ' Adds VAT as a percentage and rounds to two decimals, e.g. rate 10.000 with VAT
                ' 15 gives 10 + 1.5 = 11.50; a missing VAT reads as 0 through Val and leaves the
                ' rate unchanged.
                Saleprice = CDec(Format(rate + (rate * vatRate / 100), "0.00"))

                ' Set properties
                btn.Height = item_height
                btn.Width = item_width
                btn.Radius = item_radius
                btn.BaseColor = item_backcolor
                ' The barcode in Tag is what DynamicItem_Click sends on; the image and both labels
                ' carry the same Tag so a click anywhere on the tile works.
                btn.Tag = obj.dt.Rows(i)(0).ToString()


                ' Adjust panel position
                Dim margin As Integer = 10
                Dim gap As Integer = 10
                If language = "AR" Then
                    ' Arabic layout steps x leftwards by tile width plus margin. It starts a new
                    ' row back at the right edge when too little room is left.
                    If ((tile_x - item_width - (margin + item_width)) <= 5) Then
                        tile_y = tile_y + (item_height + gap)
                        tile_x = panel_width - item_width - 5
                    Else
                        tile_x = tile_x - (item_width + margin)
                    End If
                Else
                    ' Decides where the next tile goes after this one is placed. With panel_width
                    ' 500 and item_width 100, tiles land at x = 5, 115, 225 and 335; then 335 +
                    ' 100 + 110 = 545 reaches 500, so the next tile starts a new row at x = 5.
                    If ((tile_x + item_width + (margin + item_width)) >= panel_width) Then
                        tile_y = tile_y + (item_height + gap)
                        tile_x = 5
                    Else
                        tile_x = tile_x + (item_width + margin)
                    End If
                End If


                ' Add the panel to the itemPanel
                itemPanel.Controls.Add(btn)

                ' optional picture box add to panel
                Dim picHeight As Integer = 25
                Dim imageHeight As Integer
                Dim imageWidth As Integer
                Dim pc As New Guna.UI.WinForms.GunaPictureBox()
                ' A non-empty image column adds a picture box across the top third of the tile,
                ' e.g. CInt(100 / 3) = 33 high for item_height 100, and 10 pixels narrower than
                ' the tile.
                If (IsDBNull(obj.dt.Rows(i)(5)) = False) AndAlso (obj.dt.Rows(i)(5).ToString() <> "") Then
                    pc.Image = Nothing
                    pc.Location = New Point(7, 10)
                    imageHeight = CInt(item_height / 3)
                    imageWidth = (item_width - 10)
                    pc.Height = imageHeight
                    pc.Width = imageWidth
                    pc.Tag = obj.dt.Rows(i)(0).ToString()
                    pc.BaseColor = Color.White

                    ' Data that is not a byte array or not a decodable image is ignored; the
                    ' picture box is still added, just without an image.
                    Try
                        Dim photoAsBytes() As Byte = CType(obj.dt.Rows(i)(5), Byte())
                        Using data As New MemoryStream(photoAsBytes)
                            Using fullImage As System.Drawing.Image = System.Drawing.Image.FromStream(data)
                                ' The thumbnail is a separate 103 by 60 image, so it stays valid
                                ' after the Using blocks dispose the stream and the decoded image;
                                ' its size does not follow the picture box size set above.
                                pc.Image = fullImage.GetThumbnailImage(103, 60, Nothing, IntPtr.Zero)
                            End Using
                        End Using
                    Catch ex As Exception
                    End Try

                    btn.Controls.Add(pc)
                End If

                Dim btn_text As New Guna.UI.WinForms.GunaLabel()
                btn_text.AutoSize = False
                ' imageHeight stays 0 when there is no image, so labelLocate only matters in the
                ' image branch.
                Dim labelLocate As Integer = imageHeight + 10
                If (IsDBNull(obj.dt.Rows(i)(5)) OrElse obj.dt.Rows(i)(5).ToString() = "") Then
                    btn_text.Location = New Point(0, 0)
                    Dim labelHeight As Integer = (item_height - picHeight)
                    btn_text.Size = New Size((item_width - 5), labelHeight)
                Else
                    btn_text.Location = New Point(0, labelLocate)
                    ' With item_height 100, the image is CInt(100/3) = 33 high, so the label
                    ' starts at 43 and is 100 - 43 - 25 = 32 high. Without an image the label is
                    ' 75 high.
                    Dim labelHeight As Integer = (item_height - labelLocate - picHeight)
                    btn_text.Size = New Size((item_width - 5), labelHeight)
                End If

                btn_text.ForeColor = item_fontcolor
                btn_text.Text = obj.dt.Rows(i)(1).ToString()
                btn_text.Tag = obj.dt.Rows(i)(0).ToString()
                btn_text.TextAlign = ContentAlignment.TopCenter
                btn_text.FlatStyle = FlatStyle.Flat
                If Not String.IsNullOrEmpty(item_fontName) AndAlso item_fontsize > 0 Then
                    btn_text.Font = New Font(item_fontName, item_fontsize, item_font_style)
                End If
                btn_text.Name = "a" & i
                btn.Controls.Add(btn_text)
                Dim btn_Sale_Price As New Guna.UI.WinForms.GunaLabel()
                btn_Sale_Price.AutoSize = False
                ' Placed 30 pixels above the tile bottom and 25 high, e.g. y 70 to 95 for
                ' item_height 100, with the text aligned to its bottom.
                btn_Sale_Price.Location = New Point(0, (item_height - 30))
                btn_Sale_Price.Size = New Size((item_width - 5), picHeight)
                btn_Sale_Price.ForeColor = item_fontcolor
                ' CDec of the "0.00" text keeps two decimals, so a price of 11.5 shows as SR :
                ' 11.50.
                btn_Sale_Price.Text = "SR : " & Saleprice
                btn_Sale_Price.TextAlign = ContentAlignment.BottomCenter
                btn_Sale_Price.Tag = obj.dt.Rows(i)(0).ToString()
                btn_Sale_Price.FlatStyle = FlatStyle.Flat
                If Not String.IsNullOrEmpty(item_fontName) AndAlso item_fontsize > 0 Then
                    btn_Sale_Price.Font = New Font(item_fontName, item_fontsize, item_font_style)
                End If
                btn_Sale_Price.Name = "a" & i
                btn.Controls.Add(btn_Sale_Price)

                ' Add click handlers to the panel and all its parts
                AddHandler btn.Click, AddressOf DynamicItem_Click
                AddHandler pc.Click, AddressOf DynamicItem_Click
                AddHandler btn_text.Click, AddressOf DynamicItem_Click
                AddHandler btn_Sale_Price.Click, AddressOf DynamicItem_Click
            Next
        End If

    End Sub
    ''' <summary>
    ''' Disposes a tile tree bottom-up: children first in reverse order, then a picture box's image,
    ''' then the control itself. A font is disposed only when it differs from itemPanel.Font,
    ''' because a control without its own font returns its parent's, which reaches back to the
    ''' panel's shared font.
    ''' </summary>
    Private Sub DisposeItemTile(ctrl As Control)
        For k As Integer = ctrl.Controls.Count - 1 To 0 Step -1
            DisposeItemTile(ctrl.Controls(k))
        Next
        If TypeOf ctrl Is Guna.UI.WinForms.GunaPictureBox Then
            Dim pic As Guna.UI.WinForms.GunaPictureBox = DirectCast(ctrl, Guna.UI.WinForms.GunaPictureBox)
            If pic.Image IsNot Nothing Then
                Dim img As Image = pic.Image
                ' The image is detached before disposal so the picture box never holds a disposed
                ' image.
                pic.Image = Nothing
                img.Dispose()
            End If
        End If
        Dim ownFont As Font = If(ctrl.Font IsNot itemPanel.Font, ctrl.Font, Nothing)
        ctrl.Dispose()
        If ownFont IsNot Nothing Then ownFont.Dispose()
    End Sub
    ' Event handler that works for any of our item buttons
    Private Sub DynamicItem_Click(sender As Object, e As EventArgs)
        ' Find which control was clicked
        Dim clickedBarcode As String = ""

        ' The sender is whichever part of the tile was clicked, each carrying the barcode in Tag;
        ' any other sender leaves the barcode empty and nothing happens.
        If TypeOf sender Is Guna.UI.WinForms.GunaElipsePanel Then
            clickedBarcode = DirectCast(sender, Guna.UI.WinForms.GunaElipsePanel).Tag.ToString()
        ElseIf TypeOf sender Is Guna.UI.WinForms.GunaPictureBox Then
            clickedBarcode = DirectCast(sender, Guna.UI.WinForms.GunaPictureBox).Tag.ToString()
        ElseIf TypeOf sender Is Guna.UI.WinForms.GunaLabel Then
            clickedBarcode = DirectCast(sender, Guna.UI.WinForms.GunaLabel).Tag.ToString()
        End If

        ' Process the click if we found a valid barcode
        If Not String.IsNullOrEmpty(clickedBarcode) Then

            ' Set barcode and fetch product details
            If voucherForm IsNot Nothing AndAlso voucherForm.Created AndAlso Not voucherForm.IsDisposed Then
                ' The product goes to voucherForm only while that form is created and not
                ' disposed; otherwise the click has no effect.
                voucherForm.barcode_number = clickedBarcode
                voucherForm.getProductDetails()
            End If

        End If
    End Sub
    Private Sub SideButtonFlowLayoutPanel_Paint(sender As Object, e As PaintEventArgs) Handles SideButtonFlowLayoutPanel.Paint

    End Sub

    Private Sub itemPanel_Paint(sender As Object, e As PaintEventArgs) Handles itemPanel.Paint

    End Sub

    Private Sub Exitbtn_Click(sender As Object, e As EventArgs) Handles Exitbtn.Click
        Close()
    End Sub
End Class
