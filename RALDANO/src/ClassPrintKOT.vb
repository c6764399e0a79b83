' Draws a bilingual kitchen order ticket, or the same layout for a sales voucher, onto one print
' page: the company header, bill number and date, the customer, an item table with modifiers, and
' a footer with the salesman, token, serve type and table. PrintInvoice is the only public drawing
' entry point. It picks the tables, loads company details, print flags, preferences and settings,
' sets the column margins, then draws from top to bottom while carrying a running y coordinate.
' The shared obj.dt is replaced by every query, so each result is read before the next gettable
' call. Fonts made through PageFont are collected and disposed when PrintInvoice ends.
Imports System.Drawing.Printing

Public Class ClassPrintKOT
    ''' <summary>
    ''' Query helper. Each gettable call overwrites obj.dt, so the invoice header row must be fully
    ''' read before the item query replaces it.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Holds the "Yes"/other print flags. PrintInvoice fills it through
    ''' invoicePrintingFields("KOT") before the margins or any flagged row are worked out.
    ''' </summary>
    Public invoiceprint As New ClassInvoicePrintFields
    ''' <summary>
    ''' Filled from Class_sharedData by InitializeSharedData. An empty CompanyId is the signal,
    ''' checked in several methods, to reload these ids.
    ''' </summary>
    Public UserId As String = ""
    Public CompanyId As String = ""
    Public BranchId As String = ""
    Dim UserName As String = ""
    Dim language As String

    ''' <summary>
    ''' Must be set by the caller before PrintInvoice. Single quotes are doubled before it is placed
    ''' in the SQL text, so a value like O'Neil still matches.
    ''' </summary>
    Public VoucherNo As String = ""
    ''' <summary>
    ''' Only the exact value "kotBtn" switches to the KOT invoice, transaction and modifier tables;
    ''' any other value prints from the Sales tables.
    ''' </summary>
    Public _PrintFrom As String = ""
    Public InvoiceTableName As String = ""
    Public TransactionTableName As String = ""
    Public modifierTableName As String = ""
    ''' <summary>
    ''' An empty value or "Sales Invoice" is mapped to "KOT" as the voucher key for font lookups.
    ''' Any other value is passed through as the key.
    ''' </summary>
    Public Parent_Voucher As String = ""

    ''' <summary>
    ''' Printed as-is in the footer. TableNo is printed only when Val gives more than zero, so "5"
    ''' prints and "" or "A1" does not.
    ''' </summary>
    Public serveType As String = ""
    Public TableNo As String = ""
    Public tokenNo As String = ""

    ''' <summary>
    ''' "Format 1" prints the name, qty, price, optional discount and tax, and total columns.
    ''' "Format 2" prints only the name and qty. Any other value uses default margins, but only the
    ''' name and qty are drawn.
    ''' </summary>
    Public invoiceFormat As String = ""

    Public VehicleNumber_txt As New TextBox
    Public clientPreviousBalance As Decimal = 0
    ''' <summary>
    ''' Its image is set by company_details. It is drawn only when the logo flag is "Yes" and an
    ''' image exists.
    ''' </summary>
    Public logo As New PictureBox
    Public Barcode_pic As New PictureBox
    Public pbQrCodeImg As New PictureBox

    'printing preference
    Public line_cuttoff_en As String = "Wrap"
    ''' <summary>
    ''' Defaults to "Wrap"; only the exact value "Single Line" turns off wrapping.
    ''' printing_preferances overwrites both values when a preferences row exists.
    ''' </summary>
    Public line_cuttoff_ar As String = "Wrap"

    'company settings
    Public vat_apply_type As String = "None"
    ''' <summary>
    ''' discount_printing, vat_printing and headerLabel are reloaded from invoiceprint before each
    ''' use, so these defaults matter only until then.
    ''' </summary>
    Public discount_printing As String = "No"
    Public vat_printing As String = "No"
    Public headerLabel As String = "Both"

    ''' <summary>
    ''' These are x positions on the ticket, which is about 297 units wide. The product name uses
    ''' textAlign (near in EN, far in AR), so 285 in AR is its right edge. Every other column is
    ''' drawn with rightAlign, so each value is that column's right edge.
    ''' </summary>
    Public margin_product_name_EN As Integer = 5
    Public margin_product_name_AR As Integer = 5
    Public margin_qty As Integer = 0
    Public margin_price As Integer = 0
    Public margin_item_discount As Integer = 0
    Public margin_taxAmount As Integer = 0
    Public margin_itemTotal As Integer = 0
    ''' <summary>
    ''' PrintInvoice configures these at every print. In AR, textAlign points to the same object as
    ''' rightAlign. PrintItemHeader uses them, so it must only run after that setup.
    ''' </summary>
    Dim rightAlign As New StringFormat
    Dim stringFormat As New StringFormat
    Dim textAlign As New StringFormat

    ''' <summary>
    ''' Both fonts are replaced at each print by ClassInvoiceFontHelper results. The values here
    ''' only serve as initial values.
    ''' </summary>
    Dim itemheaderfont As New Font("Arial", 9, FontStyle.Bold)
    Dim brush As New SolidBrush(Color.Black)
    Dim boldFont As New Font("Arial", 14, FontStyle.Bold)

    ''' <summary>
    ''' Set to centre alignment in PrintInvoice. It is used with 297-wide rectangles so values sit
    ''' in the middle of the ticket, between the English and Arabic labels.
    ''' </summary>
    Dim sf As New StringFormat
    ''' <summary>
    ''' Used only to centre the company names and cap their width. Every other line and rectangle
    ''' uses the literal 297.
    ''' </summary>
    Public pageWidth As Integer = 297

    ''' <summary>
    ''' Overwritten by company_details at each print, so values set from outside are replaced.
    ''' </summary>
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
    Public line10 As String = ""

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Makes sure the ids are loaded, then lets Class_db_selection build the company and branch
    ''' WHERE fragment. tableAlias names the table that the filter applies to, for example "a" or
    ''' "T".
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session user, company, branch and language. Parent_Voucher is defaulted only when
    ''' it is empty, so a value the caller set before construction or printing is kept.
    ''' </summary>
    Public Sub InitializeSharedData()
        If String.IsNullOrEmpty(Parent_Voucher) Then Parent_Voucher = "Sales Invoice"
        UserId = Class_sharedData.UserId
        UserName = (Class_sharedData.Username)
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
    End Sub

    ''' <summary>
    ''' Loads the ids at once. The later empty-CompanyId checks only trigger if a caller clears
    ''' CompanyId afterwards.
    ''' </summary>
    Sub New()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Fills every company text field and the logo from ClassCompanyDetails. CInt throws on a
    ''' non-numeric CompanyId; inside PrintInvoice that is caught and shown as a message.
    ''' </summary>
    Private Sub company_details()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Dim clsCompany As New ClassCompanyDetails
        clsCompany.Load(CInt(CompanyId))

        company_name_str = clsCompany.CompanyName
        company_name_str_en = clsCompany.CompanyNameEN
        company_name_str_ar = clsCompany.CompanyNameAR

        shop_type_EN = clsCompany.GeneralEN
        shop_type_AR = clsCompany.GeneralAR
        country_name_en = clsCompany.Country
        country_name_ar = clsCompany.CountryAR
        state_name_en = clsCompany.StateName
        state_name_ar = clsCompany.StateNameAR
        cityName = clsCompany.CityName
        cityName_ar = clsCompany.CityNameAR
        district = clsCompany.District
        district_ar = clsCompany.DistrictAR
        streenName = clsCompany.StreetName
        streenName_ar = clsCompany.StreetNameAR
        ad_streenName = clsCompany.AdditionalStreetName
        ad_streenName_ar = clsCompany.AdditionalStreetNameAR
        vat_no_str = clsCompany.TaxNo
        CR_No = clsCompany.CRNo
        licenseNo = clsCompany.LicenseNo
        lan_No = clsCompany.LandLineNo
        mobile_No = clsCompany.MobileNo
        logo.Image = clsCompany.Logo
    End Sub

    ''' <summary>
    ''' Reads the English and Arabic line cutoff modes for this company and branch. With no row, the
    ''' previous values stay, which are "Wrap" on the first print.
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
    ''' Keeps only Vat_apply_type from the settings row. When no row matches, the previous value,
    ''' "None" at first, stays.
    ''' </summary>
    Private Sub load_settings()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        obj.gettable($"SELECT [Vat_apply_type], [default_decimal_point] FROM [settings] where {GetCompanyBranchFilter()}")
        If obj.dt.Rows.Count > 0 Then
            vat_apply_type = obj.dt.Rows(0)("Vat_apply_type").ToString

        End If
    End Sub
    ''' <summary>
    ''' Must run after invoicePrintingFields, because it reads the discount and tax flags. In EN
    ''' Format 1 with both flags on, the right edges are qty 100, price 150, disc 200, tax 250,
    ''' total 280, spaced 50 apart. AR mirrors this from 250 down to 50.
    ''' </summary>
    Private Sub LoadTransactionHeadercolumnPosition()
        discount_printing = invoiceprint.DiscountColumn_status
        vat_printing = invoiceprint.TaxColumn_status

        ' Format 2 only has name and qty. AR puts the right-aligned name at 285 and qty at 50,
        ' while EN puts the name at 5 and qty at 265.
        If invoiceFormat = "Format 2" Then
            If language = "AR" Then
                margin_product_name_EN = 285
                margin_product_name_AR = 285
                margin_qty = 50
            Else
                margin_product_name_EN = 5
                margin_product_name_AR = 5
                margin_qty = 265
            End If
            margin_price = 0
            margin_item_discount = 0
            margin_taxAmount = 0
            margin_itemTotal = 0

        ElseIf invoiceFormat = "Format 1" Then

            ' Every column margin is zeroed first. Columns not enabled by the flags then sit at 0
            ' instead of keeping positions from an earlier print.
            If language = "AR" Then
                '' AR header
                margin_product_name_EN = 285
                margin_product_name_AR = 285
                margin_qty = 0
                margin_price = 0
                margin_item_discount = 0
                margin_taxAmount = 0
                margin_itemTotal = 0

                ' AR columns run right to left. With both flags on, qty 250, price 200, disc 150,
                ' tax 100 and total 50 leave the area right of 250 for the name at 285.
                If discount_printing = "Yes" And vat_printing = "Yes" Then
                    margin_qty = 250
                    margin_price = 200
                    margin_item_discount = 150
                    margin_taxAmount = 100
                    margin_itemTotal = 50

                ElseIf discount_printing = "Yes" Then

                    margin_qty = 200
                    margin_price = 150
                    margin_item_discount = 100
                    margin_itemTotal = 50
                ElseIf vat_printing = "Yes" Then

                    margin_qty = 200
                    margin_price = 150
                    margin_taxAmount = 100
                    margin_itemTotal = 50
                Else
                    margin_qty = 150
                    margin_price = 100
                    margin_itemTotal = 50

                End If
            Else
                '''''''''''''''''''EN header
                margin_product_name_EN = 5
                ' The EN branch keeps the name at the left edge, and the columns grow rightward up
                ' to the total at 280. Without optional columns, qty 150 and price 220 spread over
                ' the freed space.
                margin_product_name_AR = 5
                margin_qty = 0
                margin_price = 0
                margin_item_discount = 0
                margin_taxAmount = 0
                margin_itemTotal = 0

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
        Else
            ' Any other format gets qty 150, price 220, total 280. The header and item rows draw
            ' price and total only for "Format 1", so here just the name and qty appear.
            margin_product_name_EN = 5
            margin_product_name_AR = 5
            margin_qty = 150
            margin_price = 220
            margin_itemTotal = 280
        End If
    End Sub

    ''' <summary>
    ''' Draws an English label row when headerLabel is "Yes" or the language is EN, then always an
    ''' Arabic label row, then a rule. It returns the y just below the rule. Row height is the font
    ''' height plus 2, at least 16; a 14.6 font height gives 15 + 2 = 17.
    ''' </summary>
    Private Function PrintItemHeader(e As PrintPageEventArgs, y As Integer) As Integer
        discount_printing = invoiceprint.DiscountColumn_status
        vat_printing = invoiceprint.TaxColumn_status
        headerLabel = invoiceprint.Both_headerLabel_status
        Dim cmpnyvoucher As String = If(String.IsNullOrEmpty(Parent_Voucher) OrElse Parent_Voucher = "Sales Invoice", "KOT", Parent_Voucher)

        Dim headerBrush As Brush = brush
        ' The font is looked up by the "Item Header" key for this company, branch and voucher key,
        ' with Arial 9 bold as the fallback arguments.
        itemheaderfont = ClassInvoiceFontHelper.GetFont("Item Header", CompanyId, BranchId, "Arial", 9, FontStyle.Bold, headerBrush, cmpnyvoucher)
        Dim rowHeight As Integer = Math.Max(16, CInt(Math.Ceiling(itemheaderfont.GetHeight(e.Graphics))) + 2)
        ' The English row only advances y when drawn. Otherwise the Arabic row takes the first
        ' line.
        If headerLabel = "Yes" Or language = "EN" Then
            e.Graphics.DrawString("Item", itemheaderfont, headerBrush, margin_product_name_EN, y, textAlign)
            e.Graphics.DrawString("Qty", itemheaderfont, headerBrush, margin_qty, y, rightAlign)
            If invoiceFormat = "Format 1" Then
                e.Graphics.DrawString("Price", itemheaderfont, headerBrush, margin_price, y, rightAlign)
                If discount_printing = "Yes" Then
                    e.Graphics.DrawString("Disc.", itemheaderfont, headerBrush, margin_item_discount, y, rightAlign)
                End If
                If vat_printing = "Yes" Then
                    e.Graphics.DrawString("Tax", itemheaderfont, headerBrush, margin_taxAmount, y, rightAlign)
                End If
                e.Graphics.DrawString("Total", itemheaderfont, headerBrush, margin_itemTotal, y, rightAlign)
            End If
            y += rowHeight
        End If
        ' The Arabic labels reuse the same x margins and alignments as the English ones, so both
        ' rows line up over the same columns.
        e.Graphics.DrawString("وصف", itemheaderfont, headerBrush, margin_product_name_EN, y, textAlign)
        e.Graphics.DrawString("كمية", itemheaderfont, headerBrush, margin_qty, y, rightAlign)

        If invoiceFormat = "Format 1" Then
            e.Graphics.DrawString("سعر", itemheaderfont, headerBrush, margin_price, y, rightAlign)
            If discount_printing = "Yes" Then
                e.Graphics.DrawString("خصم", itemheaderfont, headerBrush, margin_item_discount, y, rightAlign)
            End If
            If vat_printing = "Yes" Then
                e.Graphics.DrawString("ضريبة", itemheaderfont, headerBrush, margin_taxAmount, y, rightAlign)
            End If
            e.Graphics.DrawString("إجمالي", itemheaderfont, headerBrush, margin_itemTotal, y, rightAlign)

        End If

        y += rowHeight

        '' Draw a line
        e.Graphics.DrawLine(Pens.Black, 5, y, 297, y)

        ' The rule is drawn at the returned y. Item rows in PrintInvoice start at this line, and
        ' each item then adds its own 3-unit gap.
        Return y
    End Function

    ''' <summary>
    ''' Returns baseFont unchanged when the text already fits. Otherwise it builds smaller copies
    ''' one point at a time. Example: a 14-point name measuring 320 against a 277 limit is retried
    ''' at 13, 12 and so on until it fits or reaches 8.
    ''' </summary>
    Private Function GetAutoFontSize(e As PrintPageEventArgs, text As String, maxWidth As Integer, baseFont As Font) As Font
        Dim newFont As Font = baseFont
        Dim textSize As SizeF = e.Graphics.MeasureString(text, newFont)

        ' Reduce font size until text fits within maxWidth
        While textSize.Width > maxWidth AndAlso newFont.Size > 8
            ' The loop stops once the size is 8 or less. From a whole-number size the smallest
            ' result is 8; a start of 8.5 would still step once, to 7.5.
            newFont = New Font(newFont.FontFamily, newFont.Size - 1, newFont.Style)
            textSize = e.Graphics.MeasureString(text, newFont)
        End While

        Return newFont
    End Function

    ''' <summary>
    ''' Collects every font made by PageFont during one PrintInvoice call. The Finally block
    ''' disposes and clears them.
    ''' </summary>
    Private pageFonts As New System.Collections.Generic.List(Of Font)

    ''' <summary>
    ''' Builds a font and registers it for disposal at the end of PrintInvoice. A returned font must
    ''' not be kept or used after that call returns.
    ''' </summary>
    Private Function PageFont(familyName As String, emSize As Single, style As FontStyle) As Font
        Dim f As New Font(familyName, emSize, style)
        pageFonts.Add(f)
        Return f
    End Function
    ''' <summary>
    ''' Meant to be called with the PrintPage event arguments. It draws the whole ticket on that one
    ''' page. Any exception is reported in a message box, and whatever was drawn before the failure
    ''' stays on the page.
    ''' </summary>
    Public Sub PrintInvoice(e As PrintPageEventArgs)
        Try
            ' The receipt scale is applied before any drawing, so every coordinate below is in the
            ' scaled units.
            Class_sharedData.ApplyReceiptScale(e)
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
            ' The Sales table names are reset on every call, so a previous "kotBtn" print does not
            ' carry its KOT tables into the next one.
            InvoiceTableName = "Sales_Invoice"
            TransactionTableName = "Sales_Transaction"
            modifierTableName = "Sales_transaction_modifier"

            If _PrintFrom = "kotBtn" Then
                InvoiceTableName = "KOT_invoice"
                TransactionTableName = "KOT_transaction"
                modifierTableName = "KOT_transaction_modifier"
            End If

            '  company_details
            company_details()

            ' Order matters: the print flags must be loaded before
            ' LoadTransactionHeadercolumnPosition reads them to lay out the columns.
            invoiceprint.invoicePrintingFields("KOT")
            printing_preferances()
            load_settings()
            LoadTransactionHeadercolumnPosition()

            ' PrintItemHeader and the item loop rely on these alignments, so they are set before
            ' any header or item text is drawn.
            rightAlign.Alignment = StringAlignment.Far
            sf.Alignment = StringAlignment.Center

            ' With the right-to-left flag, Arabic labels drawn at a point such as x 285 extend
            ' leftward from it instead of running off the ticket edge.
            Dim rtlAlign As New StringFormat()
            rtlAlign.FormatFlags = StringFormatFlags.DirectionRightToLeft

            stringFormat.Alignment = StringAlignment.Near
            If language = "AR" Then
                textAlign = rightAlign
            Else
                textAlign = stringFormat
            End If

            ' Several cursors track height: transMarginny for the company names, logo_margin for
            ' the company detail lines, headerY for the labelled rows, and yPosition for the items
            ' and footer.
            Dim yPosition As Integer = 0
            Dim yMargin As Integer = 0
            Dim headerY As Integer = 0
            Dim customer_name_wrapped As String = ""
            Dim transMarginny As Integer = 0
            Dim logo_margin As Integer = 0
            Dim rectff_shop_category_ar As New RectangleF
            Dim rectff_shop_category As New RectangleF
            Dim rectff_district_ar As New RectangleF
            Dim rect_vat_no As New RectangleF
            Dim rectf_cr_no As New RectangleF
            Dim rect_invoice_no As New RectangleF
            Dim rectf_invoice_date As New RectangleF
            Dim customer_name_rect As New RectangleF
            Dim customer_vat_no_rect As New RectangleF
            Dim rectf_district As New RectangleF


            ''---------   company details  --------'
            Dim cmpnyvoucher As String = If(String.IsNullOrEmpty(Parent_Voucher) OrElse Parent_Voucher = "Sales Invoice", "KOT", Parent_Voucher)
            Dim invoice_date As String = ""
            Dim clientId As String = ""
            Dim customerName1 As String = ""
            Dim customerVat As String = ""
            Dim user As String = ""
            Dim currentBill_balance As Decimal = 0
            Dim discnt_amt As Decimal = 0
            Dim sub_total As Decimal = 0
            Dim vat_amt As Decimal = 0
            Dim net_amt As Decimal = 0
            ' The date is converted with style 103, giving dd/mm/yyyy, and the time is appended
            ' after three spaces. A full outer join to the ledger keeps the invoice even without a
            ' client, and the user join supplies the salesman name.
            obj.gettable($"SELECT A.[voucher_no], A.[invoice_type], b.id as clientId,  B.[ledger_name],B.[ledger_name_ar],B.tax_no, CONVERT(VARCHAR(10), A.[date] , 103) AS invoice_date, A.[time], A.[sub_total],A.[discount],  A.[vat_cgst_amount], A.[net_amt],A.Paid_amt ,A.Bal_amt,A.return_trx_no,A.[Return_amt],A.rounding_off,A.[Net_payable], D.[username] ,[walk_in_client]     FROM [{InvoiceTableName}] A   full outer JOIN [account_ledger] B  ON A.[client]=B.[id]  inner join  [user_master] D on a.username =D.userID      WHERE voucher_no Is Not null And voucher_no ='{VoucherNo.Replace("'", "''")}' and {GetCompanyBranchFilter("a")} ")
            ' With no matching header row, the logo, company block and totals are skipped. The
            ' customer stays empty, and the bill number is drawn at y 20.
            If obj.dt.Rows.Count > 0 Then
                invoice_date = obj.dt.Rows(0)("invoice_date").ToString & "   " & obj.dt.Rows(0)("time").ToString
                clientId = obj.dt.Rows(0)("clientId").ToString

                ' For the "Cash A/c" ledger, the free-text walk-in client name is shown. Other
                ' ledgers show the Arabic or English ledger name by language.
                If obj.dt.Rows(0)("ledger_name").ToString = "Cash A/c" Then
                    customerName1 = obj.dt.Rows(0)("walk_in_client").ToString
                Else
                    If language = "AR" Then
                        customerName1 = obj.dt.Rows(0)("ledger_name_ar").ToString
                    Else
                        customerName1 = obj.dt.Rows(0)("ledger_name").ToString
                    End If

                End If
                customerVat = obj.dt.Rows(0)("tax_no").ToString
                user = obj.dt.Rows(0)("username").ToString

                ' The logo box is 200 by 100 at (40, 20). A drawn logo pushes the company name to
                ' y 125; without a logo the name starts at y 30.
                Dim logoRect As New RectangleF(40, 20, 200, 100)
                If invoiceprint.LogoinInvoice_status = "Yes" AndAlso logo IsNot Nothing AndAlso logo.Image IsNot Nothing Then
                    e.Graphics.DrawImage(logo.Image, logoRect)
                    logo_margin = 125
                Else
                    logo_margin = 30
                End If

                transMarginny += logo_margin

                '  COMPANY NAME
                Dim nameBrush As Brush = brush
                ' The company-name font and brush come from the font helper under the "Company
                ' Name" key, with Arial 14 bold as the fallback arguments.
                boldFont = ClassInvoiceFontHelper.GetFont("Company Name", CompanyId, BranchId, "Arial", 14, FontStyle.Bold, nameBrush, cmpnyvoucher)
                ' At the default width of 297 the limit is 277. The floor of 100 keeps shrinking
                ' from running against a tiny width.
                Dim maxCompanyNameWidth As Integer = pageWidth - 20
                If maxCompanyNameWidth < 100 Then maxCompanyNameWidth = 100

                Dim newFont_en As Font = GetAutoFontSize(e, company_name_str_en, maxCompanyNameWidth, boldFont)
                Dim newFont_ar As Font = GetAutoFontSize(e, company_name_str_ar, maxCompanyNameWidth, boldFont)

                ''AR shop name
                Dim ar_companyNameSize As SizeF = e.Graphics.MeasureString(company_name_str_ar, newFont_ar)
                ' Centres the name: a measured width of 197 on a 297 page gives x = (297 - 197) /
                ' 2 = 50.
                Dim ar_companyNameX As Integer = CInt((pageWidth - ar_companyNameSize.Width) / 2)

                ' The Arabic name goes first. transMarginny advances by the font height, at least
                ' 20, so the English name lands below it.
                If Len(company_name_str_ar) > 0 Then
                    Dim nameHeight As Integer = Math.Max(20, CInt(Math.Ceiling(newFont_ar.GetHeight(e.Graphics))))
                    e.Graphics.DrawString(company_name_str_ar, newFont_ar, nameBrush, ar_companyNameX, transMarginny)
                    transMarginny += nameHeight
                End If

                ''EN shop name
                logo_margin = transMarginny
                ' logo_margin now continues from transMarginny. It advances past the English name
                ' only when that name is drawn, and it then carries y through the detail lines.
                Dim en_companyNameSize As SizeF = e.Graphics.MeasureString(company_name_str_en, newFont_en)
                Dim en_companyNameX As Integer = CInt((pageWidth - en_companyNameSize.Width) / 2)

                If Len(company_name_str_en) > 0 Then
                    Dim nameHeight As Integer = Math.Max(20, CInt(Math.Ceiling(newFont_en.GetHeight(e.Graphics))))
                    e.Graphics.DrawString(company_name_str_en, newFont_en, nameBrush, en_companyNameX, transMarginny)
                    logo_margin += nameHeight
                End If

                ''company other details  --------'
                If Len(shop_type_AR) > 0 Then
                    ' In this first pass each present detail line reserves a 20-unit slot. The
                    ' text is drawn afterwards into these rectangles. Their zero height leaves the
                    ' height unbounded, so only y and the 297 width matter.
                    rectff_shop_category_ar = New RectangleF(0, logo_margin, 297, 0)
                    logo_margin = logo_margin + 20
                End If
                ' The English shop type is skipped when it equals the Arabic one, so the same text
                ' is not printed twice.
                If shop_type_AR = shop_type_EN Then
                Else
                    If Len(shop_type_EN) > 0 Then
                        rectff_shop_category = New RectangleF(0, logo_margin, 297, 0)
                        logo_margin = logo_margin + 20
                    End If
                End If
                ' Each district line is printed as "city -- district" in its language. The city
                ' alone is not printed when the district is empty.
                If Len(district_ar) > 0 Then
                    rectff_district_ar = New RectangleF(0, logo_margin, 297, 0)
                    logo_margin = logo_margin + 20
                End If
                If Len(district) > 0 Then
                    rectf_district = New RectangleF(0, logo_margin, 297, 0)
                    logo_margin = logo_margin + 20
                End If
                If Len(shop_type_AR) > 0 Then
                    e.Graphics.DrawString(shop_type_AR, PageFont("arial", 10, FontStyle.Regular), Brushes.Black, rectff_shop_category_ar, sf)
                End If
                If shop_type_AR = shop_type_EN Then
                Else
                    If Len(shop_type_EN) > 0 Then
                        e.Graphics.DrawString(shop_type_EN, PageFont("arial", 10, FontStyle.Regular), Brushes.Black, rectff_shop_category, sf)
                    End If
                End If

                If Len(district_ar) > 0 Then
                    e.Graphics.DrawString(cityName_ar & " -- " & district_ar, PageFont("arial", 10, FontStyle.Regular), Brushes.Black, rectff_district_ar, sf)
                End If
                If Len(district) > 0 Then
                    e.Graphics.DrawString(cityName & " -- " & district, PageFont("arial", 10, FontStyle.Regular), Brushes.Black, rectf_district, sf)
                End If

                headerY = logo_margin
                rectf_cr_no = New RectangleF(0, headerY, 297, 0)
                ' The CR row is always drawn, even with an empty number. Every labelled row uses
                ' the same grid: English label at 1, colon at 60, centred value, colon at 215, and
                ' the Arabic label ending at 285.
                e.Graphics.DrawString(CR_No, PageFont("arial", 9, FontStyle.Regular), Brushes.Black, rectf_cr_no, sf)
                e.Graphics.DrawString("CR No", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 1, headerY)
                e.Graphics.DrawString("السجل التجاري", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 285, headerY, rtlAlign)
                e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 60, headerY)
                e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 215, headerY)

                ' The VAT row and its 20-unit step appear only when a company tax number exists.
                If Len(vat_no_str) > 0 Then
                    headerY = headerY + 20
                    rect_vat_no = New RectangleF(0, headerY, 297, 0)
                    e.Graphics.DrawString(vat_no_str, PageFont("arial", 10, FontStyle.Regular), Brushes.Black, rect_vat_no, sf)
                    e.Graphics.DrawString("VAT No", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 1, headerY)
                    e.Graphics.DrawString("الرقم الضريبي", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 285, headerY, rtlAlign)
                    e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 60, headerY)
                    e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 215, headerY)
                End If

                ' The totals are read while obj.dt still holds the header row. For example,
                ' sub_total 100 and discount 10 give currentBill_balance 90.
                sub_total = Val(obj.dt.Rows(0)("sub_total").ToString)
                discnt_amt = Val(obj.dt.Rows(0)("discount").ToString)
                currentBill_balance = Val(sub_total - discnt_amt)
                vat_amt = Val(obj.dt.Rows(0)("vat_cgst_amount").ToString)
                ' Format produces text such as "12.50", which is converted back into the Decimal
                ' net_amt.
                net_amt = Format(Val(obj.dt.Rows(0)("net_amt").ToString), "0.00")
            End If

            ''invoice number
            headerY = headerY + 20
            ' The bill number row is drawn whether or not a header row was found. It is printed in
            ' 13-point bold as the most prominent header value.
            rect_invoice_no = New RectangleF(0, headerY, 297, 0)
            e.Graphics.DrawString(VoucherNo, PageFont("arial", 13, FontStyle.Bold), Brushes.Black, rect_invoice_no, sf)
            e.Graphics.DrawString("Bill No", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 1, headerY)
            e.Graphics.DrawString("رقم الفاتوره", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 285, headerY, rtlAlign)
            e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 60, headerY)
            e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 215, headerY)

            ''invoice date
            headerY = headerY + 20
            rectf_invoice_date = New RectangleF(0, headerY, 297, 0)
            e.Graphics.DrawString(invoice_date, PageFont("arial", 9, FontStyle.Regular), Brushes.Black, rectf_invoice_date, sf)
            e.Graphics.DrawString("Date", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 1, headerY)
            e.Graphics.DrawString("تاريخ", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 285, headerY, rtlAlign)
            e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 60, headerY)
            e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 215, headerY)

            'mobile no
            If invoiceprint.MobileNoCompany_status = "Yes" Then
                ' The mobile row reuses the date rectangle variable. It is added only when the
                ' company mobile flag is "Yes".
                headerY = headerY + 20
                rectf_invoice_date = New RectangleF(0, headerY, 297, 0)
                e.Graphics.DrawString(mobile_No, PageFont("arial", 9, FontStyle.Regular), Brushes.Black, rectf_invoice_date, sf)
                e.Graphics.DrawString("Mobile", PageFont("arial", 10, FontStyle.Regular), Brushes.Black, 1, headerY)
                e.Graphics.DrawString("هاتف", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 285, headerY, rtlAlign)
                e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 60, headerY)
                e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 215, headerY)
            End If


            ' No customer block is drawn when the name is the cash account's English or Arabic
            ' text.
            If customerName1 = "Cash A/c" Or customerName1 = "حساب نقدي" Then
            Else
                '  Customer details and Vat No
                headerY = headerY + 20
                ' Names longer than the limit (25 characters in EN, 28 otherwise) are split once.
                ' A 30-character EN name becomes 25 characters, a line break, then the last 5.
                ' marginY1 of 20 pushes the VAT row down.
                e.Graphics.DrawLine(Pens.Black, 5, headerY, 297, headerY)
                Dim custnameLen As Integer
                If language = "EN" Then
                    custnameLen = 25
                Else
                    custnameLen = 28
                End If
                Dim marginY1 As Integer
                If Len(customerName1) >= custnameLen + 1 Then
                    customer_name_wrapped = customerName1.Substring(0, custnameLen) & vbCrLf & customerName1.Substring(custnameLen, customerName1.Length - custnameLen)
                    marginY1 = 20
                Else
                    customer_name_wrapped = customerName1
                    marginY1 = 0
                End If

                customer_name_rect = New RectangleF(0, headerY, 297, 0)
                ' En
                If invoiceprint.Both_headerLabel_status = "Yes" Then
                    ' With both labels on, the name is centred between the English and Arabic
                    ' labels. Otherwise it is drawn right-to-left ending at x 230, just left of
                    ' the Arabic colon at 240.
                    e.Graphics.DrawString("Customer", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 1, headerY)
                    e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 60, headerY)
                    e.Graphics.DrawString(customer_name_wrapped, PageFont("arial", 9, FontStyle.Regular), Brushes.Black, customer_name_rect, sf)
                Else
                    e.Graphics.DrawString(customer_name_wrapped, PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 230, headerY, rtlAlign)
                End If

                e.Graphics.DrawString("زبون", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 285, headerY, rtlAlign)
                e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 240, headerY)

                If Len(customerVat) > 0 Then
                    'en
                    headerY = headerY + (marginY1 + 20)
                    ' The customer VAT row sits 20 units below the name, or 40 when the name was
                    ' split onto two lines.
                    customer_vat_no_rect = New RectangleF(0, headerY, 297, 0)
                    e.Graphics.DrawString(customerVat, PageFont("arial", 9, FontStyle.Regular), Brushes.Black, customer_vat_no_rect, sf)

                    ''''''on account vat no'''''
                    If invoiceprint.Both_headerLabel_status = "Yes" Then
                        e.Graphics.DrawString("Vat No", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 1, headerY)
                        e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 60, headerY)
                    End If
                    e.Graphics.DrawString("الرقم الضريبي", PageFont("arial", 9, FontStyle.Regular), Brushes.Black, 285, headerY, rtlAlign)
                    e.Graphics.DrawString(":", PageFont("arial", 9, FontStyle.Bold), Brushes.Black, 215, headerY)
                End If

            End If

            ' A rule is drawn 20 units below the last header row, and the item header starts from
            ' it.
            yMargin = headerY + 20
            e.Graphics.DrawLine(Pens.Black, 5, yMargin, 297, yMargin)
            Dim itemBrush As Brush = Brushes.Black
            Dim itemFont As Font = ClassInvoiceFontHelper.GetFont("Item Details", CompanyId, BranchId, "Arial", 9, FontStyle.Regular, itemBrush, cmpnyvoucher)
            ' Item rows are at least 15 units tall, or taller when the configured item font needs
            ' more.
            Dim itemRowHeight As Integer = Math.Max(15, CInt(Math.Ceiling(itemFont.GetHeight(e.Graphics))))
            Dim item_name_primary As String = ""
            Dim item_name_primary_wrapped As String = ""
            Dim item_name_secondary As String = ""
            Dim item_name_secondary_wrapped As String = ""
            Dim itemName1 As String = ""
            Dim itemNameAr1 As String = ""
            Dim price As String = ""
            Dim vatAmount As String = ""
            Dim itemTotal As String = ""
            Dim itemdisc As String = ""
            ''transaction header
            yPosition = yMargin
            ' The item cursor continues from the rule that PrintItemHeader returns.
            yPosition = PrintItemHeader(e, yPosition)
            headerY = yPosition
            '---------items table-----------------------------------'

            '' load item
            obj.gettable($"SELECT A.[Id] AS transId, B.[itemId], B.[variation], [item_name_EN] ,[item_name_AR], A.[um],A.[qty],A.[price], A.[item_discount],A.[amount],a.[vat_cgst_rate] ,a.[vat_cgst_amount],[Item_total],a.[exp_date]   ,a.[batch_no] from [{TransactionTableName}] A INNER JOIN item_menu B ON A.itemid =B.itemid   inner join item_master C ON C.id =B.[parrent_item]   WHERE  voucher_no ='{VoucherNo.Replace("'", "''")}' and {GetCompanyBranchFilter("b")}  ORDER BY sl_no ASC")
            ' The item query above replaces obj.dt, joining menu and master items and ordering by
            ' sl_no. From here on, only transaction rows are read from obj.dt.
            If obj.dt.Rows.Count > 0 Then

                For x = 0 To obj.dt.Rows.Count - 1
                    Dim itemName As String = Trim(obj.dt.Rows(x)("item_name_EN").ToString)
                    Dim itemNameAr As String = Trim(obj.dt.Rows(x)("item_name_AR").ToString)

                    ' The variation column is optional. A missing column, DBNull, empty text or
                    ' "0" all mean there is no variation.
                    Dim variation As String = If(obj.dt.Columns.Contains("variation") AndAlso Not IsDBNull(obj.dt.Rows(x)("variation")), Trim(obj.dt.Rows(x)("variation").ToString()), "")
                    itemName1 = itemName
                    itemNameAr1 = itemNameAr

                    ' The variation is appended in brackets unless the name already contains it.
                    ' For example, "Tea" with "Large" becomes "Tea (Large)".
                    If Not String.IsNullOrEmpty(variation) AndAlso variation <> "0" Then
                        If Not itemName.Contains(variation) Then
                            itemName1 = itemName & " (" & variation & ")"
                        End If
                        If Not itemNameAr.Contains(variation) Then
                            itemNameAr1 = itemNameAr & " (" & variation & ")"
                        End If
                    End If

                    ' The primary name follows the session language, and the secondary name is the
                    ' other language. PadRight(1) turns an empty name into a single space.
                    If language = "AR" Then
                        item_name_primary = itemNameAr1.PadRight(1)
                        item_name_secondary = itemName1.PadRight(1)
                    Else
                        item_name_primary = itemName1.PadRight(1)
                        item_name_secondary = itemNameAr1.PadRight(1)
                    End If

                    yPosition = yPosition + 3

                    Dim wrap_extra_height As Integer

                    ''wrap mode
                    If Len(item_name_primary) >= 40 * 2 + 1 Then
                        item_name_primary_wrapped = item_name_primary.Substring(0, 40) & vbCrLf & item_name_primary.Substring(40, 40) & vbCrLf & item_name_primary.Substring(80, item_name_primary.Length - 80)
                        wrap_extra_height = 20
                    ElseIf Len(item_name_primary) >= 40 + 1 Then
                        item_name_primary_wrapped = item_name_primary.Substring(0, 40) & vbCrLf & item_name_primary.Substring(40, item_name_primary.Length - 40)
                        wrap_extra_height = 10
                    Else
                        item_name_primary_wrapped = item_name_primary
                        wrap_extra_height = 0
                    End If

                    ' A DBNull quantity prints as 0. "0.##" drops trailing zeros, so 3 prints "3"
                    ' and 2.5 prints "2.5".
                    Dim qty1 As Single = If(IsDBNull(obj.dt.Rows(x)("qty")), 0, Convert.ToSingle(obj.dt.Rows(x)("qty")))
                    Dim i_qty As String = qty1.ToString("0.##")
                    ' In Format 2 the qty sits on the same line as the start of the name. Only
                    ' line_cuttoff_en decides whether the wrapped name is used.
                    If invoiceFormat = "Format 2" Then
                        Dim item_name_primary_shown As String = If(line_cuttoff_en = "Single Line", item_name_primary, item_name_primary_wrapped)

                        e.Graphics.DrawString(item_name_primary_shown, itemFont, itemBrush, margin_product_name_EN, yPosition, textAlign)
                        e.Graphics.DrawString(i_qty, itemFont, itemBrush, margin_qty, yPosition, rightAlign)
                        yPosition = yPosition + wrap_extra_height + itemRowHeight

                    Else
                        ' In the other formats the name is drawn first and y moves past it. The
                        ' qty and price values therefore land on the row below the name.
                        If line_cuttoff_en = "Single Line" Then
                            e.Graphics.DrawString(item_name_primary, itemFont, itemBrush, margin_product_name_EN, yPosition, textAlign)
                            yPosition = yPosition + itemRowHeight
                        Else
                            e.Graphics.DrawString(item_name_primary_wrapped, itemFont, itemBrush, margin_product_name_EN, yPosition, textAlign)
                            yPosition = yPosition + wrap_extra_height + itemRowHeight
                        End If

                        ' The secondary name is printed only when the flag is "Yes", the names
                        ' differ and the Arabic name is not empty.
                        If invoiceprint.ItemPrintBothName_status = "Yes" Then
                            If itemName1 <> itemNameAr1 Then
                                If itemNameAr1 <> "" Then

                                    ' For the secondary name, both length ranges split once at 40
                                    ' characters. Anything past the first 40 goes on the second
                                    ' line, and the extra heights are 30 or 20.
                                    If Len(item_name_secondary) >= 40 * 2 + 1 Then
                                        item_name_secondary_wrapped = item_name_secondary.Substring(0, 40) & vbCrLf & item_name_secondary.Substring(40, item_name_secondary.Length - 40)
                                        wrap_extra_height = 30
                                    ElseIf Len(item_name_secondary) >= 40 + 1 Then
                                        item_name_secondary_wrapped = item_name_secondary.Substring(0, 40) & vbCrLf & item_name_secondary.Substring(40, item_name_secondary.Length - 40)
                                        wrap_extra_height = 20
                                    Else
                                        item_name_secondary_wrapped = item_name_secondary
                                        wrap_extra_height = 0
                                    End If


                                    ''line cutoff
                                    If line_cuttoff_ar = "Single Line" Then
                                        ' line_cuttoff_ar, not the English setting, decides
                                        ' whether the secondary name is printed on one line or
                                        ' wrapped.
                                        e.Graphics.DrawString(item_name_secondary, itemFont, itemBrush, margin_product_name_EN, yPosition, textAlign)
                                        yPosition = yPosition + itemRowHeight
                                    Else
                                        e.Graphics.DrawString(item_name_secondary_wrapped, itemFont, itemBrush, margin_product_name_EN, yPosition, textAlign)
                                        yPosition = yPosition + wrap_extra_height + itemRowHeight
                                    End If

                                End If
                            End If
                        End If
                        e.Graphics.DrawString(i_qty, itemFont, itemBrush, margin_qty, yPosition, rightAlign)
                        If invoiceFormat = "Format 1" Then
                            ' The difference between the price and its 2-decimal rounding decides
                            ' the precision. 12.5 gives 0, so "12.50" is printed. 12.345 does not
                            ' give 0, so "12.345" is printed.
                            Dim val1 As Decimal = obj.dt.Rows(x)("price").ToString - Format(Val(obj.dt.Rows(x)("price").ToString), "0.00")
                            If val1 = 0 Then
                                price = Format(Val(obj.dt.Rows(x)("price").ToString), "0.00").PadRight(10)
                            Else
                                price = Format(Val(obj.dt.Rows(x)("price").ToString), "0.000").PadRight(10)
                            End If
                            ' The amounts are formatted to two decimals and padded with trailing
                            ' spaces before being drawn right-aligned at their column edges.
                            vatAmount = Format(Val(obj.dt.Rows(x)("vat_cgst_amount").ToString), "0.00").PadRight(10)
                            itemdisc = Format(Val(obj.dt.Rows(x)("item_discount").ToString), "0.00").PadRight(10)
                            itemTotal = Format(Val(obj.dt.Rows(x)("Item_total").ToString), "0.00").PadRight(13)

                            Dim i_price As Decimal

                            ' With price-with-tax on, the shown price is the line total divided by
                            ' the quantity, so a total of 23.00 for qty 2 shows 11.50.
                            If invoiceprint.pricewithTax_status = "Yes" Then
                                i_price = Format(Val(itemTotal / i_qty), "0.00").PadRight(10)
                            Else
                                i_price = price
                            End If

                            e.Graphics.DrawString(i_price, itemFont, itemBrush, margin_price, yPosition, rightAlign)
                            ' The flag checks match the ones LoadTransactionHeadercolumnPosition
                            ' used, so each drawn value lands on a margin that was set for it.
                            If invoiceprint.TaxColumn_status = "Yes" And invoiceprint.DiscountColumn_status = "Yes" Then
                                e.Graphics.DrawString(itemdisc, itemFont, itemBrush, margin_item_discount, yPosition, rightAlign)
                                e.Graphics.DrawString(vatAmount, itemFont, itemBrush, margin_taxAmount, yPosition, rightAlign)
                            ElseIf invoiceprint.DiscountColumn_status = "Yes" Then
                                e.Graphics.DrawString(itemdisc, itemFont, itemBrush, margin_item_discount, yPosition, rightAlign)

                            ElseIf invoiceprint.TaxColumn_status = "Yes" Then

                                e.Graphics.DrawString(vatAmount, itemFont, itemBrush, margin_taxAmount, yPosition, rightAlign)
                            End If

                            e.Graphics.DrawString(itemTotal, itemFont, itemBrush, margin_itemTotal, yPosition, rightAlign)
                        End If

                        ' This step moves y below the qty and amounts row before any modifiers are
                        ' listed.
                        yPosition = yPosition + itemRowHeight
                    End If

                    '' Print modifiers if applicable
                    Dim transID As Integer = 0
                    ' A missing transId leaves transID at 0, which skips the modifier lookup.
                    If Not IsDBNull(obj.dt.Rows(x)("transId")) Then
                        transID = Convert.ToInt32(obj.dt.Rows(x)("transId"))
                    End If

                    If transID > 0 Then
                        ' A separate Class1 is used so that the modifier query does not overwrite
                        ' obj.dt while the item loop is still reading from it.
                        Dim mod_obj As New Class1
                        mod_obj.gettable($"SELECT M.modifier_name, T.price
                              FROM [{modifierTableName}] AS T
                              INNER JOIN [Item_modifier_master] AS M
                                  ON T.modifier = M.id
                              WHERE T.transactionId = {transID}
                                AND {GetCompanyBranchFilter("T")}")

                        If mod_obj.dt.Rows.Count > 0 Then
                            Dim modMargin As Integer
                            ' Modifiers are indented 10 units inward from the name margin: x 15
                            ' for EN, or 275 right-aligned for AR.
                            If language = "AR" Then modMargin = margin_product_name_EN - 10 Else modMargin = margin_product_name_EN + 10

                            For m = 0 To mod_obj.dt.Rows.Count - 1
                                ' Each modifier gets its own row, prefixed with "+ ", in the item
                                ' font.
                                Dim modifierName As String = mod_obj.dt.Rows(m)("modifier_name").ToString.Trim()
                                Dim modifierLine As String = "+ " & modifierName
                                e.Graphics.DrawString(modifierLine, itemFont, itemBrush, modMargin, yPosition, textAlign)

                                yPosition = yPosition + itemRowHeight
                            Next

                        End If
                    End If

                    ''Item dotted lines
                    yPosition = yPosition + 3
                    ' A dashed rule 3 units below each item separates it from the next. The pen is
                    ' created and disposed once per item.
                    Dim pen1 As New Pen(Color.Black, 1)
                    pen1.DashStyle = Drawing2D.DashStyle.Dash
                    e.Graphics.DrawLine(pen1, 5, yPosition, 297, yPosition)
                    pen1.Dispose()
                Next
            End If


            'KOT NO
            e.Graphics.DrawLine(Pens.Black, 5, yPosition, 297, yPosition)
            ' The footer starts with a solid rule, then the salesman label and the user name from
            ' the header row, stepping down 10 units each.
            yPosition = yPosition + 10
            e.Graphics.DrawString("Sales Man / موظف المبيعات", PageFont("arial", 8, FontStyle.Regular), Brushes.Black, 160, yPosition)
            yPosition = yPosition + 10
            e.Graphics.DrawString(user, PageFont("arial", 8, FontStyle.Regular), Brushes.Black, 175, yPosition)

            yPosition = yPosition + 10
            ' The token is printed in 26-point type, so the next line is placed 40 units lower to
            ' clear it.
            e.Graphics.DrawString(tokenNo, PageFont("arial", 26, FontStyle.Regular), Brushes.Black, 175, yPosition)
            yPosition = yPosition + 40
            e.Graphics.DrawString(serveType, PageFont("arial", 12, FontStyle.Bold), Brushes.Black, 175, yPosition)

            If Val(TableNo) > 0 Then
                yPosition = yPosition + 20
                e.Graphics.DrawString(TableNo & "   " & "الطاولة", PageFont("arial", 14, FontStyle.Regular), Brushes.Black, 175, yPosition)
            End If

        Catch ex As Exception
            ' Any failure, including a bad CompanyId or a database error, ends the drawing and
            ' shows the source and message of the exception.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        Finally
            For Each pf As Font In pageFonts
                pf.Dispose()
            Next
            pageFonts.Clear()
        End Try
    End Sub
End Class
