' Maintains item modifiers (a name, a price and an active flag) in the Item_modifier_master table,
' limited to the current company and branch. On load the form reads the session values, sets the
' save button from the user's permission, works out the next id, fills the grid and styles the
' controls. Every statement comes in two SQL forms: bracket-quoted names when default_Db_server
' equals selected_Db_server, and double-quoted names with extra *_id columns otherwise. The
' id_number field links grid clicks, saving and clearing. Values reach the database through obj's
' shared command parameters, which parameters() loads before obj.execon runs.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Npgsql
Imports System.Reflection.Emit
Public Class Item_Modifiers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All queries go through this one instance, and each method reads its result from obj.dt right
    ''' after its own gettable call.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    Dim buttonsClass As New Class_buttons()
    Dim ClassDelete As New ClassDeleteRecords
    ''' <summary>
    ''' Holds either the id of the row loaded from the grid or the number computed by new_code. It
    ''' is empty only briefly inside clear.
    ''' </summary>
    Dim id_number As String = ""
    ''' <summary>
    ''' Set by LoadPermission and checked again by the grid click handler. "modify" and "full
    ''' permission" allow editing, and only "full permission" allows deleting.
    ''' </summary>
    Dim userPermission As String = ""
    ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' If CompanyId is still empty, the session values are reloaded first. The filter text itself
    ''' is built by Class_db_selection, not from this form's fields.
    ''' </summary>
    Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Make sure we have the required values
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    Private Sub LoadPermission()
        Dim permissionClass As New ClassPermission()
        userPermission = permissionClass.GetPermission("Category Master")
        ' A permission value other than the four listed leaves savebtn in whatever state the
        ' designer gave it.
        Select Case (userPermission)
            Case "deny", "read"
                savebtn.Enabled = False
            Case "modify", "full permission"
                savebtn.Enabled = True
                Return
        End Select
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")

        ClassThemeManager.StyleGrid(records_Gridview)

        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub
    ''' <summary>
    ''' Session data must load before the permission check and the queries. Styling runs last, after
    ''' the grid has its data source and button columns.
    ''' </summary>
    Private Sub Item_Modifiers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        LoadPermission()
        new_code()
        datafetch()
        themes()
    End Sub
    'Automatic Code Generation
    Private Sub new_code()
        Dim QueryString As String
        If default_Db_server = selected_Db_server Then
            ' Casting to INT compares ids as numbers, so "10" ranks above "9".
            QueryString = "SELECT MAX(CAST(id AS INT)) FROM [Item_modifier_master] WHERE " & GetCompanyBranchFilter("")
        Else
            QueryString = "SELECT MAX(CAST(id AS INT)) FROM ""Item_modifier_master"" WHERE " & GetCompanyBranchFilter("")
        End If
        obj.gettable(QueryString)
        ' MAX returns one NULL row when no ids match the filter, which falls through to 1. For
        ' example, ids 3 and 7 give a max of 7, so id_number becomes 8.
        If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) AndAlso obj.dt.Rows(0)(0).ToString() <> "" Then
            id_number = CInt(obj.dt.Rows(0)(0)) + 1
        Else
            id_number = 1
        End If

    End Sub
    Private Sub datafetch()
        Dim QueryString As String
        If default_Db_server = selected_Db_server Then
            QueryString = "SELECT [Id], [modifier_name], [price], [status] FROM [Item_modifier_master] WHERE " & GetCompanyBranchFilter("")
        Else
            ' The quoted aliases fix the column names' case so the grid lookups by "Id",
            ' "modifier_name", "price" and "status" find them.
            QueryString = "SELECT id AS ""Id"", modifier_name AS ""modifier_name"", price AS ""price"", status AS ""status"" FROM ""Item_modifier_master"" WHERE " & GetCompanyBranchFilter("")
        End If
        ' Drops parameters left over from a save before the plain select runs.
        obj.cmd.Parameters.Clear()
        obj.gettable(QueryString)
        If obj.dt.Rows.Count > 0 Then
            With records_Gridview
                ' Clear existing data
                .DataSource = Nothing

                ' Configure grid properties
                .AutoGenerateColumns = True

                ' Set data source
                .DataSource = obj.dt

                ' Format columns based on language
                If .Columns.Contains("modifier_name") Then
                    .Columns("modifier_name").HeaderText = If(language = "AR", "اسم المعدل", "Modifier Name")
                    .Columns("modifier_name").Width = 180
                End If

                If .Columns.Contains("price") Then
                    .Columns("price").HeaderText = If(language = "AR", "السعر", "Price")
                    .Columns("price").Width = 100
                End If

                If .Columns.Contains("status") Then
                    .Columns("status").HeaderText = If(language = "AR", "الحالة", "Status")
                    .Columns("status").Width = 80
                End If
            End With
            ' The click handler acts on grid columns named "btn" and "delBtn".
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            ' Clear grid if no data
            records_Gridview.DataSource = Nothing
        End If
    End Sub
    Private Sub parameters()
        Dim status As Integer = If(statuscheckbox.Checked, 1, 0)
        Dim price As Decimal = 0
        ' If the text does not parse, TryParse sets price to 0, so an empty box or "abc" saves a
        ' price of 0.
        Decimal.TryParse(pricetxt.Text, price)

        obj.cmd.Parameters.Clear()
        ' All parameters are added for every statement, even those the UPDATE never references
        ' (@company, @branch, @date).
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        obj.cmd.Parameters.AddWithValue("@modifier_name", Modifier_name_txt.Text)
        obj.cmd.Parameters.AddWithValue("@price", price)
        ' @username carries the user id, not the display name.
        obj.cmd.Parameters.AddWithValue("@username", UserId)
        obj.cmd.Parameters.AddWithValue("@editeddate", FormatDbDateTime(DateTime.Now))
        obj.cmd.Parameters.AddWithValue("@date", FormatDbDateTime(DateTime.Now))
        obj.cmd.Parameters.AddWithValue("@status", status)
    End Sub
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Only a completely empty name is rejected; a name made of spaces passes.
            If (Modifier_name_txt.Text = "") Then
                MessageBox.Show("Modifier Name Missing..!!")
                Modifier_name_txt.Focus()
                Exit Sub
            End If

            ' Loaded before the existence check, and the later execon relies on these same
            ' parameters.
            parameters()

            ' Check if record exists
            Dim QueryString As String
            If default_Db_server = selected_Db_server Then
                QueryString = "SELECT id FROM [Item_modifier_master] WHERE id='" & id_number.ToString & "' AND " & GetCompanyBranchFilter("")
            Else
                QueryString = "SELECT id FROM ""Item_modifier_master"" WHERE id='" & id_number.ToString & "' AND " & GetCompanyBranchFilter("")
            End If
            obj.gettable(QueryString)

            ' A row is found after a grid edit, so that id is updated. After new_code, id_number
            ' is one past the current max, so normally no row exists and the insert path runs.
            If obj.dt.Rows.Count > 0 Then
                ' Update existing record
                If MsgBox(updateMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    If default_Db_server = selected_Db_server Then
                        QueryString = "UPDATE [Item_modifier_master] SET [modifier_name] = @modifier_name, [price] = @price, [username] = @username, [editeddate] = @editeddate, [status] = @status WHERE [id]='" & id_number.ToString & "' AND " & GetCompanyBranchFilter("")

                    Else
                        ' In this form the same @username value is also written to username_id.
                        QueryString = "UPDATE ""Item_modifier_master"" SET modifier_name = @modifier_name, price = @price, username = @username, username_id = @username, editeddate = @editeddate, status = @status WHERE id='" & id_number.ToString & "' AND " & GetCompanyBranchFilter("")

                    End If
                    obj.execon(QueryString)
                    clear()
                End If
            Else
                ' Insert new record
                If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    If default_Db_server = selected_Db_server Then
                        ' The insert omits id, so id_number is only used for the existence check
                        ' and is never stored.
                        QueryString = "INSERT INTO [Item_modifier_master] ([company], [branch], [modifier_name], [price], [username], [editeddate], [date], [status]) VALUES (@company, @branch, @modifier_name, @price, @username, @editeddate, @date, @status)"

                    Else
                        ' company_name_id and branch_name_id reuse the @company and @branch
                        ' values.
                        QueryString = "INSERT INTO ""Item_modifier_master"" (company, branch, company_name_id, branch_name_id, modifier_name, price, username, username_id, editeddate, date, status) VALUES (@company, @branch, @company, @branch, @modifier_name, @price, @username, @username, @editeddate, @date, @status)"

                    End If
                    obj.execon(QueryString)
                    clear()
                End If
            End If
            ' Runs even when the user cancels the prompt. If an exception occurs earlier, the
            ' catch skips it and the grid is not refreshed.
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub clear()
        ' Resets the inputs, including the status checkbox, which goes back to checked. new_code
        ' then computes a fresh id, so the next save inserts.
        id_number = ""
        Modifier_name_txt.Text = ""
        pricetxt.Text = ""
        statuscheckbox.Checked = True
        new_code()
        Modifier_name_txt.Focus()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                If userPermission = "modify" Or userPermission = "full permission" Then
                    Try
                        ' Both grid query forms expose the id under the column name "Id", which
                        ' this lookup depends on.
                        id_number = records_Gridview.Rows(e.RowIndex).Cells("Id").Value.ToString()
                        getData()
                    Catch ex As Exception
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    MessageBox.Show(EditNotAllowdMessage)
                End If

            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                ' Deleting requires exactly "full permission"; "modify" is not enough.
                If userPermission <> "full permission" Then
                    MessageBox.Show(DeleteNotAllowdMessage)
                    Return
                End If
                Try
                    Dim deleteId As String = records_Gridview.Rows(e.RowIndex).Cells("Id").Value.ToString()
                    If MsgBox(DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                        Dim query As String
                        If default_Db_server = selected_Db_server Then
                            query = "DELETE FROM [Item_modifier_master] WHERE id='" & deleteId & "' AND " & GetCompanyBranchFilter("")
                        Else
                            query = "DELETE FROM ""Item_modifier_master"" WHERE id='" & deleteId & "' AND " & GetCompanyBranchFilter("")
                        End If
                        obj.execon(query)
                        ' Clearing afterwards stops a deleted id from staying in id_number, where
                        ' a later save would otherwise look it up.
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
        ' The text boxes are emptied first, so a lookup that finds no row leaves the inputs blank.
        ClearTextBoxes(Me)
        Dim query As String
        If default_Db_server = selected_Db_server Then
            query = "SELECT [id], [modifier_name], [price], [status] FROM [Item_modifier_master] WHERE id='" & id_number & "' AND " & GetCompanyBranchFilter("")
        Else
            query = "SELECT id, modifier_name, price, status FROM ""Item_modifier_master"" WHERE id='" & id_number & "' AND " & GetCompanyBranchFilter("")
        End If
        obj.gettable(query)

        If obj.dt.Rows.Count > 0 Then
            Modifier_name_txt.Text = obj.dt.Rows(0)("modifier_name").ToString()
            pricetxt.Text = obj.dt.Rows(0)("price").ToString()
            ' The box is checked only when the status text is exactly "1"; any other value
            ' unchecks it.
            statuscheckbox.Checked = If(obj.dt.Rows(0)("status").ToString() = "1", True, False)
        Else
            ' When the id no longer exists, it is replaced with a new number, so the next save
            ' inserts a new row.
            new_code()
        End If
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub Item_Modifiers_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub
End Class
