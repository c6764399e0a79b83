' Prints one product label with a Code 128 barcode. SetupPrintDocument sizes the page and picks
' the printer. PrintBarcode, run for each page, draws the text lines and then the barcode. Both
' first call BarcodeSettings, which reloads from the database, into public fields, the label size,
' each field's vertical position and font size, the printer name and the company name, choosing
' Arabic or English columns by the language field. The caller sets selectedItemId or
' selectedBarcode, the price and expiry flags and, optionally, compnametxt before printing. All
' queries go through the one obj instance, so each result in obj.dt replaces the previous one and
' later steps read whatever the last query left there.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Drawing.Drawing2D
Public Class ClassPrint_Barcode
    ''' <summary>
    ''' Every gettable call below refills obj.dt, so a read of obj.dt refers to the most recent
    ''' query made through this instance.
    ''' </summary>
    Private obj As New Class1
    ''' <summary>
    ''' Session identifiers copied from Class_sharedData; an empty CompanyId is the test
    ''' GetCompanyBranchFilter and BarcodeSettings use to reload them.
    ''' </summary>
    Private UserId As String = ""
    Private CompanyId As String = ""
    Private BranchId As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Returns the company/branch filter appended to every settings and product query, reloading
    ''' session data first when CompanyId is still empty.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Copies the identifiers and the language from Class_sharedData; language decides which name
    ''' and position columns BarcodeSettings and PrintBarcode read, so it must be set before either
    ''' runs.
    ''' </summary>
    Public Sub InitializeSharedData()
        UserId = CStr(Class_sharedData.UserId)
        CompanyId = CStr(Class_sharedData.company_id)
        BranchId = CStr(Class_sharedData.branch_id)
        language = Class_sharedData.Language
    End Sub
    Public Sub New()
        InitializeSharedData()
    End Sub

    Public language As String = ""
    Public compnametxt As String = "" ' Set this variable as per your application's logic
    ''' <summary>
    ''' Raw label size text from barcode_settings.lebel_size; SetupPrintDocument and PrintBarcode
    ''' normalise it and match it against the same list of sizes, so a size added to one list needs
    ''' adding to the other.
    ''' </summary>
    Public label_size_text As String = ""

    ''' <summary>
    ''' Vertical offsets of the text lines, used as the Y of each drawing rectangle in the Graphics'
    ''' default page units; Val turns a blank or non-numeric column into 0, which puts that line at
    ''' the top edge.
    ''' </summary>
    Public comp_name_location As Integer = 0
    Public price_location As Integer = 0
    Public barcode_no_location As Integer = 0
    Public product_name_location As Integer = 0
    Public expire_location As Integer = 0
    ''' <summary>
    ''' Barcode top offset in centimetres, converted with CentimetersToPixels at draw time, e.g. 1.2
    ''' at 300 dpi gives 141.7, drawn at 142 pixels.
    ''' </summary>
    Public barcode_location As Decimal = 0

    ''' <summary>
    ''' Sizes in points for the bold Arial fonts built in PrintBarcode; 10 stays in place when no
    ''' settings row exists for a field.
    ''' </summary>
    Public comp_name_font As Integer = 10
    Public price_font As Integer = 10
    Public barcode_no_font As Integer = 10
    Public product_name_font As Integer = 10
    Public expire_font As Integer = 10

    ''' <summary>
    ''' pricecombo_Checked prints the plain sale price and wins when both flags are set;
    ''' price_with_vat_Checked adds the VAT rate; with neither set, no price and no currency symbol
    ''' are drawn.
    ''' </summary>
    Public pricecombo_Checked As Boolean = False
    Public price_with_vat_Checked As Boolean = False
    Public expire_date_check_Checked As Boolean = False
    Public expire_date_text As String = ""

    ' Variables accessible from CustomPrintDialog
    Public selectedBarcode As String = ""
    Public selectedItemId As String = ""
    ''' <summary>
    ''' Kept across calls; PrintBarcode sets its alignment to Center before drawing, so each text
    ''' line is centred across the page width.
    ''' </summary>
    Private sf As New StringFormat

    ''' <summary>
    ''' Goes centimetres to inches to dots, e.g. 0.5 cm at 300 dpi gives 0.19685 × 300 = 59.06,
    ''' which CInt rounds to 59.
    ''' </summary>
    Private Shared Function CentimetersToPixels(centimeters As Double, dpi As Double) As Integer
        Return CInt(dpi * CentimetersToInches(centimeters))
    End Function
    Private Shared Function CentimetersToInches(d As Double) As Double
        Return d / 2.54
    End Function
    ''' <summary>
    ''' company_name_str holds the full name loaded from the database; company_name is the cut form
    ''' that PrintBarcode prints.
    ''' </summary>
    Public company_name_str As String = ""
    Public company_name As String = ""
    ''' <summary>
    ''' Maximum company name length; 31 is used when the settings column is blank, and 0 or less
    ''' turns the cut in BarcodeSettings off.
    ''' </summary>
    Public company_name_length_str As Decimal = 31
    Public company_name_lang_str As String = ""
    ''' <summary>
    ''' CInt throws on an empty or non-numeric CompanyId, and PrintBarcode's Catch reports it;
    ''' BarcodeSettings, called right after, overwrites company_name_str whenever company_profile
    ''' returns a row.
    ''' </summary>
    Private Sub company_details()

        Dim obj_company = New ClassCompanyDetails
        obj_company.Load(CInt(CompanyId))
        company_name_str = obj_company.CompanyName
    End Sub

    Dim imgPath As String
    Public currency_symbol As Image
    Dim barcodeprinterName As String

    ''' <summary>
    ''' Reloads all label settings on each call. Any exception ends it without a message and leaves
    ''' each field at the value it last reached, so a partly failed load mixes fresh and earlier
    ''' values.
    ''' </summary>
    Public Sub BarcodeSettings()
        Try
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
            ' The printer is chosen per computer name: the first printer_settings row for this
            ' machine and company/branch is used, and with no row barcodeprinterName keeps its
            ' previous value.
            obj.gettable("select  barcode_printer from [printer_settings] where system_name ='" & SystemInformation.ComputerName & "' and " & GetCompanyBranchFilter(""))
            If (obj.dt.Rows.Count > 0) Then
                barcodeprinterName = obj.dt.Rows(0).Item(0).ToString()
            End If
            imgPath = Path.Combine(Application.StartupPath, "sr_symbol.png")
            If File.Exists(imgPath) Then
                ' The earlier symbol is disposed before it is replaced because this method runs on
                ' every setup and every page.
                If currency_symbol IsNot Nothing Then currency_symbol.Dispose()
                currency_symbol = Nothing
                ' Copying into a new Bitmap lets the Using block dispose the image loaded from
                ' file, which releases the lock Image.FromFile holds on sr_symbol.png.
                Using symbolImage As Image = Image.FromFile(imgPath)
                    currency_symbol = New Bitmap(symbolImage)
                End Using
            End If

            ' Column 0 is the name length limit (blank gives 31; Val keeps only a leading number).
            ' Column 1 is the language label the English branch uses to pick which company name
            ' column to show.
            obj.gettable("select company_name_length,company_name_Language FROM [settings] where " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                If (obj.dt.Rows(0).Item(0).ToString()) = "" Then
                    company_name_length_str = 31
                Else
                    company_name_length_str = Val(obj.dt.Rows(0).Item(0).ToString())
                End If
                company_name_lang_str = obj.dt.Rows(0).Item(1).ToString()
            End If

            ' Arabic mode reads the arabic_location and arabic_fonts columns and the Arabic
            ' company name; the expiry row reads the english_* columns in both branches.
            If language = "AR" Then
                obj.gettable("select company_name_AR FROM [company_profile] where id ='" & Replace(CompanyId, "'", "''") & "' ")
                If (obj.dt.Rows.Count > 0) Then
                    company_name_str = (obj.dt.Rows(0).Item(0).ToString())
                End If

                ' Only the 'company name' row carries lebel_size, so label_size_text keeps its
                ' earlier value when that row is missing.
                obj.gettable("select arabic_location,arabic_fonts,lebel_size FROM [barcode_settings] where fields = 'company name' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    comp_name_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    comp_name_font = Val(obj.dt.Rows(0).Item(1).ToString())
                    label_size_text = obj.dt.Rows(0).Item(2).ToString()
                End If

                obj.gettable("select arabic_location,arabic_fonts FROM [barcode_settings] where fields = 'price' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    price_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    price_font = Val(obj.dt.Rows(0).Item(1).ToString())
                End If

                obj.gettable("select arabic_location,arabic_fonts FROM [barcode_settings] where fields = 'barcode number' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    barcode_no_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    barcode_no_font = Val(obj.dt.Rows(0).Item(1).ToString())
                End If

                obj.gettable("select arabic_location,arabic_fonts FROM [barcode_settings] where fields = 'product name' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    product_name_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    product_name_font = Val(obj.dt.Rows(0).Item(1).ToString())
                End If
                obj.gettable("select english_location,english_fonts FROM [barcode_settings] where fields = 'Expire_date' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    expire_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    expire_font = Val(obj.dt.Rows(0).Item(1).ToString())
                End If

                obj.gettable("select arabic_location FROM [barcode_settings] where fields = 'barcode' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    barcode_location = Val(obj.dt.Rows(0).Item(0).ToString())
                End If
            Else
                obj.gettable("select company_name_ar,company_name_EN FROM [company_profile] where id ='" & Replace(CompanyId, "'", "''") & "' ")
                If (obj.dt.Rows.Count > 0) Then
                    ' The Arabic name is used only when the stored language label equals this
                    ' exact literal; any other value, blank included, selects company_name_EN.
                    If (company_name_lang_str = "عربى") Then
                        company_name_str = (obj.dt.Rows(0).Item(0).ToString())
                    Else
                        company_name_str = (obj.dt.Rows(0).Item(1).ToString())
                    End If
                End If

                obj.gettable("select english_location,english_fonts,lebel_size FROM [barcode_settings] where fields = 'company name' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    comp_name_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    comp_name_font = Val(obj.dt.Rows(0).Item(1).ToString())

                    label_size_text = obj.dt.Rows(0).Item(2).ToString()
                End If

                obj.gettable("select english_location,english_fonts FROM [barcode_settings] where fields = 'price' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    price_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    price_font = Val(obj.dt.Rows(0).Item(1).ToString())
                End If

                obj.gettable("select english_location,english_fonts FROM [barcode_settings] where fields = 'barcode number' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    barcode_no_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    barcode_no_font = Val(obj.dt.Rows(0).Item(1).ToString())
                End If

                obj.gettable("select english_location,english_fonts FROM [barcode_settings] where fields = 'product name' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    product_name_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    product_name_font = Val(obj.dt.Rows(0).Item(1).ToString())
                End If
                obj.gettable("select english_location,english_fonts FROM [barcode_settings] where fields = 'Expire_date' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    expire_location = Val(obj.dt.Rows(0).Item(0).ToString())
                    expire_font = Val(obj.dt.Rows(0).Item(1).ToString())
                End If

                obj.gettable("select english_location FROM [barcode_settings] where fields = 'barcode' and " & GetCompanyBranchFilter(""))
                If (obj.dt.Rows.Count > 0) Then
                    barcode_location = Val(obj.dt.Rows(0).Item(0).ToString())
                End If
            End If

            ' A 40-character name with the default limit of 31 keeps its first 31 characters; a
            ' name exactly at the limit passes through whole.
            If Len(company_name_str) >= company_name_length_str And company_name_length_str > 0 Then
                company_name = company_name_str.Substring(0, CInt(company_name_length_str))
            Else
                company_name = company_name_str
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Call before Print: reloads settings, then sets a borderless custom paper size from the label
    ''' size, the configured printer and the copy count.
    ''' </summary>
    Public Sub SetupPrintDocument(printDoc As PrintDocument, copyCount As Integer)
        BarcodeSettings() ' Call to fetch barcode dimensions
        printDoc.PrinterSettings.Collate = True

        ' --- USE DEFAULT (safe) VALUES; DB will override below ---
        Dim labelWidthCm As Integer = 40
        ' The values held are millimetres, as the 3.93701 factor (100 / 25.4) below shows; a blank
        ' or unmatched size keeps the 40 × 20 default.
        Dim labelHeightCm As Integer = 20

        ' --- USE DB VALUES IF AVAILABLE ---
        Dim dbSize As String = label_size_text.Replace("×", "x").Replace("X", "x").Trim().ToLower()

        ' Matching is exact after normalising: × and X become x, only the ends are trimmed and
        ' case is lowered, so '100 X 50 MM' matches but '100x50' without the unit does not.
        If dbSize = "100 x 50 mm" OrElse dbSize = "100x50 mm" OrElse dbSize = "100 x 50" Then
            labelWidthCm = 100 : labelHeightCm = 50
        ElseIf dbSize = "60 x 40 mm" OrElse dbSize = "60x40 mm" OrElse dbSize = "60 x 40" Then
            labelWidthCm = 60 : labelHeightCm = 40
        ElseIf dbSize = "50 x 30 mm" OrElse dbSize = "50x30 mm" OrElse dbSize = "50 x 30" OrElse dbSize = "35 hight x 50 width" Then
            labelWidthCm = 50 : labelHeightCm = 30
        ElseIf dbSize = "50 x 25 mm" OrElse dbSize = "50x25 mm" OrElse dbSize = "50 x 25" OrElse dbSize = "25 hight x 50 width" Then
            labelWidthCm = 50 : labelHeightCm = 25
        ElseIf dbSize = "40 x 20 mm" OrElse dbSize = "40x20 mm" OrElse dbSize = "40 x 20" OrElse dbSize = "20 hight x 40 width" Then
            labelWidthCm = 40 : labelHeightCm = 20
        ElseIf dbSize = "30 x 20 mm" OrElse dbSize = "30x20 mm" OrElse dbSize = "30 x 20" OrElse dbSize = "20 hight x 30 width" Then
            labelWidthCm = 30 : labelHeightCm = 20
        End If

        ' Convert mm to hundredths of inch
        Dim widthHundredthsInches As Integer = CInt(labelWidthCm * 3.93701)
        ' 40 mm × 3.93701 = 157.48, so PaperSize gets 157 hundredths of an inch; 100 mm gives
        ' 393.7, rounded to 394.
        Dim heightHundredthsInches As Integer = CInt(labelHeightCm * 3.93701)

        ' Set custom paper size and margins
        printDoc.DefaultPageSettings.PaperSize = New PaperSize("CustomLabel", widthHundredthsInches, heightHundredthsInches)
        ' Zero margins let the text rectangles start at x = 0 and span the full PageBounds width
        ' used in PrintBarcode.
        printDoc.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)

        ' ---- PRINTER SELECTION ----
        If Not String.IsNullOrEmpty(barcodeprinterName) Then
            ' With no configured printer, the document keeps whatever printer it already targets.
            printDoc.PrinterSettings.PrinterName = barcodeprinterName
        End If

        ' Set number of copies
        If copyCount > 0 Then
            ' A copyCount of 0 or less leaves the copies setting as it was; CShort throws
            ' OverflowException above 32767, and the exception reaches the caller because this
            ' method has no Try.
            printDoc.PrinterSettings.Copies = CShort(copyCount)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes settings, finds the product row, then draws the company name, price, currency
    ''' symbol, barcode text, product name and optional expiry in bold Arial, and finally the
    ''' barcode image in pixel units.
    ''' </summary>
    Public Sub PrintBarcode(e As PrintPageEventArgs)

        Try
            company_details()
            BarcodeSettings()
            Dim compname As String = ""
            Dim compname_char_limit As Integer = 0
            Dim productname As String = ""
            Dim productname_char_limit As Integer = 0
            Dim barcodeNumber As String = selectedBarcode
            If Not String.IsNullOrEmpty(selectedItemId) Then   ' Use ItemId if provided (works for multiple items with same barcode)
                If language = "AR" Then
                    ' Later code reads the product columns by index: 0 barcode, 1 name in the
                    ' current language, 2 sale price, 3 VAT rate, 4 item id. All four queries must
                    ' keep this order.
                    obj.gettable("SELECT [barcode],[product_name_ar],sale_price,VAT_CGST_Rate,itemId from product_master_quick_search where itemId = '" & selectedItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT [barcode],[product_name_en],sale_price,VAT_CGST_Rate,itemId from product_master_quick_search where itemId = '" & selectedItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                End If
            End If
            ' When an item id is given, obj.dt here holds its lookup. Without one, obj.dt still
            ' holds the last BarcodeSettings query, so the inner Else clears it rather than let
            ' settings rows be read as a product.
            If String.IsNullOrEmpty(selectedItemId) OrElse obj.dt.Rows.Count = 0 Then  ' Fallback to barcode lookup if itemId not given or not found
                ' Ensure barcode is not null before assigning
                If Not String.IsNullOrEmpty(barcodeNumber) Then
                    If language = "AR" Then
                        obj.gettable("SELECT [barcode],[product_name_ar],sale_price,VAT_CGST_Rate,itemId from product_master_quick_search where barcode = '" & barcodeNumber.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                    Else
                        obj.gettable("SELECT [barcode],[product_name_en],sale_price,VAT_CGST_Rate,itemId from product_master_quick_search where barcode = '" & barcodeNumber.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                    End If
                Else
                    obj.dt.Clear()
                End If
            End If

            ' With no product row nothing is drawn and no message is shown.
            If obj.dt.Rows.Count > 0 Then

                ' compnametxt, when the caller sets it, replaces the configured company name and
                ' skips the company_name_length_str cut; the per-size limit below still applies.
                If Not String.IsNullOrEmpty(compnametxt) Then
                    compname = compnametxt
                Else
                    compname = company_name
                End If


                productname = obj.dt.Rows(0)(1).ToString()

                Dim dbSize As String = label_size_text.Replace("×", "x").Replace("X", "x").Trim().ToLower()

                ' company name char limit
                If dbSize = "100 x 50 mm" OrElse dbSize = "100x50 mm" OrElse dbSize = "100 x 50" Then
                    compname_char_limit = 60 : productname_char_limit = 60
                ElseIf dbSize = "60 x 40 mm" OrElse dbSize = "60x40 mm" OrElse dbSize = "60 x 40" Then
                    compname_char_limit = 50 : productname_char_limit = 50
                ElseIf dbSize = "50 x 30 mm" OrElse dbSize = "50x30 mm" OrElse dbSize = "50 x 30" OrElse dbSize = "35 hight x 50 width" Then
                    compname_char_limit = 40 : productname_char_limit = 40
                ElseIf dbSize = "50 x 25 mm" OrElse dbSize = "50x25 mm" OrElse dbSize = "50 x 25" OrElse dbSize = "25 hight x 50 width" Then
                    compname_char_limit = 40 : productname_char_limit = 40
                ElseIf dbSize = "40 x 20 mm" OrElse dbSize = "40x20 mm" OrElse dbSize = "40 x 20" OrElse dbSize = "20 hight x 40 width" Then
                    compname_char_limit = 30 : productname_char_limit = 30
                ElseIf dbSize = "30 x 20 mm" OrElse dbSize = "30x20 mm" OrElse dbSize = "30 x 20" OrElse dbSize = "20 hight x 30 width" Then
                    compname_char_limit = 20 : productname_char_limit = 20
                Else
                    compname_char_limit = 40 : productname_char_limit = 40
                End If

                Dim companyNameRect As RectangleF
                Dim priceRect As RectangleF
                Dim productNameRect As RectangleF
                Dim barcodeNumberRect As RectangleF
                Dim expire_RECT As RectangleF

                ' PageBounds is in hundredths of an inch, as is the Graphics' default page unit
                ' when printing, so these rectangles use that unit; each line is 30 units tall.
                Dim availableWidth As Single = e.PageBounds.Width
                ' Adjust the y-coordinate based on the user-specified location
                companyNameRect = New RectangleF(0, comp_name_location, availableWidth, 30)
                priceRect = New RectangleF(0, price_location, availableWidth, 30)
                productNameRect = New RectangleF(0, product_name_location, availableWidth, 30)
                barcodeNumberRect = New RectangleF(0, barcode_no_location, availableWidth, 30)
                expire_RECT = New RectangleF(0, expire_location, availableWidth, 30)

                If compname.Length > compname_char_limit Then
                    compname = compname.Substring(0, compname_char_limit)
                End If
                If productname.Length > productname_char_limit Then
                    productname = productname.Substring(0, productname_char_limit)
                End If


                ' CDec throws on a blank or non-numeric price or VAT rate, which the Catch reports
                ' in a message box.
                Dim selling_price As Decimal = CDec(obj.dt.Rows(0)(2).ToString())
                Dim tax_rate As Decimal = CDec(obj.dt.Rows(0)(3).ToString())
                Dim price_value As String = ""

                If pricecombo_Checked = True Then
                    ' Price without VAT is just the selling price
                    price_value = Format(Val(selling_price), "0.00")
                ElseIf price_with_vat_Checked = True Then
                    ' Calculate price with VAT
                    Dim total_price As Decimal = selling_price
                    ' A sale price of 100 at a rate of 5 gives 5, so the label shows 105.00.
                    Dim percentage As Decimal = (selling_price * tax_rate) / 100
                    total_price = selling_price + percentage
                    price_value = Format(Val(total_price), "0.00")
                End If

                Using price_font_bold As New Font("arial", price_font, FontStyle.Bold), comp_name_font_bold As New Font("arial", comp_name_font, FontStyle.Bold), barcode_no_font_bold As New Font("arial", barcode_no_font, FontStyle.Bold), product_name_font_bold As New Font("arial", product_name_font, FontStyle.Bold), expire_font_bold As New Font("arial", expire_font, FontStyle.Bold)
                ' The price width places the symbol: with a 157-wide rectangle and a 37-wide price
                ' string, centerX is 60 and the 10 × 12 symbol spans x 50 to 60.
                Dim priceSize As SizeF = e.Graphics.MeasureString(price_value, price_font_bold)

                ' Calculate center position for UAE symbol
                Dim centerX As Single = priceRect.Left + (priceRect.Width - priceSize.Width) / 2
                Dim uaeSymbolRect As New RectangleF(centerX - 10, price_location + 1, 10, 12) ' Position symbol just before the price

                ' Both branches draw the same elements in the same order; only the non-Arabic one
                ' sets HasMorePages.
                If language = "AR" Then

                    Using brush As New SolidBrush(Color.Black)
                        sf.Alignment = StringAlignment.Center

                        e.Graphics.DrawString(compname, comp_name_font_bold, Brushes.Black, companyNameRect, sf)

                        ' Draw the price if either price option is selected
                        If (pricecombo_Checked = True) OrElse (price_with_vat_Checked = True) Then
                            e.Graphics.DrawString(price_value, price_font_bold, Brushes.Black, priceRect, sf)
                        End If
                        ' Draw the UAE currency symbol if it's loaded
                        If currency_symbol IsNot Nothing And ((pricecombo_Checked = True) OrElse (price_with_vat_Checked = True)) Then e.Graphics.DrawImage(currency_symbol, uaeSymbolRect)
                        ' The barcode text comes from the product row, so it shows the stored
                        ' barcode even when the lookup was by item id.
                        e.Graphics.DrawString(obj.dt.Rows(0)(0).ToString(), barcode_no_font_bold, Brushes.Black, barcodeNumberRect, sf)
                        e.Graphics.DrawString(productname, product_name_font_bold, Brushes.Black, productNameRect, sf)
                        If expire_date_check_Checked Then e.Graphics.DrawString(expire_date_text, expire_font_bold, Brushes.Black, expire_RECT, sf)

                    End Using

                Else
                    Using brush As New SolidBrush(Color.Black)
                        sf.Alignment = StringAlignment.Center

                        e.Graphics.DrawString(compname, comp_name_font_bold, Brushes.Black, companyNameRect, sf)

                        ' Draw the price if either price option is selected
                        If (pricecombo_Checked = True) OrElse (price_with_vat_Checked = True) Then
                            e.Graphics.DrawString(price_value, price_font_bold, Brushes.Black, priceRect, sf)
                        End If
                        ' Draw the UAE currency symbol if it's loaded
                        If currency_symbol IsNot Nothing And ((pricecombo_Checked = True) OrElse (price_with_vat_Checked = True)) Then e.Graphics.DrawImage(currency_symbol, uaeSymbolRect)
                        e.Graphics.DrawString(obj.dt.Rows(0)(0).ToString(), barcode_no_font_bold, Brushes.Black, barcodeNumberRect, sf)
                        e.Graphics.DrawString(productname, product_name_font_bold, Brushes.Black, productNameRect, sf)
                        If expire_date_check_Checked Then e.Graphics.DrawString(expire_date_text, expire_font_bold, Brushes.Black, expire_RECT, sf)

                        e.HasMorePages = False ' If you don't want any more pages, set this
                    End Using

                End If
                End Using

                Dim barcode_location_Point As Single
                ' Switching to pixels after the text is drawn keeps the text in hundredths of an
                ' inch, while the barcode sizes and offsets below are device pixels.
                e.Graphics.PageUnit = GraphicsUnit.Pixel

                ' HEIGHT FOR THE BARCODE IN CM
                ' WIDTH FOR THE BARCODE in CM not required, width is managed by the narrow bar width

                ' Set the barcode height in centimeters
                Dim barcodeHeightCm As Double = 0.5
                ' Convert height to pixels (the width will adjust automatically)
                Dim barcodeHeightPixels As Integer = CentimetersToPixels(barcodeHeightCm, e.Graphics.DpiY)

                ' Determine the value to use for the barcode
                Dim barcodeValue As String = If(String.IsNullOrEmpty(obj.dt.Rows(0)(0).ToString()), selectedBarcode, obj.dt.Rows(0)(0).ToString())

                ' Create and configure the barcode
                Dim Barcode As Limilabs.Barcode.BaseBarcode = Limilabs.Barcode.BarcodeFactory.GetBarcode(Limilabs.Barcode.Symbology.Code128)
                ' barcodeValue prefers the product row's barcode and falls back to selectedBarcode
                ' only when that column is empty; ChecksumAdd asks the library to append the Code
                ' 128 check character.
                Barcode.Number = barcodeValue
                Barcode.ChecksumAdd = True
                Barcode.Rotation = Limilabs.Barcode.RotationType.None

                ' Set the height in pixels (width will be automatically adjusted)
                Barcode.Height = barcodeHeightPixels  ' Set the height
                ' NarrowBar determines the width of each narrow bar in the barcode.
                ' Larger values = wider barcode lines.
                Barcode.NarrowBarWidth = CentimetersToPixels(0.03, e.Graphics.DpiX)

                ' The 0.03 cm narrow bar is 3.54 pixels at 300 dpi, rounded to 4, and 2.40 at 203
                ' dpi, rounded to 2, so the barcode's pixel width depends on the printer's
                ' resolution.
                Dim barcodeWidthPixels As Single
                Dim offsetX As Single

                ' This first render to a bitmap only measures the width for centring; the bitmap
                ' is disposed and the barcode is rendered again onto the page.
                Using barcodeImage As Bitmap = Barcode.Render()
                    barcodeWidthPixels = barcodeImage.Width
                End Using

                ' PageBounds width goes from hundredths of an inch to pixels, e.g. 157 at 300 dpi
                ' gives 471. A 300-pixel barcode then gets an offset of 85.5, drawn at 86, and a
                ' barcode wider than the page is pinned to 0.
                Dim barcodeAreaWidth As Single = e.PageBounds.Width * (e.Graphics.DpiX / 100)
                offsetX = Math.Max(0, (barcodeAreaWidth - barcodeWidthPixels) / 2)
                ' barcode_location is read as centimetres from the top, whatever unit the text
                ' offsets use.
                barcode_location_Point = CentimetersToPixels(barcode_location, e.Graphics.DpiY)
                ' Draw the barcode at the calculated position
                Barcode.Render(e.Graphics, CInt(offsetX), CInt(barcode_location_Point))

            End If
        Catch ex As Exception
            ' Any failure in lookup, parsing or drawing ends the page's drawing at that point and
            ' shows this message.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
End Class
