' Draws one food-court sales receipt or credit note onto a print page with GDI+, reading
' everything it needs from the database through a Class1 query helper. PrintInvoice is the single
' entry point. It first refreshes company data, table names, preferences, the footer and settings.
' It then queries the invoice header, item rows, modifiers, payments and gratitude message in
' turn, drawing each block while carrying a running y coordinate down the page. The queries share
' obj, and each one replaces obj.dt, so every result is read before the next query runs; qrcodeGen
' must run while obj.dt still holds the header row, and the modifier lookup uses its own Class1.
' Identity fields come from Class_sharedData and are reloaded whenever CompanyId is empty.
Imports System.Drawing.Printing
Imports System.IO
Imports Limilabs.Barcode
Imports MessagingToolkit.QRCode.Codec
Imports Font = System.Drawing.Font

''' <summary>
''' Holds the receipt's configuration and loaded data in public fields, so a caller can set
''' VoucherNo, tokenNo, serveType and TableNo before calling PrintInvoice. The company fields are
''' reloaded from the database on every print.
''' </summary>
Public Class ClassPrintFoodcourtReciept
    ''' <summary>
    ''' Shared query helper. Each gettable call replaces obj.dt, so every method here reads its rows
    ''' right after its own query.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Print-option flags: the discount and tax columns, the logo, the both-language header, both
    ''' item names, the tax-inclusive price and the company mobile. PrintInvoice fills them through
    ''' invoicePrintingFields only when Parent_Voucher is non-empty; otherwise whatever values the
    ''' instance already holds are used.
    ''' </summary>
    Public invoiceprint As New ClassInvoicePrintFields()
    Public UserId As String = ""
    Public CompanyId As String = ""
    Public BranchId As String = ""
    Private UserName As String = ""

    Public Readonly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Delegates to Class_db_selection and passes the optional alias so the condition can be tied
    ''' to a joined table; PrintInvoice passes "a", "b" or "T". The returned text is spliced
    ''' directly into each query's WHERE clause. Identity is refreshed first only when CompanyId is
    ''' still empty.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session identity and language from Class_sharedData into this instance. It also
    ''' overwrites Parent_Voucher, so a caller that assigns Parent_Voucher must do so after this
    ''' runs. The guards elsewhere rerun it only when CompanyId is empty.
    ''' </summary>
    Public Sub InitializeSharedData()
        Parent_Voucher = Class_sharedData.ParentVoucher
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
    End Sub

    ''' <summary>
    ''' Loads identity at construction, so the later CompanyId guards reload it only when
    ''' Class_sharedData supplied an empty company id.
    ''' </summary>
    Public Sub New()
        InitializeSharedData()
    End Sub
    Dim imgPath As String
    ''' <summary>
    ''' Bitmap drawn beside the summary amounts. PrintInvoice replaces it with a fresh copy of
    ''' sr_symbol.png when that file exists, and DrawSummaryAmount skips the image while it is
    ''' Nothing.
    ''' </summary>
    Public currency_symbol As Image
    ''' <summary>
    ''' Only "AR" and "EN" are tested. Any other value takes the non-Arabic column layout, but
    ''' PrintItemHeader then prints the English header only when the both-label flag is "Yes".
    ''' </summary>
    Private language As String
    ''' <summary>
    ''' Must be set before PrintInvoice. It is quote-escaped into the header, item and payment
    ''' queries, printed as the bill number, and rendered as the Code 128 barcode.
    ''' </summary>
    Public VoucherNo As String = ""
    ''' <summary>
    ''' Filled by tableName_fetch from Parent_Voucher. The header, item and payment queries insert
    ''' these names as bracketed identifiers.
    ''' </summary>
    Public InvoiceTableName As String = ""
    Public TransactionTableName As String = ""
    Public paymentTableName As String = ""
    Public InvoiceQRTableName As String = ""
    Public Parent_Voucher As String = ""
    ''' <summary>
    ''' Printed only for a Sales Invoice, beside the QR code. TableNo is shown only when Val reads a
    ''' number above zero from it, so blank or non-numeric text hides the table line.
    ''' </summary>
    Public serveType As String = ""
    Public TableNo As String = ""
    Public tokenNo As String = ""
    Public VehicleNumber_txt As New TextBox()
    Public clientPreviousBalance As Decimal = 0
    ''' <summary>
    ''' PictureBoxes used only as image holders: logo is filled by company_details, pbQrCodeImg by
    ''' qrcodeGen and Barcode_pic by inv_no_barcode.
    ''' </summary>
    Public logo As New PictureBox()
    Public Barcode_pic As New PictureBox()
    Public pbQrCodeImg As New PictureBox()

    ''' <summary>
    ''' Loads the company profile for CompanyId through ClassCompanyDetails and copies every field
    ''' the header needs. This includes the VAT number, whose presence decides whether the
    ''' invoice-type title and the company VAT row are printed. It runs on every PrintInvoice call,
    ''' so these fields follow the current company.
    ''' </summary>
    Private Sub company_details()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Dim dtaCompany As New ClassCompanyDetails
        dtaCompany.Load(CompanyId)
        company_name_str = dtaCompany.CompanyName
        company_name_str_en = dtaCompany.CompanyNameEN
        company_name_str_ar = dtaCompany.CompanyNameAR
        shop_type_EN = dtaCompany.GeneralEN
        shop_type_AR = dtaCompany.GeneralAR
        country_name_en = dtaCompany.Country
        country_name_ar = dtaCompany.CountryAR
        state_name_en = dtaCompany.StateName
        state_name_ar = dtaCompany.StateNameAR
        cityName = dtaCompany.CityName
        cityName_ar = dtaCompany.CityNameAR
        district = dtaCompany.District
        district_ar = dtaCompany.DistrictAR
        streenName = dtaCompany.StreetName
        streenName_ar = dtaCompany.StreetNameAR
        ad_streenName = dtaCompany.AdditionalStreetName
        ad_streenName_ar = dtaCompany.AdditionalStreetNameAR
        vat_no_str = dtaCompany.TaxNo
        CR_No = dtaCompany.CRNo
        licenseNo = dtaCompany.LicenseNo
        lan_No = dtaCompany.LandLineNo
        mobile_No = dtaCompany.MobileNo
        logo.Image = dtaCompany.Logo
    End Sub

    ''' <summary>
    ''' Resolves the invoice, transaction, payment and QR table names for the current Parent_Voucher
    ''' through ClassTableNameData. It must run before the header query in PrintInvoice, which reads
    ''' InvoiceTableName.
    ''' </summary>
    Public Sub tableName_fetch()
        Dim tableNames As New ClassTableNameData
        tableNames.TableName(Parent_Voucher)
        InvoiceTableName = tableNames.InvoiceTable
        TransactionTableName = tableNames.TransactionTable
        paymentTableName = tableNames.paymentTable
        InvoiceQRTableName = tableNames.InvoiceQRTable
    End Sub

    ''' <summary>
    ''' Product-name wrapping modes. Only the exact text "Single Line" prints a name unwrapped; any
    ''' other value, including the default "Wrap", uses the fixed 40-character split in
    ''' PrintInvoice.
    ''' </summary>
    Public line_cuttoff_en As String = "Wrap"
    Public line_cuttoff_ar As String = "Wrap"
    ''' <summary>
    ''' Read by load_settings from the settings table; the default "None" stays when no settings row
    ''' matches.
    ''' </summary>
    Public vat_apply_type As String = "None"

    ''' <summary>
    ''' Set from the invoiceprint flags by LoadTransactionHeadercolumnPosition and again by
    ''' PrintItemHeader. Only the exact value "Yes" shows the discount or tax column.
    ''' </summary>
    Public discount_printing As String = "No"
    Public vat_printing As String = "No"

    ''' <summary>
    ''' Reads the two cut-off modes from the first printing_preferances row for the company and
    ''' branch. With no row the fields keep their current values, which on a reused instance may
    ''' come from an earlier print rather than the defaults.
    ''' </summary>
    Private Sub printing_preferances()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        obj.gettable($"SELECT [linecutoff_en],[linecutoff_ar] FROM [printing_preferances] where {GetCompanyBranchFilter()}")
        If obj.dt.Rows.Count > 0 Then
            line_cuttoff_en = obj.dt.Rows(0)("linecutoff_en").ToString
            line_cuttoff_ar = obj.dt.Rows(0)("linecutoff_ar").ToString
        End If

    End Sub

    ''' <summary>
    ''' Up to ten footer lines printed below the payments; an empty line is skipped and takes no
    ''' vertical space.
    ''' </summary>
    Public line1 As String = ""
    Public line2 As String = ""
    Public line3 As String = ""
    Public line4 As String = ""
    Public line5 As String = ""
    Public line6 As String = ""
    Public line7 As String = ""
    Public line8 As String = ""
    Public line9 As String = ""
    Public line10 As String = ""
    ''' <summary>
    ''' Loads the footer lines for the current voucher type from TermsAndConditions, doubling single
    ''' quotes in Parent_Voucher so the value stays one string literal. Only the first matching row
    ''' is used; with no row the ten fields keep their earlier values.
    ''' </summary>
    Private Sub inv_footer()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

        obj.gettable($"SELECT [line1],[line2] ,[line3] ,[line4] ,[line5],[line6],[line7] ,[line8] ,[line9],[line10] FROM [TermsAndConditions] where  [voucher_type]='{Replace(Parent_Voucher, "'", "''")}' and {GetCompanyBranchFilter()}")
        If obj.dt.Rows.Count > 0 Then
            line1 = obj.dt.Rows(0)("line1").ToString
            line2 = obj.dt.Rows(0)("line2").ToString
            line3 = obj.dt.Rows(0)("line3").ToString
            line4 = obj.dt.Rows(0)("line4").ToString
            line5 = obj.dt.Rows(0)("line5").ToString
            line6 = obj.dt.Rows(0)("line6").ToString
            line7 = obj.dt.Rows(0)("line7").ToString
            line8 = obj.dt.Rows(0)("line8").ToString
            line9 = obj.dt.Rows(0)("line9").ToString
            line10 = obj.dt.Rows(0)("line10").ToString
        End If
    End Sub
    ''' <summary>
    ''' Reads the first settings row for the company and branch; vat_apply_type keeps its previous
    ''' value when no row exists.
    ''' </summary>
    Private Sub load_settings()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Dim decimalPoint As String
        obj.gettable($"SELECT [Vat_apply_type], [default_decimal_point] FROM [settings] where {GetCompanyBranchFilter()}")
        If obj.dt.Rows.Count > 0 Then
            vat_apply_type = obj.dt.Rows(0)("Vat_apply_type").ToString
            decimalPoint = obj.dt.Rows(0)("default_decimal_point").ToString

        End If
    End Sub
    ''' <summary>
    ''' Chooses the item-column x positions from language and the two column flags. Amount columns
    ''' are drawn right-aligned, so each margin is the right edge of its column. Arabic columns run
    ''' right to left and English columns left to right. A hidden column keeps margin 0 and is never
    ''' drawn.
    ''' </summary>
    Private Sub LoadTransactionHeadercolumnPosition()
        ' Column visibility based on printing preferences
        discount_printing = invoiceprint.DiscountColumn_status
        vat_printing = invoiceprint.TaxColumn_status

        If language = "AR" Then
            ' Arabic margins
            margin_product_name_EN = 285
            margin_product_name_AR = 285
            margin_qty = 0
            margin_price = 0
            margin_item_discount = 0
            margin_taxAmount = 0
            margin_itemTotal = 0
            ' In Arabic, each extra column pushes quantity and price 50 units further left. With
            ' both extras, quantity sits at 250 and total at 50; with discount only, the order is
            ' 200, 150, 100, 50; with neither, it is 150, 100, 50.
            If discount_printing = "Yes" And vat_printing = "Yes" Then
                margin_qty = 250 ' qty
                margin_price = 200 'price
                margin_item_discount = 150  ' discount
                margin_taxAmount = 100 'Tax
                margin_itemTotal = 50 'total
            ElseIf discount_printing = "Yes" Then
                margin_qty = 200 'qty
                margin_price = 150 'price
                margin_item_discount = 100 ' discount
                margin_itemTotal = 50 'total
            ElseIf vat_printing = "Yes" Then
                margin_qty = 200 'qty
                margin_price = 150 'price
                margin_taxAmount = 100 'Tax
                margin_itemTotal = 50 'total
            Else
                margin_qty = 150 'qty
                margin_price = 100 'price
                margin_itemTotal = 50 'total
            End If
        Else
            ' English margins
            margin_product_name_EN = 5
            margin_product_name_AR = 5
            margin_qty = 0
            margin_price = 0
            margin_item_discount = 0
            margin_taxAmount = 0
            margin_itemTotal = 0
            ' In English, the total always ends at 280. With neither extra column, quantity and
            ' price move right to 150 and 220 to use the freed space.
            If discount_printing = "Yes" And vat_printing = "Yes" Then
                margin_qty = 100
                margin_price = 150
                margin_item_discount = 200
                margin_taxAmount = 250
                margin_itemTotal = 280
            ElseIf discount_printing = "Yes" Then
                margin_qty = 100
                margin_price = 160
                margin_item_discount = 220
                margin_itemTotal = 280
            ElseIf vat_printing = "Yes" Then
                margin_qty = 100
                margin_price = 160
                margin_taxAmount = 220
                margin_itemTotal = 280
            Else
                margin_qty = 150
                margin_price = 220
                margin_itemTotal = 280
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds the invoice QR code from the company name, VAT number, an invoice timestamp and the
    ''' net and VAT amounts. It reads invoice_date, time, net_amt and vat_cgst_amount from row 0 of
    ''' obj.dt, so it must be called right after the header query and before any other gettable.
    ''' With no header row it uses the current time and encodes both amounts as 0.
    ''' </summary>
    Private Sub qrcodeGen()
        Try
            pbQrCodeImg.Image = Nothing
            Dim companyname As String = company_name_str
            Dim VAT_no As String = vat_no_str
            Dim timestamp As String = ""
            Dim invNetamount As Double = 0
            Dim invVatAmount As Double = 0
            If obj.dt.Rows.Count > 0 Then
                Try
                    ' The header query formats the date with CONVERT style 103, so this text is
                    ' day/month/year and is parsed by ClassFormControls.ParseDate.
                    Dim invDateStr As String = obj.dt.Rows(0)("invoice_date").ToString() ' dd/MM/yyyy
                    Dim invTimeStr As String = obj.dt.Rows(0)("time").ToString()
                    Dim datePart As DateTime = ClassFormControls.ParseDate(invDateStr)
                    Dim timePart As TimeSpan

                    ' When the time parses, date and time are combined and formatted with a
                    ' literal T and Z; a time of 14:30:05 ends the text as T14:30:05Z. When it
                    ' does not parse, the raw time text is placed between T and Z unchanged. Any
                    ' exception in this block falls back to the current local time.
                    If TimeSpan.TryParse(invTimeStr, timePart) Then
                        Dim combined As DateTime = datePart.Add(timePart)
                        timestamp = combined.ToString("yyyy-MM-ddTHH:mm:ssZ")
                    Else
                        timestamp = datePart.ToString("yyyy-MM-dd") & "T" & invTimeStr & "Z"
                    End If
                Catch ex As Exception
                    timestamp = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ssZ")
                End Try
                ' Val reads the leading number of the text and returns 0 for empty or non-numeric
                ' content, so a missing amount is encoded as 0.
                invNetamount = Val(obj.dt.Rows(0)("net_amt").ToString)
                invVatAmount = Val(obj.dt.Rows(0)("vat_cgst_amount").ToString)
            Else
                timestamp = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ssZ")
            End If
            ' Format amounts
            Dim qrNetAmount As Double = Convert.ToDouble(Format(invNetamount, "0.000"))
            Dim qrVatAmount As Double = Convert.ToDouble(Format(invVatAmount, "0.000"))

            ' TLVCls packs the five values, and ToBase64 produces the text that the QR encoder
            ' receives.
            Dim tlvData = New TLVCls(companyname, VAT_no, timestamp, qrNetAmount, qrVatAmount)
            Dim base64 As String = tlvData.ToBase64()
            Dim qCode = New MessagingToolkit.QRCode.Codec.QRCodeEncoder()
            ' Byte mode with UTF-8 encodes the Base64 text as-is. Error-correction level Q lets
            ' the code still scan when part of it is damaged.
            qCode.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
            qCode.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.Q
            qCode.QRCodeVersion = 0
            pbQrCodeImg.Image = qCode.Encode(base64, System.Text.Encoding.UTF8)
            ' The voucher barcode is rendered only after the QR encode succeeds; an exception
            ' earlier skips it and shows the message box instead.
            inv_no_barcode()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Renders VoucherNo as a Code 128 barcode with a checksum into Barcode_pic. The image is
    ''' cleared first and any exception is swallowed, so a failed render leaves Barcode_pic with no
    ''' image.
    ''' </summary>
    Private Sub inv_no_barcode()
        Try
            Barcode_pic.Image = Nothing
            Dim barcode As BaseBarcode = BarcodeFactory.GetBarcode(Symbology.Code128)
            barcode.Number = VoucherNo
            barcode.ChecksumAdd = True
            barcode.Rotation = RotationType.Rotate0
            ' CentimetersToPixels(2.5, 10) = CInt(10 × 2.5 / 2.54) = CInt(9.84) = 10, so the bars
            ' are 10 pixels high.
            barcode.Height = CentimetersToPixels(2.5, 10)
            barcode.NarrowBarWidth = 1
            Barcode_pic.Image = barcode.Render()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Converts a length to pixels at the given dots per inch. CInt rounds halves to the nearest
    ''' even integer.
    ''' </summary>
    Private Shared Function CentimetersToPixels(centimeters As Double, dpi As Double) As Integer
        Return CInt((dpi * CentimetersToInches(centimeters)))
    End Function

    Private Shared Function CentimetersToInches(d As Double) As Double
        Return d / 2.54
    End Function

    ''' <summary>
    ''' Used only to center the company names and cap their width. The rules and centered rectangles
    ''' elsewhere use the literal 297, so changing this field moves only the names.
    ''' </summary>
    Public pageWidth As Integer = 297
    Public company_name_str As String = ""
    Public company_name_str_en As String = ""
    Public company_name_str_ar As String = ""
    Public shop_type_EN As String = ""
    Public shop_type_AR As String = ""
    Public country_name_en As String = ""
    Public country_name_ar As String = ""
    Public state_name_en As String = ""
    Public state_name_ar As String = ""
    Public cityName As String = ""
    Public cityName_ar As String = ""
    Public district As String = ""
    Public district_ar As String = ""
    Public streenName As String = ""
    Public streenName_ar As String = ""
    Public ad_streenName As String = ""
    Public ad_streenName_ar As String = ""
    Public vat_no_str As String = ""
    Public CR_No As String = ""
    Public licenseNo As String = ""
    Public lan_No As String = ""
    Public mobile_No As String = ""

    ''' <summary>
    ''' Copied from invoiceprint.Both_headerLabel_status in PrintItemHeader. "Yes" adds the English
    ''' item header above the Arabic one even when language is AR.
    ''' </summary>
    Public headerLabel As String = "Both"

    ' Column positions
    Public margin_product_name_EN As Integer = 5
    Public margin_product_name_AR As Integer = 5
    Public margin_qty As Integer = 0
    Public margin_price As Integer = 0
    Public margin_item_discount As Integer = 0
    Public margin_taxAmount As Integer = 0
    Public margin_itemTotal As Integer = 0
    ''' <summary>
    ''' Formats reused across prints. PrintInvoice gives rightAlign Far alignment, stringFormat Near
    ''' and sf Center, and points textAlign at one of the first two according to language.
    ''' </summary>
    Private rightAlign As New System.Drawing.StringFormat()
    Private stringFormat As New System.Drawing.StringFormat()
    Private textAlign As New System.Drawing.StringFormat()
    ''' <summary>
    ''' Default fonts; each print replaces them with the ClassInvoiceFontHelper results for "Item
    ''' Header" and "Company Name".
    ''' </summary>
    Private itemheaderfont As Font = New Font("Arial", 9, FontStyle.Bold)
    Private brush As SolidBrush = New SolidBrush(Color.Black)
    Private boldFont As Font = New System.Drawing.Font("Arial", 14, System.Drawing.FontStyle.Bold)
    Private sf As New StringFormat()

    ''' <summary>
    ''' Draws the column titles at y using the margins from LoadTransactionHeadercolumnPosition, so
    ''' that method must run first. The English row is printed when headerLabel is "Yes" or language
    ''' is "EN", and the Arabic row always follows. A full-width rule is drawn under the titles, and
    ''' the y just below it is returned for the item rows.
    ''' </summary>
    Private Function PrintItemHeader(e As System.Drawing.Printing.PrintPageEventArgs, y As Integer) As Integer
        discount_printing = invoiceprint.DiscountColumn_status
        vat_printing = invoiceprint.TaxColumn_status
        headerLabel = invoiceprint.Both_headerLabel_status
        Dim headerBrush As Brush = brush
        itemheaderfont = ClassInvoiceFontHelper.GetFont("Item Header", CompanyId, BranchId, "Arial", 9, FontStyle.Bold, headerBrush, Parent_Voucher)
        ' Each title row advances by the larger of 16 and the font height plus 2: a height of 13.8
        ' gives 14 + 2 = 16, and a height of 18.4 gives 19 + 2 = 21.
        Dim headerLineHeight As Integer = Math.Max(16, CInt(Math.Ceiling(itemheaderfont.GetHeight(e.Graphics))) + 2)
        If headerLabel = "Yes" Or language = "EN" Then
            e.Graphics.DrawString("Product", itemheaderfont, headerBrush, margin_product_name_EN, y, textAlign)
            e.Graphics.DrawString("Qty", itemheaderfont, headerBrush, margin_qty, y, rightAlign)
            e.Graphics.DrawString("Price", itemheaderfont, headerBrush, margin_price, y, rightAlign)
            If discount_printing = "Yes" Then
                e.Graphics.DrawString("Disc.", itemheaderfont, headerBrush, margin_item_discount, y, rightAlign)
            End If
            If vat_printing = "Yes" Then
                e.Graphics.DrawString("Tax", itemheaderfont, headerBrush, margin_taxAmount, y, rightAlign)
            End If
            e.Graphics.DrawString("Total", itemheaderfont, headerBrush, margin_itemTotal, y, rightAlign)
            y += headerLineHeight ' line spacing after English header
        End If

        ' The Arabic product title uses the English product margin. In the Arabic layout that
        ' margin is 285 with right alignment, so the title lines up with the item names.
        e.Graphics.DrawString("وصف", itemheaderfont, headerBrush, margin_product_name_EN, y, textAlign)
        e.Graphics.DrawString("كمية", itemheaderfont, headerBrush, margin_qty, y, rightAlign)
        e.Graphics.DrawString("سعر", itemheaderfont, headerBrush, margin_price, y, rightAlign)
        If discount_printing = "Yes" Then
            e.Graphics.DrawString("خصم", itemheaderfont, headerBrush, margin_item_discount, y, rightAlign)
        End If
        If vat_printing = "Yes" Then
            e.Graphics.DrawString("ضريبة", itemheaderfont, headerBrush, margin_taxAmount, y, rightAlign)
        End If
        e.Graphics.DrawString("إجمالي", itemheaderfont, headerBrush, margin_itemTotal, y, rightAlign)
        y += headerLineHeight ' line spacing after Arabic header

        e.Graphics.DrawLine(Pens.Black, 5, y, 297, y)

        Return y
    End Function

    ''' <summary>
    ''' Shrinks the font one point at a time until the text fits maxWidth or the size is no longer
    ''' above 8. A 14-point name that is too wide at every size ends at 8 points, and a base font of
    ''' 8 or less is returned unchanged. Each step creates a new Font object.
    ''' </summary>
    Private Function GetAutoFontSize(ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                             ByVal text As String, ByVal maxWidth As Integer, ByVal baseFont As System.Drawing.Font) As System.Drawing.Font
        Dim font = baseFont
        Dim textSize = e.Graphics.MeasureString(text, font)

        While textSize.Width > maxWidth AndAlso font.Size > 8
            font = New System.Drawing.Font(font.FontFamily, font.Size - 1, font.Style)
            textSize = e.Graphics.MeasureString(text, font)
        End While

        Return font
    End Function

    ''' <summary>
    ''' Draws an amount at x with the caller's format, then places the currency image just left of
    ''' the measured text. The image starts at x minus the text width minus 10 plus 2, but never
    ''' left of 95, just right of the colon at 90. A 40-unit-wide amount at x 175 puts the image at
    ''' 127; an 85-unit-wide amount would give 82 and is moved to 95.
    ''' </summary>
    Private Sub DrawSummaryAmount(e As System.Drawing.Printing.PrintPageEventArgs,
                                  amountText As String,
                                  font As Font,
                                  brush As Brush,
                                  x As Integer,
                                  y As Integer,
                                  format As System.Drawing.StringFormat)
        e.Graphics.DrawString(amountText, font, brush, x, y, format)

        ' Draw the currency image to the left of the amount.
        If currency_symbol IsNot Nothing Then
            Dim amountSize As SizeF = e.Graphics.MeasureString(amountText, font)
            Dim symbolWidth As Integer = 10
            Dim symbolHeight As Integer = 12
            Dim imageX As Single = x - amountSize.Width - symbolWidth + 2.0F
            If imageX < 95.0F Then imageX = 95.0F

            e.Graphics.DrawImage(currency_symbol, New System.Drawing.RectangleF(imageX, y + 2, symbolWidth, symbolHeight))
        End If
    End Sub
    ''' <summary>
    ''' Draws the whole receipt for VoucherNo on one page. It first refreshes identity, table names,
    ''' company data, print flags, preferences, footer and settings in this order, because the
    ''' column positions depend on the flags and every query depends on the table names. It then
    ''' draws the header, customer block, item table, totals, payments, footer lines, the QR and
    ''' token area, and the gratitude message. Each block starts at the y left by the one before.
    ''' </summary>
    Public Sub PrintInvoice(e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            ' Called before anything is drawn, so whatever it sets on the page applies to all
            ' drawing below.
            Class_sharedData.ApplyReceiptScale(e)
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
            tableName_fetch()

            company_details()
            ' Print flags are reloaded only for a non-empty voucher type; otherwise invoiceprint
            ' keeps its current values.
            If Not String.IsNullOrEmpty(Parent_Voucher) Then invoiceprint.invoicePrintingFields(Parent_Voucher)
            printing_preferances()
            inv_footer()
            load_settings()
            LoadTransactionHeadercolumnPosition()


            ' currency symbol image
            imgPath = Path.Combine(Application.StartupPath, "sr_symbol.png")
            If File.Exists(imgPath) Then
                If currency_symbol IsNot Nothing Then currency_symbol.Dispose()
                Using symbolFile As Image = Image.FromFile(imgPath)
                    currency_symbol = New Bitmap(symbolFile)
                End Using
            End If

            Dim y As Integer = 0
            rightAlign.Alignment = StringAlignment.Far
            sf.Alignment = StringAlignment.Center
            Dim sfrtl As New System.Drawing.StringFormat()
            sfrtl.FormatFlags = System.Drawing.StringFormatFlags.DirectionRightToLeft
            stringFormat.Alignment = StringAlignment.Near

            ' In Arabic, left-side text such as item names is drawn with Far alignment from x 285,
            ' so it ends at the right side of the page.
            If language = "AR" Then
                textAlign = rightAlign
            Else
                textAlign = stringFormat
            End If
            ' Extra vertical space for a wrapped line. The customer block and the item loop both
            ' reuse it, and each sets it before use.
            Dim wrap_extra_height As Integer = 0

            Dim startY As Integer = 0
            Dim preheaderP As New RectangleF()
            Dim preheaderP_ar As New RectangleF()
            Dim district_spaceP As New RectangleF()
            Dim district_spaceP_ar As New RectangleF()
            Dim crNoP As New RectangleF()
            Dim vatNoP As New RectangleF()
            Dim dateP As New RectangleF()
            'INVOICE
            Dim invP As New RectangleF()
            ' Full-width rectangle of height 0, used for the centered invoice-type title at the
            ' top of the page.
            Dim printP As New RectangleF(0, 0, 297, 0)
            Dim cust_detail As String = ""
            Dim cust As String = ""
            Dim cust_space As Integer = 0
            Dim custP As New RectangleF()
            Dim trNo_custP As New RectangleF()
            Dim mobileP As New RectangleF()
            Dim tr_no As String = ""
            Dim clientId As String = ""
            Dim sales_Man_str As String = ""
            Dim inv_type_named As String = ""
            Dim cr_date_time As String = ""

            Dim Total As Decimal
            Dim vat As Decimal
            Dim vat_amount As Decimal
            Dim Net_Total As Decimal

            ' Cleared so that a QR code from an earlier print is not drawn when this voucher is
            ' neither a Sales Invoice nor a Credit Note, or has no header row.
            pbQrCodeImg.Image = Nothing
            ' Draw Invoice no
            obj.gettable($"SELECT A.[voucher_no], A.[invoice_type], b.id as clientId, 
                 B.[ledger_name],B.[ledger_name_ar],B.tax_no, CONVERT(VARCHAR(10), A.[date] , 103) AS invoice_date, A.[time], 
                A.[sub_total],A.[discount],  A.[vat_cgst_amount], A.[net_amt],A.Paid_amt ,A.Bal_amt,A.return_trx_no,A.[Return_amt],A.rounding_off,
                A.[Net_payable], D.[username] ,[walk_in_client] 
                    FROM [{InvoiceTableName}] A   full outer JOIN [account_ledger] B  ON A.[client]=B.[id] 
                 inner join  [user_master] D on a.username =D.userID 
     WHERE voucher_no Is Not null And voucher_no ='{Replace(VoucherNo, "'", "''")}' and {GetCompanyBranchFilter("a")} ")

            If obj.dt.Rows.Count > 0 Then
                cr_date_time = obj.dt.Rows(0)("invoice_date").ToString & "   " & obj.dt.Rows(0)("time").ToString
                clientId = obj.dt.Rows(0)("clientId").ToString
                ' For the ledger named exactly "Cash A/c", the free-text walk-in client name is
                ' printed; any other ledger prints its Arabic or English name according to
                ' language.
                If obj.dt.Rows(0)("ledger_name").ToString = "Cash A/c" Then
                    cust = obj.dt.Rows(0)("walk_in_client").ToString()
                Else
                    If language = "AR" Then
                        cust = obj.dt.Rows(0)("ledger_name_ar").ToString()
                    Else
                        cust = obj.dt.Rows(0)("ledger_name").ToString()
                    End If
                End If

                tr_no = obj.dt.Rows(0)("tax_no").ToString()

                sales_Man_str = obj.dt.Rows(0)("username").ToString()
                ' The invoice-type title appears only for a company with a VAT number. A customer
                ' tax number of exactly 15 characters selects the full tax title, and any other
                ' length, including empty, selects the simplified one. Voucher types other than
                ' Sales Invoice and Credit Note print their own name.
                If Len(vat_no_str) > 0 Then
                    If Len(tr_no) = 15 Then
                        If Parent_Voucher = "Sales Invoice" Then
                            inv_type_named = "Tax Invoice / " & "فاتورة ضريبية"
                        ElseIf Parent_Voucher = "Credit Note" Then
                            inv_type_named = "Tax Credit Note / " & "إشعار دائن ضريبي"
                        Else
                            inv_type_named = Parent_Voucher
                        End If
                    Else
                        If Parent_Voucher = "Sales Invoice" Then
                            inv_type_named = "Simplified Tax Invoice / " & "فاتورة ضريبية مبسطة"
                        ElseIf Parent_Voucher = "Credit Note" Then
                            inv_type_named = "Simplified Credit Note / " & "إشعار دائن ضريبي مبسط"
                        Else
                            inv_type_named = Parent_Voucher
                        End If
                    End If

                    e.Graphics.DrawString(inv_type_named, New Font("arial", 8, FontStyle.Bold), Brushes.Black, printP, sf)
                    e.Graphics.DrawLine(Pens.Black, 5, 15, 297, 15)
                End If

                ' The logo box spans y 20 to 120. When the logo is drawn, content starts at 125;
                ' otherwise it starts at 30, below the title rule at 15.
                Dim logoWidth As Integer = 200
                Dim logoHeight As Integer = 100
                Dim logoX As Integer = 40
                Dim logoY As Integer = 20
                Dim logoRect As New RectangleF(logoX, logoY, logoWidth, logoHeight)

                If invoiceprint.LogoinInvoice_status = "Yes" AndAlso logo IsNot Nothing AndAlso logo.Image IsNot Nothing Then

                    e.Graphics.DrawImage(logo.Image, logoRect)
                    startY = 125
                Else
                    startY = 30
                End If
                y += startY

                ' Draw company name
                Dim companyNameBrush As Brush = brush
                ' The Arabic name is drawn first and pushes y down by at least 20. The English
                ' name is drawn at that y but advances startY instead, and every row below uses
                ' startY. Each name is centered by measuring it in its fitted font: with pageWidth
                ' 297 and a 200-wide name, x is CInt(97 / 2) = 48.
                boldFont = ClassInvoiceFontHelper.GetFont("Company Name", CompanyId, BranchId, "Arial", 14, FontStyle.Bold, companyNameBrush, Parent_Voucher)
                ' The width cap is pageWidth minus 20, never below 100; for 297 it is 277.
                Dim companyNameMaxWidth As Integer = Math.Max(pageWidth - 20, 100)
                Dim companyNameFontEn As Font = GetAutoFontSize(e, company_name_str_en, companyNameMaxWidth, boldFont)
                Dim companyNameFontAr As Font = GetAutoFontSize(e, company_name_str_ar, companyNameMaxWidth, boldFont)

                Dim arTextSize As SizeF = e.Graphics.MeasureString(company_name_str_ar, companyNameFontAr)
                Dim centerXAr As Integer = CInt((pageWidth - arTextSize.Width) / 2)
                If Len(company_name_str_ar) > 0 Then
                    Dim arLineHeight As Integer = Math.Max(20, CInt(Math.Ceiling(companyNameFontAr.GetHeight(e.Graphics))))
                    e.Graphics.DrawString(company_name_str_ar, companyNameFontAr, companyNameBrush, centerXAr, y)
                    y += arLineHeight
                End If

                startY = y

                Dim enTextSize As SizeF = e.Graphics.MeasureString(company_name_str_en, companyNameFontEn)
                Dim centerXEn As Integer = CInt((pageWidth - enTextSize.Width) / 2)
                If Len(company_name_str_en) > 0 Then
                    Dim enLineHeight As Integer = Math.Max(20, CInt(Math.Ceiling(companyNameFontEn.GetHeight(e.Graphics))))
                    e.Graphics.DrawString(company_name_str_en, companyNameFontEn, companyNameBrush, centerXEn, y)
                    startY = startY + enLineHeight
                End If
                ' shop related address
                'shop type ar

                If Len(shop_type_AR) > 0 Then
                    preheaderP_ar = New RectangleF(0, startY, 297, 0)
                    startY += 20
                End If


                If shop_type_AR <> shop_type_EN Then
                    'shop type en
                    If Len(shop_type_EN) > 0 Then
                        preheaderP = New RectangleF(0, startY, 297, 0)
                        startY += 20
                    End If
                End If


                'district ar
                If Len(district_ar) > 0 Then
                    district_spaceP_ar = New RectangleF(0, startY, 297, 0)
                    startY += 20
                End If
                'district en
                If Len(district) > 0 Then
                    district_spaceP = New RectangleF(0, startY, 297, 0)
                    startY += 20
                End If
                If Len(shop_type_AR) > 0 Then
                    e.Graphics.DrawString(shop_type_AR, New Font("arial", 10, FontStyle.Regular), Brushes.Black, preheaderP_ar, sf)
                End If
                If shop_type_AR <> shop_type_EN Then
                    If Len(shop_type_EN) > 0 Then
                        e.Graphics.DrawString(shop_type_EN, New Font("arial", 10, FontStyle.Regular), Brushes.Black, preheaderP, sf)
                    End If
                End If
                ' Each district row prefixes the city name with " -- "; a city without a district
                ' is not printed.
                If Len(district_ar) > 0 Then
                    e.Graphics.DrawString(cityName_ar & " -- " & district_ar, New Font("arial", 10, FontStyle.Regular), Brushes.Black, district_spaceP_ar, sf)
                End If
                If Len(district) > 0 Then
                    e.Graphics.DrawString(cityName & " -- " & district, New Font("arial", 10, FontStyle.Regular), Brushes.Black, district_spaceP, sf)
                End If
                ' The CR value is centered across the width, with the English label at x 1 and its
                ' colon at 60, and the Arabic label drawn right to left from 285 with its colon at
                ' 215. The company VAT, bill number, date and mobile rows reuse this layout.
                crNoP = New RectangleF(0, startY, 297, 0)

                e.Graphics.DrawString(CR_No, New Font("arial", 9, FontStyle.Regular), Brushes.Black, crNoP, sf)
                e.Graphics.DrawString("CR No", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, startY)
                e.Graphics.DrawString("السجل التجاري", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, startY, sfrtl)

                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, startY)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, startY)

                'Assuming the vat no or tax_no will there if it is vatned comapany
                If Len(vat_no_str) > 0 Then
                    startY = startY + 20
                    vatNoP = New RectangleF(0, startY, 297, 0)
                    e.Graphics.DrawString(vat_no_str, New Font("arial", 10, FontStyle.Regular), Brushes.Black, vatNoP, sf)

                    e.Graphics.DrawString("VAT No", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, startY)
                    e.Graphics.DrawString("الرقم الضريبي", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, startY, sfrtl)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, startY)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, startY)
                End If

                ' Set sub_total variable
                Total = Val(obj.dt.Rows(0)("sub_total").ToString)
                vat = Val(obj.dt.Rows(0)("discount").ToString)
                vat_amount = Val(obj.dt.Rows(0)("vat_cgst_amount").ToString)
                Net_Total = Format(Val(obj.dt.Rows(0)("net_amt").ToString), "0.00")
                ' QR generation runs here while obj.dt still holds the header row it reads; moving
                ' it after a later query would make it read another table's rows.
                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                    qrcodeGen()
                End If
            End If

            ' Invoice Number
            startY = startY + 20
            invP = New RectangleF(0, startY, 297, 0)
            e.Graphics.DrawString(VoucherNo, New Font("arial", 13, FontStyle.Bold), Brushes.Black, invP, sf)
            e.Graphics.DrawString("Bill No", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 1, startY)
            e.Graphics.DrawString("رقم الفاتوره", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, startY, sfrtl)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, startY)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, startY)

            '' Date
            startY = startY + 20
            dateP = New RectangleF(0, startY, 297, 0)
            e.Graphics.DrawString(cr_date_time, New Font("arial", 9, FontStyle.Regular), Brushes.Black, dateP, sf)
            e.Graphics.DrawString("Date", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, startY)
            e.Graphics.DrawString("تاريخ", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, startY, sfrtl)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, startY)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, startY)


            'mobile
            If invoiceprint.MobileNoCompany_status = "Yes" Then
                startY = startY + 20
                mobileP = New RectangleF(0, startY, 297, 0)
                e.Graphics.DrawString(mobile_No, New Font("arial", 9, FontStyle.Regular), Brushes.Black, mobileP, sf)
                e.Graphics.DrawString("Mobile", New Font("arial", 10, FontStyle.Regular), Brushes.Black, 1, startY)
                e.Graphics.DrawString("هاتف", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, startY, sfrtl)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, startY)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, startY)

            End If


            ' The customer block is skipped only when cust equals one of the two cash-account
            ' texts exactly; any other value, including empty, draws a separator and the customer
            ' row.
            If cust = "Cash A/c" Or cust = "حساب نقدي" Then
            Else
                startY = startY + 20
                e.Graphics.DrawLine(Pens.Black, 5, startY, 297, startY)
                'cust details
                If language = "EN" Then
                    cust_space = 25
                Else
                    cust_space = 28
                End If
                ' A name longer than cust_space is split at that character onto a second line. For
                ' example, a 30-character English name becomes 25 + 5. wrap_extra_height then adds 20 so the
                ' tax number row clears the second line.
                If Len(cust) < cust_space + 1 Then
                    cust_detail = cust
                    wrap_extra_height = 0
                Else
                    cust_detail = cust.Substring(0, cust_space) & vbCrLf & cust.Substring(cust_space, cust.Length - cust_space)
                    wrap_extra_height = 20
                End If

                custP = New RectangleF(0, startY, 297, 0)

                ' With both labels on, the name is centered with the English label and colon at
                ' the left. Otherwise the name is drawn right to left from x 230, just left of the
                ' Arabic colon at 240.
                If invoiceprint.Both_headerLabel_status = "Yes" Then
                    e.Graphics.DrawString("Customer", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, startY)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, startY)
                    e.Graphics.DrawString(cust_detail, New Font("arial", 9, FontStyle.Regular), Brushes.Black, custP, sf)
                Else
                    e.Graphics.DrawString(cust_detail, New Font("arial", 9, FontStyle.Regular), Brushes.Black, 230, startY, sfrtl)
                End If

                e.Graphics.DrawString("زبون", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, startY, sfrtl)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 240, startY)


                'tr_no
                If Len(tr_no) > 0 Then
                    startY = startY + wrap_extra_height + 20

                    trNo_custP = New RectangleF(0, startY, 297, 0)
                    e.Graphics.DrawString(tr_no, New Font("arial", 9, FontStyle.Regular), Brushes.Black, trNo_custP, sf)
                    If invoiceprint.Both_headerLabel_status = "Yes" Then
                        e.Graphics.DrawString("Vat No", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, startY)
                        e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, startY)
                    End If

                    e.Graphics.DrawString("الرقم الضريبي", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, startY, sfrtl)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, startY)
                End If
            End If
            ' Separator before the item table; from here on, y takes over from startY.
            startY = startY + 20
            e.Graphics.DrawLine(Pens.Black, 5, startY, 297, startY)

            'ITEM HEADER

            Dim itemBrush As Brush = Brushes.Black
            ' Item rows use the configured "Item Details" font, and each text line advances by at
            ' least 15 units, more when the font is taller.
            Dim itemheaderfontstyle As Font = ClassInvoiceFontHelper.GetFont("Item Details", CompanyId, BranchId, "Arial", 9, FontStyle.Regular, itemBrush, Parent_Voucher)
            Dim itemDetailLineHeight As Integer = Math.Max(15, CInt(Math.Ceiling(itemheaderfontstyle.GetHeight(e.Graphics))))
            Dim itemHeaderproduct_EN As String = ""
            Dim itemHeaderproduct_AR As String = ""
            Dim itemHeaderFqty_Unit_En As String = ""
            Dim itemHeaderFqty_Unit_Ar As String = ""
            Dim itemHeaderFqty_Unit_both As String = ""
            Dim itemHeaderprice As String = ""
            Dim itemHeaderqty As String = ""
            Dim itemheadervat As String = ""
            Dim itemHeaderdisc As String = ""
            Dim itemHeaderTotal As String = ""

            y = startY
            y = PrintItemHeader(e, y)

            startY = y

            ' Print item rows
            Dim trantableName As String = "Sales_transaction_modifier"
            If Parent_Voucher = "Credit Note" Then
                trantableName = "Sales_return_transaction_modifier"
            End If
            ' Item rows for the voucher in sl_no order. The joins to item_menu and item_master are
            ' inner, so a transaction whose item lacks either row is not printed.
            obj.gettable($"SELECT A.[Id] AS transId, B.[itemId], B.[variation], [item_name_EN] ,[item_name_AR], A.[um],A.[qty],A.[price], A.[item_discount],A.[amount],a.[vat_cgst_rate] ,a.[vat_cgst_amount],[Item_total],a.[exp_date]   ,a.[batch_no] from [{TransactionTableName}] A INNER JOIN item_menu B ON A.itemid =B.itemid   inner join item_master C ON C.id =B.[parrent_item]   WHERE  voucher_no ='{Replace(VoucherNo, "'", "''")}' and {GetCompanyBranchFilter("b")}  ORDER BY sl_no ASC")
            If obj.dt.Rows.Count > 0 Then
                For i As Integer = 0 To obj.dt.Rows.Count - 1
                    Dim en_Item$ = Trim(obj.dt.Rows(i)("item_name_EN").ToString)
                    Dim ar_Item$ = Trim(obj.dt.Rows(i)("item_name_AR").ToString)
                    Dim varStr As String = If(obj.dt.Columns.Contains("variation") AndAlso Not IsDBNull(obj.dt.Rows(i)("variation")), Trim(obj.dt.Rows(i)("variation").ToString()), "")
                    itemHeaderproduct_EN = en_Item
                    itemHeaderproduct_AR = ar_Item
                    ' A variation other than empty or "0" is appended in parentheses unless the
                    ' name already contains it, so "Juice" with "Large" becomes "Juice (Large)".
                    If Not String.IsNullOrEmpty(varStr) AndAlso varStr <> "0" Then
                        If Not en_Item.Contains(varStr) Then itemHeaderproduct_EN = en_Item & " (" & varStr & ")"
                        If Not ar_Item.Contains(varStr) Then itemHeaderproduct_AR = ar_Item & " (" & varStr & ")"
                    End If
                    ' The _En variable carries the name in the print language and the _Ar variable
                    ' the other language, so the first name line is always in the receipt's
                    ' language.
                    itemHeaderFqty_Unit_En = If(language = "AR", itemHeaderproduct_AR, itemHeaderproduct_EN)
                    itemHeaderFqty_Unit_Ar = If(language = "AR", itemHeaderproduct_EN, itemHeaderproduct_AR)

                    ' PadRight(1) turns an empty name into a single space and leaves longer names
                    ' unchanged.
                    itemHeaderFqty_Unit_En = itemHeaderFqty_Unit_En.PadRight(1)
                    itemHeaderFqty_Unit_Ar = itemHeaderFqty_Unit_Ar.PadRight(1)

                    y += 3

                    ' Wrap line cut-off
                    If Len(itemHeaderFqty_Unit_En) > 80 Then
                        itemHeaderFqty_Unit_both = itemHeaderFqty_Unit_En.Substring(0, 40) & vbCrLf & itemHeaderFqty_Unit_En.Substring(40, 40) & vbCrLf & itemHeaderFqty_Unit_En.Substring(80, itemHeaderFqty_Unit_En.Length - 80)
                        wrap_extra_height = 20
                    ElseIf Len(itemHeaderFqty_Unit_En) > 40 Then
                        itemHeaderFqty_Unit_both = itemHeaderFqty_Unit_En.Substring(0, 40) & vbCrLf & itemHeaderFqty_Unit_En.Substring(40, itemHeaderFqty_Unit_En.Length - 40)
                        wrap_extra_height = 10
                    Else
                        itemHeaderFqty_Unit_both = itemHeaderFqty_Unit_En
                        wrap_extra_height = 0
                    End If

                    If line_cuttoff_en = "Single Line" Then
                        e.Graphics.DrawString(itemHeaderFqty_Unit_En, itemheaderfontstyle, itemBrush, margin_product_name_EN, y, textAlign)
                        y = y + itemDetailLineHeight
                    Else
                        e.Graphics.DrawString(itemHeaderFqty_Unit_both, itemheaderfontstyle, itemBrush, margin_product_name_EN, y, textAlign)
                        y = y + wrap_extra_height + itemDetailLineHeight
                    End If
                    ' The second-language name prints only when the both-names flag is "Yes", the
                    ' two names differ and the Arabic name is not empty. It is split once at
                    ' character 40, adding 20 units above 40 characters and 30 above 80.
                    If invoiceprint.ItemPrintBothName_status = "Yes" Then
                        If itemHeaderproduct_EN <> itemHeaderproduct_AR Then
                            If itemHeaderproduct_AR <> "" Then

                                If Len(itemHeaderFqty_Unit_Ar) > 80 Then
                                    itemHeaderFqty_Unit_both = itemHeaderFqty_Unit_Ar.Substring(0, 40) & vbCrLf & itemHeaderFqty_Unit_Ar.Substring(40, itemHeaderFqty_Unit_Ar.Length - 40)
                                    wrap_extra_height = 30
                                ElseIf Len(itemHeaderFqty_Unit_Ar) > 40 Then
                                    itemHeaderFqty_Unit_both = itemHeaderFqty_Unit_Ar.Substring(0, 40) & vbCrLf & itemHeaderFqty_Unit_Ar.Substring(40, itemHeaderFqty_Unit_Ar.Length - 40)
                                    wrap_extra_height = 20
                                Else
                                    itemHeaderFqty_Unit_both = itemHeaderFqty_Unit_Ar
                                    wrap_extra_height = 0
                                End If
                                If line_cuttoff_ar = "Single Line" Then
                                    e.Graphics.DrawString(itemHeaderFqty_Unit_Ar, itemheaderfontstyle, itemBrush, margin_product_name_EN, y, textAlign)
                                    y = y + itemDetailLineHeight
                                Else
                                    e.Graphics.DrawString(itemHeaderFqty_Unit_both, itemheaderfontstyle, itemBrush, margin_product_name_EN, y, textAlign)
                                    y = y + wrap_extra_height + itemDetailLineHeight
                                End If
                            End If
                        End If
                    End If


                    Dim wCost_Trans As Decimal
                    Dim wCost_Tax_included As Decimal
                    ' This is the difference between the price and its two-decimal rounding.
                    ' When it is zero, two decimals are printed; otherwise three.
                    wCost_Trans = obj.dt.Rows(i)("price").ToString - Format(Val(obj.dt.Rows(i)("price").ToString), "0.00")

                    ' A price of 3.456 formats to "3.46", a difference of -0.004, so "3.456" is
                    ' printed; a price of 12.5 gives a difference of 0 and prints "12.50".
                    If wCost_Trans = 0 Then
                        itemHeaderprice = Format(Val(obj.dt.Rows(i)("price").ToString), "0.00").PadRight(10)
                    Else
                        itemHeaderprice = Format(Val(obj.dt.Rows(i)("price").ToString), "0.000").PadRight(10)
                    End If


                    itemheadervat = Format(Val(obj.dt.Rows(i)("vat_cgst_amount").ToString), "0.00").PadRight(10)

                    ' A null quantity prints as 0. The "0.##" format drops trailing zeros: 2
                    ' prints "2", 1.5 prints "1.5" and 0.333 prints "0.33".
                    Dim qtyValue As Single = 0.0F
                    If Not IsDBNull(obj.dt.Rows(i)("qty")) Then
                        qtyValue = Convert.ToSingle(obj.dt.Rows(i)("qty"))
                    End If
                    itemHeaderqty = qtyValue.ToString("0.##")
                    itemHeaderdisc = Format(Val(obj.dt.Rows(i)("item_discount").ToString), "0.00").PadRight(10)

                    itemHeaderTotal = Format(Val(obj.dt.Rows(i)("Item_total").ToString), "0.00").PadRight(13)

                    ' With the tax-inclusive flag on, the price column shows the item total
                    ' divided by the quantity, so a total of 23.00 over a quantity of 2 gives
                    ' 11.50. Otherwise it shows the formatted unit price.
                    If invoiceprint.pricewithTax_status = "Yes" Then
                        wCost_Tax_included = Format(Val(itemHeaderTotal / itemHeaderqty), "0.00").PadRight(10)
                    Else
                        wCost_Tax_included = itemHeaderprice
                    End If


                    e.Graphics.DrawString(itemHeaderqty, itemheaderfontstyle, itemBrush, margin_qty, y, rightAlign)

                    e.Graphics.DrawString(CStr(wCost_Tax_included), itemheaderfontstyle, itemBrush, margin_price, y, rightAlign)
                    ' The amount columns follow invoiceprint's flags directly, matching the
                    ' margins set from the same flags.
                    If invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "Yes" Then
                        e.Graphics.DrawString(itemHeaderdisc, itemheaderfontstyle, itemBrush, margin_item_discount, y, rightAlign)
                        e.Graphics.DrawString(itemheadervat, itemheaderfontstyle, itemBrush, margin_taxAmount, y, rightAlign)

                    ElseIf invoiceprint.DiscountColumn_status = "Yes" Then
                        e.Graphics.DrawString(itemHeaderdisc, itemheaderfontstyle, itemBrush, margin_item_discount, y, rightAlign)
                    ElseIf invoiceprint.TaxColumn_status = "Yes" Then
                        e.Graphics.DrawString(itemheadervat, itemheaderfontstyle, itemBrush, margin_taxAmount, y, rightAlign)
                    End If
                    e.Graphics.DrawString(itemHeaderTotal, itemheaderfontstyle, itemBrush, margin_itemTotal, y, rightAlign)
                    y = y + itemDetailLineHeight

                    Dim transId As Integer = 0
                    If Not IsDBNull(obj.dt.Rows(i)("transId")) Then
                        transId = Convert.ToInt32(obj.dt.Rows(i)("transId"))
                    End If
                    ' Modifiers are read with their own Class1, so obj.dt, which the item loop is
                    ' still reading by index, is not replaced. Each modifier name prints on its
                    ' own line with a "+ " prefix, indented 10 units toward the text: x 275 in
                    ' Arabic and 15 in English.
                    If transId > 0 Then
                        Dim modObj As New Class1
                        modObj.gettable($"SELECT M.modifier_name, T.price FROM [{trantableName}] T INNER JOIN [Item_modifier_master] M ON T.modifier = M.id WHERE T.transactionId={transId} AND {GetCompanyBranchFilter("T")}")
                        If modObj.dt.Rows.Count > 0 Then
                            Dim modifierMargin As Integer = If(language = "AR", margin_product_name_EN - 10, margin_product_name_EN + 10)
                            For m As Integer = 0 To modObj.dt.Rows.Count - 1
                                Dim modName As String = modObj.dt.Rows(m)("modifier_name").ToString().Trim() ' Modifier name
                                e.Graphics.DrawString("+ " & modName, itemheaderfontstyle, itemBrush, modifierMargin, y, textAlign)
                                y = y + itemDetailLineHeight
                            Next
                        End If
                    End If

                    ' Each item, with its modifiers, ends with a dashed full-width rule 3 units
                    ' below; the pen is created and disposed for each item.
                    y = y + 3
                    ' draw a line after printing each item name
                    Dim dotted As Drawing.Pen
                    dotted = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
                    dotted.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    e.Graphics.DrawLine(dotted, 5, y, 297, y)
                    dotted.Dispose()

                Next
            End If
            ' Draw subTotal

            y = y + 5
            DrawSummaryAmount(e, Format(Val(Total), "0.00"), New Font("arial", 10, FontStyle.Bold), Brushes.Black, 175, y, sfrtl)
            e.Graphics.DrawString("Sub Total", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 1, y)
            e.Graphics.DrawString("المجموع الفرعي", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, y, sfrtl)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 90, y)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 185, y)
            y = y + 25

            ' Draw discount
            If Val(vat) > 0 Then
                DrawSummaryAmount(e, Format(Val(vat), "0.00"), New Font("arial", 10, FontStyle.Bold), Brushes.Black, 175, y, sfrtl)
                e.Graphics.DrawString("Discount", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 1, y)
                e.Graphics.DrawString("خصم", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, y, sfrtl)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 90, y)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 185, y)
                y = y + 25
                Dim _GrossTotal As Decimal = Val(Total - vat)
                DrawSummaryAmount(e, Format(Val(_GrossTotal), "0.00"), New Font("arial", 10, FontStyle.Bold), Brushes.Black, 175, y, sfrtl)
                e.Graphics.DrawString("Gross Amount", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 1, y)
                e.Graphics.DrawString("المبلغ الإجمالي", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, y, sfrtl)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 90, y)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 185, y)
                y = y + 25
            End If



            ' The VAT row appears only for a positive VAT amount; a zero-VAT invoice goes straight
            ' to the net amount.
            If Val(vat_amount) > 0 Then
                DrawSummaryAmount(e, Format(Val(vat_amount), "0.00"), New Font("arial", 10, FontStyle.Bold), Brushes.Black, 175, y, sfrtl)
                e.Graphics.DrawString("Vat (15 %)", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 1, y)
                e.Graphics.DrawString("ضريبة القيمة المضافة", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, y, sfrtl)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 90, y)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 185, y)
                y = y + 25
            End If


            DrawSummaryAmount(e, Format(Val(Net_Total), "0.00"), New Font("arial", 10, FontStyle.Bold), Brushes.Black, 175, y, sfrtl)
            e.Graphics.DrawString("Net Amount", New Font("arial", 10, FontStyle.Bold), Brushes.Black, 1, y)
            e.Graphics.DrawString("المبلغ الصافي", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, y, sfrtl)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 90, y)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 185, y)
            y = y + 20
            e.Graphics.DrawLine(Pens.Black, 5, y, 297, y)

            'print payment_type
            Dim creditSalesAmt As Decimal = 0
            ' One row per payment line of this voucher in id order, each taking 25 units (5
            ' before, 20 after). With no payment rows, only the closing rule is drawn.
            obj.gettable($"SELECT      [payment_type_name] ,[payment_type_name_ar]      ,[amount] 
                     FROM [{paymentTableName}]A inner join [payment_type]B on a.[payment_type_id]=b.id   WHERE  voucher_no ='{Replace(VoucherNo, "'", "''")}' and {GetCompanyBranchFilter("b")}  ORDER BY  a.[id] ASC")
            If obj.dt.Rows.Count > 0 Then
                For Each dtr As DataRow In obj.dt.Rows
                    Dim payTypeName As String = dtr("payment_type_name").ToString
                    Dim paymentTypeName_ar As String = dtr("payment_type_name_ar").ToString
                    Dim payAmount As String = Format(Val(dtr("amount").ToString), "0.00")
                    y = y + 5

                    e.Graphics.DrawString(payTypeName, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 1, y)

                    e.Graphics.DrawString(":", New Font("Arial", 9, FontStyle.Bold), Brushes.Black, 90, y)
                    DrawSummaryAmount(e, payAmount, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 175, y, sfrtl)
                    e.Graphics.DrawString(":", New Font("Arial", 9, FontStyle.Bold), Brushes.Black, 185, y)
                    e.Graphics.DrawString(paymentTypeName_ar, New Font("Arial", 9, FontStyle.Bold), Brushes.Black, 285, y, sfrtl)
                    If payTypeName = "Credit" Then
                        creditSalesAmt = payAmount
                    End If
                    y = y + 20
                Next
            End If
            e.Graphics.DrawLine(Pens.Black, 5, y, 297, y)

            ' Every footer line is handled the same way. A line over 60 characters is split once
            ' at character 60. y then advances 20, plus 20 for a split line, or plus 40 when the
            ' line exceeds 100 characters. A 75-character line prints as 60 + 15 and moves y by
            ' 40. Lines are centered in a 285-wide box.
            Dim line1_cnt As Integer = 0

            Dim lineP1 As New RectangleF()
            Dim lineP2 As New RectangleF()
            Dim lineP3 As New RectangleF()
            Dim lineP4 As New RectangleF()
            Dim lineP5 As New RectangleF()
            Dim lineP6 As New RectangleF()
            Dim lineP7 As New RectangleF()
            Dim lineP8 As New RectangleF()
            Dim lineP9 As New RectangleF()
            Dim lineP10 As New RectangleF()

            Dim cutoff_line As Integer = 60
            Dim cutoff_line_similar As Integer = cutoff_line
            Dim line1_Str As String = ""
            Dim line2_Str As String = ""
            Dim line3_Str As String = ""
            Dim line4_Str As String = ""
            Dim line5_Str As String = ""
            Dim line6_Str As String = ""
            Dim line7_Str As String = ""
            Dim line8_Str As String = ""
            Dim line9_Str As String = ""
            Dim line10_Str As String = ""
            Dim line11_Str As String = ""
            line1_Str = line1
            If Len(line1_Str) > 100 Then
                line2_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line2_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line2_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line2_Str) > 0 Then
                lineP1 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line2_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP1, sf)
                y = y + line1_cnt + 20
            End If
            ' The same steps repeat for line2 through line10, each written into the next lineN_Str
            ' variable, so line(N+1)_Str holds the prepared text of field lineN.
            line1_Str = line2
            If Len(line1_Str) > 100 Then
                line3_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line3_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line3_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line3_Str) > 0 Then
                lineP2 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line3_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP2, sf)
                y = y + line1_cnt + 20
            End If
            line1_Str = line3
            If Len(line1_Str) > 100 Then
                line4_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line4_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line4_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line4_Str) > 0 Then
                lineP3 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line4_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP3, sf)
                y = y + line1_cnt + 20
            End If
            line1_Str = line4
            If Len(line1_Str) > 100 Then
                line5_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line5_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line5_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line5_Str) > 0 Then
                lineP4 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line5_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP4, sf)
                y = y + line1_cnt + 20
            End If
            line1_Str = line5
            If Len(line1_Str) > 100 Then
                line6_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line6_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line6_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line6_Str) > 0 Then
                lineP5 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line6_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP5, sf)
                y = y + line1_cnt + 20
            End If
            line1_Str = line6
            If Len(line1_Str) > 100 Then
                line7_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line7_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line7_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line7_Str) > 0 Then
                lineP6 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line7_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP6, sf)
                y = y + line1_cnt + 20
            End If
            line1_Str = line7
            If Len(line1_Str) > 100 Then
                line8_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line8_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line8_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line8_Str) > 0 Then
                lineP7 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line8_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP7, sf)
                y = y + line1_cnt + 20
            End If
            line1_Str = line8
            If Len(line1_Str) > 100 Then
                line9_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line9_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line9_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line9_Str) > 0 Then
                lineP8 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line9_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP8, sf)
                y = y + line1_cnt + 20
            End If
            line1_Str = line9
            If Len(line1_Str) > 100 Then
                line10_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line10_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line10_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line10_Str) > 0 Then
                lineP9 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line10_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP9, sf)
                y = y + line1_cnt + 20
            End If
            line1_Str = line10
            If Len(line1_Str) > 100 Then
                line11_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 40
            ElseIf Len(line1_Str) > 60 Then
                line11_Str = line1_Str.Substring(0, cutoff_line_similar) & vbCrLf & line1_Str.Substring(cutoff_line_similar, line1_Str.Length - cutoff_line_similar)
                line1_cnt = 20
            Else
                line11_Str = line1_Str
                line1_cnt = 0
            End If
            If Len(line11_Str) > 0 Then
                lineP10 = New RectangleF(0, y, 285, 0)
                e.Graphics.DrawString(line11_Str, New Font("arial", 9, FontStyle.Regular), Brushes.Black, lineP10, sf)
                y = y + line1_cnt + 20
            End If
            y = y + 5

            'qrcode
            If pbQrCodeImg.Image IsNot Nothing Then
                e.Graphics.DrawImage(pbQrCodeImg.Image, 20, y, 140, 140)
            End If
            y = y + 10
            e.Graphics.DrawString("Sales Man / موظف المبيعات", New Font("arial", 8, FontStyle.Regular), Brushes.Black, 160, y)
            y = y + 10
            e.Graphics.DrawString(sales_Man_str, New Font("arial", 8, FontStyle.Regular), Brushes.Black, 175, y)

            ' Only a Sales Invoice prints the large token number, the serve type and the table.
            If Parent_Voucher = "Sales Invoice" Then
                y = y + 10
                e.Graphics.DrawString(tokenNo, New Font("arial", 26, FontStyle.Regular), Brushes.Black, 175, y)
                y = y + 40
                e.Graphics.DrawString(serveType, New Font("arial", 12, FontStyle.Bold), Brushes.Black, 175, y)
                If Val(TableNo) > 0 Then
                    y = y + 20
                    e.Graphics.DrawString(TableNo & "   " & "الطاولة", New Font("arial", 14, FontStyle.Regular), Brushes.Black, 175, y)
                End If
            Else
                y = y + 40
            End If

            Dim message_en As String = ""
            Dim message_ar As String = ""
            ' The gratitude messages come from the first InvoiceSettings row; with no row, both
            ' print as empty strings.
            obj.gettable($"SELECT [gratitude_message_en] 
      ,[gratitude_message_ar] FROM [inventory].[dbo].[InvoiceSettings] WHERE  {GetCompanyBranchFilter()}")
            If obj.dt.Rows.Count > 0 Then
                message_en = obj.dt.Rows(0)("gratitude_message_en").ToString
                message_ar = obj.dt.Rows(0)("gratitude_message_ar").ToString
            End If

            y = y + 80
            e.Graphics.DrawLine(Pens.Black, 5, y, 297, y)

            y += 5
            ' Get fonts for Arabic (message_ar) and English (message_en) separately
            Dim gratitudeBrush As Brush = Brushes.Black
            ' The Arabic message uses the configured "Gratitude Message" font, and the English one
            ' uses the same family and style one point smaller, never below 1, so an 8-point
            ' Arabic font gives a 7-point English one.
            Dim arabicFont As Font = ClassInvoiceFontHelper.GetFont("Gratitude Message", CompanyId, BranchId, "Arial", 8, FontStyle.Bold, gratitudeBrush, Parent_Voucher)
            Dim englishFont As New Font(arabicFont.FontFamily, Math.Max(1.0F, arabicFont.Size - 1), arabicFont.Style)

            ' Create rectangle for Arabic text (message_ar)
            Dim arabicRect As New RectangleF(0, y, 285, 0)

            ' Draw Arabic text (message_ar) with its font
            e.Graphics.DrawString(message_ar, arabicFont, gratitudeBrush, arabicRect, sf)

            ' Calculate Arabic text height and update y
            Dim arTextHeight As Integer = CInt(Math.Ceiling(arabicFont.GetHeight(e.Graphics)))
            ' y advances by one line of the Arabic font, so the English message starts one Arabic
            ' line below the start of the Arabic text.
            y += arTextHeight

            ' Create rectangle for English text (message_en)
            Dim englishRect As New RectangleF(0, y, 285, 0)

            ' Draw English text (message_en) with its font
            e.Graphics.DrawString(message_en, englishFont, gratitudeBrush, englishRect, sf)
        Catch ex As Exception
            ' Any failure while loading or drawing stops the rest of this page and reports the
            ' exception source and message; whatever was drawn before the failure stays on the
            ' page.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
End Class
