' A Windows Forms screen for finding products and printing barcode labels for them. A search
' starts from Enter in the barcode box, the preview button, or picking a row in the name-search
' dropdown. Each runs datafetch, which fills records_Gridview with barcode, name, category, price,
' price with VAT and a hidden itemId from product_master_quick_search, scoped by the
' company/branch filter. Printing passes the copy count to ClassPrint_Barcode, and each PrintPage
' hands the current results row and the price and date options to a fresh ClassPrint_Barcode to
' draw. Every query goes through the shared obj and is read back from obj.dt, and the session
' language picks Arabic or English columns.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Threading


Public Class Barcode_print
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared by every query on this form. Each caller reads obj.dt straight after its own gettable
    ''' call, because the next query takes over obj.dt.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Loop index used by datafetch through its With Me block; it is a field rather than a local.
    ''' </summary>
    Dim p As Integer
    ''' <summary>
    ''' When set before the form loads, Load calls datafetch with it, so the grid opens showing only
    ''' that product.
    ''' </summary>
    Public target_itemId As String = ""  ' إذا أردت جلب منتج محدد عند فتح الشاشة
    Friend WithEvents printDoc As New System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' Passes through the value held by Class_db_selection.
    ''' </summary>
    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the SQL condition placed after "where" or "and" in every query here. If CompanyId is
    ''' still empty, for example when called before Load, it loads the session values first. Every
    ''' call in this form passes an empty alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

#Region "Shared Data"
    Dim UserId As String
    Dim UserName As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String

    ''' <summary>
    ''' Copies the session values into fields. Load calls this first, so language is known before
    ''' any query chooses Arabic or English columns.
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


    ''' <summary>
    ''' On close, sets the thread UI culture and keyboard layout to match the session language.
    ''' </summary>
    Private Sub Barcode_print_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            If language = "AR" Then
                languageAR()
            Else
                languageEN()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Applies the shared theme to the three buttons and the results grid.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleButton(barcprntbtn, "primary")
        ClassThemeManager.StyleGunaButton(previewbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
    End Sub
    ''' <summary>
    ''' The order matters. Session data comes first, for the language and company filter. GRIDWIDTH
    ''' needs the first five designer columns. The hidden itemId column must exist before datafetch
    ''' adds six values per row. The optional target product is loaded before the shop type decides
    ''' which date controls to show.
    ''' </summary>
    Private Sub Barcode_print_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            InitializeSharedData()  ' Initialize Shared Data
            records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            GRIDWIDTH()
            themes()
            Limilabs.Licensing.LicenseHelper.UseMachineKeyStore(True)

            ' تأكيد وجود عمود itemId في الشبكة الرئيسية
            If Not records_Gridview.Columns.Contains("itemId") Then
                ' datafetch passes six values per row, and the sixth lands here; stock and
                ' PrintPage read it back by name.
                Dim colItem As New DataGridViewTextBoxColumn
                colItem.Name = "itemId"
                colItem.HeaderText = "Item ID"
                colItem.Visible = False
                records_Gridview.Columns.Add(colItem)
            End If

            If Not String.IsNullOrEmpty(target_itemId) Then
                datafetch(target_itemId)
            End If

            ' Checking this fires price_with_vat_CheckedChanged, which clears pricecombo, so the
            ' two options start out exclusive.
            price_with_vat.Checked = True
            ActiveControl = barcodeTxt

            Dim shop_type As String = ""
            ' Only the first settings row is read. With no row, shop_type stays empty and the date
            ' controls stay hidden; only an exact "Super Market" shows them.
            obj.gettable("SELECT TOP 1 [shop_type] FROM [settings] where " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                shop_type = obj.dt.Rows(0)("shop_type").ToString()
            End If
            If shop_type = "Super Market" Then
                expire_date_check.Visible = True
                Label1.Visible = True
                Label3.Visible = True
                ProductionDatePicker.Visible = True
                ExpiryDatePicker.Visible = True
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Sub languageEN()
        Try
            ' The keyboard switches to the first installed input language.
            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Sub languageAR()
        Try
            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")
            ' Index 1 is taken as the second installed layout. With fewer than two layouts
            ' installed the lookup fails, and the error is shown in a message box.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub GRIDWIDTH()
        ' Fixed widths for the first five columns, 1010 px in all; AutoSizeColumnsMode is set to
        ' None before this call so the widths hold.
        records_Gridview.Columns(0).Width = 150
        records_Gridview.Columns(1).Width = 430
        records_Gridview.Columns(2).Width = 230
        records_Gridview.Columns(3).Width = 100
        records_Gridview.Columns(4).Width = 100
    End Sub

    Private Sub GRIDWIDTH1()
        ' An alternative layout giving name and category more room, 1110 px in all.
        records_Gridview.Columns(0).Width = 150
        records_Gridview.Columns(1).Width = 450
        records_Gridview.Columns(2).Width = 350
        records_Gridview.Columns(3).Width = 80
        records_Gridview.Columns(4).Width = 80
    End Sub

    Private Sub searchcomp_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            ' Runs datafetch with no item filter, so the search boxes decide the query.
            If e.KeyCode = Keys.Enter Then
                datafetch()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Picks one filter in priority order: filterItemId if given, else all products when every box
    ''' is empty, else the first non-empty box among barcode (exact match), product name and
    ''' category (both contain matches). If both barcode and name are filled, only the barcode
    ''' counts. Single quotes are doubled before being placed in the SQL. The VAT price is
    ''' sale_price plus sale_price*rate/100 to two decimals: a price of 10 at a rate of 15 gives
    ''' 11.50.
    ''' </summary>
    Private Sub datafetch(Optional filterItemId As String = "")
        ' Cleared first, so a query with no rows leaves the grid empty rather than showing old
        ' results.
        records_Gridview.Rows.Clear()

        ' إضافة شرط لفلترة حسب itemId إذا كان متوفراً
        If filterItemId <> "" Then
            If language = "AR" Then
                obj.gettable("SELECT  [Barcode] ,[product_name_AR]  ,category_AR   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search   where itemId = '" & Replace(filterItemId, "'", "''") & "' and " & GetCompanyBranchFilter(""))
            Else
                obj.gettable("SELECT  [Barcode] ,[product_name_en]  ,category_en   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search   where itemId = '" & Replace(filterItemId, "'", "''") & "' and " & GetCompanyBranchFilter(""))
            End If
        Else
            If barcodeTxt.Text = "" And productnameTxt.Text = "" And categcombo.Text = "" Then
                If language = "AR" Then
                    obj.gettable("SELECT  [Barcode] ,[product_name_AR]  ,category_AR   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search  where " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT  [Barcode] ,[product_name_en]  ,category_en   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search  where " & GetCompanyBranchFilter(""))
                End If
            ElseIf barcodeTxt.Text <> "" Then
                If language = "AR" Then
                    obj.gettable("SELECT  [Barcode] ,[product_name_AR]  ,category_AR   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search   where barcode = '" & Replace(barcodeTxt.Text, "'", "''") & "' and " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT  [Barcode] ,[product_name_en]  ,category_en   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search   where barcode = '" & Replace(barcodeTxt.Text, "'", "''") & "' and " & GetCompanyBranchFilter(""))
                End If
            ElseIf productnameTxt.Text <> "" Then
                If language = "AR" Then
                    obj.gettable("SELECT  [Barcode] ,[product_name_AR]  ,category_AR   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search  where product_name_AR like N'%" & Replace(productnameTxt.Text, "'", "''") & "%' and " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT  [Barcode] ,[product_name_en]  ,category_en   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search   where product_name_EN like N'%" & Replace(productnameTxt.Text, "'", "''") & "%' and " & GetCompanyBranchFilter(""))
                End If
            ElseIf categcombo.Text <> "" Then
                If language = "AR" Then
                    obj.gettable("SELECT  [Barcode] ,[product_name_AR]  ,category_AR   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search   where category_ar like N'%" & Replace(categcombo.Text, "'", "''") & "%' and " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT  [Barcode] ,[product_name_en]  ,category_en   ,convert(decimal(18,2),[sale_price]),convert(decimal(18,2),[sale_price]+([sale_price]*VAT_CGST_Rate/100)), [itemId] from product_master_quick_search  where category_en like N'%" & Replace(categcombo.Text, "'", "''") & "%' and " & GetCompanyBranchFilter(""))
                End If
            End If
        End If

        ' Columns 0 to 4 are copied by position, so the SELECT column order must match the grid
        ' column order. itemId is read by name and stays empty when it is NULL.
        If obj.dt.Rows.Count > 0 Then
            With Me
                For .p = 0 To obj.dt.Rows.Count - 1
                    Dim productItemId As String = ""
                    If obj.dt.Columns.Contains("itemId") AndAlso Not IsDBNull(obj.dt.Rows(.p)("itemId")) Then
                        productItemId = obj.dt.Rows(.p)("itemId").ToString()
                    End If
                    records_Gridview.Rows.Add(obj.dt.Rows(.p)(0).ToString(), obj.dt.Rows(.p)(1).ToString(), obj.dt.Rows(.p)(2).ToString(), obj.dt.Rows(.p)(3).ToString(), obj.dt.Rows(.p)(4).ToString(), productItemId)
                Next
            End With
        End If
    End Sub

    Private Sub descrcomp_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Turns typed letters into capitals; other characters pass through unchanged.
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    Private Sub barcprntbtn_Click(sender As Object, e As EventArgs) Handles barcprntbtn.Click
        Try
            ' Clears any earlier preview image before printing.
            picBarcode.Image = Nothing
            Dim printBarcode As New ClassPrint_Barcode
            ' Val gives 0 for text that is not numeric, and CInt rounds the result to a whole
            ' number of copies.
            printBarcode.SetupPrintDocument(PrintDocument1, CInt(Val(copycounttxt.Text)))
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Function MillimetersToPixels(ByVal mm As Single, ByVal dpi As Single) As Single
        ' There are 25.4 mm in an inch, so 50 mm at 203 dpi gives about 399.6 px.
        Return (mm / 25.4F) * dpi
    End Function
    Private Shared Function InchesToPixels(ByVal inches As Double, ByVal dpi As Double) As Integer
        ' CInt rounds to the nearest whole number, with halves going to even: 1.5 in at 203 dpi is
        ' 304.5, which becomes 304.
        Return CInt(dpi * inches)
    End Function
    Private Shared Function CentimetersToPixels(ByVal centimeters As Double, ByVal dpi As Double) As Integer
        ' There are 2.54 cm in an inch, so 5 cm at 300 dpi is about 590.55 px, which rounds to
        ' 591.
        Return CInt(dpi * CentimetersToInches(centimeters))
    End Function

    Private Shared Function CentimetersToInches(ByVal d As Double) As Double
        Return d / 2.54
    End Function

    ''' <summary>
    ''' Builds a new print helper for each page from the form's current state. The date text takes
    ''' the form "P:&lt;production&gt;  E:&lt;expiry&gt;", using each picker's displayed text.
    ''' Without a current row, no barcode or itemId is passed. itemId is set only when its column
    ''' exists and its cell holds a value.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            Dim printHelper As New ClassPrint_Barcode
            printHelper.pricecombo_Checked = pricecombo.Checked
            printHelper.price_with_vat_Checked = price_with_vat.Checked
            printHelper.expire_date_check_Checked = expire_date_check.Checked
            printHelper.expire_date_text = "P:" & ProductionDatePicker.Text & "  E:" & ExpiryDatePicker.Text

            ' تمرير كل من Barcode و itemId (إن وُجد) للطباعة
            If records_Gridview.CurrentRow IsNot Nothing Then
                printHelper.selectedBarcode = records_Gridview.CurrentRow.Cells(0).Value.ToString()
                If records_Gridview.Columns.Contains("itemId") AndAlso records_Gridview.CurrentRow.Cells("itemId").Value IsNot Nothing Then
                    printHelper.selectedItemId = records_Gridview.CurrentRow.Cells("itemId").Value.ToString()
                End If
            End If

            printHelper.PrintBarcode(e)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


    Private Function GetBarcodeContentWidth(ByVal bitmap As Bitmap) As Integer
        ' Returns the full bitmap width, including any quiet margin drawn inside it.
        Return bitmap.Width
    End Function

    Private Sub pricecombo_CheckedChanged(sender As Object, e As EventArgs) Handles pricecombo.CheckedChanged
        ' Checking either price option clears the other, but unchecking changes nothing, so both
        ' can end up off.
        If pricecombo.Checked = True Then
            price_with_vat.Checked = False
        End If
    End Sub
    Private Sub price_with_vat_CheckedChanged(sender As Object, e As EventArgs) Handles price_with_vat.CheckedChanged
        If price_with_vat.Checked = True Then
            pricecombo.Checked = False
        End If
    End Sub

    Private Sub previewbtn_Click(sender As Object, e As EventArgs) Handles previewbtn.Click
        Try
            ' Searches again using whatever the barcode, name and category boxes hold at the
            ' moment.
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Shows stock for the current results row. It looks up ProductId and conversion by the row's
    ''' itemId, or by its barcode in cell 0 when itemId is empty. It then sums STOCK.CurrentStock
    ''' times its conversion (NULLs count as 0 and 1), rounded to a whole number. With a conversion
    ''' of 0 or 1 the total is shown as is. Otherwise it is split into whole packs and leftover
    ''' units: 25 with a conversion of 12 shows "2/1".
    ''' </summary>
    Private Sub stock()

        Dim productId As Integer = 0
        Dim CurrentStock As Decimal = 0.0
        Dim conversion As Decimal = 0.0

        Dim selectedItemId As String = ""
        If records_Gridview.CurrentRow IsNot Nothing Then
            If records_Gridview.Columns.Contains("itemId") AndAlso records_Gridview.CurrentRow.Cells("itemId").Value IsNot Nothing Then
                selectedItemId = records_Gridview.CurrentRow.Cells("itemId").Value.ToString()
            End If
        End If

        If selectedItemId <> "" Then
            obj.gettable("SELECT     [ProductId],[conversion]  FROM [product_master_quick_search] WHERE itemId='" & Replace(selectedItemId, "'", "''") & "' and " & GetCompanyBranchFilter(""))
        Else
            obj.gettable("SELECT     [ProductId],[conversion]  FROM [product_master_quick_search] WHERE barcode='" + Replace(CStr(records_Gridview.CurrentRow.Cells(0).Value), "'", "''") + "' and " & GetCompanyBranchFilter(""))
        End If

        If obj.dt.Rows.Count > 0 Then
            productId = obj.dt.Rows(0)(0).ToString()
            conversion = Val(obj.dt.Rows(0)(1).ToString())
            ' The second query takes over obj.dt, so conversion and productId are saved from the
            ' first result before it runs.
            obj.gettable("SELECT CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) AS CurrentStock FROM [STOCK] WHERE  ProductId = " & productId & "  and " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                CurrentStock = Val(obj.dt.Rows(0)(0).ToString())
            End If

            If conversion = 1 OrElse conversion = 0 Then
                stock_lbl.Text = CurrentStock
            Else
                Dim wholePart As Integer = Convert.ToInt32(Math.Floor(CurrentStock / conversion))
                Dim remainingUnits As Integer = Convert.ToInt32(CurrentStock Mod conversion)
                stock_lbl.Text = wholePart & "/" & remainingUnits
            End If
        Else
            ' An unknown product shows zero stock.
            stock_lbl.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Reloads the category list each time the box gains focus, in the session language. Each
    ''' category name is both the display text and the value.
    ''' </summary>
    Private Sub categcombo_GotFocus(sender As Object, e As EventArgs) Handles categcombo.GotFocus
        If language = "AR" Then
            obj.gettable("SELECT [category_nameAR]  FROM [Category_master] where " & GetCompanyBranchFilter(""))
            categcombo.DataSource = obj.dt
            categcombo.DisplayMember = "category_nameAR"
            categcombo.ValueMember = "category_nameAR"
        Else
            obj.gettable("SELECT [category_nameEN]  FROM [Category_master] where " & GetCompanyBranchFilter(""))
            categcombo.DataSource = obj.dt
            categcombo.DisplayMember = "category_nameEN"
            categcombo.ValueMember = "category_nameEN"
        End If
        ' Leaves no category preselected after rebinding.
        categcombo.SelectedIndex = -1
    End Sub

    Private Sub barcodeTxt_TextChanged(sender As Object, e As EventArgs) Handles barcodeTxt.TextChanged

    End Sub

    Private Sub barcodeTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles barcodeTxt.KeyPress
        ' Character 13 is Enter, which runs the search with the current boxes.
        If Asc(e.KeyChar) = 13 Then
            Try
                datafetch()
            Catch ex As Exception
                MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
            End Try
        End If
    End Sub

    Private Sub productnameTxt_TextChanged(sender As Object, e As EventArgs) Handles productnameTxt.TextChanged

    End Sub

    Private Sub productnameTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles productnameTxt.KeyDown
        ' The Down arrow moves focus into the dropdown result list so the user can pick with the
        ' keyboard.
        If e.KeyCode = Keys.Down Then
            product_grid.Focus()
        End If
    End Sub

    Private Sub productnameTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles productnameTxt.KeyUp
        ' Runs on every key release, arrows included, so the list follows the text. Empty text
        ' hides and unbinds the list.
        If productnameTxt.Text = "" Then
            product_grid.Visible = False
            product_grid.DataSource = Nothing
        Else
            getproductsearch()
        End If
    End Sub

    ''' <summary>
    ''' Fills the floating product_grid with up to 100 products whose name contains the typed text.
    ''' Cost, sale and wholesale prices are shown with VAT and formatted to two decimals. The column
    ''' order is barcode (0), name (1), batch (2), unit (3), three prices (4 to 6) and itemId (7),
    ''' and the selection handlers rely on it. The Arabic query uses Arabic headers, and the list is
    ''' placed further right than for English.
    ''' </summary>
    Private Sub getproductsearch()
        Dim location_x As Integer
        Dim location_y As Integer
        '========= POPULATE GRID
        If language = "AR" Then
            obj.gettable(vbLf & "select top 100 barcode,  [product_name_AR][وصف],batch_no [رقم القطعة],[unit][وحدة]," & vbLf &
"FORMAT(([cost])+([cost]*[VAT_CGST_Rate]/100), 'N2') AS   [سعر الشراء]," & vbLf &
"FORMAT(([sale_price])+([sale_price]*[VAT_CGST_Rate]/100) , 'N2') AS  [سعر البيع]," & vbLf &
"FORMAT(([wholesale_price])+([wholesale_price]*[VAT_CGST_Rate]/100) , 'N2') AS [سعر الجملة]," & vbLf &
"itemId" & vbLf &
" from [product_master_quick_search] " & vbLf &
"where product_name_ar like  N'%" & Replace(productnameTxt.Text, "'", "''") & "%' and " & GetCompanyBranchFilter(""))
            location_x = 200
            location_y = 150
        Else
            obj.gettable(vbLf & "select top 100  barcode, [product_name_EN][Description],batch_no [Part Number],[unit] [UM]," & vbLf &
"FORMAT(([cost])+([cost]*[VAT_CGST_Rate]/100), 'N2') AS   [Purchase Price]," & vbLf &
"FORMAT(([sale_price])+([sale_price]*[VAT_CGST_Rate]/100) , 'N2') AS  [Sale Price]," & vbLf &
"FORMAT(([wholesale_price])+([wholesale_price]*[VAT_CGST_Rate]/100) , 'N2') AS [Wholesale Price]," & vbLf &
"itemId" & vbLf &
" from [product_master_quick_search] " & vbLf &
"where product_name_en like  N'%" & Replace(productnameTxt.Text, "'", "''") & "%' and " & GetCompanyBranchFilter(""))
            location_x = 20
            location_y = 150
        End If

        If obj.dt.Rows.Count > 0 Then
            ' The list is positioned and sized only when there are matches; otherwise the else
            ' branch hides it.
            product_grid.Location = New System.Drawing.Point(location_x, location_y)
            product_grid.Size = New Size(1000, 244)
            product_grid.BringToFront()
            product_grid.Visible = True
            product_grid.DataSource = obj.dt

            'Design of grid
            product_grid.BackgroundColor = Color.LightGray
            product_grid.DefaultCellStyle.BackColor = Color.WhiteSmoke
            product_grid.DefaultCellStyle.SelectionBackColor = Color.LightBlue
            product_grid.GridColor = Color.DarkGray
            product_grid.EnableHeadersVisualStyles = False ' Required to apply custom header style
            product_grid.ColumnHeadersDefaultCellStyle.BackColor = Color.DarkBlue
            product_grid.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
            product_grid.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            product_grid.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.DarkBlue
            product_grid.ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.White
            product_grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ' The barcode column is hidden but still read from Cells(0) when a row is chosen.
            product_grid.Columns(0).Visible = False
            If product_grid.Columns.Contains("itemId") Then
                product_grid.Columns("itemId").Visible = False
            Else
                ' If the itemId column is not found by name, the eighth column is hidden instead.
                If product_grid.Columns.Count > 7 Then
                    product_grid.Columns(7).Visible = False
                End If
            End If
            ' Fill weights across the six visible columns add up to 100, giving the name 40
            ' percent.
            product_grid.Columns(1).FillWeight = 40
            product_grid.Columns(2).FillWeight = 15
            product_grid.Columns(3).FillWeight = 10
            product_grid.Columns(4).FillWeight = 10
            product_grid.Columns(5).FillWeight = 10
            product_grid.Columns(6).FillWeight = 15
            product_grid.Columns(1).MinimumWidth = 200
            product_grid.Columns(2).MinimumWidth = 100
            product_grid.Columns(3).MinimumWidth = 80
            product_grid.Columns(4).MinimumWidth = 80
            product_grid.Columns(5).MinimumWidth = 80
            product_grid.Columns(6).MinimumWidth = 100
        Else
            product_grid.Visible = False
            product_grid.DataSource = Nothing
        End If

    End Sub

    Private Sub product_grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles product_grid.CellContentClick

    End Sub

    Private Sub product_grid_KeyUp(sender As Object, e As KeyEventArgs) Handles product_grid.KeyUp
        ' Backspace leaves the list, returns focus to the name box and hides the list.
        If e.KeyCode = Keys.Back Then
            productnameTxt.Focus()
            product_grid.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter copies the chosen barcode and name into the boxes, then searches by itemId. If itemId
    ''' is empty, datafetch falls back to the boxes and matches the barcode just copied in. Setting
    ''' the name text does not raise KeyUp, so the list is not reopened.
    ''' </summary>
    Private Sub product_grid_KeyDown(sender As Object, e As KeyEventArgs) Handles product_grid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If product_grid.CurrentRow IsNot Nothing Then
                    Dim selectedItemId As String = ""
                    If product_grid.Columns.Contains("itemId") AndAlso product_grid.CurrentRow.Cells("itemId").Value IsNot Nothing Then
                        selectedItemId = product_grid.CurrentRow.Cells("itemId").Value.ToString()
                    ElseIf product_grid.CurrentRow.Cells.Count > 7 AndAlso product_grid.CurrentRow.Cells(7).Value IsNot Nothing Then
                        selectedItemId = product_grid.CurrentRow.Cells(7).Value.ToString()
                    End If
                    barcodeTxt.Text = product_grid.CurrentRow.Cells(0).Value.ToString()
                    productnameTxt.Text = product_grid.CurrentRow.Cells(1).Value.ToString()
                    datafetch(selectedItemId)
                    ' Suppressing the key stops the grid from also handling Enter and moving its
                    ' selection down a row.
                    e.SuppressKeyPress = True
                    e.Handled = True
                    product_grid.Visible = False
                End If
            ElseIf e.KeyCode = Keys.Escape Then
                ' Escape closes the list without changing the search boxes.
                product_grid.Visible = False
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Clicking cell content in the results grid refreshes the stock label for that row.
        stock()
    End Sub

    ''' <summary>
    ''' Does the same as Enter in the list; the RowIndex check ignores clicks on the header row,
    ''' which is -1.
    ''' </summary>
    Private Sub product_grid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles product_grid.CellClick
        Try
            If e.RowIndex >= 0 Then
                If product_grid.CurrentRow IsNot Nothing Then
                    Dim selectedItemId As String = ""
                    If product_grid.Columns.Contains("itemId") AndAlso product_grid.CurrentRow.Cells("itemId").Value IsNot Nothing Then
                        selectedItemId = product_grid.CurrentRow.Cells("itemId").Value.ToString()
                    ElseIf product_grid.CurrentRow.Cells.Count > 7 AndAlso product_grid.CurrentRow.Cells(7).Value IsNot Nothing Then
                        selectedItemId = product_grid.CurrentRow.Cells(7).Value.ToString()
                    End If
                    barcodeTxt.Text = product_grid.CurrentRow.Cells(0).Value.ToString()
                    productnameTxt.Text = product_grid.CurrentRow.Cells(1).Value.ToString()
                    datafetch(selectedItemId)
                    product_grid.Visible = False
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
End Class
