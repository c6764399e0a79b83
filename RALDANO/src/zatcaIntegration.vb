Imports System.IO
Imports Org.BouncyCastle.Asn1
Imports Org.BouncyCastle.Asn1.Pkcs
Imports Org.BouncyCastle.Asn1.Sec
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Crypto.Parameters
Imports Org.BouncyCastle.OpenSsl
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security

''' <summary>
''' ZATCA settings and onboarding of this company/branch (one row each in zatcaIntegration and
''' zatca_settings for GetCompanyBranchFilter). Onboarding makes a secp256k1 key and a CSR, asks the
''' gateway for the compliance CSID with the OTP, passes the compliance invoices of the chosen
''' invoice types, then asks for the production CSID. The files go to
''' ZatcaXmlcreation.BranchFolder()\GeneratedCCSID, where ZatcaXmlReporting and ZatcaXmlcreation
''' read them; integrationstatus becomes 1 only when all steps passed.
''' </summary>
Public Class zatcaIntegration
    ''' <summary>
    ''' Every query in this form goes through obj. Parameters added to obj.cmd stay attached across
    ''' gettable and execon calls until Parameters.Clear is called. obj.dt is read as the result of
    ''' the latest gettable, so each block reads it before the next query replaces it.
    ''' </summary>
    Dim obj As New Class1
    Dim reporting As New ZatcaXmlReporting
    Dim language As String
    ''' <summary>
    ''' This value is loaded from the stored row and written back unchanged by every SaveSettings
    ''' call, so a plain save keeps the current status. Only onboardbtn_Click raises it to 1, after
    ''' Onboard returns True.
    ''' </summary>
    Dim integrationStatus As Integer = 0

    ''' <summary>
    ''' Every SELECT, UPDATE and existence check here appends this after WHERE, which ties each
    ''' zatcaIntegration and zatca_settings row to the current company and branch.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub zatcaIntegration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            language = Class_sharedData.Language
            ClassThemeManager.StyleButton(savebtn, "primary")
            ClassThemeManager.StyleButton(onboardbtn, "primary")
            ClassThemeManager.StyleButton(exit_btn, "exit")
            ClassThemeManager.StyleForm(Me, Headerlabel)
            If language = "AR" Then
                Me.Text = "الربط مع هيئة الزكاة"
                Headerlabel.Text = "الربط مع هيئة الزكاة"
                savebtn.Text = "حفظ"
                onboardbtn.Text = "ربط الجهاز"
                exit_btn.Text = "خروج"
            End If
            ' The lists are filled before LoadSettings so that SetCombo can find the stored
            ' values. A stored value missing from a list is added by SetCombo instead of being
            ' dropped.
            integrationTypeCombo.Items.AddRange(New Object() {"Simulation", "Live"})
            ' Each digit is a flag read by ComplianceChecks: the first for standard invoices, the
            ' second for simplified ones. So 1100 runs both sets of compliance documents, 1000
            ' only the standard set and 0100 only the simplified set.
            invoiceTypeCombo.Items.AddRange(New Object() {"1100", "1000", "0100"})
            submitTypeCombo.Items.AddRange(New Object() {"ByInvoiceSave", "Manual"})
            productLanguageCombo.Items.AddRange(New Object() {"En", "Ar"})
            LoadSettings()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub LoadSettings()
        obj.cmd.Parameters.Clear()
        ' TOP 1 reads a single row per company and branch. When none exists, the form is prefilled
        ' from the branch profile instead.
        obj.gettable("SELECT TOP 1 [integrationstatus],[integrationType],[organizationName],[tin],[commonName],[state],[StreetName],[email],[businessCategory],[invoiceType],[otp] FROM [zatcaIntegration] WHERE " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            Dim r As DataRow = obj.dt.Rows(0)
            ' Val turns empty text into 0, so a blank status counts as not onboarded.
            integrationStatus = CInt(Val(r("integrationstatus").ToString()))
            SetCombo(integrationTypeCombo, r("integrationType").ToString())
            organizationTxt.Text = r("organizationName").ToString()
            tinTxt.Text = r("tin").ToString()
            commonNameTxt.Text = r("commonName").ToString()
            unitTxt.Text = r("state").ToString()
            streetTxt.Text = r("StreetName").ToString()
            emailTxt.Text = r("email").ToString()
            categoryTxt.Text = r("businessCategory").ToString()
            SetCombo(invoiceTypeCombo, r("invoiceType").ToString())
            otpTxt.Text = r("otp").ToString()
        Else
            ' A first visit starts from the branch profile.
            Dim seller As DataRow = New ZatcaXmlcreation().SellerData()
            ' Without a branch profile the text boxes stay empty, and SaveSettings refuses to save
            ' until the required ones are filled in by hand.
            If seller IsNot Nothing Then
                organizationTxt.Text = seller("ledger_name").ToString()
                tinTxt.Text = seller("tax_no").ToString()
                unitTxt.Text = seller("branch_name").ToString()
                streetTxt.Text = seller("StreetName").ToString()
            End If
            SetCombo(integrationTypeCombo, "Simulation")
            SetCombo(invoiceTypeCombo, "1100")
        End If
        ' The columns are read below by position: 0 is the submit type, 1 the start date and 2 the
        ' product name language.
        obj.gettable("SELECT TOP 1 [submittype],[submitStartDate],[productNamelanguage] FROM [zatca_settings] WHERE " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            SetCombo(submitTypeCombo, obj.dt.Rows(0)(0).ToString())
            ' A null start date leaves the picker at its current value, and that value is saved as
            ' the start date on the next save.
            If Not IsDBNull(obj.dt.Rows(0)(1)) Then submitStartDatePicker.Value = CDate(obj.dt.Rows(0)(1))
            SetCombo(productLanguageCombo, obj.dt.Rows(0)(2).ToString())
        Else
            SetCombo(submitTypeCombo, "ByInvoiceSave")
            SetCombo(productLanguageCombo, "En")
        End If
        ShowStatus()
    End Sub

    ' Selects value, adding it first when an older row holds a value the list lacks.
    Private Sub SetCombo(ByVal combo As ComboBox, ByVal value As String)
        ' An empty stored value selects nothing, so on load the combo keeps SelectedIndex -1,
        ' which SaveSettings rejects for the integration and invoice type combos.
        If value = "" Then Return
        If Not combo.Items.Contains(value) Then combo.Items.Add(value)
        combo.SelectedItem = value
    End Sub

    Private Sub ShowStatus()
        If integrationStatus = 1 Then
            statusValueLabel.Text = If(language = "AR", "تم الربط", "Onboarded")
            statusValueLabel.ForeColor = Color.Green
        Else
            statusValueLabel.Text = If(language = "AR", "غير مربوط", "Not onboarded")
            statusValueLabel.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Writes both rows (update when one exists for the filter, else insert); False after a
    ''' message when a value is missing or the database refused.
    ''' </summary>
    Private Function SaveSettings() As Boolean
        Dim tin As String = tinTxt.Text.Trim()
        ' Street, email, business category and OTP are not required for saving; the OTP is checked
        ' only by onboardbtn_Click.
        If organizationTxt.Text.Trim() = "" OrElse commonNameTxt.Text.Trim() = "" OrElse unitTxt.Text.Trim() = "" OrElse integrationTypeCombo.SelectedIndex < 0 OrElse invoiceTypeCombo.SelectedIndex < 0 Then
            MessageBox.Show(If(language = "AR", "يرجى إدخال جميع البيانات المطلوبة.", "Please fill in all the required fields."), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' All four tests must pass. For example, 300000000000003 is accepted, while
        ' 300000000000004 fails on the last digit and a 14-digit value fails on length, both with
        ' the same message.
        If tin.Length <> 15 OrElse Not tin.All(AddressOf Char.IsDigit) OrElse Not tin.StartsWith("3") OrElse Not tin.EndsWith("3") Then
            MessageBox.Show(If(language = "AR", "يجب أن يتكون الرقم الضريبي من 15 رقمًا يبدأ وينتهي بالرقم 3.", "VAT Number should be 15 digits, beginning and ending with 3."), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            tinTxt.Focus()
            Return False
        End If
        Dim filter As String = GetCompanyBranchFilter("")
        ' One parameter set serves both tables: the existence checks and whichever UPDATE or
        ' INSERT runs for each table all reuse this command. So it is cleared once here and every
        ' value is added up front.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
        obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
        obj.cmd.Parameters.AddWithValue("@integrationstatus", integrationStatus)
        obj.cmd.Parameters.AddWithValue("@integrationType", integrationTypeCombo.SelectedItem.ToString())
        obj.cmd.Parameters.AddWithValue("@organizationName", organizationTxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@tin", tin)
        obj.cmd.Parameters.AddWithValue("@commonName", commonNameTxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@state", unitTxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@StreetName", streetTxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@email", emailTxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@businessCategory", categoryTxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@invoiceType", invoiceTypeCombo.SelectedItem.ToString())
        obj.cmd.Parameters.AddWithValue("@otp", otpTxt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@username", Class_sharedData.UserId.ToString())
        ' The date is formatted in invariant culture so the text does not depend on the machine's
        ' regional settings; @editdate for zatca_settings is passed as a DateTime instead.
        obj.cmd.Parameters.AddWithValue("@date", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
        ' The If operator falls back to empty text (or to En on the language line) when no item is
        ' selected, so ToString is not called on Nothing.
        obj.cmd.Parameters.AddWithValue("@submittype", If(submitTypeCombo.SelectedItem, "").ToString())
        obj.cmd.Parameters.AddWithValue("@submitStartDate", submitStartDatePicker.Value.Date)
        obj.cmd.Parameters.AddWithValue("@productNamelanguage", If(productLanguageCombo.SelectedItem, "En").ToString())
        obj.cmd.Parameters.AddWithValue("@userid", Class_sharedData.UserId)
        obj.cmd.Parameters.AddWithValue("@editdate", DateTime.Now)
        Dim res As String
        ' The UPDATE leaves company and branch as they are, since the filter already selects the
        ' row by them; the INSERT takes them from the session values.
        If obj.gettable("SELECT [Id] FROM [zatcaIntegration] WHERE " & filter).Rows.Count > 0 Then
            res = obj.execon("UPDATE [zatcaIntegration] SET [integrationstatus]=@integrationstatus,[integrationType]=@integrationType,[organizationName]=@organizationName,[tin]=@tin,[commonName]=@commonName,[state]=@state,[StreetName]=@StreetName,[email]=@email,[businessCategory]=@businessCategory,[invoiceType]=@invoiceType,[otp]=@otp,[username]=@username,[date]=@date WHERE " & filter)
        Else
            res = obj.execon("INSERT INTO [zatcaIntegration] ([company],[branch],[integrationstatus],[integrationType],[organizationName],[tin],[commonName],[state],[StreetName],[email],[businessCategory],[invoiceType],[otp],[username],[date]) VALUES (@company,@branch,@integrationstatus,@integrationType,@organizationName,@tin,@commonName,@state,@StreetName,@email,@businessCategory,@invoiceType,@otp,@username,@date)")
        End If
        ' A numeric execon result counts as success. zatca_settings is written only after
        ' zatcaIntegration succeeded, and res then holds the result of the last statement run.
        If IsNumeric(res) Then
            If obj.gettable("SELECT [Id] FROM [zatca_settings] WHERE " & filter).Rows.Count > 0 Then
                res = obj.execon("UPDATE [zatca_settings] SET [submittype]=@submittype,[submitStartDate]=@submitStartDate,[productNamelanguage]=@productNamelanguage,[username]=@userid,[editdate]=@editdate WHERE " & filter)
            Else
                res = obj.execon("INSERT INTO [zatca_settings] ([company],[branch],[submittype],[submitStartDate],[productNamelanguage],[username],[editdate]) VALUES (@company,@branch,@submittype,@submitStartDate,@productNamelanguage,@userid,@editdate)")
            End If
        End If
        ' This check covers a failure on either table; when zatcaIntegration failed,
        ' zatca_settings was not touched.
        If Not IsNumeric(res) Then
            MsgBox("Error saving record: " & res, MsgBoxStyle.Critical, "Database Error")
            Return False
        End If
        Return True
    End Function

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Cancelling at the confirmation leaves both tables as they were.
            If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
            If SaveSettings() Then MsgBox(If(language = "AR", "تم الحفظ بنجاح", "Saved successfully"), MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Error !!")
        End Try
    End Sub

    Private Sub onboardbtn_Click(sender As Object, e As EventArgs) Handles onboardbtn.Click
        Try
            ' The OTP is checked here and not in SaveSettings because only the compliance CSID
            ' request in Onboard sends it.
            If otpTxt.Text.Trim() = "" Then
                MessageBox.Show(If(language = "AR", "أدخل رمز التحقق (OTP) من بوابة فاتورة.", "Enter the OTP from the Fatoora portal."), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                otpTxt.Focus()
                Return
            End If
            If MsgBox(If(language = "AR", "إنشاء مفتاح جديد وربط هذا الفرع؟", "Create a new key and onboard this branch (" & integrationTypeCombo.Text & ")?"), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
            ' Saving first validates the fields that go into the CSR and stores them with the OTP.
            ' integrationStatus is saved with its current value at this point.
            If Not SaveSettings() Then Return
            ' Onboard makes several blocking gateway requests, so the wait cursor stays on until
            ' the Finally block resets it.
            Cursor = Cursors.WaitCursor
            If Onboard() Then
                ' The status is set only when all three gateway steps succeeded, and the second
                ' save then stores 1 in integrationstatus.
                integrationStatus = 1
                If SaveSettings() Then MsgBox(If(language = "AR", "تم الربط مع هيئة الزكاة بنجاح", "Onboarded with ZATCA successfully"), MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Error !!")
        Finally
            ' The Finally block runs after success, failure or an exception, so the cursor is
            ' restored and the status label matches integrationStatus.
            Cursor = Cursors.Default
            ShowStatus()
        End Try
    End Sub

    ''' <summary>
    ''' The three gateway steps. The new key and the production CSID are written only at the end,
    ''' so a failed attempt leaves a working earlier onboarding as it was.
    ''' </summary>
    Private Function Onboard() As Boolean
        ' The folder is created when missing. Each file written below replaces any earlier file of
        ' the same name.
        Dim certPath As String = ZatcaXmlcreation.BranchFolder() & "\GeneratedCCSID\"
        Directory.CreateDirectory(certPath)
        ' Only the exact text Live selects the core path; any other selection, including
        ' Simulation, uses the simulation path. The same flag picks the certificate template in
        ' CsrAttributes.
        Dim live As Boolean = integrationTypeCombo.Text = "Live"
        Dim api As String = If(live, "/e-invoicing/core", "/e-invoicing/simulation")

        Dim generator As New ECKeyPairGenerator()
        ' A new secp256k1 key pair is made on every attempt, and it stays only in memory until the
        ' production CSID arrives.
        generator.Init(New ECKeyGenerationParameters(SecObjectIdentifiers.SecP256k1, New SecureRandom()))
        Dim pair As AsymmetricCipherKeyPair = generator.GenerateKeyPair()
        ' The CSR is signed with SHA-256 ECDSA by the new private key and carries the subject from
        ' CsrSubject and the extension request from CsrAttributes.
        Dim csrPem As String = Pem(New Pkcs10CertificationRequest(New Asn1SignatureFactory("SHA256WITHECDSA", pair.Private), CsrSubject(), pair.Public, CsrAttributes(live)))
        File.WriteAllText(certPath & "taxpayer.csr", csrPem)

        Dim body As New Chilkat.JsonObject
        ' The gateway receives the CSR PEM text, Base64-encoded once more, in the csr field.
        body.UpdateString("csr", ZatcaXmlReporting.Base64Encode(csrPem))
        ' The compliance request is the only one authenticated by the OTP header; the later steps
        ' use Basic authorization built from the compliance files.
        Dim answer As Newtonsoft.Json.Linq.JObject = PostPortal(api & "/compliance", body, "OTP", otpTxt.Text.Trim())
        If answer Is Nothing Then Return False
        ' The compliance token and secret are written now, before the checks, because
        ' ComplianceChecks reads CCSIDString.txt and PortalAuthentication is given certPath to
        ' build the Basic credentials.
        File.WriteAllText(certPath & "CCSIDString.txt", answer("binarySecurityToken").ToString())
        File.WriteAllText(certPath & "CCSIDSecret.txt", answer("secret").ToString())
        ' The request id is kept for the production CSID request, which names the compliance
        ' request by this id.
        Dim requestId As String = answer("requestID").ToString()

        ' Any rejected compliance document ends onboarding here, before the production request,
        ' and the new key is then discarded unsaved.
        If Not ComplianceChecks(api, certPath, pair.Private) Then Return False

        body = New Chilkat.JsonObject
        body.UpdateString("compliance_request_id", requestId)
        answer = PostPortal(api & "/production/csids", body, "Authorization", "Basic " & reporting.PortalAuthentication("INVOICE_COMPLIANCE_CHECK", certPath))
        If answer Is Nothing Then Return False
        ' The private key is saved only here, together with the production token and secret, so
        ' PrivateKey.pem and the PCSID files are replaced as a set.
        File.WriteAllText(certPath & "PrivateKey.pem", Pem(pair.Private))
        File.WriteAllText(certPath & "PCSIDString.txt", answer("binarySecurityToken").ToString())
        File.WriteAllText(certPath & "PCSIDSecret.txt", answer("secret").ToString())
        Return True
    End Function

    ''' <summary>
    ''' One invoice, debit note and credit note for each invoice type the CSR allows (the digits of
    ''' 1100: standard, simplified), signed with the compliance certificate and chained by PIH.
    ''' </summary>
    Private Function ComplianceChecks(ByVal api As String, ByVal certPath As String, ByVal key As AsymmetricKeyParameter) As Boolean
        Dim composer As New ZatcaXmlcreation
        Dim seller As DataRow = composer.SellerData()
        If seller Is Nothing Then
            MessageBox.Show(If(language = "AR", "أكمل بيانات الفرع أولاً.", "Complete the branch profile (address, VAT number) first."), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' CCSIDString.txt holds the token as Base64; decoding it gives the certificate text that
        ' is passed to SignXml.
        Dim certificateText As String = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(File.ReadAllText(certPath & "CCSIDString.txt").Trim()))
        ' A single test line, quantity 1 at price 100 with no discount and 15 percent VAT, is
        ' reused by every compliance document.
        Dim lines As New DataTable
        lines.Columns.Add("name")
        lines.Columns.Add("qty", GetType(Decimal))
        lines.Columns.Add("price", GetType(Decimal))
        lines.Columns.Add("item_discount", GetType(Decimal))
        lines.Columns.Add("vat_cgst_rate", GetType(Decimal))
        lines.Rows.Add("Item", 1D, 100D, 0D, 15D)
        ' The chain starts at FirstPIH, and each signed document's hash becomes the PIH of the
        ' next, so the documents are sent in the order they are signed.
        Dim pih As String = ZatcaXmlcreation.FirstPIH
        ' ICV counts across both types: with 1100 the six documents get 1 to 6, while with 0100
        ' the three simplified ones get 1 to 3.
        Dim icv As Integer = 0
        For Each typeName As String In {"0100000", "0200000"}
            Dim simplified As Boolean = typeName = "0200000"
            ' Index 0 of the invoice type is read for standard documents and index 1 for
            ' simplified ones; with 1000 the whole simplified pass is skipped.
            If invoiceTypeCombo.Text.Substring(If(simplified, 1, 0), 1) <> "1" Then Continue For
            ' These are the invoice, debit note and credit note codes, sent in this order for each
            ' enabled type.
            For Each typeCode As String In {"388", "383", "381"}
                icv += 1
                Dim uuid As String = Guid.NewGuid().ToString()
                ' A standard document uses the seller row as its buyer too, while a simplified one
                ' passes Nothing for the buyer.
                Dim doc As XDocument = composer.ComposeXml(uuid, icv, pih, "CMP-" & icv, DateTime.Now, typeName, typeCode, "CMP-1", "Compliance check",
                                                           seller, If(simplified, Nothing, seller), seller("ledger_name").ToString(), lines, 0D)
                ' The hash that SignXml returns is sent as invoiceHash and then chained as the
                ' next PIH.
                pih = ZatcaXmlcreation.SignXml(doc, certificateText, key, simplified)
                Dim body As New Chilkat.JsonObject
                body.UpdateString("invoiceHash", pih)
                body.UpdateString("uuid", uuid)
                body.UpdateString("invoice", Convert.ToBase64String(ZatcaXmlcreation.XmlBytes(doc)))
                ' The first rejection stops the loop, and PostPortal has already shown the
                ' gateway's answer.
                If PostPortal(api & "/compliance/invoices", body, "Authorization", "Basic " & reporting.PortalAuthentication("INVOICE_COMPLIANCE_CHECK", certPath)) Is Nothing Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' POSTs body to the gateway as ZatcaXmlReporting does; the parsed answer of a 2xx response,
    ''' otherwise Nothing after showing the error.
    ''' </summary>
    Private Function PostPortal(ByVal apiResource As String, ByVal body As Chilkat.JsonObject, ByVal headerName As String, ByVal headerValue As String) As Newtonsoft.Json.Linq.JObject
        Dim rest As New Chilkat.Rest()
        ' This opens a TLS connection on port 443 to the gateway host. A failed connect shows
        ' Chilkat's error text and returns Nothing without sending.
        If rest.Connect("gw-fatoora.zatca.gov.sa", 443, True, True) <> True Then
            MsgBox("not connected" & vbCrLf & rest.LastErrorText, MsgBoxStyle.OkOnly, "ZATCA")
            Return Nothing
        End If
        rest.AddHeader("accept", "application/json")
        rest.AddHeader("Content-Type", "application/json")
        rest.AddHeader("Accept-Language", "en")
        rest.AddHeader("Accept-Version", "V2")
        ' This is the one step-specific header: OTP for the compliance CSID, Authorization for the
        ' checks and for the production CSID.
        rest.AddHeader(headerName, headerValue)
        Dim request As New Chilkat.StringBuilder
        body.EmitSb(request)
        Dim response As New Chilkat.StringBuilder
        Dim sent As Boolean = rest.FullRequestSb("POST", apiResource, request, response)
        ' The status code is read before DisconnectPortal closes the connection.
        Dim code As Integer = rest.ResponseStatusCode
        reporting.DisconnectPortal(rest)
        ' Only a sent request with a 2xx status is parsed. When the request was not sent at all,
        ' the message shows Chilkat's error text instead of a status code.
        If sent AndAlso code >= 200 AndAlso code < 300 Then Return Newtonsoft.Json.Linq.JObject.Parse(response.GetAsString())
        MessageBox.Show(If(sent, "Response Code: " & code & vbCrLf & reporting.HandleErrorCodes(code) & vbCrLf & response.GetAsString(), rest.LastErrorText), "ZATCA " & apiResource, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return Nothing
    End Function

    Private Function CsrSubject() As X509Name
        ' The OID list and the value list are paired by position: C=SA, OU from the unit box, O
        ' from the organization and CN from the common name.
        Return New X509Name(New List(Of DerObjectIdentifier) From {X509Name.C, X509Name.OU, X509Name.O, X509Name.CN},
                            New List(Of String) From {"SA", unitTxt.Text.Trim(), organizationTxt.Text.Trim(), commonNameTxt.Text.Trim()})
    End Function

    ''' <summary>
    ''' The certificate template of the environment and the unit's details (serial number, VAT
    ''' number, invoice types, location, business category) as subject alternative name.
    ''' </summary>
    Private Function CsrAttributes(ByVal live As Boolean) As Asn1Set
        ' The OIDs are paired by position with the values below. The serial number value combines
        ' the product name, Application.ProductVersion and a new GUID, so each CSR carries a
        ' different one.
        Dim unit As New X509Name(New List(Of DerObjectIdentifier) From {X509Name.Surname, X509Name.UID, X509Name.T, New DerObjectIdentifier("2.5.4.26"), X509Name.BusinessCategory},
                                 New List(Of String) From {"1-RALDANO|2-" & Application.ProductVersion & "|3-" & Guid.NewGuid().ToString(), tinTxt.Text.Trim(),
                                                     invoiceTypeCombo.Text, streetTxt.Text.Trim(), categoryTxt.Text.Trim()})
        Dim extensions As New X509ExtensionsGenerator()
        ' The template-name extension carries the production template for Live and the
        ' pre-production template otherwise.
        extensions.AddExtension(New DerObjectIdentifier("1.3.6.1.4.1.311.20.2"), False, New DerPrintableString(If(live, "ZATCA-Code-Signing", "PREZATCA-Code-Signing")))
        ' The unit's attributes are placed as a directory name inside the subject alternative name
        ' extension.
        extensions.AddExtension(X509Extensions.SubjectAlternativeName, False, New GeneralNames(New GeneralName(unit)))
        ' The extensions are requested through a PKCS#9 extensionRequest attribute, the form a CSR
        ' uses to ask for certificate extensions.
        Return New DerSet(New AttributePkcs(PkcsObjectIdentifiers.Pkcs9AtExtensionRequest, New DerSet(extensions.Generate())))
    End Function

    ''' <summary>
    ''' This helper is shared by the CSR and the private key. The writer is flushed before the
    ''' StringWriter is read so that no buffered PEM text is lost.
    ''' </summary>
    Private Shared Function Pem(ByVal value As Object) As String
        Using sw As New StringWriter()
            Dim writer As New PemWriter(sw)
            writer.WriteObject(value)
            writer.Writer.Flush()
            Return sw.ToString()
        End Using
    End Function

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub
End Class
