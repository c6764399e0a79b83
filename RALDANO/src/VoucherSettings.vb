''' <summary>
''' Form for choosing, per voucher type, how products are searched (grid, text box or full-row text
''' box), stored per company and branch in the voucherSettings table of whichever database is
''' selected.
''' </summary>
Public Class VoucherSettings
    Public ReadOnly Property DataSharing As String
        Get
            ' Passes the value through from Class_db_selection, so the form holds no copy of its
            ' own.
            Return Class_db_selection.DataSharing
        End Get
    End Property


    ''' <summary>
    ''' Reloads the shared user data first if CompanyId is still empty, then lets Class_db_selection
    ''' build the company/branch condition; tableAlias prefixes its columns, e.g. "a" for the joined
    ''' settings query.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Dim obj As Object ' Connection object, chosen by the selected database type
    ''' <summary>
    ''' Both connection objects are created with the form; Load picks one into obj, whose members
    ''' are then resolved at run time because obj is typed Object.
    ''' </summary>
    ReadOnly obj_sqlExpress As New Class1
    ReadOnly obj_postgres As New Class_postgresqlConnection
    ' Variables for user details
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        InitializeSharedData()
    End Sub
    ''' <summary>
    ''' Copies the session values from Class_sharedData into fields; called from the constructor and
    ''' again lazily by GetCompanyBranchFilter.
    ''' </summary>
    Private Sub InitializeSharedData()
        ' Initialize data from Class_sharedData
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    Private Sub VoucherSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When the selected server equals the default one, the SQL Express object is used,
        ' otherwise the PostgreSQL one; the same comparison picks the query dialect in loading and
        ' saving.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = obj_sqlExpress
        Else
            obj = obj_postgres
        End If
        ' Re-reads the session values at load so they reflect Class_sharedData as it is when the
        ' form is shown, not only when it was constructed.
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        ' The list must be filled before the index is set below, and obj must already be assigned,
        ' because the triggered handler queries through obj.
        voucherTypes()
        themes()
        If voucherType_combo.Items.Count > 0 Then
            voucherType_combo.SelectedIndex = 0 ' This triggers SelectedIndexChanged
        End If
    End Sub
    ''' <summary>
    ''' Both branches add the same 11 types in the same order, so a combo index means the same type
    ''' in either language and GetEnglishVoucherName can map it back to the stored English name.
    ''' </summary>
    Private Sub voucherTypes()
        voucherType_combo.Items.Clear()
        If language = "AR" Then
            voucherType_combo.Items.Add("فاتورة المبيعات")
            voucherType_combo.Items.Add("مرتجع مبيعات")
            voucherType_combo.Items.Add("فاتورة المشتريات")
            voucherType_combo.Items.Add("مرتجع المشتريات")
            voucherType_combo.Items.Add("عرض سعر")
            voucherType_combo.Items.Add("طلبات الشراء")
            voucherType_combo.Items.Add("طلب المبيعات")
            voucherType_combo.Items.Add("عقد")
            voucherType_combo.Items.Add("سند التسليم")
            voucherType_combo.Items.Add("التالف")
            voucherType_combo.Items.Add("افتتاح المخزون")
        Else
            voucherType_combo.Items.Add("Sales Invoice")
            voucherType_combo.Items.Add("Credit Note")
            voucherType_combo.Items.Add("Purchase Invoice")
            voucherType_combo.Items.Add("Debit Note")
            voucherType_combo.Items.Add("Quotation")
            voucherType_combo.Items.Add("Purchase Order")
            voucherType_combo.Items.Add("Sales Order")
            voucherType_combo.Items.Add("Contract")
            voucherType_combo.Items.Add("Delivery Challan")
            voucherType_combo.Items.Add("Damage")
            voucherType_combo.Items.Add("Opening Stock")
        End If
    End Sub
    ' Function to map index to English voucher name
    Private Function GetEnglishVoucherName(index As Integer) As String
        ' Index 0 to 10 matches the combo order; -1 (nothing selected) or any other value gives an
        ' empty string, which both callers treat as "do nothing".
        Select Case index
            Case 0
                Return "Sales Invoice"
            Case 1
                Return "Credit Note"
            Case 2
                Return "Purchase Invoice"
            Case 3
                Return "Debit Note"
            Case 4
                Return "Quotation"
            Case 5
                Return "Purchase Order"
            Case 6
                Return "Sales Order"
            Case 7
                Return "Contract"
            Case 8
                Return "Delivery Challan"
            Case 9
                Return "Damage"
            Case 10
                Return "Opening Stock"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Looks up the stored search mode for one voucher type in the current company/branch and
    ''' reflects it in the three radio buttons.
    ''' </summary>
    Private Sub LoadVoucherSettings(englishVoucherName As String)
        If String.IsNullOrEmpty(englishVoucherName) Then
            Return
        End If
        Try
            Dim qry As String
            ' Same lookup in two dialects: bracketed names and alias "a" for SQL Server,
            ' schema-qualified names and alias "A" for PostgreSQL.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' SQL Server: Use square brackets and English voucher_name
                qry = "SELECT [productSearchBy] FROM [voucherSettings] A INNER JOIN [voucher_type_master] B ON A.[voucherType] = B.id WHERE B.[voucher_name] = '" & englishVoucherName & "' and " & GetCompanyBranchFilter("a")
            Else
                ' PostgreSQL: Use lowercase column names and English voucher_name
                qry = "SELECT A.productSearchBy FROM public.vouchersettings A INNER JOIN public.voucher_type_master B ON A.voucherType = B.id WHERE B.voucher_name = '" & englishVoucherName & "' and " & GetCompanyBranchFilter("A")
            End If
            obj.gettable(qry)
            ' Only the first column of the first row is read; "Grid" and "TextBox" select their
            ' radios, any other value, including "FullTextBox" written by save, selects the
            ' full-row option.
            If obj.dt.Rows.Count > 0 Then
                Dim searchBy As String = obj.dt.Rows(0)(0).ToString()
                If searchBy = "Grid" Then
                    itemsearchBy_grig.Checked = True
                ElseIf searchBy = "TextBox" Then
                    itemsearchBy_textbox.Checked = True
                Else
                    itemsearchBy_fullRowtextbox.Checked = True
                End If
            Else
                ' With no saved row the form shows Grid, so a type never saved before appears as
                ' Grid.
                itemsearchBy_grig.Checked = True ' Default to Grid
            End If
        Catch ex As Exception
            ' On failure the radio buttons keep whatever state they had from the previous voucher
            ' type.
            MessageBox.Show("Error loading settings for " & englishVoucherName & ": " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub themes()
        ClassThemeManager.StyleGunaButton(saveBtn, "primary")
        ClassThemeManager.StyleGunaButton(exitbtn, "exit")
    End Sub

    Private Sub saveBtn_Click(sender As Object, e As EventArgs) Handles saveBtn.Click
        ' Cancel in the confirmation skips the whole save.
        Dim result As Boolean = (MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok)

        If result Then
            Try
                ' Get English voucher name
                Dim englishVoucherName As String = GetEnglishVoucherName(voucherType_combo.SelectedIndex)
                ' No selection gives an empty name, so nothing is written.
                If String.IsNullOrEmpty(englishVoucherName) Then
                    Return
                End If
                ' Fetch the ID based on the English voucher name
                Dim voucherTypeId As String = "0" ' Default value if ID is not found
                Dim searchCriteria As String = ""

                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    ' SQL Server: Use square brackets and English voucher_name
                    obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'" & englishVoucherName & "' and " & GetCompanyBranchFilter())
                Else
                    ' PostgreSQL: Use lowercase column names
                    obj.gettable("SELECT id FROM public.voucher_type_master WHERE voucher_name = '" & englishVoucherName & "' and company_name_id = " & Val(CompanyId) & " and branch_name_id = " & Val(BranchId))
                End If


                ' The first matching id is taken if several rows match.
                If obj.dt.Rows.Count > 0 Then
                    voucherTypeId = obj.dt.Rows(0)(0).ToString()
                End If

                ' Determine the search method
                If itemsearchBy_grig.Checked Then
                    searchCriteria = "Grid"
                ElseIf itemsearchBy_textbox.Checked Then
                    searchCriteria = "TextBox"
                Else
                    searchCriteria = "FullTextBox"
                End If
                Dim qry As String
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    ' SQL Server: Use square brackets and parameterized values
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@voucherType", voucherTypeId)
                    obj.cmd.Parameters.AddWithValue("@productSearchBy", searchCriteria)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    ' When no row for this voucher type exists yet, the update changes nothing and
                    ' a row is inserted, as the PostgreSQL upsert does.
                    qry = "UPDATE [voucherSettings] SET [productSearchBy] = @productSearchBy, [username] = @username WHERE [voucherType] = @voucherType and " & GetCompanyBranchFilter("") &
                          " IF @@ROWCOUNT = 0 INSERT INTO [voucherSettings] ([company], [branch], [voucherType], [productSearchBy], [username]) VALUES (@company, @branch, @voucherType, @productSearchBy, @username)"
                Else
                    ' PostgreSQL: insert, or update on conflict
                    obj.cmd.Parameters.Clear()
                    ' Val returns a Double and Convert.ToInt64 turns it into a 64-bit integer,
                    ' e.g. "7" gives 7.0 then 7, matching the integer columns of the PostgreSQL
                    ' table.
                    obj.cmd.Parameters.AddWithValue("@voucherType", Convert.ToInt64(Val(voucherTypeId)))
                    obj.cmd.Parameters.AddWithValue("@productSearchBy", searchCriteria)
                    obj.cmd.Parameters.AddWithValue("@username", Convert.ToInt64(Val(UserId)))
                    obj.cmd.Parameters.AddWithValue("@company", Convert.ToInt64(Val(CompanyId)))
                    obj.cmd.Parameters.AddWithValue("@branch", Convert.ToInt64(Val(BranchId)))
                    ' Each value is written twice, into the quoted camelCase columns and the
                    ' snake_case columns, and the conflict update refreshes both sets; ON CONFLICT
                    ' needs a unique constraint on (company, branch, "voucherType").
                    qry = "INSERT INTO public.""voucherSettings"" (company, branch, ""voucherType"", ""productSearchBy"", username, company_name_id, branch_name_id, voucher_type_id, product_search_by, username_id) " &
                          "VALUES (@company, @branch, @voucherType, @productSearchBy, @username, @company, @branch, @voucherType, @productSearchBy, @username) " &
                          "ON CONFLICT (company, branch, ""voucherType"") DO UPDATE SET ""productSearchBy"" = EXCLUDED.""productSearchBy"", username = EXCLUDED.username, product_search_by = EXCLUDED.product_search_by, username_id = EXCLUDED.username_id"
                End If



                ' No confirmation is shown on success; any database error falls through to the
                ' message below.
                obj.execon(qry)

            Catch ex As Exception
                MessageBox.Show("Error saving settings: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub


    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires both on user change and when Load sets index 0, reloading the radios for the chosen
    ''' type.
    ''' </summary>
    Private Sub voucherType_combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles voucherType_combo.SelectedIndexChanged
        Dim selectedEnglishName As String = GetEnglishVoucherName(voucherType_combo.SelectedIndex)
        LoadVoucherSettings(selectedEnglishName)
    End Sub

    Private Sub VoucherSettings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing the form makes the main button panel of ParentForm1_POS visible again.
        ParentForm1_POS.mainBtn_panel.Visible = True
    End Sub

End Class
