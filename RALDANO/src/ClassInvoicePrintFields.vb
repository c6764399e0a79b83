''' <summary>
''' Loads the invoice print settings for one voucher type from the database into string properties
''' that other code reads when laying out an invoice. The constructor copies the current user,
''' company and branch ids from Class_sharedData and picks a connection object: Class1 when the
''' selected server is the default one, Class_postgresqlConnection otherwise. invoicePrintingFields
''' builds a query for that server's SQL dialect, limits it to the current company and branch
''' through GetCompanyBranchFilter, runs it through the connection object, and copies each row's
''' require value into the property named by that row's field label. Callers must run
''' invoicePrintingFields before reading the properties, because until then every property is
''' Nothing.
''' </summary>
Public Class ClassInvoicePrintFields

        ''' <summary>
        ''' Each status property holds the require column's text as returned by ToString, so a
        ''' DBNull value becomes an empty string; a property stays Nothing if no row carries its
        ''' label.
        ''' </summary>
        Public Property amountInwordsStatus As String
            Public Property signatureSpaceStatus As String
            Public Property bankDetailstatus As String
            Public Property BankDetailsWithSignPlace_status As String
            Public Property addressfooterstatus As String
            Public Property DiscountColumn_status As String
            Public Property TaxColumn_status As String
            Public Property ItemPrintBothName_status As String
            Public Property LogoinInvoice_status As String
            Public Property licenseNo_status As String
            Public Property MobileNoCompany_status As String
            Public Property MobileNoSalesMan_status As String
            Public Property telephoneNo_status As String
            Public Property BusinessType_status As String
            Public Property CountryName_status As String
            Public Property Province_status As String
            Public Property district_status As String
            Public Property Both_headerLabel_status As String
            ''' <summary>
            ''' These three lack the _status suffix but are filled the same way, from the rows
            ''' labelled "Warranty Date", "Item Sl No" and "Row Line".
            ''' </summary>
            Public Property warranty_date As String
            Public Property itemslno As String
            Public Property rowline As String
            Public Property pricewithTax_status As String
            Public Property PreviousBalance_status As String
            Public Property FooterOnTop_status As String
            Public Property termsAndCondtions_1_Status As String
            Public Property termsAndCondtions_2_Status As String
            'client format
            Public Property ClientFormat_1_status As String
            Public Property ClientFormat_2_status As String
            Public Property ClientFormat_3_status As String
            Public Property ClientFormat_4_status As String
            Public Property ClientFormat_5_status As String
            Public Property ClientFormat_6_status As String


            ''' <summary>
            ''' Filled from rows labelled "Header Format 1" to "Header Format 6" and "Header Format
            ''' With Letterhead".
            ''' </summary>
            Public Property headerFormat_1_status As String
            Public Property headerFormat_2_status As String
            Public Property headerFormat_3_status As String
            Public Property headerFormat_4_status As String
            Public Property headerFormat_5_status As String
            Public Property headerFormat_6_status As String
            Public Property headerFormat_withLetterhead_status As String
            ''' <summary>
            ''' Not stored on the instance: each read returns the current value of
            ''' Class_db_selection.DataSharing.
            ''' </summary>
            Public ReadOnly Property DataSharing As String
                Get
                    Return Class_db_selection.DataSharing
                End Get
            End Property

            ''' <summary>
            ''' Copied from Class_sharedData by InitializeSharedData. Only CompanyId is tested to
            ''' decide whether the copy has to be made again.
            ''' </summary>
            Private UserId As String, CompanyId As String, BranchId As String

            ''' <summary>
            ''' Returns a SQL condition from Class_db_selection, which the query appends after
            ''' "and". The alias must match the alias used for invoicePrintFields in the calling
            ''' query, which is "a" on SQL Server and "A" on PostgreSQL. If the company id was still
            ''' empty, it first copies the shared ids again.
            ''' </summary>
            Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
                If String.IsNullOrEmpty(CompanyId) Then
                    InitializeSharedData()
                End If
                Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
            End Function

            ''' <summary>
            ''' Takes a fresh copy of the shared ids, so calling it again picks up any change made
            ''' to Class_sharedData since the last call.
            ''' </summary>
            Public Sub InitializeSharedData()
                UserId = Class_sharedData.UserId
                CompanyId = Class_sharedData.company_id
                BranchId = Class_sharedData.branch_id
            End Sub

            ''' <summary>
            ''' Late-bound, so gettable and dt are found at run time. Whichever class is chosen
            ''' below must expose a gettable method that takes a query string and a dt table that
            ''' holds its result.
            ''' </summary>
            Dim obj As Object
        Public Sub New()
            InitializeSharedData()

            ' The server is compared once, at construction; an instance keeps the connection class
            ' chosen here even if the selected server changes later.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = New Class1
            Else
                obj = New Class_postgresqlConnection
            End If
        End Sub
        ''' <summary>
        ''' Reads the print settings of the voucher type whose name equals Parent_Voucher. Calling
        ''' it again overwrites only the properties whose labels appear in the new result, so values
        ''' from an earlier voucher can remain in the others.
        ''' </summary>
        Public Sub invoicePrintingFields(ByVal Parent_Voucher As String)
            ' Any failure (query error, missing connection, a Nothing voucher name on the
            ' PostgreSQL path) is passed on to the caller, leaving the properties as far as the loop got:
            ' unchanged, or only partly filled.
            Try
                ' Repeats the id refresh in case the shared data was empty when the constructor
                ' ran; GetCompanyBranchFilter checks this again.
                If String.IsNullOrEmpty(CompanyId) Then
                    InitializeSharedData()
                End If

                Dim query As String = ""
                Dim i As Integer
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    ' SQL Server form: bracketed identifiers, and an N prefix so the voucher name
                    ' is sent as a Unicode literal. Single quotes are doubled so that a name such
                    ' as Cash's Sale becomes 'Cash''s Sale' and stays one literal.
                    query = "SELECT    [fields_en] ,require   FROM [invoicePrintFields] A inner join [voucher_type_master]B on a.[voucher_name]=b.id where b.[voucher_name] = N'" & Replace(Parent_Voucher, "'", "''") & "' and " & GetCompanyBranchFilter("a")
                Else
                    ' PostgreSQL form: schema-qualified, unquoted lower-case names and no N
                    ' prefix; quotes are doubled in the same way.
                    query = "SELECT fields_en, require FROM public.invoiceprintfields A INNER JOIN public.voucher_type_master B ON A.voucher_name = B.id WHERE B.voucher_name = '" & Parent_Voucher.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("A")
                End If
                ' gettable is expected to leave the query result in obj.dt; both the Nothing check
                ' and the zero-row check below skip the mapping, leaving the properties as they
                ' were.
                obj.gettable(query)
                If obj.dt IsNot Nothing Then
                    If obj.dt.Rows.Count > 0 Then
                        ' Columns are read by position: Item(0) is fields_en (the label) and
                        ' Item(1) is require (the value). A label that matches none of the texts
                        ' below is ignored. If two rows share a label, the later row's value is
                        ' the one kept.
                        For i = 0 To obj.dt.Rows.Count - 1
                            ' Labels must match these texts exactly, including spacing, so a label
                            ' stored as "Amount in words" would fill nothing.
                            If obj.dt.Rows(i).Item(0).ToString = "Amount In Words" Then
                                amountInwordsStatus = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Signature Place" Then
                                signatureSpaceStatus = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Bank Details" Then
                                bankDetailstatus = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Bank Details With Sign Place" Then
                                BankDetailsWithSignPlace_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Address Details" Then
                                addressfooterstatus = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Discount Column" Then
                                DiscountColumn_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Tax Column" Then
                                TaxColumn_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Item Print Both Name" Then
                                ItemPrintBothName_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Logo in Invoice" Then
                                LogoinInvoice_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "License No" Then
                                licenseNo_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Mobile No Company" Then
                                MobileNoCompany_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Mobile No Sales Man" Then
                                MobileNoSalesMan_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Telephone No" Then
                                telephoneNo_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Business Type" Then
                                BusinessType_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Country Name" Then
                                CountryName_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Province Name" Then
                                Province_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "District" Then
                                district_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Both Header Label" Then
                                Both_headerLabel_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Warranty Date" Then
                                warranty_date = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Item Sl No" Then
                                itemslno = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Row Line" Then
                                rowline = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Price With Tax" Then
                                pricewithTax_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Previous Balance" Then
                                PreviousBalance_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Footer On Top" Then
                                FooterOnTop_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Terms and Conditions 1" Then
                                termsAndCondtions_1_Status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Terms and Conditions 2" Then
                                termsAndCondtions_2_Status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Client Format 1" Then
                                ClientFormat_1_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Client Format 2" Then
                                ClientFormat_2_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Client Format 3" Then
                                ClientFormat_3_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Client Format 4" Then
                                ClientFormat_4_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Client Format 5" Then
                                ClientFormat_5_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Client Format 6" Then
                                ClientFormat_6_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Header Format 1" Then
                                headerFormat_1_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Header Format 2" Then
                                headerFormat_2_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Header Format 3" Then
                                headerFormat_3_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Header Format 4" Then
                                headerFormat_4_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Header Format 5" Then
                                headerFormat_5_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Header Format 6" Then
                                headerFormat_6_status = obj.dt.Rows(i).Item(1).ToString
                            ElseIf obj.dt.Rows(i).Item(0).ToString = "Header Format With Letterhead" Then
                                headerFormat_withLetterhead_status = obj.dt.Rows(i).Item(1).ToString
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                ' Throw with no argument rethrows the same exception and keeps its original stack
                ' trace for the caller.
                Throw
            End Try
        End Sub


    End Class
