''' <summary>
''' Loads display and behaviour switches for the current company and branch from the
''' coulmn_visible_master table into shared string fields, which the rest of the program can read
''' without an instance. The constructor captures the current user, company and branch from
''' Class_sharedData. It then picks a database access object by comparing the selected server with
''' the default one. column_visibility runs a query in the matching SQL dialect, filtered by the
''' company-branch clause from Class_db_selection, and copies each row's status into the field whose
''' setting name it matches. Callers must construct an instance and call column_visibility before
''' the shared fields hold loaded values.
''' </summary>
Public Class Class_column_visibility
    ''' <summary>
    ''' Late-bound database helper chosen in the constructor; column_visibility relies on it
    ''' exposing gettable, which fills its dt table with the query result that the loop then reads.
    ''' </summary>
    Dim obj As Object
    ''' <summary>
    ''' Shared settings live for the whole process and are overwritten by every column_visibility
    ''' call on any instance. Each holds the raw text of the visible_Status column for one setting
    ''' name, with no conversion or validation.
    ''' </summary>
    Public Shared Category_column_type_str As String
    Public Shared Batch_No_column_type_str As String
    Public Shared Expiry_Date_column_type_str As String
    Public Shared Frieght_Amt_str As String
    Public Shared route_str As String
    Public Shared deleted_rpt_str As String
    Public Shared edited_rpt_str As String
    Public Shared disc_col_str As String
    ''' <summary>
    ''' These two start as "No" so readers get a defined value even when no row for the setting
    ''' exists; the other settings stay Nothing until a matching row is loaded.
    ''' </summary>
    Public Shared StockShowInItemSearch_status As String = "No"
    Public Shared serviceCharge_status As String = "No"
    Public Shared Auto_Refresh_str As String
    Public Shared numberPad_Status As String
    Public Shared DefaultPaymnetByCard_Status As String
    Public Shared Defaultwalkinclinet_Status As String
    Public Shared AdditionalSummaryPanel As String
    Public Shared NetPayableRefresh As String
    Public Shared CheckClientBalance As String
    Public Shared EnterKeySound As String
    Public Shared barcode_1_Panel As String
    Public Shared taxPercentagecolumn As String
    Public Shared purchasePriceInSales_itemSearch As String
    Public Shared Product_Last_SalesPrice_For_Customer_status As String
    Public Shared StockDependOnOpeningStockAndPurchases_status As String
    Public Shared ItemTotal_column_status As String

    ' Multi-company/branch support
    Private UserId As String
    ''' <summary>
    ''' Kept per instance but only refreshed, never read, by the code here: the filter text itself
    ''' comes from Class_db_selection.
    ''' </summary>
    Private CompanyId As String
    Private BranchId As String

    Public ReadOnly Property DataSharing As String
        Get
            ' Passes the value through from Class_db_selection, so it reflects the global
            ' selection rather than anything stored on this instance.
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the SQL condition placed after WHERE in column_visibility. tableAlias is forwarded
    ''' unchanged, and the empty default is what the query here uses because it reads a single
    ''' unaliased table.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Refreshes the identifiers lazily in case the constructor ran before Class_sharedData had
        ' a company set.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the current login context; calling it again picks up a changed company or branch
    ''' before the next load.
    ''' </summary>
    Public Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Public Sub New()
        ' Runs first so the identifiers are set before any filter is requested through this
        ' instance.
        InitializeSharedData()

        ' The same comparison is repeated in column_visibility to pick the SQL dialect, so the two
        ' checks must stay in step or the connection object would receive SQL written for the
        ' other server.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = New Class1
        Else
            obj = New Class_postgresqlConnection()
        End If
    End Sub

    ''' <summary>
    ''' Reads every setting row for the current company and branch and stores each recognised status
    ''' in its shared field. Names not listed below are ignored, and settings without a row keep
    ''' their previous value. When a name occurs twice, the later row wins.
    ''' </summary>
    Public Sub column_visibility()
        ' Any failure, whether in the query or in the late-bound calls, is swallowed. Fields
        ' assigned before the failing row keep their new values and the rest keep their old ones,
        ' and the caller is not told.
        Try
            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData()
            End If

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Square brackets quote identifiers in SQL Server syntax; the column order matters
                ' because the loop reads the name at index 0 and the status at index 1.
                obj.gettable("SELECT [column_name], [visible_Status] FROM [coulmn_visible_master] WHERE " & GetCompanyBranchFilter(""))
            Else
                ' PostgreSQL folds unquoted identifiers to lower case, so visible_Status is
                ' double-quoted to keep its mixed case; the table is qualified with the public
                ' schema.
                obj.gettable("SELECT column_name, ""visible_Status"" FROM public.coulmn_visible_master WHERE " & GetCompanyBranchFilter(""))
            End If

            ' A missing or empty result leaves every shared field as it was.
            If obj.dt IsNot Nothing Then
                If obj.dt.Rows.Count() > 0 Then
                    ' Rows are processed in the order the database returns them, which decides the
                    ' winner when a setting name is duplicated.
                    For i As Integer = 0 To obj.dt.Rows.Count - 1
                        ' Each branch compares the whole name text, so stored names must match
                        ' exactly, including spellings such as "Frieght Amount" and "Default
                        ' Paymnet By Card". For a row ("Discount", "Yes") the checks fall through
                        ' Category, Batch No, Expiry Date, Frieght Amount, Route Wise, Edited
                        ' Reports and Deleted Reports before disc_col_str becomes "Yes". A
                        ' database null status becomes an empty string through ToString.
                        If obj.dt.Rows(i).Item(0).ToString = "Category" Then
                            Category_column_type_str = obj.dt.Rows(i).Item(1).ToString
                        Else
                            If obj.dt.Rows(i).Item(0).ToString = "Batch No" Then
                                Batch_No_column_type_str = obj.dt.Rows(i).Item(1).ToString
                            Else
                                If obj.dt.Rows(i).Item(0).ToString = "Expiry Date" Then
                                    Expiry_Date_column_type_str = obj.dt.Rows(i).Item(1).ToString
                                Else
                                    If obj.dt.Rows(i).Item(0).ToString = "Frieght Amount" Then
                                        Frieght_Amt_str = obj.dt.Rows(i).Item(1).ToString
                                    Else
                                        If obj.dt.Rows(i).Item(0).ToString = "Route Wise" Then
                                            route_str = obj.dt.Rows(i).Item(1).ToString

                                        Else
                                            If obj.dt.Rows(i).Item(0).ToString = "Edited Reports" Then
                                                edited_rpt_str = obj.dt.Rows(i).Item(1).ToString()
                                            Else
                                                If obj.dt.Rows(i).Item(0).ToString = "Deleted Reports" Then
                                                    deleted_rpt_str = obj.dt.Rows(i).Item(1).ToString
                                                Else
                                                    If obj.dt.Rows(i).Item(0).ToString = "Discount" Then
                                                        disc_col_str = obj.dt.Rows(i).Item(1).ToString
                                                    Else


                                                        ' Item Total fills ItemTotal_column_status, which is
                                                        ' declared with the other status fields; a new
                                                        ' setting needs both a field and a branch in this
                                                        ' chain.
                                                        If obj.dt.Rows(i).Item(0).ToString = "Item Total" Then
                                                            ItemTotal_column_status = obj.dt.Rows(i).Item(1).ToString
                                                        Else
                                                            If obj.dt.Rows(i).Item(0).ToString = "Auto Refresh" Then
                                                                Auto_Refresh_str = obj.dt.Rows(i).Item(1).ToString
                                                            Else
                                                                If obj.dt.Rows(i).Item(0).ToString = "Number Pad" Then
                                                                    numberPad_Status = obj.dt.Rows(i).Item(1).ToString
                                                                Else
                                                                    If obj.dt.Rows(i).Item(0).ToString = "Default Paymnet By Card" Then
                                                                        DefaultPaymnetByCard_Status = obj.dt.Rows(i).Item(1).ToString
                                                                    Else
                                                                        If obj.dt.Rows(i).Item(0).ToString = "Default Walk in client" Then
                                                                            Defaultwalkinclinet_Status = obj.dt.Rows(i).Item(1).ToString
                                                                        Else

                                                                            If obj.dt.Rows(i).Item(0).ToString = "Additional Summary Panel" Then
                                                                                AdditionalSummaryPanel = obj.dt.Rows(i).Item(1).ToString
                                                                            Else
                                                                                If obj.dt.Rows(i).Item(0).ToString = "Net Payable Refresh" Then
                                                                                    NetPayableRefresh = obj.dt.Rows(i).Item(1).ToString
                                                                                Else
                                                                                    If obj.dt.Rows(i).Item(0).ToString = "Check Client Balance" Then
                                                                                        CheckClientBalance = obj.dt.Rows(i).Item(1).ToString
                                                                                    Else
                                                                                        If obj.dt.Rows(i).Item(0).ToString = "Enter Key Sound" Then
                                                                                            EnterKeySound = obj.dt.Rows(i).Item(1).ToString
                                                                                        Else
                                                                                            If obj.dt.Rows(i).Item(0).ToString = "Barcode 1 Panel" Then
                                                                                                barcode_1_Panel = obj.dt.Rows(i).Item(1).ToString
                                                                                            Else
                                                                                                If obj.dt.Rows(i).Item(0).ToString = "Tax % Column" Then
                                                                                                    taxPercentagecolumn = obj.dt.Rows(i).Item(1).ToString
                                                                                                Else
                                                                                                    ' The setting name is a full phrase, not a short
                                                                                                    ' label, and must be stored with exactly this
                                                                                                    ' wording and spacing to be picked up.
                                                                                                    If obj.dt.Rows(i).Item(0).ToString = "Show Purchase Price in item search in Sales" Then
                                                                                                        purchasePriceInSales_itemSearch = obj.dt.Rows(i).Item(1).ToString
                                                                                                    Else
                                                                                                        If obj.dt.Rows(i).Item(0).ToString = "Product Last Sales Price For Customer" Then
                                                                                                            Product_Last_SalesPrice_For_Customer_status = obj.dt.Rows(i).Item(1).ToString
                                                                                                        Else

                                                                                                            If obj.dt.Rows(i).Item(0).ToString = "Stock Depend On Opening Stock And Purchases" Then
                                                                                                                StockDependOnOpeningStockAndPurchases_status = obj.dt.Rows(i).Item(1).ToString
                                                                                                            Else
                                                                                                                If obj.dt.Rows(i).Item(0).ToString = "Stock Show in Item Search" Then
                                                                                                                    StockShowInItemSearch_status = obj.dt.Rows(i).Item(1).ToString
                                                                                                                Else
                                                                                                                    ' Unlike the = comparisons above, which follow the
                                                                                                                    ' project's Option Compare setting, String.Equals
                                                                                                                    ' always compares ordinally and case-sensitively.
                                                                                                                    If obj.dt.Rows(i).Item(0).ToString.Equals("Service Charge Status") Then
                                                                                                                        ' If no row matches this name, the field keeps its
                                                                                                                        ' initial "No" or the value from an earlier load.
                                                                                                                        serviceCharge_status = obj.dt.Rows(i).Item(1).ToString
                                                                                                                    End If
                                                                                                                End If
                                                                                                            End If
                                                                                                        End If
                                                                                                    End If
                                                                                                End If

                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If

                                                                End If

                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    Next
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
