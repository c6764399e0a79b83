' Reads a purchase-invoice PDF and turns it into a ParsedPurchaseInvoice with header fields,
' totals and line items. ParsePdfFile tries three sources in turn: a UBL invoice XML document
' found in the raw bytes or in a decompressed stream, then the text drawn by the page content
' streams (decoded through each font's ToUnicode map and laid out in rows by position), then OCR
' of embedded images run through Windows PowerShell. Text from the last two sources goes through
' ParseInvoiceText, which normalizes digits and applies English/Arabic label regexes plus row
' patterns for items. Every method is Shared and no field carries state between calls. The PDF is
' scanned as an ISO-8859-1 string so that each character index equals a byte offset.
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports System.Runtime.InteropServices

''' <summary>
''' Pure-VB.NET (no SDK dependency) parser for purchase invoice PDFs.
''' Supports text-layer PDFs, ZATCA/UBL embedded XML, and image-only PDFs via Windows OCR.
''' </summary>
Public Class ClassPdfPurchaseParser

    ''' <summary>
    ''' Always returns an object; for a blank or missing path only SourceFile is set. The embedded
    ''' XML wins only when it yields at least one item or an invoice number. Otherwise control falls
    ''' through to text extraction, and it also does when the XML is malformed and XDocument.Parse
    ''' throws, with the exception swallowed by the empty Catch.
    ''' </summary>
    Public Shared Function ParsePdfFile(filePath As String) As ParsedPurchaseInvoice
        Dim result As New ParsedPurchaseInvoice()
        result.SourceFile = filePath

        If String.IsNullOrWhiteSpace(filePath) OrElse Not IO.File.Exists(filePath) Then
            Return result
        End If

        ' The whole file is read into memory once, and every later stage works on this same byte
        ' array.
        Dim pdfBytes = IO.File.ReadAllBytes(filePath)
        Dim extractedText As String = ""
        Dim method As String = ""

        ' 1. Try embedded UBL / ZATCA XML inside PDF
        Dim xmlText = ExtractEmbeddedInvoiceXml(pdfBytes)
        If Not String.IsNullOrWhiteSpace(xmlText) Then
            Try
                Dim xmlParsed = ParseUblInvoiceXml(xmlText)
                If xmlParsed IsNot Nothing AndAlso (xmlParsed.Items.Count > 0 OrElse Not String.IsNullOrWhiteSpace(xmlParsed.InvoiceNumber)) Then
                    xmlParsed.SourceFile = filePath
                    xmlParsed.ExtractionMethod = "Embedded UBL / ZATCA XML"
                    ' RawText holds the XML rather than page text, so callers can see what the
                    ' fields came from.
                    xmlParsed.RawText = xmlText
                    Return xmlParsed
                End If
            Catch
            End Try
        End If

        ' 2. Text-layer PDF
        extractedText = ExtractTextFromPdfBytes(pdfBytes)
        ' The label is set before it is known whether any text came out; it is replaced below only
        ' when the text stage yields nothing.
        method = "PDF Text Stream"

        ' 3. Fallback: Windows.Media.Ocr for image-only PDFs
        If String.IsNullOrWhiteSpace(extractedText) Then
            ' OCR runs only when the text layer is blank or whitespace. If OCR also yields
            ' nothing, the empty string still goes to ParseInvoiceText, which returns an invoice
            ' with default fields that then receives the method label below.
            extractedText = ExtractTextViaWindowsOcr(pdfBytes)
            If Not String.IsNullOrWhiteSpace(extractedText) Then
                method = "Windows OCR (Image PDF)"
            Else
                method = "No text layer (scanned/image PDF)"
            End If
        End If

        ' ParseInvoiceText sets ExtractionMethod to "Text Parser" itself; the two assignments
        ' after this call overwrite that and SourceFile, so the caller sees which stage produced
        ' the text.
        result = ParseInvoiceText(extractedText)
        result.SourceFile = filePath
        result.ExtractionMethod = method
        Return result
    End Function

    ''' <summary>
    ''' Works on plain text from any source. Header fields are found by searching the whole
    ''' normalized text with ExtractFirstGroup, so the first match anywhere wins. Items come from a
    ''' separate line-by-line pass, and totals not found by label are then rebuilt from the items.
    ''' RawText keeps the original, un-normalized text.
    ''' </summary>
    Public Shared Function ParseInvoiceText(text As String) As ParsedPurchaseInvoice
        Dim result As New ParsedPurchaseInvoice()
        result.RawText = If(text, "")
        result.ExtractionMethod = "Text Parser"

        ' Blank input returns with every field at its default, before any regex runs.
        If String.IsNullOrWhiteSpace(text) Then Return result

        ' Normalize Arabic/Persian digits to ASCII so regexes match uniformly
        Dim norm As String = NormalizeDigitsAndMarks(text)
        ' Line breaks of all three styles become LF before splitting. Empty lines are dropped
        ' here, and whitespace-only lines are dropped by the trim in the loop below.
        Dim lines As String() = norm.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

        ' --- Build a flat list of meaningful lines (collapse multi-space runs for line-by-line regexes) ---
        Dim normalizedLines As New List(Of String)
        For Each ln As String In lines
            ' Runs of two or more whitespace characters become exactly two spaces. That keeps the
            ' wide column gaps, which the layout step writes as two spaces, distinguishable from
            ' single word spaces. Example: "Qty" followed by two tabs and a space, then "3",
            ' becomes "Qty  3".
            Dim t As String = Regex.Replace(ln.Trim(), "\s{2,}", "  ")
            If t.Length > 0 Then normalizedLines.Add(t)
        Next

        ' --- Extract header fields with robust labels (EN/AR) ---
        result.InvoiceNumber = ExtractFirstGroup(norm,
            "(?:Invoice\s*(?:No|Number|#)|Inv\.?\s*(?:No|#)|Bill\s*No|رقم\s*الفاتورة)\s*[:#\-]?\s*([A-Za-z0-9\-\/]{2,30})")
        ' Avoid common false positives
        If Regex.IsMatch(result.InvoiceNumber, "^(simplified|tax|invoice|date|type)$", RegexOptions.IgnoreCase) Then
            ' A label followed by a heading word, as in "Invoice No: Date ...", captures that
            ' word, so it is discarded and the next-line fallback is tried. When the first search
            ' found nothing at all, the captured value is "" and this branch is not entered. A
            ' normal capture is 2-30 letters, digits, '-' or '/', e.g. "Invoice No: INV-88/7"
            ' gives "INV-88/7".
            result.InvoiceNumber = ""

            ' Fallback: some supplier templates put the "Invoice No" label on one
            ' line and the actual number on the NEXT line.
            For li As Integer = 0 To normalizedLines.Count - 2
                If Regex.IsMatch(normalizedLines(li), "Invoice\s*(?:No|Number|#)", RegexOptions.IgnoreCase) Then
                    Dim nx As Match = Regex.Match(normalizedLines(li + 1), "^([A-Za-z0-9\-\/]{1,20})\b")
                    ' In a single-line If both statements after Then depend on nx.Success, so Exit
                    ' For leaves the loop only after a value has been taken.
                    If nx.Success Then result.InvoiceNumber = nx.Groups(1).Value.Trim() : Exit For
                End If
            Next
        End If

        ' The labelled form takes 10-18 digits after a VAT, TRN or tax-id label in English or
        ' Arabic. Eastern digits are already ASCII here because of the normalization above.
        result.SupplierVat = ExtractFirstGroup(norm,
            "(?:VAT\s*(?:No|Number|Reg\.?|ID)?|TRN|Tax\s*(?:ID|No)|الرقم\s*الضريبي)\s*[:#\-]?\s*([0-9]{10,18})")
        ' Fallback: scan for a 15-digit Saudi VAT number (starts with 3, ends with 3)
        If String.IsNullOrWhiteSpace(result.SupplierVat) Then
            ' Without a label, the first standalone 15-digit number that begins and ends with 3 is
            ' taken, e.g. 300000000000003.
            result.SupplierVat = ExtractFirstGroup(norm, "\b(3\d{13}3)\b")
        End If

        ' The name is the rest of the line after a supplier, vendor, seller or from label, 3 to 80
        ' characters long. Because the search runs over the whole text, the first such label
        ' anywhere in the document decides.
        result.SupplierName = ExtractFirstGroup(norm,
            "(?:Supplier|Vendor|Seller|From|Billed\s*From|المورد)\s*[:\-]?\s*([^\r\n]{3,80})")
        ' Fallback: first non-empty line near top that is not a boilerplate label
        If String.IsNullOrWhiteSpace(result.SupplierName) AndAlso normalizedLines.Count > 0 Then
            ' Only the first five normalized lines are examined; Math.Min keeps the bound valid
            ' for shorter texts. Lines starting with a heading such as "Tax Invoice", "Date" or
            ' "Page 1" are passed over.
            For li As Integer = 0 To Math.Min(4, normalizedLines.Count - 1)
                Dim c = normalizedLines(li).Trim()
                If c.Length >= 3 AndAlso Not Regex.IsMatch(c, "^(tax\s*invoice|invoice|فاتورة|date|page\s*\d)", RegexOptions.IgnoreCase) Then
                    result.SupplierName = c
                    Exit For
                End If
            Next
        End If

        ' Date
        Dim dateRaw = ExtractFirstGroup(norm,
            "(?:Invoice\s*Date|Issue\s*Date|Date|التاريخ)\s*[:\-]?\s*(\d{1,4}[\/\-\.]\d{1,2}[\/\-\.]\d{2,4})")
        ' Without a labelled date, the first token shaped like yyyy-m-d or d-m-yy(yy) anywhere in
        ' the text is used, with '/' or '-' as separator. The labelled form also accepts '.' as a
        ' separator.
        If String.IsNullOrWhiteSpace(dateRaw) Then
            dateRaw = ExtractFirstGroup(norm, "\b(\d{4}[\/\-]\d{1,2}[\/\-]\d{1,2}|\d{1,2}[\/\-]\d{1,2}[\/\-]\d{2,4})\b")
        End If
        If Not String.IsNullOrWhiteSpace(dateRaw) Then
            Dim dtParsed As Date
            ' A string that no format accepts leaves InvoiceDate unset and HasParsedDate False, so
            ' callers can tell a missing date from a parsed one.
            If TryParseFlexibleDate(dateRaw, dtParsed) Then
                result.InvoiceDate = dtParsed
                result.HasParsedDate = True
            End If
        End If

        ' Totals
        Dim subTotalRaw = ExtractFirstGroup(norm,
            "(?:Sub\s*Total|Subtotal|Taxable\s*Amount|Net\s*Amount|المجموع\s*الفرعي)\s*[:\-]?\s*(?:SAR|USD|AED|RS\.?|\$)?\s*([0-9,]+\.\d{1,4})")
        Dim vatRaw = ExtractFirstGroup(norm,
            "(?:Total\s*VAT|VAT\s*(?:\(\d+%?\))?|Tax\s*Amount|ضريبة\s*القيمة\s*المضافة)\s*[:\-]?\s*(?:SAR|USD|AED|RS\.?|\$)?\s*([0-9,]+\.\d{1,4})")
        Dim grandRaw = ExtractFirstGroup(norm,
            "(?:Grand\s*Total|Total\s*Amount|Net\s*Payable|Amount\s*Due|Total\s*Due|الإجمالي)\s*[:\-]?\s*(?:SAR|USD|AED|RS\.?|\$)?\s*([0-9,]+\.\d{1,4})")

        ' Each amount must have a decimal point with 1-4 decimals and may follow a currency code;
        ' "1,250.00" is captured and its comma is dropped by ParseDecimalSafe. A missing label
        ' gives "", which becomes 0, and zero later counts as "not found" for the item-based
        ' fallback.
        result.Subtotal = ParseDecimalSafe(subTotalRaw)
        result.VatAmount = ParseDecimalSafe(vatRaw)
        result.GrandTotal = ParseDecimalSafe(grandRaw)

        ' --- Line items: rows ending with numeric amount columns ---
        ' Typical pattern:  "1   16-182   PVC 173 CHEM CLEAR LIME IN-IT NEW   Units   3.00  17.59  17.59  0.89  53.60"
        ' We want code / description / unit / qty / unit price / total / vat / line total.
        Dim lineNo = 1
        ' lineNo counts only accepted items, so item numbers stay consecutive even when skipped or
        ' unparsed lines lie between them.
        For Each ln As String In normalizedLines
            ' Skip boilerplate rows (totals, headers) that shouldn't be treated as items
            If IsSummaryOrHeaderLine(ln) Then Continue For

            ' Acceptance depends only on the line's own shape and arithmetic, not on neighbouring
            ' lines or on where the line sits in the document.
            Dim itm = TryParseLineItem(ln, lineNo)
            If itm IsNot Nothing Then
                result.Items.Add(itm)
                lineNo += 1
            End If
        Next

        ' If totals still empty, compute from items
        If result.Items.Count > 0 Then
            ' Sums are kept unrounded and rounded to 2 places once at the end, so rounding does
            ' not accumulate per line. Example: items 2 x 10.00 (VAT 3.00, total 23.00) and 1 x
            ' 5.00 (VAT 0.75, total 5.75) give Subtotal 25.00, VAT 3.75 and GrandTotal 28.75.
            Dim itemsSubtotal As Decimal = 0D
            Dim itemsVat As Decimal = 0D
            Dim itemsGrand As Decimal = 0D
            For Each it As ParsedPurchaseItem In result.Items
                itemsSubtotal += (it.Qty * it.UnitPrice)
                itemsVat += it.VatAmount
                itemsGrand += it.LineTotal
            Next
            ' Only totals that are still zero are replaced, so a labelled total of 0.00 is treated
            ' the same as a missing one.
            If result.Subtotal = 0D Then result.Subtotal = Math.Round(itemsSubtotal, 2)
            If result.VatAmount = 0D Then result.VatAmount = Math.Round(itemsVat, 2)
            If result.GrandTotal = 0D Then result.GrandTotal = Math.Round(itemsGrand, 2)
        End If

        Return result
    End Function

    ' ---- Strong filter: skip summary / meta rows that look like items but are not ----
    Private Shared Function IsSummaryOrHeaderLine(ln As String) As Boolean
        ' The pattern matches only at the start of the line and ignores case. "Subtotal 100.00" or
        ' "Qty Unit Price" are skipped, while an item whose description merely contains "discount"
        ' later in the line is kept.
        Return Regex.IsMatch(ln,
            "^(sub\s*total|subtotal|total\s*vat|vat\s*amount|grand\s*total|total\s*amount|" &
            "net\s*payable|balance\s*due|discount|description|item\s*code|qty|quantity|unit\s*price)",
            RegexOptions.IgnoreCase)
    End Function

    ' ---- Try to parse an item line ----
    Private Shared Function TryParseLineItem(ln As String, lineNo As Integer) As ParsedPurchaseItem
        ' Strip percent signs from rate tokens
        Dim cleaned = Regex.Replace(ln, "\b(\d{1,2}(?:\.\d{1,2})?)\s*%", "$1")

        ' Turns one normalized line into an item or returns Nothing. It strips a leading serial
        ' number and an item code, then tries three right-anchored patterns in order of decreasing
        ' column count: four trailing amounts (unit price, net, VAT, line total), then three (unit
        ' price, VAT, line total), then two (unit price, line total). The first two patterns are
        ' accepted only when their amounts agree arithmetically; otherwise the next pattern is
        ' tried on the same body.
        Dim body = cleaned.Trim()
        ' Because the percent sign is removed above, a rate column such as "15%" or "15 %" becomes
        ' the plain number "15" before the patterns below run.
        Dim itemCode As String = ""

        ' Strip leading serial counter (e.g. "1   16-182   ...")
        Dim mNo = Regex.Match(body, "^(\d{1,3})\s+(.+)$")
        ' The serial is dropped only when more than three characters remain after it, so a short
        ' line like "12 ab" is left whole. Example: "1  16-182  PVC ..." becomes "16-182  PVC
        ' ...", and the item-code step runs on that result.
        If mNo.Success AndAlso mNo.Groups(2).Value.Trim().Length > 3 Then
            body = mNo.Groups(2).Value.Trim()
        End If

        ' Then pick an alphanumeric item code (e.g. "16-182")
        Dim mCode = Regex.Match(body, "^([A-Za-z0-9\-_]{4,20})\s+(.+)$")
        ' A leading token of 4-20 letters, digits, '-' or '_' becomes the item code only if it
        ' contains a digit and more than three characters follow it. A plain word like "Cable"
        ' therefore stays in the description, while "16-182" or "AB12" is taken as the code.
        If mCode.Success AndAlso Regex.IsMatch(mCode.Groups(1).Value, "\d") AndAlso mCode.Groups(2).Value.Trim().Length > 3 Then
            itemCode = mCode.Groups(1).Value.Trim()
            body = mCode.Groups(2).Value.Trim()
        End If

        ' Full row: description + unit + qty + unit price + total + VAT + line total
        Dim mFull = Regex.Match(body,
            "^(.+?)\s+(?:([A-Za-z]{2,8})\s+)?(\d+(?:\.\d{1,3})?)\s*(?:([A-Za-z]{2,8})\s+)?([0-9,]+\.\d{1,4})\s+([0-9,]+\.\d{1,4})\s+([0-9,]+\.\d{1,4})\s+([0-9,]+\.\d{1,4})$")

        ' Groups: 1 is the description (lazy, so it ends as early as the rest of the pattern
        ' allows); 2 and 4 are an optional 2-8 letter unit before or after the quantity; 3 is the
        ' quantity, with up to 3 decimals; 5 is the unit price, 6 the net, 7 the VAT and 8 the
        ' line total. Every amount needs a decimal point.
        If mFull.Success Then
            Dim qty As Decimal = ParseDecimalSafe(mFull.Groups(3).Value)
            Dim unitPrice As Decimal = ParseDecimalSafe(mFull.Groups(5).Value)
            Dim netAmt As Decimal = ParseDecimalSafe(mFull.Groups(6).Value)
            Dim vatAmt As Decimal = ParseDecimalSafe(mFull.Groups(7).Value)
            Dim lineTotal As Decimal = ParseDecimalSafe(mFull.Groups(8).Value)

            ' The tolerance is the larger of 1 and 5% of the line total. The row is kept when qty
            ' x unit price is within it of the net, or when net + VAT is within it of the line
            ' total. Example: "Widget Pcs 2 10.00 20.00 3.00 23.00" gives 2 x 10.00 = 20.00, equal
            ' to the net, so it is kept with unit Pcs and VatRate 3.00 / 20.00 x 100 = 15.00.
            If qty > 0 AndAlso (Math.Abs((qty * unitPrice) - netAmt) <= Math.Max(1D, lineTotal * 0.05D) OrElse Not Math.Abs(netAmt + vatAmt - lineTotal) > Math.Max(1D, lineTotal * 0.05D)) Then
                Dim it As New ParsedPurchaseItem()
                it.LineNo = lineNo
                it.ItemCode = itemCode
                it.Description = mFull.Groups(1).Value.Trim()
                ' The unit written before the quantity takes priority and the one after it is used
                ' otherwise; Unit keeps its default when neither is present.
                Dim u As String = If(Not String.IsNullOrWhiteSpace(mFull.Groups(2).Value), mFull.Groups(2).Value.Trim(), mFull.Groups(4).Value.Trim())
                If Not String.IsNullOrWhiteSpace(u) Then it.Unit = u
                it.Qty = qty
                it.UnitPrice = unitPrice
                it.VatAmount = vatAmt
                it.LineTotal = lineTotal
                ' VatRate is derived from qty x unit price rather than from the net column. It
                ' keeps its default when the unit price or the VAT is zero.
                If it.UnitPrice > 0 AndAlso it.VatAmount > 0 Then
                    Dim lineBase As Decimal = it.Qty * it.UnitPrice
                    If lineBase > 0 Then it.VatRate = Math.Round((it.VatAmount / lineBase) * 100D, 2)
                End If
                Return it
            End If
        End If

        ' Attempt 1: Full pattern with VAT:  desc [unit] qty [unit] unitPrice vatAmt lineTotal
        Dim m1 = Regex.Match(body,
            "^(.+?)\s+(?:([A-Za-z]{2,8})\s+)?(\d+(?:\.\d{1,3})?)\s*(?:([A-Za-z]{2,8})\s+)?([0-9,]+\.\d{1,4})\s+([0-9,]+\.\d{1,4})\s+([0-9,]+\.\d{1,4})$")
        ' Three trailing amounts are read as unit price, VAT and line total. Example: "Widget 2
        ' 10.00 3.00 23.00" fails the four-amount pattern; here 2 x 10.00 + 3.00 = 23.00 matches
        ' exactly and VatRate becomes 15.00.
        If m1.Success Then
            Dim qty As Decimal = ParseDecimalSafe(m1.Groups(3).Value)
            Dim uPrice As Decimal = ParseDecimalSafe(m1.Groups(5).Value)
            Dim vatVal As Decimal = ParseDecimalSafe(m1.Groups(6).Value)
            Dim lineVal As Decimal = ParseDecimalSafe(m1.Groups(7).Value)

            ' Verify: line must contain qty * unitPrice consistency
            If qty > 0 AndAlso Math.Abs((qty * uPrice) + vatVal - lineVal) <= Math.Max(1D, lineVal * 0.05D) Then

                ' Unlike the four-amount check, this one requires qty x price + VAT to land within
                ' max(1, 5% of line total) of the line total.
                Dim it As New ParsedPurchaseItem()
                it.LineNo = lineNo
                it.ItemCode = itemCode
                it.Description = m1.Groups(1).Value.Trim()
                Dim uName As String = If(Not String.IsNullOrWhiteSpace(m1.Groups(2).Value), m1.Groups(2).Value.Trim(), m1.Groups(4).Value.Trim())
                If Not String.IsNullOrWhiteSpace(uName) Then it.Unit = uName
                it.Qty = qty
                it.UnitPrice = uPrice
                it.VatAmount = vatVal
                it.LineTotal = lineVal

                ' Derived VAT rate
                If it.UnitPrice > 0 AndAlso it.VatAmount > 0 Then
                    Dim lineBase As Decimal = it.Qty * it.UnitPrice
                    If lineBase > 0 Then it.VatRate = Math.Round((it.VatAmount / lineBase) * 100D, 2)
                End If
                Return it
            End If
        End If

        ' Attempt 2: Simpler layout without VAT column: desc [unit] qty [unit] unitPrice lineTotal
        Dim m2 = Regex.Match(body,
            "^(.+?)\s+(?:([A-Za-z]{2,8})\s+)?(\d+(?:\.\d{1,3})?)\s*(?:([A-Za-z]{2,8})\s+)?([0-9,]+(?:\.\d{1,4})?)\s+([0-9,]+\.\d{1,4})$")
        ' This last pattern has no arithmetic check, and its unit price may lack a decimal point.
        ' A quantity that parses to zero is set to 1. VAT is inferred as the excess of the line
        ' total over qty x price: "Widget 2 10.00 23.00" gives VAT 3.00 and rate 15.00. When the
        ' total is not larger than qty x price, both VAT and rate are 0.
        If m2.Success Then
            Dim qty2 As Decimal = ParseDecimalSafe(m2.Groups(3).Value)
            Dim uPrice2 As Decimal = ParseDecimalSafe(m2.Groups(5).Value)
            Dim lineVal2 As Decimal = ParseDecimalSafe(m2.Groups(6).Value)

            Dim it As New ParsedPurchaseItem()
            it.LineNo = lineNo
            it.ItemCode = itemCode
            it.Description = m2.Groups(1).Value.Trim()
            Dim uName2 As String = If(Not String.IsNullOrWhiteSpace(m2.Groups(2).Value), m2.Groups(2).Value.Trim(), m2.Groups(4).Value.Trim())
            If Not String.IsNullOrWhiteSpace(uName2) Then it.Unit = uName2
            it.Qty = qty2
            it.UnitPrice = uPrice2
            it.LineTotal = lineVal2
            If it.Qty <= 0 Then it.Qty = 1
            Dim computedVat As Decimal = (it.Qty * it.UnitPrice)
            If lineVal2 > computedVat AndAlso computedVat > 0 Then
                it.VatAmount = Math.Round(lineVal2 - computedVat, 2)
                it.VatRate = Math.Round((it.VatAmount / computedVat) * 100D, 2)
            Else
                it.VatRate = 0D
                it.VatAmount = 0D
            End If
            Return it
        End If

        ' Nothing makes ParseInvoiceText skip the line without using up an item number.
        Return Nothing
    End Function

    ''' <summary>Finds an embedded UBL invoice XML document in the raw PDF or in its decompressed streams.</summary>
    Private Shared Function ExtractEmbeddedInvoiceXml(pdfBytes As Byte()) As String
        ' The first pass decodes the whole file as ISO-8859-1 and looks for an uncompressed
        ' Invoice element, with or without a namespace prefix; the lazy match ends at the first
        ' closing Invoice tag. Decompressed streams are decoded as UTF-8 instead.
        Dim latin As String = Encoding.GetEncoding("ISO-8859-1").GetString(pdfBytes)
        Dim m = Regex.Match(latin, "<(?:[a-zA-Z0-9_]+:)?Invoice\b[\s\S]*?</(?:[a-zA-Z0-9_]+:)?Invoice>", RegexOptions.IgnoreCase)
        If m.Success Then Return m.Value

        For Each streamBytes As Byte() In ExtractDecompressedStreams(pdfBytes)
            Dim streamStr As String = Encoding.UTF8.GetString(streamBytes)
            ' The cheap IndexOf test keeps the regex from running on streams that cannot hold an
            ' invoice element. The first stream holding a complete element wins.
            If streamStr.IndexOf("<Invoice", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
               streamStr.IndexOf(":Invoice", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Dim sm = Regex.Match(streamStr, "<(?:[a-zA-Z0-9_]+:)?Invoice\b[\s\S]*?</(?:[a-zA-Z0-9_]+:)?Invoice>", RegexOptions.IgnoreCase)
                If sm.Success Then Return sm.Value
            End If
        Next
        ' An empty string means no XML was found, and ParsePdfFile then moves on to text
        ' extraction.
        Return ""
    End Function

    ''' <summary>UBL-oriented invoice XML (Peppol / ZATCA embedded XML).</summary>
    Private Shared Function ParseUblInvoiceXml(xmlText As String) As ParsedPurchaseInvoice
        ' XDocument.Parse throws on malformed XML, and the caller catches that. Element lookups
        ' compare LocalName only, so any namespace prefix is accepted. GetXmlElementValue returns
        ' the first descendant in document order, which is why the supplier, totals and tax
        ' lookups first narrow the search to their container element.
        Dim result As New ParsedPurchaseInvoice()
        Dim doc = XDocument.Parse(xmlText)
        Dim invEl = doc.Root
        If invEl Is Nothing Then Return result

        ' The invoice number is the ID that is a direct child of the root, so IDs nested in
        ' extensions are not used.
        Dim idEl = invEl.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "ID")
        result.InvoiceNumber = If(idEl IsNot Nothing, idEl.Value.Trim(), "")
        Dim issue = GetXmlElementValue(invEl, "IssueDate")
        Dim dtParsed As Date
        ' An IssueDate in yyyy-MM-dd form parses under the invariant culture; a missing or
        ' unreadable date leaves HasParsedDate False.
        If Date.TryParse(issue, CultureInfo.InvariantCulture, DateTimeStyles.None, dtParsed) Then
            result.InvoiceDate = dtParsed
            result.HasParsedDate = True
        End If

        Dim supplierEl = invEl.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "AccountingSupplierParty")
        If supplierEl IsNot Nothing Then
            ' RegistrationName is preferred, with the first Name anywhere inside the supplier
            ' party as fallback; CompanyID supplies the VAT number.
            result.SupplierName = GetXmlElementValue(supplierEl, "RegistrationName")
            If String.IsNullOrWhiteSpace(result.SupplierName) Then result.SupplierName = GetXmlElementValue(supplierEl, "Name")
            result.SupplierVat = GetXmlElementValue(supplierEl, "CompanyID")
        End If

        Dim totalsEl = invEl.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "LegalMonetaryTotal")
        If totalsEl IsNot Nothing Then
            ' TaxExclusiveAmount becomes the subtotal and PayableAmount the grand total; an absent
            ' element gives 0.
            result.Subtotal = ParseDecimalSafe(GetXmlElementValue(totalsEl, "TaxExclusiveAmount"))
            result.GrandTotal = ParseDecimalSafe(GetXmlElementValue(totalsEl, "PayableAmount"))
        End If

        Dim taxTotalEl = invEl.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "TaxTotal")
        If taxTotalEl IsNot Nothing Then
            ' Only the first TaxTotal element in the document is used, and within it only the
            ' first TaxAmount.
            result.VatAmount = ParseDecimalSafe(GetXmlElementValue(taxTotalEl, "TaxAmount"))
        End If

        Dim lineNo As Integer = 1
        ' Line numbers follow the document order of InvoiceLine elements, starting at 1.
        For Each lineEl As XElement In invEl.Descendants().Where(Function(x) x.Name.LocalName = "InvoiceLine")
            Dim it As New ParsedPurchaseItem()
            it.LineNo = lineNo
            it.Description = GetXmlElementValue(lineEl, "Name")
            If String.IsNullOrWhiteSpace(it.Description) Then
                it.Description = GetXmlElementValue(lineEl, "Description")
            End If
            ' XElement.Value concatenates all descendant text, so SellersItemIdentification yields
            ' the text of its ID child.
            it.ItemCode = GetXmlElementValue(lineEl, "SellersItemIdentification")
            If String.IsNullOrWhiteSpace(it.ItemCode) Then
                Dim itemEl = lineEl.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "Item")
                If itemEl IsNot Nothing Then
                    it.ItemCode = GetXmlElementValue(itemEl, "ID")
                End If
            End If

            Dim qtyEl = lineEl.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "InvoicedQuantity")
            If qtyEl IsNot Nothing Then
                it.Qty = ParseDecimalSafe(qtyEl.Value)
                Dim uAttr = qtyEl.Attribute("unitCode")
                If uAttr IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(uAttr.Value) Then it.Unit = uAttr.Value
            End If

            ' A missing or non-positive quantity becomes 1, so every XML line ends with a positive
            ' quantity.
            If it.Qty <= 0 Then it.Qty = 1
            ' PriceAmount, TaxAmount and Percent are each the first such descendant of the line,
            ' and a missing one gives 0.
            it.UnitPrice = ParseDecimalSafe(GetXmlElementValue(lineEl, "PriceAmount"))
            it.VatAmount = ParseDecimalSafe(GetXmlElementValue(lineEl, "TaxAmount"))
            it.VatRate = ParseDecimalSafe(GetXmlElementValue(lineEl, "Percent"))

            ' RoundingAmount is used as the line total when present and non-zero. Otherwise the
            ' total is LineExtensionAmount plus the line VAT, e.g. 100.00 + 15.00 = 115.00.
            it.LineTotal = ParseDecimalSafe(GetXmlElementValue(lineEl, "RoundingAmount"))
            If it.LineTotal = 0D Then
                Dim qtyBase = ParseDecimalSafe(GetXmlElementValue(lineEl, "LineExtensionAmount"))
                it.LineTotal = qtyBase + it.VatAmount
            End If

            result.Items.Add(it)
            lineNo += 1
        Next

        Return result
    End Function

    ''' <summary>
    ''' Searches all descendants, not only direct children, matching by local name. It returns the
    ''' trimmed text of the first hit, or "" when there is none.
    ''' </summary>
    Private Shared Function GetXmlElementValue(parent As XElement, localName As String) As String
        Dim el = parent.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = localName)
        Return If(el IsNot Nothing, el.Value.Trim(), "")
    End Function


    ''' <summary>
    ''' Removes the Unicode directional formatting characters U+200E, U+200F and U+202A to U+202C.
    ''' Arabic-Indic (U+0660 to U+0669) and Extended Arabic-Indic (U+06F0 to U+06F9) digits are
    ''' mapped to ASCII by their offset from each range's zero, so the Arabic-Indic digits for 2024
    ''' become "2024". Every other character passes through unchanged, so the output is never longer
    ''' than the input.
    ''' </summary>
    Private Shared Function NormalizeDigitsAndMarks(s As String) As String
        If String.IsNullOrEmpty(s) Then Return ""
        Dim sb As New StringBuilder(s.Length)
        For Each ch As Char In s
            Select Case AscW(ch)
                Case &H200E, &H200F, &H202A, &H202B, &H202C
                    Continue For
                Case AscW("٠"c) To AscW("٩"c)
                    sb.Append(ChrW(AscW("0"c) + (AscW(ch) - AscW("٠"c))))
                Case AscW("۰"c) To AscW("۹"c)
                    sb.Append(ChrW(AscW("0"c) + (AscW(ch) - AscW("۰"c))))
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function

    ' ================================================================================================
    ' Text-layer PDF extraction (no SDK, compressed-stream aware)
    ' ================================================================================================
    Private Shared Function ExtractTextFromPdfBytes(pdfBytes As Byte()) As String
        ' Build ToUnicode CMap maps per font per object
        Dim fontMaps As Dictionary(Of String, PdfCMap) = BuildFontToUnicodeMaps(pdfBytes)
        ' Font maps are built once for the whole file and shared by every content stream. Only
        ' streams containing both BT and a Tj or TJ operator are parsed. Each one yields text
        ' already arranged in rows by ExtractTextOperators, and streams are appended in file
        ' order.
        Dim sb As New StringBuilder()

        ' --- As a first attempt scan the decompressed streams ---
        Dim decompressed = ExtractDecompressedStreams(pdfBytes)
        For Each streamBytes As Byte() In decompressed
            Dim streamStr = Encoding.GetEncoding("ISO-8859-1").GetString(streamBytes)
            If streamStr.IndexOf("BT", StringComparison.Ordinal) >= 0 AndAlso
                (streamStr.IndexOf("Tj", StringComparison.Ordinal) >= 0 OrElse
                 streamStr.IndexOf("TJ", StringComparison.Ordinal) >= 0) Then
                Dim tx = ExtractTextOperators(streamStr, fontMaps)
                If Not String.IsNullOrWhiteSpace(tx) Then sb.AppendLine(tx)
            End If
        Next

        ' --- If no text ops found, try raw literal on full PDF ---
        If sb.Length = 0 Then
            ' When no stream produced text, the whole file, decoded the same way, is passed to
            ' ExtractTextOperators as one block.
            Dim s = Encoding.GetEncoding("ISO-8859-1").GetString(pdfBytes)
            If s.IndexOf("BT", StringComparison.Ordinal) >= 0 Then
                sb.AppendLine(ExtractTextOperators(s, fontMaps))
            End If
        End If

        Return sb.ToString().Trim()
    End Function

    ''' <summary>Parses ToUnicode cmap objects (bfchar/bfrange) and builds font-name -> cmap dictionary.</summary>
    Private Shared Function BuildFontToUnicodeMaps(pdfBytes As Byte()) As Dictionary(Of String, PdfCMap)
        ' Maps font resource names such as F1 to their parsed ToUnicode CMap in three steps:
        ' resource name to font object number from /Font dictionaries, font object number to CMap
        ' object number from /ToUnicode references, then CMap object to parsed map. Names are
        ' collected across the whole file, so when two dictionaries reuse a name the later one in
        ' the search text wins. Any exception returns the entries collected so far.
        Dim result As New Dictionary(Of String, PdfCMap)(StringComparer.Ordinal)
        Try
            Dim latin = Encoding.GetEncoding("ISO-8859-1").GetString(pdfBytes)
            ' Index all objects: objId -> body text
            Dim objBodies As New Dictionary(Of Integer, String)()
            ' Only objects written directly in the file are indexed here. Each "N G obj ...
            ' endobj" span is taken, and a later definition of the same object number replaces the
            ' earlier one.
            For Each om As Match In Regex.Matches(latin, "(\d+)\s+\d+\s+obj\b(.*?)endobj", RegexOptions.Singleline)
                Dim oid As Integer = 0
                If Integer.TryParse(om.Groups(1).Value, oid) Then
                    objBodies(oid) = om.Groups(2).Value
                End If
            Next

            ' Locate font resource dictionaries: /Font << /F1 5 0 R ... >>
            Dim fontNameToObjId = New Dictionary(Of String, Integer)(StringComparer.Ordinal)
            Dim combined As New StringBuilder()
            Dim decompressed = ExtractDecompressedStreams(pdfBytes)
            ' Decompressed streams that mention /Font or /ToUnicode are added to the search text,
            ' so font dictionaries stored inside compressed streams are also found.
            For Each db As Byte() In decompressed
                Dim ds = Encoding.GetEncoding("ISO-8859-1").GetString(db)
                If ds.IndexOf("/Font", StringComparison.Ordinal) >= 0 OrElse
                   ds.IndexOf("/ToUnicode", StringComparison.Ordinal) >= 0 Then
                    combined.AppendLine(ds)
                End If
            Next

            Dim searchSpace As String = latin & vbLf & combined.ToString()
            For Each fmatch As Match In Regex.Matches(searchSpace, "/Font\s*<<(.*?)>>", RegexOptions.Singleline)
                ' Each "/Name N G R" entry inside a /Font dictionary links a resource name to an
                ' object number; e.g. "/F1 5 0 R" maps F1 to 5.
                For Each pair As Match In Regex.Matches(fmatch.Groups(1).Value, "/([A-Za-z0-9_\-]+)\s+(\d+)\s+\d+\s+R")
                    Dim fname = pair.Groups(1).Value
                    Dim objId As Integer = 0
                    If Integer.TryParse(pair.Groups(2).Value, objId) Then fontNameToObjId(fname) = objId
                Next
            Next

            ' Without any font resource names no map can be attached to a font, so the CMap work
            ' is skipped.
            If fontNameToObjId.Count = 0 Then Return result

            ' Each font object usually has /ToUnicode <objId> R
            Dim fontNameToCMapObj As New Dictionary(Of Integer, Integer)()
            For Each kv As KeyValuePair(Of Integer, String) In objBodies
                Dim tuMatch = Regex.Match(kv.Value, "/ToUnicode\s+(\d+)\s+\d+\s+R")
                If tuMatch.Success Then
                    Dim cid As Integer = 0
                    If Integer.TryParse(tuMatch.Groups(1).Value, cid) Then fontNameToCMapObj(kv.Key) = cid
                End If
            Next

            ' The cache parses each CMap object only once, even when several fonts share it; a
            ' failed parse is cached as Nothing too.
            Dim cmapCache As New Dictionary(Of Integer, PdfCMap)()
            For Each kv As KeyValuePair(Of String, Integer) In fontNameToObjId
                Dim cmObjId As Integer = 0
                If Not fontNameToCMapObj.TryGetValue(kv.Value, cmObjId) Then Continue For
                Dim pm As PdfCMap = Nothing
                If Not cmapCache.TryGetValue(cmObjId, pm) Then
                    pm = ParseCMapObject(pdfBytes, latin, cmObjId)
                    cmapCache(cmObjId) = pm
                End If
                ' Maps with no entries are not stored, so DecodeWithFontMap falls back to raw
                ' codes for those fonts.
                If pm IsNot Nothing AndAlso pm.Map.Count > 0 Then result(kv.Key) = pm
            Next
        Catch
        End Try
        Return result
    End Function

    ''' <summary>
    ''' CodeBytes is 1 or 2, the width of a character code in the font's strings; Map gives the
    ''' Unicode text for each code, which may be more than one character.
    ''' </summary>
    Private Class PdfCMap
        Public Property CodeBytes As Integer = 1
        Public Property Map As New Dictionary(Of Integer, String)
    End Class

    ''' <summary>
    ''' Finds "objId G obj" in the Latin-1 text. ISO-8859-1 maps every byte to exactly one
    ''' character, so character offsets in latin double as byte offsets in pdfBytes and the stream
    ''' data can be copied straight out of the byte array. One CR and then one LF after the stream
    ''' keyword are skipped. Returns Nothing when the object, its stream or its data cannot be found
    ''' or decoded.
    ''' </summary>
    Private Shared Function ParseCMapObject(pdfBytes As Byte(), latin As String, objId As Integer) As PdfCMap
        Dim result As New PdfCMap()
        Dim objMatch = Regex.Match(latin, "\b" & objId.ToString() & "\s+\d+\s+obj\b(.*?)endobj", RegexOptions.Singleline)
        If Not objMatch.Success Then Return Nothing

        Dim objBody As String = objMatch.Groups(1).Value
        Dim streamMarkerIdx = objBody.IndexOf("stream", StringComparison.Ordinal)
        If streamMarkerIdx < 0 Then Return Nothing

        Dim absStart As Integer = objMatch.Groups(1).Index + streamMarkerIdx + 6
        If absStart < pdfBytes.Length AndAlso pdfBytes(absStart) = 13 Then absStart += 1
        If absStart < pdfBytes.Length AndAlso pdfBytes(absStart) = 10 Then absStart += 1
        Dim absEnd As Integer = latin.IndexOf("endstream", absStart, StringComparison.Ordinal)
        If absEnd <= absStart Then Return Nothing

        Dim rawBytes(absEnd - absStart - 1) As Byte
        Buffer.BlockCopy(pdfBytes, absStart, rawBytes, 0, rawBytes.Length)
        Dim decomp As Byte() = If(objBody.IndexOf("FlateDecode", StringComparison.OrdinalIgnoreCase) >= 0,
                                  TryDecompressZlib(rawBytes), rawBytes)
        If decomp Is Nothing OrElse decomp.Length = 0 Then Return Nothing
        Dim cmapText As String = Encoding.GetEncoding("ISO-8859-1").GetString(decomp)

        Dim csMatch = Regex.Match(cmapText, "begincodespacerange\s*<([0-9A-Fa-f]+)>", RegexOptions.IgnoreCase)
        ' A codespace bound written with four or more hex digits means two-byte codes: <0000>
        ' gives CodeBytes 2, while <00> keeps 1. Only the first codespace range is examined.
        If csMatch.Success AndAlso csMatch.Groups(1).Value.Length >= 4 Then result.CodeBytes = 2

        ' bfchar: <code1> <code2>
        For Each block As Match In Regex.Matches(cmapText, "beginbfchar(.*?)endbfchar", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            ' Each bfchar pair maps one source code to a destination string; <0003> <0041> maps
            ' code 3 to "A".
            For Each pair As Match In Regex.Matches(block.Groups(1).Value, "<([0-9A-Fa-f]+)>\s*<([0-9A-Fa-f]+)>")
                Dim code As Integer = Convert.ToInt32(pair.Groups(1).Value, 16)
                result.Map(code) = HexToUnicodeString(pair.Groups(2).Value)
            Next
        Next

        ' bfrange: <lo> <hi> <startCode>  OR  <lo> <hi> [ <c1> <c2> ... ]
        For Each block As Match In Regex.Matches(cmapText, "beginbfrange(.*?)endbfrange", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            For Each pair As Match In Regex.Matches(block.Groups(1).Value,
                "<([0-9A-Fa-f]+)>\s*<([0-9A-Fa-f]+)>\s*(?:<([0-9A-Fa-f]+)>|\[(.*?)\])", RegexOptions.Singleline)
                Dim lo As Integer = Convert.ToInt32(pair.Groups(1).Value, 16)
                Dim hi As Integer = Convert.ToInt32(pair.Groups(2).Value, 16)
                ' The range form with a start value gives consecutive code points: <20> <22>
                ' <0041> maps 0x20, 0x21 and 0x22 to A, B and C. The start value is used as a
                ' single code point, not as UTF-16 text.
                If pair.Groups(3).Success Then
                    Dim startCode As Integer = Convert.ToInt32(pair.Groups(3).Value, 16)
                    For i As Integer = lo To hi
                        result.Map(i) = Char.ConvertFromUtf32(startCode + (i - lo))
                    Next
                ElseIf pair.Groups(4).Success Then
                    ' The array form assigns the listed strings to lo, lo+1 and so on in order;
                    ' codes beyond the length of the list stay unmapped.
                    Dim entries As MatchCollection = Regex.Matches(pair.Groups(4).Value, "<([0-9A-Fa-f]+)>")
                    Dim j As Integer = 0
                    For i As Integer = lo To hi
                        If j < entries.Count Then result.Map(i) = HexToUnicodeString(entries(j).Groups(1).Value)
                        j += 1
                    Next
                End If
            Next
        Next

        Return result
    End Function

    ''' <summary>
    ''' Reads the hex as big-endian UTF-16 units of four digits each, left-padding to a multiple of
    ''' four. So "41" becomes "0041", giving "A", and "00410042" gives "AB". Zero units are dropped,
    ''' and surrogate pairs come through because each unit is appended on its own.
    ''' </summary>
    Private Shared Function HexToUnicodeString(hex As String) As String
        If String.IsNullOrEmpty(hex) Then Return ""
        Dim sb As New StringBuilder()
        Dim h = If(hex.Length Mod 4 = 0, hex, hex.PadLeft(((hex.Length \ 4) + 1) * 4, "0"c))
        For i As Integer = 0 To h.Length - 4 Step 4
            Dim cv As Integer = Convert.ToInt32(h.Substring(i, 4), 16)
            If cv > 0 Then sb.Append(ChrW(cv))
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Scans PDF content streams, decompresses zlib when needed, returns list of stream byte arrays.
    ''' </summary>
    Private Shared Function ExtractDecompressedStreams(pdfBytes As Byte()) As List(Of Byte())
        ' Walks the file from start to end looking for the "stream" keyword; after one CR and one
        ' LF, the data runs up to the next "endstream". The filter is judged from the 300
        ' characters before the keyword. Flate data that fails to inflate is dropped, other data
        ' is returned as it is, and streams of two bytes or fewer are skipped. Output follows file
        ' order.
        Dim results As New List(Of Byte())
        Dim s = Encoding.GetEncoding("ISO-8859-1").GetString(pdfBytes)
        Dim pos As Integer = 0

        While True
            Dim idx = s.IndexOf("stream", pos, StringComparison.Ordinal)
            If idx < 0 Then Exit While

            Dim dataStart As Integer = idx + 6
            If dataStart < pdfBytes.Length AndAlso pdfBytes(dataStart) = 13 Then dataStart += 1
            If dataStart < pdfBytes.Length AndAlso pdfBytes(dataStart) = 10 Then dataStart += 1

            Dim endIdx = s.IndexOf("endstream", dataStart, StringComparison.Ordinal)
            If endIdx < 0 Then Exit While

            Dim len As Integer = endIdx - dataStart
            If len > 2 Then
                Dim prefixStart As Integer = Math.Max(0, idx - 300)
                Dim prefix As String = s.Substring(prefixStart, idx - prefixStart)

                Dim rawBytes(len - 1) As Byte
                Buffer.BlockCopy(pdfBytes, dataStart, rawBytes, 0, len)

                If prefix.IndexOf("FlateDecode", StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Dim decomp = TryDecompressZlib(rawBytes)
                    If decomp IsNot Nothing AndAlso decomp.Length > 0 Then
                        results.Add(decomp)
                    End If
                Else
                    results.Add(rawBytes)
                End If
            End If

            ' Continuing past the full "endstream" keyword (9 characters) keeps the "stream"
            ' inside it from being found as a new stream start.
            pos = endIdx + 9
        End While

        Return results
    End Function

    ''' <summary>Raw deflate decompress (skips the 2-byte zlib header of PDF Flate streams).</summary>
    Private Shared Function TryDecompressZlib(compressed As Byte()) As Byte()
        ' DeflateStream reads raw deflate data, so the two zlib header bytes are skipped by
        ' starting the MemoryStream at offset 2. Inputs of two bytes or fewer and any decode error
        ' give Nothing, which callers treat as a failed stream.
        If compressed Is Nothing OrElse compressed.Length <= 2 Then Return Nothing
        Try
            Using src As New MemoryStream(compressed, 2, compressed.Length - 2),
                  d As New DeflateStream(src, CompressionMode.Decompress),
                  ms As New MemoryStream()
                d.CopyTo(ms)
                Return ms.ToArray()
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Parses the uncompressed text-rendering content stream for BT...ET blocks,
    ''' extracting text from Tj, TJ, ', " operators using each font's ToUnicode CMap map,
    ''' ordering fragments by page position (row then column) to heal column-drop artifacts.
    ''' </summary>
    Private Shared Function ExtractTextOperators(content As String, fontMaps As Dictionary(Of String, PdfCMap)) As String
        ' A small tokenizer over content-stream text. It tracks the text position (curX, curY) and
        ' the leading from BT, Tm, Td, TD, TL and T*, and records each shown string as a fragment
        ' at the current position. X advances by a fixed 4 units per character, since glyph widths
        ' are not read. Numbers gather in nums as operands and are cleared after every operator,
        ' string or name.
        Dim frags As New List(Of PdfTextFrag)()
        Dim nums As New List(Of Double)()
        Dim currentFont As String = ""
        Dim curX As Double = 0.0, curY As Double = 0.0
        ' The default leading of 12 applies until TL or TD sets one; the ' and " operators move
        ' down by it before showing text.
        Dim leading As Double = 12.0
        Dim i As Integer = 0
        Dim len As Integer = content.Length

        While i < len
            Dim c As Char = content(i)

            If Char.IsWhiteSpace(c) Then
                i += 1

            ElseIf c = "("c Then
                ' ── Literal PDF string ──
                Dim raw As String = ReadPdfLiteralString(content, i)
                ' PeekNextOperator does not advance i, so a string that is an operand of something
                ' other than a show operator is read and then dropped.
                Dim n As String = PeekNextOperator(content, i)
                If n = "Tj" OrElse n = "'" OrElse n = """" Then
                    If n = "'" OrElse n = """" Then curY -= leading
                    Dim d As String = DecodeWithFontMap(raw, currentFont, fontMaps, False)
                    If d.Length > 0 Then
                        frags.Add(New PdfTextFrag() With {.X = curX, .Y = curY, .Text = d})
                        curX += d.Length * 4.0 ' rough advance
                    End If
                    ConsumeOperator(content, i, n)
                End If
                nums.Clear()

            ElseIf c = "<"c AndAlso i + 1 < len AndAlso content(i + 1) <> "<"c Then
                ' ── Hex string ──
                Dim p As Integer = content.IndexOf(">"c, i + 1)
                ' A single '<' opens a hex string, while '<<' starts a dictionary and reaches the
                ' operator branch instead. Without a closing '>' the character is just skipped.
                If p > i Then
                    Dim raw As String = content.Substring(i + 1, p - (i + 1))
                    i = p + 1
                    Dim n As String = PeekNextOperator(content, i)
                    If n = "Tj" OrElse n = "'" OrElse n = """" Then
                        If n = "'" OrElse n = """" Then curY -= leading
                        Dim d As String = DecodeWithFontMap(raw, currentFont, fontMaps, True)
                        If d.Length > 0 Then
                            frags.Add(New PdfTextFrag() With {.X = curX, .Y = curY, .Text = d})
                            curX += d.Length * 4.0
                        End If
                        ConsumeOperator(content, i, n)
                    End If
                Else
                    i += 1
                End If
                nums.Clear()

            ElseIf c = "["c Then
                ' ── Array of strings ──
                Dim sb As New StringBuilder()
                ' Inside a TJ array each string is decoded and concatenated. A kerning number of
                ' -120 or less (integer digits only) inserts a space, so [(Hello) -250 (World)]
                ' gives "Hello World" while -40 adds nothing.
                i += 1
                While i < len AndAlso content(i) <> "]"c
                    If content(i) = "("c Then
                        Dim raw As String = ReadPdfLiteralString(content, i)
                        sb.Append(DecodeWithFontMap(raw, currentFont, fontMaps, False))
                    ElseIf content(i) = "<"c AndAlso i + 1 < len AndAlso content(i + 1) <> "<"c Then
                        Dim p As Integer = content.IndexOf(">"c, i + 1)
                        If p > i Then
                            Dim raw As String = content.Substring(i + 1, p - (i + 1))
                            sb.Append(DecodeWithFontMap(raw, currentFont, fontMaps, True))
                            i = p + 1
                        Else
                            i += 1
                        End If
                    Else
                        If content(i) = "-"c AndAlso i + 1 < len AndAlso Char.IsDigit(content(i + 1)) Then
                            Dim j As Integer = i + 1
                            While j < len AndAlso Char.IsDigit(content(j)) : j += 1 : End While
                            Dim neg As Integer = 0
                            If Integer.TryParse(content.Substring(i + 1, j - (i + 1)), neg) AndAlso neg >= 120 Then sb.Append(" ")
                        End If
                        i += 1
                    End If
                End While
                If i < len Then i += 1 ' skip ']'
                Dim n As String = PeekNextOperator(content, i)
                ' The joined text becomes a fragment only when TJ follows the array; arrays that
                ' are operands of other operators are discarded.
                If n = "TJ" Then
                    Dim s = sb.ToString()
                    If s.Length > 0 Then
                        frags.Add(New PdfTextFrag() With {.X = curX, .Y = curY, .Text = s})
                        curX += s.Length * 4.0
                    End If
                    ConsumeOperator(content, i, n)
                End If
                nums.Clear()

            ElseIf c = "/"c Then
                ' ── Name object ──
                i += 1
                Dim ns As Integer = i
                While i < len AndAlso Not Char.IsWhiteSpace(content(i)) AndAlso content(i) <> "/"c AndAlso content(i) <> "["c AndAlso content(i) <> "("c AndAlso content(i) <> "<"c : i += 1 : End While
                ' Every name updates currentFont, so after "/F1 12 Tf" the name F1 is the last one
                ' seen and selects the CMap for the following strings. Other names in the stream
                ' overwrite it as well.
                currentFont = content.Substring(ns, i - ns)
                nums.Clear()

            ElseIf Char.IsDigit(c) OrElse c = "-"c OrElse c = "+"c OrElse c = "."c Then
                ' ── Number ──
                Dim ns As Integer = i
                ' A number starts with a digit, sign or point and continues over digits and points
                ' only. A token that Double.TryParse rejects, such as a lone "-", adds no operand.
                i += 1
                While i < len AndAlso (Char.IsDigit(content(i)) OrElse content(i) = "."c) : i += 1 : End While
                Dim ns2 = content.Substring(ns, i - ns)
                Dim vd As Double = 0.0
                If Double.TryParse(ns2, NumberStyles.Any, CultureInfo.InvariantCulture, vd) Then
                    nums.Add(vd)
                End If

            Else
                ' ── Operator / keyword ──
                Dim ns As Integer = i
                ' Operator tokens end at whitespace or at the start of a string, array, name or
                ' hex string. If no character was consumed, as with the '<' of '<<', one character
                ' is taken so that the loop always advances.
                While i < len AndAlso Not Char.IsWhiteSpace(content(i)) AndAlso content(i) <> "("c AndAlso content(i) <> "["c AndAlso content(i) <> "/"c AndAlso content(i) <> "<"c : i += 1 : End While
                If i = ns Then i += 1
                Dim tok = content.Substring(ns, i - ns)
                Select Case tok
                    Case "BT"
                        ' BT resets the position to the origin. Tm takes its last two operands (e
                        ' and f) as the absolute position. Td and TD add an offset, and TD also
                        ' sets the leading to the negated y offset, so "0 -14 TD" moves down 14
                        ' and sets the leading to 14.
                        curX = 0.0 : curY = 0.0
                    Case "Tm"
                        If nums.Count >= 6 Then curX = nums(nums.Count - 2) : curY = nums(nums.Count - 1)
                    Case "Td", "TD"
                        If nums.Count >= 2 Then
                            Dim tx As Double = nums(nums.Count - 2)
                            Dim ty As Double = nums(nums.Count - 1)
                            curX += tx : curY += ty
                            If tok = "TD" Then leading = -ty
                        End If
                    Case "TL"
                        If nums.Count >= 1 Then leading = nums(nums.Count - 1)
                    Case "T*"
                        curY -= leading
                End Select
                nums.Clear()
            End If
        End While

        ' No shown text means an empty result rather than a row layout.
        If frags.Count = 0 Then Return ""

        ' Sort by row (Y desc) -> column (X asc)
        Dim rows As New List(Of List(Of PdfTextFrag))()
        ' Fragments are sorted top to bottom (larger Y first), then left to right. Each joins the
        ' first existing row whose first fragment lies within 4 units vertically, or else starts a
        ' new row, so rows are created in top-to-bottom order.
        For Each f As PdfTextFrag In frags.OrderByDescending(Function(x) x.Y).ThenBy(Function(x) x.X)
            Dim placed As Boolean = False
            For Each r As List(Of PdfTextFrag) In rows
                If Math.Abs(r(0).Y - f.Y) <= 4.0 Then
                    r.Add(f) : placed = True : Exit For
                End If
            Next
            If Not placed Then
                Dim nr As New List(Of PdfTextFrag)() From {f}
                rows.Add(nr)
            End If
        Next

        Dim sb2 As New StringBuilder()
        For Each r As List(Of PdfTextFrag) In rows
            Dim srow = r.OrderBy(Function(x) x.X)
            Dim sorted As List(Of PdfTextFrag) = srow.ToList()
            Dim rowSb As New StringBuilder()
            For j As Integer = 0 To sorted.Count - 1
                If j > 0 Then
                    Dim gap = sorted(j).X - sorted(j - 1).X
                    ' A gap of more than 18 units between fragment starts becomes two spaces,
                    ' which ParseInvoiceText keeps as a column break; fragments at X 50 and 120
                    ' are 70 apart and get two spaces. Smaller gaps get one space unless a space
                    ' is already there.
                    If gap > 18.0 Then
                        rowSb.Append("  ")
                    ElseIf Not rowSb.ToString().EndsWith(" ") AndAlso Not sorted(j).Text.StartsWith(" ") Then
                        rowSb.Append(" ")
                    End If
                End If
                rowSb.Append(sorted(j).Text)
            Next
            Dim line = rowSb.ToString().Trim()
            If line.Length > 0 Then sb2.AppendLine(line)
        Next
        Return sb2.ToString()
    End Function

    ''' <summary>
    ''' Position of one shown string in the approximate text coordinates tracked by
    ''' ExtractTextOperators; larger Y is higher on the page, which is why rows are sorted by
    ''' descending Y.
    ''' </summary>
    Private Class PdfTextFrag
        Public Property X As Double
        Public Property Y As Double
        Public Property Text As String
    End Class

    ''' <summary>
    ''' Returns the next token after whitespace without moving the caller's position, because index
    ''' is ByVal. The token stops at whitespace or at '(', '[' or '&lt;', and is empty at the end of
    ''' the content.
    ''' </summary>
    Private Shared Function PeekNextOperator(content As String, index As Integer) As String
        Dim len As Integer = content.Length
        While index < len AndAlso Char.IsWhiteSpace(content(index)) : index += 1 : End While
        Dim ns As Integer = index
        While index < len AndAlso Not Char.IsWhiteSpace(content(index)) AndAlso content(index) <> "("c AndAlso content(index) <> "["c AndAlso content(index) <> "<"c : index += 1 : End While
        Return content.Substring(ns, index - ns)
    End Function

    ''' <summary>
    ''' Skips whitespace, then skips the operator only when the text there equals op, leaving index
    ''' at the start of the next token. Callers pass the value just returned by PeekNextOperator, so
    ''' it normally matches.
    ''' </summary>
    Private Shared Sub ConsumeOperator(content As String, ByRef index As Integer, op As String)
        Dim len As Integer = content.Length
        While index < len AndAlso Char.IsWhiteSpace(content(index)) : index += 1 : End While
        If index + op.Length <= len AndAlso content.Substring(index, op.Length) = op Then index += op.Length
    End Sub

    ''' <summary>
    ''' Without a map for the font, hex strings are read as one byte per code and literal strings
    ''' are returned as they are. Hex strings use four hex digits per code when the CMap has
    ''' two-byte codes, so "00410042" gives codes 0x41 and 0x42, and an odd trailing digit is
    ''' ignored. Codes missing from the map fall back to the character with the same number.
    ''' </summary>
    Private Shared Function DecodeWithFontMap(raw As String, fontName As String, fontMaps As Dictionary(Of String, PdfCMap), isHex As Boolean) As String
        If String.IsNullOrEmpty(raw) Then Return ""
        Dim pm As PdfCMap = Nothing
        If Not String.IsNullOrEmpty(fontName) AndAlso fontMaps IsNot Nothing Then fontMaps.TryGetValue(fontName, pm)

        If isHex Then
            Dim h = Regex.Replace(raw, "\s+", "")
            Dim sb As New StringBuilder()
            Dim cb = If(pm IsNot Nothing AndAlso pm.CodeBytes = 2, 4, 2)
            For i As Integer = 0 To h.Length - cb Step cb
                Dim ch As Integer = Convert.ToInt32(h.Substring(i, cb), 16)
                If pm IsNot Nothing AndAlso pm.Map.ContainsKey(ch) Then
                    sb.Append(pm.Map(ch))
                ElseIf ch > 0 Then
                    sb.Append(ChrW(ch))
                End If
            Next
            Return sb.ToString()
        Else
            If pm Is Nothing OrElse pm.Map.Count = 0 Then Return raw
            Dim sb As New StringBuilder(raw.Length)
            If pm.CodeBytes = 2 Then
                For i As Integer = 0 To raw.Length - 2 Step 2
                    ' Two-byte literal codes combine two consecutive characters, high byte first:
                    ' characters 0x00 and 0x41 form code 0x41. An odd last character is ignored.
                    Dim ch As Integer = (AscW(raw(i)) << 8) Or (AscW(raw(i + 1)) And &HFF)
                    If pm.Map.ContainsKey(ch) Then
                        sb.Append(pm.Map(ch))
                    Else
                        sb.Append(ChrW(ch))
                    End If
                Next
            Else
                For Each cc As Char In raw
                    ' Only the low byte is used, matching the one-byte codes of the map.
                    Dim ch As Integer = AscW(cc) And &HFF
                    If pm.Map.ContainsKey(ch) Then
                        sb.Append(pm.Map(ch))
                    Else
                        sb.Append(cc)
                    End If
                Next
            End If
            Return sb.ToString()
        End If
    End Function

    ''' <summary>Reads a literal PDF string in parentheses, resolving nested parens and escapes.</summary>
    Private Shared Function ReadPdfLiteralString(content As String, ByRef index As Integer) As String
        ' Starts on '(' and returns with index just past the matching ')', keeping balanced inner
        ' parentheses in the text. The escapes \n, \r, \t, \b, \f, \(, \) and \\ give their
        ' characters, and up to three octal digits give one character, so \101 gives 'A'. Any
        ' other escaped character is kept without its backslash. If the content ends before the
        ' string closes, the text read so far is returned.
        Dim sb As New StringBuilder()
        index += 1 ' skip opening '('
        Dim depth As Integer = 1
        Dim len As Integer = content.Length

        While index < len AndAlso depth > 0
            Dim c As Char = content(index)

            If c = "\"c AndAlso index + 1 < len Then
                index += 1
                Dim esc As Char = content(index)
                Select Case esc
                    Case "n"c : sb.Append(vbLf)
                    Case "r"c : sb.Append(vbCr)
                    Case "t"c : sb.Append(vbTab)
                    Case "b"c : sb.Append(Chr(8))
                    Case "f"c : sb.Append(Chr(12))
                    Case "("c, ")"c, "\"c : sb.Append(esc)
                    Case "0"c To "7"c
                        Dim oct As String = esc.ToString()
                        If index + 1 < len AndAlso content(index + 1) >= "0"c AndAlso content(index + 1) <= "7"c Then
                            index += 1 : oct &= content(index)
                            If index + 1 < len AndAlso content(index + 1) >= "0"c AndAlso content(index + 1) <= "7"c Then
                                index += 1 : oct &= content(index)
                            End If
                        End If
                        sb.Append(ChrW(Convert.ToInt32(oct, 8)))
                    Case Else : sb.Append(esc)
                End Select
                index += 1
            ElseIf c = "("c Then
                depth += 1 : sb.Append(c) : index += 1
            ElseIf c = ")"c Then
                depth -= 1
                If depth > 0 Then sb.Append(c)
                index += 1
            Else
                sb.Append(c)
                index += 1
            End If
        End While

        Return sb.ToString()
    End Function

    ' ================================================================================================
    ' Helpers
    ' ================================================================================================
    Private Shared Function ExtractFirstGroup(text As String, pattern As String) As String
        ' Always case-insensitive. Returns the trimmed first capture of the first match, or ""
        ' when the pattern does not match.
        Dim m = Regex.Match(text, pattern, RegexOptions.IgnoreCase)
        If m.Success AndAlso m.Groups.Count > 1 Then
            Return m.Groups(1).Value.Trim()
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Exact formats are tried before the general parser, and the day-first formats come before
    ''' MM/dd/yyyy. So "03/04/2024" is read as 3 April, and only a value such as "12/31/2024", which
    ''' no day-first format accepts, is read month-first.
    ''' </summary>
    Private Shared Function TryParseFlexibleDate(raw As String, ByRef dt As Date) As Boolean
        ' Try common Saudi/GCC invoice date formats.
        Dim formats() As String = {
            "dd/MM/yyyy", "d/M/yyyy",
            "dd-MM-yyyy", "d-M-yyyy",
            "yyyy-MM-dd", "yyyy/MM/dd",
            "MM/dd/yyyy",
            "dd.MM.yyyy",
            "dd/MM/yy", "dd-MM-yy"
        }
        Return Date.TryParseExact(raw.Trim(), formats, CultureInfo.InvariantCulture, DateTimeStyles.None, dt) OrElse
               Date.TryParse(raw.Trim(), CultureInfo.InvariantCulture, DateTimeStyles.None, dt)
    End Function

    ''' <summary>
    ''' Commas are removed as thousands separators before parsing with the invariant culture, so
    ''' "1,234.50" gives 1234.50. Blank or unparseable input gives 0, which callers treat as "no
    ''' value".
    ''' </summary>
    Private Shared Function ParseDecimalSafe(raw As String) As Decimal
        If String.IsNullOrWhiteSpace(raw) Then Return 0D
        Dim v = raw.Replace(",", "").Trim()
        Dim d As Decimal = 0D
        Decimal.TryParse(v, NumberStyles.Any, CultureInfo.InvariantCulture, d)
        Return d
    End Function

    ' ================================================================================================
    ' Image-only PDF OCR via Windows.Media.Ocr (zero-config, built-in Win10+)
    ' ================================================================================================
    Private Shared Function ExtractTextViaWindowsOcr(pdfBytes As Byte()) As String
        ' Each extracted image is recognised in order and its text appended as a separate block;
        ' images that yield nothing are skipped. An error inside the loop ends it, and the text
        ' gathered up to that point is still returned.
        Dim bmpList = ExtractPdfBitmaps(pdfBytes)
        If bmpList.Count = 0 Then Return ""
        Dim sb As New StringBuilder()
        Try
            For Each bmp As Bitmap In bmpList
                Try
                    Dim s = RunWindowsOcrOnBitmap(bmp)
                    If Not String.IsNullOrWhiteSpace(s) Then sb.AppendLine(s)
                Finally
                    bmp.Dispose()
                End Try
            Next
        Catch
        Finally
            For Each b As Bitmap In bmpList
                b.Dispose()
            Next
        End Try
        Return sb.ToString().Trim()
    End Function

    ' Extracts embedded images (JPEG or raw Flate RGB / Gray) from the PDF
    Private Shared Function ExtractPdfBitmaps(pdfBytes As Byte()) As List(Of Bitmap)
        ' Uses the same stream walk as ExtractDecompressedStreams but with a 500-character
        ' look-back. A stream qualifies when it is over 100 bytes and the look-back mentions both
        ' /Subtype and /Image. JPEG data (DCTDecode) is decoded directly, while Flate data is
        ' inflated and turned into 24-bit RGB by hand.
        Dim result As New List(Of Bitmap)()
        Dim s = Encoding.GetEncoding("ISO-8859-1").GetString(pdfBytes)
        Dim pos As Integer = 0

        While True
            Dim idx = s.IndexOf("stream", pos, StringComparison.Ordinal)
            If idx < 0 Then Exit While

            Dim dataStart As Integer = idx + 6
            If dataStart < pdfBytes.Length AndAlso pdfBytes(dataStart) = 13 Then dataStart += 1
            If dataStart < pdfBytes.Length AndAlso pdfBytes(dataStart) = 10 Then dataStart += 1

            Dim endIdx = s.IndexOf("endstream", dataStart, StringComparison.Ordinal)
            If endIdx < 0 Then Exit While

            Dim prefixStart As Integer = Math.Max(0, idx - 500)
            Dim prefix = s.Substring(prefixStart, idx - prefixStart)
            Dim len As Integer = endIdx - dataStart

            If len > 100 AndAlso prefix.IndexOf("/Subtype", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
               prefix.IndexOf("/Image", StringComparison.OrdinalIgnoreCase) >= 0 Then

                Dim imgBytes(len - 1) As Byte
                Buffer.BlockCopy(pdfBytes, dataStart, imgBytes, 0, len)
                Dim isDeviceRGB As Boolean = prefix.IndexOf("/DeviceRGB", StringComparison.OrdinalIgnoreCase) >= 0

                If prefix.IndexOf("/DCTDecode", StringComparison.OrdinalIgnoreCase) >= 0 Then ' JPEG compressed image
                    Try
                        Using st As New IO.MemoryStream(imgBytes)
                            Using src As New Bitmap(st)
                                ' The decoded image is copied into a new Bitmap so that it stays
                                ' usable after the MemoryStream is disposed, since GDI+ needs the
                                ' source stream open for a Bitmap created from it. Undecodable
                                ' JPEG data is skipped.
                                result.Add(New Bitmap(src))
                            End Using
                        End Using
                    Catch
                    End Try
                ElseIf prefix.IndexOf("/FlateDecode", StringComparison.OrdinalIgnoreCase) >= 0 Then ' Flate decoded image
                    Dim w As Integer = ParsePdfIntProp(prefix, "/Width")
                    Dim h As Integer = ParsePdfIntProp(prefix, "/Height")
                    Dim pred As Integer = ParsePdfIntProp(prefix, "/Predictor")
                    Dim numColors As Integer = ParsePdfIntProp(prefix, "/Colors")
                    If numColors <= 0 Then numColors = If(isDeviceRGB, 3, 1)
                    ' Images must be larger than 250 pixels in each direction. RGB images are
                    ' always taken, and a single-channel image only when nothing has been
                    ' collected yet. Each component is treated as one byte.
                    If w > 250 AndAlso h > 250 AndAlso (numColors = 3 OrElse (numColors = 1 AndAlso result.Count = 0)) Then
                        Dim decomp As Byte() = TryDecompressZlib(imgBytes)
                        ' Sizes are computed as Long so that large dimensions cannot overflow:
                        ' 3000 x 4000 x 3 gives 36,000,000 bytes. The inflated data must hold at
                        ' least width x height x components bytes, and the RGB size must fit in an
                        ' Integer-indexed array.
                        Dim pixelBytes As Long = CLng(w) * h * numColors
                        Dim rgbBytes As Long = CLng(w) * h * 3
                        If decomp IsNot Nothing AndAlso decomp.Length > 0 AndAlso
                           pixelBytes <= decomp.Length AndAlso rgbBytes <= Integer.MaxValue Then
                            ' A /Predictor of 10 or more marks PNG row filters, which
                            ' UnfilterPngRows removes first.
                            Dim bytes As Byte() = If(pred >= 10, UnfilterPngRows(decomp, w, h, numColors), decomp)
                            Dim bmp As Bitmap = Nothing
                            If numColors = 1 Then
                                ' Each grey value is written three times, as R, G and B, so both
                                ' image kinds reach CreateBitmapFromRgb as RGB.
                                Dim gray(w * h * 3 - 1) As Byte
                                Dim cnt As Integer = Math.Min(w * h, bytes.Length)
                                For i As Integer = 0 To cnt - 1
                                    Dim v As Byte = bytes(i)
                                    Dim j As Integer = i * 3
                                    gray(j) = v : gray(j + 1) = v : gray(j + 2) = v
                                Next
                                bytes = gray
                            End If
                            bmp = CreateBitmapFromRgb(bytes, w, h)
                            If bmp IsNot Nothing Then result.Add(bmp)
                        End If
                    End If
                End If
            End If

            pos = endIdx + 9
        End While

        Return result
    End Function

    ''' <summary>
    ''' Returns the first integer following the property name in the text, or 0 when the property is
    ''' absent or its number does not parse.
    ''' </summary>
    Private Shared Function ParsePdfIntProp(dictText As String, propName As String) As Integer
        Dim m = Regex.Match(dictText, Regex.Escape(propName) & "\s+(\d+)")
        If m.Success Then
            Dim v As Integer = 0
            Integer.TryParse(m.Groups(1).Value, v)
            Return v
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Reverses PNG filtering, where every row starts with one filter-type byte followed by width x
    ''' bpp data bytes; bpp here is the number of one-byte components per pixel. Types 0-4 (None,
    ''' Sub, Up, Average, Paeth) each add a predictor from already decoded bytes, modulo 256, and an
    ''' unknown type copies the byte. Data shorter than height x (rowBytes + 1) is returned
    ''' unchanged. Example: Sub with raw bytes 10, 5 and bpp 1 decodes to 10, 15.
    ''' </summary>
    Private Shared Function UnfilterPngRows(raw As Byte(), width As Integer, height As Integer, bpp As Integer) As Byte()
        Dim rowBytes As Integer = width * bpp
        Dim filteredRowBytes As Integer = rowBytes + 1
        If raw.Length < CLng(height) * filteredRowBytes Then Return raw
        Dim out(height * rowBytes - 1) As Byte
        For y As Integer = 0 To height - 1
            Dim ft As Byte = raw(y * filteredRowBytes)
            For x As Integer = 0 To rowBytes - 1
                Dim left As Integer = If(x >= bpp, out(y * rowBytes + x - bpp), 0)
                Dim up As Integer = If(y > 0, out((y - 1) * rowBytes + x), 0)
                Dim upLeft As Integer = If(y > 0 AndAlso x >= bpp, out((y - 1) * rowBytes + x - bpp), 0)
                Dim r As Integer = raw(y * filteredRowBytes + 1 + x)
                Dim v As Integer = r
                Select Case ft
                    Case 0 : v = r
                    Case 1 : v = (r + left) And &HFF
                    Case 2 : v = (r + up) And &HFF
                    Case 3 : v = (r + ((left + up) >> 1)) And &HFF
                    Case 4
                        Dim p As Integer = left + up - upLeft
                        Dim pa As Integer = Math.Abs(p - left)
                        Dim pb As Integer = Math.Abs(p - up)
                        Dim pc As Integer = Math.Abs(p - upLeft)
                        ' Paeth picks whichever of left, up and up-left is closest to left + up -
                        ' upLeft, preferring left and then up on ties. With left 10, up 20 and
                        ' upLeft 15, p = 15 and the distances are 5, 5 and 0, so upLeft is chosen.
                        Dim pr As Integer = If(pa <= pb AndAlso pa <= pc, left, If(pb <= pc, up, upLeft))
                        v = (r + pr) And &HFF
                End Select
                out(y * rowBytes + x) = CByte(v)
            Next
        Next
        Return out
    End Function

    ''' <summary>
    ''' GDI+ stores 24-bit pixels as blue, green, red, so each RGB triple is reversed while copying.
    ''' Rows are built in a buffer of Stride bytes, which is the row length rounded up to a multiple
    ''' of four (width 251 gives 753 data bytes and a stride of 756), and copied whole with the
    ''' padding left at zero. Returns Nothing when the input is shorter than width x height x 3.
    ''' </summary>
    Private Shared Function CreateBitmapFromRgb(rgbBytes As Byte(), width As Integer, height As Integer) As Bitmap
        If rgbBytes Is Nothing OrElse rgbBytes.Length < width * height * 3 Then Return Nothing
        Dim bmp As New Bitmap(width, height, Imaging.PixelFormat.Format24bppRgb)
        Dim rect As New Rectangle(0, 0, width, height)
        Dim bmpData = bmp.LockBits(rect, Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format24bppRgb)
        Try
            Dim row(bmpData.Stride - 1) As Byte
            For y As Integer = 0 To height - 1
                Dim rOff As Integer = y * width * 3
                For x As Integer = 0 To width - 1
                    Dim pIdx As Integer = rOff + (x * 3)
                    Dim bIdx As Integer = x * 3
                    row(bIdx) = rgbBytes(pIdx + 2)
                    row(bIdx + 1) = rgbBytes(pIdx + 1)
                    row(bIdx + 2) = rgbBytes(pIdx)
                Next
                Marshal.Copy(row, 0, IntPtr.Add(bmpData.Scan0, y * bmpData.Stride), bmpData.Stride)
            Next
        Finally
            bmp.UnlockBits(bmpData)
        End Try
        Return bmp
    End Function

    ' Executes Windows.Media.Ocr OcrEngine in Windows PowerShell (reliable runtime reflection)
    Private Shared Function RunWindowsOcrOnBitmap(bmp As Bitmap) As String
        ' Both temporary files get random GUID names, so concurrent calls cannot overwrite each
        ' other's image or script.
        Dim tmpBmp As String = IO.Path.Combine(IO.Path.GetTempPath(), "erp_pdf_ocr_" & Guid.NewGuid().ToString("N") & ".png")
        Dim tmpPs As String = IO.Path.Combine(IO.Path.GetTempPath(), "erp_pdf_ocr_" & Guid.NewGuid().ToString("N") & ".ps1")

        Try
            bmp.Save(tmpBmp, Imaging.ImageFormat.Png)

            ' The script loads the WinRT types and waits on each asynchronous call through the
            ' generic AsTask overload. It opens the PNG, decodes it to a SoftwareBitmap and runs
            ' an OcrEngine created from the user's profile languages. Words are grouped into rows
            ' whose Y lies within 14 pixels of the row's first word. Rows are written top to
            ' bottom, one per output line, with each row's words left to right joined by single
            ' spaces.
            Dim scriptSource As String =
                "param([string]$ImagePath)" & vbCrLf &
                "[Console]::OutputEncoding = [System.Text.Encoding]::UTF8" & vbCrLf &
                "Add-Type -AssemblyName System.Runtime.WindowsRuntime" & vbCrLf &
                "$asTaskGeneric = ([System.WindowsRuntimeSystemExtensions].GetMethods() | Where-Object { $_.Name -eq 'AsTask' -and $_.GetParameters().Count -eq 1 -and $_.GetParameters()[0].ParameterType.Name -eq 'IAsyncOperation`1' })[0]" & vbCrLf &
                "Function Await($WinRtTask, $ResultType) {" & vbCrLf &
                "    $asTask = $asTaskGeneric.MakeGenericMethod($ResultType)" & vbCrLf &
                "    $netTask = $asTask.Invoke($null, @($WinRtTask))" & vbCrLf &
                "    $netTask.Wait(-1) | Out-Null" & vbCrLf &
                "    $netTask.Result" & vbCrLf &
                "}" & vbCrLf &
                "[Windows.Storage.StorageFile, Windows.Storage, ContentType=WindowsRuntime] | Out-Null" & vbCrLf &
                "[Windows.Graphics.Imaging.BitmapDecoder, Windows.Graphics.Imaging, ContentType=WindowsRuntime] | Out-Null" & vbCrLf &
                "[Windows.Graphics.Imaging.SoftwareBitmap, Windows.Graphics.Imaging, ContentType=WindowsRuntime] | Out-Null" & vbCrLf &
                "[Windows.Media.Ocr.OcrEngine, Windows.Foundation, ContentType=WindowsRuntime] | Out-Null" & vbCrLf &
                "[Windows.Media.Ocr.OcrResult, Windows.Foundation, ContentType=WindowsRuntime] | Out-Null" & vbCrLf &
                "$file = Await ([Windows.Storage.StorageFile]::GetFileFromPathAsync($ImagePath)) ([Windows.Storage.StorageFile])" & vbCrLf &
                "$stream = Await ($file.OpenAsync([Windows.Storage.FileAccessMode]::Read)) ([Windows.Storage.Streams.IRandomAccessStream])" & vbCrLf &
                "$decoder = Await ([Windows.Graphics.Imaging.BitmapDecoder]::CreateAsync($stream)) ([Windows.Graphics.Imaging.BitmapDecoder])" & vbCrLf &
                "$bitmap = Await ($decoder.GetSoftwareBitmapAsync()) ([Windows.Graphics.Imaging.SoftwareBitmap])" & vbCrLf &
                "$ocrEngine = [Windows.Media.Ocr.OcrEngine]::TryCreateFromUserProfileLanguages()" & vbCrLf &
                "if ($null -eq $ocrEngine) { Return }" & vbCrLf &
                "$res = Await ($ocrEngine.RecognizeAsync($bitmap)) ([Windows.Media.Ocr.OcrResult])" & vbCrLf &
                "$words = New-Object System.Collections.ArrayList" & vbCrLf &
                "foreach ($line in $res.Lines) {" & vbCrLf &
                "    foreach ($w in $line.Words) { [void]$words.Add($w) }" & vbCrLf &
                "}" & vbCrLf &
                "$sorted = $words | Sort-Object { $_.BoundingRect.Y }, { $_.BoundingRect.X }" & vbCrLf &
                "$rows = New-Object System.Collections.ArrayList" & vbCrLf &
                "foreach ($w in $sorted) {" & vbCrLf &
                "    $placed = $false" & vbCrLf &
                "    foreach ($r in $rows) {" & vbCrLf &
                "        if ([Math]::Abs($r.Y - $w.BoundingRect.Y) -le 14) {" & vbCrLf &
                "            [void]$r.Words.Add($w)" & vbCrLf &
                "            $placed = $true; break" & vbCrLf &
                "        }" & vbCrLf &
                "    }" & vbCrLf &
                "    if (-not $placed) {" & vbCrLf &
                "        $listW = New-Object System.Collections.ArrayList" & vbCrLf &
                "        [void]$listW.Add($w)" & vbCrLf &
                "        [void]$rows.Add([PSCustomObject]@{ Y = $w.BoundingRect.Y; Words = $listW })" & vbCrLf &
                "    }" & vbCrLf &
                "}" & vbCrLf &
                "foreach ($r in ($rows | Sort-Object Y)) {" & vbCrLf &
                "    $lineWords = ($r.Words | Sort-Object { $_.BoundingRect.X } | ForEach-Object { $_.Text }) -join ' '" & vbCrLf &
                "    Write-Output $lineWords" & vbCrLf &
                "}"

            ' The script is saved as UTF-8 and run with -File, and the image path is passed as its
            ' ImagePath parameter.
            IO.File.WriteAllText(tmpPs, scriptSource, Encoding.UTF8)

            ' -NoProfile and -ExecutionPolicy Bypass make the run independent of the user's
            ' PowerShell profile and execution policy. Output is read as UTF-8, matching the
            ' console encoding the script sets.
            Dim psi As New ProcessStartInfo() With {
                .FileName = "powershell.exe",
                .Arguments = "-NoProfile -ExecutionPolicy Bypass -File """ & tmpPs & """ -ImagePath """ & tmpBmp & """",
                .UseShellExecute = False,
                .RedirectStandardOutput = True,
                .RedirectStandardError = True,
                .StandardOutputEncoding = Encoding.UTF8,
                .CreateNoWindow = True
            }

            Using proc As Process = Process.Start(psi)
                ' Both output streams are read in the background, so the script cannot block on
                ' a full pipe. When no OCR engine exists for the user's languages, the
                ' result is empty.
                Dim outputTask = proc.StandardOutput.ReadToEndAsync()
                Dim errorTask = proc.StandardError.ReadToEndAsync()
                ' The wait lasts at most 30 seconds; a script still running then is stopped, and
                ' the output read so far is returned either way.
                If Not proc.WaitForExit(30000) Then
                    Try
                        proc.Kill()
                    Catch
                    End Try
                End If
                Return outputTask.Result
            End Using

        Finally
            Try
                ' The temporary files are removed whether OCR succeeded or not, and deletion
                ' errors are ignored.
                If IO.File.Exists(tmpBmp) Then IO.File.Delete(tmpBmp)
            Catch
            End Try
            Try
                If IO.File.Exists(tmpPs) Then IO.File.Delete(tmpPs)
            Catch
            End Try
        End Try
    End Function
End Class
