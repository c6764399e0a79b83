' Prints one accounting voucher in either of two layouts: a wide bilingual page or a narrow
' thermal receipt. Both public entry points take the print event, the parent voucher kind and the
' voucher number, and store them in fields. They then resolve the voucher table with
' tableName_fetch and fill the voucher fields through LoadInvoiceData before any drawing. The page
' layout draws a border, a shared header, a centred title and the detail rows, passing a running y
' coordinate by reference from section to section. The thermal layout draws everything inline
' against its own 285-pixel width and disposes its fonts at the end. Both spell the amount in
' English words with ConvertAmountToSaudiWords.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Math

Public Class VoucherReceiptPrint
    'Class Declarations
    Dim obj As New Class1
    Dim arabicCulture As New CultureInfo("ar-SA") ' Arabic (Saudi Arabia)
    Dim arabicDigits As String = "٠١٢٣٤٥٦٧٨٩" ' Arabic-Indic Digits
    Dim itemheaderfont As Font = New Font("Arial", 9, FontStyle.Bold)
    Dim itemfont As Font = New Font("Arial", 8, FontStyle.Regular)
    Dim footerfont As New Font("Arial", 8, FontStyle.Italic)
    Dim summaryFont As New Font("Arial", 10, FontStyle.Bold)
    Dim summaryNetFont As New Font("Arial", 11, FontStyle.Bold)
    Dim smallFont As New Font("Arial", 10, FontStyle.Regular)
    Dim wordsFont As New Font("Arial", 9, FontStyle.Regular)
    Dim descriptionfont As New Font("Arial", 7, FontStyle.Regular)
    Dim boldFont As New Font("Arial", 14, FontStyle.Bold)
    Dim arabicFont As New Font("Arial", 16, FontStyle.Bold)
    Dim brush As New SolidBrush(Color.Black)
    ''' <summary>
    ''' The page-layout methods also hard-code 790 when centring text, so changing this width alone
    ''' leaves those calculations on the old value. PrintThermalReceipt declares a local of the same
    ''' name set to 285, which hides this constant inside that method.
    ''' </summary>
    Const pageWidth As Integer = 790 ' Page width (adjust as needed)
    ''' <summary>
    ''' Used only as the height of the page border drawn in PrintInvoice, which starts at y =
    ''' margin.
    ''' </summary>
    Private pageHeight As Integer = 500 ' Fixed page height
    ''' <summary>
    ''' Inset for the page border, and the left x of labels, boxes and rule lines in the page
    ''' layout; the border spans x 10 to 780.
    ''' </summary>
    Private margin As Integer = 10 ' Margin
    Dim voucher_no As String
    Dim transactionData As DataTable
    Dim transactionArabicData As DataTable

    'Variable Declarations
    Const headergap As Integer = 20 ' Gap to maintain after header
    ''' <summary>
    ''' PrintInvoice sets Far alignment on this format. Drawing at a point with it makes the text
    ''' end at that x, which is how the Arabic labels and names line up on their right edge.
    ''' </summary>
    Dim rightAlign As New StringFormat()
    Dim stringFormat As New StringFormat()
    ''' <summary>
    ''' Filled by LoadInvoiceData, which resets it to Nothing before each load.
    ''' </summary>
    Dim dateValue As Date
    Dim timeValue As TimeSpan
    Dim labelX As Integer = margin
    Dim printed As Boolean = False
    Dim pen As New Pen(Color.Black, 1)
    Dim lineStartX As Integer = margin
    Dim lineEndX As Integer = pageWidth - margin

    'Pagination Declarations
    Dim currentPage As Integer = 1

    'Column Header Variables
    Private ParentVoucher As String
    Private language As String
    Private InvoiceTableName As String
    ''' <summary>
    ''' The payment-type pair holds the opposite ledger's names, which both layouts print as the
    ''' cash or bank account.
    ''' </summary>
    Private paymenttype_en As String
    Private paymenttype_ar As String
    ''' <summary>
    ''' Rounded to two decimals in LoadInvoiceData; which amount column feeds it depends on
    ''' ParentVoucher.
    ''' </summary>
    Private amount As Decimal
    Private UserName As String
    Private voucherType As String
    Private LedgerNameEn As String
    Private LedgerNameAr As String
    Private narration As String

    'Class Methods Start

    'Methods

    Private Sub VoucherReceiptPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Maps ParentVoucher to the table that holds that kind of voucher. ParentVoucher must be set
    ''' first, and LoadInvoiceData needs the result because the table name is spliced into its
    ''' query.
    ''' </summary>
    Private Sub tableName_fetch()
        Dim classTable As New ClassTableNameData()
        classTable.AccountsTableName(ParentVoucher)
        InvoiceTableName = classTable.AccountVoucherTableName
    End Sub

    Private Sub LoadInvoiceData()


        ' Joins the voucher row to the ledger table twice, once for its own ledger and once for
        ' the opposite ledger, and also to the voucher type master. LEFT joins keep the row when
        ' an id has no match and leave those names empty. total_amount falls back to debit_amount
        ' when total is NULL. Quotes in the voucher number are doubled so the value stays inside
        ' one string literal.
        Dim query As String = $"
                    SELECT 
                        A.[voucher_no], 
                        A.[date], 
                        A.[time], 
                        B.[ledger_name] AS ledger_name, 
                        B.[ledger_name_ar] AS ledger_name_ar, 
                        C.[ledger_name] AS opposit_ledger_name, 
                        C.[ledger_name_ar] AS opposit_ledger_name_ar, 
                        A.[debit_amount], 
                        A.[credit_amount], 
                        ISNULL(A.[total], A.[debit_amount]) AS total_amount,
                        A.[narration], 
                        D.[voucher_name], 
                        D.[voucher_name_ar] 
                    FROM [{InvoiceTableName}] A
                    LEFT OUTER JOIN [account_ledger] B ON A.ledger_name = B.id
                    LEFT OUTER JOIN [account_ledger] C ON A.opposit_ledger_name = C.id
                    LEFT OUTER JOIN [voucher_type_master] D ON A.voucher_type = D.id
                    WHERE A.[voucher_no] = '{Replace(voucher_no, "'", "''")}'"

        Dim whereConditions As New List(Of String)

        ' Keeps one side of the entries under this voucher number: payments keep debit rows,
        ' receipts keep credit rows, and every other kind keeps debit rows.
        If ParentVoucher = "Payment" Then
            whereConditions.Add("A.[debit_amount] > 0")
        ElseIf ParentVoucher = "Receipt" Then
            whereConditions.Add("A.[credit_amount] > 0")
        Else
            whereConditions.Add("A.[debit_amount] > 0")
        End If

        If whereConditions.Count > 0 Then
            query &= " AND " & String.Join(" AND ", whereConditions)
        End If


        ' gettable runs the query and leaves its rows in obj.dt. Only row 0 is read below, so when
        ' several rows match, the first one is printed.
        obj.gettable(query)

        ' With no matching row, every voucher field is cleared to an empty value.
        voucherType = ""
        dateValue = Nothing
        timeValue = TimeSpan.Zero
        LedgerNameEn = ""
        LedgerNameAr = ""
        paymenttype_en = ""
        paymenttype_ar = ""
        narration = ""
        amount = 0
        If obj.dt.Rows.Count > 0 Then
            ' The title is the English type name, a slash, then the Arabic type name.
            voucherType = obj.dt.Rows(0)("voucher_name") & " / " & obj.dt.Rows(0)("voucher_name_ar")
            dateValue = Convert.ToDateTime(obj.dt.Rows(0)("date").ToString())
            timeValue = TimeSpan.Parse(obj.dt.Rows(0)("time").ToString())

            ' These reads go by position in the SELECT list: 3 and 4 are the voucher's own ledger
            ' names, and 5 and 6 are the opposite ledger's names, which become the payment-mode
            ' text.
            LedgerNameEn = obj.dt.Rows(0)(3).ToString()
            LedgerNameAr = obj.dt.Rows(0)(4).ToString()
            paymenttype_en = obj.dt.Rows(0)(5).ToString()
            paymenttype_ar = obj.dt.Rows(0)(6).ToString()

            narration = obj.dt.Rows(0)("narration").ToString

            ' Expenses prefer total_amount when it is positive. Example: total NULL and debit 200
            ' gives total_amount 200, so the amount is 200. Total 0 and debit 150 fails the > 0
            ' test, so debit 150 is used.
            If ParentVoucher = "Expenses" Then
                If obj.dt.Columns.Contains("total_amount") AndAlso Val(obj.dt.Rows(0)("total_amount")) > 0 Then
                    amount = Math.Round(Convert.ToDecimal(obj.dt.Rows(0)("total_amount")), 2)
                Else
                    amount = Math.Round(Convert.ToDecimal(obj.dt.Rows(0)("debit_amount")), 2)
                End If

            ElseIf ParentVoucher = "Payment" Then

                amount = Math.Round(Convert.ToDecimal(obj.dt.Rows(0)("debit_amount")), 2)

            ElseIf ParentVoucher = "Receipt" Then

                amount = Math.Round(Convert.ToDecimal(obj.dt.Rows(0)("credit_amount")), 2)

            Else
                amount = Math.Round(Convert.ToDecimal(obj.dt.Rows(0)("debit_amount")), 2)
            End If


        End If

    End Sub

    ''' <summary>
    ''' Entry point for the wide layout, called once per PrintPage event. The order matters: the
    ''' fields must be set before tableName_fetch and LoadInvoiceData, and the load must finish
    ''' before drawing because the drawing methods only read fields. y starts at 10 and is handed to
    ''' each section in turn.
    ''' </summary>
    Public Sub PrintInvoice(e As PrintPageEventArgs, Parent_Voucher As String, VoucherNo As String)

        'Selecting and Assigning Language
        rightAlign.Alignment = StringAlignment.Far
        voucher_no = VoucherNo
        ParentVoucher = Parent_Voucher
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        Dim y As Integer = 10

        'Table Name Fetch
        tableName_fetch()

        'Load Data
        LoadInvoiceData()

        ' Draw page border
        e.Graphics.DrawRectangle(Pens.Black, margin, margin, pageWidth - (margin * 2), pageHeight)

        ''Call Header
        Dim Header As New ClassPageHeader()
        Header.PrintHeader(e, y)

        ' ' Call PageSubHeader
        PageSubHeader(e, y)

        ' Print additional details
        PrintDetails(e, y)


    End Sub

    ''' <summary>
    ''' Draws the voucher title centred across 790 px, one gap above the incoming y, then moves y
    ''' down by the gap. Example: a title 190 px wide starts at (790 - 190) / 2 = 300; the Single
    ''' result is rounded when it is stored in the Integer.
    ''' </summary>
    Private Sub PageSubHeader(e As PrintPageEventArgs, ByRef y As Integer)

        ' Center and display invoice type
        Dim textSize As SizeF = e.Graphics.MeasureString(voucherType, smallFont)
        Dim xPosition As Integer = (790 - textSize.Width) / 2
        e.Graphics.DrawString(voucherType, smallFont, brush, xPosition, y - headergap)

        ' Adjust y-coordinate for subsequent headers to maintain the gap
        y += headergap

    End Sub

    ''' <summary>
    ''' Lays out the body in rows 40 px apart. The first row holds the voucher number and date
    ''' boxes, with the amount box under the date box. Then come received-from, amount in words,
    ''' cash/bank account, narration, and the footer of captions in two languages. English labels
    ''' sit at the left margin, and Arabic labels end near the right edge through RightAlignText.
    ''' </summary>
    Private Sub PrintDetails(e As PrintPageEventArgs, ByRef y As Integer)

        e.Graphics.DrawLine(pen, margin, y, pageWidth - margin, y)

        Dim boxWidth As Integer = 250
        Dim boxHeight As Integer = 30
        Dim boxX As Integer = margin

        e.Graphics.DrawRectangle(Pens.Black, boxX, y, boxWidth, boxHeight)
        e.Graphics.DrawString("Voucher No :", smallFont, brush, boxX, y + 5)
        ' The Arabic label ends at the box's right edge, x = 10 + 250 = 260, because of the Far
        ' alignment.
        e.Graphics.DrawString(": رقم القسيمة", smallFont, brush, boxX + boxWidth, y + 5, rightAlign)

        ' The value starts at the middle of the first box: 10 + 250 / 2 = 135.
        Dim invoiceNoX As Integer = boxX + (boxWidth / 2)
        e.Graphics.DrawString(voucher_no, smallFont, brush, invoiceNoX, y + 5)

        ' The second box sits against the right margin: 790 - 10 - 250 = 530.
        boxX = pageWidth - margin - boxWidth

        ' The time shows the TimeSpan's hours and minutes; the colon is escaped because TimeSpan
        ' custom formats require it.
        Dim dateTimeValue As String = ClassFormControls.FormatDisplayDate(dateValue) & " : " & timeValue.ToString("hh\:mm")
        e.Graphics.DrawRectangle(Pens.Black, boxX, y, boxWidth, boxHeight)
        e.Graphics.DrawString("Date :", smallFont, brush, boxX, y + 5)
        RightAlignText(e, ": تاريخ", y + 5, smallFont)

        ' The date value starts 65 px left of the box's centre, 530 + 125 - 65 = 590, to leave
        ' room for the longer date-and-time text.
        Dim dateX As Integer = boxX + (boxWidth / 2) - 65
        e.Graphics.DrawString(dateTimeValue, smallFont, brush, dateX, y + 5)

        y += 40

        ' The amount box reuses the right-hand x one row lower, under the date box.
        boxX = pageWidth - margin - boxWidth
        e.Graphics.DrawRectangle(Pens.Black, boxX, y, boxWidth, boxHeight)
        e.Graphics.DrawString("Amount :", smallFont, brush, boxX, y + 5)
        RightAlignText(e, ": مبلغ", y + 5, smallFont)

        Dim amountX As Integer = boxX + (boxWidth / 2) - 65
        ' The Decimal is joined with its default text, so there is no thousands grouping, unlike
        ' the N2 formatting in the thermal layout.
        e.Graphics.DrawString(amount & "  SR ", smallFont, brush, amountX, y + 5)

        y += 40


        '----------------------------
        ' Received Section
        '----------------------------

        e.Graphics.DrawString("Received From :", smallFont, brush, margin, y)
        RightAlignText(e, ":  تم الاستلام من", y, smallFont)

        ' Both branches use the same two positions: English starting at margin + 150 and Arabic
        ' ending at x = 640. When the two names are equal, only one is drawn, and the language
        ' picks which side it appears on.
        If language = "AR" Then
            If LedgerNameEn <> LedgerNameAr Then
                e.Graphics.DrawString(LedgerNameEn, smallFont, brush, margin + 150, y)
            End If
            e.Graphics.DrawString(LedgerNameAr, smallFont, brush, 640, y, rightAlign)
        Else 'en 
            e.Graphics.DrawString(LedgerNameEn, smallFont, brush, margin + 150, y)
            If LedgerNameEn <> LedgerNameAr Then
                e.Graphics.DrawString(LedgerNameAr, smallFont, brush, 640, y, rightAlign)
            End If
        End If

        y += 40

        '----------------------------
        ' Amount in Words
        '----------------------------

        e.Graphics.DrawString("Amount In Words :", smallFont, brush, margin, y)
        RightAlignText(e, ": المبلغ بالكلمات", y, smallFont)

        ' Print As Words
        Dim saudiWordsAmount As String = ConvertAmountToSaudiWords(amount)
        ' The words are centred with the same (790 - width) / 2 rule as the title, on one line
        ' with no wrapping.
        Dim asWordsSize As SizeF = e.Graphics.MeasureString(saudiWordsAmount, smallFont)
        Dim asWordsPositionX As Integer = (790 - asWordsSize.Width) / 2
        e.Graphics.DrawString(saudiWordsAmount, smallFont, brush, asWordsPositionX, y)

        y += 40

        '----------------------------
        ' Payment Mode
        '----------------------------

        e.Graphics.DrawString("by Cash/Bank :", smallFont, brush, margin, y)
        RightAlignText(e, ":  عن طريق النقد/البنك", y, smallFont)

        ' Opposite-ledger names use the same positions as the received-from names, but both are
        ' always drawn, even when they are equal or empty.
        e.Graphics.DrawString(paymenttype_en, smallFont, brush, margin + 150, y)
        e.Graphics.DrawString(paymenttype_ar, smallFont, brush, 640, y, rightAlign)

        y += 40

        '----------------------------
        ' Narration Details
        '----------------------------

        e.Graphics.DrawString("Being :", smallFont, brush, margin, y)
        RightAlignText(e, ": وصف", y, smallFont)

        ' Center and display name as words
        Dim narrationSize As SizeF = e.Graphics.MeasureString(narration, smallFont)
        ' The narration is centred on a single line; nothing limits its width.
        Dim narrationpositionx As Integer = (790 - narrationSize.Width) / 2
        e.Graphics.DrawString(narration, smallFont, brush, narrationpositionx, y)

        y += 40

        '----------------------------
        ' Footer Section
        '----------------------------

        e.Graphics.DrawLine(pen, margin, y, pageWidth - margin, y)

        ' Three captions share each footer row: prepared-by at x = 70, authorized-by centred, and
        ' receiver's signature ending at x = 720.
        Dim footerText As Object = "Authorized By"

        e.Graphics.DrawString("Prepared By", smallFont, brush, 70, y)

        e.Graphics.DrawString("Receiver's Signature", smallFont, brush, 720, y, rightAlign)

        ' To Apply for Both English & Arabic Title
        ' Center and display name as words
        Dim footerTextSize As SizeF = e.Graphics.MeasureString(footerText, smallFont)
        Dim footerTextPositionX As Integer = (790 - footerTextSize.Width) / 2
        e.Graphics.DrawString(footerText, smallFont, brush, footerTextPositionX, y)

        ' The Arabic captions go 20 px lower, in the same three positions.
        y += 20

        'Arabic Footer
        e.Graphics.DrawString("تم الإعداد بواسطة", smallFont, brush, 70, y)

        e.Graphics.DrawString("توقيع المستلم", smallFont, brush, 720, y, rightAlign)

        Dim footerTextAr As Object = "تمت الموافقة بواسطة"


        ' To Apply for Both English & Arabic Title
        ' Center and display name as words
        Dim footerTextSizeAr As SizeF = e.Graphics.MeasureString(footerTextAr, smallFont)
        Dim footerTextPositionXAr As Integer = (790 - footerTextSizeAr.Width) / 2
        e.Graphics.DrawString(footerTextAr, smallFont, brush, footerTextPositionXAr, y)


    End Sub

    ''' <summary>
    ''' Splits the amount into whole riyals and halalas and spells each one. Example: 1250.5 gives
    ''' 1250 riyals and Round(0.5 * 100) = 50 halalas, so the result is "One Thousand Two Hundred
    ''' And Fifty Riyal And Fifty Halala Only" after ProperCase. A whole amount ends in "Riyal
    ''' Only".
    ''' </summary>
    Function ConvertAmountToSaudiWords(amount As Decimal) As String
        Dim riyals As Integer = Convert.ToInt32(Math.Floor(amount))
        ' The fraction times 100 gives halalas; amounts from LoadInvoiceData already have two
        ' decimals, so the product is a whole number before Round.
        Dim halalas As Integer = Convert.ToInt32(Math.Round((amount - riyals) * 100))

        Dim riyalText As String = ConvertNumberToWords(riyals)
        Dim halalaText As String

        If halalas > 0 Then
            halalaText = ConvertNumberToWords(halalas)
            riyalText += " Riyal and " & halalaText & " Halala Only"
        Else
            riyalText += " Riyal Only"
        End If

        Return ProperCase(riyalText)
    End Function

    ''' <summary>
    ''' Recursive spelling that covers 0 to 999,999,999; for larger values no branch matches and the
    ''' result is empty. Example: 1,234,567 gives "One" + " Million", then 234 gives "Two Hundred
    ''' and Thirty-Four" + " Thousand", then 567 gives "Five Hundred and Sixty-Seven".
    ''' </summary>
    Private Function ConvertNumberToWords(number As Integer) As String
        Dim unitsMap As String() = {"Zero", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten", "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
        Dim tensMap As String() = {"Zero", "Ten", "Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety"}

        Dim words As String = ""

        ' Values under 20 come straight from the units table, including "Zero" for 0.
        If number < 20 Then
            words = unitsMap(number)
        ElseIf number < 100 Then
            ' The tens word comes from the integer quotient, and the units word is added after a
            ' hyphen only when it is non-zero, so 40 gives "Forty" and 47 gives "Forty-Seven".
            words = tensMap(number \ 10)
            If (number Mod 10) > 0 Then
                words += "-" & unitsMap(number Mod 10)
            End If
        ElseIf number < 1000 Then
            ' The hundreds digit is spelled from the units table, and any remainder under 100
            ' recurses after " and ".
            words = unitsMap(number \ 100) & " Hundred"
            If (number Mod 100) > 0 Then
                words += " and " & ConvertNumberToWords(number Mod 100)
            End If
        ElseIf number < 1000000 Then
            words = ConvertNumberToWords(number \ 1000) & " Thousand"
            If (number Mod 1000) > 0 Then
                words += " " & ConvertNumberToWords(number Mod 1000)
            End If
        ElseIf number < 1000000000 Then
            words = ConvertNumberToWords(number \ 1000000) & " Million"
            If (number Mod 1000000) > 0 Then
                words += " " & ConvertNumberToWords(number Mod 1000000)
            End If
        End If

        Return words
    End Function

    ''' <summary>
    ''' The string is lower-cased first because ToTitleCase leaves words that are entirely upper
    ''' case unchanged. Each word then gets a capital, so "and" becomes "And"; the current culture's
    ''' casing rules apply.
    ''' </summary>
    Private Function ProperCase(ByVal input As String) As String
        Return CultureInfo.CurrentCulture.TextInfo.ToTitleCase(input.ToLower())
    End Function

    ''' <summary>
    ''' Right-aligns by measuring the text: it ends at x = 790 - 13 = 777, 3 px inside the border's
    ''' right edge at 780. Example: text 60 px wide starts at 717.
    ''' </summary>
    Private Sub RightAlignText(e As PrintPageEventArgs, text As String, yPos As Integer, font As Font)
        Dim textSize As SizeF = e.Graphics.MeasureString(text, font)
        Dim xPos As Integer = 790 - textSize.Width - 13
        e.Graphics.DrawString(text, font, brush, xPos, yPos)
    End Sub

    ' ============================================================================
    ' RECEIPT PRINT METHOD
    ' ============================================================================
    Public Sub PrintThermalReceipt(e As PrintPageEventArgs, Parent_Voucher As String, VoucherNo As String)

        ' ---------------------------------------------------------------------
        '  SETUP
        ' ---------------------------------------------------------------------
        voucher_no = VoucherNo
        ' The thermal entry point follows the same setup order as PrintInvoice: fields first, then
        ' tableName_fetch, then LoadInvoiceData.
        ParentVoucher = Parent_Voucher
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        tableName_fetch()

        LoadInvoiceData()

        Dim companyDetails As New ClassCompanyDetails()
        ' Company details are loaded for the company id held in the shared session data, converted
        ' with Val.
        companyDetails.Load(Val(Class_sharedData.company_id))

        ' --- Page ---
        Dim y As Integer = 10
        ' This local hides the 790 class constant, so every pageWidth below means 285.
        Dim pageWidth As Integer = 285   ' printable width for 80mm thermal

        ' --- String formats ---
        ' NoClip: under Mono the print graphics places text in points but clips it to its layout
        ' box in hundredths of an inch, which cuts boxed text away.
        Dim sfCenter As New StringFormat() With {.Alignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoClip}
        Dim sfLeft As New StringFormat() With {.Alignment = StringAlignment.Near, .FormatFlags = StringFormatFlags.NoClip}
        Dim sfRight As New StringFormat() With {.Alignment = StringAlignment.Far, .FormatFlags = StringFormatFlags.NoClip}

        ' --- Pen & Fonts ---
        Dim borderPen As New Pen(Color.Black, 1)
        Dim fontBold As New Font("Arial", 11, FontStyle.Bold)
        Dim fontCompanySmall As New Font("Arial", 9.5F, FontStyle.Bold)
        Dim fontTitle As New Font("Arial", 10.5F, FontStyle.Bold)
        Dim fontNormal As New Font("Arial", 8, FontStyle.Regular)
        Dim fontSmallBold As New Font("Arial", 8, FontStyle.Bold)
        Dim fontValue As New Font("Arial", 10.5F, FontStyle.Bold)
        Dim fontBigValue As New Font("Arial", 12, FontStyle.Bold)
        Dim fontSmallNormal As New Font("Arial", 7.5F, FontStyle.Regular)
        Dim fontSmallItalic As New Font("Arial", 7.5F, FontStyle.Bold)

        Dim rectF As RectangleF
        Dim s As String

        ' ---------------------------------------------------------------------
        '  1. COMPANY HEADER
        ' ---------------------------------------------------------------------
        If companyDetails.Logo IsNot Nothing Then
            ' The logo is centred with integer division, (285 - 80) \ 2 = 102. A logo that fails
            ' to draw is skipped without moving y, so the following text moves up into its place.
            Try
                Dim logoWidth = 80
                Dim logoHeight = 55
                Dim logoX As Integer = (pageWidth - logoWidth) \ 2
                e.Graphics.DrawImage(companyDetails.Logo, logoX, y, logoWidth, logoHeight)
                y += logoHeight + 5
            Catch

            End Try
        End If

        If Not String.IsNullOrEmpty(companyDetails.CompanyNameAR) Then
            ' A zero height leaves the layout box unbounded downward, so only the 285 width
            ' governs centring and wrapping.
            rectF = New RectangleF(0, y, pageWidth, 0)
            e.Graphics.DrawString(companyDetails.CompanyNameAR, fontBold, Brushes.Black, rectF, sfCenter)
            y += 20
        End If

        If Not String.IsNullOrEmpty(companyDetails.CompanyNameEN) Then
            rectF = New RectangleF(0, y, pageWidth, 0)
            e.Graphics.DrawString(companyDetails.CompanyNameEN, fontCompanySmall, Brushes.Black, rectF, sfCenter)
            y += 18
        End If

        ' Only one general line is printed: the Arabic one when it is present, otherwise the
        ' English one.
        If Not String.IsNullOrEmpty(companyDetails.GeneralAR) Then
            rectF = New RectangleF(0, y, pageWidth, 0)
            e.Graphics.DrawString(companyDetails.GeneralAR, fontNormal, Brushes.Black, rectF, sfCenter)
            y += 15
        ElseIf Not String.IsNullOrEmpty(companyDetails.GeneralEN) Then
            rectF = New RectangleF(0, y, pageWidth, 0)
            e.Graphics.DrawString(companyDetails.GeneralEN, fontNormal, Brushes.Black, rectF, sfCenter)
            y += 15
        End If

        ' VAT Number
        If Not String.IsNullOrEmpty(companyDetails.TaxNo) Then
            ' Each ID row draws three strings on one line: the value centred across the full
            ' width, the English label from x = 5, and the Arabic label right-aligned within x 5
            ' to 280.
            rectF = New RectangleF(0, y, pageWidth, 16)
            e.Graphics.DrawString(companyDetails.TaxNo, fontSmallBold, Brushes.Black, rectF, sfCenter)
            e.Graphics.DrawString("VAT No :", fontSmallItalic, Brushes.Black, 5, y)
            e.Graphics.DrawString("الرقم الضريبي :", fontSmallItalic, Brushes.Black, New RectangleF(5, y, pageWidth - 10, 16), sfRight)
            y += 16
        End If

        ' CR Number
        If Not String.IsNullOrEmpty(companyDetails.CRNo) Then
            rectF = New RectangleF(0, y, pageWidth, 16)
            e.Graphics.DrawString(companyDetails.CRNo, fontNormal, Brushes.Black, rectF, sfCenter)
            e.Graphics.DrawString("C.R. No :", fontSmallNormal, Brushes.Black, 5, y)
            e.Graphics.DrawString("السجل التجاري :", fontSmallNormal, Brushes.Black, New RectangleF(5, y, pageWidth - 10, 16), sfRight)
            y += 15
        End If

        ' Phone
        If Not String.IsNullOrEmpty(companyDetails.MobileNo) OrElse Not String.IsNullOrEmpty(companyDetails.LandLineNo) Then
            ' The mobile number is preferred; the landline is printed only when the mobile is
            ' empty.
            Dim phone As String = If(Not String.IsNullOrEmpty(companyDetails.MobileNo), companyDetails.MobileNo, companyDetails.LandLineNo)
            rectF = New RectangleF(0, y, pageWidth, 16)
            e.Graphics.DrawString(phone, fontNormal, Brushes.Black, rectF, sfCenter)
            e.Graphics.DrawString("Tel :", fontSmallNormal, Brushes.Black, 5, y)
            e.Graphics.DrawString("الهاتف :", fontSmallNormal, Brushes.Black, New RectangleF(5, y, pageWidth - 10, 16), sfRight)
            y += 15
        End If

        ' Each rule line has 4 px of space above it and 6 px below, and runs from x = 5 to 280.
        y += 4
        e.Graphics.DrawLine(borderPen, 5, y, pageWidth - 5, y)
        y += 6

        ' ---------------------------------------------------------------------
        '  2. VOUCHER TYPE / TITLE
        ' ---------------------------------------------------------------------
        Dim typeStr As String = ""
        ' The five known kinds get fixed bilingual titles. Any other kind uses the type name
        ' loaded from the database, or the raw ParentVoucher when no voucher row was found.
        Select Case ParentVoucher
            Case "Receipt" : typeStr = "RECEIPT VOUCHER / سند قبض"
            Case "Payment" : typeStr = "PAYMENT VOUCHER / سند صرف"
            Case "Contra" : typeStr = "CONTRA VOUCHER / سند قيد"
            Case "Journal" : typeStr = "JOURNAL VOUCHER / سند يومية"
            Case "Expenses" : typeStr = "EXPENSES VOUCHER / سند مصروفات"
            Case Else : typeStr = If(String.IsNullOrEmpty(voucherType), ParentVoucher, voucherType)
        End Select

        rectF = New RectangleF(0, y, pageWidth, 18)
        e.Graphics.DrawString(typeStr, fontTitle, Brushes.Black, rectF, sfCenter)
        y += 22

        ' ---------------------------------------------------------------------
        '  3. DATE / TIME
        ' ---------------------------------------------------------------------

        ' --- Voucher No ---
        rectF = New RectangleF(0, y, pageWidth, 18)
        e.Graphics.DrawString(voucher_no, fontValue, Brushes.Black, rectF, sfCenter)
        e.Graphics.DrawString("Voucher No :", fontSmallBold, Brushes.Black, 5, y)
        e.Graphics.DrawString("رقم السند :", fontSmallBold, Brushes.Black, New RectangleF(5, y, pageWidth - 10, 18), sfRight)
        y += 18

        Dim timeStr As String = ""
        Try
            ' Adding the TimeSpan to today's midnight allows 12-hour formatting; for example,
            ' 14:30 prints as 02:30 with the culture's PM designator.
            Dim dt As DateTime = DateTime.Today
            dt = dt.Add(timeValue)
            timeStr = dt.ToString("hh:mm tt")
        Catch
            ' If building the DateTime fails, the TimeSpan's own hours and minutes are used, with
            ' no AM/PM.
            timeStr = timeValue.ToString("hh\:mm")
        End Try

        s = ClassFormControls.FormatDisplayDate(dateValue) & " " & timeStr
        rectF = New RectangleF(0, y, pageWidth, 18)
        e.Graphics.DrawString(s, fontNormal, Brushes.Black, rectF, sfCenter)
        e.Graphics.DrawString("Date :", fontNormal, Brushes.Black, 5, y)
        e.Graphics.DrawString("التاريخ :", fontNormal, Brushes.Black, New RectangleF(5, y, pageWidth - 10, 18), sfRight)
        y += 18

        y += 4
        e.Graphics.DrawLine(borderPen, 5, y, pageWidth - 5, y)
        y += 6

        ' ---------------------------------------------------------------------
        '  4. FROM / OTHER PARTY
        ' ---------------------------------------------------------------------
        Dim fromLabelEn As String = ""
        Dim fromLabelAr As String = ""
        ' The party label follows the voucher kind; Payment and Expenses share the paid-to
        ' wording, and every other non-receipt kind gets a plain account label.
        If ParentVoucher = "Receipt" Then
            fromLabelEn = "Received From :"
            fromLabelAr = "تم الاستلام من :"
        ElseIf ParentVoucher = "Payment" OrElse ParentVoucher = "Expenses" Then
            fromLabelEn = "Paid To :"
            fromLabelAr = "صرف إلى :"
        Else
            fromLabelEn = "Account :"
            fromLabelAr = "الحساب :"
        End If

        e.Graphics.DrawString(fromLabelEn, fontSmallBold, Brushes.Black, 5, y)
        e.Graphics.DrawString(fromLabelAr, fontSmallBold, Brushes.Black, New RectangleF(5, y, pageWidth - 10, 18), sfRight)
        y += 18

        ' The Arabic name prints first. The English name follows only when it is non-empty and
        ' differs, so a ledger with identical names prints once.
        If Not String.IsNullOrEmpty(LedgerNameAr) Then
            rectF = New RectangleF(5, y, pageWidth - 10, 20)
            e.Graphics.DrawString(LedgerNameAr, fontSmallBold, Brushes.Black, rectF, sfCenter)
            y += 18
        End If

        If Not String.IsNullOrEmpty(LedgerNameEn) AndAlso LedgerNameEn <> LedgerNameAr Then
            rectF = New RectangleF(5, y, pageWidth - 10, 20)
            e.Graphics.DrawString(LedgerNameEn, fontSmallBold, Brushes.Black, rectF, sfCenter)
            y += 18
        End If

        If Not String.IsNullOrEmpty(paymenttype_en) OrElse Not String.IsNullOrEmpty(paymenttype_ar) Then
            y += 2
            ' One payment-mode line is printed, the English name when present and otherwise the
            ' Arabic one, with its labels on the same row.
            Dim paymentType As String = If(Not String.IsNullOrEmpty(paymenttype_en), paymenttype_en, paymenttype_ar)
            rectF = New RectangleF(0, y, pageWidth, 18)
            e.Graphics.DrawString(paymentType, fontSmallBold, Brushes.Black, rectF, sfCenter)
            e.Graphics.DrawString("Mode :", fontNormal, Brushes.Black, 5, y)
            e.Graphics.DrawString("الطريقة :", fontNormal, Brushes.Black, New RectangleF(5, y, pageWidth - 10, 18), sfRight)
            y += 20
        End If

        y += 4

        ' ---- AMOUNT BADGE (large box) ----
        Dim boxTop As Integer = y
        ' The amount box runs from x = 12 to 273, and its text rectangle sits 6 px inside the top
        ' so the 12-pt figure is centred vertically in the 34 px box.
        Dim boxLeft As Integer = 12
        Dim boxWidth As Integer = pageWidth - 24
        Dim boxHeight As Integer = 34
        e.Graphics.DrawRectangle(borderPen, boxLeft, boxTop, boxWidth, boxHeight)

        ' N2 applies grouping and two decimals in the current culture; for example, 1250.5 shows
        ' as "*** 1,250.50 SAR ***" under an English culture.
        Dim amountStr As String = "*** " & amount.ToString("N2") & " SAR ***"
        rectF = New RectangleF(boxLeft, boxTop + 6, boxWidth, 22)
        e.Graphics.DrawString(amountStr, fontBigValue, Brushes.Black, rectF, sfCenter)
        y += boxHeight + 8

        ' ---- AMOUNT IN WORDS ----
        Dim amountWords As String = ConvertAmountToSaudiWords(amount)
        ' The caption takes one 15 px row. The words then wrap within 265 px in a 32 px box, while
        ' y moves down only 20 px.
        If Not String.IsNullOrEmpty(amountWords) Then
            rectF = New RectangleF(0, y, pageWidth, 15)
            e.Graphics.DrawString("Amount in words / المبلغ بالكلمات", fontSmallItalic, Brushes.Black, rectF, sfCenter)
            y += 15
            rectF = New RectangleF(10, y, pageWidth - 20, 32)
            e.Graphics.DrawString(amountWords, fontNormal, Brushes.Black, rectF, sfCenter)
            y += 20
        End If

        ' ---- NARRATION ----
        If Not String.IsNullOrWhiteSpace(narration) Then
            ' The narration block is drawn only when the narration has visible text, so blank
            ' narrations add no vertical space.
            y += 4
            e.Graphics.DrawString("Description / البيان", fontSmallItalic, Brushes.Black, 10, y)
            y += 14
            rectF = New RectangleF(10, y, pageWidth - 20, 36)
            ' The narration wraps within 265 px; lines past the 36 px height run on below it.
            e.Graphics.DrawString(narration, fontNormal, Brushes.Black, rectF, sfLeft)
            y += 22
        End If

        y += 6
        e.Graphics.DrawLine(borderPen, 5, y, pageWidth - 5, y)
        y += 10

        ' ---------------------------------------------------------------------
        '  6. SIGNATURES
        ' ---------------------------------------------------------------------
        e.Graphics.DrawString("Prepared By / أعده", fontSmallItalic, Brushes.Black, 10, y)
        ' The right-hand captions end at x = 5 + 270 = 275, 5 px further in than the ID-row
        ' labels.
        e.Graphics.DrawString("Receiver / المستلم", fontSmallItalic, Brushes.Black, New RectangleF(5, y, pageWidth - 15, 16), sfRight)
        y += 16
        ' The preparer is the session user name captured at the start of this method; the receiver
        ' side gets a dotted line for signing.
        e.Graphics.DrawString(UserName, fontNormal, Brushes.Black, 10, y)
        e.Graphics.DrawString(".....................", fontNormal, Brushes.Black, New RectangleF(5, y, pageWidth - 15, 16), sfRight)
        y += 22

        e.Graphics.DrawLine(borderPen, 5, y, pageWidth - 5, y)
        y += 6

        ' ---------------------------------------------------------------------
        '  7. FOOTER
        ' ---------------------------------------------------------------------
        rectF = New RectangleF(0, y, pageWidth, 16)
        e.Graphics.DrawString("Thank You / شكراً لكم", fontSmallBold, Brushes.Black, rectF, sfCenter)
        y += 20

        ' Only the pen, fonts and formats created in this call are disposed here; the class-level
        ' fonts, pen and brush are left as they are.
        borderPen.Dispose()
        fontBold.Dispose()
        fontCompanySmall.Dispose()
        fontTitle.Dispose()
        fontNormal.Dispose()
        fontSmallBold.Dispose()
        fontValue.Dispose()
        fontBigValue.Dispose()
        fontSmallNormal.Dispose()
        fontSmallItalic.Dispose()
        sfCenter.Dispose()
        sfLeft.Dispose()
        sfRight.Dispose()

    End Sub



End Class
