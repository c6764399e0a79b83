''' <summary>
''' Maintains warehouse records scoped to the current company and branch, using the shared Class1
''' instance in obj for every query and command. The Load handler reads the user's permission for
''' this screen and disables the save and delete buttons to match, then sets the UI culture and
''' input language from the main form's status label. Typing an id in idtxt and pressing Enter
''' either loads that warehouse or proposes the next free id. Choosing an id in ComboBox1 loads its
''' record, and save and delete act on that ComboBox1 text. Saving an existing id deletes the row
''' and inserts it again, and deleting a warehouse moves references in other tables to warehouse 1.
''' </summary>
Public Class werehouse
    ''' <summary>
    ''' Shared by every handler: each gettable call replaces the table that later lines read through
    ''' obj.dt, and save reuses obj.cmd, so it clears earlier parameters before adding its own.
    ''' </summary>
    Dim obj As New Class1
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form

    ''' <summary>
    ''' Set in the Load handler, but the queries take company and branch from GetCompanyBranchFilter
    ''' and Class_sharedData, not from these two fields.
    ''' </summary>
    Private CompanyId As String
    Private BranchId As String


    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' The result is appended after "and" or "where" in each query here, so it has to be a complete
    ''' SQL condition on its own.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Resets only the five detail boxes; idtxt and ComboBox1 keep their text, which is why callers
    ''' blank ComboBox1 themselves.
    ''' </summary>
    Sub clear()
        Try
            warehouseENtxt.Text = ""
            warehouseARtxt.Text = ""

            locationtxt.Text = ""
            teltxt.Text = ""
            mobtxt.Text = ""

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            If ComboBox1.Text = "" Then
                MessageBox.Show("Warehouse Id Missing..!!")
                idtxt.Focus()
                Exit Sub
            End If
            ' Because of And, a save goes ahead when at least one of the two names is filled; it
            ' is refused only when both are empty.
            If warehouseENtxt.Text = "" And warehouseARtxt.Text = "" Then
                MessageBox.Show("warehouse Name Missing..!!")
                warehouseENtxt.Focus()
                Exit Sub
            End If
            ' An existing id in this company and branch turns the save into a replace, done as a
            ' delete followed by an insert.
            obj.gettable("SELECT id FROM [warehouse_master] WHERE id='" & ComboBox1.Text & "' and " & GetCompanyBranchFilter() & " ")
            If obj.dt.Rows.Count > 0 Then

                If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' Removing the old row first leaves one row for this id and scope after save
                    ' inserts, not two. Cancel leaves the stored row untouched.
                    obj.execon("delete warehouse_master WHERE id='" & ComboBox1.Text & "' and " & GetCompanyBranchFilter() & " ")
                    save()
                    clear()
                    ComboBox1.Text = ""
                    Me.ActiveControl = ComboBox1
                End If

            Else
                If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    save()
                    clear()
                    ComboBox1.Text = ""
                    Me.ActiveControl = ComboBox1
                End If


            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the insert from the form and always writes status 1. A missing name is filled from
    ''' the other language, so a row never stores an empty name when one was given: English "Main"
    ''' with Arabic blank stores "Main" in both columns.
    ''' </summary>
    Sub save()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", ComboBox1.Text)
            If warehouseENtxt.Text <> "" Then
                obj.cmd.Parameters.AddWithValue("@warehouseEN", warehouseENtxt.Text)
            Else

                obj.cmd.Parameters.AddWithValue("@warehouseEN", warehouseARtxt.Text)
            End If
            If warehouseARtxt.Text <> "" Then
                obj.cmd.Parameters.AddWithValue("@warehouseAR", warehouseARtxt.Text)
            Else

                obj.cmd.Parameters.AddWithValue("@warehouseAR", warehouseENtxt.Text)
            End If

            obj.cmd.Parameters.AddWithValue("@location", locationtxt.Text)
            obj.cmd.Parameters.AddWithValue("@telno", teltxt.Text)
            obj.cmd.Parameters.AddWithValue("@mobile", mobtxt.Text)
            obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
            obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
            ' The reads by index 1 to 5 depend on the column order id, English name, Arabic name,
            ' location, phone, mobile.
            obj.execon("insert into [warehouse_master] ([id], [warehouseEN], [warehouseAR], [location], [telno], [mobilno], [status], [company], [branch]) values (@id,@warehouseEN,@warehouseAR,@location,@telno,@mobile,1,@company,@branch)")
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Applies the culture and input language again on close, chosen by the same "AR" status-label
    ''' test that Load uses.
    ''' </summary>
    Private Sub werehouse_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            languageAR()
        Else
            languageEN()

        End If
    End Sub
    Private Sub werehouse_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            UserId = Class_sharedData.UserId
            username = Class_sharedData.Username
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id

            ' The user name comes from the main form's status label, with single quotes doubled so
            ' they stay inside the string literal. Only the first matching row is used.
            obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= N'" & inventory_management.ToolStripStatusLabel3.Text.Replace("'", "''") & "' and a.[screen_name]='warehouse_master'")
            If obj.dt.Rows.Count > 0 Then
                ' "deny" and "read" disable both buttons, "modify" disables delete only, and "full
                ' permission", any other value or no row leaves the buttons as the designer set
                ' them.
                If obj.dt.Rows(0)(0).ToString = "deny" Then
                    savebtn.Enabled = False
                    deletebtn.Enabled = False
                ElseIf obj.dt.Rows(0)(0).ToString = "read" Then
                    savebtn.Enabled = False
                    deletebtn.Enabled = False
                ElseIf obj.dt.Rows(0)(0).ToString = "modify" Then

                    deletebtn.Enabled = False
                ElseIf obj.dt.Rows(0)(0).ToString = "full permission" Then

                End If
            Else


            End If
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                languageAR()
            Else
                languageEN()

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Sub languageEN()
        Try

            ' languageEN takes the first installed input language and languageAR takes the second.
            ' When fewer layouts are installed the index throws, and the Catch shows the message
            ' box.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")

            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Sub languageAR()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")

            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub clearlbtn_Click(sender As Object, e As EventArgs) Handles clearlbtn.Click
        clear()
    End Sub
    Private Sub idtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles idtxt.KeyPress
        Try
            ' Only Enter is handled; other keys type normally.
            If Asc(e.KeyChar) = Keys.Enter Then

                If idtxt.Text = "" Then

                    obj.gettable("SELECT MAX(id) FROM warehouse_master where " & GetCompanyBranchFilter() & " ")
                    ' MAX(id) comes back as text and VB converts it for the addition, so "7"
                    ' becomes 8. clear() runs after this and does not touch idtxt, so the proposed
                    ' id stays.
                    idtxt.Text = obj.dt.Rows(0)(0).ToString + 1
                    clear()
                    warehouseENtxt.Focus()
                Else

                    ' Clearing the parameters and the detail boxes first means a failed lookup
                    ' does not leave data from an earlier record on screen.
                    obj.cmd.Parameters.Clear()
                    clear()

                    obj.gettable("SELECT * FROM [warehouse_master] WHERE ID='" & idtxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter() & " ")
                    If obj.dt.Rows.Count > 0 Then
                        warehouseENtxt.Text = obj.dt.Rows(0)(1).ToString
                        warehouseARtxt.Text = obj.dt.Rows(0)(2).ToString
                        locationtxt.Text = obj.dt.Rows(0)(3).ToString
                        teltxt.Text = obj.dt.Rows(0)(4).ToString
                        mobtxt.Text = obj.dt.Rows(0)(5).ToString

                    Else

                        ' An id that is not found is replaced by the next free id, the same as
                        ' pressing Enter on an empty box.
                        obj.gettable("SELECT MAX(id) FROM warehouse_master where " & GetCompanyBranchFilter() & " ")
                        idtxt.Text = obj.dt.Rows(0)(0).ToString + 1
                        clear()
                        warehouseENtxt.Focus()
                    End If

                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub idtxt_TextChanged(sender As Object, e As EventArgs) Handles idtxt.TextChanged

    End Sub
    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try
            ' Warehouse "1" is the target of every reassignment below, so it cannot be deleted.
            If ComboBox1.Text = "1" Then
                MessageBox.Show("Primary Warehouse can't delete..!!")
                Exit Sub

            End If
            obj.gettable("SELECT id FROM [warehouse_master] WHERE id='" & ComboBox1.Text & "' and " & GetCompanyBranchFilter() & " ")
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(inventory_management.del_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' After the master row is gone, each execon call points rows that used this
                    ' warehouse at warehouse 1. In Warehouse_stock only the To_warehouse column is
                    ' updated.
                    obj.execon("delete warehouse_master WHERE id='" & ComboBox1.Text & "' and " & GetCompanyBranchFilter() & " ")
                    obj.execon("update purchase_transaction set warehouse = 1 where [warehouse]=  '" & ComboBox1.Text & "'")
                    obj.execon("update purchase_transaction_return set warehouse = 1 where [warehouse]=  '" & ComboBox1.Text & "'")
                    obj.execon("update Product_master set warehouse = 1 where [warehouse]=  '" & ComboBox1.Text & "'")
                    obj.execon("update Sales_transaction set warehouse = 1 where [warehouse]=  '" & ComboBox1.Text & "'")
                    obj.execon("update Sales_transaction_return set warehouse = 1 where [warehouse]=  '" & ComboBox1.Text & "'")
                    obj.execon("update Stock_Maintanance set warehouse = 1 where [warehouse]=  '" & ComboBox1.Text & "'")
                    obj.execon("update opening_stock set warehouse = 1 where [warehouse]=  '" & ComboBox1.Text & "'")
                    obj.execon("update Sales_late_billing_transaction set warehouse = 1 where [warehouse]=  '" & ComboBox1.Text & "'")
                    obj.execon("update Warehouse_stock set To_warehouse = 1 where [To_warehouse]=  '" & ComboBox1.Text & "'")
                    clear()
                    ComboBox1.Text = ""
                    Me.ActiveControl = ComboBox1
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub warehouseENtxt_TextChanged(sender As Object, e As EventArgs) Handles warehouseENtxt.TextChanged

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Runs on each selection change: the boxes are cleared, then filled from the first matching
    ''' row. With no match they stay blank. Unlike the other handlers there is no Try, so a query
    ''' error goes to the caller.
    ''' </summary>
    Private Sub ComboBox1_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedValueChanged
        clear()
        obj.gettable("SELECT * FROM [warehouse_master] WHERE ID='" & ComboBox1.Text & "' and " & GetCompanyBranchFilter() & " ")
        If obj.dt.Rows.Count > 0 Then
            warehouseENtxt.Text = obj.dt.Rows(0)(1).ToString
            warehouseARtxt.Text = obj.dt.Rows(0)(2).ToString
            locationtxt.Text = obj.dt.Rows(0)(3).ToString
            teltxt.Text = obj.dt.Rows(0)(4).ToString
            mobtxt.Text = obj.dt.Rows(0)(5).ToString
        End If
    End Sub
End Class
