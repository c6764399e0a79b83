' Draws one petrol-station sales or fuel-purchase receipt onto a print page laid out for a narrow
' receipt about 297 units wide. PrintInvoice is the entry point for a PrintPage event: it
' refreshes session fields, picks tables with tableName_fetch, loads company details and print
' settings, reads the voucher row, builds the QR image with qrcodeGen, then draws header, customer
' block, fuel table, payments, gratitude text and QR code from top to bottom. VoucherNo must be
' set before printing, because the invoice and payment queries both match on it. The locals
' cursorY and y hold the vertical position, and the drawing helpers advance it through ByRef
' parameters.
Imports System.Drawing.Printing
Imports System.IO
Imports MessagingToolkit.QRCode.Codec

Public Class ClassPrintReceipt_PetrolStation
    ''' <summary>
    ''' Runs each query through gettable, after which the code reads the result from obj.dt; the
    ''' same instance serves the invoice, payment and gratitude queries in turn.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Print settings for the current voucher type, loaded in PrintInvoice; its status strings are
    ''' compared with "Yes" to decide whether the logo and the company mobile row appear.
    ''' </summary>
    Public invoiceprint As New ClassInvoicePrintFields
    Public UserId As String = "" ' Will be set from shared data
    Public CompanyId As String = "" ' Will be set from shared data
    Public BranchId As String = "" ' Will be set from shared data
    Dim UserName As String = "" ' Will be set from shared data
    Dim language As String   ' Will be set from shared data
    ''' <summary>
    ''' Voucher key for the receipt; the caller must set it before PrintInvoice runs. Single quotes
    ''' are doubled before it is placed in SQL.
    ''' </summary>
    Public VoucherNo As String = ""
    ''' <summary>
    ''' These three are defaults only; tableName_fetch overwrites all of them on every print
    ''' according to Parent_Voucher.
    ''' </summary>
    Public InvoiceTableName As String = "PetrolStation_Sales"
    Public paymentTableName As String = "Sales_payment_detail"
    Public Parent_Voucher As String = "Sales Invoice"
    ''' <summary>
    ''' Replaced from invoiceprint on every print. Only DrawSummaryRow reads it, and only the exact
    ''' value "Yes" selects its bilingual layout, so "Both" takes the single-language branch.
    ''' </summary>
    Public headerLabel As String = "Both"
    ''' <summary>
    ''' Reloaded from sr_symbol.png in the startup folder on each print; when it is Nothing,
    ''' DrawSummaryAmount draws the amount text without a symbol.
    ''' </summary>
    Public currency_symbol As Image
    Public VehicleNumber_txt As New TextBox
    ''' <summary>
    ''' Receives the company logo in company_details; PrintInvoice draws it only when the logo
    ''' setting is "Yes" and an image is present.
    ''' </summary>
    Public logo As New PictureBox
    Public Barcode_pic As New PictureBox
    ''' <summary>
    ''' Holds the QR image from qrcodeGen; it stays Nothing if generation throws, and PrintInvoice
    ''' then leaves the QR block out.
    ''' </summary>
    Public pbQrCodeImg As New PictureBox
    ''' <summary>
    ''' Used to centre the company names; most other positions on the page use fixed coordinates
    ''' such as 297, 285 and 278.
    ''' </summary>
    Public pageWidth As Integer = 297
    ''' <summary>
    ''' The company fields below are filled by company_details at the start of every print, so they
    ''' reflect the current CompanyId.
    ''' </summary>
    Public company_name_str As String = ""
    Public company_name_str_en As String = ""
    Public company_name_str_ar As String = ""
    Public shop_type_EN As String = ""
    Public shop_type_AR As String = ""
    Public country_name_en As String = ""
    Public cityName As String = ""
    Public cityName_ar As String = ""
    Public district As String = ""
    Public district_ar As String = ""
    Public vat_no_str As String = ""
    Public CR_No As String = ""
    Public mobile_No As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Makes sure CompanyId is loaded, then returns the SQL condition from Class_db_selection for
    ''' the given table alias. Callers append it after AND, or use it alone in a WHERE clause. An
    ''' empty alias, as in the settings query, leaves the column names unprefixed.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Parent_Voucher is replaced only when it is empty, so a value set by the caller survives; the
    ''' shared ParentVoucher is used next, then "Sales Invoice". The user, company, branch and
    ''' language fields are overwritten on every call.
    ''' </summary>
    Public Sub InitializeSharedData()
        If String.IsNullOrEmpty(Parent_Voucher) Then
            Parent_Voucher = If(String.IsNullOrEmpty(Class_sharedData.ParentVoucher), "Sales Invoice", Class_sharedData.ParentVoucher)
        End If
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
    End Sub
    ''' <summary>
    ''' Loads session values when the object is created; later methods call InitializeSharedData
    ''' again only if CompanyId is still empty.
    ''' </summary>
    Public Sub New()
        InitializeSharedData()
    End Sub
    ''' <summary>
    ''' Loads the company record for CompanyId and copies its names, address parts, tax and CR
    ''' numbers, mobile and logo into the public fields that the header drawing reads.
    ''' </summary>
    Private Sub company_details()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Dim cd As New ClassCompanyDetails()
        cd.Load(CompanyId)
        company_name_str = cd.CompanyName
        company_name_str_en = cd.CompanyNameEN
        company_name_str_ar = cd.CompanyNameAR
        shop_type_EN = cd.GeneralEN
        shop_type_AR = cd.GeneralAR
        country_name_en = cd.Country
        cityName = cd.CityName
        cityName_ar = cd.CityNameAR
        district = cd.District
        district_ar = cd.DistrictAR
        vat_no_str = cd.TaxNo
        CR_No = cd.CRNo
        mobile_No = cd.MobileNo
        logo.Image = cd.Logo
    End Sub
    ''' <summary>
    ''' "Purchase Invoice" and "Fuel Purchase" both select the purchase tables and are normalised to
    ''' "Purchase Invoice"; any other value, including empty, selects the sales tables. It must run
    ''' before the queries and before invoicePrintingFields, which receives the normalised name.
    ''' </summary>
    Public Sub tableName_fetch()
        If Parent_Voucher = "Purchase Invoice" OrElse Parent_Voucher = "Fuel Purchase" Then
            InvoiceTableName = "PetrolStation_FuelPurchases"
            paymentTableName = "Purchase_payment_detail"
            Parent_Voucher = "Purchase Invoice"
        Else
            InvoiceTableName = "PetrolStation_Sales"
            paymentTableName = "Sales_payment_detail"
            Parent_Voucher = "Sales Invoice"
        End If
    End Sub

    ''' <summary>
    ''' Builds the QR payload from seller name, company VAT number, invoice timestamp, total and VAT
    ''' amount, packs it with TLVCls, Base64-encodes it and renders it into pbQrCodeImg. Any
    ''' exception is swallowed after the image has been cleared, so a failure leaves no QR code
    ''' rather than stopping the print.
    ''' </summary>
    Private Sub qrcodeGen(saleRow As DataRow)
        Try
            ' Cleared first so a QR image from an earlier voucher cannot stay on the page if
            ' encoding fails this time.
            pbQrCodeImg.Image = Nothing

            Dim sellerName = company_name_str
            Dim vatNumber = vat_no_str
            Dim invoiceDateStr As String = ""
            Dim invoiceTotal As Double = 0.0
            Dim vatAmount As Double = 0.0

            If Not saleRow Is Nothing Then
                ' Format datetime as ISO 8601
                Try
                    ' A null raw_date, or one that fails to convert, falls back to the current
                    ' time, so the payload always has a timestamp.
                    invoiceDateStr = (If(IsDBNull(saleRow("raw_date")), Date.Now, Convert.ToDateTime(saleRow("raw_date")))).ToString("yyyy-MM-ddTHH:mm:ssZ")
                Catch ex As Exception
                    invoiceDateStr = Date.Now.ToString("yyyy-MM-ddTHH:mm:ssZ")
                End Try

                ' Val reads the leading number of the text and gives 0 for text with no number, so
                ' a bad value yields a zero amount instead of an exception.
                invoiceTotal = Val(saleRow("net_amt").ToString())
                ' The QR VAT adds cgst, sgst, igst and cess, the same as the printed VAT.
                vatAmount = Val(saleRow("vat_cgst_amount").ToString()) + Val(saleRow("sgst_amount").ToString()) + Val(saleRow("igst_amount").ToString()) + Val(saleRow("cess_amount").ToString())
            Else
                ' With no row, the total and VAT stay 0 and only the seller, VAT number and
                ' current time carry real data.
                invoiceDateStr = Date.Now.ToString("yyyy-MM-ddTHH:mm:ssZ")
            End If

            ' Rounds through a three-decimal string: 23.45678 becomes "23.457" and then 23.457.
            ' CStr later prints it without trailing zeros, so 57.5 is sent as "57.5".
            Dim totalWithVAT As Double = Convert.ToDouble(Format(invoiceTotal, "0.000"))
            Dim vatAmt As Double = Convert.ToDouble(Format(vatAmount, "0.000"))

            ' Generate QR Code with all required tags
            Dim tlv As New TLVCls(
            sellerName,
            vatNumber,
            invoiceDateStr,
            CStr(totalWithVAT),
            CStr(vatAmt)
        )

            Dim qrData As String = tlv.ToBase64()

            Dim qrImg As New QRCodeEncoder
            ' Byte mode encodes the Base64 text as raw bytes, and error-correction level Q lets
            ' the code survive roughly a quarter of damaged modules.
            qrImg.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
            qrImg.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.Q
            qrImg.QRCodeVersion = 0

            pbQrCodeImg.Image = qrImg.Encode(qrData, System.Text.Encoding.UTF8)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shrinks the font one point at a time until the text fits maxWidth or the size is no longer
    ''' above 8. A 14 pt base can step through 13, 12 and so on down to 8 and then stop even if the
    ''' text is still too wide. A base of 8.5 can drop once to 7.5. Empty text measures zero and
    ''' keeps the base font.
    ''' </summary>
    Private Function GetAutoFontSize(
        ByVal e As PrintPageEventArgs,
        text As String,
        maxWidth As Integer,
        baseFont As Font
    ) As Font
        Dim fitFont As Font = baseFont
        Dim textSize As SizeF = e.Graphics.MeasureString(text, fitFont)

        While textSize.Width > maxWidth AndAlso fitFont.Size > 8
            fitFont = New Font(fitFont.FontFamily, fitFont.Size - 1, fitFont.Style)
            textSize = e.Graphics.MeasureString(text, fitFont)
        End While

        Return fitFont
    End Function

    ' ─── Draws a left-label + right-value row for the fuel detail table ───────
    Private Sub DrawKeyValueRow(
        ByVal e As PrintPageEventArgs,
        label As String, value As String,
        labelFont As Font, valueFont As Font,
        labelBrush As Brush, valueBrush As Brush,
        ByRef y As Integer,
        Optional rowHeight As Integer = 18)

        ' The label starts at x 8 and the value is right-aligned to end at x 278. y is advanced by
        ' rowHeight so that successive calls stack rows.
        Dim leftX As Integer = 8
        Dim rightX As Integer = 278

        Dim leftFmt As New StringFormat() With {.Alignment = StringAlignment.Near}
        Dim rightFmt As New StringFormat() With {.Alignment = StringAlignment.Far}

        e.Graphics.DrawString(label, labelFont, labelBrush, leftX, y, leftFmt)
        e.Graphics.DrawString(value, valueFont, valueBrush, rightX, y, rightFmt)

        y += rowHeight
    End Sub

    ' ─── Draws a plain print-style separator line ───────────────────────────────────────────
    Private Sub DrawDivider(
        ByVal e As PrintPageEventArgs,
        ByRef y As Integer,
        Optional spaceBefore As Integer = 4,
        Optional spaceAfter As Integer = 8)

        ' With the defaults and y = 100, the line is drawn at 104 and y leaves at 112. The line
        ' spans x 8 to 278, matching the key-value rows.
        y += spaceBefore
        Using p As New Pen(Color.LightGray, 1.0F)
            e.Graphics.DrawLine(p, 8, y, 278, y)
        End Using
        y += spaceAfter
    End Sub

    ''' <summary>
    ''' Draws the amount, then places the currency image to its left. This treats x as the right
    ''' edge of the text, which holds when textFormat is right-aligned. Example: x 285 and a text
    ''' width of 40 give symbolX 285 − 40 − 10 + 2 = 237. A text width of 200 would give 77, which
    ''' is raised to minSymbolX so the symbol cannot move into the label column.
    ''' </summary>
    Private Sub DrawSummaryAmount(
        ByVal e As PrintPageEventArgs,
        amountText As String,
        ByVal textFont As Font,
        ByVal textBrush As Brush,
        x As Integer,
        y As Integer,
        textFormat As StringFormat,
        Optional minSymbolX As Single = 95.0F)

        e.Graphics.DrawString(amountText, textFont, textBrush, x, y, textFormat)

        If currency_symbol IsNot Nothing Then
            Dim amountWidth As SizeF = e.Graphics.MeasureString(amountText, textFont)
            Dim symbolWidth As Integer = 10
            Dim symbolHeight As Integer = 12
            Dim symbolX As Single = x - amountWidth.Width - symbolWidth + 2
            If symbolX < minSymbolX Then symbolX = minSymbolX
            e.Graphics.DrawImage(currency_symbol, New RectangleF(symbolX, y + 2, symbolWidth, symbolHeight))
        End If
    End Sub

    ''' <summary>
    ''' Has three layouts. When headerLabel is "Yes", the English label is at the left with a colon
    ''' at 90, the amount ends at 175, a colon is at 185 and the Arabic label is right-aligned at
    ''' 285. When language is "AR", only the amount ending at 165 and the Arabic label are drawn.
    ''' Otherwise the English label and a colon at 115 are drawn, with the amount ending at 285.
    ''' </summary>
    Private Sub DrawSummaryRow(
        ByVal e As PrintPageEventArgs,
        labelEn As String,
        labelAr As String,
        amountText As String,
        labelEnFont As Font,
        ByVal amountFont As Font,
        ByVal y As Integer,
        ByVal rightFormat As StringFormat)

        If headerLabel = "Yes" Then
            DrawSummaryAmount(e, amountText, amountFont, Brushes.Black, 175, y, rightFormat, 95.0F)
            e.Graphics.DrawString(labelEn, labelEnFont, Brushes.Black, 1, y)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 90, y)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 185, y)
            e.Graphics.DrawString(labelAr, New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, y, rightFormat)
        Else
            If language = "AR" Then
                DrawSummaryAmount(e, amountText, amountFont, Brushes.Black, 165, y, rightFormat, 5.0F)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 185, y)
                e.Graphics.DrawString(labelAr, New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, y, rightFormat)
            Else
                e.Graphics.DrawString(labelEn, labelEnFont, Brushes.Black, 1, y)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 115, y)
                DrawSummaryAmount(e, amountText, amountFont, Brushes.Black, 285, y, rightFormat, 125.0F)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the whole receipt on the single page of e and does not set e.HasMorePages. The setup
    ''' calls run in order: shared data, then table names, which fix Parent_Voucher, then company
    ''' details, then print settings for that voucher type.
    ''' </summary>
    Public Sub PrintInvoice(
        ByVal e As PrintPageEventArgs)

        Try
            ' Called before anything is drawn, so every later drawing call uses whatever
            ' ApplyReceiptScale sets on e.
            Class_sharedData.ApplyReceiptScale(e)
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
            tableName_fetch()
            company_details()
            'Load invoice print settings
            If Not String.IsNullOrEmpty(Parent_Voucher) Then
                invoiceprint.invoicePrintingFields(Parent_Voucher)
            End If
            ' Must follow invoicePrintingFields so that it picks up the header setting for the
            ' current voucher type.
            headerLabel = invoiceprint.Both_headerLabel_status

            ' Arabic currency symbol image
            Dim amiPath As String = Path.Combine(Application.StartupPath, "sr_symbol.png")
            ' The old image is disposed before being replaced so each print does not keep an extra
            ' image open. If the file is missing, the symbol from an earlier print, if any, stays
            ' in use.
            If File.Exists(amiPath) Then
                If currency_symbol IsNot Nothing Then currency_symbol.Dispose()
                currency_symbol = Image.FromFile(amiPath)
            End If

            ' ── Main query ────────────────────────────────────────────────────────────
            obj.gettable(
            $"
                SELECT
                    A.[voucher_no],
                    A.[Date] AS raw_date,
                    ISNULL(A.[editeddate], A.[Date]) AS raw_time,
                    B.id AS clientId,
                    B.[ledger_name],
                    B.[ledger_name_ar],
                    B.[tax_no],
                    B.[cr_no] AS cust_cr,
                    B.[Mob_no] AS cust_mobile,
                    ISNULL(A.[vehicle_no], '') AS vehicle_no,
                    ISNULL(P.[PumpName], '') AS PumpName,
                    ISNULL(N.[NozzleName], '') AS NozzleName,
                    ISNULL(F.[FuelName], '') AS FuelName,
                    ISNULL(A.[QuantityLiters], 0) AS QuantityLiters,
                    ISNULL(A.[UnitPrice], 0) AS UnitPrice,
                    ISNULL(A.[sub_total], 0) AS sub_total,
                    ISNULL(A.[discount_amt], 0) AS discount_amt,
                    ISNULL(A.[vat_cgst_amount], 0) AS vat_cgst_amount,
                    ISNULL(A.[sgst_amount], 0) AS sgst_amount,
                    ISNULL(A.[igst_amount], 0) AS igst_amount,
                    ISNULL(A.[cess_amount], 0) AS cess_amount,
                    ISNULL(A.[net_amt], 0) AS net_amt,
                    ISNULL(D.[username], '') AS username
                FROM [{InvoiceTableName}] A
                LEFT JOIN [account_ledger] B ON A.[clientID] = B.[id]
                LEFT JOIN [user_master] D ON A.[username] = D.[userID]
                LEFT JOIN [PetrolStation_FuelTypes] F ON A.[FuelTypeID] = F.[Id]
                LEFT JOIN [PetrolStation_Pumps] P ON A.[PumpID] = P.[Id]
                LEFT JOIN [PetrolStation_Nozzles] N ON A.[NozzleID] = N.[Id]
                WHERE A.[voucher_no] = N'{VoucherNo.Replace("'", "''")}' AND {GetCompanyBranchFilter("A")}"
            )

            ' Prints nothing when no row matches the voucher and the company/branch filter. The
            ' query wraps amounts and names in ISNULL, but the ledger columns come from a LEFT
            ' JOIN and can still be DBNull, which is why the code below checks them with IsDBNull.
            If obj.dt.Rows.Count = 0 Then Return
            ' A copy is taken so the row survives the later payment and settings queries, which
            ' reload obj.dt.
            Dim row As DataRow = obj.dt.Copy().Rows(0)

            ' Must come after company_details, because qrcodeGen reads company_name_str and
            ' vat_no_str.
            qrcodeGen(row)

            ' ── Parse values ──────────────────────────────────────────────────────────
            Dim rawDate As Date = If(IsDBNull(row("raw_date")), Date.Now, Convert.ToDateTime(row("raw_date")))
            ' raw_time is editeddate when that is set and the original date otherwise. It falls
            ' back to rawDate when null, and is shown as a 12-hour time with an AM/PM marker.
            Dim rawTime As Date = If(IsDBNull(row("raw_time")), rawDate, Convert.ToDateTime(row("raw_time")))
            Dim dateStr As String = rawDate.ToString("dd-MM-yyyy")
            Dim timeStr As String = rawTime.ToString("hh:mm tt")

            ' These columns are ISNULL-ed to empty strings in the query, so ToString never sees
            ' DBNull here.
            Dim pumpName As String = row("PumpName").ToString().Trim()
            Dim nozzleName As String = row("NozzleName").ToString().Trim()
            Dim attendantName As String = row("username").ToString().Trim()   ' attendant
            Dim fuelName As String = row("FuelName").ToString().Trim()    ' e.g. "Regular 95"
            Dim vehicleNo As String = row("vehicle_no").ToString().Trim()

            ' ── Client info ───────────────────────────────────────────────────────────
            Dim rawLedgerNameForTerm As String = If(IsDBNull(row("ledger_name")), "", row("ledger_name").ToString().Trim())
            ' Treated as a cash sale when there is no ledger name, when the name is "Cash A/c" or
            ' "Cash" in any letter case, or when it exactly equals the Arabic cash-account name.
            ' "CASH" counts as cash; "Cash Customer" does not.
            Dim isCash As Boolean =
            (String.IsNullOrEmpty(rawLedgerNameForTerm) OrElse rawLedgerNameForTerm.Equals("Cash A/c", StringComparison.OrdinalIgnoreCase) OrElse rawLedgerNameForTerm = "حساب نقدي") OrElse
            (rawLedgerNameForTerm.Equals("Cash", StringComparison.OrdinalIgnoreCase))

            ' ── Amounts ───────────────────────────────────────────────────────────────
            Dim qty As Decimal = CDec(row("QuantityLiters"))
            ' CDec is safe on these columns because the query replaces nulls with 0.
            Dim sub_total As Decimal = CDec(row("sub_total"))
            ' Adds the same four tax columns as qrcodeGen, but in Decimal, so the printed VAT and
            ' the QR VAT come from the same values.
            Dim vatAmount As Decimal = CDec(row("vat_cgst_amount")) + CDec(row("sgst_amount")) + CDec(row("igst_amount")) + CDec(row("cess_amount"))
            Dim netTotal As Decimal = CDec(row("net_amt"))   ' includes VAT
            ' Because net_amt already includes VAT, the unit price shown includes VAT. Example:
            ' net 100.00 over 43.478 L gives 2.30000… and is shown as 2.30. When the quantity is
            ' 0, the stored UnitPrice is used, which avoids dividing by zero.
            Dim unitPrice As Decimal = If(qty > 0, netTotal / qty, CDec(row("UnitPrice")))  '  recalculated so displayed total = Qty × Unit Price exactly

            ' ── Formats, fonts and brushes ────────────────────────────────────────────
            Dim centerFmt As New StringFormat() With {.Alignment = StringAlignment.Center}
            Dim leftFmt As New StringFormat() With {.Alignment = StringAlignment.Near}
            Dim rightFmt As New StringFormat() With {.Alignment = StringAlignment.Far}
            Dim fLabel As New Font("Segoe UI", 8.5F, FontStyle.Regular)
            Dim fValue As New Font("Segoe UI", 8.5F, FontStyle.Regular)
            Dim fLabelBold As New Font("Segoe UI", 8.5F, FontStyle.Bold)
            Dim fValueReg As New Font("Segoe UI", 8.5F, FontStyle.Regular)
            Dim fFuelHeader As New Font("Segoe UI", 9.5F, FontStyle.Bold)
            Dim fTotalLabel As New Font("Segoe UI", 10.5F, FontStyle.Bold)
            Dim fTotalValue As New Font("Segoe UI", 11.5F, FontStyle.Bold)
            Dim fTerms As New Font("Segoe UI", 7.5F, FontStyle.Regular)
            Dim bBlack As Brush = Brushes.Black
            ' Gray is used for labels in the key-value rows and the footer; green is used only for
            ' the final total.
            Dim bGray As Brush = New SolidBrush(Color.FromArgb(90, 90, 90))
            Dim bGreen As Brush = New SolidBrush(Color.FromArgb(22, 128, 60))

            ' The customer's tax number; its length chooses the invoice title and its presence
            ' forces the customer detail lines.
            Dim vat_no_rec As String = If(IsDBNull(row("tax_no")), "", row("tax_no").ToString().Trim())
            Dim stFmtRTL As New StringFormat() With {.FormatFlags = StringFormatFlags.DirectionRightToLeft}
            ' A zero height leaves the text unbounded vertically, while the 297 width lets
            ' centerFmt centre the title across the page.
            Dim rec As New RectangleF(0, 0, 297, 0)
            Dim cursorY As Integer = 0

            If Len(vat_no_str) > 0 Then
                ' Only a customer tax number exactly 15 characters long gives the full tax-invoice
                ' title; any other length, including empty, gives the simplified title. The rule
                ' under it is drawn at y 15.
                Dim text_name As String = If(Len(vat_no_rec) = 15, "Tax Invoice / فاتورة ضريبية", "Simplified Tax Invoice /  فاتورة ضريبية مبسطة ")
                e.Graphics.DrawString(text_name, New Font("arial", 8, FontStyle.Bold), Brushes.Black, rec, centerFmt)
                e.Graphics.DrawLine(Pens.Black, 5, 15, 297, 15)
            End If

            ' The logo box spans y 20 to 120, so the text starts at 125 after a logo and at 30
            ' when no logo is drawn.
            Dim recDim As New RectangleF(40, 20, 200, 100)

            If invoiceprint.LogoinInvoice_status = "Yes" Then
                If logo IsNot Nothing AndAlso logo.Image IsNot Nothing Then
                    e.Graphics.DrawImage(logo.Image, recDim)
                    cursorY = 125
                Else
                    cursorY = 30
                End If
            Else
                cursorY = 30
            End If

            Dim y As Integer = cursorY
            Dim textBrush As Brush = Brushes.Black
            ' The company-name font comes from the font helper for this company, branch and
            ' voucher type, with Arial 14 bold as the given default.
            Dim companyNameFont As Font = ClassInvoiceFontHelper.GetFont("Company Name", CompanyId, BranchId, "Arial", 14, FontStyle.Bold, textBrush, Parent_Voucher)

            ' With pageWidth 297 this is 277; the floor of 100 keeps the fitting width sensible if
            ' pageWidth is made very small.
            Dim usableWidth As Integer = Math.Max(pageWidth - 20, 100)
            Dim companyNameFontEn As Font = GetAutoFontSize(e, company_name_str_en, usableWidth, companyNameFont)
            ' The two names are fitted separately, so the Arabic and English lines can end up at
            ' different sizes.
            Dim companyNameFontAr As Font = GetAutoFontSize(e, company_name_str_ar, usableWidth, companyNameFont)

            If Len(company_name_str_ar) > 0 Then
                Dim rtlSize As SizeF = e.Graphics.MeasureString(company_name_str_ar, companyNameFontAr)
                ' Centres by hand: a name 177 wide starts at (297 − 177) / 2 = 60. The line height
                ' is at least 20 so small fonts still leave a full row.
                Dim rtlX As Integer = CInt((pageWidth - rtlSize.Width) / 2)
                Dim rtlLineHeight As Integer = Math.Max(20, CInt(Math.Ceiling(companyNameFontAr.GetHeight(e.Graphics))))
                e.Graphics.DrawString(company_name_str_ar, companyNameFontAr, textBrush, rtlX, y)
                y += rtlLineHeight
            End If
            ' The Arabic name moved y, and cursorY takes over from here. The English name is drawn
            ' at y but advances only cursorY.
            cursorY = y

            If Len(company_name_str_en) > 0 Then
                Dim enSize As SizeF = e.Graphics.MeasureString(company_name_str_en, companyNameFontEn)
                Dim enX As Integer = CInt((pageWidth - enSize.Width) / 2)
                Dim enLineHeight As Integer = Math.Max(20, CInt(Math.Ceiling(companyNameFontEn.GetHeight(e.Graphics))))
                e.Graphics.DrawString(company_name_str_en, companyNameFontEn, textBrush, enX, y)
                cursorY += enLineHeight
            End If

            ' Each address line is drawn only when its value is present and moves cursorY down 20.
            ' The English shop type is skipped when it equals the Arabic one, which avoids
            ' printing it twice.
            If Len(shop_type_AR) > 0 Then
                e.Graphics.DrawString(shop_type_AR, New Font("arial", 10, FontStyle.Regular), Brushes.Black, New RectangleF(0, cursorY, 297, 0), centerFmt)
                cursorY = cursorY + 20
            End If
            If shop_type_AR <> shop_type_EN AndAlso Len(shop_type_EN) > 0 Then
                e.Graphics.DrawString(shop_type_EN, New Font("arial", 10, FontStyle.Regular), Brushes.Black, New RectangleF(0, cursorY, 297, 0), centerFmt)
                cursorY = cursorY + 20
            End If
            ' The city is printed only together with its district; an empty district removes the
            ' whole line, city included.
            If Len(district_ar) > 0 Then
                e.Graphics.DrawString(cityName_ar & " -- " & district_ar, New Font("arial", 10, FontStyle.Regular), Brushes.Black, New RectangleF(0, cursorY, 297, 0), centerFmt)
                cursorY = cursorY + 20
            End If
            If Len(district) > 0 Then
                e.Graphics.DrawString(cityName & " -- " & district, New Font("arial", 10, FontStyle.Regular), Brushes.Black, New RectangleF(0, cursorY, 297, 0), centerFmt)
                cursorY = cursorY + 20
            End If

            ' The CR row is always drawn, even with an empty CR number: the value is centred, the
            ' English label is at x 1, the Arabic label is at 285 with right-to-left layout, and
            ' colons are at 60 and 215.
            e.Graphics.DrawString(CR_No, New Font("arial", 9, FontStyle.Regular), Brushes.Black, New RectangleF(0, cursorY, 297, 0), centerFmt)
            e.Graphics.DrawString("CR No", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, cursorY)
            e.Graphics.DrawString("السجل التجاري", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, cursorY, stFmtRTL)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, cursorY)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, cursorY)


            ' Unlike the CR row, this row first moves down 20, so it sits under the CR line;
            ' without a company VAT number the next row takes that place instead.
            If Len(vat_no_str) > 0 Then
                cursorY = cursorY + 20
                e.Graphics.DrawString(vat_no_str, New Font("arial", 10, FontStyle.Regular), Brushes.Black, New RectangleF(0, cursorY, 297, 0), centerFmt)
                e.Graphics.DrawString("VAT No", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, cursorY)
                e.Graphics.DrawString("الرقم الضريبي", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, cursorY, stFmtRTL)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, cursorY)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, cursorY)
            End If

            ' Date and time are joined with three spaces into the centred value of the Date row.
            Dim formattedTime As String = $"{dateStr}   {timeStr}"
            Dim clientId As String = If(IsDBNull(row("clientId")), "", row("clientId").ToString())
            Dim ledgerNameFromDb As String = If(IsDBNull(row("ledger_name")), "", row("ledger_name").ToString().Trim())
            Dim ledgerNameArFromDb As String = If(IsDBNull(row("ledger_name_ar")), "", row("ledger_name_ar").ToString().Trim())
            Dim clientCr As String = If(IsDBNull(row("cust_cr")), "", row("cust_cr").ToString().Trim())
            Dim clientMobile As String = If(IsDBNull(row("cust_mobile")), "", row("cust_mobile").ToString().Trim())
            Dim clientName As String = ""
            Dim clientNameAr As String = ""
            Dim clientDisplayName As String = ""

            cursorY = cursorY + 20
            ' The voucher number is the largest text in this block, centred between the English
            ' and Arabic labels.
            e.Graphics.DrawString(VoucherNo, New Font("arial", 13, FontStyle.Bold), Brushes.Black, New RectangleF(0, cursorY, 297, 0), centerFmt)
            e.Graphics.DrawString("Bill No", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 1, cursorY)
            e.Graphics.DrawString("رقم الفاتوره", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 285, cursorY, stFmtRTL)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, cursorY)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, cursorY)

            cursorY = cursorY + 20
            e.Graphics.DrawString(formattedTime, New Font("arial", 9, FontStyle.Regular), Brushes.Black, New RectangleF(0, cursorY, 297, 0), centerFmt)
            e.Graphics.DrawString("Date", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, cursorY)
            e.Graphics.DrawString("تاريخ", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, cursorY, stFmtRTL)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, cursorY)
            e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, cursorY)

            ' mobile.
            If invoiceprint.MobileNoCompany_status = "Yes" Then
                ' The company mobile row appears only when the print setting is "Yes"; the English
                ' label is at 10 pt while the other labels are at 9 pt.
                cursorY = cursorY + 20
                e.Graphics.DrawString(mobile_No, New Font("arial", 9, FontStyle.Regular), Brushes.Black, New RectangleF(0, cursorY, 297, 0), centerFmt)
                e.Graphics.DrawString("Mobile", New Font("arial", 10, FontStyle.Regular), Brushes.Black, 1, cursorY)
                e.Graphics.DrawString("هاتف", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, cursorY, stFmtRTL)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 60, cursorY)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, 215, cursorY)
            End If

            ' A cash sale falls back to the fixed cash-account names when the ledger names are
            ' empty, and its customer mobile is cleared, so no mobile line is printed for cash
            ' sales.
            If isCash Then
                clientName = If(ledgerNameFromDb <> "", ledgerNameFromDb, "Cash A/c")
                clientNameAr = If(ledgerNameArFromDb <> "", ledgerNameArFromDb, "حساب نقدي")
                clientDisplayName = If(language = "AR", clientNameAr, clientName)
                clientMobile = ""
            Else
                clientName = ledgerNameFromDb
                clientNameAr = ledgerNameArFromDb
                ' For other customers, the name in the session language is preferred and the other
                ' language is used when that one is empty.
                clientDisplayName = If(language = "AR",
                                         If(clientNameAr <> "", clientNameAr, clientName),
                                         If(clientName <> "", clientName, clientNameAr))
            End If
            ' True when the display name is neither cash literal and at least one of the three
            ' names is set; a customer tax number also forces it True. Example: ledger "Cash" in
            ' English gives display "Cash", which is not a literal, so the value is True. Ledger
            ' "Cash A/c" gives False unless vat_no_rec is set. This flag gates the A/C No, mobile,
            ' VAT and CR lines below.
            Dim isCashCustomer As Boolean = clientDisplayName <> "Cash A/c" AndAlso clientDisplayName <> "حساب نقدي" AndAlso
                                    ((Not String.IsNullOrEmpty(clientDisplayName) OrElse
                                      Not String.IsNullOrEmpty(clientName)) OrElse
                                     Not String.IsNullOrEmpty(clientNameAr))
            If Not isCashCustomer AndAlso Not String.IsNullOrEmpty(vat_no_rec) Then
                isCashCustomer = True
            End If

            ' ── Customer block ──────────────────────────────────────────────────────
            cursorY = cursorY + 20
            ' The rule runs from x 5 to 285 and separates the header from the customer block.
            e.Graphics.DrawLine(Pens.Black, 5, cursorY, 285, cursorY)
            cursorY = cursorY + 6

            Dim custContentRight As Integer = 285
            ' Customer: label left, value right
            Dim custCtrFmt As New StringFormat() With {.Alignment = StringAlignment.Center}
            Dim custRightFmt As New StringFormat() With {.Alignment = StringAlignment.Far}
            Dim fCustName As New Font("Arial", 9.5F, FontStyle.Bold)
            Dim fCustNameAr As New Font("Arial", 8.5F, FontStyle.Bold)
            Dim fCustInfo As New Font("Arial", 8.5F, FontStyle.Regular)
            Dim fCustLbl As New Font("Arial", 7.5F, FontStyle.Bold)
            Dim fCustVal As New Font("Arial", 7.5F, FontStyle.Regular)

            e.Graphics.DrawString("Customer:", fCustLbl, Brushes.Black, 5, cursorY)
            ' The Arabic caption is right-aligned inside a box from x 5 to 280, on the same line
            ' as the English caption.
            e.Graphics.DrawString("العميل:", fCustLbl, Brushes.Black, New RectangleF(5, cursorY, custContentRight - 10, 14), custRightFmt)
            cursorY = cursorY + 15

            Dim selectedCustomerName As String = ""
            Dim selectedCustomerNameAr As String = ""
            ' The first line shows the name in the session language. A second line shows the
            ' other-language name only when it is set and differs from both the first line and the
            ' other name. For example, in English with distinct English and Arabic names, both
            ' lines print.
            If language = "AR" Then
                selectedCustomerName = If(Not String.IsNullOrEmpty(clientNameAr), clientNameAr, If(Not String.IsNullOrEmpty(clientDisplayName), clientDisplayName, clientName))
                If Not String.IsNullOrEmpty(clientName) AndAlso clientName <> selectedCustomerName AndAlso clientName <> clientNameAr Then
                    selectedCustomerNameAr = clientName
                End If
            Else
                selectedCustomerName = If(Not String.IsNullOrEmpty(clientName), clientName, If(Not String.IsNullOrEmpty(clientDisplayName), clientDisplayName, clientNameAr))
                If Not String.IsNullOrEmpty(clientNameAr) AndAlso clientNameAr <> selectedCustomerName AndAlso clientNameAr <> clientName Then
                    selectedCustomerNameAr = clientNameAr
                End If
            End If
            ' After this fallback the main name is never empty, so a receipt always shows a
            ' customer name line.
            If String.IsNullOrEmpty(selectedCustomerName) Then
                selectedCustomerName = If(language = "AR", "حساب نقدي", "Cash A/c")
            End If
            If Not String.IsNullOrEmpty(selectedCustomerName) Then
                e.Graphics.DrawString(selectedCustomerName, fCustName, Brushes.Black, New RectangleF(0, cursorY, custContentRight, 17), custCtrFmt)
                cursorY = cursorY + 17
            End If

            If Not String.IsNullOrEmpty(selectedCustomerNameAr) Then
                e.Graphics.DrawString(selectedCustomerNameAr, fCustNameAr, Brushes.Black, New RectangleF(0, cursorY, custContentRight, 15), custCtrFmt)
                cursorY = cursorY + 15
            End If

            If isCashCustomer Then
                ' The ledger id is printed as the account number only for non-cash ledgers, even
                ' when the detail lines are enabled.
                If Not String.IsNullOrEmpty(clientId) AndAlso Not isCash Then
                    e.Graphics.DrawString(clientId, fCustName, Brushes.Black, New RectangleF(0, cursorY, custContentRight, 15), custCtrFmt)
                    e.Graphics.DrawString("A/C No:", fCustLbl, Brushes.Black, 5, cursorY)
                    e.Graphics.DrawString("رقم الحساب:", fCustLbl, Brushes.Black, New RectangleF(5, cursorY, custContentRight - 10, 15), custRightFmt)
                    cursorY = cursorY + 15
                End If

                If Not String.IsNullOrEmpty(clientMobile) Then
                    e.Graphics.DrawString(clientMobile, fCustInfo, Brushes.Black, New RectangleF(0, cursorY, custContentRight, 15), custCtrFmt)
                    e.Graphics.DrawString("Mobile:", fCustVal, Brushes.Black, 5, cursorY)
                    e.Graphics.DrawString("الجوال:", fCustVal, Brushes.Black, New RectangleF(5, cursorY, custContentRight - 10, 15), custRightFmt)
                    cursorY = cursorY + 15
                End If

                If Not String.IsNullOrEmpty(vat_no_rec) Then
                    e.Graphics.DrawString(vat_no_rec, fCustName, Brushes.Black, New RectangleF(0, cursorY, custContentRight, 15), custCtrFmt)
                    e.Graphics.DrawString("VAT No:", fCustLbl, Brushes.Black, 5, cursorY)
                    e.Graphics.DrawString("الرقم الضريبي:", fCustLbl, Brushes.Black, New RectangleF(5, cursorY, custContentRight - 10, 15), custRightFmt)
                    cursorY = cursorY + 15
                End If

                If Not String.IsNullOrEmpty(clientCr) Then
                    e.Graphics.DrawString(clientCr, fCustInfo, Brushes.Black, New RectangleF(0, cursorY, custContentRight, 15), custCtrFmt)
                    e.Graphics.DrawString("CR No:", fCustVal, Brushes.Black, 5, cursorY)
                    e.Graphics.DrawString("السجل التجاري:", fCustVal, Brushes.Black, New RectangleF(5, cursorY, custContentRight - 10, 15), custRightFmt)
                    cursorY = cursorY + 15
                End If
            End If

            ' ── Item-detail table ─────────────────────────────────────────────────────
            y = cursorY + 4
            ' The right bound for centring the QR code and the footer; it differs from the 278
            ' used by the key-value rows.
            Dim tableRight As Integer = 286

            ' The optional rows take space only when their value is present; each one drawn moves
            ' y down by the default 18.
            If Not String.IsNullOrEmpty(pumpName) Then DrawKeyValueRow(e, "Pump No / المضخة:", pumpName, fLabel, fLabelBold, bGray, bBlack, y)
            If Not String.IsNullOrEmpty(nozzleName) Then DrawKeyValueRow(e, "Nozzle / الفوهة:", nozzleName, fLabel, fLabelBold, bGray, bBlack, y)
            If Not String.IsNullOrEmpty(attendantName) Then DrawKeyValueRow(e, "Attendant / الموظف:", attendantName, fLabel, fLabelBold, bGray, bBlack, y)
            If Not String.IsNullOrEmpty(vehicleNo) Then DrawKeyValueRow(e, "Vehicle No / رقم المركبة:", vehicleNo, fLabel, fLabelBold, bGray, bBlack, y)

            DrawDivider(e, y, 4, 10)

            e.Graphics.DrawString("FUEL DETAILS / تفاصيل الوقود", fFuelHeader, bBlack, 8, y, leftFmt)
            y += 22

            e.Graphics.DrawString("Description / الوصف", fLabelBold, bBlack, 8, y, leftFmt)
            e.Graphics.DrawString("Value / القيمة", fLabelBold, bBlack, 278, y, rightFmt)
            y += 16
            DrawDivider(e, y, 2, 8)

            ' Fuel rows use 20-unit spacing. The currency "SAR" and the unit "L" are literal
            ' suffixes, not the currency_symbol image.
            DrawKeyValueRow(e, "Fuel Type / نوع الوقود", fuelName, fValue, fValueReg, bBlack, bBlack, y, 20)

            DrawKeyValueRow(e, "Unit Price / سعر اللتر", $"{unitPrice.ToString("0.00")} SAR", fValue, fValueReg, bBlack, bBlack, y, 20)
            DrawKeyValueRow(e, "Quantity / الكمية", $"{qty.ToString("0.00")} L", fValue, fValueReg, bBlack, bBlack, y, 20)
            DrawKeyValueRow(e, "Amount / المبلغ", $"{netTotal.ToString("0.00")} SAR", fValue, fValueReg, bBlack, bBlack, y, 20)

            DrawDivider(e, y, 4, 8)

            ' The subtotal is printed as stored, not recomputed as the net amount minus VAT.
            DrawKeyValueRow(e, "Subtotal (Excl. VAT) / المجموع الفرعي",
                            $"{sub_total.ToString("0.00")} SAR", fLabel, fValueReg, bGray, bBlack, y, 18)

            ' The VAT row is left out when the summed tax is zero or less; its label always reads
            ' 15% whatever the amount.
            If vatAmount > 0 Then
                DrawKeyValueRow(e, "VAT 15% / الضريبة",
                                $"{vatAmount.ToString("0.00")} SAR", fLabel, fValueReg, bGray, bBlack, y, 18)
            End If

            DrawDivider(e, y, 4, 8)

            e.Graphics.DrawString("TOTAL / الإجمالي", fTotalLabel, bBlack, 8, y, leftFmt)
            ' The total is drawn one unit higher in the larger green font, and y then moves 24 to
            ' clear the larger text.
            e.Graphics.DrawString($"{netTotal.ToString("0.00")} SAR", fTotalValue, bGreen, 278, y - 1, rightFmt)
            y += 24

            ' ── Payment details ───────────────────────────────────────────────────────
            Dim paidAmount As Decimal = 0
            ' Lists the payment rows for the voucher joined to their payment types, with the
            ' company/branch filter applied to the type table B, in ascending A.id order. When no
            ' rows come back, no payment lines are printed.
            obj.gettable(
            $"SELECT [payment_type_name], [payment_type_name_ar], [amount] FROM [{paymentTableName}] A INNER JOIN [payment_type] B ON A.[payment_type_id] = B.id WHERE voucher_no = '" & VoucherNo.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("B") & " ORDER BY A.[id] ASC"
        )
            If obj.dt.Rows.Count > 0 Then
                For Each r1 As DataRow In obj.dt.Rows
                    Dim ptNameEn As String = r1("payment_type_name").ToString().Trim()
                    Dim ptNameAr As String = r1("payment_type_name_ar").ToString().Trim()
                    ' Val parses the stored amount, so text with no number prints as 0.00.
                    Dim ptAmount As String = Format(Val(r1("amount").ToString()), "0.00")
                    ' The Arabic name is appended only when it is present and different, for
                    ' example "Card / " followed by the Arabic name; otherwise only the English
                    ' name is shown.
                    Dim ptLabel As String = If(String.IsNullOrEmpty(ptNameAr) OrElse ptNameAr = ptNameEn, ptNameEn, $"{ptNameEn} / {ptNameAr}")
                    DrawKeyValueRow(e, ptLabel, $"{ptAmount} SAR", fLabel, fLabelBold, bGray, bBlack, y, 18)
                    If ptNameEn = "Credit" Then paidAmount = CDec(Val(ptAmount))
                Next
            End If

            ' The divider after the payments is drawn even when there were no payment rows.
            DrawDivider(e, y, 4, 10)

            ' ── Gratitude message ─────────────────────────────────────────────────────
            obj.gettable($"SELECT [gratitude_message_en], [gratitude_message_ar] FROM [InvoiceSettings] WHERE {GetCompanyBranchFilter("")}")
            Dim thankYouMsgEn As String = ""
            Dim thankYouMsgAr As String = ""
            If obj.dt.Rows.Count > 0 Then
                thankYouMsgEn = obj.dt.Rows(0).Item("gratitude_message_en").ToString
                thankYouMsgAr = obj.dt.Rows(0).Item("gratitude_message_ar").ToString
            End If

            Dim gratitudeBrush As Brush = Brushes.Black
            Dim gratitudeMsgFont As Font = ClassInvoiceFontHelper.GetFont("Gratitude Message", CompanyId, BranchId, "Arial", 8, FontStyle.Bold, gratitudeBrush, Parent_Voucher)
            ' The English message uses the same font one point smaller, with a floor of 1, so a
            ' helper size of 8 gives 7.
            Dim gratitudeMsgFontEn As New Font(gratitudeMsgFont.FontFamily, Math.Max(1.0F, gratitudeMsgFont.Size - 1.0F), gratitudeMsgFont.Style)
            If Not String.IsNullOrEmpty(thankYouMsgAr) Then
                e.Graphics.DrawString(thankYouMsgAr, gratitudeMsgFont, gratitudeBrush, New RectangleF(0, y, 285, 0), centerFmt)
                ' y moves by the font's line height so the English line sits directly below the
                ' Arabic one; after English, 6 more units are added before the QR code.
                y = y + CInt(Math.Ceiling(gratitudeMsgFont.GetHeight(e.Graphics)))
            End If
            If Not String.IsNullOrEmpty(thankYouMsgEn) Then
                e.Graphics.DrawString(thankYouMsgEn, gratitudeMsgFontEn, gratitudeBrush, New RectangleF(0, y, 285, 0), centerFmt)
                y = y + CInt(Math.Ceiling(gratitudeMsgFontEn.GetHeight(e.Graphics))) + 6
            End If

            ' ── QR Code ───────────────────────────────────────────────────────────────
            If pbQrCodeImg.Image IsNot Nothing Then
                ' Centred in the 286-wide area: (286 − 95) \ 2 = 95 by integer division, and y
                ' then moves 99 to leave room for the footer.
                Dim qrSize As Integer = 95
                Dim qrX As Integer = (tableRight - qrSize) \ 2
                e.Graphics.DrawImage(pbQrCodeImg.Image, qrX, y, qrSize, qrSize)
                y = y + qrSize + 4
            End If

            ' ── Footer ────────────────────────────────────────────────────────────────
            e.Graphics.DrawString("Powered by RALDANO ERP", fTerms, bGray, New RectangleF(0, y, tableRight, 14), centerFmt)

        Catch ex As Exception
            ' Any failure while querying or drawing stops the page with a message box giving the
            ' exception's source and text, whatever its cause; content already drawn stays on the
            ' page.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
End Class
