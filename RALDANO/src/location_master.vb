' Windows form for keeping location_master rows, each tying an id to a warehouse, a main location
' and a rack, with a remark and the current company and branch. The id box drives the form:
' leaving it loads an existing row or proposes the next free number, Enter moves focus field by
' field, and the save and delete buttons write through the shared obj. Every query goes through
' obj.cmd, so its parameter list is cleared and refilled before each call, and results are read
' back from obj.dt. Warehouse names are shown and matched in the AR or EN column, chosen by
' inventory_management.ToolStripStatusLabel5.
Imports Npgsql

Public Class location_master
    ''' <summary>
    ''' One helper shared by every handler; because its command and result table are reused, each
    ''' query's parameters must be set and its results read before the next call.
    ''' </summary>
    Dim obj As New Class1
    Private Sub location_master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ActiveControl = location_idtxt
        ' clear fills the combo lists before data_fetch binds the grid, and both run on every
        ' load.
        clear()
        data_fetch()


    End Sub

    ''' <summary>
    ''' Saving checks the fields, refuses a duplicate location and rack pair, then either replaces
    ''' the row with this id or inserts a new one, in both cases only after confirmation. The grid
    ''' is refreshed at the end unless a check exits early.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try

            If location_idtxt.Text = "" Then
                MessageBox.Show("Id Missing..!!")
                location_idtxt.Focus()
                Exit Sub
            End If
            ' Comparing the result with True changes nothing, so this is the plain empty test.
            If warehousecombo.Text = "" = True Then
                MessageBox.Show("Warehouse Name Missing..!!")
                warehousecombo.Focus()
                Exit Sub
            End If
            ' Rejection needs both boxes empty, so a save with a location but no rack, or a rack
            ' but no location, goes on.
            If location_combo.Text = "" = True And rack_combo.Text = "" = True Then
                MessageBox.Show("Rack Name Missing..!!")
                rack_combo.Focus()
                Exit Sub
            End If
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@location", location_combo.Text)
            obj.cmd.Parameters.AddWithValue("@rack", rack_combo.Text)
            obj.cmd.Parameters.AddWithValue("@id", location_idtxt.Text)
            ' This runs before the id lookup, so a save is refused whenever another id already
            ' holds the same location and rack pair.
            obj.gettable("SELECT id FROM [location_master] WHERE main_location=@location AND  Rack=@rack AND id<>@id")
            If obj.dt.Rows.Count > 0 Then
                MsgBox("This Rack Name already exist under this location")

            Else

                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", location_idtxt.Text)
                ' A stored row with this id turns the save into an update, done as a delete
                ' followed by an insert.
                obj.gettable("SELECT id FROM [location_master] WHERE id=@id")
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(inventory_management.save_msg, vbOKCancel) = vbOK Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@warehouse", warehousecombo.Text)
                        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                            obj.gettable("select id FROM [warehouse_master] WHERE warehouseAR= @warehouse")
                        Else
                            obj.gettable("select id FROM [warehouse_master] WHERE warehouseen= @warehouse")
                        End If
                        ' The warehouse text must match a stored name in the active language
                        ' column, because save reads the first row of this same lookup as the
                        ' warehouse id.
                        If obj.dt.Rows.Count = 0 Then
                            MessageBox.Show("Warehouse Name Missing..!!")
                            warehousecombo.Focus()
                            Exit Sub
                        End If
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", location_idtxt.Text)
                        ' The old row is removed first so the insert in save can reuse the same
                        ' id.
                        obj.execon("delete location_master WHERE id=@id")
                        save()
                        clear()
                        location_idtxt.Text = ""
                        Me.ActiveControl = location_idtxt
                    End If

                Else
                    ' New id: save inserts the row directly and looks up the warehouse id itself.
                    If MsgBox(inventory_management.save_msg, vbOKCancel) = vbOK Then
                        save()
                        clear()
                        location_idtxt.Text = ""
                        Me.ActiveControl = location_idtxt
                    End If
                End If

            End If
            data_fetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")


        End Try

    End Sub
    ''' <summary>
    ''' Inserts one row from the form's fields: the warehouse name is turned into its id first, then
    ''' company and branch come from Class_sharedData. Its own handler shows any error, so callers
    ''' go on to clear the form either way.
    ''' </summary>
    Private Sub save()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@warehouse", warehousecombo.Text)

            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then


                obj.gettable("select id FROM [warehouse_master] WHERE warehouseAR= @warehouse")
            Else
                obj.gettable("select id FROM [warehouse_master] WHERE warehouseen= @warehouse")
            End If

            ' Only the first matching warehouse is used when several share a name.
            Dim warehouseId As String = obj.dt.Rows(0)(0).ToString
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", location_idtxt.Text)
            obj.cmd.Parameters.AddWithValue("@warehouseid", warehouseId)

            obj.cmd.Parameters.AddWithValue("@location", location_combo.Text)
            obj.cmd.Parameters.AddWithValue("@rack", rack_combo.Text)
            obj.cmd.Parameters.AddWithValue("@remark", remark_txt.Text)
            obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
            obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
            obj.execon("insert into [location_master] ([id], [warehouse_id], [main_location], [rack], [remark], [company], [branch]) values (@id,@warehouseid,@location,@rack,@remark,@company,@branch)")


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try

    End Sub
    ''' <summary>
    ''' Enter (character 13) moves focus on; the same pattern chains id, warehouse, location, rack,
    ''' remark and the save button.
    ''' </summary>
    Private Sub location_idtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles location_idtxt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            Me.ActiveControl = warehousecombo

        End If
    End Sub
    ''' <summary>
    ''' Empties the fields and reloads the three combo lists. Locations and racks are grouped so
    ''' each distinct stored value appears once, serving as suggestions while new text can still be
    ''' typed, and SelectedIndex -1 leaves each box blank after binding.
    ''' </summary>
    Private Sub clear()
        warehousecombo.Text = ""
        location_combo.Text = ""
        rack_combo.Text = ""
        remark_txt.Text = ""
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            obj.gettable("select warehouseAR FROM [warehouse_master] order by id asc")
            warehousecombo.DataSource = obj.dt
            warehousecombo.DisplayMember = "warehouseAR"
            warehousecombo.ValueMember = "warehousear"
            warehousecombo.SelectedIndex = -1
        Else
            obj.gettable("select warehouseEN FROM [warehouse_master] order by id asc")
            warehousecombo.DataSource = obj.dt
            warehousecombo.DisplayMember = "warehouseEN"
            warehousecombo.ValueMember = "warehouseEN"
            warehousecombo.SelectedIndex = -1
        End If


        obj.gettable("select main_location FROM [location_master] group by main_location order by main_location asc")
        location_combo.DataSource = obj.dt
        location_combo.DisplayMember = "main_location"
        location_combo.ValueMember = "main_location"
        location_combo.SelectedIndex = -1

        obj.gettable("select Rack FROM [location_master] group by rack order by Rack asc")
        rack_combo.DataSource = obj.dt
        rack_combo.DisplayMember = "Rack"
        rack_combo.ValueMember = "Rack"
        rack_combo.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Leaving the id box either loads the matching row or replaces the box with the next free id
    ''' and a blank form.
    ''' </summary>
    Private Sub location_idtxt_LostFocus(sender As Object, e As EventArgs) Handles location_idtxt.LostFocus
        Try

            If location_idtxt.Text = "" Then
                obj.gettable("SELECT MAX(CAST(id AS INT)) FROM location_master")
                ' An empty table gives a null maximum, so numbering starts at 1; otherwise the
                ' text is added to 1 as a number, e.g. a maximum of 7 gives 8. Casting id to
                ' integer makes the maximum numeric, so 10 ranks above 9.
                If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                    location_idtxt.Text = 1
                Else
                    location_idtxt.Text = obj.dt.Rows(0)(0).ToString + 1
                End If
                clear()
                warehousecombo.Focus()

            Else
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", location_idtxt.Text)


                ' The inner join means a row whose warehouse_id has no warehouse_master match is
                ' not found and is handled like an unknown id.
                obj.gettable("SELECT  a.[id] ,[warehouseEN]  ,[warehouseAR]  ,[main_location] ,[Rack] ,[remark] FROM [location_master] A inner join warehouse_master B on a.warehouse_id=b.id  WHERE a.id=@id")
                If obj.dt.Rows.Count > 0 Then

                    If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                        ' Column 2 holds the AR name and column 1 the EN name, following the
                        ' select list order.
                        warehousecombo.Text = obj.dt.Rows(0)(2).ToString

                    Else
                        warehousecombo.Text = obj.dt.Rows(0)(1).ToString
                    End If
                    location_combo.Text = obj.dt.Rows(0)(3).ToString
                    rack_combo.Text = obj.dt.Rows(0)(4).ToString
                    remark_txt.Text = obj.dt.Rows(0)(5).ToString

                Else
                    ' An id with no stored row is not kept: it is overwritten with the next free
                    ' number.
                    obj.gettable("SELECT MAX(CAST(id AS INT)) FROM location_master")
                    If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                        location_idtxt.Text = 1
                    Else
                        location_idtxt.Text = obj.dt.Rows(0)(0).ToString + 1
                    End If
                    clear()
                    warehousecombo.Focus()

                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")


        End Try
    End Sub

    Private Sub location_idtxt_TextChanged(sender As Object, e As EventArgs) Handles location_idtxt.TextChanged

    End Sub

    ''' <summary>
    ''' Blanks the form and proposes the next free id by the same maximum-plus-one rule used when
    ''' the id box loses focus.
    ''' </summary>
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        Me.ActiveControl = location_idtxt
        obj.gettable("SELECT MAX(CAST(id AS INT)) FROM location_master")
        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            location_idtxt.Text = 1
        Else
            location_idtxt.Text = obj.dt.Rows(0)(0).ToString + 1
        End If
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click

        Close()
    End Sub


    Private Sub warehousecombo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles warehousecombo.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            Me.ActiveControl = location_combo

        End If
    End Sub

    Private Sub warehousecombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles warehousecombo.SelectedIndexChanged

    End Sub

    Private Sub location_combo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles location_combo.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            Me.ActiveControl = rack_combo

        End If
    End Sub

    Private Sub location_combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles location_combo.SelectedIndexChanged

    End Sub

    Private Sub rack_combo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles rack_combo.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            Me.ActiveControl = remark_txt

        End If
    End Sub

    Private Sub rack_combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rack_combo.SelectedIndexChanged

    End Sub

    Private Sub remark_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles remark_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            Me.ActiveControl = savebtn

        End If
    End Sub

    Private Sub remark_txt_TextChanged(sender As Object, e As EventArgs) Handles remark_txt.TextChanged

    End Sub
    ''' <summary>
    ''' Rebinds the grid with every location and its warehouse name in the active language; widths
    ''' for the id, warehouse and location columns are set only when rows came back.
    ''' </summary>
    Private Sub data_fetch()

        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            obj.gettable("SELECT  a.[id]   ,[warehouseAR]  ,[main_location] ,[Rack] ,[remark] FROM [location_master] A inner join warehouse_master B on a.warehouse_id=b.id  ")
            ' The grid is always rebound, so an empty result clears what it showed before.
            DataGridView2.DataSource = obj.dt
            If obj.dt.Rows.Count > 0 Then
                With Me.DataGridView2
                    .Columns(0).Width = 50
                    .Columns(1).Width = 150
                    .Columns(2).Width = 75
                End With
            End If
        Else
            obj.gettable("SELECT  a.[id] ,[warehouseEN]  ,[main_location] ,[Rack] ,[remark] FROM [location_master] A inner join warehouse_master B on a.warehouse_id=b.id ")
            DataGridView2.DataSource = obj.dt
            If obj.dt.Rows.Count > 0 Then
                With Me.DataGridView2
                    .Columns(0).Width = 50
                    .Columns(1).Width = 150
                    .Columns(2).Width = 75
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the row for the current id after confirmation, and an id with no stored row does
    ''' nothing. The grid refresh sits outside the Try, so it runs even after an error.
    ''' </summary>
    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", location_idtxt.Text)
            obj.gettable("SELECT ID FROM location_master WHERE ID=@id")
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(inventory_management.del_msg, vbOKCancel) = vbOK Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", location_idtxt.Text)
                    obj.execon("delete location_master WHERE ID=@id")
                    ' The id box keeps its value after the delete, since clear does not touch it.
                    clear()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")


        End Try
        data_fetch()
    End Sub


End Class
