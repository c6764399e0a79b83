''' <summary>
''' Maintains the current company's account groups: it lists them in a grid, loads one into the edit
''' fields, and saves the fields as a new row or as an update. On load the form copies the session
''' values, applies the permission, fills both combos and fills the grid. A grid click sets
''' id_number and getData fills the fields. save_btn_Click turns the combo names back into Ids and
''' writes the row, then datafetch refreshes the grid and clears id_number. Every query writes into
''' the same obj.dt, so each result is read before the next query, and a Language of "AR" switches
''' every lookup and display to the Arabic columns.
''' </summary>
Public Class accountGroupForm

    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords
    ''' <summary>
    ''' Holds the Id of the group loaded for editing, or "" when the form is in new-record mode. A
    ''' grid click sets it, datafetch clears it, and save_btn_Click uses it to choose between UPDATE
    ''' and INSERT.
    ''' </summary>
    Dim id_number As String = ""
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Stores the permission text from LoadPermission so the grid click handler can check it again
    ''' on every edit or delete click.
    ''' </summary>
    Dim userPermission As String = ""
    ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Private Sub themes()
        ClassThemeManager.StyleGunaButton(save_btn, "primary")

        ClassThemeManager.StyleGunaButton(exit_btn, "exit")

        ClassThemeManager.StyleGrid(records_Gridview)

        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub
    ''' <summary>
    ''' Only "deny" and "read" disable saving, and "modify" and "full permission" enable it. Any
    ''' other value leaves save_btn in the state the designer gave it.
    ''' </summary>
    Private Sub LoadPermission()

        Dim permission As New ClassPermission()

        userPermission = permission.GetPermission("Account Group")

        Select Case userPermission

            Case "deny", "read"
                save_btn.Enabled = False


            Case "modify"
                save_btn.Enabled = True


            Case "full permission"
                save_btn.Enabled = True


        End Select

    End Sub
    ''' <summary>
    ''' The session values have to be copied before the other calls, because CompanyId filters every
    ''' query that follows. The combos are filled before the grid is fetched.
    ''' </summary>
    Private Sub accountGroupForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id


        LoadPermission()
        themes()

        natureAndParentGroup_list()
        datafetch()
        ActiveControl = accountGroupName_txt


    End Sub
    ''' <summary>
    ''' Each combo's ValueMember is the same name column as its DisplayMember, so the combo's Text
    ''' is the group name itself. save_btn_Click turns that name back into an Id. The Arabic or
    ''' English column is picked by Language, and SelectedIndex = -1 leaves both combos empty at
    ''' first.
    ''' </summary>
    Private Sub natureAndParentGroup_list()
        obj.gettable("SELECT  [natureOfGroup_name],[natureOfGroup_name_Ar] FROM [nature_of_group] where company  ='" & CompanyId & "' ")
        If Class_sharedData.Language = "AR" Then
            natureofGroup_combo.DataSource = obj.dt
            natureofGroup_combo.DisplayMember = "natureOfGroup_name_Ar"
            natureofGroup_combo.ValueMember = "natureOfGroup_name_Ar"
            natureofGroup_combo.SelectedIndex = -1
        Else
            natureofGroup_combo.DataSource = obj.dt
            natureofGroup_combo.DisplayMember = "natureOfGroup_name"
            natureofGroup_combo.ValueMember = "natureOfGroup_name"
            natureofGroup_combo.SelectedIndex = -1
        End If

        ' The parent list comes from the same account_group table being edited. Groups added or
        ' renamed during this session appear here only when the form is loaded again.
        obj.gettable("SELECT  [account_group_name],[account_group_name_ar] FROM [account_group] where company  ='" & CompanyId & "' ")
        If Class_sharedData.Language = "AR" Then
            parentGroupCombo.DataSource = obj.dt
            parentGroupCombo.DisplayMember = "account_group_name_ar"
            parentGroupCombo.ValueMember = "account_group_name_ar"
            parentGroupCombo.SelectedIndex = -1
        Else
            parentGroupCombo.DataSource = obj.dt
            parentGroupCombo.DisplayMember = "account_group_name"
            parentGroupCombo.ValueMember = "account_group_name"
            parentGroupCombo.SelectedIndex = -1
        End If


    End Sub
    ''' <summary>
    ''' The checks run in order, so only the first empty required field is reported and focused. The
    ''' alias and parent group may be empty.
    ''' </summary>
    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click
        Try
            If natureofGroup_combo.Text = "" Then
                MessageBox.Show("natureofGroup..!!")
                natureofGroup_combo.Focus()
                Exit Sub
            ElseIf accountGroupName_txt.Text = "" Then
                MessageBox.Show("accountGroupName..!!")
                accountGroupName_txt.Focus()
                Exit Sub
            ElseIf accountGroupNameAr_txt.Text = "" Then
                MessageBox.Show("accountGroupNameAr..!!")
                accountGroupNameAr_txt.Focus()
                Exit Sub
            Else

                ' The nature name is looked up in the column that matches the current language.
                ' With a Language of "AR" the combo holds Arabic names, so the lookup uses
                ' natureOfGroup_name_Ar. If several rows share the name, the first one is used.
                Dim nature_of_group
                If Class_sharedData.Language = "AR" Then
                    obj.gettable("SELECT [Id] FROM [nature_of_group] WHERE [natureOfGroup_name_Ar] = N'" & natureofGroup_combo.Text.Replace("'", "''") & "' and  company  ='" & CompanyId & "' ")
                Else
                    obj.gettable("SELECT [Id] FROM [nature_of_group] WHERE [natureOfGroup_name] = N'" & natureofGroup_combo.Text.Replace("'", "''") & "' and company  ='" & CompanyId & "' ")
                End If
                If obj.dt.Rows.Count > 0 Then
                    nature_of_group = obj.dt.Rows(0)("Id")
                Else
                    ' If the name is not found, nothing is saved. A row with a null nature would drop
                    ' out of the grid, because datafetch uses an inner join on nature_of_group.
                    MessageBox.Show("natureofGroup..!!")
                    natureofGroup_combo.Focus()
                    Exit Sub
                End If

                ' An empty or unmatched parent name gives DBNull.Value, which saves the group with
                ' no parent. The LEFT JOIN in datafetch then shows its Parent Group as blank.
                Dim parent_group

                If Class_sharedData.Language = "AR" Then
                    obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name_ar] = N'" & parentGroupCombo.Text.Replace("'", "''") & "' and  company  ='" & CompanyId & "' ")
                Else
                    obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'" & parentGroupCombo.Text.Replace("'", "''") & "' and company  ='" & CompanyId & "' ")
                End If
                If obj.dt.Rows.Count > 0 Then
                    parent_group = obj.dt.Rows(0)("Id")
                    ' Blocks a group from being its own parent while it is being edited. For
                    ' example, if group 7 is loaded, id_number is "7", and choosing group 7 as the
                    ' parent gives an Id of 7, whose ToString equals "7", so the save stops. The
                    ' check is skipped for new records because id_number is "".
                    If id_number <> "" AndAlso parent_group.ToString() = id_number Then
                        MessageBox.Show("parentGroup..!!")
                        parentGroupCombo.Focus()
                        Exit Sub
                    End If
                Else
                    parent_group = DBNull.Value
                End If
                If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then


                    ' The parameters are cleared first so that none from an earlier save stay on
                    ' obj.cmd. The INSERT uses every parameter except @id, and the UPDATE uses
                    ' only @id, the two group references and the three name fields.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", id_number)
                    obj.cmd.Parameters.AddWithValue("@nature_of_group", nature_of_group)
                    obj.cmd.Parameters.AddWithValue("@parent_group", parent_group)
                    obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
                    obj.cmd.Parameters.AddWithValue("@account_group_name", accountGroupName_txt.Text)
                    obj.cmd.Parameters.AddWithValue("@account_group_name_ar", accountGroupNameAr_txt.Text)
                    obj.cmd.Parameters.AddWithValue("@alias", alias_txt.Text)

                    obj.cmd.Parameters.AddWithValue("@recordType", "manually")

                    obj.cmd.Parameters.AddWithValue("@username", Class_sharedData.UserId)
                    ' The INSERT writes the same text timestamp, for example "2024-01-05
                    ' 14:30:00", into both editeddate and date. The UPDATE does not change date,
                    ' editeddate, username or recordType.
                    obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    obj.cmd.Parameters.AddWithValue("@date", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    ' The form updates only when id_number names a row that exists for this
                    ' company. If id_number is "" or the row is gone, it inserts a new row.
                    obj.gettable("SELECT id FROM [account_group] WHERE id='" & id_number & "' and company  ='" & CompanyId & "' ")
                    If obj.dt.Rows.Count > 0 Then
                        obj.execon("UPDATE [account_group]
                                    SET [nature_of_group] = @nature_of_group,
                                        [parent_group] = @parent_group,
                                        [account_group_name] = @account_group_name,
                                        [account_group_name_ar] = @account_group_name_ar,
                                        [alias] = @alias
                                    WHERE [ID] = @id")
                        ' The text boxes are cleared after the write. The combos are handled by
                        ' Class_clearText, and datafetch then clears id_number, so the next save
                        ' counts as new.
                        Class_clearText.ClearTextBoxes(Me)
                    Else

                        obj.execon("insert into [account_group]
                                  ( [company]
                                  ,[account_group_name]
                                  ,[account_group_name_ar]
                                  ,[alias]
                                  ,[parent_group]
                                  ,[nature_of_group]
                                  ,[recordType]
                                  ,[username]
                                  ,[editeddate]
                                  ,[date])
                        values (@company,@account_group_name,@account_group_name_ar,@alias,@parent_group,@nature_of_group,@recordType,@username,@editeddate,@date)")
                        Class_clearText.ClearTextBoxes(Me)
                    End If


                    ' Refreshing the grid also clears id_number, which ends edit mode after each
                    ' save.
                    datafetch()
                End If
            End If

        Catch ex As Exception
            ' Every exception in the save path is reported under a "Connection Error !!" title,
            ' including validation or lookup failures that are not connection errors.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Clearing id_number here means any refresh, whether after a save, a delete or the form load,
    ''' puts the form back into new-record mode. The INNER JOIN keeps only groups whose
    ''' nature_of_group matches a nature row. The headers change with the language, but the Id
    ''' column keeps its name, because the click handler reads the cell called "Id".
    ''' </summary>
    Private Sub datafetch()
        id_number = ""

        If Class_sharedData.Language = "AR" Then
            obj.gettable("
            SELECT 
                A.[Id],
                A.[company],
                A.[account_group_name] [مجموعة الحسابات (En)],
                A.[account_group_name_ar] [مجموعة الحسابات (Ar)],
                A.[alias] [الاسم المستعار],
               
                B.[natureOfGroup_name_Ar][طبيعة اسم المجموعة],
                C.[account_group_name_ar][المجموعة الأم] ,
                A.[recordType]
            FROM 
                [account_group] A 
            INNER JOIN 
                [nature_of_group] B 
                ON A.nature_of_group = B.ID  
            LEFT JOIN 
                [account_group] C 
                ON A.parent_group = C.ID  
             where a.company  ='" & CompanyId & "' ")
        Else
            obj.gettable("
            SELECT 
                A.[Id],
                A.[company],
                A.[account_group_name] [Account Group (En)],
                A.[account_group_name_ar]  [Account Group (Ar)],
                A.[alias] [Alias],
              
                B.[natureOfGroup_name][Nature of Group],    
                C.[account_group_name] [Parent Group],
                A.[recordType] 
               
            FROM 
                [account_group] A 
            INNER JOIN 
                [nature_of_group] B 
                ON A.nature_of_group = B.ID  
            LEFT JOIN 
                [account_group] C 
                ON A.parent_group = C.ID   
           where a.company  ='" & CompanyId & "' ")
        End If
        If obj.dt.Rows.Count > 0 Then
            ' The grid is unbound before it is rebound so that the previous columns and rows are
            ' dropped before the new table and the button columns are attached. The click handler
            ' expects those button columns to be named "btn" and "delBtn".
            records_Gridview.DataSource = Nothing
            records_Gridview.Refresh()
            records_Gridview.DataSource = obj.dt
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            ' With no rows the grid is simply unbound, so no button columns are added.
            records_Gridview.DataSource = Nothing
        End If


    End Sub

    ''' <summary>
    ''' The fields are read by position, not by name, because A and C both return account_group_name
    ''' and account_group_name_ar. The order is 0 = name, 1 = Arabic name, 2 = alias, 3 and 4 =
    ''' nature in English and Arabic, 5 and 6 = parent in English and Arabic. Any change to the
    ''' SELECT list must keep this order.
    ''' </summary>
    Private Sub getData()
        obj.cmd.Parameters.Clear()


        Class_clearText.ClearTextBoxes(Me)


        obj.gettable("
                SELECT 
  
                    A.[account_group_name],
                    A.[account_group_name_ar],
                    A.[alias],
   
                    B.[natureOfGroup_name],    
                    B.[natureOfGroup_name_Ar],
                    C.[account_group_name],   
                    C.[account_group_name_ar] 
                FROM 
                    [account_group] A 
                INNER JOIN 
                    [nature_of_group] B 
                    ON A.nature_of_group = B.ID  
                LEFT JOIN 
                    [account_group] C 
                    ON A.parent_group = C.ID   


                 WHERE A.id='" & id_number & "'
                 and  a.company  ='" & CompanyId & "' ")


        If obj.dt.Rows.Count > 0 Then
            accountGroupName_txt.Text = obj.dt.Rows(0)(0).ToString
            accountGroupNameAr_txt.Text = obj.dt.Rows(0)(1).ToString
            alias_txt.Text = obj.dt.Rows(0)(2).ToString

            If Class_sharedData.Language = "AR" Then
                natureofGroup_combo.Text = obj.dt.Rows(0)(4).ToString
                ' Index 6 is the Arabic parent name from the LEFT JOIN, so it is DBNull when the
                ' group has no parent. In that case the combo is cleared rather than showing an
                ' empty string from DBNull.
                If obj.dt.Rows(0)(6) IsNot Nothing AndAlso Not IsDBNull(obj.dt.Rows(0)(6)) Then
                    parentGroupCombo.Text = obj.dt.Rows(0)(6).ToString
                Else
                    parentGroupCombo.Text = Nothing
                End If


            Else
                natureofGroup_combo.Text = obj.dt.Rows(0)(3).ToString
                ' Index 5 is the English parent name. It is DBNull for top-level groups, and the
                ' same null check applies.
                If obj.dt.Rows(0)(5) IsNot Nothing AndAlso Not IsDBNull(obj.dt.Rows(0)(5)) Then
                    parentGroupCombo.Text = obj.dt.Rows(0)(5).ToString
                Else
                    parentGroupCombo.Text = Nothing
                End If

            End If

        End If

    End Sub
    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A negative RowIndex or ColumnIndex means the click was on a header, so it is ignored.
    ''' Editing needs "modify" or "full permission", but deleting needs "full permission" only.
    ''' </summary>
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then ' First button column to open
                If userPermission = "modify" Or userPermission = "full permission" Then
                    Try
                        ' The cell value is converted with CInt and stored in the String field
                        ' id_number, so an Id of 12 becomes "12". getData and save_btn_Click both
                        ' compare against this text.
                        id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("Id").Value)
                        getData()

                    Catch ex As Exception
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                End If

            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                If userPermission <> "full permission" Then
                    MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                    Exit Sub
                End If

                Try
                    'get data of the row clicked
                    id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("Id").Value)

                    Dim tableName = "account_group"
                    ' After DelData, datafetch reloads the grid and clears id_number. Any fields
                    ' loaded earlier stay on screen, but a later save of them counts as a new
                    ' record.
                    ClassDelete.DelData(tableName, id_number)
                    datafetch()

                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
        End If
    End Sub
End Class
