' Licence registration, ZATCA submit-on-save, invoice print settings, the payroll menu, the travel invoice's
' supplier ledger and tax report, and the assembly's name and version, signed in as admin on the SQL Server
' stand-in and reached from the menus, as a person would reach them.

Public Class SignInHrZatcaTests

    ''' <summary>
    ''' A small ZATCA gateway on a loopback port, named to the program through the Chilkat stand-in's
    ''' CHILKAT_REST_HOST: it answers each POST with a CSID (its own self-signed certificate) and keeps the
    ''' path and body of each request.
    ''' </summary>
    Private Class Gateway
        Implements IDisposable
        ''' <summary>
        ''' Each entry is the request's URL path, one space, then the whole body, so a test can
        ''' match a path prefix ending in a space and search the body. A concurrent queue is used
        ''' because the serving thread adds entries while the test thread reads them.
        ''' </summary>
        Public ReadOnly Requests As New System.Collections.Concurrent.ConcurrentQueue(Of String)
        Private ReadOnly http As New Net.HttpListener

        Public Sub New()
            ' An elliptic-curve key pair on secp256k1 whose only use is to sign the gateway's own
            ' certificate.
            Dim keys As New Org.BouncyCastle.Crypto.Generators.ECKeyPairGenerator()
            keys.Init(New Org.BouncyCastle.Crypto.Parameters.ECKeyGenerationParameters(Org.BouncyCastle.Asn1.Sec.SecObjectIdentifiers.SecP256k1, New Org.BouncyCastle.Security.SecureRandom()))
            Dim pair = keys.GenerateKeyPair()
            Dim cert As New Org.BouncyCastle.X509.X509V3CertificateGenerator()
            Dim name As New Org.BouncyCastle.Asn1.X509.X509Name("CN=Gateway stand-in")
            ' Issuer and subject share one name, so the certificate is self-signed. Its validity
            ' runs from a day before to a day after creation, which covers the test's run.
            cert.SetSerialNumber(Org.BouncyCastle.Math.BigInteger.One)
            cert.SetIssuerDN(name)
            cert.SetSubjectDN(name)
            cert.SetNotBefore(Date.UtcNow.AddDays(-1))
            cert.SetNotAfter(Date.UtcNow.AddDays(1))
            cert.SetPublicKey(pair.Public)
            ' The DER encoding of the certificate, signed with ECDSA over SHA-256 by the pair's
            ' private key. The JSON answer built from it is made once and sent unchanged for each
            ' request.
            Dim der = cert.Generate(New Org.BouncyCastle.Crypto.Operators.Asn1SignatureFactory("SHA256WITHECDSA", pair.Private)).GetEncoded()
            ' the gateway's binarySecurityToken is the Base64 of the certificate's Base64 text
            Dim answer = Text.Encoding.UTF8.GetBytes("{""binarySecurityToken"":""" & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(Convert.ToBase64String(der))) & """,""secret"":""s3cret"",""requestID"":""1""}")
            ' Port 0 lets the system pick a free loopback port. The probe is stopped at once so
            ' HttpListener can take that port, and the prefix ends in a slash as HttpListener
            ' requires.
            Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            probe.Start()
            Dim url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
            probe.Stop()
            http.Prefixes.Add(url)
            http.Start()
            ' This is set for the whole process, so the program's REST calls made while this
            ' gateway lives go to the listener. Dispose clears it.
            Environment.SetEnvironmentVariable("CHILKAT_REST_HOST", url)
            ' A background thread, so a GetContext that is still blocked never keeps the test
            ' process alive. Each request is read in full and recorded before the JSON reply is
            ' sent, whatever its path.
            Dim serve As New Threading.Thread(Sub()
                                                  While http.IsListening
                                                      Try
                                                          Dim c = http.GetContext()
                                                          Using r As New IO.StreamReader(c.Request.InputStream)
                                                              Requests.Enqueue(c.Request.Url.AbsolutePath & " " & r.ReadToEnd())
                                                          End Using
                                                          c.Response.ContentType = "application/json"
                                                          c.Response.OutputStream.Write(answer, 0, answer.Length)
                                                          c.Response.Close()
                                                      Catch ex As Exception
                                                          ' Close in Dispose makes the blocking GetContext
                                                          ' throw, which ends the loop. A failure while
                                                          ' handling one request ends it too, and later
                                                          ' requests then go unanswered.
                                                          Exit While
                                                      End Try
                                                  End While
                                              End Sub) With {.IsBackground = True}
            serve.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The variable is cleared before the listener closes, so nothing started afterwards is
            ' pointed at a port that no longer answers.
            Environment.SetEnvironmentVariable("CHILKAT_REST_HOST", Nothing)
            http.Close()
        End Sub
    End Class

    ''' <summary>Signs in as admin with the Travels shop type, so login opens the travels parent; the type goes back after.</summary>
    Private Shared Sub SignedInTravels(job As Action(Of Form))
        ' The shop type must be in the settings before SignIn, since that is what makes login open
        ' the travels parent.
        UseTestDatabase()
        Exec("UPDATE [settings] SET [shop_type] = @p0", "Travels")
        Try
            Using AnswerOk()
                SignIn(New login())
                job(Class_sharedData.MainForm)
            End Using
        Finally
            ' This runs even when the job fails: dialogs are disposed, the parent is hidden rather
            ' than closed, and the shop type is set to "Super Market" whatever it held before.
            DisposeDialogs()
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            Exec("UPDATE [settings] SET [shop_type] = @p0", "Super Market")
        End Try
    End Sub

    ''' <summary>Opens the travel service invoice from the parent, enters one ticket from supplier for customer and saves it.</summary>
    Private Shared Sub SaveTravelInvoice(p As Form, supplier As String, customer As String, mobile As String, vatNo As String)
        ' DoEvents lets the click's handler show the invoice form before Opened looks for it.
        Field(Of Button)(p, "saleButton").PerformClick()
        Application.DoEvents()
        Dim f = Opened(Of sales_travel_service)()
        Dim s = Field(Of ComboBox)(f, "suppliercombo")
        ' FindStringExact returns -1 when the supplier is not in the list, and the name is then
        ' typed as free text instead.
        s.SelectedIndex = s.FindStringExact(supplier)
        If s.SelectedIndex < 0 Then s.Text = supplier
        Field(Of ComboBox)(f, "travel_from_comb").Text = "RUH"
        Field(Of ComboBox)(f, "travel_to_comb").Text = "JED"
        ' The ticket number is built from the customer, e.g. "065-Omar TR16", so each caller's
        ' ticket differs.
        Field(Of TextBox)(f, "ticket_no_txt").Text = "065-" & customer
        Field(Of ComboBox)(f, "customercombo").Text = customer
        Field(Of TextBox)(f, "mobile_txt").Text = mobile
        Field(Of TextBox)(f, "customer_vat_no_txt").Text = vatNo
        Field(Of ComboBox)(f, "Passenger_name_txt").Text = "Passenger " & customer
        ' Each entry is "control|amount", split on the bar: gross fare 400, airline tax 50 and
        ' service charge 100. The service charge is the column the tax report test sums.
        For Each a In {"airline_gross_amt|400", "airlines_tax_amt|50", "service_amt_txt|100"}
            Typed(Field(Of TextBox)(f, a.Split("|"c)(0)), a.Split("|"c)(1))
        Next
        ' DoEvents after the save lets its queued messages run before the form is closed.
        Field(Of Button)(f, "save_btn").PerformClick()
        Application.DoEvents()
        f.Close()
    End Sub

    <Fact>
    Public Sub RegistrationOpensWithTheLicenceDateAndSoftwareIdLockedForAdmin()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "RegisterToolStripMenuItem")
                            Dim f = Opened(Of Registration)()
                            Assert.False(Field(Of DateTimePicker)(f, "licenseEndDatePicker").Enabled)
                            Assert.False(Field(Of TextBox)(f, "SoftwareId_txt").Enabled)
                            f.Close()
                        End Sub)
    End Sub

    <Fact>
    Public Sub SalesInvoiceSavedAfterOnboardingIsSignedAndReportedToTheGateway()
        Dim shown As New List(Of String)
        Dim no As String = Nothing
        ' The gateway lives through the whole sign-in, so onboarding and the invoice's reporting
        ' both reach it. Leaving the Using clears its address.
        Using gateway As New Gateway()
            SignedIn(shown, Sub(im)
                                Menu(im, "ZatcaSettingsToolStripMenuItem")
                                Dim z = Opened(Of zatcaIntegration)()
                                ' Onboarding sends these three values to the gateway, which
                                ' answers with its certificate token. The success message checked
                                ' at the end comes from this click.
                                Field(Of TextBox)(z, "tinTxt").Text = "399999999900003"
                                Field(Of TextBox)(z, "commonNameTxt").Text = "TST-16"
                                Field(Of TextBox)(z, "otpTxt").Text = "123456"
                                Field(Of Button)(z, "onboardbtn").PerformClick()
                                z.Close()
                                NewProduct(im, "ZT16", "40", "100")
                                ' The saved voucher number is carried out of the job so the hash
                                ' lookup can run after sign-in.
                                no = Save(Voucher(im, "SalesInvoiceToolStripMenuItem", "ZT16", Nothing))
                            End Sub)
            ' A PASSED row in pihTable with a non-empty hash shows the invoice was signed and
            ' accepted. That same hash must then appear in the body of a request to the
            ' single-invoice reporting path.
            Dim hash = CStr(Scalar("SELECT [invHash] FROM [pihTable] WHERE [voucher_no] = '" & no & "' AND [status] = 'PASSED'"))
            Assert.False(String.IsNullOrEmpty(hash))
            Assert.Contains(gateway.Requests, Function(r) r.StartsWith("/e-invoicing/simulation/invoices/reporting/single ") AndAlso r.Contains(hash))
        End Using
        Assert.Contains(shown, Function(s) s.Contains("Onboarded with ZATCA successfully"))
    End Sub

    <Fact>
    Public Sub InvoicePrintFormatSavesTheElementsShownOnTheSalesInvoice()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            Menu(im, "InvoicePrintFormatToolStripMenuItem")
                            Dim f = Opened(Of InvoiceFormat_settings)()
                            Field(Of ComboBox)(f, "voucherType_combo").Text = "Sales Invoice"
                            ' First throws if no row's first cell reads "Amount In Words", so a
                            ' renamed field fails here.
                            Dim row = Field(Of DataGridView)(f, "records_Gridview").Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "Amount In Words")
                            ' The second column is cleared and the third ticked. The assert below
                            ' finds the stored require flag as "Yes", so the third column is the
                            ' one saved into require.
                            row.Cells(1).Value = False
                            row.Cells(2).Value = True
                            Click(f, "saveBtn")
                            f.Close()
                        End Sub)
        ' A "Connection Error" message would mean the save's query failed, even if the row
        ' happened to match.
        Assert.DoesNotContain(shown, Function(s) s.StartsWith("Connection Error"))
        Assert.Equal("Yes", Scalar("SELECT A.[require] FROM [invoicePrintFields] A INNER JOIN [voucher_type_master] B ON A.[voucher_name] = B.[id] WHERE B.[voucher_name] = 'Sales Invoice' AND A.[fields_en] = 'Amount In Words'"))
    End Sub

    <Fact>
    Public Sub PaySlipFromTheAccountsPayrollMenuIsComputedSavedReloadedDeletedAndCleared()
        Dim shown As New List(Of String)
        Dim receipt As String = Nothing
        SignedIn(shown, Sub(im)
                            ' The staff row is deleted and inserted again, so each run starts from
                            ' the same figures.
                            Exec("DELETE FROM [staff_master] WHERE [staff_id] = 'S-16'")
                            Exec("INSERT INTO [staff_master] ([staff_id], [first_name], [basic_salary], [HRA], [food_allowance], [transportation_A], [commision], [overtime_rate]) VALUES ('S-16', N'Hamad', 2800, 500, 300, 200, 0, 20)")
                            Menu(im, "PaySlipToolStripMenuItem")
                            Dim f = Opened(Of staff_salary_slip)()
                            Field(Of ComboBox)(f, "acc_type_comb").SelectedItem = "Salary"
                            Field(Of TextBox)(f, "staff_id_txt").Text = "S-16"
                            ' Character 13 is Enter; the key-press handler loads the staff row for
                            ' the typed ID.
                            Raise(f, "staff_id_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            Typed(Field(Of TextBox)(f, "basic_salary_txt"), "3000")
                            Typed(Field(Of TextBox)(f, "advance_txt"), "100")
                            ' 3900.00 matches the typed 3000 basic plus the row's 500, 300 and 200
                            ' allowances, less the 100 advance, with commission 0.
                            Assert.Equal("3900.00", Field(Of TextBox)(f, "net_salary_txt").Text)
                            ' The receipt number is read before saving so the slip can be found,
                            ' reloaded and counted after deletion.
                            receipt = Field(Of TextBox)(f, "receipt_no_txt").Text
                            Click(f, "savebtn")
                            Assert.Equal(3900D, CDec(Scalar("SELECT [net_salary] FROM [staff_pay_slip] WHERE [receipt_no] = '" & receipt & "' AND [staff_id] = 'S-16'")))
                            ' Typing the receipt number and pressing Enter reloads the saved slip,
                            ' whose net must still be 3900.
                            Field(Of TextBox)(f, "receipt_no_txt").Text = receipt
                            Raise(f, "receipt_no_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
                            Assert.Equal(3900D, CDec(Field(Of TextBox)(f, "net_salary_txt").Text))
                            Click(f, "deletebtn")
                            Assert.Equal("", Field(Of TextBox)(f, "net_salary_txt").Text)
                            f.Close()
                            ' the same submenu's Document Record opens the documents screen
                            Menu(im, "DocumentRecordToolStripMenuItem1")
                            Opened(Of Document_record)().Close()
                        End Sub)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [staff_pay_slip] WHERE [receipt_no] = '" & receipt & "'")))
    End Sub

    <Fact>
    Public Sub DocumentAddedAgainWithAFileThatCannotBeReadKeepsTheStoredOne()
        Dim shown As New List(Of String)
        SignedIn(shown, Sub(im)
                            ' Delete then insert leaves exactly one DR-27 row before the screen
                            ' runs.
                            Exec("DELETE FROM [document_record] WHERE [number] = 'DR-27'")
                            Exec("INSERT INTO [document_record] ([company], [branch], [document_name], [number], [status]) VALUES (1, 1, N'Licence', 'DR-27', 1)")
                            Menu(im, "DocumentRecordToolStripMenuItem1")
                            Dim f = Opened(Of Document_record)()
                            Field(Of RadioButton)(f, "company_rad").Checked = True
                            Field(Of ComboBox)(f, "doc_name_comb").Text = "Licence"
                            Field(Of TextBox)(f, "doc_no_txt").Text = "DR-27"
                            ' A path in the temp folder that is never created, so the file cannot
                            ' be read when adding.
                            Field(Of TextBox)(f, "txtFileToUpload").Text = Path.Combine(Path.GetTempPath(), "no-such-file-27.pdf")
                            Raise(f, "addbtn_Click", EventArgs.Empty)
                            f.Close()
                        End Sub)
        ' There is still exactly one row, so the failed read neither removed the stored record nor
        ' added a second.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [document_record] WHERE [number] = 'DR-27'")))
    End Sub

    <Fact>
    Public Sub TravelInvoiceKeepsTheSuppliersOwnTelephoneAndVatNumberOnItsLedger()
        UseTestDatabase()
        ' The supplier ledger gets its own tax number and telephone under Sundry Creditors before
        ' the invoice names it.
        Exec("INSERT INTO [account_ledger] ([company], [branch], [ledger_name], [ledger_name_ar], [parent_group], [tax_no], [Lan_no], [status]) SELECT 1, 1, N'Saudia TR16', N'Saudia TR16', [Id], '300000000000003', '0114440000', '1' FROM [account_group] WHERE [account_group_name] = 'Sundry Creditors'")
        SignedInTravels(Sub(p) SaveTravelInvoice(p, "Saudia TR16", "Omar TR16", "0501112223", "311111111111113"))
        ' String + in SQL yields NULL if either column is NULL, so this passes only when both
        ' tax_no and Mob_no are filled. The supplier keeps its own values, while the customer's
        ' ledger takes the VAT number and mobile typed on the invoice.
        Assert.Equal("300000000000003 0114440000", Scalar("SELECT [tax_no] + ' ' + [Mob_no] FROM [account_ledger] WHERE [ledger_name] = 'Saudia TR16'"))
        Assert.Equal("311111111111113 0501112223", Scalar("SELECT [tax_no] + ' ' + [Mob_no] FROM [account_ledger] WHERE [ledger_name] = 'Omar TR16'"))
    End Sub

    <Fact>
    Public Sub TravelTaxReportOfOneDayCountsThatDaysInvoices()
        Dim service As String = Nothing
        SignedInTravels(Sub(p)
                            SaveTravelInvoice(p, "Flynas TR6", "Ali TR6", "", "")
                            ' the report's button is on the parent's Reports tab
                            Dim b = Field(Of Button)(p, "taxreportbtn")
                            Dim page As Control = b
                            While Not TypeOf page Is TabPage
                                page = page.Parent
                            End While
                            CType(page.Parent, TabControl).SelectedTab = CType(page, TabPage)
                            b.PerformClick()
                            Dim f = Opened(Of travelsTaxreport)()
                            ' Both dates are today, the day the invoice above was saved.
                            Field(Of DateTimePicker)(f, "fromdate1").Value = Date.Today
                            Field(Of DateTimePicker)(f, "todate1").Value = Date.Today
                            Click(f, "previewbtn_old")
                            service = Field(Of TextBox)(f, "service_amt_txt").Text
                            f.Close()
                        End Sub)
        ' A non-zero total shows at least one invoice was counted. The total must equal the sum of
        ' the positive service charges stored in sales_travel_agency.
        Assert.NotEqual(0D, CDec(service))
        Assert.Equal(CDec(Scalar("SELECT SUM([service_charge_amt]) FROM [sales_travel_agency] WHERE [service_charge_amt] > 0")), CDec(service))
    End Sub

    ' The About box reads these through My.Application.Info, which names the running program's assembly.
    <Fact>
    Public Sub AssemblyCarriesTheProductNameAndAVersionTheAboutBoxShows()
        Dim a = GetType(login).Assembly
        ' The ?. gives Nothing when the attribute is absent, so a missing product name fails the
        ' equality rather than throwing.
        Assert.Equal("RALDANO", CType(Attribute.GetCustomAttribute(a, GetType(Reflection.AssemblyProductAttribute)), Reflection.AssemblyProductAttribute)?.Product)
        Assert.NotEqual(New Version(0, 0, 0, 0), a.GetName().Version)
    End Sub
End Class
