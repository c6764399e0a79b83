''' <summary>
''' Maintains category records for the current company and branch: names in English and Arabic, up
''' to four tax links, and an active flag, shown in a grid and edited through a form. On load it
''' picks one database access object, either the Class1 path with T-SQL syntax or the PostgreSQL
''' path, and every later query repeats the same server comparison to choose its SQL dialect. Load
''' reads the user's permission, styles the form, fills the tax combos, computes the next id and
''' fills the grid. A grid edit click puts a row id into id_number and getData fills the fields;
''' save then updates when that id exists under the company/branch filter, and inserts otherwise.
''' All queries share one late-bound object and its command, so each query clears the command
''' parameters before adding its own.
''' </summary>
Public Class category
    ''' <summary>
    ''' Late bound and untyped, so cmd, gettable, dt and execon are resolved at run time on
    ''' whichever connection class category_Load assigned. Every method that uses it must run after
    ''' the form has loaded.
    ''' </summary>
    Private obj
    ''' <summary>
    ''' Both connection objects are created with the form, but only the one chosen in category_Load
    ''' is used.
    ''' </summary>
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
#Region "Shared Variables"
    Private UserId As String
    Private UserName As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' The filter text comes from Class_db_selection. This method only reloads the shared fields
    ''' first when CompanyId is still empty. Callers pass "" for single-table queries and "A" for
    ''' the aliased joins, and always append the result after other WHERE conditions or an AND.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Copies session values into fields. The save paths later read UserId, CompanyId and BranchId
    ''' from these fields, and the language checks read language.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
#End Region
    Private buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords
    ''' <summary>
    ''' Holds the row being edited after a grid edit click. clear sets it to 0 and new_code then
    ''' overwrites it with the next free id, or 0 on error. Save treats a value that matches an
    ''' existing row in this company/branch as an edit and any other value as an insert.
    ''' </summary>
    Dim id_number As Integer
    ''' <summary>
    ''' Raw value from the permission manager. Most checks trim and lowercase it and treat an empty
    ''' value as full permission.
    ''' </summary>
    Dim userPermission As String = ""
    ''' <summary>
    ''' The order of steps matters. Shared data must be read before themes and datafetch use
    ''' language, and obj must be assigned before LoadTaxCombos, new_code and datafetch call it. Any
    ''' exception skips the remaining steps and is reported as a connection error.
    ''' </summary>
    Private Sub category_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ' The same comparison chooses the SQL dialect throughout: equal servers use bracketed
            ' T-SQL, and anything else uses quoted PostgreSQL names.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            LoadPermission()
            themes()
            LoadTaxCombos()
            new_code()
            datafetch()

            If language = "AR" Then
                Me.ActiveControl = categorynameARtxt
            Else
                Me.ActiveControl = categorynameENtxt
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' The manager is late bound so that either permission class can answer GetPermission for the
    ''' "Category Master" screen.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permissionManager As Object
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            permissionManager = New ClassPermission()
        Else
            permissionManager = New ClassPermissionPostgresql()
        End If
        userPermission = permissionManager.GetPermission("Category Master")
        ' This match is exact and case-sensitive, unlike the trimmed, lowercased checks in save
        ' and the grid. Only "deny" or "read" disables Save. Empty or unknown strings leave it
        ' enabled.
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
            Case "modify", "full permission"
                savebtn.Enabled = True
            Case Else
                savebtn.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' The check is null-tolerant, trims the value and ignores case, so " INDIA " counts as India
    ''' and Nothing counts as not India.
    ''' </summary>
    Private Function IsIndia() As Boolean
        Return Class_sharedData.company_country IsNot Nothing AndAlso Class_sharedData.company_country.Trim().Equals("India", StringComparison.OrdinalIgnoreCase)
    End Function
    ''' <summary>
    ''' Outside India the SGST, IGST and CESS labels, combos and percentage boxes are hidden. Label4
    ''' is reused for the first tax: it reads CGST in India, and otherwise VAT or its Arabic caption
    ''' depending on language.
    ''' </summary>
    Private Sub SetupTaxVisibility()
        Dim showIndianTaxes = IsIndia()
        Label1.Visible = showIndianTaxes
        sgstcombo.Visible = showIndianTaxes
        Label6.Visible = showIndianTaxes
        sgstPercentage.Visible = showIndianTaxes
        Label7.Visible = showIndianTaxes
        Igstcombo.Visible = showIndianTaxes
        Label8.Visible = showIndianTaxes
        IgstPercentage.Visible = showIndianTaxes
        Label9.Visible = showIndianTaxes
        cesscombo.Visible = showIndianTaxes
        Label10.Visible = showIndianTaxes
        cessPercentage.Visible = showIndianTaxes
        If showIndianTaxes Then
            Label4.Text = "CGST"
        Else
            Label4.Text = If(language = "AR", "الضريبة", "VAT")
        End If
    End Sub
    ''' <summary>
    ''' SetupTaxVisibility runs only from here, so tax visibility is set once per load and is not
    ''' recomputed if the country changes while the form is open.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(clearbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
        SetupTaxVisibility()
    End Sub
    ''' <summary>
    ''' Reads the company/branch tax list once, ordered by id. Both dialects alias the columns to
    ''' tax_Name and tax_percentage, because PopulateTaxCombo binds to those names and
    ''' UpdatePercentage reads tax_percentage from the bound row. The PostgreSQL branch quotes its
    ''' mixed-case column names.
    ''' </summary>
    Private Sub LoadTaxCombos()
        Try
            obj.cmd.Parameters.Clear()
            Dim sql As String = ""

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT id, [tax_Name] AS tax_Name, [tax_percentage] AS tax_percentage " &
                      "FROM [tax_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY id"
            Else
                sql = "SELECT id, ""Tax_name"" AS tax_Name, ""Tax_percentage"" AS tax_percentage " &
                      "FROM public.tax_master WHERE " & GetCompanyBranchFilter("") & " ORDER BY id"
            End If

            ' The India test here matches IsIndia. Outside India the three extra combos stay
            ' unbound, which is why save substitutes id 1 for them.
            obj.gettable(sql)
            Dim dt = obj.dt
            ' VAT/CGST always loaded
            PopulateTaxCombo(vat_cgst_comp, dt)
            ' SGST, IGST, CESS only for India
            If Class_sharedData.company_country IsNot Nothing _
             AndAlso Class_sharedData.company_country.Trim().Equals("India",
             StringComparison.OrdinalIgnoreCase) Then
                PopulateTaxCombo(sgstcombo, dt)
                PopulateTaxCombo(Igstcombo, dt)
                PopulateTaxCombo(cesscombo, dt)
            End If

        Catch ex As Exception
            MsgBox("Error loading taxes: " & ex.Message, MsgBoxStyle.OkOnly, "Tax Load Error")
        End Try
    End Sub


    ''' <summary>
    ''' Binding a copy gives each combo its own table. Combos bound to one shared DataTable on the
    ''' same form would share a currency manager and move their selections together. With rows
    ''' present, index 0 selects the lowest id, and the change handler fills the percentage box.
    ''' </summary>
    Private Sub PopulateTaxCombo(cmb As ComboBox, dtSource As DataTable)
        If cmb Is Nothing OrElse dtSource Is Nothing Then Return
        Dim dt = dtSource.Copy()
        cmb.DataSource = dt
        cmb.DisplayMember = "tax_Name"
        cmb.ValueMember = "id"
        If dt.Rows.Count > 0 Then
            cmb.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Each tax combo has its own handler that passes the matching percentage box to
    ''' UpdatePercentage.
    ''' </summary>
    Private Sub vat_cgst_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles vat_cgst_comp.SelectedIndexChanged
        UpdatePercentage(vat_cgst_comp, vat_cgstPercentage)
    End Sub
    Private Sub sgstcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles sgstcombo.SelectedIndexChanged
        UpdatePercentage(sgstcombo, sgstPercentage)
    End Sub
    Private Sub Igstcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Igstcombo.SelectedIndexChanged
        UpdatePercentage(Igstcombo, IgstPercentage)
    End Sub
    Private Sub cesscombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cesscombo.SelectedIndexChanged
        UpdatePercentage(cesscombo, cessPercentage)
    End Sub
    ''' <summary>
    ''' Reads tax_percentage from the bound row when one is selected; a selected row of 15 shows
    ''' "15". When there is no bound row, it looks the percentage up by the combo text within the
    ''' company/branch. With no text, no match or any exception, the box shows "0.00". If several
    ''' taxes share a name, the first returned row wins, and the query has no ORDER BY.
    ''' </summary>
    Private Sub UpdatePercentage(cmb As ComboBox, txt As TextBox)
        If cmb Is Nothing OrElse txt Is Nothing Then Return
        Try
            If cmb.SelectedItem IsNot Nothing AndAlso TypeOf cmb.SelectedItem Is DataRowView Then
                Dim rowView = DirectCast(cmb.SelectedItem, DataRowView)
                If rowView.Row.Table.Columns.Contains("tax_percentage") AndAlso Not IsDBNull(rowView("tax_percentage")) Then
                    txt.Text = rowView("tax_percentage").ToString()
                    Return
                End If
            End If

            If Not String.IsNullOrEmpty(cmb.Text) Then
                ' The shared command may still carry parameters from the previous query, so they
                ' are cleared before @taxname is added.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@taxname", cmb.Text)

                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    obj.gettable("SELECT [tax_percentage] FROM [tax_master] WHERE [tax_name] = @taxname AND " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT ""Tax_percentage"" FROM public.tax_master WHERE ""Tax_name"" = @taxname AND " & GetCompanyBranchFilter(""))
                End If

                If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                    txt.Text = obj.dt.Rows(0)(0).ToString()
                Else
                    txt.Text = "0.00"
                End If
            Else
                txt.Text = "0.00"
            End If
        Catch
            txt.Text = "0.00"
        End Try
    End Sub
    ''' <summary>
    ''' Prefers the bound SelectedValue, which is the tax id through ValueMember. Otherwise it falls
    ''' back to a lookup by displayed name in the current company/branch. The result is a boxed
    ''' Integer that goes straight into the save parameters.
    ''' </summary>
    Private Function GetSelectedTaxId(cmb As ComboBox) As Object
        Try
            If cmb IsNot Nothing AndAlso cmb.SelectedValue IsNot Nothing AndAlso IsNumeric(cmb.SelectedValue) Then
                Return CInt(cmb.SelectedValue)
            End If

            If cmb IsNot Nothing AndAlso Not String.IsNullOrEmpty(cmb.Text) Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@taxname", cmb.Text)

                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    obj.gettable("SELECT id FROM [tax_master] WHERE [tax_name] = @taxname AND " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT id FROM public.tax_master WHERE ""Tax_name"" = @taxname AND " & GetCompanyBranchFilter(""))
                End If

                If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                    Return CInt(obj.dt.Rows(0)(0))
                End If
            End If
        Catch
        End Try
        ' Reached for a null combo, empty text, no matching name or any swallowed exception, so an
        ' unresolved tax is saved as id 1 rather than stopping the save.
        Return 1
    End Function

    ''' <summary>
    ''' Takes the maximum over the whole table, not under the company/branch filter, and adds one.
    ''' For example, a maximum of 41 gives 42. An empty table gives 1: SQL Server returns NULL
    ''' and PostgreSQL returns 0 from COALESCE. An error is shown and leaves 0.
    ''' </summary>
    Private Sub new_code()
        Try
            obj.cmd.Parameters.Clear()
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT MAX(CAST(id AS INT)) FROM [Category_master] ")
            Else
                obj.gettable("SELECT COALESCE(MAX(id), 0) FROM public.category_master ")
            End If

            ' The DBNull test covers the SQL Server result on an empty table. A value that fails
            ' Long.TryParse leaves maxId at 0 and gives id 1.
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) AndAlso obj.dt.Rows(0)(0).ToString() <> "" Then
                Dim maxId As Long = 0
                Long.TryParse(obj.dt.Rows(0)(0).ToString(), maxId)
                ' maxId is Long and id_number is Integer, so a maximum above the Integer range
                ' throws in the implicit conversion and lands in the Catch below with id 0.
                id_number = maxId + 1
            Else
                id_number = 1
            End If
        Catch ex As Exception
            id_number = 0
            MsgBox("Error loading next id: " & ex.Message, , "Data Fetch Error")
        End Try
    End Sub
    ''' <summary>
    ''' Builds one of four queries, one for each dialect and language, that differ only in names and
    ''' column headings. LEFT JOINs against tax_master for each tax slot keep every category row and
    ''' show 0.00 when a tax id has no match. The id column keeps the literal heading id in every
    ''' variant because the grid click handler reads Cells("id").
    ''' </summary>
    Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            Dim sql As String = ""

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If language = "AR" Then
                    sql = "SELECT " &
                            "A.id AS [id], " &
                            "A.category_nameEN AS [اسم الفئة إنجليزي], " &
                            "A.category_nameAR AS [اسم الفئة عربي], " &
                            "ISNULL(B.tax_percentage, 0.00) AS [ضريبة %], " &
                            "ISNULL(C.tax_percentage, 0.00) AS [SGST %], " &
                            "ISNULL(D.tax_percentage, 0.00) AS [IGST %], " &
                            "ISNULL(F.tax_percentage, 0.00) AS [CESS %] " &
                        "FROM [Category_master] A " &
                        "LEFT JOIN [tax_master] B ON A.vat_cgst_tax_id = B.id " &
                        "LEFT JOIN [tax_master] C ON A.sgst_tax_id = C.id " &
                        "LEFT JOIN [tax_master] D ON A.igst_tax_id = D.id " &
                        "LEFT JOIN [tax_master] F ON A.cess_tax_id = F.id " &
                        "WHERE " & GetCompanyBranchFilter("A") & " " &
                        "ORDER BY A.id"
                Else
                    ' The English headings "SGST %", "IGST %" and "CESS %" are the same in the
                    ' Arabic variant, so the column hiding below works in both languages.
                    sql = "SELECT " &
                    "A.id AS [id], " &
                    "A.category_nameEN AS [Category Name En], " &
                    "A.category_nameAR AS [Category Name Ar], " &
                    "ISNULL(B.tax_percentage, 0.00) AS [VAT %], " &
                    "ISNULL(C.tax_percentage, 0.00) AS [SGST %], " &
                    "ISNULL(D.tax_percentage, 0.00) AS [IGST %], " &
                    "ISNULL(F.tax_percentage, 0.00) AS [CESS %] " &
                "FROM [Category_master] A " &
                "LEFT JOIN [tax_master] B ON A.vat_cgst_tax_id = B.id " &
                "LEFT JOIN [tax_master] C ON A.sgst_tax_id = C.id " &
                "LEFT JOIN [tax_master] D ON A.igst_tax_id = D.id " &
                "LEFT JOIN [tax_master] F ON A.cess_tax_id = F.id " &
                "WHERE " & GetCompanyBranchFilter("A") & " " &
                "ORDER BY A.id"
                End If


            Else
                ' PostgreSQL stores the tax links in the *_percentage_id columns and the names in
                ' category_name_en/ar, unlike the T-SQL table.
                If language = "AR" Then
                    sql = "SELECT " &
                            "A.id AS id, " &
                            "A.category_name_en AS ""اسم الفئة إنجليزي"", " &
                            "A.category_name_ar AS ""اسم الفئة عربي"", " &
                            "COALESCE(B.""Tax_percentage"", '0.00') AS ""ضريبة %"", " &
                            "COALESCE(C.""Tax_percentage"", '0.00') AS ""SGST %"", " &
                            "COALESCE(D.""Tax_percentage"", '0.00') AS ""IGST %"", " &
                            "COALESCE(F.""Tax_percentage"", '0.00') AS ""CESS %"" " &
                        "FROM public.category_master A " &
                        "LEFT JOIN public.tax_master B ON A.vat_cgst_percentage_id = B.id " &
                        "LEFT JOIN public.tax_master C ON A.sgst_percentage_id = C.id " &
                        "LEFT JOIN public.tax_master D ON A.igst_percentage_id = D.id " &
                        "LEFT JOIN public.tax_master F ON A.cess_percentage_id = F.id " &
                        "WHERE " & GetCompanyBranchFilter("A") & " " &
                        "ORDER BY A.id"
                Else
                    sql = "SELECT " &
                            "A.id AS id, " &
                            "A.category_name_en AS ""Category Name En"", " &
                            "A.category_name_ar AS ""Category Name Ar"", " &
                            "COALESCE(B.""Tax_percentage"", '0.00') AS ""VAT %"", " &
                            "COALESCE(C.""Tax_percentage"", '0.00') AS ""SGST %"", " &
                            "COALESCE(D.""Tax_percentage"", '0.00') AS ""IGST %"", " &
                            "COALESCE(F.""Tax_percentage"", '0.00') AS ""CESS %"" " &
                        "FROM public.category_master A " &
                        "LEFT JOIN public.tax_master B ON A.vat_cgst_percentage_id = B.id " &
                        "LEFT JOIN public.tax_master C ON A.sgst_percentage_id = C.id " &
                        "LEFT JOIN public.tax_master D ON A.igst_percentage_id = D.id " &
                        "LEFT JOIN public.tax_master F ON A.cess_percentage_id = F.id " &
                        "WHERE " & GetCompanyBranchFilter("A") & " " &
                        "ORDER BY A.id"
                End If
            End If

            obj.gettable(sql)

            ' Unbinding and refreshing before rebinding drops the previous columns, because the
            ' headings can differ between loads. The action columns are added after binding; the
            ' click handler expects them to be named btn and delBtn.
            If obj.dt.Rows.Count > 0 Then
                records_Gridview.DataSource = Nothing
                records_Gridview.Refresh()
                records_Gridview.DataSource = obj.dt
                buttonsClass.add_buttons(records_Gridview)
                buttonsClass.HideColumns(records_Gridview)
                ' Outside India the extra tax percentage columns stay in the data but are hidden.
                ' The Contains checks avoid errors if a heading is missing.
                If Not IsIndia() Then
                    If records_Gridview.Columns.Contains("SGST %") Then records_Gridview.Columns("SGST %").Visible = False
                    If records_Gridview.Columns.Contains("IGST %") Then records_Gridview.Columns("IGST %").Visible = False
                    If records_Gridview.Columns.Contains("CESS %") Then records_Gridview.Columns("CESS %").Visible = False
                End If
            Else
                ' With no rows the grid is simply unbound, so no edit or delete buttons are shown.
                records_Gridview.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.OkOnly, "Data Fetch Error")
        End Try
    End Sub
    ''' <summary>
    ''' Validates the names, resolves the tax ids, rejects duplicate names, and then chooses edit or
    ''' insert. Each path checks permission and asks for confirmation before writing, then clears
    ''' the form. datafetch at the end runs whenever no Exit Sub fired, including when the user
    ''' cancels the confirmation.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            Dim catNameEN = categorynameENtxt.Text.Trim()
            Dim catNameAR = categorynameARtxt.Text.Trim()

            ' Validation
            If String.IsNullOrEmpty(catNameEN) AndAlso String.IsNullOrEmpty(catNameAR) Then
                If language = "AR" Then
                    MessageBox.Show("اسم الفئة مفقود .. !!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("Category Name Missing..!!", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                categorynameENtxt.Focus()
                Exit Sub
            End If
            ' Get tax IDs
            Dim vat_cgst_tax_id = GetSelectedTaxId(vat_cgst_comp)
            ' Outside India the SGST, IGST and CESS combos are hidden and never loaded, so those
            ' columns get tax id 1 (0 %), as the seeded category and ItemGroupMaster store.
            Dim sgst_tax_id = If(IsIndia(), GetSelectedTaxId(sgstcombo), 1)
            ' Each tax id is resolved before any duplicate or existence query runs. Those queries
            ' reuse obj, and GetSelectedTaxId itself may query through it.
            Dim igst_tax_id = If(IsIndia(), GetSelectedTaxId(Igstcombo), 1)
            Dim cess_tax_id = If(IsIndia(), GetSelectedTaxId(cesscombo), 1)
            ' SQL Server receives the flag as 1 or 0, while the PostgreSQL path passes the Boolean
            ' directly.
            Dim status = statuscheckbox.Checked

            ' Check if updating existing record
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@catEn", catNameEN)
                obj.cmd.Parameters.AddWithValue("@catAr", catNameAR)
                ' For a new category, id_number is the next free id, so no row is excluded and
                ' every name is compared. For an edit, the row's own names are excluded.
                obj.cmd.Parameters.AddWithValue("@currentId", id_number)

                ' A match on either non-empty name against another row blocks the save. An empty
                ' name is not compared. Case handling here
                ' follows the column collation; the PostgreSQL check lowercases both sides.
                obj.gettable("SELECT id FROM [Category_master] WHERE ((@catEn <> '' AND category_nameEN = @catEn) OR (@catAr <> '' AND category_nameAR = @catAr)) AND " & GetCompanyBranchFilter("") & " AND id <> @currentId")
                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then
                        MessageBox.Show("هذا العنصر موجود بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("This Item Already Exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    Exit Sub
                End If

                'Edit
                obj.cmd.Parameters.Clear()
                ' Existence is checked within the company/branch. After a grid edit click, id 7 is
                ' found and updated. After clear, id_number is max+1, which matches no row, so the
                ' record is inserted.
                obj.cmd.Parameters.AddWithValue("@id", id_number)
                obj.gettable("SELECT id FROM [Category_master] WHERE id = @id AND " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    ' An empty permission counts as full permission. "add" may insert but not
                    ' edit, and "modify" and unknown values may edit.
                    Dim cleanedPermission As String
                    If Not String.IsNullOrEmpty(userPermission) Then
                        cleanedPermission = userPermission.Trim().ToLower()
                    Else
                        cleanedPermission = "full permission"
                    End If
                    Select Case cleanedPermission
                        Case "deny", "read", "add"
                            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Case Else
                            Dim response = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                            If response = MsgBoxResult.Ok Then
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@id", id_number)
                                obj.cmd.Parameters.AddWithValue("@category_nameEN", catNameEN)
                                obj.cmd.Parameters.AddWithValue("@category_nameAR", catNameAR)
                                obj.cmd.Parameters.AddWithValue("@vat_cgst_tax_id", vat_cgst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@sgst_tax_id", sgst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@igst_tax_id", igst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@cess_tax_id", cess_tax_id)
                                obj.cmd.Parameters.AddWithValue("@status", If(status, 1, 0))
                                ' @username is filled from UserId, not UserName, in both the
                                ' update and the insert.
                                obj.cmd.Parameters.AddWithValue("@username", UserId)
                                ' The edit date is formatted by ClassFormControls for this
                                ' database. The original date column is left unchanged on update.
                                obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                                obj.execon("UPDATE [Category_master] SET [category_nameEN] = @category_nameEN, [category_nameAR] = @category_nameAR, [vat_cgst_tax_id] = @vat_cgst_tax_id, [sgst_tax_id] = @sgst_tax_id, [igst_tax_id] = @igst_tax_id, [cess_tax_id] = @cess_tax_id, [status] = @status, [username] = @username, [editeddate] = @editeddate WHERE [id] = @id AND " & GetCompanyBranchFilter(""))
                                clear()
                            End If
                    End Select

                Else
                    'Add
                    Dim cleanedPermission As String
                    If Not String.IsNullOrEmpty(userPermission) Then
                        cleanedPermission = userPermission.Trim().ToLower()
                    Else
                        cleanedPermission = "full permission"
                    End If


                    Select Case cleanedPermission
                        Case "deny", "read"
                            MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Case Else

                            Dim res = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                            If res = MsgBoxResult.Ok Then
                                ' Recomputes the id just before inserting, so rows added since the
                                ' last clear are counted. If 42 was computed earlier and 42 now
                                ' exists, the insert uses 43. A failed recomputation reports an
                                ' error and leaves id 0.
                                new_code()
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@id", id_number)
                                ' Inserts carry company and branch explicitly. The filter text
                                ' from GetCompanyBranchFilter is used only in WHERE clauses.
                                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                                obj.cmd.Parameters.AddWithValue("@category_nameEN", catNameEN)
                                obj.cmd.Parameters.AddWithValue("@category_nameAR", catNameAR)
                                obj.cmd.Parameters.AddWithValue("@vat_cgst_tax_id", vat_cgst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@sgst_tax_id", sgst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@igst_tax_id", igst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@cess_tax_id", cess_tax_id)
                                obj.cmd.Parameters.AddWithValue("@status", If(status, 1, 0))
                                obj.cmd.Parameters.AddWithValue("@username", UserId)
                                obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
                                obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))

                                obj.execon("INSERT INTO [Category_master] ([id], [company], [branch], [category_nameEN], [category_nameAR], [vat_cgst_tax_id], [sgst_tax_id], [igst_tax_id], [cess_tax_id], [status], [username], [editeddate], [date]) VALUES (@id, @company, @branch, @category_nameEN, @category_nameAR, @vat_cgst_tax_id, @sgst_tax_id, @igst_tax_id, @cess_tax_id, @status, @username, @editeddate, @date)")
                                clear()
                            End If
                    End Select
                End If
            Else
                'Postgresql
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@catEn", catNameEN)
                obj.cmd.Parameters.AddWithValue("@catAr", catNameAR)
                obj.cmd.Parameters.AddWithValue("@currentId", id_number)
                ' Unlike the T-SQL check, names are compared in lowercase on both sides. This path
                ' uses the DataTable returned by gettable instead of obj.dt.
                Dim duplicateDt As System.Data.DataTable = obj.gettable("SELECT id FROM public.category_master WHERE ((@catEn <> '' AND LOWER(category_name_en) = LOWER(@catEn)) OR (@catAr <> '' AND LOWER(category_name_ar) = LOWER(@catAr))) AND " & GetCompanyBranchFilter("") & " AND id <> @currentId")

                If duplicateDt.Rows.Count > 0 Then
                    If language = "AR" Then
                        MessageBox.Show("هذا العنصر موجود بالفعل", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("This Item Already Exists", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    Exit Sub
                End If

                Dim isEdit As Boolean = False
                ' An id of 0, left when new_code failed or a grid id did not parse, skips the
                ' lookup and is treated as an insert.
                If id_number > 0 Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    Dim existDt As System.Data.DataTable = obj.gettable("SELECT id FROM public.category_master WHERE id = @id AND " & GetCompanyBranchFilter(""))
                    If existDt.Rows.Count > 0 Then isEdit = True
                End If

                If isEdit Then
                    Dim cleanedPermission As String
                    If Not String.IsNullOrEmpty(userPermission) Then
                        cleanedPermission = userPermission.Trim().ToLower()
                    Else
                        cleanedPermission = "full permission"
                    End If
                    Select Case cleanedPermission
                        Case "deny", "read", "add"
                            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Case Else
                            Dim response = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                            If response = MsgBoxResult.Ok Then
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@id", id_number)
                                obj.cmd.Parameters.AddWithValue("@category_name_en", catNameEN)
                                obj.cmd.Parameters.AddWithValue("@category_name_ar", catNameAR)
                                obj.cmd.Parameters.AddWithValue("@vat_tax_id", vat_cgst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@sgst_tax_id", sgst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@igst_tax_id", igst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@cess_tax_id", cess_tax_id)
                                obj.cmd.Parameters.AddWithValue("@status", status)
                                obj.cmd.Parameters.AddWithValue("@username", UserId)

                                ' NOW() overwrites the single date column on every edit; this
                                ' table has no separate edit date.
                                obj.execon("UPDATE public.category_master SET category_name_en = @category_name_en, category_name_ar = @category_name_ar, vat_cgst_percentage_id = @vat_tax_id, sgst_percentage_id = @sgst_tax_id, igst_percentage_id = @igst_tax_id, cess_percentage_id = @cess_tax_id, status = @status, username_id = @username, date = NOW() WHERE id = @id AND " & GetCompanyBranchFilter(""))
                                clear()
                            End If
                    End Select
                Else
                    Dim cleanedPermission As String
                    If Not String.IsNullOrEmpty(userPermission) Then
                        cleanedPermission = userPermission.Trim().ToLower()
                    Else
                        cleanedPermission = "full permission"
                    End If
                    Select Case cleanedPermission
                        Case "deny", "read"
                            MessageBox.Show("Adding not allowed with current permissions", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Case Else
                            Dim res = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                            If res = MsgBoxResult.Ok Then
                                ' No id parameter is sent. The id column is left to the database,
                                ' and id_number and new_code play no part in PostgreSQL inserts.
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@category_name_en", catNameEN)
                                obj.cmd.Parameters.AddWithValue("@category_name_ar", catNameAR)
                                obj.cmd.Parameters.AddWithValue("@vat_tax_id", vat_cgst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@sgst_tax_id", sgst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@igst_tax_id", igst_tax_id)
                                obj.cmd.Parameters.AddWithValue("@cess_tax_id", cess_tax_id)
                                obj.cmd.Parameters.AddWithValue("@status", status)
                                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                                obj.cmd.Parameters.AddWithValue("@username", UserId)

                                ' The company and branch values go into company_name_id and
                                ' branch_name_id. Their parameter order differs from the column
                                ' list, but the values are bound by name.
                                obj.execon("INSERT INTO public.category_master (category_name_en, category_name_ar, vat_cgst_percentage_id, sgst_percentage_id, igst_percentage_id, cess_percentage_id, status, branch_name_id, company_name_id, username_id, date) VALUES (@category_name_en, @category_name_ar, @vat_tax_id, @sgst_tax_id, @igst_tax_id, @cess_tax_id, @status, @branch, @company, @username, NOW())")
                                clear()
                            End If
                    End Select
                End If
            End If
            ' Reloads the grid after a save, a cancelled confirmation or a refused edit of an
            ' unchanged row, so the grid reflects the database.
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Header clicks, which give row or column -1, are ignored. The permission is normalised as in
    ''' save: empty means full permission.
    ''' </summary>
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick

        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim cleanedPermission As String
            If Not String.IsNullOrEmpty(userPermission) Then
                cleanedPermission = userPermission.Trim().ToLower()
            Else
                cleanedPermission = "full permission"
            End If
            'Edit
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                Select Case cleanedPermission
                    Case "deny", "read", "add"
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Case Else
                        Try
                            ' A value that fails to parse sets id_number to 0. getData then clears
                            ' the form unless a row with id 0 exists.
                            Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), id_number)
                            getData()
                        Catch ex As Exception
                            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select


                'Delete
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                Select Case cleanedPermission
                    ' Deleting is allowed only for full permission or an unlisted, non-empty
                    ' value. "modify" can edit but not delete.
                    Case "deny", "read", "add", "modify"
                        MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Case Else
                        Try
                            Dim deleteId As Integer
                            Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString(), deleteId)
                            ' Category 1 cannot be deleted because the SQL Server path moves
                            ' products of a deleted category to category 1.
                            If deleteId = 1 Then
                                If language = "AR" Then
                                    MessageBox.Show("لا يمكن حذف هذه الفئة ..!!", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Else
                                    MessageBox.Show("This Category cannot be deleted..!!", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                                Exit Sub
                            End If
                            Dim res = MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel)
                            If res = MsgBoxResult.Ok Then
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@id", deleteId)
                                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                    ' The product update runs after the delete and reuses the same
                                    ' @id parameter, because nothing clears the command between
                                    ' the two execon calls. Only the T-SQL branch reassigns
                                    ' products.
                                    obj.execon("DELETE FROM [Category_master] WHERE id = @id AND " & GetCompanyBranchFilter(""))
                                    obj.execon("UPDATE [Product_master] SET [Category] = 1 WHERE [Category] = @id AND " & GetCompanyBranchFilter(""))
                                Else
                                    obj.execon("DELETE FROM public.category_master WHERE id = @id AND " & GetCompanyBranchFilter(""))
                                End If
                                ' clear resets the form and the next id, and datafetch then
                                ' removes the deleted row from the grid.
                                clear()
                                datafetch()
                            End If
                        Catch ex As Exception
                            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads one category by id_number within the company/branch. Fields are taken by position 0 to
    ''' 6, so both SELECT lists must keep the same column order.
    ''' </summary>
    Private Sub getData()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", id_number)

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT " &
                    "A.category_nameEN, " &
                    "A.category_nameAR, " &
                    "A.vat_cgst_tax_id, " &
                    "A.sgst_tax_id, " &
                    "A.igst_tax_id, " &
                    "A.cess_tax_id, " &
                    "A.status " &
                  "FROM [Category_master] A " &
                  "WHERE A.id = @id AND " & GetCompanyBranchFilter("A"))
            Else
                obj.gettable("SELECT " &
                    "category_name_en, " &
                    "category_name_ar, " &
                    "vat_cgst_percentage_id, " &
                    "sgst_percentage_id, " &
                    "igst_percentage_id, " &
                    "cess_percentage_id, " &
                    "status " &
                  "FROM public.category_master " &
                  "WHERE id = @id AND " & GetCompanyBranchFilter(""))
            End If

            If obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)
                categorynameENtxt.Text = If(Not IsDBNull(row(0)), row(0).ToString(), "")
                categorynameARtxt.Text = If(Not IsDBNull(row(1)), row(1).ToString(), "")
                ' The first tax combo is always set. The other three are set only in India, where
                ' they are bound.
                SelectTaxComboById(vat_cgst_comp, row(2))
                If IsIndia() Then
                    SelectTaxComboById(sgstcombo, row(3))
                    SelectTaxComboById(Igstcombo, row(4))
                    SelectTaxComboById(cesscombo, row(5))
                End If
                ' Handles a Boolean from PostgreSQL or a number or string from SQL Server: "1",
                ' "true" or "yes" (any case) check the box, and other values uncheck it. A null
                ' status checks it.
                If Not IsDBNull(row(6)) Then
                    Dim stsVal = row(6)
                    If TypeOf stsVal Is Boolean Then
                        statuscheckbox.Checked = CBool(stsVal)
                    Else
                        statuscheckbox.Checked = (stsVal.ToString() = "1" OrElse stsVal.ToString().ToLower() = "true" OrElse stsVal.ToString().ToLower() = "yes")
                    End If
                Else
                    statuscheckbox.Checked = True
                End If
                ' Focus goes to the name box for the current language, and its text is selected so
                ' it can be overtyped.
                If language = "AR" Then
                    categorynameARtxt.Focus()
                    categorynameARtxt.SelectAll()
                Else
                    categorynameENtxt.Focus()
                    categorynameENtxt.SelectAll()
                End If
            Else
                ' When no row matches, clear resets the form and the next id, so a following save
                ' inserts.
                clear()
            End If

        Catch ex As Exception
            MsgBox("Error loading category details: " & ex.Message, MsgBoxStyle.OkOnly, "Data Load Error")
        End Try
    End Sub

    ''' <summary>
    ''' A null value, a non-numeric value or an id of 0 or less leaves the current selection
    ''' unchanged, and any error from setting SelectedValue is swallowed.
    ''' </summary>
    Private Sub SelectTaxComboById(cmb As ComboBox, taxIdObj As Object)
        If cmb Is Nothing OrElse IsDBNull(taxIdObj) Then Exit Sub
        Try
            Dim taxId = 0
            If Integer.TryParse(taxIdObj.ToString(), taxId) AndAlso taxId > 0 Then
                cmb.SelectedValue = taxId
            End If

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Resets the form for a new entry but does not reload the grid; callers that need a fresh grid
    ''' call datafetch afterwards.
    ''' </summary>
    Sub clear()
        categorynameENtxt.Text = ""
        categorynameARtxt.Text = ""
        id_number = 0
        statuscheckbox.Checked = True

        ' Overwrites the 0 set above with the next free id, or with 0 if the lookup fails.
        new_code()

        ' Resets each bound tax combo to its first, lowest-id tax. The index checks skip empty
        ' lists, and outside India the unbound combos are left alone.
        If vat_cgst_comp.Items.Count > 0 Then vat_cgst_comp.SelectedIndex = 0
        If IsIndia() Then
            If sgstcombo.Items.Count > 0 Then sgstcombo.SelectedIndex = 0
            If Igstcombo.Items.Count > 0 Then Igstcombo.SelectedIndex = 0
            If cesscombo.Items.Count > 0 Then cesscombo.SelectedIndex = 0
        End If


        If language = "AR" Then
            Me.ActiveControl = categorynameARtxt
        Else
            Me.ActiveControl = categorynameENtxt
        End If

    End Sub

    Private Sub categorynameENtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles categorynameENtxt.KeyPress
        ' Enter (character code 13) moves focus from the English name to the Arabic name, and from
        ' there to Save.
        If Asc(e.KeyChar) = 13 Then
            categorynameARtxt.Focus()
        End If
    End Sub

    Private Sub categorynameARtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles categorynameARtxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            savebtn.Focus()
        End If
    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        datafetch()
    End Sub
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Translation runs only when the box becomes checked and the English name has text. Unchecking
    ''' it leaves the Arabic name unchanged.
    ''' </summary>
    Private Sub arabic_convrtr_check_CheckedChanged(sender As Object, e As EventArgs) Handles arabic_convrtr_check.CheckedChanged
        Try
            If arabic_convrtr_check.Checked Then
                If Not String.IsNullOrEmpty(categorynameENtxt.Text) Then
                    google_transilator()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#Region "Google Translator"
    ''' <summary>
    ''' Tries ClassArabicTransilator with language codes first. A result that is empty or equal to
    ''' the input counts as failure and falls back to the late-bound Translator, which takes
    ''' language names. All errors are swallowed, and Finally restores the cursor on every path.
    ''' </summary>
    Private Sub google_transilator()
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not String.IsNullOrWhiteSpace(categorynameENtxt.Text) Then
                Dim arabicText As String = ClassArabicTransilator.Translate(categorynameENtxt.Text.Trim(), "en", "ar")
                If Not String.IsNullOrEmpty(arabicText) AndAlso arabicText <> categorynameENtxt.Text.Trim() Then
                    categorynameARtxt.Text = arabicText
                Else
                    ' This local obj hides the form's database field of the same name inside this
                    ' block only.
                    Dim obj As Object
                    obj = New Translator
                    Dim res = obj.Translate(categorynameENtxt.Text.Trim(), "English", "Arabic")

                    If Not String.IsNullOrEmpty(res) Then
                        categorynameARtxt.Text = res
                    End If
                End If
            End If

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Class
