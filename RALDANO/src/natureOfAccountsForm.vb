' Maintains the nature_of_group records of the current company through one form: a grid lists
' them, its "btn" column loads a row into the text boxes, its "delBtn" column deletes a row, and
' the save button updates or inserts. id_number carries the record being edited from the grid
' click into the save, and CompanyId scopes every query, so the Load handler must fill it before
' the first fetch. All queries share the single obj instance, whose parameter collection and
' result table obj.dt persist between calls, which is why parameters are cleared before each new
' command.
Imports Newtonsoft.Json.Linq
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Security.Claims
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class natureOfAccountsForm
    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons()
    Dim ClassDelete As New ClassDeleteRecords()
    ''' <summary>
    ''' Id of the record loaded for editing; save uses it to choose between update and insert, and
    ''' resets it after an update.
    ''' </summary>
    Dim id_number As String = ""
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String

    ''' <summary>
    ''' Passes through the shared setting unchanged; nothing in this form reads it.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Delegates to the shared helper; the queries in this form build their own company filter from
    ''' CompanyId instead.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click
        Try
            ' Both name fields are required; the description may be left empty.
            If natureOfGroup_name_txt.Text = "" Then
                MessageBox.Show("natureOfGroup_name..!!")
                natureOfGroup_name_txt.Focus()
            ElseIf natureOfGroup_name_ar_txt.Text = "" Then
                MessageBox.Show("natureOfGroup_name_ar..!!")
                natureOfGroup_name_ar_txt.Focus()
            Else
                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    ' This lookup decides the branch below: a matching row for the current company
                    ' means the loaded record still exists and is updated, otherwise a new row is
                    ' inserted.
                    obj.gettable("SELECT id FROM nature_of_group WHERE id='" + id_number + "' and company  ='" + CompanyId + "'")

                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@natureOfGroup_name", natureOfGroup_name_txt.Text)
                        obj.cmd.Parameters.AddWithValue("@natureOfGroup_name_Ar", natureOfGroup_name_ar_txt.Text)
                        obj.cmd.Parameters.AddWithValue("@description", description_txt.Text)
                        ' The three updates run one after another with the same three parameters,
                        ' since the collection is not cleared between execon calls.
                        obj.execon("update nature_of_group set [natureOfGroup_name] = @natureOfGroup_name where [ID]=  '" & id_number & "' and company  ='" + CompanyId + "'")
                        obj.execon("update nature_of_group set [natureOfGroup_name_Ar] = @natureOfGroup_name_Ar where [ID]=  '" & id_number & "' and company  ='" + CompanyId + "'")
                        obj.execon("update nature_of_group set [description] = @description where [ID]=  '" & id_number & "' and company  ='" + CompanyId + "'")


                        Class_clearText.ClearTextBoxes(Me)
                        ' Cleared so the next save, with the boxes now empty, inserts instead of
                        ' overwriting the record just edited.
                        id_number = ""
                    Else
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@natureOfGroup_name", natureOfGroup_name_txt.Text)
                        obj.cmd.Parameters.AddWithValue("@natureOfGroup_name_Ar", natureOfGroup_name_ar_txt.Text)
                        obj.cmd.Parameters.AddWithValue("@description", description_txt.Text)
                        ' Insert takes user and company from Class_sharedData directly; Load
                        ' copied the same company value into CompanyId, so the new row passes this
                        ' form's company filter.
                        obj.cmd.Parameters.AddWithValue("@username", Class_sharedData.UserId)
                        obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
                        obj.cmd.Parameters.AddWithValue("@recordType", "manually")
                        ' Both timestamps are formatted text, for example an afternoon save at
                        ' 14:05:09 stores "...14:05:09" in 24-hour form.
                        obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                        obj.cmd.Parameters.AddWithValue("@date", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                        obj.execon("insert into [nature_of_group]
                                  ( [company]
                                  ,[natureOfGroup_name]
                                  ,[natureOfGroup_name_Ar]
                                  ,[description]
                                  ,[recordType]
                                  ,[username]
                                  ,[editeddate]
                                  ,[date])
                        values (@company,@natureOfGroup_name,@natureOfGroup_name_Ar,@description,@recordType,@username,@editeddate,@date)")

                        Class_clearText.ClearTextBoxes(Me)
                    End If
                End If
                ' Runs after either branch and also after a cancelled confirmation, so the grid
                ' always reflects the table once validation passes.
                datafetch()
            End If

        Catch ex As Exception
            ' Any failure in the lookup or writes lands here; the form keeps its text and
            ' id_number so the user can retry.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try
    End Sub
    Private Sub datafetch()
        ' Only the column aliases differ by language; Id is left unaliased in both queries because
        ' the click handler reads Cells("Id").
        If Class_sharedData.Language = "AR" Then

            obj.gettable("
            SELECT  [Id]
                  ,[company]
                  ,[natureOfGroup_name][طبيعة المجموعة]
                  ,[natureOfGroup_name_Ar][طبيعة المجموعة Ar]
                  ,[description][وصف]
                  ,[recordType]
                 
              FROM [nature_of_group] where company  ='" + CompanyId + "'")
        Else
            obj.gettable("
            SELECT  [Id]
                  ,[company]
                  ,[natureOfGroup_name][Nature Of Group]
                  ,[natureOfGroup_name_Ar][Nature Of Group Ar]
                  ,[description][Description]
                  ,[recordType]
                 
              FROM [nature_of_group]
             where company  ='" + CompanyId + "'")


        End If

        If obj.dt.Rows.Count > 0 Then


            ' Detaching before rebinding makes the grid regenerate its columns from the new table,
            ' after which the helper adds the button columns and hides columns again.
            records_Gridview.DataSource = Nothing
            records_Gridview.Refresh()
            records_Gridview.DataSource = obj.dt
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)

        Else
            ' With no rows the grid is emptied rather than left showing the previous result.
            records_Gridview.DataSource = Nothing
        End If
    End Sub
    Private Sub themes()
        ClassThemeManager.StyleGunaButton(save_btn, "primary")
        ClassThemeManager.StyleGunaButton(exit_btn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub
    Private Sub natureOfAccountsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These assignments must precede datafetch, which filters on CompanyId.
        UserId = Class_sharedData.UserId  ' Accessing the shared User ID
        username = Class_sharedData.Username  ' Accessing the shared Username

        language = Class_sharedData.Language  ' Accessing the shared Language
        MainFormShared = Class_sharedData.MainForm  ' Accessing the shared MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        datafetch()
        themes()
        Me.ActiveControl = natureOfGroup_name_txt        ' Ensure the name textbox gets focus when the form loads

    End Sub
    Private Sub getData()
        obj.cmd.Parameters.Clear()
        ' Clearing first means that if the record has vanished, the boxes stay empty instead of
        ' showing the previous record.
        Class_clearText.ClearTextBoxes(Me)

        obj.gettable("SELECT [natureOfGroup_name]  ,[natureOfGroup_name_Ar]  ,[description] FROM [nature_of_group] WHERE id='" + id_number + "'  and company  ='" + CompanyId + "'")
        If obj.dt.Rows.Count > 0 Then
            ' Cells are read by position, so the order of the SELECT list must match these three
            ' assignments.
            natureOfGroup_name_txt.Text = obj.dt.Rows(0)(0).ToString()
            natureOfGroup_name_ar_txt.Text = obj.dt.Rows(0)(1).ToString()
            description_txt.Text = obj.dt.Rows(0)(2).ToString()

        End If
    End Sub
    ''' <summary>
    ''' Row or column index -1 means a header click, which is ignored.
    ''' </summary>
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Ensure the click is within a valid row and column index
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Check if the clicked column is btn column
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                Try
                    ' CInt rejects a non-numeric Id with an exception caught below; the number is
                    ' then stored back into the string field.
                    id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("Id").Value)

                    ' Display record details in txt
                    getData()


                Catch ex As Exception
                    ' Handle any exceptions that might occur during data retrieval
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


                ' Check if the clicked column is the Delete button column
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                Try
                    ' id_number keeps the record loaded for editing, so a cancelled delete does not
                    ' turn the next save into an update of the clicked row.
                    Dim delete_id As String = CInt(records_Gridview.Rows(e.RowIndex).Cells("Id").Value)

                    Dim tableName As String = "nature_of_group"
                    ' Whatever confirmation or checking happens is left to ClassDelete; the grid
                    ' is reloaded afterwards to drop the removed row.
                    ClassDelete.DelData(tableName, delete_id)
                    datafetch()

                Catch ex As Exception
                    ' Handle any exceptions that might occur during deletion
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub
End Class
