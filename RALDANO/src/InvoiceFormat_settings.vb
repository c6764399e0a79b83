' Settings form that, on load, picks a database connection object, copies user, company and branch
' context from Class_sharedData, reads the "settings" permission, styles its controls and sets up
' the font settings grid. It then selects an entry in voucherType_combo, preferring Parent_Voucher
' when it matches exactly and otherwise the first item. In the remaining case it loads the
' print-field and font grids directly. Company/branch filtering is delegated to
' Class_db_selection.
Partial Public Class InvoiceFormat_settings

    Public Parent_Voucher As String
    Dim ParentGroup As String = ""
    Dim UserId As String
    Dim UserName As String
    Dim CompanyId As String
    Dim BranchId As String
    Dim language As String
    Dim MainFormShared As Form
    Dim userPermission As String = ""

    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub


    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ' Returns the WHERE clause for company/branch filtering
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' When CompanyId is still empty, the shared context is reloaded first. The filter text
        ' itself comes from Class_db_selection, built with the given alias.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub InvoiceFormat_settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Class1 is used when the selected server equals the default one, otherwise the PostgreSQL
        ' class; obj must be set before IsRestaurantShop runs its query.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = New Class1
        Else
            obj = New Class_postgresqlConnection
        End If


        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ' Any permission failure is swallowed, leaving userPermission as the empty string it
        ' started with.
        Try
            Dim perm As New ClassPermission
            userPermission = perm.GetPermission("settings")
        Catch ex As Exception
        End Try

        voucherTypes()
        themes()
        SetupInvoiceFontSettingsGrid()
        ' If Parent_Voucher is set but not found and the combo has no items, nothing is selected
        ' and neither grid is loaded here.
        If Not String.IsNullOrEmpty(Parent_Voucher) Then
            Dim index As Integer = voucherType_combo.FindStringExact(Parent_Voucher)
            If index >= 0 Then
                voucherType_combo.SelectedIndex = index
            ElseIf voucherType_combo.Items.Count > 0 Then
                voucherType_combo.SelectedIndex = 0
            End If
        ElseIf voucherType_combo.Items.Count > 0 AndAlso voucherType_combo.SelectedIndex < 0 Then
            voucherType_combo.SelectedIndex = 0
        Else
            ' Reached when there is no Parent_Voucher and the combo is either empty or already has
            ' a selection.
            LoadInvoicePrintFieldsGrid()
            LoadInvoiceFontSettings()
        End If

    End Sub

    Private Function IsRestaurantShop() As Boolean
        Try
            Dim shoptype = Class_sharedData.Shoptype
            ' The shared shop type wins; only when it is empty is the first row of settings for
            ' the current company and branch read.
            If String.IsNullOrEmpty(shoptype) Then
                obj.gettable("SELECT [shop_type] FROM [settings] WHERE " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                    shoptype = obj.dt.Rows(0)(0).ToString
                End If
            End If
            If Not String.IsNullOrEmpty(shoptype) Then
                Dim s = shoptype.Trim().ToLower()
                ' The match ignores case and surrounding spaces, so " Coffee Shop " counts. Any
                ' exception falls through to False.
                Return s = "restaurant" OrElse s = "coffee shop"
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    Private Sub themes()
        ClassThemeManager.StyleGunaButton(saveBtn, "primary")
        ClassThemeManager.StyleGunaButton(exitBtn, "exit")
        ClassThemeManager.StyleButton(ResetFontSettings, "secondary")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleGrid(InvoiceFontSettingsGrid)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    Private isInvoiceFontGridConfigured As Boolean = False
End Class
