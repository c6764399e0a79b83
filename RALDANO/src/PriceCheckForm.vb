' Windows form that looks up prices in two ways: recent invoice lines matched by product or
' client, or product-master prices from history and current items, each shown in PriceDataGrid
' with tax added. Every search first reloads language, company and branch from Class_sharedData.
' It then builds a SQL Server query as text: an Arabic or English base query with the
' company/branch filter, plus one condition for each non-empty search box. The query runs through
' obj.gettable and the grid is bound from obj.dt. The search button, Enter in the barcode box and
' key releases in the other boxes all go to one of the two fetch methods, chosen by
' product_master_rad.
Imports Npgsql

Public Class PriceCheckForm

    ' Declare variables for shared data
    Private obj As New Class1
    Private Parent_Voucher As String
    Private Language As String
    Private InvoiceTableName As String
    Private TransactionTableName As String
    ''' <summary>
    ''' Rebuilt from scratch by each fetch: first assigned the base query, then extended with
    ''' conditions, grouping and ordering.
    ''' </summary>
    Private query As String = ""
    Private UserId As String
    Private UserName As String
    ''' <summary>
    ''' GetCompanyBranchFilter treats an empty CompanyId as a sign that the shared data has not been
    ''' loaded yet.
    ''' </summary>
    Private CompanyId As String
    Private BranchId As String
    Private MainFormShared As Form

    Public Sub New()
        InitializeComponent()
        InitializeSharedData() ' Initialize shared data at form creation
    End Sub
    ''' <summary>
    ''' Passes straight through to Class_db_selection.DataSharing with no caching, so each read sees
    ''' its current value.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property


    ' Function to get company/branch filter condition
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure we have the latest company/branch info
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ' Doubles single quotes so a typed value stays inside its SQL string literal
    Private Function SqlText(value As String) As String
        ' Example: O'Brien becomes O''Brien, which inside N'...' reads back as O'Brien. Only
        ' quotes change, so % and _ typed by the user still act as LIKE wildcards.
        Return value.Replace("'", "''")
    End Function


    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        If product_master_rad.Checked = True Then
            ProductMasterPriceCheckDatafetch()
        Else
            datafetch()
        End If
    End Sub

    ''' <summary>
    ''' Searches sales or purchase invoice lines and shows the 100 most recent by invoice date, with
    ''' barcode, product, price including VAT, client and date.
    ''' </summary>
    Sub datafetch()
        InitializeSharedData()
        ' Must run before the query is built, because the table names are interpolated into FROM.
        ' If neither source box is checked, the names keep their previous values.
        tableSelection()
        ' Include company/branch filters in the query
        If Language = "AR" Then
            ' The price is the line price plus its VAT. For example, price 100 at vat_cgst_rate 15
            ' gives 100 + 100*15/100 = 115, which N2 shows as 115.00. The test on d's name drops
            ' rows with no ledger match or an empty name, even though D is left-joined. The
            ' company/branch filter follows the trailing "and".
            query = $"
                       SELECT top 100  c.[barcode][الباركود] ,C.product_name_AR [اسم المنتج]  ,

                     FORMAT(price + (price* b.[vat_cgst_rate] /100) , 'N2') AS سعر ,
                    d.ledger_name_ar [عميل],a.[date] [تاريخ]
                         FROM [{InvoiceTableName}]A inner join 
                         [{TransactionTableName}]B on a.voucher_no=b.voucher_no 
                       INNER JOIN product_master_quick_search C ON B.itemid  =C.itemid
                       left outer join account_ledger D on a.client =d.Id 
                                WHERE d.[ledger_name_ar] <> '' and " & GetCompanyBranchFilter("a")
        Else
            query = $"
                    SELECT top 100  c.[barcode] as  [Barcode],C.product_name_EN [Product Name]  ,

                        FORMAT(price + (price* b.[vat_cgst_rate] /100) , 'N2')  AS Price,
                        d.ledger_name [Client],a.[date] [Date]
                       FROM [{InvoiceTableName}] A inner join 
                       [{TransactionTableName}]B on a.voucher_no=b.voucher_no 
                     INNER JOIN product_master_quick_search C ON B.itemid  =C.itemid
                     left outer join account_ledger D on a.client =d.Id 
                              WHERE d.[ledger_name] <> '' and " & GetCompanyBranchFilter("a")
        End If

        ' Each non-empty box adds one condition, and all of them are joined with AND, so every
        ' filled box narrows the result.
        Dim conditions As New List(Of String)

        If Not String.IsNullOrEmpty(barcodeTxt.Text) Then
            ' Barcode is the only exact match here; every other box uses a contains match with
            ' %…%.
            conditions.Add("c.[barcode] = N'" & SqlText(barcodeTxt.Text) & "'")
        End If

        If Not String.IsNullOrEmpty(productNameTxt.Text) Then
            If Language = "AR" Then
                ' The product name column follows the language, matching the column shown in the
                ' grid.
                conditions.Add("C.product_name_Ar LIKE N'%" & SqlText(productNameTxt.Text) & "%'")
            Else
                conditions.Add("C.product_name_EN LIKE N'%" & SqlText(productNameTxt.Text) & "%'")
            End If

        End If

        If Not String.IsNullOrEmpty(idnumbertxt.Text) Then
            ' Matched with LIKE, so a fragment such as 7 finds every client whose id contains 7.
            conditions.Add("d.id LIKE N'%" & SqlText(idnumbertxt.Text) & "%'")
        End If

        If Not String.IsNullOrEmpty(clientnameTxt.Text) Then
            If Language = "AR" Then
                conditions.Add("d.ledger_name_ar LIKE N'%" & SqlText(clientnameTxt.Text) & "%'")
            Else
                conditions.Add("d.ledger_name LIKE N'%" & SqlText(clientnameTxt.Text) & "%'")
            End If
        End If

        If Not String.IsNullOrEmpty(tax_no_txt.Text) Then
            conditions.Add("d.tax_no LIKE N'%" & SqlText(tax_no_txt.Text) & "%'")
        End If

        If Not String.IsNullOrEmpty(cr_no_txt.Text) Then
            conditions.Add("d.cr_no LIKE N'%" & SqlText(cr_no_txt.Text) & "%'")
        End If

        If Not String.IsNullOrEmpty(license_no_txt.Text) Then
            conditions.Add("d.license_no LIKE N'%" & SqlText(license_no_txt.Text) & "%'")
        End If

        If Not String.IsNullOrEmpty(mobile_no_txt.Text) Then
            conditions.Add("d.Mob_no LIKE N'%" & SqlText(mobile_no_txt.Text) & "%'")
        End If

        ' Example: barcode 123 and mobile 050 append " AND c.[barcode] = N'123' AND d.Mob_no LIKE
        ' N'%050%'".
        If conditions.Count > 0 Then
            query &= " AND " & String.Join(" AND ", conditions)
        End If
        ' Together with TOP 100, this keeps the 100 newest invoice lines, not an arbitrary 100.
        query &= " ORDER BY a.date desc"

        obj.gettable(query)

        ' Clearing and refreshing before rebinding drops the previous result's columns, which
        ' differ between languages and modes. An empty result leaves the grid blank rather than
        ' showing the old rows.
        If obj.dt.Rows.Count > 0 Then
            PriceDataGrid.DataSource = Nothing
            PriceDataGrid.Refresh()
            PriceDataGrid.DataSource = obj.dt
            ' Set column widths dynamically
            Try
                ' The width keys must match the column aliases in the query above. The Contains
                ' checks skip any column that is not present.
                If Language = "AR" Then
                    If PriceDataGrid.Columns.Contains("الباركود") Then PriceDataGrid.Columns("الباركود").Width = 75
                    If PriceDataGrid.Columns.Contains("اسم المنتج") Then PriceDataGrid.Columns("اسم المنتج").Width = 200
                    If PriceDataGrid.Columns.Contains("سعر") Then PriceDataGrid.Columns("سعر").Width = 75
                    If PriceDataGrid.Columns.Contains("عميل") Then PriceDataGrid.Columns("عميل").Width = 200
                    If PriceDataGrid.Columns.Contains("تاريخ") Then PriceDataGrid.Columns("تاريخ").Width = 100

                Else
                    If PriceDataGrid.Columns.Contains("Barcode") Then PriceDataGrid.Columns("Barcode").Width = 75
                    If PriceDataGrid.Columns.Contains("Product Name") Then PriceDataGrid.Columns("Product Name").Width = 200
                    If PriceDataGrid.Columns.Contains("Price") Then PriceDataGrid.Columns("Price").Width = 75
                    If PriceDataGrid.Columns.Contains("Client") Then PriceDataGrid.Columns("Client").Width = 200
                    If PriceDataGrid.Columns.Contains("Date") Then PriceDataGrid.Columns("Date").Width = 100


                End If

            Catch ex As Exception
                MessageBox.Show("Error setting column widths: " & ex.Message)
            End Try
        Else
            PriceDataGrid.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Lists up to 100 product price rows (purchase, sale and wholesale, each with the category's
    ''' tax added), merged from price history snapshots and current product items.
    ''' </summary>
    Sub ProductMasterPriceCheckDatafetch()
        InitializeSharedData()

        ' Build the base query with company/branch filters
        If Language = "AR" Then
            ' The CTE joins two sources with UNION ALL. History rows carry their edit_date.
            ' Current Product_items rows get a NULL date and appear only when their barcode never
            ' occurs in the history for this company/branch, so each barcode comes from one source
            ' only. Tax example: cost 50 at tax_percentage 5 gives 52.50.
            query = "
           WITH FilteredData AS (
    SELECT
        A.[barcode] AS [الباركود],
        A.[product_name_AR] AS [اسم المنتج],
        A.[notes] AS [ملحوظات],
        FORMAT(A.[cost] + (A.[cost] * C.tax_percentage / 100), 'N2') AS [سعر الشراء],
        FORMAT(A.sale_price + (A.sale_price * C.tax_percentage / 100), 'N2') AS [سعر البيع],
        FORMAT(A.wholesale_price + (A.wholesale_price * C.tax_percentage / 100), 'N2') AS [سعر الجملة],
        A.[edit_date] AS [تاريخ]
    FROM [Product_master_history] A
    INNER JOIN [Category_master] B ON A.[Category] = B.ID
    INNER JOIN [tax_master] C ON B.VAT_CGST_Tax_Id = C.id
    WHERE " & GetCompanyBranchFilter("A") & " 
    UNION ALL


    SELECT
        I.[barcode] AS [الباركود],
        M.[product_name_AR] AS [اسم المنتج],
        M.[notes] AS [ملحوظات],
        FORMAT(I.[cost] + (I.[cost] * C.tax_percentage / 100), 'N2') AS [سعر الشراء],
        FORMAT(I.sale_price + (I.sale_price * C.tax_percentage / 100), 'N2') AS [سعر البيع],
        FORMAT(I.wholesale_price + (I.wholesale_price * C.tax_percentage / 100), 'N2') AS [سعر الجملة],
        NULL AS [تاريخ]
    FROM [Product_items] I
    INNER JOIN [Product_master] M ON I.ProductId = M.ProductId
    INNER JOIN [Category_master] B ON M.[Category] = B.ID
      INNER JOIN [tax_master] C ON B.VAT_CGST_Tax_Id = C.id
    WHERE " & GetCompanyBranchFilter("M") & " and I.barcode NOT IN (SELECT barcode FROM [Product_master_history] WHERE " & GetCompanyBranchFilter() & ")
)

SELECT TOP 100
    [الباركود],
    [اسم المنتج],
    [ملحوظات],
    [سعر الشراء],
    [سعر البيع],
    [سعر الجملة],
    MAX([تاريخ]) AS [تاريخ]
FROM FilteredData

            "
        Else
            query = "
          WITH FilteredData AS (

    SELECT
        A.[barcode] AS Barcode,
        A.[product_name_EN] AS [Product Name],
        A.[notes] AS [Notes],
        FORMAT(A.[cost] + (A.[cost] * C.tax_percentage / 100), 'N2') AS [Purchase Price],
        FORMAT(A.sale_price + (A.sale_price * C.tax_percentage / 100), 'N2') AS [Sale Price],
        FORMAT(A.wholesale_price + (A.wholesale_price * C.tax_percentage / 100), 'N2') AS [WholeSale Price],
        A.[edit_date] AS [date]
    FROM [Product_master_history] A
     INNER JOIN [Category_master] B ON A.[Category] = B.id
      INNER JOIN [tax_master] C ON B.VAT_CGST_Tax_Id = C.id
    WHERE " & GetCompanyBranchFilter("A") & "
    UNION ALL


    SELECT
        I.[barcode] AS Barcode,
        M.[product_name_EN] AS [Product Name],
        M.[notes] AS [Notes],
        FORMAT(I.[cost] + (I.[cost] * C.tax_percentage / 100), 'N2') AS [Purchase Price],
        FORMAT(I.sale_price + (I.sale_price * C.tax_percentage / 100), 'N2') AS [Sale Price],
        FORMAT(I.wholesale_price + (I.wholesale_price * C.tax_percentage / 100), 'N2') AS [WholeSale Price],
        NULL AS [date]
    FROM [Product_items] I
    INNER JOIN [Product_master] M ON I.ProductId = M.ProductId
    INNER JOIN [Category_master] B ON M.[Category] = B.id
      INNER JOIN [tax_master] C ON B.VAT_CGST_Tax_Id = C.id
    WHERE " & GetCompanyBranchFilter("M") & " and I.barcode NOT IN (SELECT barcode FROM [Product_master_history] WHERE " & GetCompanyBranchFilter() & ")
)

SELECT TOP 100
    Barcode,
    [Product Name],
    [Notes],
    [Purchase Price],
    [Sale Price],
    [WholeSale Price],
    MAX([date]) AS [date]
FROM FilteredData
 
            "
        End If

        ' These conditions use the CTE's output aliases, not table columns, because they are
        ' applied to FilteredData in the outer SELECT.
        Dim conditions As New List(Of String)

        If Not String.IsNullOrEmpty(barcodeTxt.Text) Then
            If Language = "AR" Then
                conditions.Add("[الباركود] = N'" & SqlText(barcodeTxt.Text) & "'")
            Else
                conditions.Add("[Barcode] = N'" & SqlText(barcodeTxt.Text) & "'")
            End If

        End If

        If Not String.IsNullOrEmpty(productNameTxt.Text) Then
            If Language = "AR" Then
                conditions.Add("[اسم المنتج] LIKE N'%" & SqlText(productNameTxt.Text) & "%'")
            Else
                conditions.Add("[Product Name] LIKE N'%" & SqlText(productNameTxt.Text) & "%'")
            End If

        End If

        ' The company/branch filters are now in the base query, so we don't need them here
        If conditions.Count > 0 Then
            ' Starts with WHERE rather than AND because the outer SELECT has no WHERE clause of
            ' its own.
            query &= " WHERE " & String.Join(" AND ", conditions)
        End If

        If Language = "AR" Then
            ' Grouping on every shown column merges history rows with the same product, notes and
            ' prices, and MAX keeps their latest edit date. A row that differs in any price stays
            ' separate. DESC puts the newest first, and SQL Server sorts the NULL-dated current
            ' items after all dated rows.
            query &= "group by [الباركود],[اسم المنتج],[ملحوظات],[سعر الشراء] , [سعر البيع], [سعر الجملة] ORDER BY MAX([تاريخ]) DESC"
        Else
            query &= " GROUP BY Barcode,[Product Name],[Notes],[Purchase Price],[Sale Price],[WholeSale Price] ORDER BY MAX([date]) DESC"
        End If

        obj.gettable(query)

        If obj.dt.Rows.Count > 0 Then
            PriceDataGrid.DataSource = Nothing
            PriceDataGrid.Refresh()
            PriceDataGrid.DataSource = obj.dt
        Else
            PriceDataGrid.DataSource = Nothing

        End If
        ' Runs even after the grid was cleared; with no columns bound, every Contains check is
        ' false and nothing changes.
        Try
            If Language = "AR" Then
                If PriceDataGrid.Columns.Contains("الباركود") Then PriceDataGrid.Columns("الباركود").Width = 75
                If PriceDataGrid.Columns.Contains("اسم المنتج") Then PriceDataGrid.Columns("اسم المنتج").Width = 200
                If PriceDataGrid.Columns.Contains("ملحوظات") Then PriceDataGrid.Columns("ملحوظات").Width = 200
                If PriceDataGrid.Columns.Contains("سعر الشراء") Then PriceDataGrid.Columns("سعر الشراء").Width = 75
                If PriceDataGrid.Columns.Contains("سعر البيع") Then PriceDataGrid.Columns("سعر البيع").Width = 75
                If PriceDataGrid.Columns.Contains("سعر الجملة") Then PriceDataGrid.Columns("سعر الجملة").Width = 75
                If PriceDataGrid.Columns.Contains("تاريخ") Then PriceDataGrid.Columns("تاريخ").Width = 100

            Else
                If PriceDataGrid.Columns.Contains("Barcode") Then PriceDataGrid.Columns("Barcode").Width = 75
                If PriceDataGrid.Columns.Contains("Product Name") Then PriceDataGrid.Columns("Product Name").Width = 200
                If PriceDataGrid.Columns.Contains("Notes") Then PriceDataGrid.Columns("Notes").Width = 200
                If PriceDataGrid.Columns.Contains("Purchase Price") Then PriceDataGrid.Columns("Purchase Price").Width = 75
                If PriceDataGrid.Columns.Contains("Sale Price") Then PriceDataGrid.Columns("Sale Price").Width = 75
                If PriceDataGrid.Columns.Contains("WholeSale Price") Then PriceDataGrid.Columns("WholeSale Price").Width = 75
                If PriceDataGrid.Columns.Contains("Date") Then PriceDataGrid.Columns("Date").Width = 100

            End If

        Catch ex As Exception
            MessageBox.Show("Error setting column widths: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Copies the session values from Class_sharedData. It is called at construction, on Load and
    ''' at the start of each fetch, so a change of language, company or branch takes effect on the
    ''' next search.
    ''' </summary>
    Private Sub InitializeSharedData()
        ' Assuming the shared data is already initialized in MainForm
        Parent_Voucher = Class_sharedData.ParentVoucher
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        Language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
    End Sub

    Private Sub PriceCheckForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        ' Only the exact text "Sales Invoice" preselects sales. Any other value, including empty,
        ' preselects purchase.
        If Parent_Voucher = "Sales Invoice" Then
            sales_priceCheck.Checked = True
        Else
            purchase_price_check.Checked = True
        End If
        ' Searches at once if either box already holds text when the form loads. This always goes
        ' through datafetch, whatever product_master_rad shows.
        If barcodeTxt.Text <> "" Or clientnameTxt.Text <> "" Then
            datafetch()
        End If
        Me.ActiveControl = barcodeTxt
    End Sub

    ''' <summary>
    ''' Sales wins if both boxes are checked. With product master mode selected, the fetch methods
    ''' never call this, and any earlier table names stay in place.
    ''' </summary>
    Private Sub tableSelection()
        If sales_priceCheck.Checked = True Then
            InvoiceTableName = "sales_invoice"
            TransactionTableName = "sales_transaction"

        ElseIf purchase_price_check.Checked = True Then
            InvoiceTableName = "purchase_invoice"
            TransactionTableName = "purchase_transaction"
        End If
    End Sub
    Private Sub barcodeTxt_TextChanged(sender As Object, e As EventArgs) Handles barcodeTxt.TextChanged
    End Sub

    ''' <summary>
    ''' Left empty, so the barcode box searches only on Enter, through KeyPress below, while the
    ''' other boxes search on every key release.
    ''' </summary>
    Private Sub barcodeTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles barcodeTxt.KeyUp
    End Sub

    Private Sub productNameTxt_TextChanged(sender As Object, e As EventArgs) Handles productNameTxt.TextChanged
    End Sub
    ''' <summary>
    ''' Every key release, including arrows or Shift, reruns a full database query. In product
    ''' master mode only the barcode and product name conditions are applied.
    ''' </summary>
    Private Sub productNameTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles productNameTxt.KeyUp
        If product_master_rad.Checked = True Then
            ProductMasterPriceCheckDatafetch()
        Else

            datafetch()
        End If
    End Sub

    Private Sub idnumbertxt_TextChanged(sender As Object, e As EventArgs) Handles idnumbertxt.TextChanged

    End Sub
    Private Sub idnumbertxt_KeyUp(sender As Object, e As KeyEventArgs) Handles idnumbertxt.KeyUp
        If product_master_rad.Checked = True Then
            ProductMasterPriceCheckDatafetch()
        Else
            datafetch()
        End If
    End Sub

    Private Sub clientnameTxt_TextChanged(sender As Object, e As EventArgs) Handles clientnameTxt.TextChanged

    End Sub
    Private Sub clientnameTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles clientnameTxt.KeyUp
        If product_master_rad.Checked = True Then
            ProductMasterPriceCheckDatafetch()
        Else
            datafetch()
        End If
    End Sub

    Private Sub tax_no_txt_TextChanged(sender As Object, e As EventArgs) Handles tax_no_txt.TextChanged

    End Sub
    Private Sub tax_no_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles tax_no_txt.KeyUp
        If product_master_rad.Checked = True Then
            ProductMasterPriceCheckDatafetch()
        Else
            datafetch()
        End If
    End Sub

    Private Sub cr_no_txt_TextChanged(sender As Object, e As EventArgs) Handles cr_no_txt.TextChanged

    End Sub
    Private Sub cr_no_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles cr_no_txt.KeyUp
        If product_master_rad.Checked = True Then
            ProductMasterPriceCheckDatafetch()
        Else
            datafetch()
        End If
    End Sub

    Private Sub license_no_txt_TextChanged(sender As Object, e As EventArgs) Handles license_no_txt.TextChanged

    End Sub
    Private Sub license_no_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles license_no_txt.KeyUp
        If product_master_rad.Checked = True Then
            ProductMasterPriceCheckDatafetch()
        Else
            datafetch()
        End If
    End Sub

    Private Sub mobile_no_txt_TextChanged(sender As Object, e As EventArgs) Handles mobile_no_txt.TextChanged

    End Sub
    Private Sub mobile_no_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles mobile_no_txt.KeyUp
        If product_master_rad.Checked = True Then
            ProductMasterPriceCheckDatafetch()
        Else
            datafetch()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the box is checked or unchecked. It clears rows from the other invoice table and
    ''' re-enables the client boxes that product master mode turned off.
    ''' </summary>
    Private Sub sales_priceCheck_CheckedChanged(sender As Object, e As EventArgs) Handles sales_priceCheck.CheckedChanged
        PriceDataGrid.DataSource = Nothing
        enableFields()
    End Sub

    ''' <summary>
    ''' Same as the sales handler: clears the grid and re-enables the client search boxes.
    ''' </summary>
    Private Sub purchase_price_check_CheckedChanged(sender As Object, e As EventArgs) Handles purchase_price_check.CheckedChanged
        PriceDataGrid.DataSource = Nothing
        enableFields()
    End Sub

    Private Sub PriceCheckForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Close is cancelled and the form is hidden instead, so exitbtn and the window's close box
        ' both only hide it. The same instance is shown again later with its text fields and grid
        ' as they were left. A dialog (ShowDialog) closes for real: Mono enables the forms that
        ' ShowDialog disabled only when the dialog has closed.
        If Modal Then Exit Sub
        e.Cancel = True 'This keeps the form from closing and being disposed
        Me.Hide()
    End Sub

    Private Sub barcodeTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles barcodeTxt.KeyPress
        ' Enter arrives as character 13, the same value as Keys.Enter, so pressing Enter triggers
        ' the search.
        If Asc(e.KeyChar) = Keys.Enter Then
            If product_master_rad.Checked = True Then
                ProductMasterPriceCheckDatafetch()
            Else
                datafetch()
            End If
        End If
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        ' Goes through FormClosing, so a non-modal instance is only hidden, not disposed.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also runs when the box is unchecked. The client boxes come back through enableFields in the
    ''' sales or purchase handler.
    ''' </summary>
    Private Sub product_master_rad_CheckedChanged(sender As Object, e As EventArgs) Handles product_master_rad.CheckedChanged
        disableFields()
    End Sub
    ''''' this function will desable from searching idnumber,clientnameTxt,tax_no_txt,cr_no_txt,license_no_txt and Mobo no
    Private Sub disableFields()
        idnumbertxt.Text = ""
        clientnameTxt.Text = ""
        tax_no_txt.Text = ""
        cr_no_txt.Text = ""
        license_no_txt.Text = ""
        mobile_no_txt.Text = ""


        idnumbertxt.Enabled = False
        clientnameTxt.Enabled = False
        tax_no_txt.Enabled = False
        cr_no_txt.Enabled = False
        license_no_txt.Enabled = False
        mobile_no_txt.Enabled = False
    End Sub
    ''' <summary>
    ''' Leaves the texts untouched. The boxes come back empty only because disableFields cleared
    ''' them.
    ''' </summary>
    Private Sub enableFields()
        idnumbertxt.Enabled = True
        clientnameTxt.Enabled = True
        tax_no_txt.Enabled = True
        cr_no_txt.Enabled = True
        license_no_txt.Enabled = True
        mobile_no_txt.Enabled = True
    End Sub
End Class
