''' <summary>
''' Manages the company's city list on a form: a grid of cities joined to their states, an editor
''' for one city, and a state picker. Load copies the language and company id from Class_sharedData
''' before anything else, because every query filters on CompanyId and the captions and combo
''' columns depend on language. Clicking a row's edit button stores its ID in id_number and fills
''' the editor. Save then updates that record, or inserts a new one if no record with that ID exists
''' for the company, and reloads the grid. The obj helper is shared by every query, and the code
''' reads obj.dt as the result of the most recent gettable call, so each query's rows must be used
''' before the next query runs.
''' </summary>
Public Class CityMaster
    Private obj As New Class1
    Private buttonsClass As New Class_buttons
    Private ClassDelete As New ClassDeleteRecords
    Private language As String
    Private CompanyId As String
    ''' <summary>
    ''' Holds the ID of the city being edited as text. An empty string means no record is loaded,
    ''' and Save treats that as a new city.
    ''' </summary>
    Private id_number As String = ""

    Private Sub themes()
        ClassThemeManager.StyleGunaButton(save_btn, "primary")
        ClassThemeManager.StyleGunaButton(exit_btn, "exit")

        ' Grid + Form header
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)

    End Sub
    ''' <summary>
    ''' The order matters here: CompanyId and language must be set before state_list and datafetch
    ''' build their queries.
    ''' </summary>
    Private Sub CityMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        themes()
        state_list()
        datafetch()
    End Sub
    ''' <summary>
    ''' The combo's value is the state name, not its ID, in the column that matches the language.
    ''' Save later looks the ID up again by that name.
    ''' </summary>
    Private Sub state_list()
        obj.gettable("SELECT   [stateName] ,[stateName_ar] FROM [stateMaster]  where company  ='" & CompanyId & "'")
        statecomp.DataSource = obj.dt

        If language = "AR" Then
            statecomp.DisplayMember = "stateName_ar"
            statecomp.ValueMember = "stateName_ar"

        Else
            statecomp.DisplayMember = "stateName"
            statecomp.ValueMember = "stateName"

        End If

    End Sub
    ''' <summary>
    ''' Left outer join keeps cities whose state is missing; their state columns come back DBNull
    ''' and show as blank cells.
    ''' </summary>
    Private Sub datafetch()

        obj.gettable("SELECT  a.id,[cityName] ,[cityName_ar]   ,[stateName],[stateName_ar] " &
                             " FROM [cityMaster]A left outer join [stateMaster] B" &
                             " on A.state=b.ID   where A.company= N'" & CompanyId & "'")
        If obj.dt.Rows.Count > 0 Then
            ' Unbinding first stops the grid from briefly showing the previous table before the
            ' new one is bound.
            records_Gridview.DataSource = Nothing
            ' Refresh the DataGridView to avoid old data persisting
            records_Gridview.Refresh()


            records_Gridview.DataSource = obj.dt

            ' Add buttons dynamically

            buttonsClass.add_buttons(records_Gridview)
            ' Move the delete (delBtn) and update (btn) buttons to the last columns
            records_Gridview.Columns("btn").DisplayIndex = records_Gridview.Columns.Count - 2
            records_Gridview.Columns("delBtn").DisplayIndex = records_Gridview.Columns.Count - 1

            buttonsClass.HideColumns(records_Gridview)
            If language = "AR" Then


                If records_Gridview.Columns.Contains("cityName") Then
                    records_Gridview.Columns("cityName").HeaderText = "اسم المدينة (إنجليزي)"
                End If
                If records_Gridview.Columns.Contains("cityName_ar") Then
                    records_Gridview.Columns("cityName_ar").HeaderText = "اسم المدينة (عربي)"
                End If
                If records_Gridview.Columns.Contains("stateName") Then
                    records_Gridview.Columns("stateName").HeaderText = "المنطقة/الولاية (إنجليزي)"
                End If
                If records_Gridview.Columns.Contains("stateName_ar") Then
                    records_Gridview.Columns("stateName_ar").HeaderText = "المنطقة/الولاية (عربي)"
                End If
            Else

                If records_Gridview.Columns.Contains("cityName") Then
                    records_Gridview.Columns("cityName").HeaderText = "City Name (En)"
                End If
                If records_Gridview.Columns.Contains("cityName_ar") Then
                    records_Gridview.Columns("cityName_ar").HeaderText = "City Name (Ar)"
                End If
                If records_Gridview.Columns.Contains("stateName") Then
                    records_Gridview.Columns("stateName").HeaderText = "Province/State (En)"
                End If
                If records_Gridview.Columns.Contains("stateName_ar") Then
                    records_Gridview.Columns("stateName_ar").HeaderText = "Province/State (Ar)"
                End If
            End If
        Else
            ' An empty result unbinds the grid instead of leaving stale rows visible.
            records_Gridview.DataSource = Nothing
        End If

    End Sub
    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click


        Try
            ' Validate the textboxes before saving
            If String.IsNullOrWhiteSpace(statecomp.Text) Then
                MessageBox.Show("State Name Cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                statecomp.Focus()
                Exit Sub
            ElseIf String.IsNullOrWhiteSpace(cityName_txt.Text) Then
                MessageBox.Show("City Name cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cityName_txt.Focus()
                Exit Sub
            ElseIf String.IsNullOrWhiteSpace(cityName_Ar_txt.Text) Then
                MessageBox.Show("City Name Arabic cannot be blank.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cityName_Ar_txt.Focus()
                Exit Sub
            End If

            ' If validation passes, show save confirmation
            If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                Dim state As Object = Nothing

                ' Matches the typed state text against the name column for the current language.
                ' Doubling single quotes keeps a name such as O'Hare from breaking the literal.
                If Class_sharedData.Language = "AR" Then
                    obj.gettable("SELECT [ID] FROM [stateMaster] WHERE [stateName_ar] = N'" & statecomp.Text.Replace("'", "''") & "' and  company  ='" & CompanyId & "'")

                Else
                    obj.gettable("SELECT [ID] FROM [stateMaster] WHERE [stateName] = N'" & statecomp.Text.Replace("'", "''") & "' and  company  ='" & CompanyId & "'")

                End If

                If obj.dt.Rows.Count > 0 Then
                    state = obj.dt.Rows(0)("ID")
                Else
                    ' If no state matches, the city is still saved, with a null state.
                    state = DBNull.Value

                End If

                ' Parameters are added before the existence check so that execon below can use
                ' them for both the update and the insert.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", id_number)
                obj.cmd.Parameters.AddWithValue("@cityName", cityName_txt.Text)
                obj.cmd.Parameters.AddWithValue("@cityName_ar", cityName_Ar_txt.Text)
                obj.cmd.Parameters.AddWithValue("@state", state)
                obj.cmd.Parameters.AddWithValue("@company_id", Class_sharedData.company_id)
                ' Finds out whether id_number names an existing city of this company, which
                ' decides between update and insert.
                obj.gettable("SELECT ID " &
             "FROM cityMaster " &
             "WHERE ID ='" & id_number & "' and  company  ='" & CompanyId & "'")

                ' step 2 : decide
                If obj.dt.Rows.Count > 0 Then

                    obj.execon("UPDATE [cityMaster]
                                    SET [cityName] = @cityName,
                                        [cityName_ar] = @cityName_ar,
                                        [state] = @state
                                    
                                     
                                    WHERE [ID] = @id")
                    Class_clearText.ClearTextBoxes(Me)
                    ' Resetting id_number means the next save is no longer tied to the city that
                    ' was just edited.
                    id_number = ""

                Else
                    ' The insert does not use @id; the new record's ID comes from the table
                    ' itself.
                    obj.execon("insert into [cityMaster]
                                  ( [cityName] ,[cityName_ar] ,[state] ,[company])
                        values (@cityName,@cityName_ar,@state,@company_id)")
                    Class_clearText.ClearTextBoxes(Me)
                End If

                ' Show grid data after saving
                datafetch()

            End If

        Catch ex As Exception
            ' Show error message if any issue occurs
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0 + 0, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the editor from one city selected by id_number. The columns are read by position: 0
    ''' and 1 are the city names, 2 and 3 are the English and Arabic state names.
    ''' </summary>
    Private Sub getData()
        obj.cmd.Parameters.Clear()
        Class_clearText.ClearTextBoxes(Me)

        obj.gettable("
               SELECT  [cityName]  ,[cityName_ar] ,[stateName] ,[stateName_ar] 
                FROM [cityMaster] A left outer join
                [stateMaster]B on A.state=b.id
                 WHERE A.ID='" & id_number & "' and  a.company  ='" & CompanyId & "'
                 ")
        If obj.dt.Rows.Count > 0 Then
            cityName_txt.Text = obj.dt.Rows(0)(0).ToString
            cityName_Ar_txt.Text = obj.dt.Rows(0)(1).ToString

            If Class_sharedData.Language = "AR" Then
                ' A city whose state did not join has DBNull here, so the combo text is cleared
                ' instead of showing "".
                If obj.dt.Rows(0)(3) IsNot Nothing AndAlso Not IsDBNull(obj.dt.Rows(0)(3)) Then
                    statecomp.Text = obj.dt.Rows(0)(3).ToString()

                Else
                    statecomp.Text = Nothing
                End If

            Else


                If obj.dt.Rows(0)(2) IsNot Nothing AndAlso Not IsDBNull(obj.dt.Rows(0)(2)) Then
                    statecomp.Text = obj.dt.Rows(0)(2).ToString()

                Else
                    statecomp.Text = Nothing
                End If

            End If

        End If

    End Sub


    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' A negative index means the header row or header column was clicked; those clicks are
        ' ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

            ' Check if the clicked column is the update button
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then

                Try
                    ' CInt of the cell value is stored as text. For example, ID 42 becomes "42",
                    ' and that value is used later in getData and Save.
                    id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("ID").Value)

                    getData()

                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                ' Check if the clicked column is the delete button
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                ' Perform actions for the delBtn
                Try
                    ' Deletes by table name and ID through ClassDelete, then reloads the grid so
                    ' the removed row disappears.
                    Dim delete_id As String = CInt(records_Gridview.Rows(e.RowIndex).Cells("ID").Value)
                    Dim tableName As String = "cityMaster"
                    ClassDelete.DelData(tableName, delete_id)

                    Me.datafetch()
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            End If
        End If
    End Sub


End Class
