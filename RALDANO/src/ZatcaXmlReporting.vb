' Sends a signed UBL invoice XML file to the ZATCA fatoora gateway for clearance or reporting, and
' returns the outcome as a JSON string. Reporting drives the flow: it reads the invoice hash and
' UUID from the XML, wraps the base64 file in a JSON body, authenticates with Basic credentials
' that PortalAuthentication builds from files under the branch folder, and posts to the live or
' simulation endpoint. On a 2xx clearance response, ComposeStdInvoices decodes the returned
' invoice to disk and GetQrCodeBase64ZatcaCryptStamp reads its QR stamp back. HandleErrorCodes
' turns other status codes into text, and DisconnectPortal runs on every exit after the request is
' sent.
Imports System.IO

Public Class ZatcaXmlReporting

    Dim AppPath = My.Application.Info.DirectoryPath
    Dim success As Boolean
    ''' <summary>
    ''' Reporting sets this from the branch folder and then passes it to PortalAuthentication as an
    ''' argument.
    ''' </summary>
    Dim certPath As String = ""
    Dim postCmdType As String = ""

    ''' <summary>
    ''' Closes the connection, waiting at most 100 ms, and clears every header added for the
    ''' request, so a reused Chilkat.Rest object does not resend the Authorization header. The tuple
    ''' carries the success flag and a message.
    ''' </summary>
    Public Function DisconnectPortal(rest As Chilkat.Rest) As Tuple(Of Boolean, String)
        Dim disconnected = rest.Disconnect(100)
        rest.ClearAllHeaders()
        If disconnected = False Then
            Return Tuple.Create(False, "Failed to disconnect...Portal")
        End If
        Return Tuple.Create(True, "Disconnected")
    End Function

    ''' <summary>
    ''' Joins the identifier and secret as "id:secret" and base64-encodes them for a Basic header.
    ''' Reporting and clearance use the PCSID files, and compliance checks use the CCSID files. Any
    ''' other command type falls through and returns Nothing.
    ''' </summary>
    Public Function PortalAuthentication(postCmdType As String, certPath As String)

        '//////////////////////////////////////////////////////////////
        '////////////// Authentication /////////////////////////////
        '///////////////////////////////////////////////////////////

        If postCmdType = "INVOICE_REPORTING" Or postCmdType = "INVOICE_CLEARANCE" Then
            ' certPath must end with a separator, e.g. "Branch1\GeneratedCCSID\" &
            ' "PCSIDString.txt". TrimEnd below strips a trailing newline from each file before
            ' joining.
            Dim PCSIDString As String = File.ReadAllText(certPath & "PCSIDString.txt")
            Dim PCSIDSecret As String = File.ReadAllText(certPath & "PCSIDSecret.txt")
            Dim encodedString As String = Base64Encode(PCSIDString.TrimEnd() & ":" & PCSIDSecret.TrimEnd())
            Return encodedString
        ElseIf postCmdType = "INVOICE_COMPLIANCE_CHECK" Then
            Dim CCSIDString As String = File.ReadAllText(certPath & "//CCSIDString.txt")
            Dim CCSIDSecret As String = File.ReadAllText(certPath & "//CCSIDSecret.txt")
            Dim encodedString As String = Base64Encode(CCSIDString.TrimEnd() & ":" & CCSIDSecret.TrimEnd())
            Return encodedString
        End If
    End Function

    ''' <summary>
    ''' Encodes the UTF-8 bytes of the text, e.g. "abc" becomes "YWJj".
    ''' </summary>
    Shared Function Base64Encode(plainText As String) As String
        Dim plainTextBytes As Object = System.Text.Encoding.UTF8.GetBytes(plainText)
        Return System.Convert.ToBase64String(plainTextBytes)

    End Function
    '/////////////////////////////////////////////////////////////////////////
    '///////////////// Handle Error codes on ZATCA portal ////////////////
    '/////////////////////////////////////////////////////////////////////

    Public Function HandleErrorCodes(respStatusCode As Integer)
        ' Check response status codes
        Select Case respStatusCode
            Case 400
                Return "Error code 400 on the ZATCA (Zakat, Tax and Customs Authority) e-invoicing portal indicates a Bad Request."

            Case 401
                Return "Unauthorized user."

            Case 501
                Return "Duplicate invoice. Ensure the invoice number is unique and hasn't been submitted previously."
            Case 601, 701
                Return "Invoice date issue. Verify the invoice date is correct, not in the future, or too far in the past."

            Case 500
                Return "A 500 Internal Server Error on the ZATCA portal indicates an issue on the server side."

            Case Else
                Return "Unknown error."
        End Select

    End Function

    ''' <summary>
    ''' Decodes the base64 invoice returned by the clearance endpoint and writes the resulting XML
    ''' bytes to newXmlPathFile. Returns False if the text will not decode or the file cannot be
    ''' written, and True otherwise.
    ''' </summary>
    Public Function ComposeStdInvoices(ByVal newXmlPathFile As String, ByVal responseXml As String)

        Dim binDataObj As New Chilkat.BinData()

        Dim success As Boolean = binDataObj.AppendEncoded(responseXml, "base64")

        If (success = False) Then
            Return False
        End If

        ' save the decoded xml
        success = binDataObj.WriteFile(newXmlPathFile)
        If (success = False) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Loads an invoice XML file and returns the content of the embedded binary object in the third
    ''' AdditionalDocumentReference (index 2 counted from zero), which the caller treats as the
    ''' base64 QR stamp. Returns Nothing when the file cannot be loaded.
    ''' </summary>
    Public Function GetQrCodeBase64ZatcaCryptStamp(invoiceFilePath)
        Dim xml As New Chilkat.Xml()

        Dim success As Boolean = xml.LoadXmlFile(invoiceFilePath)
        If (success = False) Then
            Return Nothing
        End If
        ' to get the QrCode base64 zatcaCrypt stamp 
        Dim value As String = xml.GetChildContent("cac:AdditionalDocumentReference[2]|cac:Attachment|cbc:EmbeddedDocumentBinaryObject")
        Return value
    End Function

    '// Main function to enforce rules on fatora portal.
    Public Function Reporting(fname As String, branchFolder As String, postCmdType As String, ZatcaIntegrationType As String) As String

        ' Cleared invoices are saved here under the same file name as the input.
        Dim clearedInvoiceFolder = branchFolder & "\clearanceReportingXML\Standard\"
        certPath = branchFolder & "\GeneratedCCSID\"

        Dim fileName As String = System.IO.Path.GetFileName(fname)
        Dim inVoiceFilePath As String = fname
        '-------------------------loading a xml file---------------------------------

        Dim xml As New Chilkat.Xml
        Dim success As Boolean = xml.LoadXmlFile(inVoiceFilePath)
        If (success = False) Then
            ' A file that cannot be parsed ends the call here, before any connection is opened.
            Return Newtonsoft.Json.JsonConvert.SerializeObject(New With {.reportingStatus = xml.LastErrorText})
        End If
        ' to get the invoice hash
        Dim invoiceHash As String = xml.GetChildContent("ext:UBLExtensions|ext:UBLExtension|ext:ExtensionContent|sig:UBLDocumentSignatures|sac:SignatureInformation|ds:Signature|ds:SignedInfo|ds:Reference[0]|ds:DigestValue")
        ' The hash sent is the digest of the first signature Reference, so the file must already
        ' be signed and carry a UUID.
        Dim uuid As String = xml.GetChildContent("cbc:UUID")


        Dim invoice As New Chilkat.BinData
        ' The raw file bytes, not the parsed XML, are encoded, so the payload matches the signed
        ' content byte for byte.
        success = invoice.LoadFile(inVoiceFilePath)
        Dim InvoiceEncoded As String = invoice.GetEncoded("base64")
        '----------- invoice request message  -----------------
        Dim invoiceObj As New Chilkat.JsonObject
        invoiceObj.UpdateString("invoiceHash", invoiceHash)
        invoiceObj.UpdateString("uuid", uuid)
        invoiceObj.UpdateString("invoice", InvoiceEncoded)

        Dim rest As New Chilkat.Rest()
        ' Connects over TLS on port 443 with auto-reconnect enabled. A failed connect only shows a
        ' message box, and execution continues to the request.
        success = rest.Connect("gw-fatoora.zatca.gov.sa", 443, True, True)
        If (success <> True) Then
            MsgBox("not connected")
        End If

        rest.AddHeader("accept", "application/json")
        rest.AddHeader("Content-Type", "application/json")
        rest.AddHeader("Accept-Language", "en")
        rest.AddHeader("Clearance-Status", "1")
        rest.AddHeader("Accept-Version", "V2")

        Dim requestSource As New Chilkat.StringBuilder
        invoiceObj.EmitSb(requestSource)

        Dim responseBody As New Chilkat.StringBuilder()
        Dim apiResource As String = String.Empty

        ' Authorization is added only for clearance and reporting. For any other command type,
        ' apiResource stays empty.
        If postCmdType = "INVOICE_CLEARANCE" Then
            rest.AddHeader("Authorization", "Basic " & PortalAuthentication(postCmdType, certPath))
            If ZatcaIntegrationType = "Live" Then
                apiResource = "/e-invoicing/core/invoices/clearance/single"
            Else
                apiResource = "/e-invoicing/simulation/invoices/clearance/single"
            End If

        ElseIf postCmdType = "INVOICE_REPORTING" Then
            rest.AddHeader("Authorization", "Basic " & PortalAuthentication(postCmdType, certPath))
            If ZatcaIntegrationType = "Live" Then
                apiResource = "/e-invoicing/core/invoices/reporting/single"
            Else
                apiResource = "/e-invoicing/simulation/invoices/reporting/single"
            End If
        End If


        ' Sends requestSource as the body and fills responseBody with the portal's reply.
        success = rest.FullRequestSb("POST", apiResource, requestSource, responseBody)

        If success <> True Then
            DisconnectPortal(rest)
        End If


        Dim code = rest.ResponseStatusCode

        ' Combines the status, CRLF and raw body, e.g. "Response Code: 200" followed by the JSON
        ' text; both success shapes return this.
        Dim value As String = "Response Code: " & code.ToString & Chr(13) & Chr(10) & responseBody.GetAsString
        Dim qrCode As String = String.Empty

        ''-------Success Response -----------
        If code >= 200 AndAlso code < 300 Then
            Dim responseResult As Object
            ' Takes the text between clearedInvoice":" and "}, which is the base64 invoice when
            ' that field closes the response object. Reporting responses leave this unused.
            Dim clearedInvoice As String = responseBody.GetBetween("clearedInvoice"":""", """}")

            ' Contains is used, not equality. Every other 2xx response is treated as a reported
            ' invoice.
            If postCmdType.Contains("INVOICE_CLEARANCE") Then

                ' base64 encoded xml invoice 

                '---clearance  response
                Dim newXmlPathFile = clearedInvoiceFolder & fileName
                success = ComposeStdInvoices(newXmlPathFile, clearedInvoice)

                If (success = False) Then
                    DisconnectPortal(rest)
                    Return Newtonsoft.Json.JsonConvert.SerializeObject(New With {.reportingStatus = "Failed to save the cleared invoice."})
                End If

                Dim errors As String = String.Empty
                ' The stamp is read from the saved cleared file, not from the submitted one.
                qrCode = GetQrCodeBase64ZatcaCryptStamp(newXmlPathFile)
                If String.IsNullOrEmpty(qrCode) Then errors = "Failed to read the QR code from the cleared invoice."
                If Not String.IsNullOrEmpty(errors) Then
                    DisconnectPortal(rest)
                    Return Newtonsoft.Json.JsonConvert.SerializeObject(New With {.reportingStatus = errors})
                End If

                responseResult = New With {
                 .status = "CLEARANCE-RECEIVED",
                 .details = "CLEARED",
                 .qr_code = qrCode,
                 .response_code = code,
                 .response_text = value
             }


            Else
                responseResult = New With {
                .status = "REPORTED",
                .details = "PASSED",
                .response_code = code,
                .response_text = value}

            End If


            ' Serialized before the disconnect, so the returned text does not depend on the
            ' disconnect result.
            Dim json As String = Newtonsoft.Json.JsonConvert.SerializeObject(responseResult)
            DisconnectPortal(rest)
            Return json

            ''-------Failed Response-------
        Else

            ' Error responses carry only the mapped message, without the status code or the
            ' response body.
            Dim errMsge As String = HandleErrorCodes(code)
            DisconnectPortal(rest)
            Dim responseResult As Object = New With {
                .reportingStatus = errMsge}

            Dim json As String = Newtonsoft.Json.JsonConvert.SerializeObject(responseResult)

            Return json
        End If
    End Function
End Class
