' Maintains modifier groups, where a group is stored as one Item_modifier_group_master row per
' member modifier, and those rows share a group name and a group id. On load the form reads
' session values, applies the "Product Master" permission, fills the modifier picker and the grid
' of existing groups, and styles the controls. The user builds the member list in DataGridView1.
' Save either creates a group under the next free id or rewrites the group picked from
' records_Gridview, which sets original_group_name and original_group_id. clear empties both
' fields to return to new-group mode. Every query has a bracketed form for when the selected
' server equals the default one and a double-quoted form otherwise.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Media
Imports System.Runtime.CompilerServices
Imports Guna.UI2.WinForms.Suite
Imports MessagingToolkit.QRCode.Codec
Imports Newtonsoft.Json
Imports Npgsql
Imports NpgsqlTypes
Imports Org.BouncyCastle.Ocsp


Public Class Item_ModifierGroup
    ''' <summary>
    ''' One instance serves every query on the form, so each result is read right after its gettable
    ''' call and before the next query replaces it.
    ''' </summary>
    Private obj As New Class1

    ' Session Variables
    Dim UserId, username, language As String
    Dim MainFormShared As Form
    Dim CompanyId, BranchId As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Reloads the session values when CompanyId is still empty, then delegates to
    ''' Class_db_selection. getData passes "a" so the condition is qualified for its join.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Session values are read here and again on Load, so values changed after construction but
    ''' before the form is shown are still picked up.
    ''' </summary>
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

    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords
    ''' <summary>
    ''' An empty original_group_name means a new group is being entered. Any other value names the
    ''' group being edited, and upsertMappings and the save duplicate check depend on it.
    ''' </summary>
    Dim original_group_name As String = ""
    ''' <summary>
    ''' Taken from the Id cell of the group picked for editing. Zero makes ResolveExistingGroupId
    ''' look the id up by name instead.
    ''' </summary>
    Dim original_group_id As Integer = 0
    ''' <summary>
    ''' Kept after load because the edit button needs "modify" or "full permission" and the delete
    ''' button needs "full permission".
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' "deny" and "read" disable saving, while "modify" and "full permission" enable it. Any other
    ''' string leaves the button as the designer set it.
    ''' </summary>
    Private Sub LoadPermission()
        Dim classPermission As New ClassPermission()
        userPermission = classPermission.GetPermission("Product Master")

        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
                Exit Sub
            Case "modify", "full permission"
                savebtn.Enabled = True
        End Select
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleGrid(DataGridView1)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' LoadPermission runs before the grids are filled so userPermission is set before any grid
    ''' click. initLocalGrid must run before add_btn or getData add rows, because they address its
    ''' columns by name.
    ''' </summary>
    Private Sub Item_ModifierGroup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        LoadPermission()
        loadModifiers()
        initLocalGrid()
        datafetch()
        themes()
    End Sub

    ''' <summary>
    ''' Lists only modifiers with status 1 for the current company/branch. Index -1 leaves nothing
    ''' selected, which add_btn_Click treats as no choice.
    ''' </summary>
    Private Sub loadModifiers()
        Dim SQuery As String = ""
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            SQuery = "SELECT id, modifier_name FROM [Item_modifier_master] WHERE " & GetCompanyBranchFilter() & " AND status=1"
        Else
            SQuery = "SELECT id, modifier_name FROM ""Item_modifier_master"" WHERE " & GetCompanyBranchFilter() & " AND status=1"
        End If
        obj.gettable(SQuery)
        ModifiersCombo.DataSource = obj.dt
        ModifiersCombo.DisplayMember = "modifier_name"
        ModifiersCombo.ValueMember = "id"
        ModifiersCombo.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Builds the working list of group members by hand. The hidden Id column holds the modifier id
    ''' as text, and upsertMappings converts it with CInt. The Remove column shows "X" on every row
    ''' because UseColumnTextForButtonValue is set.
    ''' </summary>
    Private Sub initLocalGrid()
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("Id", "Id")
        DataGridView1.Columns("Id").Visible = False

        DataGridView1.Columns.Add("ModifierName", If(language = "AR", "اسم المعدل", "Modifier Name"))
        DataGridView1.Columns("ModifierName").Width = 160

        Dim deleteBtn As New DataGridViewButtonColumn()
        deleteBtn.Name = "Remove"
        deleteBtn.Text = "X"
        deleteBtn.UseColumnTextForButtonValue = True
        deleteBtn.Width = 40
        DataGridView1.Columns.Add(deleteBtn)
    End Sub

    ''' <summary>
    ''' Shows each group once by grouping its rows on name. Id is the smallest modifier_group_id, or
    ''' the smallest row Id when every row's group id is null. Status is the minimum, so a group
    ''' with rows at status 1 and 0 shows 0.
    ''' </summary>
    Private Sub datafetch()
        Dim SQuery As String = ""

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            SQuery = "SELECT COALESCE(MIN(modifier_group_id), MIN(Id)) AS [Id], [modifier_group_name] AS [Group Name], MIN([status]) AS [status] FROM [Item_modifier_group_master] WHERE " & GetCompanyBranchFilter() & " GROUP BY [modifier_group_name]"
        Else
            SQuery = "SELECT COALESCE(MIN(modifier_group_id), MIN(id)) AS ""Id"", modifier_group_name AS ""Group Name"", MIN(status) AS ""status"" FROM ""Item_modifier_group_master"" WHERE " & GetCompanyBranchFilter() & " GROUP BY modifier_group_name"
        End If
        ' Drops parameters that upsertMappings left on obj.cmd before this query runs.
        obj.cmd.Parameters.Clear()

        obj.gettable(SQuery)

        If obj.dt.Rows.Count > 0 Then
            With records_Gridview
                ' Unbinding first makes the columns regenerate from the new table rather than
                ' keeping the earlier layout.
                .DataSource = Nothing
                .AutoGenerateColumns = True
                .DataSource = obj.dt

                ' The header text and widths change, but the column names stay "Group Name",
                ' "status" and "Id", which the click handler reads by name.
                If .Columns.Contains("Group Name") Then
                    .Columns("Group Name").HeaderText = If(language = "AR", "اسم المجموعة", "Group Name")
                    .Columns("Group Name").Width = 180
                End If
                If .Columns.Contains("status") Then
                    .Columns("status").HeaderText = If(language = "AR", "الحالة", "Status")
                    .Columns("status").Width = 80
                End If

            End With
            ' records_Gridview_CellContentClick acts on columns named "btn" and "delBtn".
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            ' With no groups, the grid is just unbound and no button columns are added.
            records_Gridview.DataSource = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Appends the picked modifier to the working list. The id is compared as text, so picking the
    ''' same modifier twice is refused. Nothing reaches the database until Save.
    ''' </summary>
    Private Sub add_btn_Click(sender As Object, e As EventArgs) Handles add_btn.Click
        If ModifiersCombo.SelectedIndex = -1 OrElse ModifiersCombo.SelectedValue Is Nothing Then
            MessageBox.Show("Please select a modifier first.")
            Exit Sub
        End If

        Dim modifierId As String = ModifiersCombo.SelectedValue.ToString()
        Dim modifierName As String = ModifiersCombo.Text

        For Each row As DataGridViewRow In DataGridView1.Rows
            If row.Cells("Id").Value IsNot Nothing AndAlso row.Cells("Id").Value.ToString() = modifierId Then
                MessageBox.Show("This modifier is already added.")
                Exit Sub
            End If
        Next

        DataGridView1.Rows.Add(modifierId, modifierName)
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' RowIndex -1 is the header row, so header clicks are ignored. Removing a row only edits
        ' the list; the database row is deleted at save by the stale-row delete in upsertMappings.
        If e.RowIndex >= 0 AndAlso DataGridView1.Columns(e.ColumnIndex).Name = "Remove" Then
            DataGridView1.Rows.RemoveAt(e.RowIndex)
        End If
    End Sub


    ''' <summary>
    ''' Validates the name and member list, then branches on original_group_name. Editing checks for
    ''' duplicate names only when the name changes other than in letter case. New groups are always
    ''' checked. Both paths ask for confirmation before writing, and the grid reloads afterwards,
    ''' even when the user cancels. Any exception, including database errors from upsertMappings, is
    ''' shown in one message box.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            If ModifierGroup_name_txt.Text.Trim() = "" Then
                MessageBox.Show("Modifier Group Name Missing..!!")
                ModifierGroup_name_txt.Focus()
                Exit Sub
            End If
            If DataGridView1.Rows.Count = 0 Then
                MessageBox.Show("Please add at least one modifier to the group..!!")
                ModifiersCombo.Focus()
                Exit Sub
            End If

            Dim groupName As String = ModifierGroup_name_txt.Text.Trim()
            Dim statusValue As Integer = If(statuscheckbox.Checked, 1, 0)
            Dim isDefaultServer As Boolean = (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server)

            If original_group_name <> "" Then
                ' Example: renaming "Sauces" to "sauces" skips the check, so the group is not
                ' reported as a duplicate of itself.
                If Not String.Equals(original_group_name, groupName, StringComparison.OrdinalIgnoreCase) Then
                    Dim duplicateNameQuery As String = If(isDefaultServer,
                        "SELECT 1 FROM [Item_modifier_group_master] WHERE modifier_group_name = N'" & groupName.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(),
                        "SELECT 1 FROM ""Item_modifier_group_master"" WHERE modifier_group_name = '" & groupName.Replace("'", "''") & "' AND " & GetCompanyBranchFilter())
                    obj.gettable(duplicateNameQuery)
                    If obj.dt.Rows.Count > 0 Then
                        MessageBox.Show("Group name already exists. Please choose a different name.")
                        ModifierGroup_name_txt.Focus()
                        Exit Sub
                    End If
                End If
                If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' Uses the stored id or looks it up by the old name, so the rows keep their
                    ' group id through a rename.
                    Dim resolvedGroupId As Integer = ResolveExistingGroupId(original_group_name)
                    upsertMappings(resolvedGroupId, groupName, statusValue)
                    clear()
                End If
            Else
                Dim duplicateNameQuery As String = If(isDefaultServer,
                    "SELECT 1 FROM [Item_modifier_group_master] WHERE modifier_group_name = N'" & groupName.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(),
                    "SELECT 1 FROM ""Item_modifier_group_master"" WHERE modifier_group_name = '" & groupName.Replace("'", "''") & "' AND " & GetCompanyBranchFilter())
                obj.gettable(duplicateNameQuery)
                If obj.dt.Rows.Count > 0 Then
                    MessageBox.Show("Group name already exists. Please choose a different name.")
                    ModifierGroup_name_txt.Focus()
                    Exit Sub
                End If
                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' New groups get max+1 over the table, so the id does not collide with an
                    ' existing group.
                    Dim nextGroupId As Integer = GetNextModifierGroupId()
                    upsertMappings(nextGroupId, groupName, statusValue)
                    clear()
                End If
            End If
            datafetch()
        Catch ex As Exception
            MsgBox($"Error: {ex.Source}: {ex.Message}", MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Returns original_group_id when it is positive. Otherwise it queries the smallest group id,
    ''' or the smallest row Id, for the name. The COALESCE makes that query return 0 when no row
    ''' matches, so 0 is returned then. GetNextModifierGroupId is reached only when the result is
    ''' empty or null.
    ''' </summary>
    Private Function ResolveExistingGroupId(ByVal groupName As String) As Integer
        If original_group_id > 0 Then
            Return original_group_id
        End If
        Dim queryText As String
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            queryText = "SELECT COALESCE(MIN(modifier_group_id), MIN(Id), 0) FROM [Item_modifier_group_master] WHERE modifier_group_name = N'" & groupName.Replace("'", "''") & "' AND " & GetCompanyBranchFilter()
        Else
            queryText = "SELECT COALESCE(MIN(modifier_group_id), MIN(id), 0) FROM ""Item_modifier_group_master"" WHERE modifier_group_name = '" & groupName.Replace("'", "''") & "' AND " & GetCompanyBranchFilter()
        End If
        obj.gettable(queryText)
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
            Return Convert.ToInt32(obj.dt.Rows(0)(0))
        End If
        Return GetNextModifierGroupId()
    End Function

    ''' <summary>
    ''' Takes the largest modifier_group_id across the whole table, not just the current company and
    ''' branch, counting a row's own Id where its group id is null, and adds 1. Example: rows with
    ''' group id 4 plus one null-group row with Id 9 give 10. An empty table gives 0 + 1 = 1.
    ''' </summary>
    Private Function GetNextModifierGroupId() As Integer
        Dim queryText As String
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            queryText = "SELECT ISNULL(MAX(COALESCE(modifier_group_id, Id)), 0) + 1 FROM [Item_modifier_group_master]"
        Else
            queryText = "SELECT COALESCE(MAX(COALESCE(modifier_group_id, id)), 0) + 1 FROM ""Item_modifier_group_master"""
        End If
        obj.gettable(queryText)
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
            Return Convert.ToInt32(obj.dt.Rows(0)(0))
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Writes one table row per listed modifier. In edit mode it first finds the group's existing
    ''' row for that modifier, matching by group id or old name, and updates it. Otherwise it
    ''' inserts a new row. The update also writes the new name, so a rename moves every kept row.
    ''' Afterwards, rows of the group whose modifier is not in the list are deleted. Example: stored
    ''' members 1, 2, 3 with list 1, 3 update 1 and 3 and delete 2.
    ''' </summary>
    Private Sub upsertMappings(ByVal groupId As Integer, ByVal groupName As String, ByVal statusValue As Integer)
        Dim isDefaultServer As Boolean = (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server)
        Dim keptModifierIds As New List(Of Integer)()
        Dim editDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Rows with no Id value, such as an empty row, are skipped, so they are neither
            ' written nor counted as kept.
            If row.Cells("Id").Value Is Nothing Then Continue For
            ' The modifier id is stored in the modifier_name column, which the joins in getData
            ' match against Item_modifier_master.id.
            Dim modifierId As Integer = CInt(row.Cells("Id").Value)
            keptModifierIds.Add(modifierId)

            Dim existingRowSql As String
            If isDefaultServer Then
                existingRowSql = "SELECT TOP 1 [Id] FROM [Item_modifier_group_master] WHERE ([modifier_group_id] = " & groupId & " OR [modifier_group_name] = N'" & original_group_name.Replace("'", "''") & "') AND [modifier_name] = " & modifierId & " AND " & GetCompanyBranchFilter()
            Else
                existingRowSql = "SELECT id FROM ""Item_modifier_group_master"" WHERE (modifier_group_id = " & groupId & " OR modifier_group_name = '" & original_group_name.Replace("'", "''") & "') AND modifier_name = " & modifierId & " AND " & GetCompanyBranchFilter() & " LIMIT 1"
            End If
            ' In new-group mode the lookup is skipped, so every row takes the insert branch.
            Dim dtRowLookup As DataTable = If(original_group_name <> "", obj.gettable(existingRowSql), Nothing)

            ' Parameters are rebuilt for every row so one row's values never carry into the next
            ' command. @rowId is added only on the update path.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@modifier_group_id", groupId)
            obj.cmd.Parameters.AddWithValue("@modifier_group_name", groupName)
            obj.cmd.Parameters.AddWithValue("@modifier_name", modifierId)
            obj.cmd.Parameters.AddWithValue("@username", UserId)
            obj.cmd.Parameters.AddWithValue("@editeddate", editDate)
            obj.cmd.Parameters.AddWithValue("@date", editDate)
            obj.cmd.Parameters.AddWithValue("@status", statusValue)

            If dtRowLookup IsNot Nothing AndAlso dtRowLookup.Rows.Count > 0 Then
                Dim existingRowId As Integer = Convert.ToInt32(dtRowLookup.Rows(0)(0))
                obj.cmd.Parameters.AddWithValue("@rowId", existingRowId)
                Dim updateQuery As String
                If isDefaultServer Then
                    updateQuery = "UPDATE [Item_modifier_group_master] SET [modifier_group_id] = @modifier_group_id, [modifier_group_name] = @modifier_group_name, [username] = @username, [editeddate] = @editeddate, [status] = @status WHERE [Id] = @rowId"
                Else
                    ' This form also fills username_id. The insert below likewise fills
                    ' company_name_id and branch_name_id from the same parameters.
                    updateQuery = "UPDATE ""Item_modifier_group_master"" SET modifier_group_id = @modifier_group_id, modifier_group_name = @modifier_group_name, username = @username, username_id = @username, editeddate = @editeddate, status = @status WHERE id = @rowId"
                End If
                obj.execon(updateQuery)
            Else
                Dim insertQuery As String
                If isDefaultServer Then
                    insertQuery = "INSERT INTO [Item_modifier_group_master] ([company], [branch], [modifier_group_id], [modifier_group_name], [modifier_name], [username], [editeddate], [date], [status]) VALUES (@company, @branch, @modifier_group_id, @modifier_group_name, @modifier_name, @username, @editeddate, @date, @status)"
                Else
                    insertQuery = "INSERT INTO ""Item_modifier_group_master"" (company, branch, company_name_id, branch_name_id, modifier_group_id, modifier_group_name, modifier_name, username, username_id, editeddate, date, status) VALUES (@company, @branch, @company, @branch, @modifier_group_id, @modifier_group_name, @modifier_name, @username, @username, @editeddate, @date, @status)"
                End If
                obj.execon(insertQuery)
            End If
        Next

        ' The Count guard keeps an empty "NOT IN ()" list out of the statement. Matching by group
        ' id as well as the old name also catches rows already renamed above.
        If original_group_name <> "" AndAlso keptModifierIds.Count > 0 Then
            Dim keptList As String = String.Join(",", keptModifierIds)
            Dim deleteStale As String
            If isDefaultServer Then
                deleteStale = "DELETE FROM [Item_modifier_group_master] WHERE ([modifier_group_id] = " & groupId & " OR [modifier_group_name] = N'" & original_group_name.Replace("'", "''") & "') AND [modifier_name] NOT IN (" & keptList & ") AND " & GetCompanyBranchFilter()
            Else
                deleteStale = "DELETE FROM ""Item_modifier_group_master"" WHERE (modifier_group_id = " & groupId & " OR modifier_group_name = '" & original_group_name.Replace("'", "''") & "') AND modifier_name NOT IN (" & keptList & ") AND " & GetCompanyBranchFilter()
            End If
            obj.execon(deleteStale)
        End If
    End Sub
    ''' <summary>
    ''' Returns the form to new-group mode. The status box defaults to checked, so new groups save
    ''' as active unless it is unchecked.
    ''' </summary>
    Private Sub clear()
        original_group_name = ""
        original_group_id = 0
        ModifierGroup_name_txt.Text = ""
        ModifiersCombo.SelectedIndex = -1
        statuscheckbox.Checked = True
        DataGridView1.Rows.Clear()
        ModifierGroup_name_txt.Focus()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' The name and Id come from the clicked row before the column is checked, so both
            ' buttons use the same group.
            Dim groupname As String = records_Gridview.Rows(e.RowIndex).Cells("Group Name").Value.ToString()

            Dim rowGroupId As Integer = 0
            ' rowGroupId stays 0 when the Id cell is missing or not numeric. Editing then falls
            ' back to the name lookup.
            If records_Gridview.Columns.Contains("Id") AndAlso records_Gridview.Rows(e.RowIndex).Cells("Id").Value IsNot Nothing Then
                Integer.TryParse(records_Gridview.Rows(e.RowIndex).Cells("Id").Value.ToString(), rowGroupId)
            End If

            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                If userPermission = "modify" Or userPermission = "full permission" Then
                    Try
                        original_group_name = groupname
                        original_group_id = rowGroupId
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
                    Dim ChkQuery As String
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        ' Blocks deletion when any item's modifier equals a row Id of this group
                        ' or the group id itself. Example: group rows with Id 12 and 13 and group
                        ' id 5 are in use if an item's modifier is 5, 12 or 13.
                        ChkQuery = "SELECT TOP 1 1 FROM [item_master] WHERE [modifier] IN (SELECT [Id] FROM [Item_modifier_group_master] WHERE modifier_group_name = N'" & groupname.Replace("'", "''") & "' AND " & GetCompanyBranchFilter() & ") OR [modifier] = " & rowGroupId
                    Else
                        ChkQuery = "SELECT 1 FROM public.item_master WHERE modifier IN (SELECT id FROM ""Item_modifier_group_master"" WHERE modifier_group_name = '" & groupname.Replace("'", "''") & "' AND " & GetCompanyBranchFilter() & ") OR modifier = " & rowGroupId & " LIMIT 1"
                    End If
                    obj.gettable(ChkQuery)
                    If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                        MessageBox.Show("This Modifier Group is already used in Item Master and cannot be deleted.", "Cannot Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        Dim DelQuery As String = ""
                        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                            ' Deletes every row carrying the group's name, which removes all its
                            ' member modifiers at once.
                            DelQuery = "DELETE FROM [Item_modifier_group_master] WHERE modifier_group_name = N'" & groupname.Replace("'", "''") & "' AND " & GetCompanyBranchFilter()
                        Else
                            DelQuery = "DELETE FROM ""Item_modifier_group_master"" WHERE modifier_group_name = '" & groupname.Replace("'", "''") & "' AND " & GetCompanyBranchFilter()
                        End If
                        obj.execon(DelQuery)
                        ' clear runs before the reload, so a group that was open for editing is
                        ' not left pointing at deleted rows.
                        clear()
                        datafetch()
                    End If
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the chosen group for editing. Other textboxes are cleared first and the name is set
    ''' afterwards. The LEFT JOIN keeps members whose modifier is missing from Item_modifier_master,
    ''' and those show an empty name because DBNull converts to an empty string. Rows with a null
    ''' modifier id are skipped.
    ''' </summary>
    Private Sub getData()
        Class_clearText.ClearTextBoxes(Me)
        DataGridView1.Rows.Clear()
        ModifierGroup_name_txt.Text = original_group_name

        Dim modifierQuery As String = ""
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            modifierQuery = "SELECT a.modifier_name, b.modifier_name AS name FROM [Item_modifier_group_master] a LEFT JOIN [Item_modifier_master] b ON a.modifier_name = b.id WHERE a.modifier_group_name = N'" & original_group_name.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("a")
        Else
            modifierQuery = "SELECT a.modifier_name, b.modifier_name AS name FROM ""Item_modifier_group_master"" a LEFT JOIN ""Item_modifier_master"" b ON a.modifier_name = b.id WHERE a.modifier_group_name = '" & original_group_name.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("a")
        End If
        obj.gettable(modifierQuery)

        For Each row As DataRow In obj.dt.Rows
            If Not IsDBNull(row(0)) Then
                DataGridView1.Rows.Add(row(0).ToString(), row(1).ToString())
            End If
        Next

        Dim Query As String = ""
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            Query = "SELECT status FROM [Item_modifier_group_master] WHERE modifier_group_name = N'" & original_group_name.Replace("'", "''") & "' AND " & GetCompanyBranchFilter()
        Else
            Query = "SELECT status FROM ""Item_modifier_group_master"" WHERE modifier_group_name = '" & original_group_name.Replace("'", "''") & "' AND " & GetCompanyBranchFilter()
        End If
        ' Status comes from the first row returned, and only "1" checks the box. When no row
        ' matches, the box is left as it was.
        obj.gettable(Query)
        If obj.dt.Rows.Count > 0 Then
            statuscheckbox.Checked = If(obj.dt.Rows(0)(0).ToString() = "1", True, False)
        End If
    End Sub


    ''' <summary>
    ''' Closes the form without saving anything that is still in the working list.
    ''' </summary>
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
