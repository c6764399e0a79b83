''' <summary>
''' A lookup form that shows which warehouse, main location and rack each product sits in. Load
''' copies the user's language from Class_sharedData and fills the warehouse, location and rack
''' combo boxes. The find button turns the four boxes into LIKE parameters, picks a query from which
''' boxes are filled, and binds the result to the grid. Every query goes through the one Class1
''' instance, whose dt is read right after each gettable call. Load must run before a search because
''' the language it stores picks the Arabic or English columns in both places.
''' </summary>
Public Class location_finder
    ''' <summary>
    ''' Every query in the form shares this instance: parameters go on obj.cmd before gettable runs,
    ''' and each caller reads the result from obj.dt right after the call.
    ''' </summary>
    Dim obj As New Class1
    Dim MainFormShared As Form
    Dim UserName As String
    Dim language As String
    Private Sub find_btn_Click(sender As Object, e As EventArgs) Handles find_btn.Click
        ' Clearing first means a second click does not add a second copy of each parameter name on
        ' top of the ones from the previous search.
        obj.cmd.Parameters.Clear()
        ' Each value is wrapped in % so LIKE matches it anywhere in the column; for example,
        ' barcode 123 becomes %123% and matches A1234. An empty box becomes %%, which matches any
        ' non-null value.
        obj.cmd.Parameters.AddWithValue("@barcode", "%" & Barcode_comp.Text & "%")
        obj.cmd.Parameters.AddWithValue("@warehouse", "%" & warehouse_combo.Text & "%")
        obj.cmd.Parameters.AddWithValue("@location", "%" & location_combo.Text & "%")
        obj.cmd.Parameters.AddWithValue("@rack", "%" & rack_combo.Text & "%")

        ' Only the exact value AR selects the Arabic columns product_name_ar and warehousear. Any
        ' other value, including an empty one, takes the English branch.
        If language = "AR" Then
            ' The combinations listed in this chain each run their own query. Any other mix
            ' falls through to the last branch, which applies every filter together.
            If Barcode_comp.Text = "" And warehouse_combo.Text = "" And location_combo.Text = "" And rack_combo.Text = "" Then
                ' With no box filled there is no where clause, so every product that has a joined
                ' location and warehouse is listed.
                obj.gettable("SELECT [barcode],[product_name_ar]  ,c.warehousear   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id ")

            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text <> "" And location_combo.Text <> "" And rack_combo.Text <> "" Then
                ' This runs when the barcode box is empty and the other three are filled, so the
                ' barcode is left out of the filter.
                obj.gettable("SELECT [barcode],[product_name_ar]  ,c.warehousear   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where b.main_location  like  @location and c.warehousear  like  @warehouse and b.Rack  like  @rack ")
            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text = "" And location_combo.Text <> "" And rack_combo.Text <> "" Then
                obj.gettable("SELECT [barcode],[product_name_ar]  ,c.warehousear   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where b.main_location  like  @location  and b.Rack  like  @rack ")
            ElseIf Barcode_comp.Text <> "" And warehouse_combo.Text = "" And location_combo.Text = "" And rack_combo.Text = "" Then
                obj.gettable("SELECT [barcode],[product_name_ar]  ,c.warehousear   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where barcode  like  @barcode ")
            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text <> "" And location_combo.Text = "" And rack_combo.Text = "" Then
                obj.gettable("SELECT [barcode],[product_name_ar]  ,c.warehousear   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where c.warehousear  like  @warehouse ")
            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text = "" And location_combo.Text <> "" And rack_combo.Text = "" Then
                obj.gettable("SELECT [barcode],[product_name_ar]  ,c.warehousear   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where b.main_location  like  @location ")
            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text = "" And location_combo.Text = "" And rack_combo.Text <> "" Then
                obj.gettable("SELECT [barcode],[product_name_ar]  ,c.warehousear   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where b.Rack  like  @rack ")
            Else
                ' Mixes not listed above, such as barcode plus warehouse, land here. The empty
                ' boxes still pass %%, which matches any non-null value, so in effect only the
                ' filled boxes narrow the result.
                obj.gettable("SELECT [barcode],[product_name_ar]  ,c.warehousear   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where barcode  like  @barcode and c.warehousear  like  @warehouse and b.main_location  like  @location and b.Rack  like  @rack ")
            End If

        Else
            ' This mirrors the Arabic chain case by case, with the same conditions and filters,
            ' but reads product_name_EN and warehouseEN.
            If Barcode_comp.Text = "" And warehouse_combo.Text = "" And location_combo.Text = "" And rack_combo.Text = "" Then
                obj.gettable("SELECT [barcode],[product_name_EN]  ,c.warehouseEN   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id ")

            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text <> "" And location_combo.Text <> "" And rack_combo.Text <> "" Then
                obj.gettable("SELECT [barcode],[product_name_EN]  ,c.warehouseEN   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where b.main_location  like  @location and c.warehouseEN  like  @warehouse and b.Rack  like  @rack ")
            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text = "" And location_combo.Text <> "" And rack_combo.Text <> "" Then
                obj.gettable("SELECT [barcode],[product_name_EN]  ,c.warehouseEN   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where b.main_location  like  @location  and b.Rack  like  @rack ")
            ElseIf Barcode_comp.Text <> "" And warehouse_combo.Text = "" And location_combo.Text = "" And rack_combo.Text = "" Then
                obj.gettable("SELECT [barcode],[product_name_EN]  ,c.warehouseEN   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where barcode  like  @barcode ")
            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text <> "" And location_combo.Text = "" And rack_combo.Text = "" Then
                obj.gettable("SELECT [barcode],[product_name_EN]  ,c.warehouseEN   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where c.warehouseEN  like  @warehouse ")
            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text = "" And location_combo.Text <> "" And rack_combo.Text = "" Then
                obj.gettable("SELECT [barcode],[product_name_EN]  ,c.warehouseEN   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where b.main_location  like  @location ")
            ElseIf Barcode_comp.Text = "" And warehouse_combo.Text = "" And location_combo.Text = "" And rack_combo.Text <> "" Then
                obj.gettable("SELECT [barcode],[product_name_EN]  ,c.warehouseEN   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where b.Rack  like  @rack ")
            Else
                obj.gettable("SELECT [barcode],[product_name_EN]  ,c.warehouseEN   ,b.main_location ,b.Rack   FROM [product_master_quick_search] A inner join location_master B on a.location=b.id inner join warehouse_master c on c.ID=b.warehouse_id where barcode  like  @barcode and c.warehouseEN  like  @warehouse and b.main_location  like  @location and b.Rack  like  @rack ")
            End If

        End If
        ' An empty result clears the grid instead of binding a table with no rows, so the header
        ' styling and widths are only set when there is data.
        If obj.dt.Rows.Count > 0 Then
            DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.LightSeaGreen
            Me.DataGridView2.EnableHeadersVisualStyles = False
            DataGridView2.DataSource = obj.dt
            ' Widths are set by position and assume the five columns in select order: barcode,
            ' name, warehouse, main_location, Rack. Changing the select lists means changing these
            ' indexes too.
            DataGridView2.Columns(0).Width = 150
            DataGridView2.Columns(1).Width = 270
            DataGridView2.Columns(2).Width = 130
            DataGridView2.Columns(3).Width = 130
            DataGridView2.Columns(4).Width = 130

        Else
            DataGridView2.DataSource = Nothing
        End If
    End Sub

    Private Sub location_finder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These values are read once per load, so the language stays fixed for as long as the form
        ' is open.
        MainFormShared = Class_sharedData.MainForm
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        themes()

        If language = "AR" Then
            ' The warehouse names are listed in the same language as the column the search filters
            ' on, so a picked name can match c.warehousear through LIKE.
            obj.gettable("select warehouseAR FROM [warehouse_master] order by id asc")
            warehouse_combo.DataSource = obj.dt
            warehouse_combo.DisplayMember = "warehouseAR"
            warehouse_combo.ValueMember = "warehousear"
            ' With index -1 the box shows nothing and its Text is empty, so the warehouse adds no
            ' filter until the user picks or types one.
            warehouse_combo.SelectedIndex = -1


        Else
            ' The English list pairs with the c.warehouseEN filter used in the English search
            ' branch.
            obj.gettable("select warehouseEN FROM [warehouse_master] order by id asc")
            warehouse_combo.DataSource = obj.dt
            warehouse_combo.DisplayMember = "warehouseEN"
            warehouse_combo.ValueMember = "warehouseEN"
            warehouse_combo.SelectedIndex = -1

        End If

        ' Group by gives one entry per distinct main_location. Locations and racks have no
        ' language variant, so both languages share this list.
        obj.gettable("select main_location FROM [location_master] group by main_location order by main_location asc")
        location_combo.DataSource = obj.dt
        location_combo.DisplayMember = "main_location"
        location_combo.ValueMember = "main_location"
        location_combo.SelectedIndex = -1


        ' Racks are listed on their own, not narrowed by the chosen location, so a rack and
        ' location pair may match no rows.
        obj.gettable("select Rack FROM [location_master] group by Rack order by Rack asc")
        rack_combo.DataSource = obj.dt
        rack_combo.DisplayMember = "Rack"
        rack_combo.ValueMember = "Rack"
        ' Like the other two combos, the rack box starts blank so it adds no filter until the user
        ' chooses a value.
        rack_combo.SelectedIndex = -1


    End Sub

    ''' <summary>
    ''' Applies the shared theme styles to the form's two buttons; Load calls it before the combo
    ''' boxes are filled.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleButton(find_btn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
    End Sub

    ''' <summary>
    ''' Blanking the other filters leaves the barcode as the only filled box, which is the
    ''' combination that searches by barcode alone.
    ''' </summary>
    Private Sub Barcode_comp_GotFocus(sender As Object, e As EventArgs) Handles Barcode_comp.GotFocus

        warehouse_combo.Text = ""
        location_combo.Text = ""
        rack_combo.Text = ""
    End Sub


    Private Sub Barcode_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Barcode_comp.SelectedIndexChanged

    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        ' Closing the form drops it. The next open runs Load again, which rereads the language and
        ' refills the lists.
        Me.Close()
    End Sub
End Class
