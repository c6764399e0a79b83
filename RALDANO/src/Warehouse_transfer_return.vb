' Records stock returns as rows of Warehouse_stock_return, one row per item line under a
' transaction number. The user picks a customer, a branch or a source warehouse. Pressing Enter on
' a barcode or product name sums that item's Warehouse_stock quantity under the first filled
' choice, and the quantity box then adds the item to DataGridView1 only within that sum. Saving
' writes every grid line, after first deleting an existing transaction with the same number once
' the user confirms. Every query goes through the single obj helper, whose cmd parameters and dt
' result are shared by all methods, so results must be read before the next query runs and
' parameters must be rebuilt for each command. Load applies permissions and fills the combos, then
' calls clear, which assigns the next transaction number.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class Warehouse_transfer_return
    ''' <summary>
    ''' Shared data helper for the whole form: every method binds its parameters on obj.cmd and
    ''' reads the last query's rows from obj.dt.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Form-level counter used by save's row loop; editing and history_btn_Click declare their own
    ''' local p, which hides this one.
    ''' </summary>
    Dim p As New Integer
    ''' <summary>
    ''' Holds the current row's product name in the active language while editing fills the grid.
    ''' </summary>
    Dim product As String
    ''' <summary>
    ''' reciept_ptrtxt is read from Computer_settings at load and used by reportshow when printing;
    ''' bill carries the transaction number typed in the edit panel to editing.
    ''' </summary>
    Dim reciept_ptrtxt, bill As String
    ''' <summary>
    ''' Set by save's Catch and read by savebtn_Click, which keeps the grid when an insert failed.
    ''' </summary>
    Dim save_failed As Boolean
    ''' <summary>
    ''' The ids are kept as text and persist between events; a lookup with no match stores 0 (or 1
    ''' in some places), and a branch that is not taken leaves the value from an earlier event in
    ''' place.
    ''' </summary>
    Dim warehouse_id, branch_id, customer_id As String
    ''' <summary>
    ''' On Enter, an empty barcode moves focus to the quantity box. Otherwise it resolves the id of
    ''' the first filled choice (customer, then branch, then source warehouse) and sums stock for
    ''' the barcode under customer, falling back to branch and then to warehouse when a query
    ''' returns no rows.
    ''' </summary>
    Private Sub Barcodetxt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Barcodetxt.KeyPress
        Try
            ' Character code 13 is the carriage return sent by the Enter key.
            If Asc(e.KeyChar) = 13 Then
                If Barcodetxt.Text = "" Then
                    ActiveControl = qtytxt
                    qtytxt.Text = ""
                Else
                    If customercombo.Text <> "" Then


                        ' The status label's "AR" text selects the Arabic name columns; any other
                        ' text uses the English ones.
                        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                            gettable_params("SELECT Customer_id  FROM [customer_master] WHERE  [customer_name_ar]= @p0", customercombo.Text)
                        Else
                            gettable_params("SELECT Customer_id  FROM [customer_master] WHERE  [customer_name_EN]= @p0", customercombo.Text)
                        End If
                        If obj.dt.Rows.Count > 0 Then
                            customer_id = obj.dt.Rows(0)(0).ToString()
                        Else
                            ' Assigning the number 0 to the String field stores "0", so the later
                            ' stock query filters on a customer id of "0".
                            customer_id = 0
                        End If
                    ElseIf branch_comp.Text <> "" Then
                        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                            gettable_params("select  id from [branch_master] where branch_name_ar =@p0 ", branch_comp.Text)
                        Else
                            gettable_params("select  id from [branch_master] where branch_name_en =@p0 ", branch_comp.Text)
                        End If
                        If obj.dt.Rows.Count > 0 Then
                            branch_id = obj.dt.Rows(0)(0).ToString()
                        Else
                            branch_id = 0
                        End If
                    ElseIf from_warehouse.Text <> "" Then
                        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                            gettable_params("select  id from [warehouse_master] where warehouseAR =@p0 ", from_warehouse.Text)
                        Else
                            gettable_params("select  id from [warehouse_master] where warehouseEN =@p0 ", from_warehouse.Text)
                        End If
                        If obj.dt.Rows.Count > 0 Then
                            warehouse_id = obj.dt.Rows(0)(0).ToString()
                        Else
                            warehouse_id = 0
                        End If

                    End If
                    ' Sums Qty over every Warehouse_stock row for this barcode and customer,
                    ' grouped by barcode, both names and UM. For example, rows of 5 and -2 for one
                    ' barcode and unit give 3. A barcode stocked in two units yields two rows, and
                    ' only the first is used below. If(customer_id, "") sends an empty string
                    ' while customer_id is Nothing, as it is after clear.
                    gettable_params("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where a.barcode = @p0 and  Customer =@p1 group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]", Barcodetxt.Text, If(customer_id, ""))

                    ' An empty Then keeps the customer result; only a zero-row result moves on to
                    ' the branch filter.
                    If obj.dt.Rows.Count > 0 Then

                    Else

                        ' Branch fallback. branch_id may still hold a value resolved in an earlier
                        ' event, because this handler only resolves the first filled choice.
                        gettable_params("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where  a.barcode = @p0 and  To_branch =@p1 group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]", Barcodetxt.Text, If(branch_id, ""))

                        If obj.dt.Rows.Count > 0 Then

                        Else

                            gettable_params("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where  a.barcode = @p0 and  To_warehouse =@p1 group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]", Barcodetxt.Text, If(warehouse_id, ""))

                        End If
                    End If

                    ' Columns are read by position: 0 barcode, 1 English name, 2 Arabic name, 3
                    ' UM, 4 summed quantity. available_txt1 becomes the limit that qtytxt_KeyPress
                    ' checks.
                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.Clear()
                        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                            descrtxt.Text = obj.dt.Rows(0)(2).ToString()
                        Else
                            descrtxt.Text = obj.dt.Rows(0)(1).ToString()
                        End If
                        umcombo.Text = obj.dt.Rows(0)(3).ToString()
                        available_txt1.Text = obj.dt.Rows(0)(4).ToString()

                        qtytxt.Focus()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub gettable_params(ByVal query As String, ByVal ParamArray values() As Object)
        obj.cmd.Parameters.Clear()
        For i As Integer = 0 To values.Length - 1
            obj.cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        obj.gettable(query)
    End Sub

    Private Sub Barcodetxt_TextChanged(sender As Object, e As EventArgs) Handles Barcodetxt.TextChanged

    End Sub

    Private Sub savebtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles savebtn.Click
        ' Reset before each attempt, so a failure on an earlier click does not stop clear from
        ' running after a good save.
        save_failed = False
        Call save1()
        ' clear() runs even when save1 stops early (missing number, no items or Cancel), so the
        ' item grid is emptied in those cases too. It is skipped when an insert fails, so the
        ' grid can be saved again.
        If Not save_failed Then Call clear()
    End Sub

    ''' <summary>
    ''' Validates the form, then chooses between replacing an existing transaction and numbering a
    ''' new one. Only a confirmed choice reaches save.
    ''' </summary>
    Sub save1()
        Try
            If Trxnotxt.Text = "" Then
                MessageBox.Show("Transaction No Missing..!!")
                Trxnotxt.Focus()

                Exit Sub
            ElseIf item_count.Text = "" Then
                MessageBox.Show("There are no Items")
                Exit Sub
            End If
            ' Whether this number already exists decides between the replace path and the
            ' new-number path.
            gettable_params("SELECT [Transaction_no] FROM [Warehouse_stock_return] WHERE Transaction_no=@p0", Trxnotxt.Text)
            If obj.dt.Rows.Count > 0 Then
                ' Cancel leaves the stored rows untouched.
                If (MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@Trxnotxt", Trxnotxt.Text)
                    ' The delete and save's inserts share one transaction, which save commits or
                    ' rolls back when an insert fails.
                    obj.cmd.Transaction = obj.getconn().BeginTransaction()
                    ' The old lines are removed before save inserts the grid's lines, so a saved
                    ' transaction is replaced as a whole rather than merged.
                    obj.execon("delete [Warehouse_stock_return] WHERE Transaction_no=@Trxnotxt")
                Else
                    Exit Sub
                End If

                Call save()
            Else
                ' For a new transaction the typed number is discarded and replaced by MAX + 1.
                ' When the table is empty, MAX is NULL, whose text equals DBNull's text, and
                ' numbering starts at 1.
                obj.gettable("SELECT MAX([Transaction_no]) FROM Warehouse_stock_return")
                If obj.dt.Rows(0)(0).ToString = System.DBNull.Value.ToString Then
                    Trxnotxt.Text = 1
                Else

                    Trxnotxt.Text = ""
                    ' Visual Basic converts the text to a number before adding; for example, a
                    ' maximum of "41" gives 42.
                    Trxnotxt.Text = obj.dt.Rows(0)(0).ToString + 1
                End If

                ' The confirmation comes after the new number is shown, so Cancel leaves that
                ' number in Trxnotxt.
                If (MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
                    Call save()
                Else
                    Exit Sub
                End If

            End If

        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' For each grid row with a barcode, it resolves the source and destination warehouse, branch,
    ''' customer and user ids and inserts one return line. The lookups sit inside the loop, so they
    ''' run again for each row. Any failed insert raises an error; the Catch marks save_failed and
    ''' rolls the work back.
    ''' </summary>
    Sub save()
        Try
            obj.cmd.Parameters.Clear()
            Dim warehouse_id_from, warehouse_id_to As String
            ' Uses the form-level p.
            For p = 0 To DataGridView1.RowCount - 1
                ' A cell with no value compares equal to "" in Visual Basic, so rows without a
                ' barcode are skipped.
                If DataGridView1.Item(0, p).Value <> "" Then
                    obj.cmd.Parameters.Clear()
                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        gettable_params("select  id from [warehouse_master] where warehouseAR =@p0 ", from_warehouse.Text)
                    Else
                        gettable_params("select  id from [warehouse_master] where warehouseEN =@p0 ", from_warehouse.Text)
                    End If
                    If obj.dt.Rows.Count > 0 Then
                        warehouse_id_from = obj.dt.Rows(0)(0).ToString()
                    Else
                        ' Fallbacks differ by field: a missing source warehouse is stored as an
                        ' empty string, a missing destination as 1, and a missing branch or
                        ' customer as 0.
                        warehouse_id_from = ""
                    End If

                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        gettable_params("select  id from [warehouse_master] where warehouseAR =@p0 ", to_warehouse.Text)
                    Else
                        gettable_params("select  id from [warehouse_master] where warehouseEN =@p0 ", to_warehouse.Text)
                    End If
                    If obj.dt.Rows.Count > 0 Then
                        warehouse_id_to = obj.dt.Rows(0)(0).ToString()
                    Else
                        warehouse_id_to = 1
                    End If

                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        gettable_params("select  id from [branch_master] where branch_name_ar = @p0 ", branch_comp.Text)
                    Else
                        gettable_params("select  id from [branch_master] where branch_name_en = @p0 ", branch_comp.Text)
                    End If
                    If obj.dt.Rows.Count > 0 Then
                        branch_id = obj.dt.Rows(0)(0).ToString()
                    Else
                        branch_id = 0
                    End If

                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        gettable_params("SELECT Customer_id  FROM [customer_master] WHERE  [customer_name_AR]= @p0", customercombo.Text)
                    Else
                        gettable_params("SELECT Customer_id  FROM [customer_master] WHERE  [customer_name_EN]= @p0", customercombo.Text)
                    End If
                    If obj.dt.Rows.Count > 0 Then
                        customer_id = obj.dt.Rows(0)(0).ToString()
                    Else
                        customer_id = 0
                    End If
                    ' The insert's parameters are added only after all the lookups, because each
                    ' gettable_params call clears the collection.
                    obj.cmd.Parameters.AddWithValue("@Trxnotxt", Trxnotxt.Text)
                    obj.cmd.Parameters.AddWithValue("@refernotxt", refernotxt.Text)
                    obj.cmd.Parameters.AddWithValue("@from_warehouse", warehouse_id_from)
                    obj.cmd.Parameters.AddWithValue("@branch", branch_id)
                    obj.cmd.Parameters.AddWithValue("@customer", customer_id)
                    obj.cmd.Parameters.AddWithValue("@to_warehouse", warehouse_id_to)
                    obj.cmd.Parameters.AddWithValue("@date", entrydate.Value)
                    obj.cmd.Parameters.AddWithValue("@username", inventory_management.ToolStripStatusLabel3.Text)
                    ' This lookup runs with the insert's parameters already bound; its text uses
                    ' only @username.
                    obj.gettable("select  userID from [user_master] where Username =@username ")
                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.AddWithValue("@user", obj.dt.Rows(0)(0).ToString())
                    End If
                    obj.cmd.Parameters.AddWithValue("@received_by", Received_by_comp.Text)
                    ' Grid columns are 0 barcode, 1 description, 2 batch, 3 UM and 4 quantity, the
                    ' order in which qtytxt_KeyPress and editing add rows.
                    obj.cmd.Parameters.AddWithValue("@um", DataGridView1.Item(3, p).Value)
                    obj.cmd.Parameters.AddWithValue("@barcode", CStr(DataGridView1.Item(0, p).Value))
                    obj.cmd.Parameters.AddWithValue("@batch_no", CStr(DataGridView1.Item(2, p).Value))
                    obj.cmd.Parameters.AddWithValue("@qty", CStr(DataGridView1.Item(4, p).Value))
                    ' With no column list, the VALUES order must match the table's column order:
                    ' transaction, barcode, batch, date, UM, qty, reference, source warehouse,
                    ' branch, customer, destination warehouse, user, status, received by. Every
                    ' line is written with status 'Open'.
                    Dim res As String = obj.execon("insert into [Warehouse_stock_return] values (@Trxnotxt,@barcode,@batch_no,@date,@um,@qty,@refernotxt,@from_warehouse,@branch,@customer,@to_warehouse,@user,'Open',@received_by)")
                    ' execon returns the error text instead of throwing.
                    If Not IsNumeric(res) Then Throw New Exception(res)
                End If

            Next
            ' Commit runs only after every row has been inserted.
            obj.CommitTransaction()
        Catch ex As Exception
            ' Tells savebtn_Click to keep the grid so the same lines can be saved again.
            save_failed = True
            obj.RollbackTransaction()
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, it checks the barcode, description and quantity. It then either adds the quantity
    ''' to a grid row with the same barcode and batch, or adds a new row. Either way, the result
    ''' must not exceed the available quantity.
    ''' </summary>
    Private Sub qtytxt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtytxt.KeyPress
        Dim alreadyInGrid As Boolean = False
        Dim total_qty As Integer
        If Asc(e.KeyChar) = 13 Then
            ' Quantities above 99999 are blanked, so they fail the empty-quantity check below.
            If Val(qtytxt.Text) > 99999 Then qtytxt.Text = ""
            If Barcodetxt.Text = "" Then
                MessageBox.Show("Unit barCode Missing..!!")

                Barcodetxt.Focus()
                Exit Sub
            ElseIf descrtxt.Text = "" Then
                MessageBox.Show("Description Missing..!!")


                descrtxt.Focus()
                Exit Sub
            ElseIf qtytxt.Text = "" Then
                MsgBox("Please fill Qty", MsgBoxStyle.Information, "Error")


                qtytxt.Focus()

                Exit Sub
            Else
                For Each dr As DataGridViewRow In DataGridView1.Rows
                    ' A match needs both the barcode and the batch number; the same barcode with
                    ' another batch becomes a separate row.
                    If dr.Cells(0).Value = Barcodetxt.Text And dr.Cells(2).Value = Batchnocombo.Text Then
                        alreadyInGrid = True
                        ' Example: the row holds 3, the user types 4 and 10 is available, so the
                        ' total of 7 fits and the row becomes 7. With 6 available, the message
                        ' shows and the row keeps 3.
                        total_qty = Val(dr.Cells(4).Value) + Val(qtytxt.Text)
                        If Val(total_qty) <= Val(available_txt1.Text) Then
                            dr.Cells(4).Value = Val(dr.Cells(4).Value) + Val(qtytxt.Text)
                        Else
                            MsgBox("Stock Not Available", MsgBoxStyle.Information, "Error")
                        End If
                    End If
                Next

                ' Once a match was found, the inputs are cleared and the handler ends whether the
                ' merge succeeded or was refused, so no second row is made for that barcode and
                ' batch.
                If DataGridView1.Rows.Count > 0 Then
                    If alreadyInGrid = True Then
                        Barcodetxt.Text = ""
                        descrtxt.Text = ""
                        Batchnocombo.Text = ""
                        qtytxt.Text = ""
                        available_txt1.Text = ""
                        Barcodetxt.Focus()
                        Exit Sub
                    End If
                End If

                ' Val of an empty available box is 0, so when no stock lookup has filled it, any
                ' positive quantity is refused.
                If Val(qtytxt.Text) <= Val(available_txt1.Text) Then
                    DataGridView1.Rows.Add(Barcodetxt.Text, descrtxt.Text, Batchnocombo.Text, umcombo.Text, qtytxt.Text)

                    Barcodetxt.Text = ""
                    descrtxt.Text = ""
                    Batchnocombo.Text = ""
                    qtytxt.Text = ""
                    available_txt1.Text = ""
                    Barcodetxt.Focus()
                    ' Keeps item_count equal to the grid's row count, which save1 requires to be
                    ' non-empty.
                    item_count.Text = DataGridView1.RowCount
                Else
                    MsgBox("Stock Not Available", MsgBoxStyle.Information, "Error")
                    Exit Sub
                End If

            End If
        End If
    End Sub

    Private Sub qtytxt_TextChanged(sender As Object, e As EventArgs) Handles qtytxt.TextChanged

    End Sub

    Private Sub exitbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resolves customer, branch and source warehouse ids every time, then loads the items in stock
    ''' under the first filled choice as descrtxt's list. When none is filled, the list is left as
    ''' it was. A missing warehouse falls back to 1 in this Arabic path but to 0 in the English
    ''' path.
    ''' </summary>
    Private Sub descrtxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles descrtxt.GotFocus
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            gettable_params("SELECT Customer_id  FROM [customer_master] WHERE  [customer_name_AR]= @p0", customercombo.Text)
            If obj.dt.Rows.Count > 0 Then
                customer_id = obj.dt.Rows(0)(0).ToString()
            Else
                customer_id = 0
            End If

            gettable_params("SELECT id  FROM [branch_master] WHERE  [branch_name_ar]= @p0", branch_comp.Text)
            If obj.dt.Rows.Count > 0 Then
                branch_id = obj.dt.Rows(0)(0).ToString()
            Else
                branch_id = 0
            End If
            gettable_params("select  id from [warehouse_master] where warehouseAR =@p0 ", from_warehouse.Text)
            If obj.dt.Rows.Count > 0 Then
                warehouse_id = obj.dt.Rows(0)(0).ToString()
            Else
                warehouse_id = 1
            End If

            If customercombo.Text <> "" Then
                ' The summed stock rows become the list's source, and the display column picks the
                ' name language.
                obj.gettable("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where Customer ='" & customer_id & "' group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]")
            ElseIf branch_comp.Text <> "" Then
                obj.gettable("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where To_branch ='" & branch_id & "' group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]")
            ElseIf from_warehouse.Text <> "" Then
                obj.gettable("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where To_warehouse ='" & warehouse_id & "' group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]")
            Else
                Exit Sub
            End If

            descrtxt.DataSource = obj.dt
            descrtxt.DisplayMember = "product_name_AR"
            descrtxt.ValueMember = "product_name_AR"
            ' Index -1 leaves nothing selected, so the box does not start on the first product.
            descrtxt.SelectedIndex = -1
        Else


            gettable_params("SELECT Customer_id  FROM [customer_master] WHERE  [customer_name_EN]= @p0", customercombo.Text)
            If obj.dt.Rows.Count > 0 Then
                customer_id = obj.dt.Rows(0)(0).ToString()
            Else
                customer_id = 0
            End If

            gettable_params("SELECT id  FROM [branch_master] WHERE  [branch_name_en]= @p0", branch_comp.Text)
            If obj.dt.Rows.Count > 0 Then
                branch_id = obj.dt.Rows(0)(0).ToString()
            Else
                branch_id = 0
            End If
            gettable_params("select  id from [warehouse_master] where warehouseEN =@p0 ", from_warehouse.Text)
            If obj.dt.Rows.Count > 0 Then
                warehouse_id = obj.dt.Rows(0)(0).ToString()
            Else
                warehouse_id = 0
            End If
            If customercombo.Text <> "" Then
                obj.gettable("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where Customer ='" & customer_id & "' group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]")
            ElseIf branch_comp.Text <> "" Then
                obj.gettable("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where To_branch ='" & branch_id & "' group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]")
            ElseIf from_warehouse.Text <> "" Then
                obj.gettable("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where To_warehouse ='" & warehouse_id & "' group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]")
            Else
                Exit Sub
            End If

            descrtxt.DataSource = obj.dt
            descrtxt.DisplayMember = "product_name_EN"
            descrtxt.ValueMember = "product_name_EN"
            descrtxt.SelectedIndex = -1

        End If
    End Sub

    ''' <summary>
    ''' Mirrors Barcodetxt_KeyPress but matches on the product name in the active language, then
    ''' fills in the barcode, unit and available quantity. The same customer, branch, warehouse
    ''' fallback order applies.
    ''' </summary>
    Private Sub descrtxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles descrtxt.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If descrtxt.Text = "" Then
                    ActiveControl = qtytxt
                    qtytxt.Text = ""
                Else
                    If customercombo.Text <> "" Then


                        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                            gettable_params("SELECT Customer_id  FROM [customer_master] WHERE  [customer_name_ar]= @p0", customercombo.Text)
                        Else
                            gettable_params("SELECT Customer_id  FROM [customer_master] WHERE  [customer_name_EN]= @p0", customercombo.Text)
                        End If
                        If obj.dt.Rows.Count > 0 Then
                            customer_id = obj.dt.Rows(0)(0).ToString()
                        Else
                            customer_id = 0
                        End If
                    ElseIf branch_comp.Text <> "" Then
                        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                            gettable_params("select  id from [branch_master] where branch_name_ar =@p0 ", branch_comp.Text)
                        Else
                            gettable_params("select  id from [branch_master] where branch_name_en =@p0 ", branch_comp.Text)
                        End If
                        If obj.dt.Rows.Count > 0 Then
                            branch_id = obj.dt.Rows(0)(0).ToString()
                        Else
                            branch_id = 0
                        End If
                    ElseIf from_warehouse.Text <> "" Then
                        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                            gettable_params("select  id from [warehouse_master] where warehouseAR =@p0 ", from_warehouse.Text)
                        Else
                            gettable_params("select  id from [warehouse_master] where warehouseEN =@p0 ", from_warehouse.Text)
                        End If
                        If obj.dt.Rows.Count > 0 Then
                            warehouse_id = obj.dt.Rows(0)(0).ToString()
                        Else
                            warehouse_id = 0
                        End If

                    End If
                    ' The name column is chosen by language here, unlike the barcode handler,
                    ' where only the display column depends on it.
                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        gettable_params("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where  B.product_name_ar = @p0 and  Customer =@p1 group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]", descrtxt.Text, If(customer_id, ""))

                        If obj.dt.Rows.Count > 0 Then

                        Else

                            gettable_params("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where  B.product_name_ar = @p0 and  To_branch =@p1 group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]", descrtxt.Text, If(branch_id, ""))

                            If obj.dt.Rows.Count > 0 Then

                            Else

                                gettable_params("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where  B.product_name_ar = @p0 and  To_warehouse =@p1 group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]", descrtxt.Text, If(warehouse_id, ""))

                            End If
                        End If
                    Else
                        gettable_params("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where B.product_name_EN = @p0 and  Customer =@p1 group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]", descrtxt.Text, If(customer_id, ""))

                        If obj.dt.Rows.Count > 0 Then

                        Else

                            gettable_params("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where  B.product_name_EN = @p0 and  To_branch =@p1 group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]", descrtxt.Text, If(branch_id, ""))

                            If obj.dt.Rows.Count > 0 Then

                            Else

                                gettable_params("SELECT   a.[barcode] ,b.product_name_EN ,b.product_name_AR ,[UM] ,sum([Qty]) FROM [Warehouse_stock]A  inner join product_master B on a.barcode=b.barcode where  B.product_name_EN = @p0 and  To_warehouse =@p1 group by       a.[barcode],b.product_name_EN ,b.product_name_AR    ,[UM]", descrtxt.Text, If(warehouse_id, ""))

                            End If
                        End If

                    End If

                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.Clear()
                        ' Only the first row is used, so a name shared by several barcodes takes
                        ' whichever one the query returns first.
                        Barcodetxt.Text = obj.dt.Rows(0)(0).ToString()
                        umcombo.Text = obj.dt.Rows(0)(3).ToString()
                        available_txt1.Text = obj.dt.Rows(0)(4).ToString()
                        qtytxt.Focus()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub descrtxt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles descrtxt.KeyPress
        ' Changing e.KeyChar in KeyPress replaces the character the combo box receives, so typed
        ' letters arrive in upper case.
        If Char.IsLetter(e.KeyChar) Then e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    Private Sub descrtxt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles descrtxt.SelectedIndexChanged

    End Sub

    Private Sub clearbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearbtn.Click
        Call clear()
    End Sub
    ''' <summary>
    ''' Empties the entry fields, customer id and grid, assigns the next transaction number and
    ''' reloads the user's warehouse and product list. to_warehouse, Received_by_comp and entrydate
    ''' are not reset here.
    ''' </summary>
    Private Sub clear()
        Try
            refernotxt.Text = ""
            item_count.Text = ""

            Barcodetxt.Text = ""
            descrtxt.Text = ""
            Batchnocombo.Text = ""
            qtytxt.Text = ""
            available_txt1.Text = ""

            branch_comp.Text = ""
            customercombo.Text = ""
            ' Nothing makes the lookups' If(customer_id, "") send an empty string. branch_id and
            ' warehouse_id keep their previous values.
            customer_id = Nothing

            DataGridView1.Rows.Clear()


            ' Uses the same MAX + 1 numbering as save1, starting at 1 on an empty table.
            obj.gettable("SELECT MAX([Transaction_no]) FROM Warehouse_stock_return")
            If obj.dt.Rows(0)(0).ToString = System.DBNull.Value.ToString Then
                Trxnotxt.Text = 1
            Else

                Trxnotxt.Text = ""
                Trxnotxt.Text = obj.dt.Rows(0)(0).ToString + 1
            End If
            ' Runs after the fields are cleared, so from_warehouse returns to the user's own
            ' warehouse.
            Call product_master_data()
            ActiveControl = Barcodetxt

        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Finds the warehouse linked to the logged-in user, named by ToolStripStatusLabel3. It shows
    ''' that warehouse in from_warehouse and locks the combo, or unlocks it when the user has none.
    ''' It then lists that warehouse's product names in descrtxt.
    ''' </summary>
    Private Sub product_master_data()
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            ' The outer join with USERID IS NOT NULL keeps the user's row even when no warehouse
            ' matches, leaving the warehouse columns NULL. Rows(0) is read without a count check,
            ' so the username must exist in user_master.
            gettable_params("SELECT b.warehouseAR,b.warehouseEN,b.id  FROM [user_master] A full outer join [warehouse_master] B on A.warehouse =b.ID WHERE USERID IS NOT NULL AND a.username= @p0", inventory_management.ToolStripStatusLabel3.Text)
            from_warehouse.Text = obj.dt.Rows(0)(0).ToString()
            ' A NULL name's text equals DBNull's text, so a user without a warehouse gets an
            ' editable combo.
            If obj.dt.Rows(0)(0).ToString() = System.DBNull.Value.ToString() Then
                from_warehouse.Enabled = True
            Else
                from_warehouse.Enabled = False
            End If
            ' Without a linked warehouse id, warehouse 1 is used for the product list.
            If obj.dt.Rows(0)(2).ToString() = "" Then
                warehouse_id = 1
            Else
                warehouse_id = obj.dt.Rows(0)(2).ToString()
            End If

            ' Grouping by name lists each product name once.
            obj.gettable("SELECT [product_name_AR] FROM [product_master_view_all]  where warehouse ='" & warehouse_id & "' group by [product_name_ar]")

            descrtxt.DataSource = obj.dt
            descrtxt.DisplayMember = "product_name_AR"
            descrtxt.ValueMember = "product_name_AR"
            descrtxt.SelectedIndex = -1
        Else
            gettable_params("SELECT b.warehouseAR,b.warehouseEN,b.id  FROM [user_master] A full outer join [warehouse_master] B on A.warehouse =b.ID WHERE USERID IS NOT NULL AND a.username= @p0", inventory_management.ToolStripStatusLabel3.Text)
            from_warehouse.Text = obj.dt.Rows(0)(1).ToString()
            If obj.dt.Rows(0)(1).ToString() = System.DBNull.Value.ToString() Then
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

    Private Sub Trxnotxt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Trxnotxt.KeyPress

    End Sub

    Private Sub Trxnotxt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Trxnotxt.TextChanged

    End Sub

    ''' <summary>
    ''' After confirmation, deletes every line of the typed transaction. A number with no stored
    ''' lines does nothing and shows no message.
    ''' </summary>
    Private Sub deletebtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletebtn.Click
        Try
            If Trxnotxt.Text = "" Then
                MessageBox.Show("Transaction No Missing..!!")
                Trxnotxt.Focus()

                Exit Sub

            End If
            gettable_params("SELECT [Transaction_no] FROM [Warehouse_stock_return] WHERE Transaction_no=@p0", Trxnotxt.Text)
            If obj.dt.Rows.Count > 0 Then
                If (MsgBox(inventory_management.del_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@Trxnotxt", Trxnotxt.Text)
                    obj.execon("delete [Warehouse_stock_return] WHERE Transaction_no=@Trxnotxt")
                    Call clear()
                    ' Blanks the number clear just assigned, so the field is left empty for the
                    ' next number to be typed.
                    Trxnotxt.Text = ""
                    ActiveControl = Trxnotxt
                Else

                    Exit Sub

                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        ' Removes only the first selected row, after a Yes/No prompt, and keeps item_count equal
        ' to the row count.
        If e.KeyCode = Keys.Delete AndAlso DataGridView1.SelectedRows.Count > 0 Then
            If MsgBox("هل تريد إزالة هذا المنتج", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                item_count.Text = DataGridView1.RowCount
            End If
        End If
    End Sub

    Private Sub branch_comp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles branch_comp.GotFocus

        ' Choosing a branch blanks the source warehouse, and from_warehouse_GotFocus blanks the
        ' branch, so the stock lookups see at most one of the two (unless one was already set
        ' elsewhere).
        from_warehouse.Text = ""

    End Sub

    Private Sub branch_comp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles branch_comp.LostFocus

    End Sub

    Private Sub branch_comp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles branch_comp.SelectedIndexChanged

    End Sub

    Private Sub to_warehouse_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles to_warehouse.GotFocus

    End Sub

    Private Sub to_warehouse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles to_warehouse.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Loads the return report from the reports folder beside the program, applies the logon
    ''' settings and replaces whatever the report form's viewer was showing. It then either prints
    ''' to the receipt printer or exports a PDF. The two checkboxes exclude each other, so at most
    ''' one output happens.
    ''' </summary>
    Public Sub reportshow()
        Try
            Dim rptDoc As ReportDocument
            rptDoc = New ReportDocument

            rptDoc.Load(Application.StartupPath & "\reports\Invoice_EN_A4_Branch_return.rpt")
            ClassCrystalReport.ApplyReportLogon(rptDoc)


            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()

            ' Printer Name 

            If Printcheck.Checked = True Then


                rptDoc.PrintOptions.PrinterName = reciept_ptrtxt
                ' One copy, collated; start and end pages of 0 print every page.
                rptDoc.PrintToPrinter(1, True, 0, 0)
            ElseIf save_pdf_check.Checked = True Then
                Dim CrExportOptions As ExportOptions
                Dim CrDiskFileDestinationOptions As New  _
            DiskFileDestinationOptions()
                Dim CrFormatTypeOptions As New PdfRtfWordFormatOptions()
                CrDiskFileDestinationOptions.DiskFileName = _
                    Application.StartupPath & "\invoice\Meterial-Return -" & Trxnotxt.Text & ".pdf"
                CrExportOptions = rptDoc.ExportOptions
                With CrExportOptions
                    .ExportDestinationType = ExportDestinationType.DiskFile
                    .ExportFormatType = ExportFormatType.PortableDocFormat
                    .DestinationOptions = CrDiskFileDestinationOptions
                    .FormatOptions = CrFormatTypeOptions
                End With
                rptDoc.Export()
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub edit_Click(sender As Object, e As EventArgs) Handles edit.Click
        ' Opens the panel where a saved transaction number is typed; its OK button or Enter key
        ' hands the number to editing.
        Panel3.Visible = True
        Edittxt.Text = ""
        Edittxt.Focus()
    End Sub

    Private Sub Okbtnpanel_Click(sender As Object, e As EventArgs) Handles Okbtnpanel.Click
        bill = Edittxt.Text
        Call editing()
    End Sub

    ''' <summary>
    ''' Loads the lines of transaction bill, fills the header from the first line, adds one grid row
    ''' per line and turns the stored ids back into names in the active language. An unknown number
    ''' shows a message and resets the form through clear.
    ''' </summary>
    Private Sub editing()
        DataGridView1.Rows.Clear()
        obj.cmd.Parameters.Clear()
        ' Columns by position: 0 transaction, 1 barcode, 2 batch, 3 English name, 4 Arabic name, 5
        ' date, 6 UM, 7 qty, 8 reference, 9 source warehouse, 10 destination warehouse, 11 branch,
        ' 12 customer, 13 received by. The inner join drops lines whose barcode is not in
        ' product_master_purchase.
        gettable_params("SELECT A.[Transaction_no],A.[barcode],A.[batch_no],B.product_name_EN,B.product_name_AR ,A.[date],A.[UM],A.[Qty],A.[Reference],[From_warehouse],[To_warehouse],[To_branch],[Customer],[Received_by] FROM [Warehouse_stock_return] A INNER JOIN [product_master_purchase] B ON A.barCODE =B.barCODE  WHERE Transaction_no =@p0", If(bill, ""))

        If obj.dt.Rows.Count > 0 Then
            Trxnotxt.Text = obj.dt.Rows(0)(0).ToString
            refernotxt.Text = obj.dt.Rows(0)(8).ToString
            ' Assigning text to a Date property makes Visual Basic convert it using the current
            ' culture's date format.
            entrydate.Value = obj.dt.Rows(0)(5).ToString
            Dim p As Integer
            Dim warehouse_from, warehouse_to, branch_com, customer_no As String
            ' The header ids come from the first line only; save writes the same header values on
            ' every line, so all lines normally share them.
            warehouse_from = obj.dt.Rows(0)(9).ToString
            warehouse_to = obj.dt.Rows(0)(10).ToString
            branch_com = obj.dt.Rows(0)(11).ToString
            customer_no = obj.dt.Rows(0)(12).ToString
            Received_by_comp.Text = obj.dt.Rows(0)(13).ToString
            For p = 0 To obj.dt.Rows.Count - 1

                If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                    product = obj.dt.Rows(p)(4).ToString
                Else
                    product = obj.dt.Rows(p)(3).ToString
                End If

                ' Adds cells in the grid's column order: barcode, name, batch, UM, quantity.
                DataGridView1.Rows.Add(obj.dt.Rows(p)(1).ToString, product, obj.dt.Rows(p)(2).ToString, obj.dt.Rows(p)(6).ToString, obj.dt.Rows(p)(7).ToString)
            Next
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then

                ' This lookup replaces obj.dt, which is why the ids were copied into locals before
                ' any name lookup.
                obj.gettable("SELECT warehousear  FROM warehouse_master where id='" & warehouse_from & "'")
                If obj.dt.Rows.Count > 0 Then
                    from_warehouse.Text = obj.dt.Rows(0)(0).ToString
                Else
                    from_warehouse.Text = ""
                End If
                obj.gettable("SELECT warehousear  FROM warehouse_master where id='" & warehouse_to & "'")
                If obj.dt.Rows.Count > 0 Then
                    to_warehouse.Text = obj.dt.Rows(0)(0).ToString
                Else
                    to_warehouse.Text = ""
                End If
                obj.gettable("SELECT branch_name_ar    FROM [branch_master] where id='" & branch_com & "'")
                If obj.dt.Rows.Count > 0 Then
                    branch_comp.Text = obj.dt.Rows(0)(0).ToString
                Else
                    branch_comp.Text = ""
                End If
                obj.gettable("SELECT customer_name_AR    FROM [customer_master] where Customer_id='" & customer_no & "'")
                If obj.dt.Rows.Count > 0 Then
                    customercombo.Text = obj.dt.Rows(0)(0).ToString
                Else
                    customercombo.Text = ""
                End If
            Else
                obj.gettable("SELECT warehouseEN  FROM warehouse_master where id='" & warehouse_from & "'")
                If obj.dt.Rows.Count > 0 Then
                    from_warehouse.Text = obj.dt.Rows(0)(0).ToString
                Else
                    from_warehouse.Text = ""
                End If
                obj.gettable("SELECT warehouseEN  FROM warehouse_master where id='" & warehouse_to & "'")
                If obj.dt.Rows.Count > 0 Then
                    to_warehouse.Text = obj.dt.Rows(0)(0).ToString
                Else
                    to_warehouse.Text = ""
                End If
                obj.gettable("SELECT branch_name_en    FROM [branch_master] where id='" & branch_com & "'")
                If obj.dt.Rows.Count > 0 Then
                    branch_comp.Text = obj.dt.Rows(0)(0).ToString
                Else
                    branch_comp.Text = ""
                End If
                obj.gettable("SELECT customer_name_en    FROM [customer_master] where Customer_id='" & customer_no & "'")
                If obj.dt.Rows.Count > 0 Then
                    customercombo.Text = obj.dt.Rows(0)(0).ToString
                Else
                    customercombo.Text = ""
                End If

            End If


            ' Turns off the grid's built-in row deletion; DataGridView1_KeyDown can still remove
            ' rows after its prompt.
            DataGridView1.AllowUserToDeleteRows = False
            item_count.Text = DataGridView1.RowCount
            Panel3.Visible = False
        Else
            MsgBox("Pls enter valid number", MsgBoxStyle.Information, "Error")
            ' Resets the form and assigns a fresh number in place of the rejected one.
            Call clear()
            Barcodetxt.Focus()
        End If
    End Sub

    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        Panel3.Visible = False
    End Sub

    Private Sub Edittxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Edittxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            bill = Edittxt.Text
            Call editing()
        End If
    End Sub

    Private Sub Edittxt_TextChanged(sender As Object, e As EventArgs) Handles Edittxt.TextChanged

    End Sub

    Private Sub Printcheck_CheckedChanged(sender As Object, e As EventArgs) Handles Printcheck.CheckedChanged
        ' Checking one output box unchecks the other; unchecking does not check the other, so both
        ' may be off.
        If Printcheck.Checked = True Then
            save_pdf_check.Checked = False
        End If
    End Sub


    Private Sub save_pdf_check_CheckedChanged(sender As Object, e As EventArgs) Handles save_pdf_check.CheckedChanged
        If save_pdf_check.Checked = True Then
            Printcheck.Checked = False
        End If
    End Sub

    Private Sub from_warehouse_GotFocus(sender As Object, e As EventArgs) Handles from_warehouse.GotFocus
        branch_comp.Text = ""


    End Sub

    Private Sub from_warehouse_LostFocus(sender As Object, e As EventArgs) Handles from_warehouse.LostFocus

    End Sub

    Private Sub from_warehouse_SelectedIndexChanged(sender As Object, e As EventArgs) Handles from_warehouse.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Lists goods_transfer records for the current barcode, newest first, narrowed by branch,
    ''' customer or both, in DataGridView4 on Panel6. The panel is hidden when nothing matches. The
    ''' filters compare against English name columns whatever the active language.
    ''' </summary>
    Private Sub history_btn_Click(sender As Object, e As EventArgs) Handles history_btn.Click
        DataGridView4.Rows.Clear()
        If branch_comp.Text <> "" And customercombo.Text <> "" Then

            gettable_params("SELECT [Transaction_no],[date] ,[From Warehouse EN] ,[To branch EN] ,[customer_name_EN],A.[barcode] ,b.product_name_EN  ,[Qty] FROM [goods_transfer] A inner join product_master_view B on A.barcode =b.barcode  where A.barcode= @p0 and  A.[To branch EN]= @p1 and  A.[customer_name_EN]= @p2 order by date desc", Barcodetxt.Text, branch_comp.Text, customercombo.Text)
        ElseIf branch_comp.Text <> "" Then

            gettable_params("SELECT [Transaction_no],[date] ,[From Warehouse EN] ,[To branch EN] ,[customer_name_EN],A.[barcode] ,b.product_name_EN  ,[Qty] FROM [goods_transfer] A inner join product_master_view B on A.barcode =b.barcode  where A.barcode= @p0 and  A.[To branch EN]= @p1  order by date desc", Barcodetxt.Text, branch_comp.Text)
        ElseIf customercombo.Text <> "" Then

            gettable_params("SELECT [Transaction_no],[date] ,[From Warehouse EN] ,[To branch EN] ,[customer_name_EN],A.[barcode] ,b.product_name_EN  ,[Qty] FROM [goods_transfer] A inner join product_master_view B on A.barcode =b.barcode  where A.barcode= @p0  and  A.[customer_name_EN]= @p1  order by date desc", Barcodetxt.Text, customercombo.Text)
        Else
            gettable_params("SELECT [Transaction_no],[date] ,[From Warehouse EN] ,[To branch EN] ,[customer_name_EN],A.[barcode] ,b.product_name_EN  ,[Qty] FROM [goods_transfer] A inner join product_master_view B on A.barcode =b.barcode  where A.barcode= @p0   order by date desc", Barcodetxt.Text)

        End If


        If obj.dt.Rows.Count > 0 Then
            Panel6.Visible = True
            ' The panel and grid are resized to fixed sizes each time results are shown.
            Panel6.Size = New Size(851, 212)
            DataGridView4.Size = New Size(834, 175)
            DataGridView4.Visible = True
            Dim p As Integer

            For p = 0 To obj.dt.Rows.Count - 1
                DataGridView4.Rows.Add(obj.dt.Rows(p)(0).ToString, obj.dt.Rows(p)(1).ToString, obj.dt.Rows(p)(2).ToString, obj.dt.Rows(p)(3).ToString, obj.dt.Rows(p)(4).ToString, obj.dt.Rows(p)(5).ToString, obj.dt.Rows(p)(6).ToString, obj.dt.Rows(p)(7).ToString)
            Next

        Else
            Panel6.Visible = False
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Panel6.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the unit list, applies the user's permissions, binds the warehouse, branch and
    ''' customer combos in the active language and picks up this computer's receipt printer. It ends
    ''' with clear.
    ''' </summary>
    Private Sub Warehouse_transfer_return_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        obj.gettable("select [Unit_name_EN] FROM [unit_master] ")
        obj.cmd.Parameters.Clear()
        umcombo.DataSource = obj.dt
        umcombo.DisplayMember = "Unit_name_EN"
        umcombo.ValueMember = "Unit_name_EN"
        umcombo.SelectedIndex = -1


        ' The group's permission for the 'goods_transfer' screen decides the controls. "deny"
        ' disables save, delete, the transaction number and the date; "read" does the same but
        ' leaves the number editable; "modify" disables delete and the date. "full permission",
        ' any other text or no row leaves everything enabled.
        gettable_params("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= @p0 and a.[screen_name]='goods_transfer'", inventory_management.ToolStripStatusLabel3.Text)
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
        ActiveControl = Barcodetxt
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then


            ' The source list is ordered by id descending and the destination list by id
            ' ascending.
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


            ' Only branches whose Status is 'Yes' are offered.
            obj.gettable("select branch_name_ar FROM [branch_master] where Status='Yes' order by id asc ")
            branch_comp.DataSource = obj.dt
            branch_comp.DisplayMember = "branch_name_ar"
            branch_comp.ValueMember = "branch_name_ar"
            branch_comp.SelectedIndex = -1


            obj.gettable("select customer_name_AR FROM [customer_master]")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "customer_name_AR"
            customercombo.ValueMember = "customer_name_AR"
            customercombo.SelectedIndex = -1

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

            obj.gettable("select branch_name_en FROM [branch_master] where Status='Yes' order by id asc")
            branch_comp.DataSource = obj.dt
            branch_comp.DisplayMember = "branch_name_en"
            branch_comp.ValueMember = "branch_name_en"
            branch_comp.SelectedIndex = -1

            obj.gettable("select customer_name_EN FROM [customer_master]")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "customer_name_EN"
            customercombo.ValueMember = "customer_name_EN"
            customercombo.SelectedIndex = -1

        End If

        ' Looks up the receipt printer for this machine's name. An empty value unchecks
        ' Printcheck, a value checks it, and no row leaves the checkbox as designed.
        gettable_params("select  reciept_printer from [Computer_settings] where system_name = @p0", SystemInformation.ComputerName)
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString() = "" Then
                Printcheck.Checked = False

            Else
                reciept_ptrtxt = obj.dt.Rows(0)(0).ToString()
                Printcheck.Checked = True
            End If
        Else

        End If

        ' Runs last so the transaction number and product list are set after the combos are bound.
        Call clear()
    End Sub

    Private Sub customercombo_LostFocus(sender As Object, e As EventArgs) Handles customercombo.LostFocus


    End Sub

    Private Sub customercombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles customercombo.SelectedIndexChanged

    End Sub

    Private Sub branch_comp_SizeChanged(sender As Object, e As EventArgs) Handles branch_comp.SizeChanged

    End Sub
End Class
