''' <summary>
''' Edits the rows of table_master, each with a table number, name, capacity, section and status,
''' limited to the current company and branch by GetCompanyBranchFilter. On load the form copies the
''' session values, sets the save button from the user's permission, proposes the next table number
''' and fills the grid. Clicking a grid button either loads a row into the fields by setting
''' id_number, or deletes that row. Save updates the row when id_number matches an existing row and
''' inserts otherwise. Every query shares obj, reusing its command parameters and its dt result
''' table, so the order of calls matters.
''' </summary>
Public Class TableMaster

    ' Class initialize
    Dim obj As New Class1
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords



    ''' <summary>
    ''' Id of the row being edited, or empty when none is loaded. savebtn_Click looks this id up,
    ''' and when no row comes back it inserts a new row.
    ''' </summary>
    Dim id_number As String = ""
    ''' <summary>
    ''' Holds one of the permission strings "deny", "read", "modify" or "full permission". The grid
    ''' click handler checks it again for each edit or delete.
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' Set to True while clear and getData fill the fields programmatically.
    ''' </summary>
    Private isloading As Boolean = False
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Any permission string other than the four handled values leaves savebtn in whatever state
    ''' the designer gave it.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permission As New ClassPermission

        userPermission = permission.GetPermission("Category Master")

        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
            Case "modify", "full permission"
                savebtn.Enabled = True
        End Select
    End Sub

    Private Sub themes()

        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    Private Sub TableMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Session values are copied once at load, so a later change to Class_sharedData is not
        ' seen by this form.
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ' Populate Status combobox
        status_comp.Items.Clear()
        status_comp.Items.Add("Available")
        status_comp.Items.Add("Occupied")
        status_comp.Items.Add("Reserved")
        status_comp.Items.Add("Cleaning")
        ' Index 0 makes "Available" the default status for a new table.
        status_comp.SelectedIndex = 0

        LoadPermission()
        ' new_code runs before datafetch because both fill obj.dt, and the grid stays bound to the
        ' table that datafetch loads last.
        new_code()
        datafetch()
        themes()
    End Sub

    ''' <summary>
    ''' Proposes the next table number as the highest numeric table_no plus one. For example, a
    ''' highest value of 12 gives 13, and a NULL result or no rows gives 1.
    ''' </summary>
    Private Sub new_code()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT MAX(CAST(table_no AS INT)) FROM [table_master] WHERE " & GetCompanyBranchFilter(""))
        End If

        If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) AndAlso obj.dt.Rows(0)(0).ToString() <> "" Then
            tableNoTxt.Text = CInt(obj.dt.Rows(0)(0)) + 1
        Else
            tableNoTxt.Text = 1
        End If
    End Sub

    Private Sub datafetch()
        Dim sql As String = ""

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' Sorting by Id after table_no keeps rows that share a table number in a stable order.
            sql = "SELECT [Id], [table_no], [table_name], [capacity], [section], [status] FROM [table_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [table_no] ASC, [Id] ASC"
        End If

        ' Clears parameters left over from an earlier save before the company and branch values
        ' are added again.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        obj.gettable(sql)
        ' An empty result unbinds the grid rather than binding a table with no rows.
        If obj.dt.Rows.Count > 0 Then
            With records_Gridview
                ' Setting DataSource to Nothing before rebinding makes the grid generate its
                ' columns again, so the header settings below apply to fresh columns.
                .DataSource = Nothing
                .AutoGenerateColumns = True
                .DataSource = obj.dt

                If .Columns.Contains("table_no") Then
                    .Columns("table_no").HeaderText = If(language = "AR", "رقم الطاولة", "Table No")
                    .Columns("table_no").Width = 80
                End If
                If .Columns.Contains("table_name") Then
                    .Columns("table_name").HeaderText = If(language = "AR", "اسم الطاولة", "Table Name")
                    .Columns("table_name").Width = 140
                End If
                If .Columns.Contains("capacity") Then
                    .Columns("capacity").HeaderText = If(language = "AR", "السعة", "Capacity")
                    .Columns("capacity").Width = 80
                End If
                If .Columns.Contains("section") Then
                    .Columns("section").HeaderText = If(language = "AR", "القسم", "Section")
                    .Columns("section").Width = 100
                End If
                If .Columns.Contains("status") Then
                    .Columns("status").HeaderText = If(language = "AR", "الحالة", "Status")
                    .Columns("status").Width = 100
                End If
            End With
            ' The click handler reacts to columns named "btn" and "delBtn" that appear after this
            ' call.
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            records_Gridview.DataSource = Nothing
        End If
    End Sub

    Private Sub parameters()
        Dim cap As Integer = 0
        Integer.TryParse(CapacityTxt.Text, cap)
        Dim tblNo As Integer = 0
        Integer.TryParse(tableNoTxt.Text, tblNo)

        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        obj.cmd.Parameters.AddWithValue("@table_no", tblNo)
        obj.cmd.Parameters.AddWithValue("@table_name", table_name_txt.Text)
        obj.cmd.Parameters.AddWithValue("@capacity", cap)
        obj.cmd.Parameters.AddWithValue("@section", SectionTxt.Text)
        obj.cmd.Parameters.AddWithValue("@username", UserId)
        obj.cmd.Parameters.AddWithValue("@status", status_comp.Text)
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Only the table name is required. The number and capacity fall back to 0 inside
            ' parameters.
            If table_name_txt.Text = "" Then
                MessageBox.Show("Table Name Missing..!!")
                table_name_txt.Focus()
            Else
                ' Parameters are added before the lookup because the same command object later
                ' runs the UPDATE or INSERT that uses them.
                parameters()

                ' Whether this lookup returns a row decides between updating and inserting.
                obj.gettable("SELECT id FROM [table_master] WHERE id='" & id_number.ToString & "' AND " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.execon("UPDATE [table_master] SET [table_no] = @table_no, [table_name] = @table_name, [capacity] = @capacity, [section] = @section, [username] = @username, [editeddate] = GETDATE(), [status] = @status WHERE [id]='" & id_number.ToString & "' AND " & GetCompanyBranchFilter(""))
                        ' Clearing after a write resets id_number, so the next save inserts unless
                        ' another row is loaded.
                        clear()
                    End If
                Else
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.execon("INSERT INTO [table_master] ([company], [branch], [table_no], [table_name], [capacity], [section], [username], [editeddate], [date], [status]) VALUES (@company, @branch, @table_no, @table_name, @capacity, @section, @username, GETDATE(), GETDATE(), @status)")
                        clear()
                    End If
                End If
                ' The grid is refreshed even when the user cancels the confirmation.
                datafetch()
            End If
        Catch ex As Exception
            ' Every exception, whatever its cause, is shown under a connection error title.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the fields and id_number, then proposes a fresh table number for the next insert.
    ''' </summary>
    Private Sub clear()
        isloading = True
        id_number = ""
        tableNoTxt.Text = ""
        table_name_txt.Text = ""
        CapacityTxt.Text = ""
        SectionTxt.Text = ""
        If status_comp.Items.Count > 0 Then status_comp.SelectedIndex = 0
        new_code()
        isloading = False
        tableNoTxt.Focus()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Header clicks arrive with RowIndex -1 and are ignored.
        If e.RowIndex >= 0 Then
            If e.ColumnIndex < 0 Then
                Return
            End If

            ' Editing needs "modify" or "full permission", while deleting needs "full permission"
            ' only.
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                If userPermission = "modify" Or userPermission = "full permission" Then
                    Try
                        id_number = records_Gridview.Rows(e.RowIndex).Cells("Id").Value.ToString()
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
                    Return
                End If
                Try
                    Dim deleteId As String = records_Gridview.Rows(e.RowIndex).Cells("Id").Value.ToString()
                    If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.execon("DELETE FROM [table_master] WHERE id='" & deleteId & "' AND " & GetCompanyBranchFilter(""))
                        ' Calling clear before datafetch ensures that a deleted row which was
                        ' loaded for editing is not left in the fields.
                        clear()
                        datafetch()
                    End If
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub getData()
        isloading = True
        ' Text boxes are emptied first so no value from the previous row remains if a column is
        ' missing.
        Class_clearText.ClearTextBoxes(Me)

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT [id], [table_no], [table_name], [capacity], [section], [status] FROM [table_master] WHERE id='" & id_number & "' AND " & GetCompanyBranchFilter(""))
        End If

        If obj.dt.Rows.Count > 0 Then
            tableNoTxt.Text = obj.dt.Rows(0)("table_no").ToString()
            table_name_txt.Text = obj.dt.Rows(0)("table_name").ToString()
            CapacityTxt.Text = obj.dt.Rows(0)("capacity").ToString()
            SectionTxt.Text = obj.dt.Rows(0)("section").ToString()
            status_comp.Text = obj.dt.Rows(0)("status").ToString()
        Else
            ' When the row is not found, the form falls back to proposing a new table number.
            new_code()
        End If
        isloading = False
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub CapacityTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CapacityTxt.KeyPress
        ' Only digits and control keys such as Backspace reach the capacity box.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tableNoTxt_TextChanged(sender As Object, e As EventArgs) Handles tableNoTxt.TextChanged

    End Sub
End Class
