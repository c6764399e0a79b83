Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.Text
Imports System.Xml
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.OpenSsl
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.X509
Imports <xmlns="urn:oasis:names:specification:ubl:schema:xsd:Invoice-2">
Imports <xmlns:cac="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-2">
Imports <xmlns:cbc="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-2">
Imports <xmlns:ext="urn:oasis:names:specification:ubl:schema:xsd:CommonExtensionComponents-2">
Imports <xmlns:sig="urn:oasis:names:specification:ubl:schema:xsd:CommonSignatureComponents-2">
Imports <xmlns:sac="urn:oasis:names:specification:ubl:schema:xsd:SignatureAggregateComponents-2">
Imports <xmlns:sbc="urn:oasis:names:specification:ubl:schema:xsd:SignatureBasicComponents-2">
Imports <xmlns:ds="http://www.w3.org/2000/09/xmldsig#">
Imports <xmlns:xades="http://uri.etsi.org/01903/v1.3.2#">

''' <summary>
''' ZATCA e-invoice of one saved Sales Invoice (388) or Credit Note (381): composes the UBL 2.1 XML
''' from the invoice tables, signs it with the branch's key and certificate from onboarding
''' (zatcaIntegration), saves it under clearanceReportingXML and hands it to
''' ZatcaXmlReporting.Reporting, reporting for simplified and clearance for standard invoices. A
''' PASSED/CLEARED answer is stored on pihTable and reportingClearanceTable; any failure leaves the
''' pihTable row Pending, so it can be submitted again.
''' </summary>
Public Class ZatcaXmlcreation

    ''' <summary>
    ''' Returned by ComposeSignXMLUBL. ClearanceStatus holds the gateway's details (PASSED or
    ''' CLEARED) or "FAILED". ResponseCode holds the HTTP status code on success, otherwise a
    ''' readable error message.
    ''' </summary>
    Public Class ZatcaResult
        Public ClearanceStatus As String = ""
        Public ResponseCode As String = ""
    End Class

    ''' <summary>
    ''' PIH of the first invoice of a unit: Base64 of the hex SHA-256 of "0".
    ''' </summary>
    Public Const FirstPIH As String = "NWZlY2ViNjZmZmM4NmYzOGQ5NTI3ODZjNmQ2OTZjNzljMmRiYzIzOWRkNGU5MWI0NjcyOWQ3M2EyN2ZiNTdlOQ=="

    Dim obj As New Class1
    ''' <summary>
    ''' Keeps "." as the decimal separator and Western digits in amounts, dates and times, whatever
    ''' the Windows culture. The gateway parses these values and the QR amounts are read back from
    ''' them.
    ''' </summary>
    Shared ReadOnly invariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    ' The same address columns for the seller (branch_profile) and the buyer (account_ledger), X
    ' being the main table. Pick takes the Arabic column when it is filled.
    Const AddressColumns As String = "C.[country],S.[stateName],S.[stateName_ar],Y.[cityName],Y.[cityName_ar],X.[district],X.[district_ar],X.[StreetName],X.[StreetName_ar],X.[Additional_StreetName],X.[Additional_StreetName_ar],X.[building_no],X.[PlotIdentification],X.[pincode]"
    ''' <summary>
    ''' These are left joins, so a missing country, state or city gives NULL columns instead of
    ''' dropping the party. The string ends with a space because the callers append "WHERE" straight
    ''' after it.
    ''' </summary>
    Const AddressJoins As String = " LEFT OUTER JOIN [CountryMaster] C ON X.[country]=C.[ID] LEFT OUTER JOIN [stateMaster] S ON X.[state]=S.[ID] LEFT OUTER JOIN [cityMaster] Y ON X.[cityName]=Y.[ID] "

    ''' <summary>
    ''' SQL text for the session's company and branch, with an optional alias such as "A". It is
    ''' built once per submission and reused in every query there.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' One folder per e-invoicing unit: the company, and the branch too unless data is shared (the
    ''' same split as GetCompanyBranchFilter). GeneratedCCSID holds the key and CSIDs of onboarding,
    ''' clearanceReportingXML the signed and the cleared XML.
    ''' </summary>
    Public Shared Function BranchFolder() As String
        ' For example, company 5 and branch 2 give StartupPath\ZATCA\5_2 when DataSharing is "No".
        ' Any other DataSharing value gives StartupPath\ZATCA\5, shared by all branches.
        Return Application.StartupPath & "\ZATCA\" & Class_sharedData.company_id & If(Class_db_selection.DataSharing = "No", "_" & Class_sharedData.branch_id, "")
    End Function

    ''' <summary>
    ''' Loads the queued pihTable row and the invoice head and lines, then works out ICV and PIH
    ''' from this unit's earlier signed invoices. It composes and signs the XML, writes the file and
    ''' stores its hash. It then submits the file through ZatcaXmlReporting.Reporting and records
    ''' the answer. Every failure, thrown or returned, comes back as a FAILED ZatcaResult, never as
    ''' an exception.
    ''' </summary>
    Public Function ComposeSignXMLUBL(ByVal ZatcaIntegrationType As String, ByVal VoucherNo As String, ByVal Parent_Voucher As String) As ZatcaResult
        ' Starts as FAILED so that every early return below reports failure with only the message
        ' to fill in.
        Dim result As New ZatcaResult With {.ClearanceStatus = "FAILED"}
        Try
            Dim folder As String = BranchFolder()
            Dim certPath As String = folder & "\GeneratedCCSID\"
            ' Both files from production onboarding are required. Compliance CSID files alone are
            ' not enough.
            If Not File.Exists(certPath & "PCSIDString.txt") OrElse Not File.Exists(certPath & "PrivateKey.pem") Then
                result.ResponseCode = "No production CSID: complete the ZATCA onboarding first."
                Return result
            End If
            Dim names As New ClassTableNameData
            ' Sets InvoiceTable and TransactionTable for this voucher kind. The head and line
            ' queries use them.
            names.TableName(Parent_Voucher)
            ' Only "Credit Note" is coded 381. Every other Parent_Voucher is sent as a 388
            ' invoice.
            Dim zatcaCode As String = If(Parent_Voucher = "Credit Note", "381", "388")
            Dim filter As String = GetCompanyBranchFilter("")

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@voucher_no", VoucherNo)
            obj.cmd.Parameters.AddWithValue("@code", zatcaCode)
            ' The newest queue row for this voucher and code, if the voucher was queued more than
            ' once. Both this query and the head query must return a row.
            Dim queue As DataTable = obj.gettable("SELECT TOP 1 [invoiceType],[invoiceTypeid],[client],[walkin_client] FROM [pihTable] WHERE [voucher_no]=@voucher_no AND [invoicezatcacode]=@code AND " & filter & " ORDER BY [Id] DESC")
            Dim head As DataTable = obj.gettable("SELECT TOP 1 [date],[time],[discount],[originalInvoice_no],[narration] FROM [" & names.InvoiceTable & "] WHERE [voucher_no]=@voucher_no AND " & filter & " ORDER BY [Id] DESC")
            If queue.Rows.Count = 0 OrElse head.Rows.Count = 0 Then
                result.ResponseCode = "Invoice " & VoucherNo & " is not queued for ZATCA."
                Return result
            End If
            Dim queueRow As DataRow = queue.Rows(0)
            Dim headRow As DataRow = head.Rows(0)
            ' Only "0100000" counts as standard (clearance, full buyer party). Any other value,
            ' including blank, is treated as simplified: reporting, a buyer name only, and QR tag
            ' 9.
            Dim standard As Boolean = queueRow("invoiceTypeid").ToString() = "0100000"
            ' The issue moment is the head's date plus its time. A time text such as "14:05:30"
            ' adds 14h 5m 30s. An unparsable time leaves midnight.
            Dim issued As DateTime = CDate(headRow("date")).Date
            Dim ts As TimeSpan
            If TypeOf headRow("time") Is DateTime Then
                issued = issued.Add(CDate(headRow("time")).TimeOfDay)
            ElseIf TimeSpan.TryParse(headRow("time").ToString(), invariant, ts) Then
                issued = issued.Add(ts)
            End If

            ' Item names in the language chosen in zatca_settings (En by default).
            Dim settings As DataTable = obj.gettable("SELECT [productNamelanguage] FROM [zatca_settings] WHERE " & filter)
            ' The first column of the first settings row; with no row, "En". Only "Ar" selects
            ' Arabic names below.
            obj.cmd.Parameters.AddWithValue("@lang", If(settings.Rows.Count > 0, settings.Rows(0)(0).ToString(), "En"))
            ' AND binds before OR. So the Arabic name is used when the language is Ar and that
            ' name is filled, or whenever the English name is blank. Lines follow sl_no, which
            ' sets their order and their IDs in the XML.
            Dim lines As DataTable = obj.gettable("SELECT CASE WHEN @lang='Ar' AND ISNULL(B.[product_name_ar],'')<>'' OR ISNULL(B.[product_name_EN],'')='' THEN B.[product_name_ar] ELSE B.[product_name_EN] END AS [name],A.[qty],A.[price],A.[item_discount],A.[vat_cgst_rate] FROM [" & names.TransactionTable & "] A LEFT OUTER JOIN [product_master_quick_search] B ON A.[itemid]=B.[itemid] AND " & GetCompanyBranchFilter("B") & " WHERE A.[voucher_no]=@voucher_no AND " & GetCompanyBranchFilter("A") & " ORDER BY A.[sl_no]")

            ' ICV counts the invoices this unit has signed; PIH is the hash of the last one.
            Dim chain As String = " FROM [pihTable] WHERE [invHash] IS NOT NULL AND NOT ([voucher_no]=@voucher_no AND [invoicezatcacode]=@code) AND " & filter
            ' For example, 41 other signed invoices in this unit give ICV 42.
            Dim icv As Integer = CInt(obj.gettable("SELECT COUNT(*)" & chain).Rows(0)(0)) + 1
            ' The most recently signed invoice's hash becomes PIH. A unit with none yet starts the
            ' chain at FirstPIH.
            Dim last As DataTable = obj.gettable("SELECT TOP 1 [invHash]" & chain & " ORDER BY [initialxmlDate] DESC")
            Dim pih As String = If(last.Rows.Count > 0, last.Rows(0)(0).ToString(), FirstPIH)

            Dim seller As DataRow = SellerData()
            ' Looked up before the seller check. A client with no ledger row gives Nothing, which
            ' leaves the party as a bare name.
            Dim buyer As DataRow = BuyerData(queueRow("client"))
            If seller Is Nothing Then
                result.ResponseCode = "The branch profile (seller address and VAT number) is missing."
                Return result
            End If
            Dim buyerName As String = queueRow("walkin_client").ToString().Trim()
            ' Standard invoices always take the ledger name, preferring ledger_name_ar. Simplified
            ' ones keep the walk-in name and fall back to the ledger only when it is blank.
            If (standard OrElse buyerName = "") AndAlso buyer IsNot Nothing Then buyerName = Pick(buyer, "ledger_name")

            ' A new UUID on every attempt, so a re-submitted invoice carries a different UUID each
            ' time.
            Dim uuid As String = Guid.NewGuid().ToString()
            ' The buyer row goes in only for standard invoices. Simplified ones get a party made
            ' of the name alone.
            Dim doc As XDocument = ComposeXml(uuid, icv, pih, VoucherNo, issued, queueRow("invoiceTypeid").ToString(), zatcaCode,
                                             headRow("originalInvoice_no").ToString(), headRow("narration").ToString(), seller,
                                             If(standard, buyer, Nothing), buyerName, lines, Num(headRow("discount")))
            ' The file holds Base64 text. Decoding it once gives the certificate's own Base64 DER
            ' text, which SignXml parses and places in X509Certificate.
            Dim certificateText As String = Encoding.UTF8.GetString(Convert.FromBase64String(File.ReadAllText(certPath & "PCSIDString.txt").Trim()))
            ' The hash is computed over the document before the signature parts are filled. It is
            ' returned for pihTable and becomes the next invoice's PIH.
            Dim invoiceHash As String = SignXml(doc, certificateText, ReadPrivateKey(certPath & "PrivateKey.pem"), Not standard)

            ' Reporting reads the signed file and writes a cleared one under Standard\ by the same name.
            Dim xmlFolder As String = folder & "\clearanceReportingXML\"
            ' Reporting writes the cleared XML into Standard under the same file name, so the
            ' folder must exist first.
            Directory.CreateDirectory(xmlFolder & "Standard")
            ' The name joins the seller VAT number, the issue time and the voucher number with
            ' characters invalid in file names turned into separators. For example, voucher "A/12"
            ' becomes "A_12".
            Dim fileName As String = Pick(seller, "tax_no") & "_" & issued.ToString("yyyyMMdd'T'HHmmss", invariant) & "_" & String.Join("_", VoucherNo.Split(Path.GetInvalidFileNameChars())) & ".xml"
            ' The same XmlBytes serialisation that SignXml hashed, so the file on disk and the
            ' stored XML give the recorded hash.
            Dim signedBytes As Byte() = XmlBytes(doc)
            File.WriteAllBytes(xmlFolder & fileName, signedBytes)

            obj.cmd.Parameters.AddWithValue("@pih", pih)
            obj.cmd.Parameters.AddWithValue("@hash", invoiceHash)
            obj.cmd.Parameters.AddWithValue("@xml", Encoding.UTF8.GetString(signedBytes))
            obj.cmd.Parameters.AddWithValue("@now", DateTime.Now)
            ' The hash and PIH are stored before the gateway answers. From here this invoice
            ' counts in later ICV/PIH whatever the outcome, while [status] stays as it was until a
            ' success.
            obj.execon("UPDATE [pihTable] SET [invPIH]=@pih,[invHash]=@hash,[initialxml]=@xml,[initialxmlDate]=@now WHERE [voucher_no]=@voucher_no AND [invoicezatcacode]=@code AND " & filter)

            ' Standard goes to clearance and simplified to reporting. ZatcaIntegrationType "Live"
            ' selects the core endpoints; anything else selects the simulation endpoints.
            Dim answer As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(New ZatcaXmlReporting().Reporting(xmlFolder & fileName, folder, If(standard, "INVOICE_CLEARANCE", "INVOICE_REPORTING"), ZatcaIntegrationType))
            ' A failed call answers {reportingStatus: message} only.
            If answer("details") Is Nothing Then
                result.ResponseCode = answer("reportingStatus").ToString()
                Return result
            End If
            ' "CLEARED" or "PASSED", taken from the success JSON.
            result.ClearanceStatus = answer("details").ToString()
            result.ResponseCode = answer("response_code").ToString()

            Dim cleared As String = xmlFolder & "Standard\" & fileName
            obj.cmd.Parameters.AddWithValue("@status", result.ClearanceStatus)
            ' For a standard invoice the gateway's cleared XML is kept when the file exists and is
            ' not empty. Otherwise, and always for simplified invoices, the signed XML is kept.
            obj.cmd.Parameters.AddWithValue("@clearancexml", If(standard AndAlso File.Exists(cleared) AndAlso New FileInfo(cleared).Length > 0, File.ReadAllText(cleared), Encoding.UTF8.GetString(signedBytes)))
            obj.cmd.Parameters.AddWithValue("@reportStatus", answer("status").ToString())
            obj.cmd.Parameters.AddWithValue("@responseCode", result.ResponseCode)
            obj.cmd.Parameters.AddWithValue("@responseText", answer("response_text").ToString())
            obj.cmd.Parameters.AddWithValue("@invoiceType", queueRow("invoiceType").ToString())
            obj.cmd.Parameters.AddWithValue("@invoiceTypeid", queueRow("invoiceTypeid").ToString())
            obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
            obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
            obj.cmd.Parameters.AddWithValue("@username", Class_sharedData.UserId)
            ' Stored as fixed "yyyy-MM-dd HH:mm:ss" text, while @now and @date go in as DateTime
            ' values.
            obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", invariant))
            obj.cmd.Parameters.AddWithValue("@date", issued)
            ' These three statements run one after another, in no transaction.
            obj.execon("UPDATE [pihTable] SET [status]=@status WHERE [voucher_no]=@voucher_no AND [invoicezatcacode]=@code AND " & filter)
            ' Removing the old row first keeps a single reportingClearanceTable row per voucher
            ' and code across re-submissions.
            obj.execon("DELETE FROM [reportingClearanceTable] WHERE [voucher_no]=@voucher_no AND [invoicezatcacode]=@code AND " & filter)
            ' @now, added before the submission, doubles as clearancexmlDate. @status fills
            ' clearanceStatus, and the gateway's status text fills [status].
            obj.execon("INSERT INTO [reportingClearanceTable] ([company],[branch],[invoiceType],[invoiceTypeid],[invoicezatcacode],[voucher_no],[clearancexml],[clearancexmlDate],[status],[clearanceStatus],[responseCode],[responseText],[username],[editeddate],[date])
                        VALUES (@company,@branch,@invoiceType,@invoiceTypeid,@code,@voucher_no,@clearancexml,@now,@reportStatus,@status,@responseCode,@responseText,@username,@editeddate,@date)")
        Catch ex As Exception
            ' Writes done before the exception stay, such as the hash or a removed
            ' reportingClearanceTable row. Only the message is returned.
            result.ClearanceStatus = "FAILED"
            result.ResponseCode = ex.Message
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Seller: the session branch of branch_profile (else the company's first), named after the
    ''' company, with the branch's VAT and CR numbers or else the company's.
    ''' </summary>
    Public Function SellerData() As DataRow
        ' Uses its own Class1, so these parameters never mix with those on obj.
        Dim db As New Class1
        db.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
        db.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
        ' The branch's VAT and CR numbers win when not empty, otherwise the company's. The English
        ' company name wins, otherwise the branch name. The session branch sorts first; failing
        ' that, the company's lowest-Id branch is used.
        Dim dt As DataTable = db.gettable("SELECT TOP 1 ISNULL(NULLIF(P.[company_name_EN],''),X.[branch_name_EN]) AS [ledger_name],P.[company_name_AR] AS [ledger_name_ar],ISNULL(NULLIF(X.[tax_no],''),P.[tax_no]) AS [tax_no],ISNULL(NULLIF(X.[CR_no],''),P.[CR_no]) AS [cr_no],X.[branch_name_EN] AS [branch_name]," & AddressColumns &
                                           " FROM [branch_profile] X LEFT OUTER JOIN [company_profile] P ON X.[company_name]=P.[id]" & AddressJoins &
                                           "WHERE X.[company_name]=@company ORDER BY CASE WHEN X.[Id]=@branch THEN 0 ELSE 1 END, X.[Id]")
        ' Nothing when the company has no branch_profile row. ComposeSignXMLUBL then stops with a
        ' message.
        Return If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
    End Function

    ''' <summary>
    ''' The account_ledger row of the queued client, with the same address columns as the seller.
    ''' Nothing when the client id matches no row.
    ''' </summary>
    Private Function BuyerData(ByVal client As Object) As DataRow
        ' Added to the shared command, so a second call within one submission would add @client
        ' twice.
        obj.cmd.Parameters.AddWithValue("@client", client)
        Dim dt As DataTable = obj.gettable("SELECT X.[ledger_name],X.[ledger_name_ar],X.[tax_no],X.[cr_no]," & AddressColumns & " FROM [account_ledger] X" & AddressJoins & "WHERE X.[Id]=@client")
        Return If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
    End Function

    ''' <summary>
    ''' The UBL 2.1 invoice with empty signature, QR and digest places (SignXml fills them). lines:
    ''' name, qty, price and item_discount (without VAT) and vat_cgst_rate; discount is the
    ''' invoice discount without VAT. typeName 0100000 standard / 0200000 simplified; typeCode 388
    ''' invoice, 383 debit note or 381 credit note, a note referring to originalInvoice for reason.
    ''' </summary>
    Public Function ComposeXml(ByVal uuid As String, ByVal icv As Integer, ByVal pih As String, ByVal invoiceNo As String, ByVal issued As DateTime,
                               ByVal typeName As String, ByVal typeCode As String, ByVal originalInvoice As String, ByVal reason As String,
                               ByVal seller As DataRow, ByVal buyer As DataRow, ByVal buyerName As String, ByVal lines As DataTable, ByVal discount As Decimal) As XDocument
        ' taxable sums line nets per VAT rate. SortedDictionary keeps rates ascending, which fixes
        ' the order of the discount allowances and tax subtotals.
        Dim invoiceLines As New List(Of XElement)
        Dim taxable As New SortedDictionary(Of Decimal, Decimal)
        For Each r As DataRow In lines.Rows
            Dim qty As Decimal = Num(r("qty"))
            ' Zero-quantity lines are left out, which also avoids dividing by zero just below.
            If qty = 0 Then Continue For
            ' The line discount goes on the unit price; the line amount is quantity times net price.
            Dim unitDiscount As Decimal = Math.Round(Num(r("item_discount")) / qty, 2)
            Dim price As Decimal = Math.Round(Num(r("price")), 2) - unitDiscount
            Dim net As Decimal = Math.Round(qty * price, 2)
            Dim rate As Decimal = Num(r("vat_cgst_rate"))
            Dim vat As Decimal = Math.Round(net * rate / 100D, 2)
            ' The line net is added to its rate's total. These totals are the base for the invoice
            ' discount and the tax subtotals.
            taxable(rate) = If(taxable.ContainsKey(rate), taxable(rate), 0D) + net
            ' IDs are taken before Add, so they run 1, 2, 3 over the kept lines.
            invoiceLines.Add(<cac:InvoiceLine>
                                 <cbc:ID><%= invoiceLines.Count + 1 %></cbc:ID>
                                 <cbc:InvoicedQuantity unitCode="PCE"><%= qty.ToString("0.######", invariant) %></cbc:InvoicedQuantity>
                                 <cbc:LineExtensionAmount currencyID="SAR"><%= Amt(net) %></cbc:LineExtensionAmount>
                                 <cac:TaxTotal>
                                     <cbc:TaxAmount currencyID="SAR"><%= Amt(vat) %></cbc:TaxAmount>
                                     <cbc:RoundingAmount currencyID="SAR"><%= Amt(net + vat) %></cbc:RoundingAmount>
                                 </cac:TaxTotal>
                                 <cac:Item>
                                     <cbc:Name><%= r("name").ToString().Trim() %></cbc:Name>
                                     <cac:ClassifiedTaxCategory>
                                         <cbc:ID><%= If(rate > 0, "S", "O") %></cbc:ID>
                                         <cbc:Percent><%= Amt(rate) %></cbc:Percent>
                                         <cac:TaxScheme><cbc:ID>VAT</cbc:ID></cac:TaxScheme>
                                     </cac:ClassifiedTaxCategory>
                                 </cac:Item>
                                 <cac:Price>
                                     <cbc:PriceAmount currencyID="SAR"><%= Amt(price) %></cbc:PriceAmount>
                                     <%= If(unitDiscount = 0, Nothing,
                                         <cac:AllowanceCharge>
                                             <cbc:ChargeIndicator>false</cbc:ChargeIndicator>
                                             <cbc:AllowanceChargeReason>discount</cbc:AllowanceChargeReason>
                                             <cbc:Amount currencyID="SAR"><%= Amt(unitDiscount) %></cbc:Amount>
                                             <cbc:BaseAmount currencyID="SAR"><%= Amt(price + unitDiscount) %></cbc:BaseAmount>
                                         </cac:AllowanceCharge>) %>
                                 </cac:Price>
                             </cac:InvoiceLine>)
        Next

        ' The invoice discount is shared over the VAT rates by their amounts, each share with its
        ' own allowance; VAT is then taken per rate.
        Dim lineTotal As Decimal = taxable.Values.Sum()
        ' For example, a 10.00 discount over a 5% group of 40.00 and a 15% group of 60.00 gives
        ' the first group round(10×40/100) = 4.00. The last group gets the remaining 6.00.
        discount = Math.Round(discount, 2)
        Dim remaining As Decimal = discount
        Dim vatTotal As Decimal = 0
        Dim allowances As New List(Of XElement)
        Dim subtotals As New List(Of XElement)
        For Each g As KeyValuePair(Of Decimal, Decimal) In taxable
            ' The last group always takes what is left, so the shares add up exactly to the
            ' discount. When lineTotal is 0, the first group takes the whole discount.
            Dim share As Decimal = If(subtotals.Count = taxable.Count - 1 OrElse lineTotal = 0, remaining, Math.Round(discount * g.Value / lineTotal, 2))
            remaining -= share
            ' Continuing the example, VAT is (40−4)×5% = 1.80 and (60−6)×15% = 8.10, so vatTotal
            ' is 9.90.
            Dim vat As Decimal = Math.Round((g.Value - share) * g.Key / 100D, 2)
            vatTotal += vat
            ' A zero share adds Nothing, which leaves no element in the XML.
            allowances.Add(If(share = 0, Nothing,
                <cac:AllowanceCharge>
                    <cbc:ChargeIndicator>false</cbc:ChargeIndicator>
                    <cbc:AllowanceChargeReason>discount</cbc:AllowanceChargeReason>
                    <cbc:Amount currencyID="SAR"><%= Amt(share) %></cbc:Amount>
                    <%= TaxCategory(g.Key) %>
                </cac:AllowanceCharge>))
            ' The taxable amount is the group net less its discount share, such as 36.00 and 54.00
            ' in the example.
            subtotals.Add(<cac:TaxSubtotal>
                              <cbc:TaxableAmount currencyID="SAR"><%= Amt(g.Value - share) %></cbc:TaxableAmount>
                              <cbc:TaxAmount currencyID="SAR"><%= Amt(vat) %></cbc:TaxAmount>
                              <%= TaxCategory(g.Key) %>
                          </cac:TaxSubtotal>)
        Next
        ' In the example, 100.00 − 10.00 = 90.00 tax-exclusive and 99.90 payable.
        Dim exclusive As Decimal = lineTotal - discount
        ' Any code other than 388 is a note and gets a BillingReference to the original invoice
        ' and an InstructionNote.
        Dim note As Boolean = typeCode <> "388"

        ' Every empty ds/xades element and the QR attachment are placeholders that SignXml fills.
        ' The three XPath transforms name the same parts that HashOf removes before hashing.
        Dim doc As XDocument = <?xml version="1.0" encoding="UTF-8"?>
               <Invoice>
                   <ext:UBLExtensions>
                       <ext:UBLExtension>
                           <ext:ExtensionURI>urn:oasis:names:specification:ubl:dsig:enveloped:xades</ext:ExtensionURI>
                           <ext:ExtensionContent>
                               <sig:UBLDocumentSignatures>
                                   <sac:SignatureInformation>
                                       <cbc:ID>urn:oasis:names:specification:ubl:signature:1</cbc:ID>
                                       <sbc:ReferencedSignatureID>urn:oasis:names:specification:ubl:signature:Invoice</sbc:ReferencedSignatureID>
                                       <ds:Signature Id="signature">
                                           <ds:SignedInfo>
                                               <ds:CanonicalizationMethod Algorithm="http://www.w3.org/2006/12/xml-c14n11"/>
                                               <ds:SignatureMethod Algorithm="http://www.w3.org/2001/04/xmldsig-more#ecdsa-sha256"/>
                                               <ds:Reference Id="invoiceSignedData" URI="">
                                                   <ds:Transforms>
                                                       <ds:Transform Algorithm="http://www.w3.org/TR/1999/REC-xpath-19991116">
                                                           <ds:XPath>not(//ancestor-or-self::ext:UBLExtensions)</ds:XPath>
                                                       </ds:Transform>
                                                       <ds:Transform Algorithm="http://www.w3.org/TR/1999/REC-xpath-19991116">
                                                           <ds:XPath>not(//ancestor-or-self::cac:Signature)</ds:XPath>
                                                       </ds:Transform>
                                                       <ds:Transform Algorithm="http://www.w3.org/TR/1999/REC-xpath-19991116">
                                                           <ds:XPath>not(//ancestor-or-self::cac:AdditionalDocumentReference[cbc:ID='QR'])</ds:XPath>
                                                       </ds:Transform>
                                                       <ds:Transform Algorithm="http://www.w3.org/2006/12/xml-c14n11"/>
                                                   </ds:Transforms>
                                                   <ds:DigestMethod Algorithm="http://www.w3.org/2001/04/xmlenc#sha256"/>
                                                   <ds:DigestValue/>
                                               </ds:Reference>
                                               <ds:Reference Type="http://www.w3.org/2000/09/xmldsig#SignatureProperties" URI="#xadesSignedProperties">
                                                   <ds:DigestMethod Algorithm="http://www.w3.org/2001/04/xmlenc#sha256"/>
                                                   <ds:DigestValue/>
                                               </ds:Reference>
                                           </ds:SignedInfo>
                                           <ds:SignatureValue/>
                                           <ds:KeyInfo>
                                               <ds:X509Data>
                                                   <ds:X509Certificate/>
                                               </ds:X509Data>
                                           </ds:KeyInfo>
                                           <ds:Object>
                                               <xades:QualifyingProperties Target="signature">
                                                   <xades:SignedProperties Id="xadesSignedProperties">
                                                       <xades:SignedSignatureProperties>
                                                           <xades:SigningTime/>
                                                           <xades:SigningCertificate>
                                                               <xades:Cert>
                                                                   <xades:CertDigest>
                                                                       <ds:DigestMethod Algorithm="http://www.w3.org/2001/04/xmlenc#sha256"/>
                                                                       <ds:DigestValue/>
                                                                   </xades:CertDigest>
                                                                   <xades:IssuerSerial>
                                                                       <ds:X509IssuerName/>
                                                                       <ds:X509SerialNumber/>
                                                                   </xades:IssuerSerial>
                                                               </xades:Cert>
                                                           </xades:SigningCertificate>
                                                       </xades:SignedSignatureProperties>
                                                   </xades:SignedProperties>
                                               </xades:QualifyingProperties>
                                           </ds:Object>
                                       </ds:Signature>
                                   </sac:SignatureInformation>
                               </sig:UBLDocumentSignatures>
                           </ext:ExtensionContent>
                       </ext:UBLExtension>
                   </ext:UBLExtensions>
                   <cbc:ProfileID>reporting:1.0</cbc:ProfileID>
                   <cbc:ID><%= invoiceNo %></cbc:ID>
                   <cbc:UUID><%= uuid %></cbc:UUID>
                   <cbc:IssueDate><%= issued.ToString("yyyy-MM-dd", invariant) %></cbc:IssueDate>
                   <cbc:IssueTime><%= issued.ToString("HH:mm:ss", invariant) %></cbc:IssueTime>
                   <cbc:InvoiceTypeCode name=<%= typeName %>><%= typeCode %></cbc:InvoiceTypeCode>
                   <cbc:DocumentCurrencyCode>SAR</cbc:DocumentCurrencyCode>
                   <cbc:TaxCurrencyCode>SAR</cbc:TaxCurrencyCode>
                   <%= If(note, <cac:BillingReference><cac:InvoiceDocumentReference><cbc:ID><%= originalInvoice %></cbc:ID></cac:InvoiceDocumentReference></cac:BillingReference>, Nothing) %>
                   <cac:AdditionalDocumentReference>
                       <cbc:ID>ICV</cbc:ID>
                       <cbc:UUID><%= icv %></cbc:UUID>
                   </cac:AdditionalDocumentReference>
                   <cac:AdditionalDocumentReference>
                       <cbc:ID>PIH</cbc:ID>
                       <cac:Attachment><cbc:EmbeddedDocumentBinaryObject mimeCode="text/plain"><%= pih %></cbc:EmbeddedDocumentBinaryObject></cac:Attachment>
                   </cac:AdditionalDocumentReference>
                   <cac:AdditionalDocumentReference>
                       <cbc:ID>QR</cbc:ID>
                       <cac:Attachment><cbc:EmbeddedDocumentBinaryObject mimeCode="text/plain"/></cac:Attachment>
                   </cac:AdditionalDocumentReference>
                   <cac:Signature>
                       <cbc:ID>urn:oasis:names:specification:ubl:signature:Invoice</cbc:ID>
                       <cbc:SignatureMethod>urn:oasis:names:specification:ubl:dsig:enveloped:xades</cbc:SignatureMethod>
                   </cac:Signature>
                   <cac:AccountingSupplierParty><%= Party(seller, Pick(seller, "ledger_name")) %></cac:AccountingSupplierParty>
                   <cac:AccountingCustomerParty><%= Party(buyer, buyerName) %></cac:AccountingCustomerParty>
                   <cac:Delivery><cbc:ActualDeliveryDate><%= issued.ToString("yyyy-MM-dd", invariant) %></cbc:ActualDeliveryDate></cac:Delivery>
                   <cac:PaymentMeans>
                       <cbc:PaymentMeansCode>10</cbc:PaymentMeansCode>
                       <%= If(note, <cbc:InstructionNote><%= If(reason.Trim() = "", "Return of goods", reason.Trim()) %></cbc:InstructionNote>, Nothing) %>
                   </cac:PaymentMeans>
                   <%= allowances %>
                   <cac:TaxTotal><cbc:TaxAmount currencyID="SAR"><%= Amt(vatTotal) %></cbc:TaxAmount></cac:TaxTotal>
                   <cac:TaxTotal>
                       <cbc:TaxAmount currencyID="SAR"><%= Amt(vatTotal) %></cbc:TaxAmount>
                       <%= subtotals %>
                   </cac:TaxTotal>
                   <cac:LegalMonetaryTotal>
                       <cbc:LineExtensionAmount currencyID="SAR"><%= Amt(lineTotal) %></cbc:LineExtensionAmount>
                       <cbc:TaxExclusiveAmount currencyID="SAR"><%= Amt(exclusive) %></cbc:TaxExclusiveAmount>
                       <cbc:TaxInclusiveAmount currencyID="SAR"><%= Amt(exclusive + vatTotal) %></cbc:TaxInclusiveAmount>
                       <cbc:AllowanceTotalAmount currencyID="SAR"><%= Amt(discount) %></cbc:AllowanceTotalAmount>
                       <cbc:PrepaidAmount currencyID="SAR">0.00</cbc:PrepaidAmount>
                       <cbc:PayableAmount currencyID="SAR"><%= Amt(exclusive + vatTotal) %></cbc:PayableAmount>
                   </cac:LegalMonetaryTotal>
                   <%= invoiceLines %>
               </Invoice>
        ' The signature's namespaces are declared on its own elements, as in the standard's samples.
        MoveDeclarations(doc.Root, doc...<sig:UBLDocumentSignatures>(0), "sig", "sac", "sbc")
        ' Each call needs the root to still declare every prefix it moves.
        MoveDeclarations(doc.Root, doc...<ds:Signature>(0), "ds")
        MoveDeclarations(doc.Root, doc...<xades:QualifyingProperties>(0), "xades")
        ' Not yet signed. SignXml must run on this document before it is written out.
        Return doc
    End Function

    ''' <summary>
    ''' Copies each prefix's xmlns declaration from the root onto el, placed before el's own
    ''' attributes, then removes it from the root. A prefix the root does not declare makes
    ''' root.Attribute return Nothing and throws.
    ''' </summary>
    Private Shared Sub MoveDeclarations(ByVal root As XElement, ByVal el As XElement, ByVal ParamArray prefixes As String())
        Dim own As List(Of XAttribute) = el.Attributes().ToList()
        el.ReplaceAttributes(prefixes.Select(Function(p) New XAttribute(XNamespace.Xmlns + p, root.Attribute(XNamespace.Xmlns + p).Value)).ToList(), own)
        For Each p As String In prefixes
            root.Attribute(XNamespace.Xmlns + p).Remove()
        Next
    End Sub

    ''' <summary>
    ''' Fills the signature of a composed invoice and returns its hash: SHA-256 of the canonical XML
    ''' without UBLExtensions, cac:Signature and the QR; signed (ECDSA, SHA-256) with key; the QR
    ''' then carries the seller, time, totals, hash, signature, public key and, for simplified
    ''' invoices, the certificate's signature.
    ''' </summary>
    Public Shared Function SignXml(ByVal doc As XDocument, ByVal certificateText As String, ByVal key As AsymmetricKeyParameter, ByVal simplified As Boolean) As String
        ' certificateText is Base64 DER, as read from PCSIDString.txt in ComposeSignXMLUBL.
        Dim cert As X509Certificate = New X509CertificateParser().ReadCertificate(Convert.FromBase64String(certificateText))
        ' Hashing now, while the placeholders are empty, is sound because HashOf removes
        ' UBLExtensions, cac:Signature and the QR. Filling them afterwards leaves the hash
        ' unchanged.
        Dim invoiceHash As String = HashOf(XmlBytes(doc))
        Dim signer As ISigner = SignerUtilities.GetSigner("SHA-256withECDSA")
        signer.Init(True, key)
        ' The 32 decoded hash bytes are what is signed. The ECDSA signer hashes them once more
        ' with SHA-256.
        Dim hashBytes As Byte() = Convert.FromBase64String(invoiceHash)
        signer.BlockUpdate(hashBytes, 0, hashBytes.Length)
        Dim signature As String = Convert.ToBase64String(signer.GenerateSignature())

        ' DigestValue 0 is the invoice's, 1 the signed properties', 2 the certificate's.
        Dim digests As List(Of XElement) = doc...<ds:DigestValue>.ToList()
        ' DigestValue elements come in document order as laid out by ComposeXml: the invoice
        ' reference, the signed-properties reference, then the certificate digest.
        digests(0).Value = invoiceHash
        doc...<ds:SignatureValue>.Value = signature
        doc...<ds:X509Certificate>.Value = certificateText
        doc...<xades:SigningTime>.Value = DateTime.UtcNow.ToString("yyyy-MM-dd'T'HH:mm:ss'Z'", invariant)
        ' The certificate digest is taken over the UTF-8 bytes of the Base64 text, not over the
        ' DER bytes.
        digests(2).Value = Base64Hex(Encoding.UTF8.GetBytes(certificateText))
        ' Issuer name in reversed order, with ", " between its parts.
        doc...<ds:X509IssuerName>.Value = cert.IssuerDN.ToString(True, X509Name.DefaultSymbols).Replace(",", ", ")
        doc...<ds:X509SerialNumber>.Value = cert.SerialNumber.ToString()

        Dim root As XElement = doc.Root
        ' Seller name and VAT number are read back from the composed XML, so they match the Party
        ' element exactly.
        Dim supplier As IEnumerable(Of XElement) = root.<cac:AccountingSupplierParty>.<cac:Party>
        Dim tlv As New TLVCls(supplier.<cac:PartyLegalEntity>.<cbc:RegistrationName>.Value, supplier.<cac:PartyTaxScheme>.<cbc:CompanyID>.Value,
                              root.<cbc:IssueDate>.Value & "T" & root.<cbc:IssueTime>.Value,
                              CDbl(Decimal.Parse(root.<cac:LegalMonetaryTotal>.<cbc:TaxInclusiveAmount>.Value, invariant)),
                              CDbl(Decimal.Parse(root.<cac:TaxTotal>.<cbc:TaxAmount>.Value, invariant)))
        ' The QR starts with TLVCls's encoded fields built from the five values above, then
        ' appends tags 6 to 9.
        Using qr As New MemoryStream()
            Dim fields As Byte() = Convert.FromBase64String(tlv.ToBase64())
            qr.Write(fields, 0, fields.Length)
            ' The hash and signature go in as their Base64 text in UTF-8. The public key goes in
            ' as DER SubjectPublicKeyInfo.
            AddTlv(qr, 6, Encoding.UTF8.GetBytes(invoiceHash))
            AddTlv(qr, 7, Encoding.UTF8.GetBytes(signature))
            AddTlv(qr, 8, SubjectPublicKeyInfoFactory.CreateSubjectPublicKeyInfo(cert.GetPublicKey()).GetDerEncoded())
            ' Tag 9 is written only for simplified invoices.
            If simplified Then AddTlv(qr, 9, cert.GetSignature())
            Dim qrPlace = From r In root.<cac:AdditionalDocumentReference> Where r.<cbc:ID>.Value = "QR"
            ' Finds the reference whose ID is "QR" and fills its attachment.
            qrPlace.<cac:Attachment>.<cbc:EmbeddedDocumentBinaryObject>.Value = Convert.ToBase64String(qr.ToArray())
        End Using

        ' The signed properties are hashed as they stand in the document, in exclusive canonical form.
        Dim xd As New XmlDocument With {.PreserveWhitespace = True}
        ' Must run after SigningTime and the certificate fields are filled, since they sit inside
        ' SignedProperties. Digest 1 lives in SignedInfo, so setting it does not change what was
        ' hashed.
        xd.Load(New MemoryStream(XmlBytes(doc)))
        Dim props As New XmlDocument With {.PreserveWhitespace = True}
        ' Reloaded as a standalone document so that exclusive canonicalisation works on the
        ' element alone.
        props.LoadXml(xd.GetElementsByTagName("SignedProperties", GetXmlNamespace(xades).NamespaceName)(0).OuterXml)
        ' The signed-properties digest, in the same form as the certificate digest.
        digests(1).Value = Base64Hex(Canonical(props, New XmlDsigExcC14NTransform()))
        Return invoiceHash
    End Function

    ''' <summary>
    ''' The invoice hash of an XML file's bytes, as the gateway computes it.
    ''' </summary>
    Public Shared Function HashOf(ByVal xmlFile As Byte()) As String
        ' Whitespace is preserved so that canonicalisation sees the bytes as written.
        Dim xd As New XmlDocument With {.PreserveWhitespace = True}
        xd.Load(New MemoryStream(xmlFile))
        Dim ns As New XmlNamespaceManager(xd.NameTable)
        ns.AddNamespace("ext", GetXmlNamespace(ext).NamespaceName)
        ns.AddNamespace("cac", GetXmlNamespace(cac).NamespaceName)
        ns.AddNamespace("cbc", GetXmlNamespace(cbc).NamespaceName)
        ' Nodes are removed from the parent of each match. No matches leaves the document whole.
        For Each node As XmlNode In xd.SelectNodes("//ext:UBLExtensions|//cac:Signature|//cac:AdditionalDocumentReference[cbc:ID='QR']", ns)
            node.ParentNode.RemoveChild(node)
        Next
        Using sha As SHA256 = SHA256.Create()
            ' Inclusive C14N, then SHA-256, then Base64 of the 32 raw bytes, unlike Base64Hex.
            Return Convert.ToBase64String(sha.ComputeHash(Canonical(xd, New XmlDsigC14NTransform())))
        End Using
    End Function

    ''' <summary>
    ''' UTF-8 without byte order mark and without indentation, so removing the signature parts
    ''' leaves no whitespace behind.
    ''' </summary>
    Public Shared Function XmlBytes(ByVal doc As XDocument) As Byte()
        ' Default writer settings with no indent; only the byte order mark is switched off. The
        ' XML declaration is still written.
        Using ms As New MemoryStream()
            Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
                doc.Save(w)
            End Using
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' A PEM holding a key pair returns its private half, and one holding a bare key returns that
    ''' key. Any other PEM object fails the cast and throws.
    ''' </summary>
    Public Shared Function ReadPrivateKey(ByVal pemFile As String) As AsymmetricKeyParameter
        Using reader As New StreamReader(pemFile)
            Dim pem As Object = New PemReader(reader).ReadObject()
            If TypeOf pem Is AsymmetricCipherKeyPair Then Return CType(pem, AsymmetricCipherKeyPair).Private
            Return CType(pem, AsymmetricKeyParameter)
        End Using
    End Function

    ''' <summary>
    ''' The transform's output stream is copied out whole as the canonical bytes.
    ''' </summary>
    Private Shared Function Canonical(ByVal xd As XmlDocument, ByVal transform As Transform) As Byte()
        transform.LoadInput(xd)
        Using ms As New MemoryStream()
            CType(transform.GetOutput(GetType(Stream)), Stream).CopyTo(ms)
            Return ms.ToArray()
        End Using
    End Function

    ' ZATCA's digest of the certificate and of the signed properties: Base64 of the hex SHA-256.
    Private Shared Function Base64Hex(ByVal data As Byte()) As String
        ' For example, a 32-byte digest becomes 64 lowercase hex characters, which encode to 88
        ' Base64 characters.
        Using sha As SHA256 = SHA256.Create()
            Return Convert.ToBase64String(Encoding.UTF8.GetBytes(BitConverter.ToString(sha.ComputeHash(data)).Replace("-", "").ToLower()))
        End Using
    End Function

    ''' <summary>
    ''' The length is a single byte, so CByte throws OverflowException for a value over 255 bytes.
    ''' </summary>
    Private Shared Sub AddTlv(ByVal ms As MemoryStream, ByVal tag As Byte, ByVal value As Byte())
        ms.WriteByte(tag)
        ms.WriteByte(CByte(value.Length))
        ms.Write(value, 0, value.Length)
    End Sub

    ''' <summary>
    ''' With no row (simplified buyer, or an unknown client) only the registration name is written.
    ''' </summary>
    Private Shared Function Party(ByVal r As DataRow, ByVal name As String) As XElement
        If r Is Nothing Then
            Return <cac:Party><cac:PartyLegalEntity><cbc:RegistrationName><%= name %></cbc:RegistrationName></cac:PartyLegalEntity></cac:Party>
        End If
        ' A two-letter country value is upper-cased, so "sa" becomes "SA". Anything else, such as
        ' a full country name or blank, becomes "SA".
        Dim country As String = Pick(r, "country")
        Return <cac:Party>
                   <%= If(Pick(r, "cr_no") = "", Nothing, <cac:PartyIdentification><cbc:ID schemeID="CRN"><%= Pick(r, "cr_no") %></cbc:ID></cac:PartyIdentification>) %>
                   <cac:PostalAddress>
                       <%= Opt(<cbc:StreetName/>, Pick(r, "StreetName")) %>
                       <%= Opt(<cbc:AdditionalStreetName/>, Pick(r, "Additional_StreetName")) %>
                       <%= Opt(<cbc:BuildingNumber/>, Pick(r, "building_no")) %>
                       <%= Opt(<cbc:PlotIdentification/>, Pick(r, "PlotIdentification")) %>
                       <%= Opt(<cbc:CitySubdivisionName/>, Pick(r, "district")) %>
                       <%= Opt(<cbc:CityName/>, Pick(r, "cityName")) %>
                       <%= Opt(<cbc:PostalZone/>, Pick(r, "pincode")) %>
                       <%= Opt(<cbc:CountrySubentity/>, Pick(r, "stateName")) %>
                       <cac:Country><cbc:IdentificationCode><%= If(country.Length = 2, country.ToUpper(), "SA") %></cbc:IdentificationCode></cac:Country>
                   </cac:PostalAddress>
                   <cac:PartyTaxScheme>
                       <%= Opt(<cbc:CompanyID/>, Pick(r, "tax_no")) %>
                       <cac:TaxScheme><cbc:ID>VAT</cbc:ID></cac:TaxScheme>
                   </cac:PartyTaxScheme>
                   <cac:PartyLegalEntity><cbc:RegistrationName><%= name %></cbc:RegistrationName></cac:PartyLegalEntity>
               </cac:Party>
    End Function

    ' VAT category S for a rate above zero, otherwise O (not subject to VAT) with its reason.
    Private Shared Function TaxCategory(ByVal rate As Decimal) As XElement
        ' Used by both the discount allowances and the tax subtotals. A rate of 0 adds the
        ' exemption code and reason; a positive rate has none.
        Return <cac:TaxCategory>
                   <cbc:ID schemeID="UN/ECE 5305" schemeAgencyID="6"><%= If(rate > 0, "S", "O") %></cbc:ID>
                   <cbc:Percent><%= Amt(rate) %></cbc:Percent>
                   <%= If(rate > 0, Nothing, <cbc:TaxExemptionReasonCode>VATEX-SA-OOS</cbc:TaxExemptionReasonCode>) %>
                   <%= If(rate > 0, Nothing, <cbc:TaxExemptionReason>Not subject to VAT</cbc:TaxExemptionReason>) %>
                   <cac:TaxScheme><cbc:ID schemeID="UN/ECE 5153" schemeAgencyID="6">VAT</cbc:ID></cac:TaxScheme>
               </cac:TaxCategory>
    End Function

    ' The element with the text, or Nothing (left out) when the text is blank.
    Private Shared Function Opt(ByVal el As XElement, ByVal text As String) As XElement
        ' A blank text returns Nothing, so the element is left out of the XML.
        If String.IsNullOrWhiteSpace(text) Then Return Nothing
        el.Value = text.Trim()
        Return el
    End Function

    ' The Arabic column (name & "_ar") when it is filled, otherwise the column itself.
    Private Shared Function Pick(ByVal r As DataRow, ByVal name As String) As String
        ' A column that is missing, NULL or blank is skipped. For example, "tax_no" has no "_ar"
        ' column, so the VAT number itself is used. All values are returned trimmed.
        For Each col As String In {name & "_ar", name}
            If r.Table.Columns.Contains(col) AndAlso Not IsDBNull(r(col)) AndAlso r(col).ToString().Trim() <> "" Then Return r(col).ToString().Trim()
        Next
        Return ""
    End Function

    Private Shared Function Num(ByVal value As Object) As Decimal
        ' NULL or Nothing counts as 0, so a missing price, quantity, rate or discount adds
        ' nothing.
        Return If(value Is Nothing OrElse IsDBNull(value), 0D, CDec(value))
    End Function

    Private Shared Function Amt(ByVal value As Decimal) As String
        ' Two decimals and no thousands separator, so 1234.5 becomes "1234.50".
        Return value.ToString("0.00", invariant)
    End Function
End Class
