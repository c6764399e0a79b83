' Builds and prints a menu list for a receipt printer. Company header details, the printer to use
' and the grouped menu items are loaded from the database into this object's properties, then a
' PrintDocument draws them with GDI+. Print runs the loaders in order, sets paper size and column
' widths for 80mm or 50mm paper from the printer type, then either opens a preview whose print
' button lets the user choose a printer or prints directly. Pagination state in private fields is
' reset in BeginPrint and advanced across PrintPage calls, so a page can stop mid-group and the
' next page resumes at the same item. The header and footer helpers read currentPage to choose
' between the full first-page header and a compact continuation header.
Imports System.Drawing.Printing

''' <summary>
''' Callers set the filter and display properties before calling Print. Print reloads company,
''' printer and menu data itself on each call, so Groups is rebuilt every time.
''' </summary>
Public Class ClassPrintMenuList

    ' ============================================================
    '   Shared Properties
    ' ============================================================

    Public Property OwnerForm As Form = Nothing
    ''' <summary>
    ''' The constructor fills this from shared data. GetCompanyBranchFilter re-reads shared data
    ''' when it is empty, and LoadCompanyDetails falls back to the shared company id.
    ''' </summary>
    Public Property CompanyId As String = ""
    Public Property BranchId As String = ""
    ''' <summary>
    ''' Compared case-insensitively with "AR" to switch to the Arabic layout; any other value gives
    ''' the English layout.
    ''' </summary>
    Public Property Language As String = "EN"
    ''' <summary>
    ''' LoadPrinterSettings fills this and PrinterType only while they are empty, so a value the
    ''' caller sets before Print is kept.
    ''' </summary>
    Public Property PrinterName As String = ""
    Public Property PrinterType As String = ""
    ''' <summary>
    ''' "Display" opens a preview and "Print" sends straight to the printer. Print overwrites this
    ''' from its isPreview argument.
    ''' </summary>
    Public Property PrintMode As String = "Display"
    ''' <summary>
    ''' When True, LoadMenuData adds the group's tax percentage to each base price. It is read at
    ''' load time, so changing it after loading has no effect until the next load.
    ''' </summary>
    Public Property IncludeTaxInPrice As Boolean = True
    ''' <summary>
    ''' When True, only items whose status is '1' or null are kept.
    ''' </summary>
    Public Property OnlyActiveItems As Boolean = True

    ' ============================================================
    '   Properties for Company Details
    ' ============================================================

    Public Property CompanyNameEn As String = ""
    Public Property CompanyNameAr As String = ""
    Public Property CompanyPhone As String = ""
    Public Property CompanyTaxNo As String = ""
    ''' <summary>
    ''' Taken from ClassCompanyDetails or, failing that, built from the company_profile logo bytes.
    ''' It is drawn only on the first page.
    ''' </summary>
    Public Property CompanyLogo As Image = Nothing

    ' ============================================================
    '   Menu Data Collections
    ' ============================================================

    ''' <summary>
    ''' Represents a group with its menu items
    ''' </summary>
    Public Class MenuGroup
        ''' <summary>
        ''' GroupId is the key used to merge rows of the flat query result into one group.
        ''' ButtonPosition is 999999 when the database value is null.
        ''' </summary>
        Public Property GroupId As String = ""
        Public Property GroupNameEn As String = ""
        Public Property GroupNameAr As String = ""
        Public Property ButtonPosition As Integer = 0
        ''' <summary>
        ''' Items are in query order: by item button position, then English name, then menu row id.
        ''' </summary>
        Public Property Items As New List(Of MenuItemEntry)()
    End Class

    ''' <summary>
    ''' Represents a single menu item
    ''' </summary>
    Public Class MenuItemEntry
        ''' <summary>
        ''' There is one entry per joined item_menu row. An item with several variations yields
        ''' several entries that share ItemId, and an item with none yields one entry with empty
        ''' variation and unit and a zero price.
        ''' </summary>
        Public Property ItemId As String = ""
        Public Property ItemNameEn As String = ""
        Public Property ItemNameAr As String = ""
        Public Property Description As String = ""
        Public Property Variation As String = ""
        Public Property Unit As String = ""
        Public Property BasePrice As Decimal = 0D
        Public Property TaxPercentage As Decimal = 0D
        ''' <summary>
        ''' FinalPrice is the value that gets printed. It is BasePrice rounded to two places, with
        ''' tax added only when IncludeTaxInPrice is on and TaxPercentage is above zero.
        ''' </summary>
        Public Property FinalPrice As Decimal = 0D
        Public Property ButtonPosition As Integer = 0
    End Class

    ''' <summary>
    ''' Groups keep the order in which they first appear in the query result, which follows group
    ''' button position and then English group name.
    ''' </summary>
    Public Property Groups As New List(Of MenuGroup)()

    ' ============================================================
    '   Private fields
    ' ============================================================

    ' Dynamic print width (285 for 80mm paper, 180 for 50mm paper)
    Private activePrintWidth As Integer = 285
    ''' <summary>
    ''' Horizontal offset of every drawn element. The table spans from here to leftMargin plus
    ''' activePrintWidth.
    ''' </summary>
    Private Const leftMargin As Integer = 4

    ' Print state for pagination
    Private currentGroupIndex As Integer = 0
    ''' <summary>
    ''' Index of the next item to draw within the current group. It is kept between PrintPage calls
    ''' so a page break resumes at the same item. It also drives the serial number, which therefore
    ''' keeps counting across pages within one group.
    ''' </summary>
    Private currentItemIndex As Integer = 0
    ''' <summary>
    ''' The header and footer helpers read this to choose the first-page header and to print the
    ''' page number.
    ''' </summary>
    Private currentPage As Integer = 1
    ''' <summary>
    ''' True when the next thing to draw is a group title and column header row. It is set again
    ''' after a page break, so a group split across pages repeats its header on the new page.
    ''' </summary>
    Private drawGroupHeaderPending As Boolean = True

    ' ============================================================
    '   Initialize
    ' ============================================================

    Public Sub New()
        ' Copies company, branch and language from shared data.
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Overwrites CompanyId, BranchId and Language unconditionally, so any values a caller set are
    ''' lost if this runs again.
    ''' </summary>
    Public Sub InitializeSharedData()
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        Language = Class_sharedData.Language
    End Sub

    ''' <summary>
    ''' Get company/branch filter SQL
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        ' Shared data is re-read only when CompanyId is empty. The returned filter comes from
        ' Class_db_selection with the given alias; CompanyId itself is not passed to it.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return RALDANO.Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Load company details
    ''' </summary>
    Public Sub LoadCompanyDetails()
        ' Determine company ID - use shared data or the passed-in value
        Dim cId As Integer = CInt(Val(CompanyId))
        ' Val reads leading digits and returns 0 for empty or non-numeric text. An empty CompanyId
        ' therefore falls back to the shared company id, and then to 1 if that is not positive
        ' either. For example "" gives 0, then a shared "3" gives 3.
        If cId <= 0 Then cId = CInt(Val(Class_sharedData.company_id))
        If cId <= 0 Then cId = 1

        ' Each field is copied only when non-empty, so empty details leave earlier property values
        ' in place. Any exception skips the remaining fields and keeps what was already set.
        Try
            Dim companyDetails As New ClassCompanyDetails()
            companyDetails.Load(cId)

            ' Populate the public properties
            If Not String.IsNullOrEmpty(companyDetails.CompanyNameEN) Then
                CompanyNameEn = companyDetails.CompanyNameEN.Trim()
            End If
            If Not String.IsNullOrEmpty(companyDetails.CompanyNameAR) Then
                CompanyNameAr = companyDetails.CompanyNameAR.Trim()
            End If
            If Not String.IsNullOrEmpty(companyDetails.TaxNo) Then
                CompanyTaxNo = companyDetails.TaxNo.Trim()
            End If
            If Not String.IsNullOrEmpty(companyDetails.MobileNo) Then
                ' The mobile number takes precedence; the landline is used only when the mobile
                ' number is empty.
                CompanyPhone = companyDetails.MobileNo.Trim()
            ElseIf Not String.IsNullOrEmpty(companyDetails.LandLineNo) Then
                CompanyPhone = companyDetails.LandLineNo.Trim()
            End If
            If companyDetails.Logo IsNot Nothing Then
                CompanyLogo = companyDetails.Logo
            End If
        Catch
            ' Fall back to defaults already in properties
        End Try

        ' If no company name was found, try company_profile as fallback
        If String.IsNullOrEmpty(CompanyNameEn) AndAlso String.IsNullOrEmpty(CompanyNameAr) Then
            ' Runs only when both names are still empty and reads the first company_profile row
            ' directly. Unlike the first path, it overwrites name, tax and phone even with empty
            ' text. ISNULL in the query turns null columns into empty strings.
            Try
                Dim classCon As New Class1()
                Dim sql As String = "SELECT TOP 1 ISNULL(company_name_en, '') AS company_name_en, " &
                                    "ISNULL(company_name_ar, '') AS company_name_ar, " &
                                    "ISNULL(tax_no, '') AS tax_no, " &
                                    "ISNULL(Mob_no, '') AS Mob_no, " &
                                    "ISNULL(Lan_no, '') AS Lan_no, " &
                                    "logo FROM company_profile"
                classCon.gettable(sql)
                If classCon.dt IsNot Nothing AndAlso classCon.dt.Rows.Count > 0 Then
                    Dim row As DataRow = classCon.dt.Rows(0)
                    CompanyNameEn = row("company_name_en").ToString().Trim()
                    CompanyNameAr = row("company_name_ar").ToString().Trim()
                    CompanyTaxNo = row("tax_no").ToString().Trim()
                    ' Same precedence as above: the trimmed mobile number if non-empty, else the
                    ' landline.
                    CompanyPhone = If(Not String.IsNullOrEmpty(row("Mob_no").ToString().Trim()),
                                      row("Mob_no").ToString().Trim(), row("Lan_no").ToString().Trim())
                    ' Load logo if not already loaded
                    If CompanyLogo Is Nothing AndAlso row("logo") IsNot DBNull.Value Then
                        ' A non-null logo column is cast to a byte array. A value of another type
                        ' throws, the empty Catch ends the block, and the fields already set are
                        ' kept.
                        Dim logoBytes As Byte() = CType(row("logo"), Byte())
                        Using ms As New IO.MemoryStream(logoBytes)
                            Using img As Image = Image.FromStream(ms)
                                ' The image is copied into a new Bitmap before the stream and
                                ' source image are disposed, because an Image loaded from a stream
                                ' needs that stream to stay open.
                                CompanyLogo = New Bitmap(img)
                            End Using
                        End Using
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    ' ============================================================
    '   LoadPrinterSettings
    ' ============================================================

    Public Sub LoadPrinterSettings()
        Try
            ' Single quotes are doubled so a computer name containing an apostrophe stays inside
            ' the quoted SQL literal.
            Dim com_name As String = SystemInformation.ComputerName.Replace("'", "''")
            Dim classCon As New Class1()
            ' First lookup: this computer's row, restricted to the current company and branch.
            classCon.gettable("SELECT [receipt_printer1], [Printer_type] FROM [printer_settings] WHERE system_name ='" & com_name & "' AND " & GetCompanyBranchFilter(""))
            If classCon.dt IsNot Nothing AndAlso classCon.dt.Rows.Count > 0 Then
                If String.IsNullOrEmpty(PrinterName) Then
                    PrinterName = classCon.dt.Rows(0)("receipt_printer1").ToString().Trim()
                End If
                If String.IsNullOrEmpty(PrinterType) Then
                    PrinterType = classCon.dt.Rows(0)("Printer_type").ToString().Trim()
                End If
            End If

            ' Second lookup drops the company/branch filter. It fills whichever of name or type is
            ' still empty from a row for this computer.
            If String.IsNullOrEmpty(PrinterName) OrElse String.IsNullOrEmpty(PrinterType) Then
                classCon.gettable("SELECT [receipt_printer1], [Printer_type] FROM [printer_settings] WHERE system_name ='" & com_name & "'")
                If classCon.dt IsNot Nothing AndAlso classCon.dt.Rows.Count > 0 Then
                    If String.IsNullOrEmpty(PrinterName) Then
                        PrinterName = classCon.dt.Rows(0)("receipt_printer1").ToString().Trim()
                    End If
                    If String.IsNullOrEmpty(PrinterType) Then
                        PrinterType = classCon.dt.Rows(0)("Printer_type").ToString().Trim()
                    End If
                End If
            End If

            ' Last resort for the printer name only, from Computer_settings. PrinterType can stay
            ' empty here, which later selects the 80mm layout.
            If String.IsNullOrEmpty(PrinterName) Then
                classCon.gettable("SELECT reciept_printer FROM [Computer_settings] WHERE system_name ='" & com_name & "'")
                If classCon.dt IsNot Nothing AndAlso classCon.dt.Rows.Count > 0 Then
                    PrinterName = classCon.dt.Rows(0)("reciept_printer").ToString().Trim()
                End If
            End If
        Catch
        End Try
    End Sub

    ' Helper to check if printer is 50mm
    Private Function Is50mmReceipt() As Boolean
        ' An empty type means 80mm. Otherwise, type text containing "50" anywhere, in any case,
        ' selects the 50mm layout; for example "Thermal 50mm" returns True.
        If String.IsNullOrEmpty(PrinterType) Then Return False
        Return PrinterType.IndexOf("50", System.StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ' ============================================================
    '   LoadMenuData
    ' ============================================================

    Public Sub LoadMenuData()
        ' Groups is cleared first, so a query that returns no rows leaves it empty and Print shows
        ' its no-data message.
        Groups.Clear()

        Dim classCon As New Class1()

        ' Inactive items are filtered out unless OnlyActiveItems is False; a null status counts as
        ' active.
        Dim statusFilter As String = If(OnlyActiveItems, "AND (A.status = '1' OR A.status IS NULL) ", "")

        ' Null button positions become 999999, so unpositioned groups and items sort after
        ' positioned ones. The item_menu join is a LEFT JOIN: each menu row gives one result row,
        ' and items with no menu row still appear once with empty variation and zero price. Tax
        ' comes from the group's tax id, not the item's.
        Dim sCommand As String = "SELECT " &
      "  B.id AS group_id, " &
      "  ISNULL(B.Group_name_en, '') AS group_name_en, " &
      "  ISNULL(B.Group_name_ar, '') AS group_name_ar, " &
      "  ISNULL(B.button_position, 999999) AS group_pos, " &
      "  A.id AS item_id, " &
      "  ISNULL(A.item_name_EN, '') AS item_name_en, " &
      "  ISNULL(A.item_name_AR, '') AS item_name_ar, " &
      "  ISNULL(A.description, '') AS item_desc, " &
      "  ISNULL(A.button_position, 999999) AS item_pos, " &
      "  ISNULL(M.variation, '') AS variation, " &
      "  ISNULL(M.unit, '') AS unit, " &
      "  ISNULL(M.sale_price, 0) AS sale_price, " &
      "  ISNULL(T.tax_percentage, 0) AS tax_percentage " &
      "FROM [item_master] A " &
      "INNER JOIN [Item_group_master] B ON A.[group_id] = B.[id] " &
      "LEFT JOIN [item_menu] M ON M.[parrent_item] = A.[id] AND " & GetCompanyBranchFilter("M") & " " &
      "LEFT JOIN [tax_master] T ON B.[vat_cgst_tax_id] = T.[id] " &
      "WHERE " & GetCompanyBranchFilter("A") & " " & statusFilter &
      "ORDER BY ISNULL(B.button_position, 999999) ASC, B.Group_name_en ASC, ISNULL(A.button_position, 999999) ASC, A.item_name_EN ASC, M.itemId ASC"

        classCon.gettable(sCommand)

        ' If there are no rows, or dt is Nothing, the method returns with Groups empty.
        If classCon.dt Is Nothing OrElse classCon.dt.Rows.Count = 0 Then Return

        ' Process the flat result set into groups and items
        Dim groupDict As New Dictionary(Of String, MenuGroup)()
        ' The dictionary maps each group id to its MenuGroup, so later rows of a group are added
        ' to it. The group's names and position come from the first row seen.
        For Each row As DataRow In classCon.dt.Rows
            Dim gId As String = row("group_id").ToString().Trim()

            If Not groupDict.ContainsKey(gId) Then
                Dim grp As New MenuGroup() With {
                    .GroupId = gId,
                    .GroupNameEn = row("group_name_en").ToString().Trim(),
                    .GroupNameAr = row("group_name_ar").ToString().Trim(),
                    .ButtonPosition = CInt(Val(row("group_pos").ToString()))
                }
                groupDict(gId) = grp
                Groups.Add(grp)
            End If

            ' Calculate final price with or without tax
            Dim basePrice As Decimal = 0D
            ' TryParse leaves the value at zero when the text does not parse; it parses with the
            ' current culture.
            Decimal.TryParse(row("sale_price").ToString(), basePrice)
            Dim taxPct As Decimal = 0D
            Decimal.TryParse(row("tax_percentage").ToString(), taxPct)
            Dim finalPrice As Decimal
            ' Example: base 10.00 with tax 15 gives 10 × 1.15 = 11.50. With a tax of 0 or less, or
            ' IncludeTaxInPrice off, it prints 10.00. Math.Round on Decimal rounds midpoints to
            ' even, so 2.345 becomes 2.34.
            If IncludeTaxInPrice AndAlso taxPct > 0D Then
                finalPrice = Math.Round(basePrice * (1D + taxPct / 100D), 2)
            Else
                finalPrice = Math.Round(basePrice, 2)
            End If

            Dim mItem As New MenuItemEntry() With {
                .ItemId = row("item_id").ToString().Trim(),
                .ItemNameEn = row("item_name_en").ToString().Trim(),
                .ItemNameAr = row("item_name_ar").ToString().Trim(),
                .Description = row("item_desc").ToString().Trim(),
                .Variation = row("variation").ToString().Trim(),
                .Unit = row("unit").ToString().Trim(),
                .BasePrice = basePrice,
                .TaxPercentage = taxPct,
                .FinalPrice = finalPrice,
                .ButtonPosition = CInt(Val(row("item_pos").ToString()))
            }
            ' Items are appended in result order, which the query sorts within each group.
            groupDict(gId).Items.Add(mItem)
        Next
    End Sub

    ' ============================================================
    '   MAIN  Print
    ' ============================================================
    Public Sub Print(Optional ByVal isPreview As Boolean = True)
        Try
            ' PrintMode is set from the argument, so any value set on the property beforehand is
            ' ignored.
            Me.PrintMode = If(isPreview, "Display", "Print")

            ' ----------------------------------------
            '  Step 1: Load company details (logo, name, etc.)
            ' ----------------------------------------
            LoadCompanyDetails()

            ' ----------------------------------------
            '  Step 2: Load printer settings
            ' ----------------------------------------
            LoadPrinterSettings()

            ' ----------------------------------------
            '  Step 3: Load menu data from DB
            ' ----------------------------------------
            LoadMenuData()

            ' Checked after loading. The message is in Arabic when Language is "AR", otherwise
            ' English, and nothing is printed.
            If Groups.Count = 0 Then
                Dim noDataMsg As String = If(String.Equals(Language, "AR", StringComparison.OrdinalIgnoreCase),
                    "لا توجد أصناف لعرضها في قائمة الطعام.", "No menu items found to display.")
                MessageBox.Show(noDataMsg, "Menu List", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' ----------------------------------------
            '  Step 4: Create PrintDocument
            ' ----------------------------------------
            Dim pd As New PrintDocument()
            pd.DocumentName = "Menu List"
            ' With no stored printer name, the PrintDocument keeps the system default printer.
            If Not String.IsNullOrEmpty(PrinterName) Then
                pd.PrinterSettings.PrinterName = PrinterName
            End If

            ' ----------------------------------------
            '  Step 5: Handle printer selection / preview
            ' ----------------------------------------
            If Me.PrintMode = "Display" Then
                ' In preview mode, an unknown or unavailable printer name is replaced by default
                ' settings so the preview can still render.
                If Not pd.PrinterSettings.IsValid Then
                    pd.PrinterSettings = New PrinterSettings()
                End If
            Else
                ' In print mode, the user picks a printer when none is stored or the stored one is
                ' invalid. Cancelling the dialog returns without printing. The chosen name is kept
                ' in PrinterName on this object.
                If String.IsNullOrEmpty(PrinterName) OrElse Not pd.PrinterSettings.IsValid Then
                    Using printDlg As New PrintDialog()
                        printDlg.Document = pd
                        If printDlg.ShowDialog(OwnerForm) = DialogResult.OK Then
                            PrinterName = pd.PrinterSettings.PrinterName
                        Else
                            Return
                        End If
                    End Using
                End If
            End If

            ' ----------------------------------------
            '  Step 6: Setup page
            ' ----------------------------------------
            Dim use50mm As Boolean = Is50mmReceipt()
            ' The width must be set before printing starts, because PrintPage reads
            ' activePrintWidth for every page.
            activePrintWidth = If(use50mm, 180, 285)
            ' Margins are in hundredths of an inch. The drawing code uses its own fixed offsets of
            ' 4 and 8, which match these values.
            pd.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(4, 4, 8, 8)
            Dim ps As PaperSize = pd.DefaultPageSettings.PaperSize
            If use50mm Then
                ' Paper is replaced only when the current size is larger than a receipt roll.
                ' PaperSize is in hundredths of an inch, so 197 by 1169 is about 50mm wide and 300
                ' by 1169 about 76mm.
                If ps.Width > 230 OrElse ps.Height > 1200 Then
                    pd.DefaultPageSettings.PaperSize = New PaperSize("Receipt50mm", 197, 1169)
                End If
            Else
                If ps.Width > 350 OrElse ps.Height > 1200 Then
                    pd.DefaultPageSettings.PaperSize = New PaperSize("Receipt80mm", 300, 1169)
                End If
            End If

            ' BeginPrint resets the pagination fields, so each preview render and each later print
            ' starts again from the first group.
            AddHandler pd.BeginPrint, AddressOf PrintDocument_BeginPrint
            AddHandler pd.PrintPage, AddressOf PrintDocument_PrintPage

            ' ----------------------------------------
            '  Step 7: Print or Preview
            ' ----------------------------------------
            If Me.PrintMode = "Display" Then
                Using printPrevDlg As New PrintPreviewDialog()
                    printPrevDlg.Document = pd
                    printPrevDlg.WindowState = FormWindowState.Maximized
                    ' A zoom of 1.0 shows the page at full size.
                    printPrevDlg.PrintPreviewControl.Zoom = 1.0

                    ' Replace print button with printer selection
                    Dim printWithChoice As EventHandler = Sub(s, ev)
                                                              ' The handler reuses the same PrintDocument, so its
                                                              ' paper size and event handlers carry over. pd.Print
                                                              ' fires BeginPrint again, which restarts pagination.
                                                              Using printDlg As New PrintDialog()
                                                                  printDlg.Document = pd
                                                                  printDlg.UseEXDialog = True
                                                                  If printDlg.ShowDialog(printPrevDlg) = DialogResult.OK Then
                                                                      PrinterName = pd.PrinterSettings.PrinterName
                                                                      pd.Print()
                                                                  End If
                                                              End Using
                                                          End Sub
                    ' Only the first ToolStrip that has items is changed. Its first item is
                    ' treated as the print button and replaced by a button with the same image
                    ' that opens the printer dialog first.
                    For Each ctrl As Control In printPrevDlg.Controls
                        Dim ts As ToolStrip = TryCast(ctrl, ToolStrip)
                        If ts IsNot Nothing AndAlso ts.Items.Count > 0 Then
                            Dim originalPrintButton As ToolStripItem = ts.Items(0)
                            Dim customPrintButton As New ToolStripButton() With {
                                .Image = originalPrintButton.Image,
                                .DisplayStyle = ToolStripItemDisplayStyle.Image,
                                .ToolTipText = "Print (Select Printer)"
                            }
                            AddHandler customPrintButton.Click, printWithChoice
                            ' Removing and inserting at index 0 keeps the new button in the same
                            ' toolbar position.
                            ts.Items.RemoveAt(0)
                            ts.Items.Insert(0, customPrintButton)
                            Exit For
                        End If
                    Next
                    ' Mono's preview has a ToolBar instead; its first button gets the same printer choice.
                    ClassFormControls.HookMonoPreviewPrint(printPrevDlg, Sub() printWithChoice(printPrevDlg, EventArgs.Empty))
                    printPrevDlg.ShowDialog(OwnerForm)
                End Using
            Else
                ' Direct printing goes to the printer from settings or the dialog, without a
                ' preview.
                pd.Print()
            End If

        Catch ex As Exception
            ' LoadCompanyDetails and LoadPrinterSettings swallow their own errors, so exceptions
            ' reaching this message come from LoadMenuData, the dialogs or printing.
            MessageBox.Show("Menu List Print Error: " & ex.Message, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' ============================================================
    '   BeginPrint
    ' ============================================================

    Private Sub PrintDocument_BeginPrint(sender As Object, e As PrintEventArgs)
        ' Runs before the first page of each print or preview pass, so pages are laid out from the
        ' start every time.
        currentGroupIndex = 0
        currentItemIndex = 0
        currentPage = 1
        drawGroupHeaderPending = True
    End Sub

    ' ============================================================
    '   PrintPage - Main pagination and drawing (GDI+)
    ' ============================================================

    Public Sub PrintDocument_PrintPage(sender As Object, e As PrintPageEventArgs)
        ' Each call draws one page. It returns with HasMorePages True at a page break, or False
        ' after the last group. All drawing is offset from marginTop, which grows down the page.
        Dim g As Graphics = e.Graphics

        ' Printer type detection
        Dim use50mm As Boolean = Is50mmReceipt()

        ' Width-based margins (dynamic)
        Dim width As Integer = activePrintWidth
        Dim marginLeft As Integer = leftMargin
        ' marginRight is the right edge used for horizontal lines.
        Dim marginRight As Integer = marginLeft + width
        Dim marginTop As Integer = 8

        ' Page height limit (space reserved for the footer)
        Dim footerReservedSpace As Integer = 24

        Dim pageHeightLimit As Integer
        If e.PageBounds.Height > 0 Then
            ' Reserves 24 units at the bottom for the footer. For example, a page 1169 high gives
            ' a limit of 1145, and the footer is drawn at the limit plus 4.
            pageHeightLimit = e.PageBounds.Height - footerReservedSpace
        Else
            pageHeightLimit = 1050
        End If
        ' A missing or very short page (limit under 400) falls back to 1050, so the loop still
        ' makes progress.
        If pageHeightLimit < 400 Then pageHeightLimit = 1050

        ' Language detection
        Dim isArabic As Boolean = String.Equals(Language, "AR", StringComparison.OrdinalIgnoreCase)

        ' Fonts (compact), brushes and pens
        Using fontCompany As New Font("Arial", If(use50mm, 8.2F, 10F), FontStyle.Bold),
              fontTitle As New Font("Arial", If(use50mm, 8.0F, 9.5F), FontStyle.Bold),
              fontSubTitle As New Font("Arial", If(use50mm, 6.2F, 7.2F), FontStyle.Regular),
              fontGroupHeader As New Font("Arial", If(use50mm, 7.2F, 8.5F), FontStyle.Bold),
              fontSerialBold As New Font("Arial", If(use50mm, 6.2F, 7.0F), FontStyle.Bold),
              fontItemName As New Font("Arial", If(use50mm, 6.5F, 7.5F), FontStyle.Bold),
              fontSerialNumber As New Font("Arial", If(use50mm, 5.8F, 6.8F), FontStyle.Regular),
              fontPrice As New Font("Arial", If(use50mm, 6.8F, 7.8F), FontStyle.Bold),
              fontFooter As New Font("Arial", If(use50mm, 5.8F, 6.8F), FontStyle.Regular),
              brushBlack As New SolidBrush(Color.Black),
              brushMuted As New SolidBrush(Color.FromArgb(80, 80, 80)),
              brushWhite As New SolidBrush(Color.White),
              brushGroupBg As New SolidBrush(Color.FromArgb(35, 35, 35)),
              brushColHeaderBg As New SolidBrush(Color.FromArgb(235, 235, 235)),
              penThick As New Pen(Color.Black, 1.5F),
              penLine As New Pen(Color.Black, 1.0F),
              penLight As New Pen(Color.LightGray, 0.8F)

            ' String formats. NoClip: Mono's printer graphics clip text to a wrongly scaled
            ' layout rectangle and drop it, which leaves the printed page without its rows.
            Dim sfCenter As New StringFormat(StringFormatFlags.NoClip) With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            Dim sfLeft As New StringFormat(StringFormatFlags.NoClip) With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center}
            Dim sfRight As New StringFormat(StringFormatFlags.NoClip) With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
            ' Text in the item column aligns right for Arabic and left otherwise, and is cut with
            ' an ellipsis when it is too long for the column.
            Dim sfDynamicAlign As New StringFormat(StringFormatFlags.NoClip) With {.Alignment = If(isArabic, StringAlignment.Far, StringAlignment.Near), .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}

            ' ----------------------------------------
            '  Draw header (logo + company info + menu title)
            ' ----------------------------------------
            marginTop = DrawReceiptHeader(g, marginLeft, marginTop, width, use50mm, isArabic, fontCompany, fontTitle, fontSubTitle, brushBlack, brushMuted, penThick, sfCenter)

            ' Column widths (dynamic)
            Dim serialWidth As Integer = If(use50mm, 16, 22)
            Dim priceWidth As Integer = If(use50mm, 42, 58)
            ' Example for 80mm English: serial 22 and price 58 leave a name width of 285 − 80 =
            ' 205, giving columns at x = 4, 26 and 231.
            Dim itemNameWidth As Integer = width - serialWidth - priceWidth

            Dim col1X As Integer, col2X As Integer, col3X As Integer
            ' Arabic mirrors the columns, with price on the left and serial on the right. For 80mm
            ' that puts price at x = 4, the name at 62 and the serial at 267, ending at 289 like
            ' the English layout.
            If isArabic Then
                col3X = marginLeft
                col2X = col3X + priceWidth
                col1X = col2X + itemNameWidth
            Else
                col1X = marginLeft
                col2X = col1X + serialWidth
                col3X = col2X + itemNameWidth
            End If

            ' ----------------------------------------
            '  Pagination Loop (iterates through groups and items)
            ' ----------------------------------------
            While currentGroupIndex < Groups.Count
                ' The loop resumes from the group and item indexes saved by the previous page.
                Dim grp As MenuGroup = Groups(currentGroupIndex)

                ' Groups with no items are skipped without drawing a header.
                If grp.Items.Count = 0 Then
                    currentGroupIndex += 1
                    currentItemIndex = 0
                    drawGroupHeaderPending = True
                    Continue While
                End If

                ' Row definitions (compact)
                Dim groupHeaderRowH As Integer = If(use50mm, 17, 20)
                Dim tableHeaderRowH As Integer = If(use50mm, 14, 16)
                ' Used only in the fit check below; actual rows may be shorter.
                Dim firstRowH As Integer = If(use50mm, 24, 28)

                ' Check if we can fit at least the group header, table header and one row
                If drawGroupHeaderPending AndAlso (marginTop + groupHeaderRowH + tableHeaderRowH + firstRowH > pageHeightLimit) Then
                    ' The page ends before the group if its header, the column header and one
                    ' two-line row would not fit (64 units on 80mm, 55 on 50mm). This keeps a
                    ' header from being left alone at the bottom. The footer shows the page number
                    ' before it is incremented.
                    DrawReceiptFooter(g, marginLeft, pageHeightLimit + 4, width, isArabic, fontFooter, brushMuted, penLine, sfLeft, sfRight)
                    currentPage += 1
                    e.HasMorePages = True
                    Return
                End If

                ' ----- Group Header -----
                If drawGroupHeaderPending Then
                    ' The group title joins both names with the primary language first, e.g.
                    ' "Drinks | X" in English mode.
                    Dim grpTitle As String = FormatBilingualText(grp.GroupNameEn, grp.GroupNameAr, isArabic)
                    g.FillRectangle(brushGroupBg, New Rectangle(marginLeft, marginTop, width, groupHeaderRowH))
                    Dim sfGroupText As New StringFormat(StringFormatFlags.NoClip) With {
                        .Alignment = If(isArabic, StringAlignment.Far, StringAlignment.Near),
                        .LineAlignment = StringAlignment.Center,
                        .Trimming = StringTrimming.EllipsisCharacter
                    }
                    g.DrawString(grpTitle, fontGroupHeader, brushWhite, New Rectangle(marginLeft + 3, marginTop, width - 6, groupHeaderRowH), sfGroupText)
                    marginTop += groupHeaderRowH

                    ' ----- Table Column Headers -----
                    g.FillRectangle(brushColHeaderBg, New Rectangle(marginLeft, marginTop, width, tableHeaderRowH))
                    ' The line under the column header spans the full table width.
                    g.DrawLine(penLine, marginLeft, marginTop + tableHeaderRowH, marginRight, marginTop + tableHeaderRowH)

                    Dim serialHeader As String = "#"
                    Dim itemHeader As String = If(isArabic, "الصنف", "Item")
                    Dim priceHeader As String = If(isArabic, "السعر", "Price")

                    g.DrawString(serialHeader, fontSerialBold, brushBlack, New Rectangle(col1X, marginTop, serialWidth, tableHeaderRowH), sfCenter)
                    g.DrawString(itemHeader, fontSerialBold, brushBlack, New Rectangle(col2X + 2, marginTop, itemNameWidth - 4, tableHeaderRowH), sfDynamicAlign)
                    ' Price aligns toward the outer edge: right in English, and left in Arabic,
                    ' where the price column is on the left.
                    g.DrawString(priceHeader, fontSerialBold, brushBlack, New Rectangle(col3X + 1, marginTop, priceWidth - 2, tableHeaderRowH), If(isArabic, sfLeft, sfRight))
                    marginTop += tableHeaderRowH

                    drawGroupHeaderPending = False
                End If

                ' ----- Rows -----
                While currentItemIndex < grp.Items.Count
                    ' The name in the chosen language is primary, falling back to the other
                    ' language's name when it is empty.
                    Dim itm As MenuItemEntry = grp.Items(currentItemIndex)

                    ' Item Texts
                    Dim primaryItmName As String = If(isArabic,
                        If(Not String.IsNullOrEmpty(itm.ItemNameAr), itm.ItemNameAr, itm.ItemNameEn),
                        If(Not String.IsNullOrEmpty(itm.ItemNameEn), itm.ItemNameEn, itm.ItemNameAr))

                    ' The other language's name goes on the second line only when it is non-empty
                    ' and differs, ignoring case, from the primary name.
                    Dim secondaryItmName As String = If(isArabic,
                        itm.ItemNameEn,
                        itm.ItemNameAr)

                    ' Build Variation text
                    Dim variationText As String = BuildVariationText(itm.Variation, itm.Unit)

                    Dim itemTextForSecondLine As String = ""
                    ' Add secondary language name
                    If Not String.IsNullOrEmpty(secondaryItmName) AndAlso Not String.Equals(primaryItmName, secondaryItmName, StringComparison.OrdinalIgnoreCase) Then
                        itemTextForSecondLine = secondaryItmName
                    End If
                    ' Add variation
                    If Not String.IsNullOrEmpty(variationText) Then
                        ' Variation and unit are appended in parentheses. For example, secondary
                        ' name "X" with variation "Large" and unit "Cup" gives "X (Large - Cup)";
                        ' with no secondary name the second line is just "Large - Cup".
                        itemTextForSecondLine = If(String.IsNullOrEmpty(itemTextForSecondLine), variationText, itemTextForSecondLine & " (" & variationText & ")")
                    End If

                    Dim hasSecondLine As Boolean = Not String.IsNullOrEmpty(itemTextForSecondLine)
                    ' Row height is 28 with a second line or 19 without on 80mm, and 24 or 16 on
                    ' 50mm.
                    Dim actualRowH As Integer = If(use50mm, If(hasSecondLine, 24, 16), If(hasSecondLine, 28, 19))

                    ' Page break safety
                    If marginTop + actualRowH > pageHeightLimit Then
                        ' A row that would cross the limit ends the page without being drawn.
                        ' currentItemIndex stays on that row, so the next page starts with it
                        ' after a repeated group header.
                        DrawReceiptFooter(g, marginLeft, pageHeightLimit + 4, width, isArabic, fontFooter, brushMuted, penLine, sfLeft, sfRight)
                        currentPage += 1
                        drawGroupHeaderPending = True
                        e.HasMorePages = True
                        Return
                    End If

                    ' A. Serial Number
                    g.DrawString((currentItemIndex + 1).ToString(), fontSerialNumber, brushMuted, New Rectangle(col1X, marginTop, serialWidth, actualRowH), sfCenter)

                    ' B. Item Name
                    If hasSecondLine Then
                        ' The two lines are stacked inside the row: the primary name at top + 1,
                        ' and the second line starting 14 units down on 80mm (12 on 50mm).
                        Dim primaryH As Integer = If(use50mm, 11, 13)
                        Dim secondaryY As Integer = If(use50mm, 12, 14)
                        Dim secondaryH As Integer = If(use50mm, 10, 12)
                        g.DrawString(primaryItmName, fontItemName, brushBlack, New Rectangle(col2X + 2, marginTop + 1, itemNameWidth - 4, primaryH), sfDynamicAlign)
                        g.DrawString(itemTextForSecondLine, fontSerialNumber, brushMuted, New Rectangle(col2X + 2, marginTop + secondaryY, itemNameWidth - 4, secondaryH), sfDynamicAlign)
                    Else
                        g.DrawString(primaryItmName, fontItemName, brushBlack, New Rectangle(col2X + 2, marginTop, itemNameWidth - 4, actualRowH), sfDynamicAlign)
                    End If

                    ' C. Price
                    Dim priceAmount As Decimal = itm.FinalPrice
                    ' N2 formats with thousands separators and two decimals under the current
                    ' culture; for example 1234.5 becomes "1,234.50" in an English culture.
                    Dim priceVal As String = priceAmount.ToString("N2")
                    g.DrawString(priceVal, fontPrice, brushBlack, New Rectangle(col3X + 1, marginTop, priceWidth - 2, actualRowH), If(isArabic, sfLeft, sfRight))

                    marginTop += actualRowH
                    ' The light line under each row serves as the row separator.
                    g.DrawLine(penLight, marginLeft, marginTop, marginRight, marginTop)

                    ' The index advances only after drawing, so a page break never skips an item.
                    currentItemIndex += 1
                End While

                ' Group Separator
                marginTop += If(use50mm, 4, 6)
                ' After a group's last item, a small gap is added and the next group's header is
                ' made pending.
                currentGroupIndex += 1
                currentItemIndex = 0
                drawGroupHeaderPending = True
            End While

            ' ----------------------------------------
            '  Final Footer
            ' ----------------------------------------
            DrawReceiptFooter(g, marginLeft, marginTop + 4, width, isArabic, fontFooter, brushMuted, penLine, sfLeft, sfRight)

            ' On the last page, the footer follows directly after the content instead of sitting
            ' at the bottom.
            e.HasMorePages = False
        End Using
    End Sub

    ' ============================================================
    '   Header / Footer Drawing Helpers
    ' ============================================================

    ''' <summary>
    ''' Draw company header (logo, name, phone, tax no) and menu title
    ''' </summary>
    Private Function DrawReceiptHeader(g As Graphics, leftX As Integer, y As Integer, w As Integer, use50mm As Boolean,
                                       isArabic As Boolean, fontCompany As Font, fontTitle As Font, fontSubTitle As Font,
                                       brushBlack As Brush, brushMuted As Brush, penThick As Pen,
                                       sfCenter As StringFormat) As Integer
        ' PrintPage advances currentPage before returning for the next page, so this is True only
        ' for the first page of a pass.
        If currentPage = 1 Then
            ' Draw company logo if available
            If CompanyLogo IsNot Nothing Then
                Try
                    Dim logoSize As Integer = If(use50mm, 34, 46)
                    ' The logo is a square centred in the width. For example, at 46 on 80mm: x = 4
                    ' + (285 − 46) \ 2 = 123.
                    Dim logoX As Integer = leftX + (w - logoSize) \ 2
                    g.DrawImage(CompanyLogo, New Rectangle(logoX, y, logoSize, logoSize))
                    ' Any drawing error skips the logo and leaves y unchanged, so the text moves
                    ' up.
                    y += logoSize + 3
                Catch
                    ' Ignore logo drawing errors
                End Try
            End If

            ' Arabic company name
            If Not String.IsNullOrEmpty(CompanyNameAr) Then
                ' The Arabic name is drawn first; the English name follows only when it differs
                ' from it.
                g.DrawString(CompanyNameAr, fontCompany, brushBlack, New Rectangle(leftX, y, w, If(use50mm, 15, 18)), sfCenter)
                y += If(use50mm, 14, 17)
            End If

            ' English company name (if different from Arabic and not empty)
            If Not String.IsNullOrEmpty(CompanyNameEn) AndAlso Not String.Equals(CompanyNameEn, CompanyNameAr, StringComparison.OrdinalIgnoreCase) Then
                g.DrawString(CompanyNameEn, fontCompany, brushBlack, New Rectangle(leftX, y, w, If(use50mm, 14, 16)), sfCenter)
                y += If(use50mm, 13, 16)
            End If

            ' Company phone
            If Not String.IsNullOrEmpty(CompanyPhone) Then
                g.DrawString("Tel: " & CompanyPhone, fontSubTitle, brushMuted, New Rectangle(leftX, y, w, 12), sfCenter)
                y += 12
            End If

            ' Company VAT/Tax number
            If Not String.IsNullOrEmpty(CompanyTaxNo) Then
                g.DrawString("VAT: " & CompanyTaxNo, fontSubTitle, brushMuted, New Rectangle(leftX, y, w, 12), sfCenter)
                y += 12
            End If

            ' Divider line
            y += 3
            ' The title sits between two thick dividers.
            g.DrawLine(penThick, leftX, y, leftX + w, y)
            y += 3

            ' Menu List title (bilingual)
            Dim titleText As String = If(isArabic, "قائمة الطعام - MENU LIST", "MENU LIST - قائمة الطعام")
            g.DrawString(titleText, fontTitle, brushBlack, New Rectangle(leftX, y, w, If(use50mm, 15, 18)), sfCenter)
            y += If(use50mm, 16, 20)

            ' Divider line
            g.DrawLine(penThick, leftX, y, leftX + w, y)
            y += 5
        Else
            ' Compact continuation header for Page 2+
            Dim contText As String = If(isArabic, "قائمة الطعام (تابع)", "MENU LIST (Cont.)")
            ' Later pages get only a small continuation title and a divider, so more rows fit.
            g.DrawString(contText, fontSubTitle, brushMuted, New Rectangle(leftX, y, w, 14), sfCenter)
            y += 15
            g.DrawLine(penThick, leftX, y, leftX + w, y)
            y += 5
        End If

        ' The returned y is where the group and table rows begin.
        Return y
    End Function

    ''' <summary>
    ''' Draws a divider at y and, beneath it, the current time and page number in the two halves of
    ''' the width. It reads currentPage from the field, so callers must call it before incrementing.
    ''' </summary>
    Private Sub DrawReceiptFooter(g As Graphics, leftX As Integer, y As Integer, w As Integer, isArabic As Boolean,
                                  fontFooter As Font, brushMuted As Brush, penDivider As Pen,
                                  sfNear As StringFormat, sfFar As StringFormat)
        ' Divider line
        g.DrawLine(penDivider, leftX, y, leftX + w, y)
        y += 3

        ' Print date and page number
        Dim printDate As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm")
        Dim pageNum As String = If(isArabic, "صفحة " & currentPage, "Page " & currentPage)

        ' The time goes in the left half with near alignment and the page number in the right half
        ' with far alignment, in both languages.
        g.DrawString(printDate, fontFooter, brushMuted, New Rectangle(leftX, y, w \ 2, 14), sfNear)
        g.DrawString(pageNum, fontFooter, brushMuted, New Rectangle(leftX + w \ 2, y, w \ 2, 14), sfFar)
    End Sub

    ''' <summary>
    ''' Format text bilingually. IF Arabic: AR | EN, IF English: EN | AR.
    ''' </summary>
    Private Shared Function FormatBilingualText(enText As String, arText As String, isArabic As Boolean) As String
        ' Example in English mode: "Drinks" with "" returns "Drinks"; "" with Arabic "X" returns
        ' "X"; both set and different returns "Drinks | X".
        Dim primaryText As String = If(isArabic, arText, enText)
        Dim secondaryText As String = If(isArabic, enText, arText)

        If String.IsNullOrEmpty(primaryText) Then Return secondaryText
        ' Names that are equal, ignoring case, print once.
        If String.IsNullOrEmpty(secondaryText) OrElse String.Equals(primaryText, secondaryText, StringComparison.OrdinalIgnoreCase) Then Return primaryText
        Return primaryText & " | " & secondaryText
    End Function

    ''' <summary>
    ''' Build combined variation text from variation and unit
    ''' </summary>
    Private Shared Function BuildVariationText(variation As String, unit As String) As String
        ' Example: "Large" and "Cup" give "Large - Cup". If only one is present it is returned
        ' alone; if neither is, the result is an empty string.
        If Not String.IsNullOrEmpty(variation) AndAlso Not String.IsNullOrEmpty(unit) Then
            Return variation & " - " & unit
        ElseIf Not String.IsNullOrEmpty(variation) Then
            Return variation
        ElseIf Not String.IsNullOrEmpty(unit) Then
            Return unit
        End If
        Return ""
    End Function

End Class
