' Shows stock levels from the STOCK table for items whose unit is Kg or Mtr, with column headings
' in Arabic or English depending on whether the main inventory_management form's status label
' reads "AR". The user first picks a search mode with one of four radio buttons, and that fills
' the searchcomp combo with candidate values from the master tables. The search button then builds
' a filtered query, binds the result to DataGridView1 and sizes its columns with GRIDWIDTH. Both
' the list loading and the searching go through the single shared obj instance. On load and on
' close the form sets the thread UI culture and keyboard layout to match the same language flag.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Threading
Public Class stock_in_hand
    ''' <summary>
    ''' One helper instance is shared by every query on the form, and each handler reads obj.dt
    ''' straight after calling gettable, so dt is taken as the latest result.
    ''' </summary>
    Dim obj As New Class1

    ''' <summary>
    ''' Checks run in a fixed order. Empty combo text wins over every radio button and lists all
    ''' Kg/Mtr stock. After that the radio buttons are tested as barcode, product, category, then
    ''' warehouse. If text is entered but no radio is checked, no branch runs and the grid stays
    ''' cleared.
    ''' </summary>
    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        Try
            ' The grid is cleared first so that an empty or failed search does not leave the
            ' previous results on screen.
            DataGridView1.DataSource = Nothing

            ' The language flag is read from the main form's status label each time the search
            ' runs.
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                If searchcomp.Text = "" Then
                    ' This query has a single OR pair, so no parentheses are needed, unlike the
                    ' filtered queries below.
                    obj.gettable("SELECT [barcode] as الباركود,[Description_AR] AS المنتج,[CategoryAR] AS الفئة,[Warehouse_AR] as مستودع,  [Purchase] as شراء,[Sales] as مبيعات,[QTY] as مخزون FROM [STOCK] where  um='Kg' or um='Mtr' ")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    End If

                ElseIf barcode_comp.Checked = True Then
                    ' This is an exact barcode match. Doubling single quotes keeps the typed text
                    ' inside the SQL literal, so O'Neil becomes O''Neil. Only the barcode branches
                    ' warn the user when nothing is found.
                    obj.gettable("SELECT [barcode] as الباركود,[Description_AR] AS المنتج,[CategoryAR] AS الفئة,[Warehouse_AR]  as مستودع,[Purchase] as شراء,[Sales] as مبيعات,[QTY]as مخزون FROM [STOCK]  where  (um='Kg' or um='Mtr') and barcode = '" & searchcomp.Text.Replace("'", "''") & "'")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    Else
                        MsgBox("Pls enter a valid item")
                    End If

                ElseIf Product_comp.Checked = True Then
                    ' The parentheses matter because AND binds tighter than OR. Without them,
                    ' every Mtr row would match whatever was typed. Wrapping the text in % gives a
                    ' substring match, and the N prefix keeps Arabic text as Unicode.
                    obj.gettable("SELECT [barcode] as الباركود,[Description_AR] AS المنتج,[CategoryAR] AS الفئة,[Warehouse_AR] as مستودع,[Purchase] as شراء ,[Sales] as مبيعات,[QTY]as مخزون FROM [STOCK] where  (um='Kg' or um='Mtr') and Description_ar like N'%" & searchcomp.Text.Replace("'", "''") & "%'")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    End If
                ElseIf Category_comp.Checked = True Then
                    obj.gettable("SELECT [barcode] as الباركود,[Description_AR] AS المنتج,[CategoryAR] AS الفئة,[Warehouse_AR] as مستودع,[Purchase] as شراء,[Sales] as مبيعات,[QTY]as مخزون FROM [STOCK] where  (um='Kg' or um='Mtr') and CategoryAR like N'%" & searchcomp.Text.Replace("'", "''") & "%'")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    End If
                ElseIf Warehouse_comp.Checked = True Then
                    obj.gettable("SELECT [barcode] as الباركود,[Description_AR] AS المنتج,[CategoryAR] AS الفئة,[Warehouse_AR] as مستودع,[Purchase] as شراء,[Sales] as مبيعات,[QTY]as مخزون FROM [STOCK] where  (um='Kg' or um='Mtr') and Warehouse_AR like N'%" & searchcomp.Text.Replace("'", "''") & "%'")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    End If
                End If

            Else
                If searchcomp.Text = "" Then
                    ' Only this query selects UM, so its columns line up with the seven positions
                    ' that GRIDWIDTH sizes.
                    obj.gettable("SELECT [barcode],[Description_EN] AS Description,[CategoryEN] AS Category,[Warehouse_EN] as warehouse,UM,[Purchase],[Sales],[QTY]as Stock FROM [STOCK] where um='Kg' or um='Mtr'")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    End If

                ElseIf barcode_comp.Checked = True Then
                    obj.gettable("SELECT [barcode],[Description_EN] AS Description,[CategoryEN] AS Category,[Warehouse_EN] as warehouse,[Purchase],[Sales],[QTY]as Stock FROM [STOCK] where  (um='Kg'or um='Mtr') and  barcode = '" & searchcomp.Text.Replace("'", "''") & "'")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    Else
                        MsgBox("Pls enter a valid item")
                    End If

                ElseIf Product_comp.Checked = True Then
                    ' English product search compares the whole description for equality, whereas
                    ' the Arabic product search matches any substring.
                    obj.gettable("SELECT [barcode],[Description_EN] AS Description,[CategoryEN] AS Category,[Warehouse_EN] as warehouse,[Purchase],[Sales],[QTY]as Stock FROM [STOCK] where  (um='Kg' or um='Mtr') and Description_EN = N'" & searchcomp.Text.Replace("'", "''") & "'")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    End If
                ElseIf Category_comp.Checked = True Then
                    obj.gettable("SELECT [barcode],[Description_EN] AS Description,[CategoryEN] AS Category,[Warehouse_EN] as warehouse,[Purchase],[Sales],[QTY] as Stock FROM [STOCK] where  (um='Kg' or um='Mtr') and CategoryEN like N'%" & searchcomp.Text.Replace("'", "''") & "%'")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    End If
                ElseIf Warehouse_comp.Checked = True Then
                    obj.gettable("SELECT [barcode],[Description_EN] AS Description,[CategoryEN] AS Category,[Warehouse_EN] as warehouse,[Purchase],[Sales],[QTY]as Stock FROM [STOCK] where  (um='Kg' or um='Mtr') and Warehouse_EN like N'%" & searchcomp.Text.Replace("'", "''") & "%'")
                    If obj.dt.Rows.Count > 0 Then
                        DataGridView1.DataSource = obj.dt
                        'Adjuest Datagrid View Columns Width
                        Call GRIDWIDTH()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception from the query or the binding ends up here and is shown with its
            ' source and message, whatever its actual cause.
            MsgBox("Error: " & ex.Source & ": " & ex.Message(), , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Closing the form applies the language again from the main form's flag, the same way loading
    ''' does.
    ''' </summary>
    Private Sub stock_in_hand_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        'Catching the default language
        Call lang_selection()
    End Sub
    ''' <summary>
    ''' Picks the culture and keyboard from the shared "AR" status label; any other text falls back
    ''' to English.
    ''' </summary>
    Private Sub lang_selection()
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            Call languageAR()
        Else
            Call languageEN()
        End If
    End Sub

    ''' <summary>
    ''' The language is set before the grid styling. The header settings persist across DataSource
    ''' changes, so they only need applying once here.
    ''' </summary>
    Private Sub stock_in_hand_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Catching the default language

        Call lang_selection()
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.LightSeaGreen
        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        ' WinForms ignores custom header colors while visual styles are enabled, so this line is
        ' needed for the two lines above to show.
        DataGridView1.EnableHeadersVisualStyles = False
        ' ColumnHeadersHeight only takes effect when the height mode is not AutoSize, hence
        ' EnableResizing before setting 30.
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        DataGridView1.ColumnHeadersHeight = 30
    End Sub
    ''' <summary>
    ''' Widths are applied by column position, not by name, to indices 0 through 6. Any eighth
    ''' column keeps its default width. If the grid has fewer columns, the out-of-range index is
    ''' caught below and reported.
    ''' </summary>
    Private Sub GRIDWIDTH()
        Try
            DataGridView1.Columns(0).Width = 120 'Barcode
            DataGridView1.Columns(1).Width = 300 'PRODUCTNAME
            DataGridView1.Columns(2).Width = 100 'Category
            DataGridView1.Columns(3).Width = 120 'Warehouse
            DataGridView1.Columns(4).Width = 50 'UM
            DataGridView1.Columns(5).Width = 80 'Purchase
            DataGridView1.Columns(6).Width = 80 'sales
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message(), , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' This only unbinds the grid; the combo contents and the radio button choice are left as they
    ''' are.
    ''' </summary>
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        DataGridView1.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Closing the form raises FormClosed, which reapplies the language selection.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub searchtxt_GotFocus(sender As Object, e As EventArgs) Handles searchtxt.GotFocus

    End Sub

    ''' <summary>
    ''' Uses the neutral "EN" culture and whichever keyboard layout is first in the installed list.
    ''' </summary>
    Sub languageEN()

        Try
            ' Only the UI culture is changed, so number and date formatting follow the thread's
            ' unchanged CurrentCulture.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message(), , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Index 1 assumes a second input language is installed. With only one, the indexer throws and
    ''' the message box below is shown instead.
    ''' </summary>
    Sub languageAR()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message(), , "Connection Error !!")
        End Try
    End Sub

    Private Sub searchcomp_GotFocus(sender As Object, e As EventArgs) Handles searchcomp.GotFocus

    End Sub

    Private Sub searchcomp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles searchcomp.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the radio button being cleared as well as the one being set, so the
    ''' Checked test makes only the newly chosen mode reload the list. The joined product list keeps
    ''' only Kg/Mtr products, so barcodes are offered only for items the search can return.
    ''' </summary>
    Private Sub barcode_comp_CheckedChanged(sender As Object, e As EventArgs) Handles barcode_comp.CheckedChanged
        If barcode_comp.Checked = True Then
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable("SELECT [barcode] as Barcode  ,[product_name_AR]as ProcuctName , a.sku  , b.category_nameEN  as Category,c.warehouseEN  as Warehouse FROM [Product_master]A inner join Category_master B on a.Category_code=b.code inner join warehouse_master C on a.warehouse=c.ID where (a.sku='Kg' or a.sku='Mtr')")
                ' Setting DataSource replaces whatever list the previous mode loaded into the
                ' combo.
                searchcomp.DataSource = obj.dt
                searchcomp.DisplayMember = "Barcode"
                searchcomp.ValueMember = "Barcode"
            Else
                obj.gettable("SELECT [barcode] as Barcode  ,[product_name_en]as ProcuctName ,a.sku  ,b.category_nameEN  as Category,c.warehouseEN  as Warehouse FROM [Product_master]A inner join Category_master B on a.Category_code=b.code inner join warehouse_master C on a.warehouse=c.ID where (a.sku='Kg' or a.sku='Mtr')")
                searchcomp.DataSource = obj.dt
                searchcomp.DisplayMember = "Barcode"
                searchcomp.ValueMember = "Barcode"
            End If

            ' With -1 no row is preselected, so nothing is chosen from the freshly loaded list
            ' until the user picks or types a value.
            searchcomp.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The product names offered here come from Product_master, but the search compares them
    ''' against the description columns of STOCK.
    ''' </summary>
    Private Sub Product_comp_CheckedChanged(sender As Object, e As EventArgs) Handles Product_comp.CheckedChanged
        If Product_comp.Checked = True Then
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                ' In Arabic mode the Arabic product name is aliased to the same ProcuctName
                ' column, so the DisplayMember is identical in both languages.
                obj.gettable("SELECT [barcode] as Barcode  ,[product_name_AR]as ProcuctName , a.sku  , b.category_nameEN  as Category,c.warehouseEN  as Warehouse FROM [Product_master]A inner join Category_master B on a.Category_code=b.code inner join warehouse_master C on a.warehouse=c.ID where (a.sku='Kg' or a.sku='Mtr')")
                searchcomp.DataSource = obj.dt
                searchcomp.DisplayMember = "ProcuctName"
                searchcomp.ValueMember = "ProcuctName"
            Else
                obj.gettable("SELECT [barcode] as Barcode  ,[product_name_en]as ProcuctName ,a.sku  ,b.category_nameEN  as Category,c.warehouseEN  as Warehouse FROM [Product_master]A inner join Category_master B on a.Category_code=b.code inner join warehouse_master C on a.warehouse=c.ID where (a.sku='Kg' or a.sku='Mtr')")
                searchcomp.DataSource = obj.dt
                searchcomp.DisplayMember = "ProcuctName"
                searchcomp.ValueMember = "ProcuctName"
            End If

            searchcomp.SelectedIndex = -1
        End If
    End Sub

   
    ''' <summary>
    ''' Category names come straight from Category_master with no Kg/Mtr filter, so some choices can
    ''' give an empty grid.
    ''' </summary>
    Private Sub Category_comp_CheckedChanged(sender As Object, e As EventArgs) Handles Category_comp.CheckedChanged
        If Category_comp.Checked = True Then
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable("SELECT [category_nameAR]  FROM [Category_master]")
                searchcomp.DataSource = obj.dt
                searchcomp.DisplayMember = "category_nameAR"
                searchcomp.ValueMember = "category_nameAR"
            Else
                obj.gettable("SELECT [category_nameEN]  FROM [Category_master]")
                searchcomp.DataSource = obj.dt
                searchcomp.DisplayMember = "category_nameEN"
                searchcomp.ValueMember = "category_nameEN"
            End If

            searchcomp.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Warehouse names are listed unfiltered in the same way. The search then uses them as
    ''' substrings against the STOCK warehouse columns.
    ''' </summary>
    Private Sub Warehouse_comp_CheckedChanged(sender As Object, e As EventArgs) Handles Warehouse_comp.CheckedChanged
        If Warehouse_comp.Checked = True Then
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable("SELECT [warehouseAR] FROM [warehouse_master]")
                searchcomp.DataSource = obj.dt
                searchcomp.DisplayMember = "warehouseAR"
                searchcomp.ValueMember = "warehouseAR"
            Else
                obj.gettable("SELECT [warehouseEN] FROM [warehouse_master]")
                searchcomp.DataSource = obj.dt
                searchcomp.DisplayMember = "warehouseEN"
                searchcomp.ValueMember = "warehouseEN"
            End If

            ' Cleared selection as in the other modes, so switching modes never carries over the
            ' previous mode's value.
            searchcomp.SelectedIndex = -1
        End If
    End Sub
End Class
