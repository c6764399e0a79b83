Imports System.Data.SqlClient
Imports CrystalDecisions.Shared

Public Class Warehouse_transfer
    ''' <summary>
    ''' Shared database helper for the whole form. Each query leaves its result in obj.dt, and the
    ''' code reads it before the next query. Every parameter is added to the one obj.cmd, so a value
    ''' stays attached across later queries until Parameters.Clear runs.
    ''' </summary>
    Dim obj As New Class1()
    ''' <summary>
    ''' Row index for the loop in save, kept as a field rather than a local.
    ''' </summary>
    Dim p As Integer = 0
    ''' <summary>
    ''' product carries one line's name while editing fills the grid. reciept_ptrtxt is the printer
    ''' name read in Load and used by reportshow. bill holds the transaction number typed into the
    ''' edit panel. warehouse_id is the source warehouse id as text; the barcode lookup,
    ''' product_master_data and from_warehouse_LostFocus set it, and it filters the product list.
    ''' </summary>
    Dim product, reciept_ptrtxt, bill, warehouse_id As String
    ''' <summary>
    ''' Set by save so save1 knows whether to reset the form; save resets it to False at its start.
    ''' </summary>
    Dim save_failed As Boolean

    Private Sub SetQueryParameter(name As String, value As Object)
        If obj.cmd.Parameters.Contains(name) Then
            obj.cmd.Parameters(name).Value = value
        Else
            obj.cmd.Parameters.AddWithValue(name, value)
        End If
    End Sub

    ''' <summary>
    ''' With an empty barcode, Enter sends the user to the description box. Otherwise the source
    ''' warehouse's stock for that barcode fills the description, unit and available-stock boxes,
    ''' and focus moves to the quantity. If no stock row matches, the fields stay as they were and
    ''' the parameters set here remain on obj.cmd.
    ''' </summary>
    Private Sub Barcodetxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Barcodetxt.KeyPress
        Try


            ' KeyPress carries a character rather than a key code, so Enter is detected by
            ' comparing its character code, 13, with Keys.Enter.
            If Asc(e.KeyChar) = Keys.Enter Then
                If (Barcodetxt.Text = "") Then

                    descrtxt.Focus()


                    descrtxt.Text = ""


                Else
                    ' Resolves the typed source warehouse name to its id in the current language's
                    ' column; an unknown name falls back to id 1.
                    SetQueryParameter("@wh_name", from_warehouse.Text)
                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        obj.gettable("select  id from [warehouse_master] where warehouseAR =@wh_name ")
                    Else
                        obj.gettable("select  id from [warehouse_master] where warehouseEN =@wh_name ")
                    End If
                    If obj.dt.Rows.Count > 0 Then
                        warehouse_id = obj.dt.Rows(0)(0).ToString()
                    Else
                        warehouse_id = 1
                    End If
                    SetQueryParameter("@wh_name", from_warehouse.Text)
                    SetQueryParameter("@item_barcode", Barcodetxt.Text)
                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        ' Sums sku_stock per barcode in the named source warehouse. Grouping is
                        ' also by sku and conversion, so a barcode with several units can return
                        ' several rows, and only the first is used below. Result columns are 0
                        ' barcode, 1 English description, 2 Arabic description, 3 sku and 4 summed
                        ' quantity.
                        obj.gettable("SELECT  a.[barcode],[Description_EN],[Description_AR],[sku],isnull(sum(a.sku_stock),0) as qty  FROM [ITEM_STOCK_STATUS] A   " &
                                     " where a.barcode =   @item_barcode and Warehouse_AR = @wh_name  group by a.[barcode],a.[Description_EN],categoryen,[sku], a.conversion,[Description_AR],Warehouse_ar  ")

                    Else
                        obj.gettable("SELECT  a.[barcode],[Description_EN],[Description_AR],[sku],isnull(sum(a.sku_stock),0) as qty  FROM [ITEM_STOCK_STATUS] A   " &
                                     " where a.barcode =   @item_barcode and Warehouse_EN = @wh_name  group by a.[barcode],a.[Description_EN],categoryen,[sku], a.conversion,[Description_AR],Warehouse_EN  ")
                    End If
                    If obj.dt.Rows.Count > 0 Then


                        ' Cleared only after a row was found, so later AddWithValue calls start
                        ' from an empty collection.
                        obj.cmd.Parameters.Clear()

                        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                            descrtxt.Text = obj.dt.Rows(0)(2).ToString()


                        Else
                            descrtxt.Text = obj.dt.Rows(0)(1).ToString()

                        End If
                        ' The sku column goes into the unit box, and save stores that unit with
                        ' the grid line.
                        umcombo.Text = obj.dt.Rows(0)(3).ToString()

                        ' qtytxt_KeyPress checks entered quantities against this value.
                        stock_available_txt1.Text = obj.dt.Rows(0)(4).ToString()

                        qtytxt.Focus()

                    End If

                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try


    End Sub

    Private Sub Barcodetxt_TextChanged(sender As Object, e As EventArgs) Handles Barcodetxt.TextChanged

    End Sub

    ''' <summary>
    ''' Prepares the screen in this order: unit list, grid header colours, permission-based locking
    ''' of controls, license-based visibility of form_btn, warehouse and branch lists in the current
    ''' language, and the receipt printer for this computer. It ends with clear(), which sets the
    ''' next transaction number and the product and customer lists.
    ''' </summary>
    Private Sub Warehouse_transfer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        obj.gettable("select [Unit_name_EN] FROM [unit_master] ")

        ' The unit query takes no parameters, so this only empties obj.cmd before the permission
        ' lookup adds @user_name.
        obj.cmd.Parameters.Clear()
        umcombo.DataSource = obj.dt

        umcombo.DisplayMember = "Unit_name_EN"
        umcombo.ValueMember = "Unit_name_EN"
        ' -1 leaves no unit selected until a barcode or description lookup fills the box.
        umcombo.SelectedIndex = -1

        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.LightSeaGreen
        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        DataGridView1.EnableHeadersVisualStyles = False

        DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = Color.LightSeaGreen
        DataGridView4.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        DataGridView4.EnableHeadersVisualStyles = False
        SetQueryParameter("@user_name", inventory_management.ToolStripStatusLabel3.Text)
        ' Reads the permission of the logged-in user's group for this screen. "deny" also locks
        ' the transaction number, while "read" and "modify" lock fewer controls. "full
        ' permission", any other value, or no row leaves every control enabled.
        obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= @user_name and a.[screen_name]='goods_transfer'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString() = "deny" Then
                savebtn.Enabled = False
                deletebtn.Enabled = False
                Trxnotxt.Enabled = False
                entrydate.Enabled = False
            ElseIf obj.dt.Rows(0)(0).ToString() = "read" Then
                savebtn.Enabled = False
                deletebtn.Enabled = False
                entrydate.Enabled = False

            ElseIf obj.dt.Rows(0)(0).ToString() = "modify" Then

                deletebtn.Enabled = False
                entrydate.Enabled = False

            ElseIf obj.dt.Rows(0)(0).ToString() = "full permission" Then

            End If
        Else
        End If
        ' Val turns the license text into a number. "1" shows form_btn; any other text, including
        ' an empty value, gives another number and hides it.
        obj.gettable("select [license] from [screen_license] where [screen_name]='Project_item'")

        If Val(obj.dt.Rows(0)(0).ToString()) = 1 Then
            form_btn.Visible = True
        Else
            form_btn.Visible = False
        End If

        Me.ActiveControl = Barcodetxt
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then

            ' The source list is ordered by descending id and the destination list by ascending
            ' id. Both show names in the current language and start with nothing selected.
            obj.gettable("select warehouseAR FROM [warehouse_master] order by id desc ")
            from_warehouse.DataSource = obj.dt
            from_warehouse.DisplayMember = "warehouseAR"
            from_warehouse.ValueMember = "warehouseAR"
            from_warehouse.SelectedIndex = -1

            obj.gettable("select warehouseAR FROM [warehouse_master] order by id asc ")
            to_warehouse.DataSource = obj.dt
            to_warehouse.DisplayMember = "warehouseAR"
            to_warehouse.ValueMember = "warehouseAR"
            to_warehouse.SelectedIndex = -1

            ' Only branches whose Status is 'Yes' are offered as destinations.
            obj.gettable("select branch_name_ar FROM [branch_master] where Status='Yes' order by id asc ")
            branch_comp.DataSource = obj.dt
            branch_comp.DisplayMember = "branch_name_ar"
            branch_comp.ValueMember = "branch_name_ar"
            branch_comp.SelectedIndex = -1


        Else

            obj.gettable("select warehouseEN FROM [warehouse_master] order by id desc")
            from_warehouse.DataSource = obj.dt
            from_warehouse.DisplayMember = "warehouseEN"
            from_warehouse.ValueMember = "warehouseEN"
            from_warehouse.SelectedIndex = -1


            obj.gettable("select warehouseEN FROM [warehouse_master] order by id asc")
            to_warehouse.DataSource = obj.dt
            to_warehouse.DisplayMember = "warehouseEN"
            to_warehouse.ValueMember = "warehouseEN"
            to_warehouse.SelectedIndex = -1


            obj.gettable("select branch_name_en FROM [branch_master] where Status='Yes' order by id asc")
            branch_comp.DataSource = obj.dt
            branch_comp.DisplayMember = "branch_name_en"
            branch_comp.ValueMember = "branch_name_en"
            branch_comp.SelectedIndex = -1
        End If
        ' The receipt printer is stored per machine name. An empty name turns printing off, and a
        ' stored name turns it on and is kept for reportshow. A machine with no row keeps
        ' Printcheck as the designer set it.
        obj.gettable("select  reciept_printer from [Computer_settings] where system_name = N'" & Windows.Forms.SystemInformation.ComputerName & "'")

        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString() = "" Then

                Printcheck.Checked = False

            Else
                reciept_ptrtxt = obj.dt.Rows(0)(0).ToString()

                Printcheck.Checked = True
            End If
        Else
        End If
        ' Also empties the entry fields and grid, so the form opens ready for a new transfer.
        clear()
    End Sub



    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        save1()
    End Sub

    ''' <summary>
    ''' Saves the grid under the number in Trxnotxt. If rows with that number exist, after
    ''' confirmation they are deleted and rewritten inside one database transaction. Otherwise the
    ''' number is recomputed as the next free one and the grid is saved as a new transfer. The form
    ''' is cleared only when save reports no failure.
    ''' </summary>
    Sub save1()
        Try
            If Trxnotxt.Text = "" Then
                MessageBox.Show("Transaction No Missing..!!")
                Trxnotxt.Focus()
                Exit Sub
            End If
            ' item_count is filled whenever a line is added, merged, loaded or removed, and
            ' clear() empties it. An empty value therefore means no line has been added since the
            ' form was last cleared.
            If (item_count.Text = "") Then
                MessageBox.Show("There are no Items")
                Exit Sub
            End If
            SetQueryParameter("@trx_no", Trxnotxt.Text)
            ' Whether the number exists decides between replacing a stored transfer, as after
            ' editing, and saving a new one.
            obj.gettable("SELECT [Transaction_no] FROM [Warehouse_stock] WHERE Transaction_no=@trx_no")
            If obj.dt.Rows.Count > 0 Then

                If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    ' Drops the lookup's leftover parameter so the delete runs with only its own.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@Trxnotxt", Trxnotxt.Text)
                    ' The delete and save's inserts share one transaction, which save commits
                    ' before the note is shown or rolls back when an insert fails.
                    obj.cmd.Transaction = obj.getconn().BeginTransaction()
                    obj.execon("delete [Warehouse_stock] WHERE Transaction_no=@Trxnotxt")

                    save()
                    If Not save_failed Then clear()



                End If
            Else

                ' MAX over an empty table returns NULL, whose ToString is "", the same text as
                ' DBNull.Value.ToString(), so the first transfer gets 1. Otherwise VB converts the
                ' text and adds 1, so a maximum of 41 gives 42. The number the user typed is
                ' replaced.
                obj.gettable("SELECT MAX([Transaction_no]) FROM Warehouse_stock")
                If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then
                    Trxnotxt.Text = 1

                Else
                    Trxnotxt.Text = ""
                    Trxnotxt.Text = obj.dt.Rows(0)(0).ToString() + 1
                End If
                If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then


                    ' On this path no database transaction is started before save runs.
                    save()
                    If Not save_failed Then clear()

                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub customer()
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            SetQueryParameter("@cust_name", customercombo.Text)
            obj.gettable("select  Customer_id from [customer_master] where customer_name_AR = @cust_name ")
            If obj.dt.Rows.Count > 0 Then
                obj.cmd.Parameters.AddWithValue("@customer", obj.dt.Rows(0)(0).ToString())
            Else
                ' The MAX result replaces obj.dt; its first cell is read as text and VB adds 1 to
                ' it.
                obj.gettable("SELECT MAX(Customer_id) FROM customer_master")
                obj.cmd.Parameters.AddWithValue("@customer", obj.dt.Rows(0)(0).ToString() + 1)
                obj.cmd.Parameters.AddWithValue("@cutomer_name", customercombo.Text)
                obj.execon("insert into [customer_master] ([Customer_id],[customer_name_AR]) values (@customer,@cutomer_name)")
            End If
        Else
            SetQueryParameter("@cust_name", customercombo.Text)
            obj.gettable("select  Customer_id from [customer_master] where customer_name_EN = @cust_name ")
            If obj.dt.Rows.Count > 0 Then
                obj.cmd.Parameters.AddWithValue("@customer", obj.dt.Rows(0)(0).ToString())
            Else
                obj.gettable("SELECT MAX(Customer_id) FROM customer_master")
                obj.cmd.Parameters.AddWithValue("@customer", obj.dt.Rows(0)(0).ToString() + 1)
                obj.cmd.Parameters.AddWithValue("@cutomer_name", customercombo.Text)
                obj.execon("insert into [customer_master] ([Customer_id],[customer_name_EN]) values (@customer,@cutomer_name)")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts one Warehouse_stock row per filled grid line. For each line it clears the
    ''' parameters, resolves the source, destination, branch, user and customer ids from their
    ''' displayed names, adds the line's barcode, batch, unit and quantity, and runs the insert. The
    ''' commit follows the loop, and then the report is printed or exported if either option is
    ''' checked. Any exception rolls back, sets save_failed and shows the error.
    ''' </summary>
    Sub save()
        save_failed = False
        Try
            obj.cmd.Parameters.Clear()
            Dim warehouse_from As Integer
            Dim warehouse_to As String
            For p = 0 To DataGridView1.RowCount - 1


                ' Lines whose barcode cell is empty are skipped.
                If DataGridView1(0, p).Value <> "" Then

                    ' Clearing at the top of each line lets the AddWithValue calls below reuse the
                    ' same names on every line without duplicates.
                    obj.cmd.Parameters.Clear()
                    SetQueryParameter("@wh_name", from_warehouse.Text)
                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        obj.gettable("select  id from [warehouse_master] where warehouseAR =@wh_name ")

                    Else
                        obj.gettable("select  id from [warehouse_master] where warehouseEN =@wh_name ")
                    End If
                    If obj.dt.Rows.Count > 0 Then

                        ' An unknown source name is stored as warehouse 1.
                        warehouse_from = obj.dt.Rows(0)(0).ToString()

                    Else
                        warehouse_from = 1
                    End If

                    SetQueryParameter("@wh_name", to_warehouse.Text)
                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        obj.gettable("select  id from [warehouse_master] where warehouseAR =@wh_name ")

                    Else
                        obj.gettable("select  id from [warehouse_master] where warehouseEN =@wh_name ")
                    End If
                    If obj.dt.Rows.Count > 0 Then

                        warehouse_to = obj.dt.Rows(0)(0).ToString()

                    Else
                        ' A transfer to a branch leaves to_warehouse blank, because
                        ' branch_comp_GotFocus clears it, so this empty value records that no
                        ' destination warehouse was chosen.
                        warehouse_to = ""
                    End If
                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        SetQueryParameter("@branch_name", branch_comp.Text)
                        obj.gettable("select  id from [branch_master] where branch_name_ar = @branch_name ")
                        ' No matching branch gives an empty @branch, which is the case when the
                        ' destination is a warehouse.
                        If obj.dt.Rows.Count > 0 Then
                            obj.cmd.Parameters.AddWithValue("@branch", obj.dt.Rows(0)(0).ToString())
                        Else
                            obj.cmd.Parameters.AddWithValue("@branch", "")
                        End If
                    Else
                        SetQueryParameter("@branch_name", branch_comp.Text)
                        obj.gettable("select  id from [branch_master] where branch_name_en = @branch_name ")
                        If obj.dt.Rows.Count > 0 Then
                            obj.cmd.Parameters.AddWithValue("@branch", obj.dt.Rows(0)(0).ToString())
                        Else
                            obj.cmd.Parameters.AddWithValue("@branch", "")
                        End If
                    End If
                    obj.cmd.Parameters.AddWithValue("@Trxnotxt", Trxnotxt.Text)
                    obj.cmd.Parameters.AddWithValue("@refernotxt", refernotxt.Text)
                    obj.cmd.Parameters.AddWithValue("@from_warehouse", warehouse_from)
                    obj.cmd.Parameters.AddWithValue("@to_warehouse", warehouse_to)
                    obj.cmd.Parameters.AddWithValue("@date", entrydate.Value)

                    SetQueryParameter("@user_name", inventory_management.ToolStripStatusLabel3.Text)
                    obj.gettable("select  userID from [user_master] where Username =@user_name ")

                    If obj.dt.Rows.Count > 0 Then

                        ' @user is added only when the logged-in name is found.
                        obj.cmd.Parameters.AddWithValue("@user", obj.dt.Rows(0)(0).ToString())
                    End If
                    customer()
                    obj.cmd.Parameters.AddWithValue("@received_by", Received_by_comp.Text)
                    obj.cmd.Parameters.AddWithValue("@um", DataGridView1(3, p).Value)
                    ' Appending "" turns a cell holding Nothing into an empty string. Grid columns
                    ' 0 barcode, 2 batch, 3 unit and 4 quantity match the order in which
                    ' qtytxt_KeyPress and editing add lines.
                    obj.cmd.Parameters.AddWithValue("@barcode", DataGridView1(0, p).Value & "")
                    obj.cmd.Parameters.AddWithValue("@batch_no", DataGridView1(2, p).Value & "")
                    obj.cmd.Parameters.AddWithValue("@qty", DataGridView1(4, p).Value & "")
                    ' Values are listed by position, so their order must match the table's column
                    ' order; the status is written as 'Open'.
                    Dim res As String = obj.execon("insert into [Warehouse_stock] values (@Trxnotxt,@barcode,@batch_no,@date,@um, @qty,@refernotxt,@from_warehouse,@to_warehouse,@branch,@user,'Open',@customer,@received_by)")
                    ' execon returns the error text instead of throwing.
                    If Not IsNumeric(res) Then Throw New Exception(res)

                End If
            Next
            ' Reached only after every line's insert succeeded; a failure on any line jumps to the
            ' Catch, which rolls back instead.
            obj.CommitTransaction()
            If Printcheck.Checked Or save_pdf_check.Checked Then
                ' The formula selects the goods_transfer records of this transaction number, and
                ' reportshow copies it into the report it loads.
                report.CrystalReportViewer1.SelectionFormula = "{goods_transfer.Transaction_no}=" & Trxnotxt.Text & " "

                reportshow()


            End If
        Catch ex As Exception
            ' Tells save1 not to clear the form, so the grid stays as entered.
            save_failed = True
            obj.RollbackTransaction()
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, checks the entry, then adds the quantity either to a grid line with the same
    ''' barcode and batch or to a new line. Each change is made only if the result stays within the
    ''' stock shown in stock_available_txt1.
    ''' </summary>
    Private Sub qtytxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles qtytxt.KeyPress

        Dim alreadyInGrid = False

        If Asc(e.KeyChar) = Keys.Enter Then


            ' A quantity above 99999 is blanked, and the empty-quantity check below then reports
            ' it.
            If Val(qtytxt.Text) > 99999 Then
                qtytxt.Text = ""
            End If

            If Barcodetxt.Text = "" Then
                MessageBox.Show("Unit barCode Missing..!!")
                Barcodetxt.Focus()
                Exit Sub
            End If
            If descrtxt.Text = "" Then
                MessageBox.Show("Description Missing..!!")
                descrtxt.Focus()
                Exit Sub
            End If


            If qtytxt.Text = "" Then
                MsgBox("Please fill Qty", MsgBoxStyle.Information, "Error")
                qtytxt.Focus()

                Exit Sub
            End If

            Dim total_qty As Integer

            ' Merge example: a line holds 3, the user types 4 and stock is 10, so 7 ≤ 10 and the
            ' line becomes 7. Typing 8 instead gives 11 > 10, so the message appears and the line
            ' stays 3.
            For Each r As DataGridViewRow In DataGridView1.Rows
                If r.Cells(0).Value = Barcodetxt.Text And r.Cells(2).Value = Batchnocombo.Text Then
                    alreadyInGrid = True

                    total_qty = Val(r.Cells(4).Value) + Val(qtytxt.Text)


                    If Val(total_qty) <= Val(stock_available_txt1.Text) Then
                        r.Cells(4).Value = Val(r.Cells(4).Value) + Val(qtytxt.Text)

                    Else
                        MsgBox("Stock Not Available", MsgBoxStyle.Information, "Error")
                    End If
                End If

            Next


            ' Once a matching line is found, the entry fields are cleared and no new line is
            ' added, whether or not the merge fit within stock.
            If DataGridView1.Rows.Count > 0 Then
                If alreadyInGrid = True Then
                    Barcodetxt.Text = ""
                    descrtxt.Text = ""
                    Batchnocombo.Text = ""
                    qtytxt.Text = ""
                    stock_available_txt1.Text = ""
                    Barcodetxt.Focus()
                    Exit Sub
                End If
            End If
            ' Val of an empty stock box is 0, so without a completed lookup any positive quantity
            ' is refused.
            If Val(qtytxt.Text) <= Val(stock_available_txt1.Text) Then
                ' Column order barcode, description, batch, unit, quantity matches the indexes
                ' save reads.
                DataGridView1.Rows.Add(Barcodetxt.Text, descrtxt.Text, Batchnocombo.Text, umcombo.Text, qtytxt.Text)
                Barcodetxt.Text = ""
                descrtxt.Text = ""
                Batchnocombo.Text = ""
                qtytxt.Text = ""
                stock_available_txt1.Text = ""
                Barcodetxt.Focus()
                ' Keeps item_count in step with the grid; save1 refuses to save while it is empty.
                item_count.Text = DataGridView1.RowCount
            Else

                ' Shown when the quantity exceeds the available stock; the fields are kept so the
                ' quantity can be changed.
                MsgBox("المخزون غير متوفر", MsgBoxStyle.Information, "Error")



            End If
        End If

    End Sub

    Private Sub qtytxt_TextChanged(sender As Object, e As EventArgs) Handles qtytxt.TextChanged

    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Looks up by description instead of barcode. On Enter it finds the source warehouse's stock
    ''' row for the chosen product name, fills the barcode, unit and available stock, and moves to
    ''' the quantity box. An empty description moves straight to the quantity box.
    ''' </summary>
    Private Sub descrtxt_KeyDown(sender As Object, e As KeyEventArgs) Handles descrtxt.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If descrtxt.Text = "" Then

                    Me.ActiveControl = qtytxt

                    qtytxt.Text = ""


                Else
                    SetQueryParameter("@wh_name", from_warehouse.Text)
                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then

                        obj.gettable("select  id from [warehouse_master] where warehouseAR =@wh_name ")
                    Else
                        obj.gettable("select  id from [warehouse_master] where warehouseEN =@wh_name ")
                    End If
                    ' This local warehouse_id hides the form field, so a lookup here leaves the
                    ' field's value unchanged.
                    Dim warehouse_id As String
                    If obj.dt.Rows.Count > 0 Then

                        warehouse_id = obj.dt.Rows(0)(0).ToString()

                    Else
                        warehouse_id = 1
                    End If
                    SetQueryParameter("@wh_name", from_warehouse.Text)
                    SetQueryParameter("@item_desc", descrtxt.Text)
                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then

                        obj.gettable("SELECT  a.[barcode],[Description_EN],[Description_AR],[sku],isnull(sum(a.sku_stock),0) as qty  FROM [ITEM_STOCK_STATUS] A   " &
                                     " where Description_AR = @item_desc  and Warehouse_AR = @wh_name  group by a.[barcode],a.[Description_EN],categoryen,[sku], a.conversion,[Description_AR],Warehouse_ar  ")
                    Else
                        obj.gettable("SELECT  a.[barcode],[Description_EN],[Description_AR],[sku],isnull(sum(a.sku_stock),0) as qty  FROM [ITEM_STOCK_STATUS] A   " &
                                     " where Description_EN = @item_desc  and Warehouse_EN = @wh_name  group by a.[barcode],a.[Description_EN],categoryen,[sku], a.conversion,[Description_AR],Warehouse_EN  ")
                    End If
                    If obj.dt.Rows.Count > 0 Then

                        obj.cmd.Parameters.Clear()
                        ' The barcode must be filled, because qtytxt_KeyPress refuses lines
                        ' without one and save skips lines with an empty barcode cell.
                        Barcodetxt.Text = obj.dt.Rows(0)(0).ToString()
                        stock_available_txt1.Text = obj.dt.Rows(0)(3).ToString()
                        umcombo.Text = obj.dt.Rows(0)(3).ToString()
                        stock_available_txt1.Text = obj.dt.Rows(0)(4).ToString()

                        qtytxt.Focus()

                    End If


                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Typed letters are upper-cased before they reach the box.
    ''' </summary>
    Private Sub descrtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles descrtxt.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    Private Sub descrtxt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles descrtxt.SelectedIndexChanged

    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
    End Sub
    ''' <summary>
    ''' Resets the form for a new transfer. It empties the entry fields and grid and computes the
    ''' next transaction number the same way save1 does. It then reloads the source warehouse and
    ''' product list and rebinds the customer list with a default name for the current language. The
    ''' destination warehouse and the print options are left as they are.
    ''' </summary>
    Private Sub clear()
        Try
            refernotxt.Text = ""
            item_count.Text = ""
            Barcodetxt.Text = ""
            descrtxt.Text = ""
            Batchnocombo.Text = ""
            qtytxt.Text = ""
            stock_available_txt1.Text = ""
            branch_comp.Text = ""
            customercombo.Text = ""
            DataGridView1.Rows.Clear()
            obj.gettable("SELECT MAX([Transaction_no]) FROM Warehouse_stock")

            If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then
                Trxnotxt.Text = 1

            Else
                Trxnotxt.Text = ""
                Trxnotxt.Text = obj.dt.Rows(0)(0).ToString() + 1
            End If


            ' Runs before the customer list is bound; the Clear after the customer query removes
            ' the @user_name parameter this adds.
            product_master_data()

            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.gettable("select customer_name_ar FROM [customer_master] group by customer_name_ar order by customer_name_ar")
                obj.cmd.Parameters.Clear()
                customercombo.DataSource = obj.dt
                customercombo.DisplayMember = "customer_name_ar"
                customercombo.ValueMember = "customer_name_ar"

                ' Set after binding, so the box shows a fixed default customer name rather than
                ' the first list entry. customer() looks this name up during save and inserts it
                ' if it is missing.
                customercombo.Text = "العميل العادي"

            Else
                obj.gettable("select customer_name_EN FROM [customer_master] group by customer_name_EN order by customer_name_EN")
                obj.cmd.Parameters.Clear()
                customercombo.DataSource = obj.dt
                customercombo.DisplayMember = "customer_name_EN"
                customercombo.ValueMember = "customer_name_EN"

                customercombo.Text = "Walk in"
            End If

            Me.ActiveControl = Barcodetxt
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the warehouse assigned to the logged-in user and shows it as the source. When the user
    ''' has none, the name comes back empty and the source box stays editable; when one is assigned,
    ''' the box is locked to it. The product list is then loaded for that warehouse's id, or id 1
    ''' when there is none.
    ''' </summary>
    Private Sub product_master_data()
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            SetQueryParameter("@user_name", inventory_management.ToolStripStatusLabel3.Text)
            ' The join keeps the user's row even without a matching warehouse, leaving the
            ' warehouse columns NULL. Columns are 0 Arabic name, 1 English name and 2 id.
            obj.gettable("SELECT b.warehouseAR,b.warehouseEN,b.id  FROM [user_master] A full outer join [warehouse_master] B on A.warehouse =b.ID WHERE USERID IS NOT NULL AND a.username= @user_name")
            from_warehouse.Text = obj.dt.Rows(0)(0).ToString()
            If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then
                from_warehouse.Enabled = True
            Else
                from_warehouse.Enabled = False
            End If

            ' A NULL id reads as "", which falls back to warehouse 1.
            If obj.dt.Rows(0)(2).ToString() = "" Then
                warehouse_id = 1
            Else
                warehouse_id = obj.dt.Rows(0)(2).ToString()
            End If

            ' Grouping lists each product name once in the description box.
            obj.gettable("SELECT [product_name_AR] FROM [product_master_view_all]  where warehouse ='" & warehouse_id & "' group by [product_name_ar]")
            descrtxt.DataSource = obj.dt
            descrtxt.DisplayMember = "product_name_AR"
            descrtxt.ValueMember = "product_name_AR"
            descrtxt.SelectedIndex = -1


        Else
            SetQueryParameter("@user_name", inventory_management.ToolStripStatusLabel3.Text)
            obj.gettable("SELECT b.warehouseAR,b.warehouseEN,b.id  FROM [user_master] A full outer join [warehouse_master] B on A.warehouse =b.ID WHERE USERID IS NOT NULL AND a.username= @user_name")
            from_warehouse.Text = obj.dt.Rows(0)(1).ToString()
            If obj.dt.Rows(0)(1).ToString() = DBNull.Value.ToString() Then
                from_warehouse.Enabled = True
            Else
                from_warehouse.Enabled = False
            End If
            If obj.dt.Rows(0)(2).ToString() = "" Then
                warehouse_id = 1
            Else
                warehouse_id = obj.dt.Rows(0)(2).ToString()
            End If
            obj.gettable("SELECT [product_name_EN] FROM [product_master_view_all]  where warehouse ='" & warehouse_id & "'  group by [product_name_en]")
            descrtxt.DataSource = obj.dt
            descrtxt.DisplayMember = "product_name_EN"
            descrtxt.ValueMember = "product_name_EN"
            descrtxt.SelectedIndex = -1

        End If

    End Sub


    Private Sub Trxnotxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Trxnotxt.KeyPress

    End Sub

    Private Sub Trxnotxt_TextChanged(sender As Object, e As EventArgs) Handles Trxnotxt.TextChanged

    End Sub

    ''' <summary>
    ''' After confirmation, deletes every Warehouse_stock row with the shown transaction number and
    ''' clears the form. A number with no stored rows does nothing.
    ''' </summary>
    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try
            If Trxnotxt.Text = "" Then
                MessageBox.Show("Transaction No Missing..!!")
                Trxnotxt.Focus()
                Exit Sub
            End If
            SetQueryParameter("@trx_no", Trxnotxt.Text)
            obj.gettable("SELECT [Transaction_no] FROM [Warehouse_stock] WHERE Transaction_no=@trx_no")
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(inventory_management.del_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@Trxnotxt", Trxnotxt.Text)
                    obj.execon("delete [Warehouse_stock] WHERE Transaction_no=@Trxnotxt")
                    clear()
                    ' Replaces the next number that clear() just put in the box, and moves focus
                    ' there.
                    Trxnotxt.Text = ""
                    Me.ActiveControl = Trxnotxt


                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Delete removes the selected line, or the current line when none is selected, after a yes/no
    ''' confirmation, and then updates item_count.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.KeyCode = Keys.Delete Then

            If (MsgBox("هل تريد إزالة هذا المنتج", MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                If DataGridView1.SelectedRows.Count > 0 Then
                    DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                ElseIf DataGridView1.CurrentRow IsNot Nothing Then
                    DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                End If

                item_count.Text = DataGridView1.RowCount

            End If
        End If
    End Sub

    ''' <summary>
    ''' The destination is either a warehouse or a branch. Entering one box empties the other, so
    ''' save stores an id for one and an empty value for the other.
    ''' </summary>
    Private Sub branch_comp_GotFocus(sender As Object, e As EventArgs) Handles branch_comp.GotFocus
        to_warehouse.Text = ""
    End Sub

    Private Sub branch_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles branch_comp.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Counterpart of branch_comp_GotFocus.
    ''' </summary>
    Private Sub to_warehouse_GotFocus(sender As Object, e As EventArgs) Handles to_warehouse.GotFocus
        branch_comp.Text = ""
    End Sub

    Private Sub to_warehouse_SelectedIndexChanged(sender As Object, e As EventArgs) Handles to_warehouse.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Loads the transfer report from the reports folder, applies logon, and filters it with the
    ''' formula save put on the viewer. It replaces whatever the viewer showed and displays the
    ''' report. Then, if Printcheck is on, it prints to the receipt printer; otherwise, if
    ''' save_pdf_check is on, it exports a PDF named after the transaction number.
    ''' </summary>
    Sub reportshow()
        Try
            Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            cryRpt.Load(Application.StartupPath & "\reports\Invoice_EN_A4_Branch.rpt")

            ClassCrystalReport.ApplyReportLogon(cryRpt)
            cryRpt.RecordSelectionFormula = report.CrystalReportViewer1.SelectionFormula

            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            report.CrystalReportViewer1.ReportSource = cryRpt
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()

            If Printcheck.Checked = True Then
                cryRpt.PrintOptions.PrinterName = (reciept_ptrtxt)
                ' One copy, collated; start and end page 0 print every page.
                cryRpt.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)
            ElseIf save_pdf_check.Checked = True Then
                Dim CrDiskFileDestinationOptions As New DiskFileDestinationOptions()
                Dim CrFormatTypeOptions As New PdfRtfWordFormatOptions()

                ' For transaction 42 this writes "Meterial Transfer-42.pdf" in the invoice folder
                ' beside the executable.
                CrDiskFileDestinationOptions.DiskFileName = Application.StartupPath & "\invoice\Meterial Transfer-" & Trxnotxt.Text & ".pdf"

                With cryRpt.ExportOptions

                    .ExportDestinationType = ExportDestinationType.DiskFile

                    .ExportFormatType = ExportFormatType.PortableDocFormat

                    .DestinationOptions = CrDiskFileDestinationOptions

                    .FormatOptions = CrFormatTypeOptions

                End With

                cryRpt.Export()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the panel for typing the number of a stored transfer to load.
    ''' </summary>
    Private Sub edit_Click(sender As Object, e As EventArgs) Handles edit.Click
        Panel3.Visible = True
        Edittxt.Text = ""
        Edittxt.Focus()
    End Sub

    Private Sub Okbtnpanel_Click(sender As Object, e As EventArgs) Handles Okbtnpanel.Click
        bill = (Edittxt.Text)
        editing()
    End Sub

    ''' <summary>
    ''' Loads the stored transfer whose number is in bill. Header fields come from the first row,
    ''' and each row becomes a grid line in the column order qtytxt_KeyPress uses. The stored
    ''' warehouse, branch and customer ids are then turned back into names in the current language.
    ''' Saving afterwards takes save1's replace path, because the number already exists.
    ''' </summary>
    Sub editing()
        DataGridView1.Rows.Clear()

        obj.cmd.Parameters.Clear()

        SetQueryParameter("@trx_no", bill)
        ' The inner join drops lines whose barcode is missing from product_master_view. Columns
        ' are 0 number, 1 barcode, 2 batch, 3 English name, 4 Arabic name, 5 date, 6 unit, 7
        ' quantity, 8 reference, 9 source, 10 destination, 11 branch, 12 customer and 13 received
        ' by.
        obj.gettable("SELECT A.[Transaction_no],A.[barcode],A.[batch_no],B.product_name_EN,B.product_name_AR ,A.[date],A.[UM],A.[Qty],A.[Reference],[From_warehouse],[To_warehouse],to_branch,[Customer],[Received_by] FROM [Warehouse_stock] A INNER JOIN [product_master_view] B ON A.barCODE =B.barCODE  WHERE Transaction_no =@trx_no")
        If obj.dt.Rows.Count > 0 Then

            Dim i As Integer
            Trxnotxt.Text = obj.dt.Rows(0)(0).ToString()
            refernotxt.Text = obj.dt.Rows(0)(8).ToString()
            ' The date text is converted implicitly when assigned to the date picker.
            entrydate.Value = obj.dt.Rows(0)(5).ToString()
            Dim warehouse_from, warehouse_to, branch_com, customer_no As String

            warehouse_from = obj.dt.Rows(0)(9).ToString()
            warehouse_to = obj.dt.Rows(0)(10).ToString()
            branch_com = obj.dt.Rows(0)(11).ToString()
            customer_no = obj.dt.Rows(0)(12).ToString()
            Received_by_comp.Text = obj.dt.Rows(0)(13).ToString()
            For i = 0 To obj.dt.Rows.Count - 1

                If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                    product = obj.dt.Rows(i)(4).ToString()
                Else
                    product = obj.dt.Rows(i)(3).ToString()
                End If

                DataGridView1.Rows.Add(obj.dt.Rows(i)(1).ToString(), product, obj.dt.Rows(i)(2).ToString(), obj.dt.Rows(i)(6).ToString(), obj.dt.Rows(i)(7).ToString())
            Next

            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                ' A blank stored id matches no row and empties the box; a transfer to a branch,
                ' for example, shows no destination warehouse.
                obj.gettable("SELECT warehousear  FROM warehouse_master where id='" & warehouse_from & "'")
                If obj.dt.Rows.Count > 0 Then

                    from_warehouse.Text = obj.dt.Rows(0)(0).ToString()
                Else
                    from_warehouse.Text = ""
                End If
                obj.gettable("SELECT warehousear  FROM warehouse_master where id='" & warehouse_to & "'")
                If obj.dt.Rows.Count > 0 Then

                    to_warehouse.Text = obj.dt.Rows(0)(0).ToString()
                Else
                    to_warehouse.Text = ""
                End If

                obj.gettable("SELECT branch_name_ar    FROM [branch_master] where id='" & branch_com & "'")
                If obj.dt.Rows.Count > 0 Then

                    branch_comp.Text = obj.dt.Rows(0)(0).ToString()
                Else
                    branch_comp.Text = ""
                End If
                obj.gettable("SELECT customer_name_AR    FROM [customer_master] where Customer_id='" & customer_no & "'")
                If obj.dt.Rows.Count > 0 Then

                    customercombo.Text = obj.dt.Rows(0)(0).ToString()
                Else
                    customercombo.Text = ""
                End If
            Else
                obj.gettable("SELECT warehouseEN  FROM warehouse_master where id='" & warehouse_from & "'")
                If obj.dt.Rows.Count > 0 Then

                    from_warehouse.Text = obj.dt.Rows(0)(0).ToString()
                Else
                    from_warehouse.Text = ""
                End If
                obj.gettable("SELECT warehouseEN  FROM warehouse_master where id='" & warehouse_to & "'")
                If obj.dt.Rows.Count > 0 Then

                    to_warehouse.Text = obj.dt.Rows(0)(0).ToString()
                Else
                    to_warehouse.Text = ""
                End If
                obj.gettable("SELECT branch_name_en    FROM [branch_master] where id='" & branch_com & "'")
                If obj.dt.Rows.Count > 0 Then

                    branch_comp.Text = obj.dt.Rows(0)(0).ToString()
                Else
                    branch_comp.Text = ""
                End If
                obj.gettable("SELECT customer_name_en    FROM [customer_master] where Customer_id='" & customer_no & "'")
                If obj.dt.Rows.Count > 0 Then

                    customercombo.Text = obj.dt.Rows(0)(0).ToString()
                Else
                    customercombo.Text = ""
                End If
            End If

            ' Turns off the grid's built-in row deletion; DataGridView1_KeyDown still removes
            ' lines with its own confirmation.
            DataGridView1.AllowUserToDeleteRows = False
            item_count.Text = DataGridView1.RowCount
            Panel3.Visible = False

        Else
            ' An unknown number resets the form.
            MsgBox("Pls enter valid number", MsgBoxStyle.Information, "Error")
            clear()
            Barcodetxt.Focus()

        End If


    End Sub

    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        Panel3.Visible = False
    End Sub

    ''' <summary>
    ''' Enter in the number box does the same as the OK button.
    ''' </summary>
    Private Sub Edittxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Edittxt.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then

            bill = (Edittxt.Text)
            editing()

        End If
    End Sub

    Private Sub Edittxt_TextChanged(sender As Object, e As EventArgs) Handles Edittxt.TextChanged

    End Sub

    ''' <summary>
    ''' Print and PDF export exclude each other; checking one unchecks the other.
    ''' </summary>
    Private Sub Printcheck_CheckedChanged(sender As Object, e As EventArgs) Handles Printcheck.CheckedChanged
        If Printcheck.Checked = True Then
            save_pdf_check.Checked = False
        End If
    End Sub

    Private Sub save_pdf_check_CheckedChanged(sender As Object, e As EventArgs) Handles save_pdf_check.CheckedChanged
        If save_pdf_check.Checked = True Then
            Printcheck.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Leaving the source box reloads the product list for the chosen warehouse and updates the
    ''' warehouse_id field; an unknown or empty name loads warehouse 1's list.
    ''' </summary>
    Private Sub from_warehouse_LostFocus(sender As Object, e As EventArgs) Handles from_warehouse.LostFocus
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            SetQueryParameter("@wh_name", from_warehouse.Text)
            obj.gettable("SELECT id  FROM [warehouse_master] WHERE  warehouseAR= @wh_name")
            If obj.dt.Rows.Count = 0 OrElse obj.dt.Rows(0)(0).ToString() = "" Then
                warehouse_id = 1
            Else

                warehouse_id = obj.dt.Rows(0)(0).ToString()


            End If

            obj.gettable("SELECT [product_name_AR] FROM [product_master_view_all]  where warehouse ='" & warehouse_id & "' group by [product_name_ar]")
            descrtxt.DataSource = obj.dt
            descrtxt.DisplayMember = "product_name_AR"
            descrtxt.ValueMember = "product_name_AR"
            descrtxt.SelectedIndex = -1

        Else
            SetQueryParameter("@wh_name", from_warehouse.Text)
            obj.gettable("SELECT id  FROM [warehouse_master] WHERE  warehouseEN= @wh_name")
            If obj.dt.Rows.Count = 0 OrElse obj.dt.Rows(0)(0).ToString() = "" Then
                warehouse_id = 1
            Else
                warehouse_id = obj.dt.Rows(0)(0).ToString()
            End If

            obj.gettable("SELECT [product_name_EN] FROM [product_master_view_all]  where warehouse ='" & warehouse_id & "'  group by [product_name_en]")
            descrtxt.DataSource = obj.dt
            descrtxt.DisplayMember = "product_name_EN"
            descrtxt.ValueMember = "product_name_EN"
            descrtxt.SelectedIndex = -1

        End If

    End Sub

    Private Sub from_warehouse_SelectedIndexChanged(sender As Object, e As EventArgs) Handles from_warehouse.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Lists earlier transfers of the barcode in the entry box from goods_transfer, newest first.
    ''' The list is narrowed to the chosen branch and customer when their boxes are not empty.
    ''' </summary>
    Private Sub history_btn_Click(sender As Object, e As EventArgs) Handles history_btn.Click
        DataGridView4.Rows.Clear()
        SetQueryParameter("@item_barcode", Barcodetxt.Text)
        SetQueryParameter("@branch_name", branch_comp.Text)
        SetQueryParameter("@cust_name", customercombo.Text)
        ' goods_transfer is matched on English names, so in Arabic mode the branch and customer
        ' names are replaced by their English ones; a name with no match keeps its Arabic value.
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            obj.gettable("select branch_name_en from [branch_master] where branch_name_ar = @branch_name")
            If obj.dt.Rows.Count > 0 Then SetQueryParameter("@branch_name", obj.dt.Rows(0)(0).ToString())
            obj.gettable("select customer_name_EN from [customer_master] where customer_name_AR = @cust_name")
            If obj.dt.Rows.Count > 0 Then SetQueryParameter("@cust_name", obj.dt.Rows(0)(0).ToString())
        End If
        ' The query is chosen from the boxes' text, not from the parameters; all three parameters
        ' stay on obj.cmd whichever query runs.
        If branch_comp.Text <> "" And customercombo.Text <> "" Then
            obj.gettable("SELECT [Transaction_no],[date] ,[From Warehouse EN] ,[To branch EN] ,[customer_name_EN],A.[barcode] ,b.product_name_EN  ,[Qty] " &
                         "FROM [goods_transfer] A " &
                         "inner join product_master_view B on A.barcode =b.barcode  where A.barcode= @item_barcode and  A.[To branch EN]= @branch_name and  A.[customer_name_EN]= @cust_name order by date desc")
        ElseIf branch_comp.Text <> "" Then
            obj.gettable("SELECT [Transaction_no],[date] ,[From Warehouse EN] ,[To branch EN] ,[customer_name_EN],A.[barcode] ,b.product_name_EN  ,[Qty] " &
                         "FROM [goods_transfer] A " &
                         "inner join product_master_view B on A.barcode =b.barcode  where A.barcode= @item_barcode and  A.[To branch EN]= @branch_name  order by date desc")
        ElseIf customercombo.Text <> "" Then
            obj.gettable("SELECT [Transaction_no],[date] ,[From Warehouse EN] ,[To branch EN] ,[customer_name_EN],A.[barcode] ,b.product_name_EN  ,[Qty] " &
                         "FROM [goods_transfer] A " &
                         "inner join product_master_view B on A.barcode =b.barcode  where A.barcode= @item_barcode  and  A.[customer_name_EN]= @cust_name  order by date desc")
        Else
            obj.gettable("SELECT [Transaction_no],[date] ,[From Warehouse EN] ,[To branch EN] ,[customer_name_EN],A.[barcode] ,b.product_name_EN  ,[Qty] " &
                         "FROM [goods_transfer] A " &
                         "inner join product_master_view B on A.barcode =b.barcode  where A.barcode= @item_barcode   order by date desc")
        End If
        ' With results, the panel is shown at a fixed size and filled; otherwise it is hidden.
        If obj.dt.Rows.Count > 0 Then
            Dim i As Integer
            Panel6.Visible = True
            Panel6.Size = New System.Drawing.Size(851, 212)
            DataGridView4.Size = New System.Drawing.Size(834, 175)
            DataGridView4.Visible = True
            For i = 0 To obj.dt.Rows.Count - 1

                DataGridView4.Rows.Add(obj.dt.Rows(i)(0).ToString(), obj.dt.Rows(i)(1).ToString(), obj.dt.Rows(i)(2).ToString(), obj.dt.Rows(i)(3).ToString(), obj.dt.Rows(i)(4).ToString(), obj.dt.Rows(i)(5).ToString(), obj.dt.Rows(i)(6).ToString(), obj.dt.Rows(i)(7).ToString())
            Next
        Else
            Panel6.Visible = False
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Panel6.Visible = False
    End Sub

    ''' <summary>
    ''' Needs a source warehouse. It then sets inventory_management.project to 2 and opens
    ''' Project_items as a child of the main window, passing the customer name and hiding that
    ''' form's description box, three buttons and save button.
    ''' </summary>
    Private Sub form_btn_Click(sender As Object, e As EventArgs) Handles form_btn.Click
        If from_warehouse.Text = "" Then
            MsgBox("Pls select Warehouse")
            from_warehouse.Focus()
        Else
            inventory_management.project = 2
            Project_items.customer_label.Visible = True
            Project_items.customer_label.Text = customercombo.Text

            Project_items.Label4.Visible = True
            Project_items.descrtxt.Visible = False
            Project_items.Button1.Visible = False
            Project_items.Button2.Visible = False
            Project_items.Button3.Visible = False
            Project_items.save_btn.Visible = False
            Project_items.MdiParent = inventory_management
            Project_items.Show()
        End If
    End Sub

    Private Sub customercombo_GotFocus(sender As Object, e As EventArgs) Handles customercombo.GotFocus

    End Sub

    Private Sub old_bill_btn_Click(sender As Object, e As EventArgs) Handles old_bill_btn.Click

    End Sub
End Class
