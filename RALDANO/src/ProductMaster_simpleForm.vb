''' <summary>
''' Collects a new product's name, optional barcode, category, unit and sale price, then hands them
''' to voucherForm and closes. On load it picks one of two database helpers by comparing the default
''' and selected server settings. It fills the category and unit combos from master tables filtered
''' by company and branch. Changing the category looks up that category's tax rate into taxPercent,
''' which is sent along on save. Enter moves focus from description to category (or unit), unit,
''' price and then the save button.
''' </summary>
Public Class ProductMaster_simpleForm
    ''' <summary>
    ''' Late-bound to whichever helper the Load handler picks. All queries go through its gettable,
    ''' dt and cmd members, so it must be set before masterDatafetch or the category lookup runs.
    ''' </summary>
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    ' Shared Data Variables
    Private UserId As String
    Private UserName As String
    Private CompanyId As String
    Private BranchId As String
    Private language As String
    ''' <summary>
    ''' Tax rate of the chosen category. It starts at 0 and is set back to 0 when the lookup finds
    ''' no row.
    ''' </summary>
    Dim taxPercent As Decimal = 0
    ''' <summary>
    ''' Passes Class_db_selection.DataSharing through without caching it.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property


    Public Sub New()
        InitializeComponent()
        ' Initialize shared data properties
        InitializeSharedData()
    End Sub
    Private Sub InitializeSharedData()
        ' Retrieve values from Class_sharedData static properties
        ' This ensures we get the most current login data
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
    End Sub
    ''' <summary>
    ''' Returns SQL WHERE clause for Company and Branch filtering.
    ''' Uses centralized Class_db_selection function.
    ''' </summary>
    ''' <param name="tableAlias">Optional table alias (e.g., "pi" for "pi.company_id")</param>
    ''' <returns>SQL WHERE clause with branch filtering</returns>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        ' Reloads the cached login fields when CompanyId is still empty. The returned clause
        ' itself comes only from Class_db_selection, with tableAlias passed through unchanged.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub ProductMaster_simpleForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormBorderStyle = FormBorderStyle.None
        ' Initialize shared data properties at form load time
        ' This ensures we get the latest values after login
        InitializeSharedData()

        ' Equal default and selected servers mean the SQL Server style helper, whose queries use
        ' bracketed names and N'' literals. Any other pair uses the PostgreSQL helper, whose
        ' queries use public.* tables and lowercase columns.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = obj_sqlExpress
        Else
            obj = obj_postgres
        End If


        ' Both text boxes are cleared before the combos are filled, so a form that is opened again
        ' starts empty.
        descrtxt.Clear()
        salesPriceTxt.Clear()

        MasterDatafetch()
        descrtxt.Focus()
    End Sub

    Private Sub ProductMaster_simpleForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        descrtxt.Focus()
    End Sub

    ''' <summary>
    ''' Checks the fields in order: product name, category, unit, then price. At the first failure
    ''' it shows a message in the current language, focuses that control and stops. Barcode may be
    ''' empty.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click

        Dim proDesc As String = ""
        Dim barcode As String = ""
        Dim categoryName As String = ""
        Dim um As String = ""

        Dim purchasePrice As Decimal = 0
        Dim retailSalePrice As Decimal = 0

        barcode = barcode_txt.Text.Trim
        proDesc = descrtxt.Text.Trim
        categoryName = categcombo.Text.Trim
        um = umcombo.Text.Trim


        If String.IsNullOrWhiteSpace(proDesc) Then
            If language = "AR" Then
                MessageBox.Show("اسم المنتج مفقود..!!", "خطأ في التحقق", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Product Name Missing..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            descrtxt.Focus()
            Exit Sub

        End If

        If String.IsNullOrWhiteSpace(categoryName) Then
            If language = "AR" Then
                MessageBox.Show("اسم الفئة مفقود..!!", "خطأ في التحقق", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Category Name Missing..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            categcombo.Focus()
            Exit Sub

        End If

        If String.IsNullOrWhiteSpace(um) Then
            If language = "AR" Then
                MessageBox.Show("اسم الوحدة مفقود..!!", "خطأ في التحقق", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Unit Missing..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            umcombo.Focus()
            Exit Sub

        End If

        ' Val reads the leading number and ignores what follows. "12.5" gives 12.5 and passes.
        ' "-5" gives -5 and "0" gives 0, and both are rejected by the <= 0 check.
        If String.IsNullOrWhiteSpace(salesPriceTxt.Text.Trim) OrElse Val(salesPriceTxt.Text.Trim) <= 0 Then
            If language = "AR" Then
                MessageBox.Show("يرجى إدخال سعر البيع..!!", "خطأ في التحقق", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Sale Price Missing..!!", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            salesPriceTxt.Focus()
            Exit Sub
        End If
        ' The simple form never takes a purchase price, so 0 is always sent.
        purchasePrice = 0
        retailSalePrice = Val(salesPriceTxt.Text.Trim)

        ' The "FromSimpleForm" tag and the category's taxPercent go to voucherForm along with the
        ' values from the form. taxPercent is 0 if no category lookup found a row.
        voucherForm.ProductMaster_parameters("FromSimpleForm", barcode, proDesc, categoryName, um, purchasePrice, retailSalePrice, taxPercent)

        ' The form is closed first, and then focus returns to the voucher grid.
        Me.Close()
        voucherForm.grid_focus()
    End Sub
    Private Sub barcode_txt_TextChanged(sender As Object, e As EventArgs) Handles barcode_txt.TextChanged

    End Sub

    Private Sub barcode_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles barcode_txt.KeyPress

    End Sub

    Private Sub descrtxt_TextChanged(sender As Object, e As EventArgs) Handles descrtxt.TextChanged

    End Sub

    ''' <summary>
    ''' Enter skips the category combo when it is disabled. That happens when masterDatafetch found
    ''' exactly one category and preselected it.
    ''' </summary>
    Private Sub descrtxt_KeyDown(sender As Object, e As KeyEventArgs) Handles descrtxt.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' SuppressKeyPress stops the Enter key from also reaching the text box as a
                ' keystroke.
                e.SuppressKeyPress = True
                If categcombo.Enabled = True Then
                    categcombo.Focus()
                Else
                    umcombo.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub categcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles categcombo.SelectedIndexChanged

    End Sub

    Private Sub categcombo_KeyDown(sender As Object, e As KeyEventArgs) Handles categcombo.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                umcombo.Focus()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


    Private Sub umcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles umcombo.SelectedIndexChanged

    End Sub

    Private Sub umcombo_KeyDown(sender As Object, e As KeyEventArgs) Handles umcombo.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                salesPriceTxt.Focus()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub salesPriceTxt_TextChanged(sender As Object, e As EventArgs) Handles salesPriceTxt.TextChanged

    End Sub

    ''' <summary>
    ''' Allows only control keys, digits, one '.' and one '-'. The single-character rule checks the
    ''' current text, so the '-' is not forced to the front.
    ''' </summary>
    Private Sub salesPriceTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles salesPriceTxt.KeyPress
        Try
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> "-"c Then
                e.Handled = True
            End If

            If e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
                e.Handled = True
            End If
            If e.KeyChar = "-"c AndAlso TryCast(sender, TextBox).Text.IndexOf("-"c) > -1 Then
                e.Handled = True
            End If
            ' Asc 13 is Enter. Values above 999999 are reset to 0. For example, 1000000 becomes 0,
            ' and the save check then rejects it as a missing price.
            If Asc(e.KeyChar) = 13 Then
                If Val(salesPriceTxt.Text) > 999999 Then
                    salesPriceTxt.Text = 0
                End If
                savebtn.Focus()
                e.Handled = True
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Runs whenever the category value changes, including when masterDatafetch binds the combo.
    ''' The category is matched by its name column in the current language, with single quotes
    ''' doubled. The company and branch filter is applied with alias "a" on the tax table.
    ''' </summary>
    Private Sub categcombo_SelectedValueChanged(sender As Object, e As EventArgs) Handles categcombo.SelectedValueChanged
        ' Clears parameters left over from earlier commands on the shared helper, because these
        ' queries are built as plain strings.
        obj.cmd.Parameters.Clear()

        If (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server) Then
            If language = "AR" Then
                obj.gettable("SELECT [tax_percentage] FROM [tax_master] A INNER JOIN [Category_master] B ON A.id = B.vat_cgst_tax_id WHERE B.category_nameAR = N'" & categcombo.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("a") & "")
            Else
                obj.gettable("SELECT [tax_percentage] FROM [tax_master] A INNER JOIN [Category_master] B ON A.id = B.vat_cgst_tax_id WHERE B.category_nameEN = N'" & categcombo.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("a") & "")
            End If
        Else
            If language = "AR" Then
                ' The PostgreSQL join uses vat_cgst_percentage_id and a quoted "Tax_percentage"
                ' column. The SQL Server join above uses vat_cgst_tax_id.
                obj.gettable("SELECT A.""Tax_percentage"" FROM public.tax_master A INNER JOIN public.category_master B ON A.id = B.vat_cgst_percentage_id WHERE B.category_name_ar = '" & categcombo.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("a") & "")
            Else
                obj.gettable("SELECT A.""Tax_percentage"" FROM public.tax_master A INNER JOIN public.category_master B ON A.id = B.vat_cgst_percentage_id WHERE B.category_name_en = '" & categcombo.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("a") & "")
            End If
        End If

        ' Only the first column of the first row is used. With no match, the rate goes back to 0
        ' so an earlier category's rate is not carried over.
        If obj.dt.Rows.Count > 0 Then
            taxPercent = CDec(obj.dt.Rows(0)(0).ToString())
        Else
            taxPercent = 0
        End If
    End Sub

    ''' <summary>
    ''' Binds each combo to the helper's dt right after the matching gettable call. Each binding
    ''' sets DataSource first and then DisplayMember and ValueMember to the column name the query
    ''' returns. Any exception shows a message box and leaves the combos as they were.
    ''' </summary>
    Private Sub masterDatafetch()
        Try
            If (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server) Then
                If language = "AR" Then
                    obj.gettable("SELECT category_nameAR FROM [Category_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY category_nameAR")
                    categcombo.DataSource = obj.dt
                    categcombo.DisplayMember = "category_nameAR"
                    categcombo.ValueMember = "category_nameAR"
                Else
                    obj.gettable("SELECT category_nameEN FROM [Category_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY category_nameEN")
                    categcombo.DataSource = obj.dt
                    categcombo.DisplayMember = "category_nameEN"
                    categcombo.ValueMember = "category_nameEN"
                End If


                ' With exactly one category it is selected and locked. Otherwise nothing is
                ' selected, so the user must choose and the save check can catch an empty
                ' category.
                If categcombo.Items.Count = 1 Then
                    categcombo.SelectedIndex = 0
                    categcombo.Enabled = False

                Else
                    categcombo.SelectedIndex = -1
                    categcombo.Enabled = True

                End If

                ' Units are always shown by their English name and sorted by id, whatever the
                ' language. SelectedIndex -1 leaves the unit empty until the user picks one.
                obj.gettable("SELECT [Unit_name_EN] FROM [unit_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY id ASC ")
                umcombo.DataSource = obj.dt
                umcombo.DisplayMember = "Unit_name_EN"
                umcombo.ValueMember = "Unit_name_EN"
                umcombo.SelectedIndex = -1


            Else
                If language = "AR" Then
                    ' Column aliases give the PostgreSQL results the same names as the SQL Server
                    ' columns, so both branches bind with the same DisplayMember and ValueMember
                    ' strings.
                    obj.gettable("SELECT category_name_ar AS category_nameAR FROM public.category_master WHERE " & GetCompanyBranchFilter("") & " ORDER BY category_name_ar")
                    categcombo.DataSource = obj.dt
                    categcombo.DisplayMember = "category_nameAR"
                    categcombo.ValueMember = "category_nameAR"
                Else
                    obj.gettable("SELECT category_name_en AS category_nameEN FROM public.category_master WHERE " & GetCompanyBranchFilter("") & " ORDER BY category_name_en")
                    categcombo.DataSource = obj.dt
                    categcombo.DisplayMember = "category_nameEN"
                    categcombo.ValueMember = "category_nameEN"
                End If

                If categcombo.Items.Count = 1 Then
                    categcombo.SelectedIndex = 0
                    categcombo.Enabled = False

                Else
                    categcombo.SelectedIndex = -1
                    categcombo.Enabled = True

                End If

                ' unit_name is aliased to Unit_name_EN so the unit combo binds the same way on
                ' both servers.
                obj.gettable("SELECT unit_name AS Unit_name_EN FROM public.unit_master WHERE " & GetCompanyBranchFilter("") & " ORDER BY id ASC ")
                umcombo.DataSource = obj.dt
                umcombo.DisplayMember = "Unit_name_EN"
                umcombo.ValueMember = "Unit_name_EN"
                umcombo.SelectedIndex = -1


            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub
    Private Sub descrtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles descrtxt.KeyPress

    End Sub


    ''' <summary>
    ''' Closes without calling voucherForm, so nothing entered is passed on.
    ''' </summary>
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
