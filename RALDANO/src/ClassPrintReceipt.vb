' Draws one bilingual (English/Arabic) receipt for a single voucher onto the page graphics passed
' in by the printing code, using hard-coded page units roughly 297 wide. PrintInvoice is the entry
' point. It first loads table names, company details, print field switches, line-cutoff
' preferences, footer lines and settings into instance fields, and computes the column x
' positions. It then draws, top to bottom, the header, the customer block, an optional vehicle
' block, item rows, summary and payment rows, footer lines, the QR code, totals and a barcode,
' carrying one running vertical offset. Every query this class issues goes through obj.gettable
' and is read back from obj.dt, so each query replaces the previous result and the order of reads
' matters. Public fields such as VoucherNo, the vehicle text boxes and the picture boxes are set
' by the caller or filled during printing, and they keep their values between calls on the same
' instance.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Public Class ClassPrintReceipt
    ''' <summary>
    ''' Shared query helper for every SQL read in this class. After each gettable call the rows are
    ''' read from obj.dt, so a later query overwrites the rows of an earlier one; qrcodeGen depends
    ''' on obj.dt still holding the invoice header row when it runs.
    ''' </summary>
    Dim obj As New Class1
    Public invoiceprint As New ClassInvoicePrintFields
    ''' <summary>
    ''' Session values copied from Class_sharedData by InitializeSharedData; an empty CompanyId is
    ''' the signal used throughout the class to re-run that copy before building a company/branch
    ''' filter.
    ''' </summary>
    Public UserId As String = ""
    Public CompanyId As String = ""
    Public BranchId As String = ""
    Dim UserName As String = ""
    Dim imgPath As String
    ''' <summary>
    ''' Image drawn next to summary amounts by DrawSummaryAmount; PrintInvoice replaces it from
    ''' sr_symbol.png in the startup folder when that file exists, and when it is Nothing amounts
    ''' print without a symbol.
    ''' </summary>
    Public currency_symbol As Image
    Dim language As String
    Public VoucherNo As String = ""
    Public InvoiceTableName As String = ""
    Public TransactionTableName As String = ""
    Public paymentTableName As String = ""
    Public InvoiceQRTableName As String = ""
    Public Parent_Voucher As String = ""
    ''' <summary>
    ''' Vehicle fields are read from these controls rather than from the database: PrintInvoice
    ''' prints a vehicle line only when the control is Visible and has text (or, for the date
    ''' picker, is Checked), and only when the voucher has a row in vehicle_sales_transaction.
    ''' </summary>
    Public VehicleNumber_txt As New TextBox
    Public odometer_reading_txt As New TextBox
    Public next_change_km_txt As New TextBox
    Public next_change_date_TimePicker As New DateTimePicker
    ''' <summary>
    ''' Overwritten during printing with the ledger balance when the PreviousBalance print switch is
    ''' "Yes"; the value assigned by a caller before PrintInvoice is not used for the balance rows.
    ''' </summary>
    Public clientPreviousBalance As Decimal = 0
    Public logo As New PictureBox
    Public Barcode_pic As New PictureBox
    Public pbQrCodeImg As New PictureBox
    ''' <summary>
    ''' Default cutoff modes used when printing_preferances finds no row. The item loop compares
    ''' against "Single Line" only, so any other stored value, including "Wrap", selects the wrapped
    ''' layout.
    ''' </summary>
    Public line_cuttoff_en As String = "Wrap"
    Public line_cuttoff_ar As String = "Wrap"
    ''' <summary>
    ''' Filled from the settings table by load_settings; the default "None" stays when no settings
    ''' row matches the company/branch filter.
    ''' </summary>
    Public vat_apply_type As String = "None"
    Public discount_printing As String = "No"
    Public vat_printing As String = "No"
    Public headerLabel As String = "Both"
    ''' <summary>
    ''' Column x positions in page units used by PrintItemHeader and the item loop;
    ''' LoadTransactionHeadercolumnPosition resets them on each print according to the language and
    ''' the discount/VAT column switches.
    ''' </summary>
    Public margin_product_name As Integer = 5
    Public margin_product_header As Integer = 5
    Public margin_unit As Integer = 0
    Public margin_qty As Integer = 0
    Public margin_price As Integer = 0
    Public margin_item_discount As Integer = 0
    Public margin_taxAmount As Integer = 0
    Public margin_itemTotal As Integer = 0

    ''' <summary>
    ''' rightAlign gets Far alignment in PrintInvoice, so text drawn at a point ends at that x.
    ''' stringFormat gets Near alignment. textAlign is pointed at one of the two depending on
    ''' language before item names are drawn.
    ''' </summary>
    Private rightAlign As New StringFormat()
    Private stringFormat As New StringFormat()
    Private textAlign As New StringFormat()
    ''' <summary>
    ''' Default fonts; itemheaderfont and boldFont are replaced by ClassInvoiceFontHelper.GetFont
    ''' results during printing, so these initial values matter only if that replacement is skipped.
    ''' </summary>
    Private itemheaderfont As New Font("Arial", 9, FontStyle.Bold)
    Private brush As New SolidBrush(Color.Black)
    Private boldFont As New Font("Arial", 14, FontStyle.Bold)
    Private summaryMarkFont As New Font("arial", 9, FontStyle.Bold)
    ''' <summary>
    ''' Center-aligned format (set in PrintInvoice) used with zero-height rectangles 297 or 285 wide
    ''' to center header values, footer lines and gratitude messages horizontally.
    ''' </summary>
    Private sf As New StringFormat()
    ''' <summary>
    ''' Width used to center the company names and to cap their font size at pageWidth - 20; most
    ''' other coordinates in PrintInvoice are literal numbers (285, 297) and do not follow this
    ''' field.
    ''' </summary>
    Public pageWidth As Integer = 297

    '====company
    Public company_name_str As String = ""
    ''' <summary>
    ''' Company header fields filled by company_details from ClassCompanyDetails; vat_no_str also
    ''' decides whether the invoice-type title is printed and is passed into the QR payload.
    ''' </summary>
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

    '==inv_footer
    Public line1 As String = ""
    ''' <summary>
    ''' Up to ten footer lines read from TermsAndConditions for the current voucher type. When no
    ''' row matches, the values from the previous print on this instance remain, because inv_footer
    ''' only assigns on a hit.
    ''' </summary>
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
    ''' Passes through Class_db_selection.DataSharing without caching, so each read reflects the
    ''' current value there.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch WHERE fragment from Class_db_selection, optionally qualified by a
    ''' table alias such as "a" or "b". Callers append it after "where" or "and", so it must be a
    ''' complete boolean condition; session data is loaded first when CompanyId is still empty.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the current voucher type, user, company, branch and language from Class_sharedData.
    ''' Parent_Voucher drives table names, footer lookup, invoice title and QR/barcode printing, and
    ''' language selects the English, Arabic or both-language layouts.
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
    ''' Captures the session values at construction; later methods call InitializeSharedData again
    ''' only when CompanyId is empty, so a changed session is not picked up by an existing instance
    ''' that already has a company.
    ''' </summary>
    Public Sub New()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil. Table names and the company/branch filter are concatenated into queries without
    ''' passing through this function.
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Copies every company header value and the logo image from ClassCompanyDetails into the
    ''' public fields read by the header section of PrintInvoice; it runs on each print, so edits to
    ''' company data show on the next receipt.
    ''' </summary>
    Private Sub company_details()

        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

        Dim classCompanyDetails As New ClassCompanyDetails
        classCompanyDetails.Load(CompanyId)
        company_name_str = classCompanyDetails.CompanyName
        company_name_str_en = classCompanyDetails.CompanyNameEN
        company_name_str_ar = classCompanyDetails.CompanyNameAR

        shop_type_EN = classCompanyDetails.GeneralEN
        shop_type_AR = classCompanyDetails.GeneralAR

        country_name_en = classCompanyDetails.Country
        country_name_ar = classCompanyDetails.CountryAR

        state_name_en = classCompanyDetails.StateName
        state_name_ar = classCompanyDetails.StateNameAR

        cityName = classCompanyDetails.CityName
        cityName_ar = classCompanyDetails.CityNameAR

        district = classCompanyDetails.District
        district_ar = classCompanyDetails.DistrictAR

        streenName = classCompanyDetails.StreetName
        streenName_ar = classCompanyDetails.StreetNameAR

        ad_streenName = classCompanyDetails.AdditionalStreetName
        ad_streenName_ar = classCompanyDetails.AdditionalStreetNameAR

        vat_no_str = classCompanyDetails.TaxNo
        CR_No = classCompanyDetails.CRNo
        licenseNo = classCompanyDetails.LicenseNo
        lan_No = classCompanyDetails.LandLineNo
        mobile_No = classCompanyDetails.MobileNo

        logo.Image = classCompanyDetails.Logo

    End Sub

    ''' <summary>
    ''' Resolves the invoice, transaction, payment and QR table names for Parent_Voucher.
    ''' PrintInvoice calls this first because the header, item, payment and count queries all splice
    ''' these names into their FROM clauses.
    ''' </summary>
    Public Sub tableName_fetch()

        Dim classTableNameData As New ClassTableNameData
        classTableNameData.TableName(Parent_Voucher)

        Me.InvoiceTableName = classTableNameData.InvoiceTable
        Me.TransactionTableName = classTableNameData.TransactionTable
        Me.paymentTableName = classTableNameData.paymentTable
        Me.InvoiceQRTableName = classTableNameData.InvoiceQRTable
    End Sub

    ''' <summary>
    ''' Reads the English and Arabic line-cutoff modes from the first matching printing_preferances
    ''' row; with no row the current field values (initially "Wrap") are kept.
    ''' </summary>
    Private Sub printing_preferances()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        obj.gettable("SELECT [linecutoff_en],[linecutoff_ar] FROM [printing_preferances] where " & GetCompanyBranchFilter())
        If obj.dt.Rows.Count > 0 Then
            Me.line_cuttoff_en = obj.dt.Rows(0)("linecutoff_en").ToString
            Me.line_cuttoff_ar = obj.dt.Rows(0)("linecutoff_ar").ToString
        End If
    End Sub
    ''' <summary>
    ''' Loads the ten footer lines for the current voucher type from the first matching
    ''' TermsAndConditions row. The lines are later drawn centered, each one skipped when empty.
    ''' </summary>
    Private Sub inv_footer()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        obj.gettable("SELECT [line1],[line2] ,[line3] ,[line4] ,[line5],[line6],[line7] ,[line8] ,[line9],[line10] FROM [TermsAndConditions] where  [voucher_type]='" & SqlText(Parent_Voucher) & "' and " & GetCompanyBranchFilter())
        If obj.dt.Rows.Count > 0 Then
            Me.line1 = obj.dt.Rows(0)("line1").ToString
            Me.line2 = obj.dt.Rows(0)("line2").ToString
            Me.line3 = obj.dt.Rows(0)("line3").ToString
            Me.line4 = obj.dt.Rows(0)("line4").ToString
            Me.line5 = obj.dt.Rows(0)("line5").ToString
            Me.line6 = obj.dt.Rows(0)("line6").ToString
            Me.line7 = obj.dt.Rows(0)("line7").ToString
            Me.line8 = obj.dt.Rows(0)("line8").ToString
            Me.line9 = obj.dt.Rows(0)("line9").ToString
            Me.line10 = obj.dt.Rows(0)("line10").ToString
        End If
    End Sub
    ''' <summary>
    ''' Stores Vat_apply_type from the first matching settings row. The query also selects
    ''' default_decimal_point, which this method does not assign anywhere.
    ''' </summary>
    Private Sub load_settings()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        obj.gettable("SELECT [Vat_apply_type], [default_decimal_point] FROM [settings] where " & GetCompanyBranchFilter())
        If obj.dt.Rows.Count > 0 Then
            Me.vat_apply_type = obj.dt.Rows(0)("Vat_apply_type").ToString
        End If
    End Sub

    ''' <summary>
    ''' Sets column x positions for the item table. The English layout grows left to right from the
    ''' product column at 5 to the total at 285, and the Arabic layout starts at 285 and moves left.
    ''' Every margin is reset to 0 first, so a column that is not printed keeps x = 0.
    ''' </summary>
    Private Sub LoadTransactionHeadercolumnPosition()
        discount_printing = invoiceprint.DiscountColumn_status
        vat_printing = invoiceprint.TaxColumn_status

        ' The Arabic layout anchors the product name and unit at 285 with right alignment; with
        ' both discount and VAT on, the columns step left roughly 50 units each: 285, 247, 197,
        ' 147, 97, 45.
        If language = "AR" Then

            margin_product_header = 285
            margin_product_name = 285
            margin_unit = 0
            margin_qty = 0
            margin_price = 0
            margin_item_discount = 0
            margin_taxAmount = 0
            margin_itemTotal = 0
            ' Both switches must be exactly "Yes"; any other value, including "yes" or an empty
            ' string, counts as off and falls through to a narrower layout.
            If discount_printing = "Yes" And vat_printing = "Yes" Then
                margin_unit = 285
                margin_qty = 247
                margin_price = 197
                margin_item_discount = 147
                margin_taxAmount = 97
                margin_itemTotal = 45
            ElseIf discount_printing = "Yes" Then
                margin_unit = 285
                margin_qty = 240
                margin_price = 180
                margin_item_discount = 120
                margin_itemTotal = 50
            ElseIf vat_printing = "Yes" Then
                margin_unit = 285
                margin_qty = 240
                margin_price = 180
                margin_taxAmount = 120
                margin_itemTotal = 50
            Else
                margin_unit = 285
                margin_qty = 220
                margin_price = 145
                margin_itemTotal = 65

            End If
        Else


            margin_product_header = 5
            margin_product_name = 5
            margin_unit = 0
            margin_qty = 0
            margin_price = 0
            margin_item_discount = 0
            margin_taxAmount = 0
            margin_itemTotal = 0

            ' With discount and VAT both shown the six numeric columns end at 45, 88, 138, 188,
            ' 238 and 285. With neither shown, the four remaining columns spread out to 65, 135,
            ' 210 and 285.
            If discount_printing = "Yes" And vat_printing = "Yes" Then

                margin_unit = 45
                margin_qty = 88
                margin_price = 138
                margin_item_discount = 188
                margin_taxAmount = 238
                margin_itemTotal = 285


            ElseIf discount_printing = "Yes" Then

                margin_unit = 50
                margin_qty = 100
                margin_price = 160
                margin_item_discount = 225
                margin_itemTotal = 285


            ElseIf vat_printing = "Yes" Then
                margin_unit = 50
                margin_qty = 100
                margin_price = 160
                margin_taxAmount = 225
                margin_itemTotal = 285

            Else
                margin_unit = 65
                margin_qty = 135
                margin_price = 210
                margin_itemTotal = 285

            End If

        End If
    End Sub
    ''' <summary>
    ''' Builds the invoice QR image from seller name, VAT number, timestamp, net total and VAT
    ''' total, then generates the voucher barcode. It must run while obj.dt still holds the invoice
    ''' header row from PrintInvoice; if that table is empty, the current time is used and both
    ''' totals stay 0.
    ''' </summary>
    Private Sub qrcodeGen()
        Try
            pbQrCodeImg.Image = Nothing

            ' ============================================
            ' ZATCA PHASE 2 - TLV QR CODE FOR SIMPLIFIED INVOICE
            ' ============================================
            ' Extract TLV values from database and generate Base64 QR code

            Dim sellerName As String = company_name_str
            Dim vatNumber As String = vat_no_str
            Dim timestamp As String = ""
            Dim invoiceTotal As Double = 0
            Dim vatTotal As Double = 0

            ' Extract values from database
            If obj.dt.Rows.Count > 0 Then
                ' Get invoice date and time
                Try
                    ' invoice_date arrives as text formatted by CONVERT(..., 103) in the header
                    ' query, i.e. day/month/year, and time comes as stored in the invoice row.
                    Dim invoiceDate As String = obj.dt.Rows(0)("invoice_date").ToString()
                    Dim invoiceTime As String = obj.dt.Rows(0)("time").ToString()

                    ' Parse date and time, format as ISO 8601: yyyy-MM-ddTHH:mm:ssZ
                    Dim dt As DateTime = ClassFormControls.ParseDate(invoiceDate)
                    ' When the time parses, e.g. "14:05:30" added to the parsed date, the
                    ' timestamp becomes "yyyy-MM-ddT14:05:30Z". Otherwise the raw time text is
                    ' spliced after the date between T and Z.
                    Dim ts As TimeSpan
                    If TimeSpan.TryParse(invoiceTime, ts) Then
                        timestamp = dt.Add(ts).ToString("yyyy-MM-ddTHH:mm:ssZ")
                    Else
                        timestamp = dt.ToString("yyyy-MM-dd") & "T" & invoiceTime & "Z"
                    End If
                Catch ex As Exception
                    ' If parsing fails, use current timestamp
                    timestamp = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ssZ")
                End Try

                ' Get invoice total and VAT amount
                invoiceTotal = Val(obj.dt.Rows(0)("net_amt").ToString())
                ' Val stops at the first character it cannot read, so a value such as "1,150.00"
                ' yields 1 rather than 1150.
                vatTotal = Val(obj.dt.Rows(0)("vat_cgst_amount").ToString())
            Else
                ' If no data, use current timestamp
                timestamp = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ssZ")
            End If

            ' Format numeric values to 3 decimal places
            Dim qrInvoiceTotal As Double = Convert.ToDouble(Format(invoiceTotal, "0.000"))
            ' Round-trips through a three-decimal string, so 115.4567 becomes 115.457 before it
            ' goes into the TLV payload.
            Dim qrVatTotal As Double = Convert.ToDouble(Format(vatTotal, "0.000"))

            ' Create TLV object and generate base64 string
            Dim tlvQR As New TLVCls(sellerName, vatNumber, timestamp, qrInvoiceTotal, qrVatTotal)
            ' The TLV encoder receives the five values in this order and returns a Base64 string;
            ' that string, not the raw values, is what the QR image encodes.
            Dim tlvBase64 As String = tlvQR.ToBase64()

            ' Generate QR code image from Base64 TLV string
            Dim qrCodeEncoder As New MessagingToolkit.QRCode.Codec.QRCodeEncoder
            ' The encoder uses byte mode with error correction level Q; the Base64 text is passed
            ' to Encode as UTF-8.
            qrCodeEncoder.QRCodeEncodeMode = MessagingToolkit.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
            qrCodeEncoder.QRCodeErrorCorrect = MessagingToolkit.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.Q
            qrCodeEncoder.QRCodeVersion = 0

            ' The barcode is generated only from here, so Barcode_pic gets an image only on paths
            ' where the QR step runs and reaches this line without throwing.
            pbQrCodeImg.Image = qrCodeEncoder.Encode(tlvBase64, System.Text.Encoding.UTF8)
            inv_no_barcode()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Renders VoucherNo as a Code 128 barcode with a checksum into Barcode_pic. Any exception is
    ''' swallowed and leaves the image as Nothing, and PrintInvoice then skips drawing it.
    ''' </summary>
    Private Sub inv_no_barcode()
        Try
            Barcode_pic.Image = Nothing
            ' Create an instance of the Code 128 barcode object
            Dim barcode = Limilabs.Barcode.BarcodeFactory.GetBarcode(Limilabs.Barcode.Symbology.Code128)

            ' Set the data you want to encode
            barcode.Number = VoucherNo


            ' Height comes from CentimetersToPixels(2.5, 10): 2.5 / 2.54 = 0.984 inches, times 10
            ' gives 9.84, which CInt rounds to 10.
            barcode.ChecksumAdd = True
            barcode.Rotation = Limilabs.Barcode.RotationType.None
            ' Set the height of the barcode (2.5 cm high)
            barcode.Height = CentimetersToPixels(2.5, 10)
            ' Narrowest bar width of 1 with no rotation; PrintInvoice later scales the rendered
            ' image into a 150 x 30 rectangle regardless of its rendered size.
            barcode.NarrowBarWidth = 1


            Barcode_pic.Image = barcode.Render()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Converts centimetres to an integer pixel count at the given dots per inch; CInt rounds to
    ''' the nearest integer, with halves going to the even neighbour.
    ''' </summary>
    Private Shared Function CentimetersToPixels(centimeters As Double, dpi As Double) As Integer
        Return CInt(dpi * CentimetersToInches(centimeters))
    End Function
    Private Shared Function CentimetersToInches(d As Double) As Double
        Return d / 2.54
    End Function

    ''' <summary>
    ''' Draws the shaded item header block at y and returns the y where the first item row should
    ''' start. The return value is computed from the block height, not from the y increments inside,
    ''' so text and box stay consistent even if a branch draws fewer rows.
    ''' </summary>
    Private Function PrintItemHeader(ByVal e As PrintPageEventArgs, ByVal y As Integer) As Integer
        discount_printing = invoiceprint.DiscountColumn_status
        vat_printing = invoiceprint.TaxColumn_status
        headerLabel = invoiceprint.Both_headerLabel_status

        Dim itemheaderBrush As Brush = brush
        itemheaderfont = ClassInvoiceFontHelper.GetFont("Item Header", CompanyId, BranchId, "Arial", 9, FontStyle.Bold, itemheaderBrush, Parent_Voucher)
        ' Row height follows the configured header font: a font 15 units high gives Max(16, 15 +
        ' 2) = 17, so a two-language block is 17 * 3 + 4 = 55 tall and a one-language block is 17
        ' * 2 + 4 = 38.
        Dim headerRowHeight As Integer = Math.Max(16, CInt(Math.Ceiling(itemheaderfont.GetHeight(e.Graphics))) + 2)
        Dim blockWidth As Integer = 281
        Dim blockHeight As Integer = If(headerLabel = "Yes", headerRowHeight * 3 + 4, headerRowHeight * 2 + 4)
        Dim blockTop As Integer = y

        ' The grey fill and border span x 4 to 285 and are drawn before the labels, so the text
        ' lands on top of the shading.
        e.Graphics.FillRectangle(Brushes.LightGray, 4, y, blockWidth, blockHeight)
        e.Graphics.DrawRectangle(Pens.Black, 4, y, blockWidth, blockHeight)
        y += 2

        ' Both-language mode prints three rows (product title, English column names, Arabic column
        ' names), matching the headerRowHeight * 3 block; the single-language branches print two
        ' rows.
        If headerLabel = "Yes" Then
            ' Both English & Arabic
            e.Graphics.DrawString("Product \ وصف", itemheaderfont, itemheaderBrush, margin_product_header, y, textAlign)
            y += headerRowHeight

            e.Graphics.DrawString("Unit", itemheaderfont, itemheaderBrush, margin_unit, y, rightAlign)
            e.Graphics.DrawString("Qty", itemheaderfont, itemheaderBrush, margin_qty, y, rightAlign)
            e.Graphics.DrawString("Price", itemheaderfont, itemheaderBrush, margin_price, y, rightAlign)
            If discount_printing = "Yes" Then
                e.Graphics.DrawString("Disc.", itemheaderfont, itemheaderBrush, margin_item_discount, y, rightAlign)
            End If
            If vat_printing = "Yes" Then
                e.Graphics.DrawString("VAT", itemheaderfont, itemheaderBrush, margin_taxAmount, y, rightAlign)
            End If
            e.Graphics.DrawString("Total", itemheaderfont, itemheaderBrush, margin_itemTotal, y, rightAlign)
            y += headerRowHeight

            e.Graphics.DrawString("وحدة", itemheaderfont, itemheaderBrush, margin_unit, y, rightAlign)
            e.Graphics.DrawString("كمية", itemheaderfont, itemheaderBrush, margin_qty, y, rightAlign)
            e.Graphics.DrawString("سعر", itemheaderfont, itemheaderBrush, margin_price, y, rightAlign)
            If discount_printing = "Yes" Then
                e.Graphics.DrawString("خصم", itemheaderfont, itemheaderBrush, margin_item_discount, y, rightAlign)
            End If
            If vat_printing = "Yes" Then
                e.Graphics.DrawString("ضريبة", itemheaderfont, itemheaderBrush, margin_taxAmount, y, rightAlign)
            End If
            e.Graphics.DrawString("إجمالي", itemheaderfont, itemheaderBrush, margin_itemTotal, y, rightAlign)
            y += headerRowHeight

        ElseIf language = "AR" Then

            e.Graphics.DrawString("وصف الصنف", itemheaderfont, itemheaderBrush, margin_product_header, y, rightAlign)
            y += headerRowHeight

            e.Graphics.DrawString("وحدة", itemheaderfont, itemheaderBrush, margin_unit, y, rightAlign)
            e.Graphics.DrawString("كمية", itemheaderfont, itemheaderBrush, margin_qty, y, rightAlign)
            e.Graphics.DrawString("سعر", itemheaderfont, itemheaderBrush, margin_price, y, rightAlign)
            If discount_printing = "Yes" Then
                e.Graphics.DrawString("خصم", itemheaderfont, itemheaderBrush, margin_item_discount, y, rightAlign)
            End If
            If vat_printing = "Yes" Then
                e.Graphics.DrawString("ضريبة", itemheaderfont, itemheaderBrush, margin_taxAmount, y, rightAlign)
            End If
            e.Graphics.DrawString("إجمالي", itemheaderfont, itemheaderBrush, margin_itemTotal, y, rightAlign)
            y += headerRowHeight

        Else

            e.Graphics.DrawString("Product", itemheaderfont, itemheaderBrush, margin_product_header, y, stringFormat)
            y += headerRowHeight

            e.Graphics.DrawString("Unit", itemheaderfont, itemheaderBrush, margin_unit, y, rightAlign)
            e.Graphics.DrawString("Qty", itemheaderfont, itemheaderBrush, margin_qty, y, rightAlign)
            e.Graphics.DrawString("Price", itemheaderfont, itemheaderBrush, margin_price, y, rightAlign)
            If discount_printing = "Yes" Then
                e.Graphics.DrawString("Disc.", itemheaderfont, itemheaderBrush, margin_item_discount, y, rightAlign)
            End If
            If vat_printing = "Yes" Then
                e.Graphics.DrawString("VAT", itemheaderfont, itemheaderBrush, margin_taxAmount, y, rightAlign)
            End If
            e.Graphics.DrawString("Total", itemheaderfont, itemheaderBrush, margin_itemTotal, y, rightAlign)
            y += headerRowHeight


        End If

        ' E.g. y = 200 with a 55-high block returns 257, leaving a 2-unit gap below the border
        ' before the first item.
        Return blockTop + blockHeight + 2
    End Function

    ''' <summary>
    ''' Shrinks the font one point at a time until the text fits maxWidth or the size reaches 8 or
    ''' less, e.g. 14pt at width 320 against 277 tries 13, 12 and so on. A name still too wide at
    ''' 8pt is returned at 8pt and can overflow.
    ''' </summary>
    Private Function GetAutoFontSize(e As PrintPageEventArgs, text As String, maxWidth As Integer, baseFont As Font) As Font
        Dim adjustedFont As Font = baseFont
        Dim stringSize As SizeF = e.Graphics.MeasureString(text, adjustedFont)

        While stringSize.Width > maxWidth AndAlso adjustedFont.Size > 8
            adjustedFont = New Font(adjustedFont.FontFamily, adjustedFont.Size - 1, adjustedFont.Style)
            stringSize = e.Graphics.MeasureString(text, adjustedFont)
        End While

        Return adjustedFont
    End Function

    ''' <summary>
    ''' Draws an amount, then places the currency image to its left. The symbol x is clamped to
    ''' minSymbolX so it cannot run into the label area when the amount is wide.
    ''' </summary>
    Private Sub DrawSummaryAmount(ByVal e As PrintPageEventArgs, ByVal amountText As String, ByVal font As Font, ByVal brush As Brush, ByVal x As Integer, ByVal y As Integer, ByVal format As StringFormat, Optional ByVal minSymbolX As Single = 95.0F)
        e.Graphics.DrawString(amountText, font, brush, x, y, format)

        If currency_symbol IsNot Nothing Then
            Dim amountSize As SizeF = e.Graphics.MeasureString(amountText, font)
            Dim currencySymbolWidth As Integer = 10
            Dim currencySymbolHeight As Integer = 12
            ' Example: x = 175 with an amount 40 wide gives 175 - 40 - 10 + 2 = 127. With an
            ' amount 90 wide the result is 77, which is below the default 95 and is raised to 95.
            Dim currencySymbolX As Single = x - amountSize.Width - currencySymbolWidth + 2
            If currencySymbolX < minSymbolX Then
                currencySymbolX = minSymbolX
            End If
            e.Graphics.DrawImage(currency_symbol, New RectangleF(currencySymbolX, y + 2, currencySymbolWidth, currencySymbolHeight))
        End If
    End Sub

    ''' <summary>
    ''' Draws one summary line in one of three layouts. Both-language mode puts the English label at
    ''' 1, the amount at 175 and the Arabic label at 285. Arabic-only omits the English label.
    ''' English-only puts the amount at 285 with the symbol kept at 125 or more.
    ''' </summary>
    Private Sub DrawSummaryRow(ByVal e As PrintPageEventArgs, ByVal labelEn As String, ByVal labelAr As String, ByVal amountText As String, ByVal labelEnFont As Font, ByVal amountFont As Font, ByVal y As Integer, ByVal rightFormat As StringFormat)
        ' headerLabel is refreshed by PrintItemHeader from Both_headerLabel_status, so summary
        ' rows follow the same both-language switch as the item header as long as the header is
        ' printed first.
        If headerLabel = "Yes" Then
            DrawSummaryAmount(e, amountText, amountFont, Brushes.Black, 175, y, rightFormat, 95.0F)
            e.Graphics.DrawString(labelEn, labelEnFont, Brushes.Black, 1, y)
            e.Graphics.DrawString(":", summaryMarkFont, Brushes.Black, 90, y)
            e.Graphics.DrawString(":", summaryMarkFont, Brushes.Black, 185, y)
            e.Graphics.DrawString(labelAr, summaryMarkFont, Brushes.Black, 285, y, rightFormat)
        ElseIf language = "AR" Then
            DrawSummaryAmount(e, amountText, amountFont, Brushes.Black, 165, y, rightFormat, 5.0F)
            e.Graphics.DrawString(":", summaryMarkFont, Brushes.Black, 185, y)
            e.Graphics.DrawString(labelAr, summaryMarkFont, Brushes.Black, 285, y, rightFormat)
        Else
            e.Graphics.DrawString(labelEn, labelEnFont, Brushes.Black, 1, y)
            e.Graphics.DrawString(":", summaryMarkFont, Brushes.Black, 115, y)
            DrawSummaryAmount(e, amountText, amountFont, Brushes.Black, 285, y, rightFormat, 125.0F)
        End If
    End Sub

    ''' <summary>
    ''' Draws the entire receipt in one pass. Configuration loads must precede drawing because they
    ''' fill the fields the layout reads. Any exception stops drawing at that point and shows a
    ''' message box, leaving whatever was already drawn on the page.
    ''' </summary>
    Public Sub PrintInvoice(e As PrintPageEventArgs)
        Try
            ' Scaling is applied to the graphics before anything is drawn, so every literal
            ' coordinate below is in the scaled units.
            Class_sharedData.ApplyReceiptScale(e)
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

            ' Order matters: table names before any invoice query, field switches before the
            ' column layout, and the column layout before PrintItemHeader and the item loop read
            ' the margins.
            tableName_fetch()
            company_details()
            If Not String.IsNullOrEmpty(Parent_Voucher) Then invoiceprint.invoicePrintingFields(Parent_Voucher)

            printing_preferances()

            inv_footer()
            load_settings()
            LoadTransactionHeadercolumnPosition()
            ' The symbol is reloaded on every print when the file is present; when the file is
            ' absent, a symbol loaded earlier on this instance is kept.
            imgPath = System.IO.Path.Combine(Application.StartupPath, "sr_symbol.png")

            ' Check if the file exists
            If System.IO.File.Exists(imgPath) Then
                ' Load the image
                If currency_symbol IsNot Nothing Then currency_symbol.Dispose()
                ' Copying into a new Bitmap and disposing the loaded image releases the file
                ' handle that Image.FromFile keeps open, so sr_symbol.png is not held locked
                ' between prints.
                Using img As Image = System.Drawing.Image.FromFile(imgPath)
                    currency_symbol = New Bitmap(img)
                End Using

            End If

            ' These StringFormat fields are configured on every print rather than in the
            ' constructor, so code that draws with them before PrintInvoice runs gets default
            ' alignment.
            rightAlign.Alignment = StringAlignment.Far

            sf.Alignment = StringAlignment.Center

            ' Used for the Arabic labels anchored at x = 285 and also passed as the format for
            ' summary rows; it sets right-to-left direction, not Far alignment.
            Dim rightAlignment As New StringFormat
            rightAlignment.FormatFlags = StringFormatFlags.DirectionRightToLeft

            stringFormat.Alignment = StringAlignment.Near

            ' textAlign aliases one of the two shared formats instead of copying it, so item names
            ' right-align at 285 in Arabic and left-align at 5 otherwise.
            If language = "AR" Then
                textAlign = rightAlign
            Else
                textAlign = stringFormat
            End If

            'Print String Format
            Dim x_offset_width = 0
            Dim y_offset = 0
            Dim y_offset_width = 0

            Dim y_type_offset = 5



            Dim shop_type_rect_ar As New RectangleF
            Dim shop_type_rect_en As New RectangleF

            Dim district_rect_en As New RectangleF
            Dim district_rect_ar As New RectangleF


            Dim cr_no_rect As New RectangleF

            Dim vat_no_rect As New RectangleF
            Dim voucher_no_rect As New RectangleF

            Dim date_rect As New RectangleF


            Dim client_rect As New RectangleF


            ' A zero-height rectangle 297 wide at the top, used with the centered format so the
            ' invoice-type title is centered across the page.
            Dim pages As New RectangleF(0, 0, 297, 0)


            '=== payment type rect
            Dim tempCustomerName As String = ""
            Dim clientId As String = ""
            Dim clientName As String = ""

            Dim walkInClientName As String = ""
            Dim ClientNameEn As String = ""
            Dim clientNameAr As String = ""
            Dim isCashInvoice As Boolean = False

            Dim clientNo As String = ""
            Dim clientCrNo As String = ""
            Dim VatNumber As String = ""

            Dim SalesMan_name As String = ""
            Dim SalesManMobileNo As String = ""
            Dim invoice_type_En As String = ""

            Dim subtotal_amt As Decimal = 0
            Dim discount_amt As Decimal = 0
            Dim gross_amt As Decimal = 0
            Dim vat_amt As Decimal = 0
            Dim net_amt As Decimal = 0
            ' Cleared before the header query so a QR or barcode from a previous voucher is not
            ' reprinted when this voucher takes a path that skips generation.
            pbQrCodeImg.Image = Nothing
            Barcode_pic.Image = Nothing


            ' Loads the invoice header with its client ledger and salesperson. Rows are kept only
            ' when voucher_no matches, the inner join to user_master finds the user, and the
            ' company/branch filter on alias a passes, so no user match means no header block.
            obj.gettable("SELECT A.[voucher_no], A.[invoice_type], b.id as clientId,  B.[ledger_name],B.[ledger_name_ar],B.tax_no, B.[cr_no] as cust_cr, B.[Mob_no] as cust_mobile, CONVERT(VARCHAR(10), A.[date] , 103) AS invoice_date, A.[time], A.[sub_total],A.[discount],  A.[vat_cgst_amount], A.[net_amt],A.Paid_amt ,A.Bal_amt,A.return_trx_no,A.[Return_amt],A.rounding_off,A.[Net_payable], D.[username] ,[walk_in_client],d.[mobileNo] as SalesManMobileNo     FROM [" & InvoiceTableName & "] A   full outer JOIN [account_ledger] B  ON A.[client]=B.[id]  inner join  [user_master] D on a.username =D.userID      WHERE voucher_no Is Not null And voucher_no ='" & SqlText(VoucherNo) & "' and " & GetCompanyBranchFilter("a") & " ")
            ' When no header row comes back, the whole block up to the totals is skipped and
            ' y_offset_width stays 0, so the Bill No row then prints at y = 20.
            If obj.dt.Rows.Count > 0 Then

                ' The date and time text shown on the Date row is built here, joined by three
                ' spaces.
                tempCustomerName = obj.dt.Rows(0)("invoice_date").ToString + "   " + obj.dt.Rows(0)("time").ToString
                clientId = obj.dt.Rows(0)("clientId").ToString

                ' Use data directly from InvoiceTable (no relation to ClientTable)
                If obj.dt.Columns.Contains("walk_in_client") AndAlso obj.dt.Rows(0)("walk_in_client") IsNot DBNull.Value Then
                    ' A walk-in name stored on the invoice takes priority over the ledger names
                    ' for both languages.
                    walkInClientName = obj.dt.Rows(0)("walk_in_client").ToString.Trim
                End If

                ' DBNull is checked before trimming, so a missing ledger (possible with the outer
                ' join) yields empty strings instead of the text of a null.
                Dim ledgerNameEn As String = If(obj.dt.Columns.Contains("ledger_name") AndAlso obj.dt.Rows(0)("ledger_name") IsNot DBNull.Value, obj.dt.Rows(0)("ledger_name").ToString.Trim, "")
                Dim ledgerNameAr As String = If(obj.dt.Columns.Contains("ledger_name_ar") AndAlso obj.dt.Rows(0)("ledger_name_ar") IsNot DBNull.Value, obj.dt.Rows(0)("ledger_name_ar").ToString.Trim, "")
                ' An empty English ledger name also counts as cash, so an invoice with no matching
                ' ledger row is treated as cash and has its mobile number and account number
                ' suppressed.
                isCashInvoice = ledgerNameEn.Equals("Cash A/c", StringComparison.OrdinalIgnoreCase) OrElse ledgerNameEn = "حساب نقدي" OrElse ledgerNameEn.Equals("Cash", StringComparison.OrdinalIgnoreCase) OrElse ledgerNameEn.Equals("Cash Account", StringComparison.OrdinalIgnoreCase) OrElse String.IsNullOrEmpty(ledgerNameEn)

                ' Priority is walk-in name, then cash ledger names with built-in defaults, then
                ' the ledger names, each language falling back to the other when its own name is
                ' empty.
                If Not String.IsNullOrEmpty(walkInClientName) Then
                    clientName = walkInClientName
                    ClientNameEn = walkInClientName
                    clientNameAr = walkInClientName
                ElseIf isCashInvoice Then
                    ClientNameEn = If(ledgerNameEn <> "", ledgerNameEn, "Cash A/c")
                    clientNameAr = If(ledgerNameAr <> "", ledgerNameAr, "حساب نقدي")
                    clientName = If(language = "AR", clientNameAr, ClientNameEn)
                Else
                    ClientNameEn = ledgerNameEn
                    clientNameAr = ledgerNameAr
                    If language = "AR" Then
                        clientName = If(clientNameAr <> "", clientNameAr, ClientNameEn)
                    Else
                        clientName = If(ClientNameEn <> "", ClientNameEn, clientNameAr)
                    End If
                End If

                ' The customer VAT number decides between full and simplified titles below and can
                ' force the customer details block to show.
                VatNumber = obj.dt.Rows(0)("tax_no").ToString.Trim

                If obj.dt.Columns.Contains("cust_cr") AndAlso obj.dt.Rows(0)("cust_cr") IsNot DBNull.Value Then
                    clientCrNo = obj.dt.Rows(0)("cust_cr").ToString.Trim
                End If
                ' Cash invoices print no customer mobile even when the ledger row has one.
                If Not isCashInvoice Then


                    clientNo = obj.dt.Rows(0)("cust_mobile").ToString.Trim
                Else
                    clientNo = ""
                End If

                SalesMan_name = obj.dt.Rows(0)("username").ToString
                SalesManMobileNo = obj.dt.Rows(0)("SalesManMobileNo").ToString

                ' The title prints only when the company has a VAT number. A customer VAT number
                ' exactly 15 characters long selects the full tax title, e.g. "300000000000003",
                ' while 14 characters or an empty value select the simplified title.
                If Len(vat_no_str) > 0 Then
                    If Len(VatNumber) = 15 Then
                        If Parent_Voucher = "Sales Invoice" Then
                            invoice_type_En = "Tax Invoice / فاتورة ضريبية"
                        ElseIf Parent_Voucher = "Credit Note" Then
                            invoice_type_En = "Tax Credit Note / إشعار دائن ضريبي"
                        Else
                            invoice_type_En = Parent_Voucher
                        End If
                    Else
                        If Parent_Voucher = "Sales Invoice" Then
                            invoice_type_En = "Simplified Tax Invoice /  فاتورة ضريبية مبسطة "
                        ElseIf Parent_Voucher = "Credit Note" Then
                            invoice_type_En = "Simplified Credit Note / إشعار دائن ضريبي مبسط"
                        Else
                            invoice_type_En = Parent_Voucher
                        End If
                    End If
                    ' The title sits at the top of the page, and the rule at y = 15 separates it
                    ' from the logo area.
                    e.Graphics.DrawString(invoice_type_En, New Font("arial", 8, FontStyle.Bold), Brushes.Black, pages, sf)
                    e.Graphics.DrawLine(Pens.Black, 5, 15, 297, 15)
                End If

                ' The logo is scaled into a 200 x 100 box starting at (40, 20).
                Dim logoRectangle As New RectangleF(40, 20, 200, 100) ' Adjust the size as needed

                Dim logoheight = 0

                ' With the logo printed, the company name starts at y = 125; without it, at y =
                ' 30. x_offset_width is a vertical position despite its name.
                If invoiceprint.LogoinInvoice_status = "Yes" AndAlso logo IsNot Nothing AndAlso logo.Image IsNot Nothing Then
                    e.Graphics.DrawImage(logo.Image, logoRectangle)
                    logoheight = 125
                Else
                    logoheight = 30
                End If

                ' Adds the logo height to the running y before the company name rows.
                x_offset_width = x_offset_width + logoheight

                Dim companyBrush As Brush = brush
                boldFont = ClassInvoiceFontHelper.GetFont("Company Name", CompanyId, BranchId, "Arial", 14, FontStyle.Bold, companyBrush, Parent_Voucher)

                ' E.g. pageWidth 297 gives a 277 limit; the Max keeps at least 100 if pageWidth is
                ' made small.
                Dim maxWidth As Integer = Math.Max(pageWidth - 20, 100)
                Dim fontArEn As Font = GetAutoFontSize(e, company_name_str_en, maxWidth, boldFont)
                Dim fontArAr As Font = GetAutoFontSize(e, company_name_str_ar, maxWidth, boldFont)
                Dim Size_w As SizeF = e.Graphics.MeasureString(company_name_str_ar, fontArAr)
                ' Centers the Arabic name: a 197-wide name gives (297 - 197) / 2 = 50. The
                ' centering uses pageWidth, while most other rows center within 297 or 285.
                Dim xPositionAr As Integer = CInt((pageWidth - Size_w.Width) / 2)

                If (Len(company_name_str_ar) > 0) Then
                    Dim headingRowHeightAr As Integer = Math.Max(20, CInt(Math.Ceiling(fontArAr.GetHeight(e.Graphics))))
                    e.Graphics.DrawString(company_name_str_ar, fontArAr, companyBrush, xPositionAr, x_offset_width)
                    x_offset_width = x_offset_width + headingRowHeightAr
                End If
                ' The Arabic name advances both counters; the English name advances only
                ' y_offset_width, so later rows follow y_offset_width.
                y_offset_width = x_offset_width

                Dim Size_we As SizeF = e.Graphics.MeasureString(company_name_str_en, fontArEn)
                Dim xPositionEn As Integer = CInt((pageWidth - Size_we.Width) / 2)
                If (Len(company_name_str_en) > 0) Then
                    Dim headingRowHeightEn As Integer = Math.Max(20, CInt(Math.Ceiling(fontArEn.GetHeight(e.Graphics))))
                    e.Graphics.DrawString(company_name_str_en, fontArEn, companyBrush, xPositionEn, x_offset_width)
                    y_offset_width = y_offset_width + headingRowHeightEn
                End If

                ' Positions are reserved for all four optional lines first and drawn afterwards;
                ' the English shop type is skipped when it equals the Arabic one, so identical
                ' texts print once.
                If (Len(shop_type_AR) > 0) Then
                    shop_type_rect_ar = New RectangleF(0, y_offset_width, 297, 0)
                    y_offset_width = y_offset_width + 20
                End If
                If shop_type_AR <> shop_type_EN Then
                    If (Len(shop_type_EN) > 0) Then
                        shop_type_rect_en = New RectangleF(0, y_offset_width, 297, 0)
                        y_offset_width = y_offset_width + 20
                    End If
                End If

                ' The Arabic city and district line goes first, then the English one, each 20
                ' units tall, and each only when its district is non-empty.
                If (Len(district_ar) > 0) Then
                    district_rect_en = New RectangleF(0, y_offset_width, 297, 0)
                    y_offset_width = y_offset_width + 20
                End If
                If (Len(district) > 0) Then
                    district_rect_ar = New RectangleF(0, y_offset_width, 297, 0)
                    y_offset_width = y_offset_width + 20
                End If

                If (Len(shop_type_AR) > 0) Then
                    e.Graphics.DrawString(shop_type_AR, New Font("arial", 10, FontStyle.Regular), Brushes.Black, shop_type_rect_ar, sf)
                End If
                If shop_type_AR <> shop_type_EN Then
                    If (Len(shop_type_EN) > 0) Then
                        e.Graphics.DrawString(shop_type_EN, New Font("arial", 10, FontStyle.Regular), Brushes.Black, shop_type_rect_en, sf)
                    End If
                End If
                If (Len(district_ar) > 0) Then
                    e.Graphics.DrawString(cityName_ar & " -- " & district_ar, New Font("arial", 10, FontStyle.Regular), Brushes.Black, district_rect_en, sf)
                End If


                If (Len(district) > 0) Then
                    e.Graphics.DrawString(cityName & " -- " & district, New Font("arial", 10, FontStyle.Regular), Brushes.Black, district_rect_ar, sf)
                End If

                ' The CR row is drawn even when CR_No is empty, leaving the labels and colons with
                ' a blank value.
                cr_no_rect = New RectangleF(0, y_offset_width, 297, 0)

                e.Graphics.DrawString(CR_No, New Font("arial", 9, FontStyle.Regular), Brushes.Black, cr_no_rect, sf)
                e.Graphics.DrawString("CR No", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, y_offset_width)
                e.Graphics.DrawString("السجل التجاري", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, y_offset_width, rightAlignment)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, y_offset_width)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, y_offset_width)
                ' The VAT row appears only when the company has a VAT number, the same condition
                ' used for the invoice-type title.
                If (Len(vat_no_str) > 0) Then

                    y_offset_width = y_offset_width + 20
                    vat_no_rect = New RectangleF(0, y_offset_width, 297, 0)
                    e.Graphics.DrawString(vat_no_str, New Font("arial", 10, FontStyle.Regular), Brushes.Black, vat_no_rect, sf)
                    e.Graphics.DrawString("VAT No", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, y_offset_width)
                    e.Graphics.DrawString("الرقم الضريبي", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, y_offset_width, rightAlignment)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, y_offset_width)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, y_offset_width)
                End If

                ' Totals are captured here for the summary section. gross_amt is sub_total minus
                ' discount, e.g. 100 - 10 = 90.
                subtotal_amt = Val(obj.dt.Rows(0)("sub_total").ToString)
                discount_amt = Val(obj.dt.Rows(0)("discount").ToString)
                gross_amt = Val(subtotal_amt - discount_amt)
                vat_amt = Val(obj.dt.Rows(0)("vat_cgst_amount").ToString)
                ' Format produces a two-decimal string that is converted back to Decimal on
                ' assignment, so net_amt holds the rounded value, e.g. 114.995 becomes 115.00.
                net_amt = Format(Val(obj.dt.Rows(0)("net_amt").ToString), "0.00")
                ' Runs while obj.dt still holds the header row; qrcodeGen reads invoice_date,
                ' time, net_amt and vat_cgst_amount from it, so moving another query above this
                ' line changes the QR content.
                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                    qrcodeGen()
                End If

            End If

            ' The Bill No and Date rows print even without a header row. In that case the Date
            ' value is empty while the voucher number comes from the public field.
            y_offset_width = y_offset_width + 20
            voucher_no_rect = New RectangleF(0, y_offset_width, 297, 0)
            e.Graphics.DrawString(VoucherNo, New Font("arial", 13, FontStyle.Bold), Brushes.Black, voucher_no_rect, sf)
            e.Graphics.DrawString("Bill No", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 1, y_offset_width)
            e.Graphics.DrawString("رقم الفاتوره", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, y_offset_width, rightAlignment)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, y_offset_width)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, y_offset_width)

            y_offset_width = y_offset_width + 20
            date_rect = New RectangleF(0, y_offset_width, 297, 0)

            e.Graphics.DrawString(tempCustomerName, New Font("arial", 9, FontStyle.Regular), Brushes.Black, date_rect, sf)
            e.Graphics.DrawString("Date", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, y_offset_width)
            e.Graphics.DrawString("تاريخ", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, y_offset_width, rightAlignment)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, y_offset_width)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, y_offset_width)

            ' The company mobile row uses the same 20-unit spacing and label positions as the rows
            ' above.
            If invoiceprint.MobileNoCompany_status = "Yes" Then

                y_offset_width = y_offset_width + 20
                date_rect = New RectangleF(0, y_offset_width, 297, 0)

                e.Graphics.DrawString(mobile_No, New Font("arial", 9, FontStyle.Regular), Brushes.Black, date_rect, sf)
                e.Graphics.DrawString("Mobile", New Font("arial", 10, FontStyle.Regular), Brushes.Black, 1, y_offset_width)
                e.Graphics.DrawString("هاتف", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, y_offset_width, rightAlignment)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, y_offset_width)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, y_offset_width)
            End If

            ' Show client details if there's any customer info (walk-in customer, registered customer, or B2B invoice)
            Dim shouldShowClientDetails As Boolean = (clientName <> "Cash A/c" AndAlso clientName <> "حساب نقدي") AndAlso (Not String.IsNullOrEmpty(clientName) OrElse Not String.IsNullOrEmpty(ClientNameEn) OrElse Not String.IsNullOrEmpty(clientNameAr))

            ' For B2B invoices, VatNumber might exist even if customer name is empty
            If Not shouldShowClientDetails AndAlso Not String.IsNullOrEmpty(VatNumber) Then
                ' A customer with only a VAT number still gets the details block, e.g. an empty
                ' name with a 15-digit VAT number.
                shouldShowClientDetails = True
            End If

            ' The separator sits 20 below the last header row, and the customer section starts 6
            ' below it.
            y_offset_width = y_offset_width + 20
            e.Graphics.DrawLine(Pens.Black, 5, y_offset_width, 285, y_offset_width)

            y_offset_width = y_offset_width + 6

            ' Get print area width
            Dim printAreaWidth As Integer = 285 ' Standard thermal printer width

            ' Define minimal fonts for compact receipt printer
            Dim centerFormat As New StringFormat()
            ' These formats center values in, or right-align labels to, rectangles 285 wide (the
            ' Arabic labels within 5 to 280).
            centerFormat.Alignment = StringAlignment.Center

            Dim farFormat As New StringFormat()
            farFormat.Alignment = StringAlignment.Far

            ' Smaller fonts for compact 80mm thermal printer
            Dim labelFont As New Font("Arial", 9.5, FontStyle.Bold)    ' Customer name font
            Dim arFont As New Font("Arial", 8.5, FontStyle.Bold)        ' Arabic font for headings
            Dim enFont As New Font("Arial", 8.5, FontStyle.Regular)     ' English font for headings
            Dim smallFont As New Font("Arial", 7.5, FontStyle.Bold)     ' Section labels (Customer:، Cash:، VAT No:)
            Dim smallFontReg As New Font("Arial", 7.5, FontStyle.Regular) ' Section text

            ' Determine if this is a purchase invoice (Supplier) or sales invoice (Customer)
            Dim isPurchaseInvoice As Boolean = False
            ' The label switches to Supplier for purchase invoices, debit notes and purchase
            ' returns, and stays Customer for everything else.
            If Parent_Voucher = "Purchase Invoice" OrElse Parent_Voucher = "Debit Note" OrElse Parent_Voucher = "Purchase Return" Then
                isPurchaseInvoice = True
            End If

            ' Set labels based on transaction type
            Dim clientLabelEn As String = If(isPurchaseInvoice, "Supplier:", "Customer:")
            ' The English label is drawn at x = 5 and the Arabic label is right-aligned in the
            ' same 14-high band, then the section moves down 15.
            Dim clientLabelAr As String = If(isPurchaseInvoice, "المورد:", "العميل:")

            ' The label row prints even for cash sales and when no header row was found.
            e.Graphics.DrawString(clientLabelEn, smallFont, Brushes.Black, 5, y_offset_width)
            e.Graphics.DrawString(clientLabelAr, smallFont, Brushes.Black, New RectangleF(5, y_offset_width, printAreaWidth - 10, 14), farFormat)
            y_offset_width = y_offset_width + 15

            ' The primary line is the name in the current language; the secondary line is the
            ' other-language name, printed only when it differs from both names already chosen.
            Dim primaryLedgerToPrint As String = ""
            Dim secondaryLedgerToPrint As String = ""

            ' A walk-in name is printed alone with no second-language line.
            If Not String.IsNullOrEmpty(walkInClientName) Then
                primaryLedgerToPrint = walkInClientName
                secondaryLedgerToPrint = ""
            Else
                If language = "AR" Then
                    ' In Arabic the fallback order is Arabic name, then the resolved clientName,
                    ' then English, e.g. an empty Arabic name with English "ABC Trading" prints
                    ' "ABC Trading" and no secondary line.
                    primaryLedgerToPrint = If(Not String.IsNullOrEmpty(clientNameAr), clientNameAr, If(Not String.IsNullOrEmpty(clientName), clientName, ClientNameEn))
                    If Not String.IsNullOrEmpty(ClientNameEn) AndAlso ClientNameEn <> primaryLedgerToPrint AndAlso ClientNameEn <> clientNameAr Then
                        secondaryLedgerToPrint = ClientNameEn
                    End If
                Else
                    primaryLedgerToPrint = If(Not String.IsNullOrEmpty(ClientNameEn), ClientNameEn, If(Not String.IsNullOrEmpty(clientName), clientName, clientNameAr))
                    If Not String.IsNullOrEmpty(clientNameAr) AndAlso clientNameAr <> primaryLedgerToPrint AndAlso clientNameAr <> ClientNameEn Then
                        secondaryLedgerToPrint = clientNameAr
                    End If
                End If

                ' With no names at all the primary line falls back to the cash account label in
                ' the current language, so the name row never prints empty in this branch.
                If String.IsNullOrEmpty(primaryLedgerToPrint) Then
                    primaryLedgerToPrint = If(language = "AR", "حساب نقدي", "Cash A/c")
                End If
            End If

            ' The name is centered in a 17-high band using the 9.5pt bold label font.
            If Not String.IsNullOrEmpty(primaryLedgerToPrint) Then
                Dim ledgerRect As New RectangleF(0, y_offset_width, printAreaWidth, 17)
                e.Graphics.DrawString(primaryLedgerToPrint, labelFont, Brushes.Black, ledgerRect, centerFormat)
                y_offset_width = y_offset_width + 17
            End If

            If Not String.IsNullOrEmpty(secondaryLedgerToPrint) Then
                Dim detailsToPrint As New RectangleF(0, y_offset_width, printAreaWidth, 15)
                e.Graphics.DrawString(secondaryLedgerToPrint, arFont, Brushes.Black, detailsToPrint, centerFormat)
                y_offset_width = y_offset_width + 15
            End If

            ' Every detail row below is skipped when the block is hidden, and each one is further
            ' skipped when its own value is empty.
            If shouldShowClientDetails Then
                ' The account number is the ledger id from the header query and is hidden for cash
                ' invoices.
                If Not String.IsNullOrEmpty(clientId) AndAlso Not isCashInvoice Then
                    Dim clientNumeric As New RectangleF(0, y_offset_width, printAreaWidth, 15)
                    e.Graphics.DrawString(clientId, labelFont, Brushes.Black, clientNumeric, centerFormat)
                    e.Graphics.DrawString("A/C No:", smallFont, Brushes.Black, 5, y_offset_width)
                    e.Graphics.DrawString("رقم الحساب:", smallFont, Brushes.Black, New RectangleF(5, y_offset_width, printAreaWidth - 10, 15), farFormat)
                    y_offset_width = y_offset_width + 15
                End If

                ' These rows are 15 units each, with the English label at x = 5 and the Arabic
                ' label right-aligned within 285.
                If Not String.IsNullOrEmpty(clientNo) Then
                    Dim rectMobile = New RectangleF(0, y_offset_width, printAreaWidth, 15)
                    e.Graphics.DrawString(clientNo, enFont, Brushes.Black, rectMobile, centerFormat)
                    e.Graphics.DrawString("Mobile:", smallFontReg, Brushes.Black, 5, y_offset_width)
                    e.Graphics.DrawString("الجوال:", smallFontReg, Brushes.Black, New RectangleF(5, y_offset_width, printAreaWidth - 10, 15), farFormat)
                    y_offset_width = y_offset_width + 15
                End If
                If Not String.IsNullOrEmpty(VatNumber) Then
                    Dim rectVat = New RectangleF(0, y_offset_width, printAreaWidth, 15)
                    e.Graphics.DrawString(VatNumber, labelFont, Brushes.Black, rectVat, centerFormat)
                    e.Graphics.DrawString("VAT No:", smallFont, Brushes.Black, 5, y_offset_width)
                    e.Graphics.DrawString("الرقم الضريبي:", smallFont, Brushes.Black, New RectangleF(5, y_offset_width, printAreaWidth - 10, 15), farFormat)
                    y_offset_width = y_offset_width + 15
                End If
                If Not String.IsNullOrEmpty(clientCrNo) Then
                    Dim rectCr = New RectangleF(0, y_offset_width, printAreaWidth, 15)
                    e.Graphics.DrawString(clientCrNo, enFont, Brushes.Black, rectCr, centerFormat)
                    e.Graphics.DrawString("CR No:", smallFontReg, Brushes.Black, 5, y_offset_width)
                    e.Graphics.DrawString("السجل التجاري:", smallFontReg, Brushes.Black, New RectangleF(5, y_offset_width, printAreaWidth - 10, 15), farFormat)
                    y_offset_width = y_offset_width + 15
                End If
            End If


            ' This query only decides whether the vehicle block is considered. The values printed
            ' come from the public controls set by the caller, not from the returned columns.
            obj.gettable("SELECT       [voucher_no]      ,[vehicleId]         ,[odometer_reading]      ,[next_change_km]      ,[next_change_date]  FROM [inventory].[dbo].[vehicle_sales_transaction]     WHERE voucher_no Is Not null And voucher_no ='" & SqlText(Me.VoucherNo) & "' ")
            If obj.dt.Rows.Count > 0 Then
                ' Zeroed when a vehicle row exists, so the vehicle rows below advance 20 units
                ' each.
                y_type_offset = 0

                ' Plain And evaluates both sides; a hidden or empty vehicle number skips the row,
                ' and the other vehicle rows are checked independently.
                If VehicleNumber_txt.Visible = True And Len(VehicleNumber_txt.Text) > 0 Then    'Field Visible and selected

                    ' Cash invoices get an extra rule 20 units above the vehicle number, adding 20
                    ' more units to the section.
                    If clientName = "Cash A/c" Or clientName = "حساب نقدي" Then    'cash type invoice

                        y_offset_width = y_offset_width + y_type_offset + 20
                        e.Graphics.DrawLine(Pens.Black, 5, y_offset_width, 297, y_offset_width)
                    End If

                    y_offset_width = y_offset_width + y_type_offset + 20
                    client_rect = New RectangleF(0, y_offset_width, 297, 0)

                    e.Graphics.DrawString(VehicleNumber_txt.Text, New Font("arial", 9.5, FontStyle.Regular), Brushes.Black, client_rect, sf)
                    If invoiceprint.Both_headerLabel_status = "Yes" Then
                        e.Graphics.DrawString("Vehicle No :", New Font("arial", 8.5, FontStyle.Regular), Brushes.Black, 1, y_offset_width)
                    End If
                    e.Graphics.DrawString("رقم المركبة", New Font("arial", 8.5, FontStyle.Regular), Brushes.Black, 285, y_offset_width, rightAlignment)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, y_offset_width)
                End If

                If odometer_reading_txt.Visible = True And Len(odometer_reading_txt.Text) > 0 Then
                    y_offset_width = y_offset_width + 20
                    client_rect = New RectangleF(0, y_offset_width, 297, 0)

                    e.Graphics.DrawString(odometer_reading_txt.Text, New Font("arial", 9.5, FontStyle.Regular), Brushes.Black, client_rect, sf)
                    If invoiceprint.Both_headerLabel_status = "Yes" Then
                        e.Graphics.DrawString("Odometer :", New Font("arial", 8.5, FontStyle.Regular), Brushes.Black, 1, y_offset_width)
                    End If
                    e.Graphics.DrawString("قراءة العداد", New Font("arial", 8.5, FontStyle.Regular), Brushes.Black, 285, y_offset_width, rightAlignment)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, y_offset_width)
                End If

                If next_change_km_txt.Visible = True And Len(next_change_km_txt.Text) > 0 Then
                    y_offset_width = y_offset_width + 20
                    client_rect = New RectangleF(0, y_offset_width, 297, 0)

                    e.Graphics.DrawString(next_change_km_txt.Text, New Font("arial", 9.5, FontStyle.Regular), Brushes.Black, client_rect, sf)
                    If invoiceprint.Both_headerLabel_status = "Yes" Then
                        e.Graphics.DrawString("Next Change KM :", New Font("arial", 8.5, FontStyle.Regular), Brushes.Black, 1, y_offset_width)
                    End If
                    e.Graphics.DrawString("التغيير القادم كم", New Font("arial", 8.5, FontStyle.Regular), Brushes.Black, 285, y_offset_width, rightAlignment)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, y_offset_width)
                End If

                If next_change_date_TimePicker.Visible = True And next_change_date_TimePicker.Checked = True Then
                    y_offset_width = y_offset_width + 20
                    client_rect = New RectangleF(0, y_offset_width, 297, 0)

                    e.Graphics.DrawString(next_change_date_TimePicker.Value.ToString("dd/MM/yyyy"), New Font("arial", 9.5, FontStyle.Regular), Brushes.Black, client_rect, sf)
                    If invoiceprint.Both_headerLabel_status = "Yes" Then
                        e.Graphics.DrawString("Next Change Date :", New Font("arial", 8.5, FontStyle.Regular), Brushes.Black, 1, y_offset_width)
                    End If
                    e.Graphics.DrawString("تاريخ التغيير القادم", New Font("arial", 8.5, FontStyle.Regular), Brushes.Black, 285, y_offset_width, rightAlignment)
                    e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, y_offset_width)
                End If

                ' The vehicle block ends 18 units lower, against 3 units when the voucher has no
                ' vehicle row.
                y_offset_width = y_offset_width + 18

            Else
                y_offset_width = y_offset_width + 3
            End If

            '=====item transaction printing


            Dim brushb As Brush = Brushes.Black
            ' One configurable font drives all item rows; its height, with a minimum of 15,
            ' becomes the row step used for names, numbers and the warranty line.
            Dim columnHeaderBaseFont As Font = ClassInvoiceFontHelper.GetFont("Item Details", CompanyId, BranchId, "Arial", 9, FontStyle.Regular, brushb, Parent_Voucher)
            ' Reserve enough vertical space so 10pt tables do not overlap
            Dim columnHeaderRowHeight As Integer = Math.Max(15, CInt(Math.Ceiling(columnHeaderBaseFont.GetHeight(e.Graphics))))

            Dim item_name_primary As String = ""
            Dim item_name_primary_wrapped As String = ""
            Dim item_name_secondary As String = ""
            Dim item_name_secondary_wrapped As String = ""
            Dim product_name_EN As String = ""
            Dim product_name_ar As String = ""
            Dim unit As String = ""
            Dim qty As String = ""
            Dim price As String = ""
            Dim vat_cgst_amount As String = ""
            Dim total As String = ""
            Dim exp As String = ""
            Dim batch As String = ""

            ' PrintItemHeader returns the y where items begin, and y_offset_width continues from
            ' there.
            y_offset = y_offset_width



            y_offset = PrintItemHeader(e, y_offset)

            y_offset_width = y_offset
            'Transactions
            obj.gettable("SELECT B.[barcode],B.product_name_EN,B.product_name_ar, A.[um],A.[qty],A.[price], A.[item_discount],A.[amount],a.[vat_cgst_rate] ,a.[vat_cgst_amount],[Item_total],a.[exp_date]   ,a.[batch_no] from [" & TransactionTableName & "] A INNER JOIN product_master_quick_search B ON A.itemid =B.itemid   WHERE  voucher_no ='" & SqlText(VoucherNo) & "' and " & GetCompanyBranchFilter("b") & "  ORDER BY sl_no ASC")


            ' With no item rows, nothing is drawn between the header block and the summary.
            If obj.dt.Rows.Count > 0 Then
                Dim item_name_offset As Integer = 0
                ' Each item starts 3 units below the previous dashed line.
                Dim yOffset_temp = 3

                ' Rows arrive in sl_no order and are drawn top to bottom with no page-break check.
                For i As Integer = 0 To obj.dt.Rows.Count - 1

                    product_name_EN = Trim(obj.dt.Rows(i)("product_name_EN").ToString)
                    product_name_ar = Trim(obj.dt.Rows(i)("product_name_ar").ToString)

                    ' Prepare Arabic/English product names using client logic
                    If language = "AR" Then
                        ' PadRight(1) turns an empty name into one space, so the Substring calls
                        ' below have at least one character; names of any length are otherwise
                        ' unchanged.
                        item_name_primary = obj.dt.Rows(i)("product_name_ar").ToString.PadRight(1)
                        item_name_secondary = obj.dt.Rows(i)("product_name_EN").ToString.PadRight(1)
                    Else
                        item_name_primary = obj.dt.Rows(i)("product_name_EN").ToString.PadRight(1)
                        item_name_secondary = obj.dt.Rows(i)("product_name_ar").ToString.PadRight(1)
                    End If

                    ' y_offset_width is advanced by row heights inside the loop and is read again
                    ' by the summary section after the loop.
                    y_offset_width = y_offset_width + yOffset_temp

                    'item name
                    If Len(item_name_primary) >= 81 Then
                        ' Names of 81 characters or more break at 40 and 80, e.g. 95 characters
                        ' gives 40 + 40 + 15 and 20 extra units. Names of 41 to 80 break once at
                        ' 40 with 10 extra, and names of 40 or fewer print whole.
                        item_name_primary_wrapped = String.Concat(item_name_primary.Substring(0, 40), vbCrLf, item_name_primary.Substring(40, 40), vbCrLf, item_name_primary.Substring(80, item_name_primary.Length - 80))
                        item_name_offset = 20
                    ElseIf Len(item_name_primary) >= 41 Then
                        item_name_primary_wrapped = String.Concat(item_name_primary.Substring(0, 40), vbCrLf, item_name_primary.Substring(40, item_name_primary.Length - 40))
                        item_name_offset = 10
                    Else
                        item_name_primary_wrapped = item_name_primary
                        item_name_offset = 0
                    End If

                    ' Single Line draws the unwrapped name and advances one row; any other cutoff
                    ' value uses the wrapped text plus its extra height.
                    If line_cuttoff_en = "Single Line" Then
                        'the content show will be like this
                        e.Graphics.DrawString(item_name_primary, columnHeaderBaseFont, brushb, margin_product_name, y_offset_width, textAlign)
                        y_offset_width = y_offset_width + columnHeaderRowHeight
                    Else
                        'this style is for wrap , the condition are applied to show the receipt properly(from above)
                        e.Graphics.DrawString(item_name_primary_wrapped, columnHeaderBaseFont, brushb, margin_product_name, y_offset_width, textAlign)
                        y_offset_width = y_offset_width + (item_name_offset + columnHeaderRowHeight)
                    End If

                    ' The second-language name prints only when both-name printing is on, the
                    ' English and Arabic names differ, and the Arabic name is non-empty.
                    If invoiceprint.ItemPrintBothName_status = "Yes" Then
                        If (product_name_EN <> product_name_ar) Then
                            If product_name_ar <> "" Then


                                'item name(second language)
                                If Len(item_name_secondary) >= 81 Then
                                    ' For the secondary name, both long branches split once at 40;
                                    ' names of 81 characters or more reserve 30 extra units and
                                    ' names of 41 to 80 reserve 20.
                                    item_name_secondary_wrapped = String.Concat(item_name_secondary.Substring(0, 40), vbCrLf, item_name_secondary.Substring(40, item_name_secondary.Length - 40))
                                    item_name_offset = 30
                                ElseIf Len(item_name_secondary) >= 41 Then
                                    item_name_secondary_wrapped = String.Concat(item_name_secondary.Substring(0, 40), vbCrLf, item_name_secondary.Substring(40, item_name_secondary.Length - 40))
                                    item_name_offset = 20
                                Else
                                    item_name_secondary_wrapped = item_name_secondary
                                    item_name_offset = 0
                                End If

                                ' Arabic-side cutoff applies to the secondary line whichever
                                ' language is primary.
                                If line_cuttoff_ar = "Single Line" Then
                                    'the content show will be like this
                                    e.Graphics.DrawString(item_name_secondary, columnHeaderBaseFont, brushb, margin_product_name, y_offset_width, textAlign)
                                    y_offset_width = y_offset_width + columnHeaderRowHeight
                                Else
                                    'this style is for wrap , the condition are applied to show the receipt properly(from above)
                                    e.Graphics.DrawString(item_name_secondary_wrapped, columnHeaderBaseFont, brushb, margin_product_name, y_offset_width, textAlign)
                                    y_offset_width = y_offset_width + (item_name_offset + columnHeaderRowHeight)
                                End If

                            End If
                        End If
                    End If
                    ' This checks whether the price has more than two decimals. For example,
                    ' 12.5 gives a difference of 0 and prints "12.50", while 12.3456 gives
                    ' 12.3456 - 12.35 and prints "12.346". An empty or non-numeric price
                    ' makes CDbl throw, which ends the page through the outer Catch.
                    Dim difference As Decimal = CDbl(obj.dt.Rows(i)("price").ToString) - CDbl(Format(Val(obj.dt.Rows(i)("price").ToString), "0.00"))

                    ' The two-or-three decimal choice made here also sets the precision of the
                    ' tax-inclusive price and of the item discount below.
                    If difference = 0 Then
                        price = Format(Val(obj.dt.Rows(i)("price").ToString), "0.00")
                    Else
                        price = Format(Val(obj.dt.Rows(i)("price").ToString), "0.000")
                    End If
                    vat_cgst_amount = Format(Val(obj.dt.Rows(i)("vat_cgst_amount").ToString), "0.00")

                    ' A null quantity prints as "0". "0.##" drops trailing zeros, e.g. 2.50 prints
                    ' "2.5" and 3 prints "3".
                    Dim qtyFloat As Single = 0
                    If Not IsDBNull(obj.dt.Rows(i)("qty")) Then
                        qtyFloat = Convert.ToSingle(obj.dt.Rows(i)("qty"))
                    End If
                    qty = qtyFloat.ToString("0.##")
                    Dim itemdiscount As Decimal = Val(obj.dt.Rows(i)("item_discount").ToString)
                    ' Add inclusive tax calculation if enabled
                    Dim finalPrice As String
                    Dim finalItemDiscount As String
                    ' With tax-inclusive pricing, price and item discount are grossed up by the
                    ' line's VAT rate: price 100 at rate 15 gives 100 * 1.15 = 115.00, and
                    ' discount 10 gives 11.50.
                    If invoiceprint.pricewithTax_status = "Yes" Then
                        Dim taxRate As Decimal = Val(obj.dt.Rows(i)("vat_cgst_rate").ToString)
                        Dim baseprice As Decimal = Val(obj.dt.Rows(i)("price").ToString)
                        Dim finalpriceBigDecimal As Decimal = baseprice * (1 + (taxRate / 100))
                        Dim finalItemdiscountBigDecimal As Decimal = itemdiscount * (1 + (taxRate / 100))

                        If difference = 0 Then
                            finalPrice = Format(finalpriceBigDecimal, "0.00")
                            finalItemDiscount = Format(finalItemdiscountBigDecimal, "0.00")
                        Else
                            finalPrice = Format(finalpriceBigDecimal, "0.000")
                            finalItemDiscount = Format(finalItemdiscountBigDecimal, "0.000")
                        End If

                    Else
                        ' Without tax-inclusive pricing, the price string prepared above is reused
                        ' unchanged.
                        finalPrice = price

                        If difference = 0 Then
                            finalItemDiscount = Format(itemdiscount, "0.00")
                        Else
                            finalItemDiscount = Format(itemdiscount, "0.000")
                        End If
                    End If
                    ' The line total is printed from Item_total as stored, not recomputed from
                    ' quantity and price.
                    total = Format(Val(obj.dt.Rows(i)("Item_total").ToString), "0.00")

                    unit = Trim(obj.dt.Rows(i)("um").ToString)
                    e.Graphics.DrawString(unit, columnHeaderBaseFont, brushb, margin_unit, y_offset_width, rightAlign)
                    e.Graphics.DrawString(qty, columnHeaderBaseFont, brushb, margin_qty, y_offset_width, rightAlign)
                    e.Graphics.DrawString(finalPrice, columnHeaderBaseFont, brushb, margin_price, y_offset_width, rightAlign)


                    ' The discount and VAT values are drawn at the margins chosen by
                    ' LoadTransactionHeadercolumnPosition from the same two switches, so the
                    ' values line up with the header columns.
                    If invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "Yes" Then

                        e.Graphics.DrawString(finalItemDiscount, columnHeaderBaseFont, brushb, margin_item_discount, y_offset_width, rightAlign)
                        e.Graphics.DrawString(vat_cgst_amount, columnHeaderBaseFont, brushb, margin_taxAmount, y_offset_width, rightAlign)
                    Else
                        If invoiceprint.DiscountColumn_status = "Yes" Then
                            e.Graphics.DrawString(finalItemDiscount, columnHeaderBaseFont, brushb, margin_item_discount, y_offset_width, rightAlign)
                        Else
                            If invoiceprint.TaxColumn_status = "Yes" Then
                                e.Graphics.DrawString(vat_cgst_amount, columnHeaderBaseFont, brushb, margin_taxAmount, y_offset_width, rightAlign)
                            End If
                        End If
                    End If
                    e.Graphics.DrawString(total, columnHeaderBaseFont, brushb, margin_itemTotal, y_offset_width, rightAlign)

                    ' Print warranty and batch info on separate line if enabled
                    exp = Trim(obj.dt.Rows(i)("exp_date").ToString)
                    batch = Trim(obj.dt.Rows(i)("batch_no").ToString)

                    ' The expiry/batch line requires a non-empty exp_date; a batch number with no
                    ' expiry date is never printed. With both switches on, the warranty label, the
                    ' date and the batch share one line.
                    If Len(exp) > 0 Then
                        If invoiceprint.warranty_date = "Yes" And invoiceprint.itemslno = "Yes" Then
                            y_offset_width = y_offset_width + columnHeaderRowHeight
                            e.Graphics.DrawString("ضمان :" & exp & " / " & batch, columnHeaderBaseFont, brushb, margin_product_name, y_offset_width, textAlign)
                        ElseIf invoiceprint.warranty_date = "Yes" Then
                            y_offset_width = y_offset_width + columnHeaderRowHeight
                            e.Graphics.DrawString(exp, columnHeaderBaseFont, brushb, margin_product_name, y_offset_width, textAlign)
                        ElseIf invoiceprint.itemslno = "Yes" Then
                            y_offset_width = y_offset_width + columnHeaderRowHeight
                            e.Graphics.DrawString(batch, columnHeaderBaseFont, brushb, margin_product_name, y_offset_width, textAlign)
                        End If

                    End If

                    ' A dashed rule ends each item one row below its last text line.
                    y_offset_width = y_offset_width + columnHeaderRowHeight
                    Using pen As Pen = New Pen(Color.Black, 1)
                        pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                        e.Graphics.DrawLine(pen, 5, y_offset_width, 297, y_offset_width)
                    End Using
                Next
            End If
            '===== instruction rect close

            y_offset_width = y_offset_width + 5

            ' Define fonts ONCE before all summary rows - these fonts will be used for all summary items
            Dim labelFont8Bold As New Font("arial", 9, FontStyle.Bold)
            ' Two shared fonts serve all summary and payment rows; the 10pt bold font is used for
            ' amounts and for the Net Amount and payment labels.
            Dim amountFont10Bold As New Font("arial", 10, FontStyle.Bold)

            ' Summary rows are 25 units apart. Without a header row the amounts are still 0 and
            ' print as 0.00.
            DrawSummaryRow(e, "Sub Total", "المجموع الفرعي", Format(Val(subtotal_amt), "0.00"), labelFont8Bold, amountFont10Bold, y_offset_width, rightAlignment)

            y_offset_width = y_offset_width + 25
            ' The discount and gross rows appear together, only when the discount is above zero.
            If Val(discount_amt) > 0 Then
                DrawSummaryRow(e, "Discount", "خصم", Format(Val(discount_amt), "0.00"), labelFont8Bold, amountFont10Bold, y_offset_width, rightAlignment)

                y_offset_width = y_offset_width + 25
                DrawSummaryRow(e, "Gross Amount", "المبلغ الإجمالي", Format(Val(gross_amt), "0.00"), labelFont8Bold, amountFont10Bold, y_offset_width, rightAlignment)

                y_offset_width = y_offset_width + 25
            End If
            ' The VAT row appears only for a positive VAT amount; its label text is fixed while
            ' the amount comes from vat_cgst_amount.
            If Val(vat_amt) > 0 Then
                DrawSummaryRow(e, "Vat (15 %)", "ضريبة القيمة المضافة", Format(Val(vat_amt), "0.00"), labelFont8Bold, amountFont10Bold, y_offset_width, rightAlignment)
                y_offset_width = y_offset_width + 25
            End If
            ' The net row always prints; the rule follows 20 units below it.
            DrawSummaryRow(e, "Net Amount", "المبلغ الصافي", Format(Val(net_amt), "0.00"), amountFont10Bold, amountFont10Bold, y_offset_width, rightAlignment)

            y_offset_width = y_offset_width + 20
            e.Graphics.DrawLine(Pens.Black, 5, y_offset_width, 297, y_offset_width)
            'PAYMENTS FROM DATABASE
            Dim creditAmtPayment As Decimal = 0

            ' Payment rows come in insertion order from the payment table for this voucher,
            ' filtered on the payment_type side by company/branch.
            obj.gettable("SELECT      [payment_type_name] ,[payment_type_name_ar]      ,[amount]  FROM [" & paymentTableName & "]A inner join [payment_type]B on a.[payment_type_id]=b.id   WHERE  voucher_no ='" & SqlText(VoucherNo) & "' and " & GetCompanyBranchFilter("b") & "  ORDER BY  a.[id] ASC")
            If obj.dt.Rows.Count > 0 Then
                For Each ff As DataRow In obj.dt.Rows

                    Dim paymentTypeNameEn As String = ff("payment_type_name").ToString
                    Dim paymentTypeNameAr As String = ff("payment_type_name_ar").ToString
                    Dim paymentAmount As String = Format(Val(ff("amount").ToString), "0.00")

                    ' Add spacing before payment rows
                    y_offset_width = y_offset_width + 5
                    DrawSummaryRow(e, paymentTypeNameEn, paymentTypeNameAr, paymentAmount, amountFont10Bold, amountFont10Bold, y_offset_width, rightAlignment)

                    ' The formatted string is converted to Decimal on assignment; if several
                    ' payments are named "Credit", the last one wins.
                    If paymentTypeNameEn = "Credit" Then

                        creditAmtPayment = paymentAmount
                    End If

                    y_offset_width = y_offset_width + 20
                Next
            End If

            ' Balance rows depend on the ledger balance for the header's clientId fetched at print
            ' time, so reprinting later can show different figures.
            If invoiceprint.PreviousBalance_status = "Yes" Then
                ' Add spacing before balance section
                y_offset_width = y_offset_width + 5

                Dim cl As New ClassLedgerBalance
                cl.getLedgerBalance(clientId)
                Me.clientPreviousBalance = cl.ledgerBalance
                If Val(clientPreviousBalance) > 0 Then

                    ' Previous balance = Client balance - Current credit payment
                    Dim newpreviousbalance As Decimal = clientPreviousBalance - creditAmtPayment
                    ' Adding the credit back reproduces the ledger balance: balance 500 with a
                    ' credit payment of 200 gives previous 300 and current 500, and both rows
                    ' print because 500 > 300.
                    Dim newcurrentbalance As Decimal = newpreviousbalance + creditAmtPayment
                    ' With no credit payment, previous equals current, so only the Previous
                    ' Balance row prints.
                    If Val(newpreviousbalance) > 0 Then

                        DrawSummaryRow(e, "Previous Balance", "الرصيد السابق", Format(Val(newpreviousbalance), "0.00"), labelFont8Bold, amountFont10Bold, y_offset_width, rightAlignment)

                        y_offset_width = y_offset_width + 25
                    End If
                    If Val(newcurrentbalance) > Val(newpreviousbalance) Then
                        DrawSummaryRow(e, "Current Balance", "الرصيد الحالي", Format(Val(newcurrentbalance), "0.00"), labelFont8Bold, amountFont10Bold, y_offset_width, rightAlignment)
                        y_offset_width = y_offset_width + 25
                    End If
                End If
            End If

            e.Graphics.DrawLine(Pens.Black, 5, y_offset_width, 297, y_offset_width)


            Dim remark_line1_rect As New RectangleF

            Dim remark_line2_rect As New RectangleF

            Dim remark_line3_rect As New RectangleF

            Dim remark_line4_rect As New RectangleF

            Dim remark_line5_rect As New RectangleF

            Dim remark_line6_rect As New RectangleF

            Dim remark_line7_rect As New RectangleF

            Dim remark_line8_rect As New RectangleF

            Dim remark_line9_rect As New RectangleF

            Dim remark_line10_rect As New RectangleF
            ' The footer wrap width is captured as 60 before x_remark_invoice is reused for the
            ' extra height of each line.
            Dim x_remark_invoice As Integer = 60
            Dim yOffset_remark_invoice = x_remark_invoice

            Dim l1_paymentLine As String = ""
            Dim l1_paymentSubLine As String = ""
            Dim l2_paymentLine As String = ""
            Dim l2_paymentSubLine As String = ""
            Dim l3_paymentLine As String = ""
            Dim l3_paymentSubLine As String = ""
            Dim l4_paymentLine As String = ""
            Dim l4_paymentSubLine As String = ""
            Dim l5_paymentLine As String = ""
            Dim l5_paymentSubLine As String = ""
            Dim l6_paymentLine As String = ""
            Dim l6_paymentSubLine As String = ""

            Dim l7_paymentLine As String = ""
            Dim l7_paymentSubLine As String = ""
            Dim l8_paymentLine As String = ""
            Dim l8_paymentSubLine As String = ""
            Dim l9_paymentLine As String = ""
            Dim l9_paymentSubLine As String = ""
            Dim l10_paymentLine As String = ""
            Dim l10_paymentSubLine As String = ""

            l1_paymentLine = line1
            ' Each footer line splits once at 60 characters: 75 characters gives 60 + 15 with 20
            ' extra height, so the next line starts 40 lower. From 101 characters the split is
            ' still single but the extra height becomes 40.
            If Len(l1_paymentLine) >= 101 Then
                l1_paymentSubLine = String.Concat(l1_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l1_paymentLine.Substring(yOffset_remark_invoice, l1_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l1_paymentLine) >= 61 Then
                l1_paymentSubLine = String.Concat(l1_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l1_paymentLine.Substring(yOffset_remark_invoice, l1_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l1_paymentSubLine = l1_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l1_paymentSubLine) > 0 Then
                remark_line1_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l1_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line1_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If

            l2_paymentLine = line2
            If Len(l2_paymentLine) >= 101 Then
                l2_paymentSubLine = String.Concat(l2_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l2_paymentLine.Substring(yOffset_remark_invoice, l2_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l2_paymentLine) >= 61 Then
                l2_paymentSubLine = String.Concat(l2_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l2_paymentLine.Substring(yOffset_remark_invoice, l2_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l2_paymentSubLine = l2_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l2_paymentSubLine) > 0 Then
                remark_line2_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l2_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line2_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If

            l3_paymentLine = line3
            If Len(l3_paymentLine) >= 101 Then
                l3_paymentSubLine = String.Concat(l3_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l3_paymentLine.Substring(yOffset_remark_invoice, l3_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l3_paymentLine) >= 61 Then
                l3_paymentSubLine = String.Concat(l3_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l3_paymentLine.Substring(yOffset_remark_invoice, l3_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l3_paymentSubLine = l3_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l3_paymentSubLine) > 0 Then
                remark_line3_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l3_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line3_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If


            l4_paymentLine = line4
            If Len(l4_paymentLine) >= 101 Then
                l4_paymentSubLine = String.Concat(l4_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l4_paymentLine.Substring(yOffset_remark_invoice, l4_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l4_paymentLine) >= 61 Then
                l4_paymentSubLine = String.Concat(l4_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l4_paymentLine.Substring(yOffset_remark_invoice, l4_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l4_paymentSubLine = l4_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l4_paymentSubLine) > 0 Then
                remark_line4_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l4_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line4_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If


            l5_paymentLine = line5
            If Len(l5_paymentLine) >= 101 Then
                l5_paymentSubLine = String.Concat(l5_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l5_paymentLine.Substring(yOffset_remark_invoice, l5_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l5_paymentLine) >= 61 Then
                l5_paymentSubLine = String.Concat(l5_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l5_paymentLine.Substring(yOffset_remark_invoice, l5_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l5_paymentSubLine = l5_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l5_paymentSubLine) > 0 Then
                remark_line5_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l5_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line5_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If

            l6_paymentLine = line6
            If Len(l6_paymentLine) >= 101 Then
                l6_paymentSubLine = String.Concat(l6_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l6_paymentLine.Substring(yOffset_remark_invoice, l6_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l6_paymentLine) >= 61 Then
                l6_paymentSubLine = String.Concat(l6_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l6_paymentLine.Substring(yOffset_remark_invoice, l6_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l6_paymentSubLine = l6_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l6_paymentSubLine) > 0 Then
                remark_line6_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l6_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line6_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If

            l7_paymentLine = line7
            If Len(l7_paymentLine) >= 101 Then
                l7_paymentSubLine = String.Concat(l7_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l7_paymentLine.Substring(yOffset_remark_invoice, l7_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l7_paymentLine) >= 61 Then
                l7_paymentSubLine = String.Concat(l7_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l7_paymentLine.Substring(yOffset_remark_invoice, l7_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l7_paymentSubLine = l7_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l7_paymentSubLine) > 0 Then
                remark_line7_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l7_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line7_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If

            l8_paymentLine = line8
            If Len(l8_paymentLine) >= 101 Then
                l8_paymentSubLine = String.Concat(l8_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l8_paymentLine.Substring(yOffset_remark_invoice, l8_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l8_paymentLine) >= 61 Then
                l8_paymentSubLine = String.Concat(l8_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l8_paymentLine.Substring(yOffset_remark_invoice, l8_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l8_paymentSubLine = l8_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l8_paymentSubLine) > 0 Then
                remark_line8_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l8_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line8_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If

            l9_paymentLine = line9
            If Len(l9_paymentLine) >= 101 Then
                l9_paymentSubLine = String.Concat(l9_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l9_paymentLine.Substring(yOffset_remark_invoice, l9_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l9_paymentLine) >= 61 Then
                l9_paymentSubLine = String.Concat(l9_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l9_paymentLine.Substring(yOffset_remark_invoice, l9_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l9_paymentSubLine = l9_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l9_paymentSubLine) > 0 Then
                remark_line9_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l9_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line9_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If

            l10_paymentLine = line10
            If Len(l10_paymentLine) >= 101 Then
                l10_paymentSubLine = String.Concat(l10_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l10_paymentLine.Substring(yOffset_remark_invoice, l10_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 40

            ElseIf Len(l10_paymentLine) >= 61 Then
                l10_paymentSubLine = String.Concat(l10_paymentLine.Substring(0, yOffset_remark_invoice), vbCrLf, l10_paymentLine.Substring(yOffset_remark_invoice, l10_paymentLine.Length - yOffset_remark_invoice))
                x_remark_invoice = 20
            Else
                l10_paymentSubLine = l10_paymentLine
                x_remark_invoice = 0
            End If
            If Len(l10_paymentSubLine) > 0 Then
                remark_line10_rect = New RectangleF(0, y_offset_width, 285, 0)
                e.Graphics.DrawString(l10_paymentSubLine, New Font("arial", 9, FontStyle.Regular), Brushes.Black, remark_line10_rect, sf)
                y_offset_width = y_offset_width + (x_remark_invoice + 20)
            End If
            ' QR code will always print if it's generated, regardless of the language setting
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                ' The QR is drawn at x = 20, 140 x 140, and the running y is not advanced past it;
                ' the totals below sit at x 160 to 200 beside it. The following steps add 15 + 10
                ' + 20 + 10 + 20 + 10 + 20 + 40 = 145, so the next rule falls below the QR's
                ' bottom edge even without the salesman mobile row.
                y_offset_width = y_offset_width + 5
                If pbQrCodeImg.Image IsNot Nothing Then
                    e.Graphics.DrawImage(pbQrCodeImg.Image, 20, y_offset_width, 140, 140)
                End If
            End If

            ' These counts come from separate queries on the transaction table filtered by voucher
            ' number only, and the second query replaces obj.dt.
            Dim item_countstr As String = ""

            Dim totalQtyStr As String = ""
            ' count(itemid) counts rows whose itemid is not null.
            obj.gettable("select count(itemid) as total_item FROM [" & TransactionTableName & "]   WHERE  voucher_no ='" & SqlText(VoucherNo) & "'")
            If obj.dt.Rows.Count > 0 Then
                item_countstr = obj.dt.Rows(0)("total_item").ToString
            End If
            ' The sum is cast to INT, so fractional quantities are dropped from the total, e.g.
            ' 2.5 + 1 prints 3. With no rows the sum is null and prints as an empty string.
            obj.gettable("select  CAST(SUM([qty]) AS INT) as total_qty   FROM [" & TransactionTableName & "]   WHERE  voucher_no ='" & SqlText(VoucherNo) & "'")
            If obj.dt.Rows.Count > 0 Then
                totalQtyStr = obj.dt.Rows(0)("total_qty").ToString

            End If

            ' The labels sit at x = 175 and the values at x = 200, each 10 units below its label.
            y_offset_width = y_offset_width + 15
            e.Graphics.DrawString("Total Item / مجموع البند", New Font("arial", 8, FontStyle.Bold), Brushes.Black, 175, y_offset_width)
            y_offset_width = y_offset_width + 10
            e.Graphics.DrawString(item_countstr, New Font("arial", 8, FontStyle.Bold), Brushes.Black, 200, y_offset_width)


            y_offset_width = y_offset_width + 20
            e.Graphics.DrawString("Total Qty / إجمالي الكمية", New Font("arial", 8, FontStyle.Bold), Brushes.Black, 175, y_offset_width)
            y_offset_width = y_offset_width + 10
            e.Graphics.DrawString(totalQtyStr, New Font("arial", 8, FontStyle.Bold), Brushes.Black, 200, y_offset_width)

            y_offset_width = y_offset_width + 20
            e.Graphics.DrawString("Sales Man / موظف المبيعات", New Font("arial", 8, FontStyle.Regular), Brushes.Black, 160, y_offset_width)
            y_offset_width = y_offset_width + 10
            e.Graphics.DrawString(SalesMan_name, New Font("arial", 8, FontStyle.Regular), Brushes.Black, 175, y_offset_width)
            y_offset_width = y_offset_width + 20
            ' The salesman mobile row adds 30 units when the switch is on.
            If invoiceprint.MobileNoSalesMan_status = "Yes" Then
                e.Graphics.DrawString("Mobile No / رقم جوال", New Font("arial", 8, FontStyle.Regular), Brushes.Black, 160, y_offset_width)
                y_offset_width = y_offset_width + 10
                e.Graphics.DrawString(SalesManMobileNo, New Font("arial", 8, FontStyle.Regular), Brushes.Black, 175, y_offset_width)
                y_offset_width = y_offset_width + 20
            End If

            ' The gratitude messages come from the first InvoiceSettings row for the
            ' company/branch and stay empty when none matches.
            obj.gettable("SELECT [gratitude_message_en]      ,[gratitude_message_ar] FROM [inventory].[dbo].[InvoiceSettings] WHERE  " & GetCompanyBranchFilter())
            Dim gratitude_message_en As String = ""
            Dim gratitude_message_ar As String = ""
            If obj.dt.Rows.Count > 0 Then
                gratitude_message_en = obj.dt.Rows(0)("gratitude_message_en").ToString
                gratitude_message_ar = obj.dt.Rows(0)("gratitude_message_ar").ToString
            End If

            ' The rule sits 40 units below the last totals row.
            y_offset_width = y_offset_width + 40
            e.Graphics.DrawLine(Pens.Black, 5, y_offset_width, 297, y_offset_width)

            y_offset_width = y_offset_width + 5
            Dim gratitudeBrush As Brush = Brushes.Black
            Dim gratitudeArFont As Font = ClassInvoiceFontHelper.GetFont("Gratitude Message", CompanyId, BranchId, "Arial", 8, FontStyle.Bold, gratitudeBrush, Parent_Voucher)
            ' The English message uses the configured gratitude font one point smaller, never
            ' below 1pt, e.g. 8pt Arabic gives 7pt English.
            Dim gratitudeEnFont As New Font(gratitudeArFont.FontFamily, Math.Max(1.0F, gratitudeArFont.Size - 1.0F), gratitudeArFont.Style)
            Dim gratitudeArRect As New RectangleF(0, y_offset_width, 285, 0)
            e.Graphics.DrawString(gratitude_message_ar, gratitudeArFont, gratitudeBrush, gratitudeArRect, sf)
            ' The English message starts one Arabic line height lower; both messages are centered
            ' across 285.
            y_offset_width = y_offset_width + CInt(Math.Ceiling(gratitudeArFont.GetHeight(e.Graphics)))
            Dim gratitudeEnRect As New RectangleF(0, y_offset_width, 285, 0)
            e.Graphics.DrawString(gratitude_message_en, gratitudeEnFont, gratitudeBrush, gratitudeEnRect, sf)

            'INVOICE BARCODE ONLY PRINT FOR Sales Invoice or credit Note
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                ' The barcode is centered on the physical page width, e.g. a page 300 wide gives
                ' (300 - 150) \ 2 = 75. It is drawn 150 x 30 only when inv_no_barcode produced an
                ' image.
                y_offset_width = y_offset_width + 15
                Dim printableHeight1 As Integer = e.PageBounds.Width
                Dim imageWidth1 As Integer = 150
                Dim x As Integer = (printableHeight1 - imageWidth1) \ 2
                If Barcode_pic.Image IsNot Nothing Then
                    e.Graphics.DrawImage(Barcode_pic.Image, x, y_offset_width, 150, 30)
                End If
            End If

        Catch ex As Exception
            ' Any exception in the drawing pass ends up here, including a non-numeric item price,
            ' a missing column or a failed query. The receipt stays partly drawn up to the failing
            ' step.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

End Class
