''' <summary>
''' Shows one product's stock movements as one grid row per barcode and unit, and on a cell click
''' shows the product's total stock split into that row's unit. Load copies session values from
''' Class_sharedData and then calls getstock. getstock builds the columns, queries STOCK for
''' ProductId within the company/branch filter, fills the text boxes and adds the grid rows. The
''' click handler queries STOCK again, using the ID that getstock put in productIdtxt, and divides
''' the total by the clicked row's conversion. ProductId must be set before the form loads.
''' </summary>
Public Class StockDetailsForm
    ''' <summary>
    ''' Query helper shared by getstock and the click handler; each gettable call refills obj.dt,
    ''' replacing the rows from the previous query.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Read only by getstock, where it is placed in the WHERE clause; unless the caller assigns it
    ''' before Load, it stays 0.
    ''' </summary>
    Public ProductId As Integer
    Private UserId As String
    Private UserName As String
    Private CompanyId As String
    Private BranchId As String
    Private language As String
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Returns the filter text that both queries place straight after WHERE; neither query passes a
    ''' table alias, so the empty default is used.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' language must be copied before getstock, which reads it for the headers; themes runs last,
    ''' so grid styling is applied after the columns have been built.
    ''' </summary>
    Private Sub StockDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
        getstock()
        themes()
    End Sub
    Private Sub themes()
        ClassThemeManager.StyleGrid(Me.ItemStockGrid)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub
    ''' <summary>
    ''' Clearing first keeps repeated calls from doubling the columns. Column names are the same in
    ''' both branches, so the width and lookup code works in either language; any value other than
    ''' "AR" gives English headers.
    ''' </summary>
    Private Sub SetItemStockGridHeaders(language As String)
        ItemStockGrid.Columns.Clear()
        If language = "AR" Then
            ItemStockGrid.Columns.Add("barcode", "الباركود")
            ItemStockGrid.Columns.Add("unit", "الوحدة")
            ItemStockGrid.Columns.Add("conversion", "التحويل")
            ItemStockGrid.Columns.Add("OpeningQty", "رصيد الافتتاح")
            ItemStockGrid.Columns.Add("PurchaseQty", "المشتريات")
            ItemStockGrid.Columns.Add("PurchaseReturnQty", "مرتجع المشتريات")
            ItemStockGrid.Columns.Add("SalesQty", "المبيعات")
            ItemStockGrid.Columns.Add("SalesReturnQty", "مرتجع المبيعات")
            ItemStockGrid.Columns.Add("DamageQty", "التالف")
            ItemStockGrid.Columns.Add("StockMaintenanceQty", "صيانة المخزون")
        Else
            ItemStockGrid.Columns.Add("barcode", "Barcode")
            ItemStockGrid.Columns.Add("unit", "Unit")
            ItemStockGrid.Columns.Add("conversion", "Conversion")
            ItemStockGrid.Columns.Add("OpeningQty", "Opening Qty")
            ItemStockGrid.Columns.Add("PurchaseQty", "Purchase Qty")
            ItemStockGrid.Columns.Add("PurchaseReturnQty", "Purchase Return")
            ItemStockGrid.Columns.Add("SalesQty", "Sales Qty")
            ItemStockGrid.Columns.Add("SalesReturnQty", "Sales Return")
            ItemStockGrid.Columns.Add("DamageQty", "Damage Qty")
            ItemStockGrid.Columns.Add("StockMaintenanceQty", "Stock Maintenance")
        End If
        ItemStockGrid.ColumnHeadersHeight = 35
    End Sub

    ''' <summary>
    ''' Must run after SetItemStockGridHeaders, because each width is set on a column found by its
    ''' name.
    ''' </summary>
    Private Sub SetItemStockGridColumnWidths()
        ItemStockGrid.Columns("barcode").Width = 120
        ItemStockGrid.Columns("unit").Width = 60
        ItemStockGrid.Columns("conversion").Width = 70
        ItemStockGrid.Columns("OpeningQty").Width = 70
        ItemStockGrid.Columns("PurchaseQty").Width = 70
        ItemStockGrid.Columns("PurchaseReturnQty").Width = 70
        ItemStockGrid.Columns("SalesQty").Width = 70
        ItemStockGrid.Columns("SalesReturnQty").Width = 70
        ItemStockGrid.Columns("DamageQty").Width = 70
        ItemStockGrid.Columns("StockMaintenanceQty").Width = 70
    End Sub
    ''' <summary>
    ''' Builds the columns, runs the query, then replaces all grid rows with the result; an empty
    ''' result shows a message and leaves the grid empty.
    ''' </summary>
    Private Sub getstock()
        SetItemStockGridHeaders(language)
        SetItemStockGridColumnWidths()
        Dim query As String = ""
        query = "
         SELECT 
    [ProductId],
    [code],
    [product_name_EN],
    [product_name_AR],

    barcode,
    unit,
    conversion,

    CAST(ROUND(ISNULL(OpeningQty,0),0) AS INT) AS OpeningQty,
    CAST(ROUND(ISNULL(PurchaseQty,0),0) AS INT) AS PurchaseQty,
    CAST(ROUND(ISNULL(PurchaseReturnQty,0),0) AS INT) AS PurchaseReturnQty,
    CAST(ROUND(ISNULL(SalesQty,0),0) AS INT) AS SalesQty,
    CAST(ROUND(ISNULL(SalesReturnQty,0),0) AS INT) AS SalesReturnQty,
    CAST(ROUND(ISNULL(DamageQty,0),0) AS INT) AS DamageQty,
    CAST(ROUND(ISNULL(StockMaintenanceQty,0),0) AS INT) AS StockMaintenanceQty,
    CAST(ROUND(ISNULL(CurrentStock,0),0) AS INT) AS CurrentStock,

    CAST(ROUND(ISNULL(min_stock,0),0) AS INT) AS min_stock,
    CAST(ROUND(ISNULL(max_stock,0),0) AS INT) AS max_stock,

    ISNULL(AvgCost,0) AS AvgCost,
    ISNULL(StockValue_AvgCost,0) AS StockValue_AvgCost

FROM [STOCK] where " & GetCompanyBranchFilter() & "
	
        "

        ' The list always holds the ProductId condition, so the If always appends it after the
        ' company/branch filter.
        Dim conditions As New List(Of String)
        conditions.Add("ProductId = " & ProductId)

        If conditions.Count > 0 Then
            query &= " AND " & String.Join(" AND ", conditions)
        End If

        ' Ordering by barcode fixes the order of the grid rows.
        query &= " ORDER BY [barcode] ASC"
        obj.gettable(query)
        If obj.dt.Rows.Count > 0 Then

        Else
            MessageBox.Show("This Item Not Available..!!")
        End If

        ' Rows are cleared even when nothing was found, so no rows from a previous load remain.
        ItemStockGrid.Rows.Clear()
        Dim index As Integer
        For index = 0 To obj.dt.Rows.Count - 1

            ' These boxes are overwritten on every pass and end with the last row's values; every
            ' row is filtered to one ProductId, so the product fields are the same on each row.
            productIdtxt.Text = obj.dt.Rows(index)("ProductId").ToString
            productCodetxt.Text = obj.dt.Rows(index)("code").ToString
            nameENtxt.Text = obj.dt.Rows(index)("product_name_EN").ToString
            nameARtxt.Text = obj.dt.Rows(index)("product_name_AR").ToString
            Dim Barcode As String = obj.dt.Rows(index)("barcode").ToString
            Dim unit As String = obj.dt.Rows(index)("unit").ToString
            Dim conversion As String = obj.dt.Rows(index)("conversion").ToString
            Dim OpeningStock As String = obj.dt.Rows(index)("OpeningQty").ToString
            Dim PurchaseQty As String = obj.dt.Rows(index)("PurchaseQty").ToString
            Dim PurchaseReturnQty As String = obj.dt.Rows(index)("PurchaseReturnQty").ToString
            Dim SalesQty As String = obj.dt.Rows(index)("SalesQty").ToString
            Dim SalesReturnQty As String = obj.dt.Rows(index)("SalesReturnQty").ToString
            Dim DamageQty As String = obj.dt.Rows(index)("DamageQty").ToString
            Dim StockMaintenanceQty As String = obj.dt.Rows(index)("StockMaintenanceQty").ToString
            Dim CurrentStock As String = obj.dt.Rows(index)("CurrentStock").ToString
            Dim min_stock As String = obj.dt.Rows(index)("min_stock").ToString
            Dim max_stock As String = obj.dt.Rows(index)("max_stock").ToString
            Dim StockValue_AvgCost As String = obj.dt.Rows(index)("StockValue_AvgCost").ToString

            ' Values are added by position, so this argument order must match the column order
            ' built in SetItemStockGridHeaders.
            ItemStockGrid.Rows.Add(Barcode, unit, conversion, OpeningStock, PurchaseQty, PurchaseReturnQty, SalesQty, SalesReturnQty, DamageQty, StockMaintenanceQty)
        Next

    End Sub

    Private Sub ItemStockGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ItemStockGrid.CellContentClick


    End Sub

    ''' <summary>
    ''' A header click gives an index of -1, which the check below rejects, so only real cells
    ''' trigger the calculation.
    ''' </summary>
    Private Sub ItemStockGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles ItemStockGrid.CellClick

        ' تأكيد أن الصف موجود فعلاً
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Try
                ' --- 1) المخزون الكلي بالوحدة الصغرى من قاعدة البيانات ---
                Dim totalStockBase As Decimal = 0
                Dim conv As Decimal = 0
                ' Multiplying each row's stock by its conversion before summing gives a total in
                ' base units; rows of 3 at conversion 12 and 5 at conversion 1 give 41. A null
                ' conversion counts as 1.
                Dim query As String = "SELECT CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) AS CurrentStock FROM [STOCK] WHERE ProductId='" & productIdtxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter()
                obj.gettable(query)
                If obj.dt.Rows.Count > 0 Then
                    totalStockBase = obj.dt.Rows(0)(0).ToString
                End If
                ' --- 2) تحويل المدخلات إلى أرقام ---

                conv = Val(ItemStockGrid.Rows(e.RowIndex).Cells(2).Value)
                ' --- 3) تطبيق التحويل ---
                If conv = 1 OrElse conv = 0 Then
                    ' A conversion of 1 (or none, null or empty) means the row is the base unit,
                    ' so the total is shown without a split.
                    StockTxt.Text = totalStockBase
                Else
                    ' The sign is kept apart so the division and Mod below work on a positive
                    ' value.
                    Dim sign As String = If(totalStockBase < 0, "-", "")
                    Dim absStock As Decimal = Math.Abs(totalStockBase)

                    ' Splits the absolute total into whole large units plus leftover base units,
                    ' so the remainder is never negative. For a total of 25 and a conversion of
                    ' 12, this gives 2 and 1, shown as "2/1". A total of -25 shows "-2/1".
                    Dim bigQty As Integer = Convert.ToInt32(Math.Truncate(absStock / conv))
                    Dim smallQty As Integer = Convert.ToInt32(absStock Mod conv)

                    ' The text is the whole-unit count, a slash, then the leftover base units; a
                    ' total of 41 with conversion 12 shows "3/5".
                    StockTxt.Text = sign & bigQty & "/" & smallQty
                End If
            Catch ex As Exception
                ' Any failure in the query or the number conversions ends up here and is shown as
                ' a message; StockTxt then keeps its previous text.
                MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

End Class
