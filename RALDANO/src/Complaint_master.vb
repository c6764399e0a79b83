' A form for maintaining the complaint_master table of complaint names. The grid lists every row,
' its edit button loads a row's name into the text box, and the save button updates that row or
' inserts a new one with the next numeric id. id_number is the state shared by the grid click,
' getData, new_code and save. Every query result arrives in obj.dt, which the next query replaces,
' so each read of obj.dt must come straight after its own query.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Devices

Public Class Complaint_master
    Dim obj As New Class1
    Private buttonsClass As New Class_buttons
    Private ClassDelete As New ClassDeleteRecords
    Dim language As String
    Dim CompanyId As String
    ''' <summary>
    ''' Holds the id of the record being edited or about to be inserted, and is cleared after each
    ''' successful save.
    ''' </summary>
    Dim id_number As String = ""

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            If complaint_name_txt.Text = "" Then
                MessageBox.Show("Complaint Name Missing..!!")
                complaint_name_txt.Focus()
            Else
                ' A matching row means a record loaded through the grid is being changed;
                ' otherwise a new record is inserted.
                obj.gettable("SELECT id FROM complaint_master WHERE id='" & id_number & "'")
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' obj.cmd is reused across statements, so old parameters are dropped
                        ' before this statement's parameters are added.
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", id_number)
                        obj.cmd.Parameters.AddWithValue("@complaint_name", complaint_name_txt.Text)
                        obj.execon("UPDATE [complaint_master]
                                    SET [complaint_name] = @complaint_name

                                    WHERE [ID] = @id")
                        id_number = ""
                        complaint_name_txt.Text = ""

                        ActiveControl = complaint_name_txt
                    End If
                Else
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' new_code must run before the parameters are added, because it sets
                        ' id_number and overwrites obj.dt.
                        new_code()
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", id_number)
                        obj.cmd.Parameters.AddWithValue("@complaint_name", complaint_name_txt.Text)
                        ' No column list is given, so the values must follow the table's column
                        ' order: id, then complaint_name.
                        obj.execon("insert into complaint_master values (@id,@complaint_name)")
                        id_number = ""
                        complaint_name_txt.Text = ""

                        ActiveControl = complaint_name_txt
                    End If
                End If
                ' Refreshes the grid after either branch, even when the user cancelled the prompt.
                datafetch()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub datafetch()
        If language = "AR" Then
            ' The alias after the column renames the grid header to suit the current language.
            obj.gettable("SELECT  [id],[complaint_name][مشاكل]  FROM [complaint_master] ")
        Else
            obj.gettable("SELECT  [id],[complaint_name][Complaints]  FROM [complaint_master] ")
        End If


        If obj.dt.Rows.Count > 0 Then
            records_Gridview.DataSource = Nothing
            records_Gridview.Refresh()
            records_Gridview.DataSource = obj.dt
            ' The button columns are added only after binding, so they sit beside the data
            ' columns.
            buttonsClass.add_buttons(records_Gridview)

            ' Moves the edit button to second-to-last and delete to last; with id, name, btn and
            ' delBtn, Count is 4, giving positions 2 and 3.
            records_Gridview.Columns("btn").DisplayIndex = records_Gridview.Columns.Count - 2
            records_Gridview.Columns("delBtn").DisplayIndex = records_Gridview.Columns.Count - 1
            ' First, hide all unwanted columns
            buttonsClass.HideColumns(records_Gridview)

        Else
            ' An empty table unbinds the grid so that rows from an earlier fetch are not left on
            ' screen.
            records_Gridview.DataSource = Nothing
        End If
    End Sub

    Private Sub Complaint_master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Language and company are read once at load, so a change takes effect only when the form
        ' is reopened.
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id


        datafetch()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Header clicks report index -1 and are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                Try
                    id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("id").Value)
                    getData()
                Catch ex As Exception

                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                Try
                    ' Deletion runs only when the selected server is the default server; otherwise
                    ' the grid is simply refreshed.
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        Dim deleteId As String = CInt(records_Gridview.Rows(e.RowIndex).Cells("id").Value)

                        If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@id", deleteId)
                            obj.execon("delete complaint_master WHERE id=@id")
                        End If
                    End If
                    datafetch()
                Catch ex As Exception

                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            End If
        End If
    End Sub

    Private Sub getData()
        obj.cmd.Parameters.Clear()
        Class_clearText.ClearTextBoxes(Me)
        obj.cmd.Parameters.Clear()
        ' If the row has gone since the grid was loaded, the form switches to entering a new
        ' record under a fresh id.
        obj.gettable("SELECT  complaint_name  FROM [complaint_master]  WHERE id='" & id_number & "'")
        If obj.dt.Rows.Count > 0 Then
            complaint_name_txt.Text = obj.dt.Rows(0)(0).ToString
        Else
            new_code()
            complaint_name_txt.Text = ""
            complaint_name_txt.Focus()
        End If
    End Sub
    Private Sub new_code()
        ' Casting to INT makes MAX compare numbers, so 10 ranks above 9 rather than below it as
        ' text would.
        obj.gettable("SELECT max(cast(id as INT))  FROM complaint_master")
        ' MAX over an empty table gives NULL, which starts numbering at 1.
        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            id_number = 1
        Else
            ' A maximum of "7" becomes 7 + 1 = 8, stored back in id_number as "8".
            id_number = obj.dt.Rows(0)(0).ToString + 1
        End If
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

End Class
