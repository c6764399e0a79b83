''' <summary>
''' Form that edits the project item list, with products split into three grids by category
''' (Mechanical, Electrical, Control), and also acts as an item picker for Warehouse_transfer. Which
''' of these it does depends on inventory_management.project, read when the form loads and when keys
''' are pressed. In every grid, cell 0 holds the barcode, and each duplicate check and each copy
''' matches on that cell.
''' </summary>
Public Class Project_items
    ''' <summary>
    ''' One shared instance serves every query on this form. Results of gettable are read back from
    ''' obj.dt, so each query's rows must be used before the next gettable call replaces them.
    ''' Parameters stay on obj.cmd until they are cleared.
    ''' </summary>
    Dim obj As New Class1
    Dim p As Integer
    Dim pp As Integer
    ''' <summary>
    ''' When the form was opened in picker mode (project = 2), focus goes back to the barcode box on
    ''' Warehouse_transfer so scanning can go on right after the picker closes.
    ''' </summary>
    Private Sub Project_items_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If inventory_management.project = 2 Then
            Warehouse_transfer.Barcodetxt.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Styles the three grids and fills the product combo. It then fills each grid from
    ''' project_items joined to product_master, one category at a time. Mode 1 shows barcode and
    ''' name only. Mode 2 also loads the sku into cell 2 and then marks stock and customer rows
    ''' through existing_items.
    ''' </summary>
    Private Sub Project_items_Load(sender As Object, e As EventArgs) Handles MyBase.Load



        ' The same header styling is applied to all three grids. EnableHeadersVisualStyles must be
        ' False, or the header BackColor set here is ignored.
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.LightSeaGreen
        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        DataGridView1.EnableHeadersVisualStyles = False
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        DataGridView1.ColumnHeadersHeight = 30

        DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.LightSeaGreen
        DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        DataGridView2.EnableHeadersVisualStyles = False
        DataGridView2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        DataGridView2.ColumnHeadersHeight = 30

        DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.LightSeaGreen
        DataGridView3.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        DataGridView3.EnableHeadersVisualStyles = False
        DataGridView3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        DataGridView3.ColumnHeadersHeight = 30

        ' The status label chooses the language. "AR" uses the Arabic name columns, and any other
        ' text falls back to the English ones. GROUP BY lists each product name once, so identical
        ' names share one combo entry.
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            obj.gettable("SELECT [product_name_ar] FROM [Product_master] GROUP BY product_name_ar")
            descrtxt.DataSource = obj.dt
            descrtxt.DisplayMember = "product_name_AR"
            descrtxt.ValueMember = "product_name_AR"
            descrtxt.SelectedIndex = -1 'setting index to -1 once combobox data binding is done

        Else
            obj.gettable("SELECT [product_name_en] FROM [Product_master] GROUP BY product_name_en ")
            descrtxt.DataSource = obj.dt
            descrtxt.DisplayMember = "product_name_EN"
            descrtxt.ValueMember = "product_name_EN"
            descrtxt.SelectedIndex = -1
        End If
        ' Mode 1 maintains the list. The three blocks below differ only in category and target
        ' grid, so a change to one block usually belongs in all three.
        If inventory_management.project = 1 Then
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable(" SELECT  a.[barcode],b.product_name_AR,a.[category]  " _
              & "FROM [project_items] A inner join [product_master] B on a.barcode=b.barcode  " _
              & "where a.category ='Mechanical' ")
            Else
                obj.gettable(" SELECT  a.[barcode],b.product_name_EN,a.[category]  " _
              & "FROM [project_items] A inner join [product_master] B on a.barcode=b.barcode  " _
              & "where a.category ='Mechanical' ")
            End If

            ' An empty result skips the loop and the column setup, so an empty category leaves its
            ' grid with default column widths and visibility.
            If obj.dt.Rows.Count > 0 Then
                For p = 0 To obj.dt.Rows.Count - 1
                    ' Only barcode and name are passed, so cells 2 to 4 of each added row keep
                    ' their default values in this mode.
                    DataGridView1.Rows.Add(obj.dt.Rows(p).Item(0).ToString, obj.dt.Rows(p).Item(1).ToString)
                Next
                ' Column 1 (the name) is widened to 360. Columns 2, 3 and 4, which hold the sku,
                ' customer quantity and tick used in picker mode, are hidden below.
                With DataGridView1.Columns.Item(1)
                    .Width = 360
                End With
                With DataGridView1.Columns.Item(2)
                    .Visible = False
                End With
                With DataGridView1.Columns.Item(3)
                    .Visible = False
                End With
                With DataGridView1.Columns.Item(4)
                    .Visible = False
                End With
                ' Keyboard deletion is turned off at the grid level. Rows are removed only through
                ' the KeyDown handlers, which ask for confirmation first.
                DataGridView1.AllowUserToDeleteRows = False
            Else

            End If

            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable(" SELECT  a.[barcode],b.product_name_AR,a.[category]  " _
                 & "FROM [project_items] A inner join [product_master] B on a.barcode=b.barcode  " _
                  & "where a.category ='Electrical' ")
            Else
                obj.gettable(" SELECT  a.[barcode],b.product_name_EN,a.[category]  " _
                & "FROM [project_items] A inner join [product_master] B on a.barcode=b.barcode  " _
                & "where a.category ='Electrical' ")
            End If
            If obj.dt.Rows.Count > 0 Then
                For pp = 0 To obj.dt.Rows.Count - 1
                    DataGridView2.Rows.Add(obj.dt.Rows(pp).Item(0).ToString, obj.dt.Rows(pp).Item(1).ToString)
                Next
                With DataGridView2.Columns.Item(1)
                    .Width = 360
                End With
                With DataGridView2.Columns.Item(2)
                    .Visible = False
                End With
                With DataGridView2.Columns.Item(3)
                    .Visible = False
                End With
                With DataGridView2.Columns.Item(4)
                    .Visible = False
                End With
                DataGridView2.AllowUserToDeleteRows = False
            Else

            End If

            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable(" SELECT  a.[barcode],b.product_name_AR,a.[category]  " _
                 & "FROM [project_items] A inner join [product_master] B on a.barcode=b.barcode  " _
                 & "where a.category ='Control' ")
            Else
                obj.gettable(" SELECT  a.[barcode],b.product_name_EN,a.[category]  " _
                 & "FROM [project_items] A inner join [product_master] B on a.barcode=b.barcode  " _
                 & "where a.category ='Control' ")
            End If

            If obj.dt.Rows.Count > 0 Then
                For pp = 0 To obj.dt.Rows.Count - 1
                    DataGridView3.Rows.Add(obj.dt.Rows(pp).Item(0).ToString, obj.dt.Rows(pp).Item(1).ToString)
                Next
                With DataGridView3.Columns.Item(1)
                    .Width = 360
                End With
                With DataGridView3.Columns.Item(2)
                    .Visible = False
                End With
                With DataGridView3.Columns.Item(3)
                    .Visible = False
                End With
                With DataGridView3.Columns.Item(4)
                    .Visible = False
                End With
                DataGridView3.AllowUserToDeleteRows = False
            Else

            End If
            ' The customer label and the insert button are used only by the picker, so they are
            ' hidden while the list is being edited.
            customer_label.Visible = False
            insert_btn.Visible = False
        ElseIf inventory_management.project = 2 Then
            ' Parameters are cleared so that none left on the shared command by earlier calls go
            ' along with this unparameterised query.
            obj.cmd.Parameters.Clear()
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable("SELECT  a.[barcode],b.product_name_AR,b.sku  " _
         & " FROM [project_items] A   " _
         & " inner join [product_master] B     " _
         & " on a.barcode=b.barcode      " _
         & " where a.category ='Mechanical'  ")
            Else
                obj.gettable("SELECT  a.[barcode],b.product_name_EN,b.sku  " _
         & " FROM [project_items] A   " _
         & " inner join [product_master] B     " _
         & " on a.barcode=b.barcode      " _
         & " where a.category ='Mechanical'  ")
            End If
            ' In picker mode, three values are added per row: barcode, name and sku. The sku lands
            ' in cell 2, and grid_N_data later copies it to the transfer grid.
            If obj.dt.Rows.Count > 0 Then
                For p = 0 To obj.dt.Rows.Count - 1
                    DataGridView1.Rows.Add(obj.dt.Rows(p).Item(0).ToString, obj.dt.Rows(p).Item(1).ToString, obj.dt.Rows(p).Item(2).ToString)
                Next
                ' The name column is set narrower here (250) than in mode 1, which leaves room for
                ' the visible sku and quantity columns.
                With DataGridView1.Columns.Item(1)
                    .Width = 250
                End With
                DataGridView1.AllowUserToDeleteRows = False
            Else

            End If


            obj.cmd.Parameters.Clear()
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable("SELECT  a.[barcode],b.product_name_AR,b.sku  " _
         & " FROM [project_items] A   " _
         & " inner join [product_master] B     " _
         & " on a.barcode=b.barcode      " _
         & " where a.category ='Electrical'  ")
            Else
                obj.gettable("SELECT  a.[barcode],b.product_name_EN,b.sku  " _
         & " FROM [project_items] A   " _
         & " inner join [product_master] B     " _
         & " on a.barcode=b.barcode      " _
         & " where a.category ='Electrical'  ")
            End If
            If obj.dt.Rows.Count > 0 Then
                For p = 0 To obj.dt.Rows.Count - 1
                    DataGridView2.Rows.Add(obj.dt.Rows(p).Item(0).ToString, obj.dt.Rows(p).Item(1).ToString, obj.dt.Rows(p).Item(2).ToString)
                Next
                With DataGridView2.Columns.Item(1)
                    .Width = 250
                End With
                DataGridView2.AllowUserToDeleteRows = False
            Else

            End If

            obj.cmd.Parameters.Clear()
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable("SELECT  a.[barcode],b.product_name_AR,b.sku  " _
          & " FROM [project_items] A   " _
          & " inner join [product_master] B     " _
          & " on a.barcode=b.barcode      " _
          & " where a.category ='Control'  ")
            Else
                obj.gettable("SELECT  a.[barcode],b.product_name_EN,b.sku  " _
          & " FROM [project_items] A   " _
          & " inner join [product_master] B     " _
          & " on a.barcode=b.barcode      " _
          & " where a.category ='Control'  ")
            End If

            If obj.dt.Rows.Count > 0 Then
                For p = 0 To obj.dt.Rows.Count - 1
                    DataGridView3.Rows.Add(obj.dt.Rows(p).Item(0).ToString, obj.dt.Rows(p).Item(1).ToString, obj.dt.Rows(p).Item(2).ToString)
                Next
                With DataGridView3.Columns.Item(1)
                    .Width = 250
                End With
                DataGridView3.AllowUserToDeleteRows = False
            Else

            End If
            ' Must run after all three grids are filled, because it walks their rows to colour and
            ' lock them.
            existing_items()
        End If

    End Sub

    ''' <summary>
    ''' Marks picker rows in two passes. First, any barcode whose summed stock in the source
    ''' warehouse of Warehouse_transfer is not above zero is painted red and has its tick cell
    ''' locked. Then every barcode this customer already holds in Warehouse_stock is painted yellow,
    ''' shows that quantity in cell 3, is ticked and is locked. The yellow pass runs last, so a row
    ''' that matches both ends up yellow.
    ''' </summary>
    Private Sub existing_items()
        For i = 0 To DataGridView1.Rows.Count - 1
            obj.cmd.Parameters.Clear()
            ' The parameter value comes from the grid cell each time. It is cleared and re-added
            ' per row, so only the current row's barcode is bound.
            obj.cmd.Parameters.AddWithValue("@barcode", Convert.ToString(DataGridView1.Rows(i).Cells(0).Value))
            obj.cmd.Parameters.AddWithValue("@warehouse", Warehouse_transfer.from_warehouse.Text)
            ' isnull(sum(...),0) makes the query return exactly one row even when the barcode has
            ' no stock rows in that warehouse. This is why Rows(0) can be read below without a
            ' count check.
            obj.gettable("SELECT  isnull(sum(a.sku_stock),0) as qty  " _
                        & "FROM [ITEM_STOCK_STATUS] A    " _
                        & "where a.barcode =   @barcode and Warehouse_EN = @warehouse  ")
            ' Val turns the text into a number, and non-numeric text gives 0. So a total of 0 or a
            ' negative total (for example -3) takes the Else branch and marks the row as having no
            ' stock.
            If Val(obj.dt.Rows(0).Item(0).ToString) > 0 Then
            Else
                DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.Red
                ' Cell 4 is the tick cell. Making it read-only keeps the user from picking an item
                ' with no stock.
                DataGridView1.Rows(i).Cells(4).ReadOnly = True
            End If
        Next
        ' Same stock check as above, for the Electrical grid.
        For i = 0 To DataGridView2.Rows.Count - 1
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@barcode", Convert.ToString(DataGridView2.Rows(i).Cells(0).Value))
            obj.cmd.Parameters.AddWithValue("@warehouse", Warehouse_transfer.from_warehouse.Text)
            obj.gettable("SELECT  isnull(sum(a.sku_stock),0) as qty  " _
                        & "FROM [ITEM_STOCK_STATUS] A    " _
                        & "where a.barcode =   @barcode and Warehouse_EN = @warehouse  ")
            If Val(obj.dt.Rows(0).Item(0).ToString) > 0 Then
            Else
                DataGridView2.Rows(i).DefaultCellStyle.BackColor = Color.Red
                DataGridView2.Rows(i).Cells(4).ReadOnly = True
            End If
        Next
        ' Same stock check as above, for the Control grid.
        For i = 0 To DataGridView3.Rows.Count - 1
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@barcode", Convert.ToString(DataGridView3.Rows(i).Cells(0).Value))
            obj.cmd.Parameters.AddWithValue("@warehouse", Warehouse_transfer.from_warehouse.Text)
            obj.gettable("SELECT  isnull(sum(a.sku_stock),0) as qty  " _
                        & "FROM [ITEM_STOCK_STATUS] A    " _
                        & "where a.barcode =   @barcode and Warehouse_EN = @warehouse  ")
            If Val(obj.dt.Rows(0).Item(0).ToString) > 0 Then
            Else
                DataGridView3.Rows(i).DefaultCellStyle.BackColor = Color.Red
                DataGridView3.Rows(i).Cells(4).ReadOnly = True
            End If
        Next

        obj.cmd.Parameters.Clear()
        ' The customer is matched by the English name shown in customer_label, not by id. A label
        ' text that matches no customer_master row gives an empty result, and then nothing is
        ' marked yellow.
        obj.cmd.Parameters.AddWithValue("@customer", customer_label.Text)
        ' Returns one row per barcode with that customer's total Qty from Warehouse_stock. Column
        ' 0 is the barcode and column 1 is the sum, which is copied into cell 3 below.
        obj.gettable("SELECT  A.barcode ,SUM(a.Qty)   " _
                     & " FROM [Warehouse_stock] A   " _
                     & " inner join [customer_master]  B     " _
                     & " on a.Customer =b.Customer_id        where b.customer_name_EN  = @customer  " _
                     & "GROUP BY A.barcode")
        If obj.dt.Rows.Count > 0 Then
            For p = 0 To obj.dt.Rows.Count - 1
                For Each row As DataGridViewRow In DataGridView1.Rows
                    ' Object-to-string comparison in VB. A cell whose value is Nothing compares as
                    ' an empty string, so the grid's blank new row never matches a barcode.
                    If row.Cells(0).Value = obj.dt.Rows(p).Item(0).ToString Then
                        row.Cells(3).Value = obj.dt.Rows(p).Item(1).ToString
                        ' Yellow is the marker that grid_N_data checks. A yellow row stays out of
                        ' the transfer even though its tick is set to 1 here.
                        row.DefaultCellStyle.BackColor = Color.Yellow
                        row.Cells(4).Value = 1
                        row.Cells(4).ReadOnly = True
                    End If
                Next
            Next

            For p = 0 To obj.dt.Rows.Count - 1
                For Each row As DataGridViewRow In DataGridView2.Rows
                    If row.Cells(0).Value = obj.dt.Rows(p).Item(0).ToString Then
                        row.Cells(3).Value = obj.dt.Rows(p).Item(1).ToString
                        row.DefaultCellStyle.BackColor = Color.Yellow
                        row.Cells(4).Value = 1
                        row.Cells(4).ReadOnly = True
                    End If
                Next
            Next

            For p = 0 To obj.dt.Rows.Count - 1
                For Each row As DataGridViewRow In DataGridView3.Rows
                    If row.Cells(0).Value = obj.dt.Rows(p).Item(0).ToString Then
                        row.Cells(3).Value = obj.dt.Rows(p).Item(1).ToString
                        row.DefaultCellStyle.BackColor = Color.Yellow
                        row.Cells(4).Value = 1
                        row.Cells(4).ReadOnly = True
                    End If
                Next
            Next
        Else

        End If
    End Sub


    ''' <summary>
    ''' Adds the chosen product to the Mechanical grid, unless its barcode is already in any of the
    ''' three grids. Button2 and Button3 do the same for the Electrical and Control grids.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An empty combo text stops here, before any lookup. A selection is needed for the
        ' name-to-barcode query.
        If descrtxt.Text = "" Then
            MessageBox.Show("Pls select Product")
        Else

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@product", descrtxt.Text)
            ' The barcode is looked up in product_master_purchase by the displayed name. The combo
            ' itself was filled from product_master, so the name must exist in both tables. The
            ' first matching row is used, so the lookup needs at least one match.
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable(" select barcode  from product_master_purchase  where [product_name_ar] = @product")
            Else
                obj.gettable("select barcode from product_master_purchase where [product_name_en] =  @product")
            End If
            ' All three grids are scanned, so a barcode can belong to only one category on this
            ' form.
            Dim alreadyListed As Boolean = False
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells(0).Value = obj.dt.Rows(0).Item(0).ToString Then
                    alreadyListed = True
                End If
            Next
            For Each row As DataGridViewRow In DataGridView2.Rows
                If row.Cells(0).Value = obj.dt.Rows(0).Item(0).ToString Then
                    alreadyListed = True
                End If
            Next
            For Each row As DataGridViewRow In DataGridView3.Rows
                If row.Cells(0).Value = obj.dt.Rows(0).Item(0).ToString Then
                    alreadyListed = True
                End If
            Next
            If alreadyListed = True Then
                MessageBox.Show("This Item already exist")
                descrtxt.Focus()
                Exit Sub
            Else
                ' Only barcode and name are set. The new row takes its category from the grid it
                ' is in when save writes it.
                DataGridView1.Rows.Add(obj.dt.Rows(0).Item(0).ToString, descrtxt.Text)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, but the new row goes to the Electrical grid.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If descrtxt.Text = "" Then
            MessageBox.Show("Pls select Product")
        Else

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@product", descrtxt.Text)
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable(" select barcode  from product_master_purchase  where [product_name_ar] = @product")
            Else
                obj.gettable("select barcode from product_master_purchase where [product_name_en] =  @product")
            End If
            Dim alreadyListed As Boolean = False
            For Each row As DataGridViewRow In DataGridView2.Rows
                If row.Cells(0).Value = obj.dt.Rows(0).Item(0).ToString Then
                    alreadyListed = True
                End If
            Next
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells(0).Value = obj.dt.Rows(0).Item(0).ToString Then
                    alreadyListed = True
                End If
            Next
            For Each row As DataGridViewRow In DataGridView3.Rows
                If row.Cells(0).Value = obj.dt.Rows(0).Item(0).ToString Then
                    alreadyListed = True
                End If
            Next
            If alreadyListed = True Then
                MessageBox.Show("This Item already exist")
                descrtxt.Focus()
                Exit Sub
            Else
                DataGridView2.Rows.Add(obj.dt.Rows(0).Item(0).ToString, descrtxt.Text)

            End If
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
    ''' <summary>
    ''' Delete removes a row only in mode 1. In picker mode the key does nothing here, so the loaded
    ''' list cannot be changed.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If inventory_management.project = 1 Then

            If e.KeyCode = Keys.Delete Then
                If MsgBox("Do you want Remove This Item", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Removes the first selected row. Rows are taken off the grid only; the table
                    ' changes when save_btn is used.
                    DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    ''' <summary>
    ''' Same confirmed deletion as DataGridView1_KeyDown, for the Electrical grid.
    ''' </summary>
    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        If inventory_management.project = 1 Then
            If e.KeyCode = Keys.Delete Then
                If MsgBox("Do you want Remove This Item", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    DataGridView2.Rows.Remove(DataGridView2.SelectedRows(0))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves by replacing the whole list. After confirmation, every project_items row is deleted
    ''' and the current contents of the three grids are inserted. When the table is already empty,
    ''' the same confirmation is shown and only the inserts run.
    ''' </summary>
    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click
        Try
            Dim objmessage2 As String



            objmessage2 = Class_MessageHelper.SaveMessage


            ' Used only to count existing rows, to decide whether the delete step is needed.
            obj.gettable("SELECT * FROM [project_items]  ")
            If obj.dt.Rows.Count > 0 Then
                Dim select_button As Integer = MsgBox(objmessage2, MsgBoxStyle.OkCancel)
                If select_button = MsgBoxResult.Ok Then
                    ' Delete and insert are separate calls. If an insert fails after the delete,
                    ' the Catch below reports it and the table holds only the rows inserted up to
                    ' that point.
                    obj.execon("delete project_items ")
                    save()

                End If
            Else
                Dim select_button As Integer = MsgBox(objmessage2, MsgBoxStyle.OkCancel)
                If select_button = MsgBoxResult.Ok Then
                    save()

                End If
            End If


        Catch ex As Exception
            ' Any exception from the queries or from save ends up here as a message box, and the
            ' form stays open.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one project_items row per non-blank barcode in each grid. The category value comes
    ''' from Label1, Label2 and Label5 in grid order, so those label texts must match the category
    ''' strings the load queries filter on (Mechanical, Electrical, Control).
    ''' </summary>
    Private Sub save()
        obj.cmd.Parameters.Clear()
        For p = 0 To DataGridView1.RowCount - 1
            ' A row whose cell 0 is Nothing, such as the grid's new row, compares equal to "" and
            ' is skipped.
            If DataGridView1.Item(0, p).Value <> "" Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@categery1", Label1.Text)
                obj.cmd.Parameters.AddWithValue("@barcode1", DataGridView1.Item(0, p).Value)
                ' The insert lists no columns, so project_items must take exactly two values,
                ' barcode then category, in that order.
                obj.execon("insert into [project_items]  values (@barcode1,@categery1 )")
            End If
        Next
        ' Same insert loop for the Electrical grid, with its own parameter names.
        For pp = 0 To DataGridView2.RowCount - 1
            If DataGridView2.Item(0, pp).Value <> "" Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@categery2", Label2.Text)
                obj.cmd.Parameters.AddWithValue("@barcode2", DataGridView2.Item(0, pp).Value)
                obj.execon("insert into [project_items]  values (@barcode2,@categery2 )")
            End If
        Next
        ' Same insert loop for the Control grid. Its category comes from Label5.
        For pp = 0 To DataGridView3.RowCount - 1
            If DataGridView3.Item(0, pp).Value <> "" Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@categery3", Label5.Text)
                obj.cmd.Parameters.AddWithValue("@barcode3", DataGridView3.Item(0, pp).Value)
                obj.execon("insert into [project_items]  values (@barcode3,@categery3 )")
            End If
        Next
    End Sub

    Private Sub Exit_btn_Click(sender As Object, e As EventArgs) Handles Exit_btn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, but the new row goes to the Control grid.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If descrtxt.Text = "" Then
            MessageBox.Show("Pls select Product")
        Else

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@product", descrtxt.Text)
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable(" select barcode  from product_master_purchase  where [product_name_ar] = @product")
            Else
                obj.gettable("select barcode from product_master_purchase where [product_name_en] =  @product")
            End If

            Dim alreadyListed As Boolean = False
            For Each row As DataGridViewRow In DataGridView3.Rows
                If row.Cells(0).Value = obj.dt.Rows(0).Item(0).ToString Then
                    alreadyListed = True
                End If
            Next

            For Each row As DataGridViewRow In DataGridView2.Rows
                If row.Cells(0).Value = obj.dt.Rows(0).Item(0).ToString Then
                    alreadyListed = True
                End If
            Next
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells(0).Value = obj.dt.Rows(0).Item(0).ToString Then
                    alreadyListed = True
                End If
            Next
            If alreadyListed = True Then
                MessageBox.Show("This Item already exist")
                descrtxt.Focus()
                Exit Sub
            Else
                DataGridView3.Rows.Add(obj.dt.Rows(0).Item(0).ToString, descrtxt.Text)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the ticked rows of all three grids into the grid on Warehouse_transfer, then updates
    ''' that form's item count from the destination grid's RowCount.
    ''' </summary>
    Private Sub insert_btn_Click(sender As Object, e As EventArgs) Handles insert_btn.Click
        grid_1_data()
        grid_2_data()
        grid_3_data()
        Warehouse_transfer.item_count.Text = Warehouse_transfer.DataGridView1.RowCount

    End Sub

    ''' <summary>
    ''' For each row of the Mechanical grid that is ticked and not yellow, appends barcode, name, an
    ''' empty value, cell 2 (the sku in picker mode) and "1" to Warehouse_transfer.DataGridView1. A
    ''' barcode already present there is not added again. For example, a ticked row for a barcode
    ''' not yet in the transfer grid adds one row, and clicking insert a second time adds nothing.
    ''' </summary>
    Private Sub grid_1_data()

        For c = 0 To DataGridView1.Rows.Count - 1
            Dim found As Boolean = False
            ' The tick value is converted to Boolean. A cell never set holds Nothing, which
            ' converts to False, so that row is skipped.
            Dim isTicked As Boolean = DataGridView1.Rows(c).Cells(4).Value
            ' Yellow rows are items the customer already holds (set in existing_items). Comparing
            ' the back colour is how they are kept out.
            Dim matchColorYellow As Boolean = DataGridView1.Rows(c).DefaultCellStyle.BackColor = Color.Yellow
            With DataGridView1.Rows(c)
                If isTicked = True And matchColorYellow = False Then

                    ' Linear search over the destination grid by barcode text. The loop stops at
                    ' the first match.
                    For i = 0 To Warehouse_transfer.DataGridView1.Rows.Count - 1
                        If .Cells(0).Value.ToString = Warehouse_transfer.DataGridView1.Rows(i).Cells(0).Value.ToString Then
                            found = True
                            Exit For
                        End If
                    Next

                    If found = False Then
                        Warehouse_transfer.DataGridView1.Rows.Add(.Cells(0).Value.ToString, .Cells(1).Value.ToString, "", .Cells(2).Value.ToString, "1")
                    End If

                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Same as grid_1_data, for the Electrical grid.
    ''' </summary>
    Private Sub grid_2_data()

        For c = 0 To DataGridView2.Rows.Count - 1
            Dim found As Boolean = False
            Dim isTicked As Boolean = DataGridView2.Rows(c).Cells(4).Value
            Dim matchColorYellow As Boolean = DataGridView2.Rows(c).DefaultCellStyle.BackColor = Color.Yellow
            With DataGridView2.Rows(c)
                If isTicked = True And matchColorYellow = False Then

                    For i = 0 To Warehouse_transfer.DataGridView1.Rows.Count - 1
                        If .Cells(0).Value.ToString = Warehouse_transfer.DataGridView1.Rows(i).Cells(0).Value.ToString Then
                            found = True
                            Exit For
                        End If
                    Next

                    If found = False Then
                        Warehouse_transfer.DataGridView1.Rows.Add(.Cells(0).Value.ToString, .Cells(1).Value.ToString, "", .Cells(2).Value.ToString, "1")
                    End If

                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Same as grid_1_data, for the Control grid.
    ''' </summary>
    Private Sub grid_3_data()

        For c = 0 To DataGridView3.Rows.Count - 1
            Dim found As Boolean = False
            Dim isTicked As Boolean = DataGridView3.Rows(c).Cells(4).Value
            Dim matchColorYellow As Boolean = DataGridView3.Rows(c).DefaultCellStyle.BackColor = Color.Yellow
            With DataGridView3.Rows(c)
                If isTicked = True And matchColorYellow = False Then

                    For i = 0 To Warehouse_transfer.DataGridView1.Rows.Count - 1
                        If .Cells(0).Value.ToString = Warehouse_transfer.DataGridView1.Rows(i).Cells(0).Value.ToString Then
                            found = True
                            Exit For
                        End If
                    Next

                    If found = False Then
                        Warehouse_transfer.DataGridView1.Rows.Add(.Cells(0).Value.ToString, .Cells(1).Value.ToString, "", .Cells(2).Value.ToString, "1")
                    End If

                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Same confirmed Delete handling as the other grids, and only in mode 1.
    ''' </summary>
    Private Sub DataGridView3_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView3.KeyDown
        If inventory_management.project = 1 Then

            If e.KeyCode = Keys.Delete Then
                If MsgBox("Do you want Remove This Item", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    DataGridView3.Rows.Remove(DataGridView3.SelectedRows(0))
                End If
            End If
        End If
    End Sub
End Class
