' Maintains province/state records for the current company. On load it styles the form, fills the
' country list from CountryMaster and shows the company's states in the grid. The grid's edit
' button stores a row's ID in id_number and loads that record into the inputs, and its delete
' button removes the row and reloads the grid. Saving turns the chosen country name back into its
' ID, then updates the row when id_number matches one for this company and inserts otherwise.
' Every query goes through the shared obj, and obj.dt is read right after each gettable call, so
' it holds only the latest result.
Imports Guna.UI.WinForms
Imports MessagingToolkit.Barcode
Imports Microsoft.VisualBasic.ApplicationServices
Public Class StateMaster


    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords
    Dim language As String
    Dim CompanyId As String

    ''' <summary>
    ''' Set by the grid's edit button and cleared after an update; save looks this ID up to choose
    ''' between update and insert.
    ''' </summary>
    Dim id_number As String = ""
    Private Sub themes()
        ClassThemeManager.StyleGunaButton(save_btn, "primary")
        ClassThemeManager.StyleGunaButton(exit_btn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub
    ''' <summary>
    ''' The language and company fields must be filled before the list and grid loads, because both
    ''' read them.
    ''' </summary>
    Private Sub StateMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        Call themes()
        Call country_state_list()
        Call datafetch()
    End Sub
    ''' <summary>
    ''' ValueMember is the name column rather than the ID, so save must map the selected name back
    ''' to an ID with its own lookup.
    ''' </summary>
    Private Sub country_state_list()
        obj.gettable("SELECT  [country],[country_ar] FROM [CountryMaster]")
        countrycomp.DataSource = obj.dt

        If language = "AR" Then
            countrycomp.DisplayMember = "country_ar"
            countrycomp.ValueMember = "country_ar"
        Else
            countrycomp.DisplayMember = "country"
            countrycomp.ValueMember = "country"
        End If
    End Sub

    Private Sub datafetch()

        ' The left outer join keeps states whose country ID has no CountryMaster match, showing
        ' empty country columns; quotes in the company id are doubled before it is placed in the
        ' SQL.
        obj.gettable("SELECT A.ID,[stateName] [Province/State],[stateName_ar] [Province/State (Ar)]  ,b.[country][Country],b.country_ar [Country Ar] FROM [stateMaster] A LEFT OUTER JOIN [CountryMaster] B ON a.country=b.ID WHERE A.company = N'" + Replace(CompanyId, "'", "''") + "'")
        If obj.dt.Rows.Count > 0 Then
            records_Gridview.DataSource = Nothing
            records_Gridview.Refresh()
            records_Gridview.DataSource = obj.dt
            ' The two button columns are moved to the end: with five data columns plus two
            ' buttons, Count is 7, so btn gets index 5 and delBtn gets index 6.
            buttonsClass.add_buttons(records_Gridview)
            records_Gridview.Columns("btn").DisplayIndex = records_Gridview.Columns.Count - 2
            records_Gridview.Columns("delBtn").DisplayIndex = records_Gridview.Columns.Count - 1
            buttonsClass.HideColumns(records_Gridview)

            ' Each header is renamed only if that column exists, so a changed query does not raise
            ' an error here.
            If language = "AR" Then
                ' Initialize the column headers with default text
                If records_Gridview.Columns.Contains("Province/State") Then
                    records_Gridview.Columns("Province/State").HeaderText = "المنطقة/الولاية (إنجليزي)"
                End If
                If records_Gridview.Columns.Contains("Province/State (Ar)") Then
                    records_Gridview.Columns("Province/State (Ar)").HeaderText = "المنطقة/الولاية (عربي)"
                End If
                If records_Gridview.Columns.Contains("Country") Then
                    records_Gridview.Columns("Country").HeaderText = "البلد (إنجليزي)"
                End If
                If records_Gridview.Columns.Contains("Country Ar") Then
                    records_Gridview.Columns("Country Ar").HeaderText = "البلد (عربي)"
                End If
            Else
                If records_Gridview.Columns.Contains("Province/State") Then
                    records_Gridview.Columns("Province/State").HeaderText = "Province/State (En)"
                End If
                If records_Gridview.Columns.Contains("Province/State (Ar)") Then
                    records_Gridview.Columns("Province/State (Ar)").HeaderText = "Province/State (Ar)"
                End If
                If records_Gridview.Columns.Contains("Country") Then
                    records_Gridview.Columns("Country").HeaderText = "Country (En)"
                End If
                If records_Gridview.Columns.Contains("Country Ar") Then
                    records_Gridview.Columns("Country Ar").HeaderText = "Country (Ar)"
                End If
            End If

        Else
            ' Clearing the binding stops rows from a previous load staying visible once the
            ' company has no states.
            records_Gridview.DataSource = Nothing
        End If

    End Sub

    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click
        Try
            ' Only the combo text is checked, so a typed name that is not in the list passes and
            ' is saved with a null country.
            If countrycomp.Text = "" Then
                MessageBox.Show("Select Country..!!")
                countrycomp.Focus()
                Exit Sub
            End If
            If stateName_txt.Text = "" Then
                MessageBox.Show("Enter State Name ..!!")
                stateName_txt.Focus()
                Exit Sub
            End If
            If stateName_ar.Text = "" Then
                MessageBox.Show("Enter State Name Arabic..!!")
                stateName_ar.Focus()
                Exit Sub
            End If


            ' Declared as Object so that DBNull.Value can be passed as the parameter when the
            ' country name is not found.
            Dim CountryId As Object
            ' The lookup column must match the display column chosen in country_state_list, or a
            ' valid selection would find no ID.
            If Class_sharedData.Language = "AR" Then
                obj.gettable("SELECT [ID] FROM [CountryMaster] WHERE [country_ar] = N'" & Replace(countrycomp.Text, "'", "''") & "'")
            Else
                obj.gettable("SELECT [ID] FROM [CountryMaster] WHERE [country] = N'" & Replace(countrycomp.Text, "'", "''") & "'")
            End If
            If obj.dt.Rows.Count > 0 Then
                CountryId = obj.dt.Rows(0)("ID")
            Else
                CountryId = DBNull.Value
            End If

            If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                ' cmd is shared with other queries, so its parameters are cleared first; they stay
                ' attached through the existence check below and are then used by execon.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", id_number)
                obj.cmd.Parameters.AddWithValue("@stateName", stateName_txt.Text)
                obj.cmd.Parameters.AddWithValue("@stateName_ar", stateName_ar.Text)
                ' State code is always stored as an empty string.
                obj.cmd.Parameters.AddWithValue("@stateCode", "")
                obj.cmd.Parameters.AddWithValue("@country", CountryId)
                obj.cmd.Parameters.AddWithValue("@company_id", Class_sharedData.company_id)

                ' The existence check is limited to this company; the UPDATE below then filters on
                ' @id alone and leaves the company column unchanged.
                obj.gettable("SELECT ID FROM stateMaster WHERE ID ='" + Replace(id_number, "'", "''") + "' and  company  ='" + Replace(CompanyId, "'", "''") + "'")
                If obj.dt.Rows.Count > 0 Then
                    obj.execon("UPDATE [stateMaster]
                                    SET [stateName] = @stateName,
                                        [stateName_ar] = @stateName_ar,
                                        [stateCode] = @stateCode,
                                        [country] = @country
                                     
                                    WHERE [ID] = @id")
                    Class_clearText.ClearTextBoxes(Me)
                    ' Resetting the ID makes the next save insert unless another row is picked for
                    ' editing.
                    id_number = ""
                Else
                    obj.execon("insert into [stateMaster]
                                  ( [stateName],[stateName_ar],[stateCode] ,[country] ,[company])
                        values (@stateName,@stateName_ar,@stateCode,@country,@company_id)")
                    Class_clearText.ClearTextBoxes(Me)
                End If

            End If


            ' The grid reloads even when the user cancels the confirmation.
            Call datafetch()
        Catch ex As Exception
            MsgBox($"Error: {ex.Source}: {ex.Message}", , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the inputs for id_number by column position: 0 name, 1 Arabic name, 3 country, 4
    ''' Arabic country.
    ''' </summary>
    Private Sub getData()

        obj.cmd.Parameters.Clear()
        Class_clearText.ClearTextBoxes(Me)

        obj.gettable("
                SELECT  [stateName],[stateName_ar],[stateCode] ,B.[country],B.country_ar  ,
                [company] FROM [stateMaster]A left outer join 
                [CountryMaster]B on A.country=b.ID    
                 WHERE A.ID='" + Replace(id_number, "'", "''") + "' and  a.company  ='" + Replace(CompanyId, "'", "''") + "'
                 ")

        If obj.dt.Rows.Count > 0 Then
            stateName_txt.Text = obj.dt.Rows(0).Item(0).ToString()
            stateName_ar.Text = obj.dt.Rows(0).Item(1).ToString()
            If Class_sharedData.Language = "AR" Then
                ' A state whose country was not matched by the join gives DBNull here, and the
                ' combo text is cleared.
                If obj.dt.Rows(0).Item(4) IsNot Nothing AndAlso Not IsDBNull(obj.dt.Rows(0).Item(4)) Then
                    countrycomp.Text = obj.dt.Rows(0).Item(4).ToString()
                Else
                    countrycomp.Text = Nothing
                End If

            Else
                If obj.dt.Rows(0).Item(3) IsNot Nothing AndAlso Not IsDBNull(obj.dt.Rows(0).Item(3)) Then
                    countrycomp.Text = obj.dt.Rows(0).Item(3).ToString()
                Else
                    countrycomp.Text = Nothing
                End If

            End If
        End If

    End Sub
    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                Try
                    ' The ID is converted with CInt and kept as a string; a value that cannot
                    ' convert raises an error, which is caught and shown.
                    id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("ID").Value)
                    Call getData()
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                Try
                    Dim delete_id As String = CInt(records_Gridview.Rows(e.RowIndex).Cells("ID").Value)

                    Dim table As String = "stateMaster"

                    ' After the delete the grid is rebuilt so that the removed row disappears.
                    ClassDelete.DelData(table, delete_id)
                    datafetch()
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub
End Class
