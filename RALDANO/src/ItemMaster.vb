''' <summary>
''' Restaurant item master: one item_master row (name, item group, modifier group, button place)
''' with its sizes/variations and prices in item_menu, which the food court screen sells.
''' </summary>
Public Class ItemMaster
    ''' <summary>
    ''' Every query on this form goes through this one object, and each caller clears its parameter
    ''' list first so that values added for an earlier query are not sent with the next one.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' These four stay empty until InitializeSharedData copies them from Class_sharedData;
    ''' captions, queries and saves all read them afterwards.
    ''' </summary>
    Dim UserId As String
    Dim language As String
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' datafetch uses this after each reload to add and hide columns on the item list.
    ''' </summary>
    Dim buttonsClass As New Class_buttons
    ''' <summary>
    ''' LoadPermission fills this. "deny" and "read" block saving and editing, and "modify" also
    ''' blocks deleting; any other value, including "", allows all three.
    ''' </summary>
    Dim userPermission As String = ""

    ' "" while the fields hold a new item.
    Dim id_number As String = ""

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Every query here appends the result after WHERE or AND. Callers pass "A" when item_master is
    ''' aliased A, as in datafetch, and "" when no alias is used.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Must run before anything that reads language, CompanyId or BranchId, which is why
    ''' ItemMaster_Load calls it first.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(newbtn, "info")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleGrid(variationsGrid)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Only the Save button is set here. The edit and delete checks in
    ''' records_Gridview_CellContentClick read userPermission again when they run.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permission As New ClassPermission
        userPermission = permission.GetPermission("Item Master")
        savebtn.Enabled = Not (userPermission = "deny" OrElse userPermission = "read")
    End Sub

    ''' <summary>
    ''' The order matters. Shared data comes first so language is known for captions. The combos are
    ''' filled before clear, so clear can preselect a lone group. The variation columns must exist
    ''' before clear adds its blank row.
    ''' </summary>
    Private Sub ItemMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            If language = "AR" Then
                Headerlabel.Text = "المواد / الأطعمة"
                savebtn.Text = "حفظ"
                newbtn.Text = "جديد"
                exitbtn.Text = "خروج"
                searchLabel.Text = "بحث"
            End If
            themes()
            LoadPermission()
            master_lists()
            variation_columns()
            clear()
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Groups are listed in button order with Id as the value. SelectedIndex -1 leaves nothing
    ''' chosen, so savebtn_Click can tell that no group was picked.
    ''' </summary>
    Private Sub master_lists()
        Dim cls As New Class1
        groupCombo.DataSource = cls.gettable("SELECT Id, Group_name_en, Group_name_ar FROM [Item_group_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY button_position, Id")
        groupCombo.DisplayMember = If(language = "AR", "Group_name_ar", "Group_name_en")
        groupCombo.ValueMember = "Id"
        groupCombo.SelectedIndex = -1
        ' A modifier group is several rows of one name; its id is the one the modifier screen shows.
        modifierCombo.DataSource = cls.gettable("SELECT COALESCE(MIN(modifier_group_id), MIN(Id)) AS [Id], [modifier_group_name] FROM [Item_modifier_group_master] WHERE " & GetCompanyBranchFilter("") & " GROUP BY [modifier_group_name] ORDER BY [modifier_group_name]")
        ' The value saved into item_master.modifier is the group's lowest modifier_group_id, or
        ' its lowest Id when modifier_group_id is null on every row. For example, rows with Ids 7
        ' and 9 and null group ids give 7.
        modifierCombo.DisplayMember = "modifier_group_name"
        modifierCombo.ValueMember = "Id"
        modifierCombo.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' The column order must match the positional values passed to Rows.Add in clear and getData.
    ''' That order is hidden itemId, variation, unit, cost, sale price, online prices 1 to 5, then
    ''' Combo and In Stock, twelve in all.
    ''' </summary>
    Private Sub variation_columns()
        variationsGrid.Columns.Clear()
        variationsGrid.Columns.Add("itemId", "itemId")
        ' itemId holds the item_menu key of a saved variation. A blank itemId marks a row that
        ' savebtn_Click inserts instead of updating, and that the user may still delete.
        variationsGrid.Columns("itemId").Visible = False
        variationsGrid.Columns.Add("variation", If(language = "AR", "الحجم / النوع", "Variation"))
        variationsGrid.Columns.Add("unit", If(language = "AR", "الوحدة", "Unit"))
        variationsGrid.Columns.Add("cost", If(language = "AR", "التكلفة", "Cost"))
        variationsGrid.Columns.Add("sale_price", If(language = "AR", "سعر البيع", "Sale Price"))
        For i As Integer = 1 To 5
            variationsGrid.Columns.Add("online_price_" & i, If(language = "AR", "سعر أونلاين " & i, "Online Price " & i))
        Next
        variationsGrid.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "combo", .HeaderText = If(language = "AR", "كومبو", "Combo")})
        variationsGrid.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "stock_status", .HeaderText = If(language = "AR", "متوفر", "In Stock")})
        variationsGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
    End Sub

    ''' <summary>
    ''' Reloads the list from item_master with group names joined in. When search text is present,
    ''' only names containing it in either language are kept, e.g. "bur" becomes LIKE '%bur%' on
    ''' both name columns.
    ''' </summary>
    Public Sub datafetch()
        obj.cmd.Parameters.Clear()
        Dim qr As String = "SELECT A.Id, A.company, A.branch, A.item_name_EN, A.item_name_AR, B.Group_name_en, B.Group_name_ar, A.button_position, A.status " &
                           "FROM [item_master] A LEFT OUTER JOIN [Item_group_master] B ON A.group_id = B.Id WHERE " & GetCompanyBranchFilter("A")
        If searchTxt.Text.Trim() <> "" Then
            obj.cmd.Parameters.AddWithValue("@search", "%" & searchTxt.Text.Trim() & "%")
            qr &= " AND (A.item_name_EN LIKE @search OR A.item_name_AR LIKE @search)"
        End If
        obj.gettable(qr & " ORDER BY A.button_position, A.Id")
        ' The grid is unbound first so that an empty result leaves it empty instead of showing old
        ' rows. Headers are set only when rows exist.
        records_Gridview.DataSource = Nothing
        If obj.dt.Rows.Count > 0 Then
            records_Gridview.DataSource = obj.dt
            records_Gridview.Columns("item_name_EN").HeaderText = If(language = "AR", "الاسم (إنجليزي)", "Item Name (En)")
            records_Gridview.Columns("item_name_AR").HeaderText = If(language = "AR", "الاسم (عربي)", "Item Name (Ar)")
            records_Gridview.Columns("Group_name_en").HeaderText = If(language = "AR", "المجموعة", "Item Group")
            records_Gridview.Columns("Group_name_ar").HeaderText = If(language = "AR", "المجموعة", "Item Group")
            ' Both group name columns get the same header, and only the current language's column
            ' stays visible; English hides Group_name_ar.
            records_Gridview.Columns(If(language = "AR", "Group_name_en", "Group_name_ar")).Visible = False
            records_Gridview.Columns("button_position").HeaderText = If(language = "AR", "ترتيب الزر", "Button Pos.")
            records_Gridview.Columns("item_name_EN").Width = 220
            records_Gridview.Columns("item_name_AR").Width = 220
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        End If
    End Sub

    ''' <summary>
    ''' Returns the form to a blank new item. An id_number of "" makes the next save an insert. One
    ''' blank variation is added with zero prices, Combo unticked and In Stock ticked. A single
    ''' group is preselected because there is no other choice.
    ''' </summary>
    Private Sub clear()
        Class_clearText.ClearTextBoxes(detailsPanel)
        id_number = ""
        statuscheckbox.Checked = True
        variantPopupCheckbox.Checked = False
        If groupCombo.Items.Count = 1 Then groupCombo.SelectedIndex = 0
        variationsGrid.Rows.Clear()
        variationsGrid.Rows.Add("", "", "", "0", "0", "0", "0", "0", "0", "0", False, True)
        Me.ActiveControl = If(language = "AR", item_name_ar_txt, item_name_en_txt)
    End Sub

    ''' <summary>
    ''' Fills the fields from one item_master row, then replaces the variation grid with its
    ''' item_menu rows in itemId order. If the id is not found for this company and branch, nothing
    ''' changes and id_number keeps its old value.
    ''' </summary>
    Private Sub getData(itemId As String)
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@id", Val(itemId))
        obj.gettable("SELECT Id, item_name_EN, item_name_AR, description, hsn_code, group_id, modifier, button_position, status, variant_button_mode FROM [item_master] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count = 0 Then Exit Sub
        Dim r As DataRow = obj.dt.Rows(0)
        id_number = r("Id").ToString()
        item_name_en_txt.Text = r("item_name_EN").ToString()
        item_name_ar_txt.Text = r("item_name_AR").ToString()
        description_txt.Text = r("description").ToString()
        hsn_txt.Text = r("hsn_code").ToString()
        button_position_txt.Text = r("button_position").ToString()
        ' A null group is passed to the combo as 0 rather than as DBNull.
        groupCombo.SelectedValue = If(IsDBNull(r("group_id")), 0, r("group_id"))
        If IsDBNull(r("modifier")) Then
            modifierCombo.SelectedIndex = -1
        Else
            modifierCombo.SelectedValue = r("modifier")
        End If
        ' Any status except "0" counts as active, and that includes null, which reads as "".
        ' variant_button_mode is on only for exactly "1".
        statuscheckbox.Checked = (r("status").ToString() <> "0")
        variantPopupCheckbox.Checked = (r("variant_button_mode").ToString() = "1")

        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@id", Val(itemId))
        obj.gettable("SELECT itemId, variation, unit, cost, sale_price, online_price_1, online_price_2, online_price_3, online_price_4, online_price_5, combo, stock_status FROM [item_menu] WHERE parrent_item = @id AND " & GetCompanyBranchFilter("") & " ORDER BY itemId")
        variationsGrid.Rows.Clear()
        For Each row As DataRow In obj.dt.Rows
            ' Prices go through Val, so a null price shows as 0. Combo is ticked only for "1" and
            ' In Stock is ticked unless the value is "0", which mirrors what savebtn_Click writes.
            variationsGrid.Rows.Add(row("itemId").ToString(), row("variation").ToString(), row("unit").ToString(), Val(row("cost").ToString()), Val(row("sale_price").ToString()),
                                    Val(row("online_price_1").ToString()), Val(row("online_price_2").ToString()), Val(row("online_price_3").ToString()),
                                    Val(row("online_price_4").ToString()), Val(row("online_price_5").ToString()),
                                    row("combo").ToString() = "1", row("stock_status").ToString() <> "0")
        Next
    End Sub

    ''' <summary>
    ''' A null cell gives "". Check box cells come back as "True" or "False", and savebtn_Click
    ''' compares against those strings.
    ''' </summary>
    Private Function CellText(row As DataGridViewRow, column As String) As String
        Return If(row.Cells(column).Value Is Nothing, "", row.Cells(column).Value.ToString().Trim())
    End Function

    ''' <summary>
    ''' Validates the input, asks for confirmation, writes item_master (insert when id_number is "",
    ''' otherwise update), then inserts or updates each kept variation, and finally clears and
    ''' reloads. Any exception shows a message and stops the remaining steps.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Commits the cell being edited so its value is read below. Without this, a price
            ' still being typed could be missed.
            variationsGrid.EndEdit()
            ' Either name is enough, because the missing one is copied from the other further
            ' down.
            If item_name_en_txt.Text.Trim() = "" AndAlso item_name_ar_txt.Text.Trim() = "" Then
                MessageBox.Show(If(language = "AR", "اسم المادة مفقود..!!", "Item Name Missing..!!"), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                item_name_en_txt.Focus()
                Exit Sub
            End If
            If groupCombo.SelectedIndex < 0 Then
                MessageBox.Show(If(language = "AR", "مجموعة المواد مفقودة..!!", "Item Group Missing..!!"), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                groupCombo.Focus()
                Exit Sub
            End If
            ' A row counts once it has a price; an item needs at least one.
            Dim rows As New List(Of DataGridViewRow)
            ' A saved row with an itemId is kept even at price 0 so it still gets updated. A new
            ' row priced 0, or with text such as "abc" (Val gives 0), is dropped.
            For Each row As DataGridViewRow In variationsGrid.Rows
                If Not row.IsNewRow AndAlso (Val(CellText(row, "sale_price")) > 0 OrElse CellText(row, "itemId") <> "") Then rows.Add(row)
            Next
            If rows.Count = 0 Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال سعر البيع..!!", "Sale Price Missing..!!"), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                variationsGrid.Focus()
                Exit Sub
            End If
            ' With only the English name "Tea" entered, both name columns store "Tea".
            Dim nameEn As String = If(item_name_en_txt.Text.Trim() = "", item_name_ar_txt.Text.Trim(), item_name_en_txt.Text.Trim())
            Dim nameAr As String = If(item_name_ar_txt.Text.Trim() = "", item_name_en_txt.Text.Trim(), item_name_ar_txt.Text.Trim())
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@name", nameEn)
            obj.cmd.Parameters.AddWithValue("@currentId", Val(id_number))
            ' The duplicate check compares English names within this company and branch. Id <>
            ' @currentId leaves out the item being edited, and for a new item Val("") gives 0.
            obj.gettable("SELECT Id FROM [item_master] WHERE item_name_EN = @name AND Id <> @currentId AND " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                MessageBox.Show(If(language = "AR", "هذا العنصر موجود بالفعل", "This Item Already Exists"), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Exit Sub

            ' One timestamp is shared by the master row and every variation, so all of them get
            ' the same date and editeddate.
            Dim stamp As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", Val(id_number))
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@item_name_EN", nameEn)
            obj.cmd.Parameters.AddWithValue("@item_name_AR", nameAr)
            obj.cmd.Parameters.AddWithValue("@description", description_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@hsn_code", hsn_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@group_id", groupCombo.SelectedValue)
            ' When no modifier is chosen, NULL is stored, and getData turns that back into no
            ' selection.
            obj.cmd.Parameters.AddWithValue("@modifier", If(modifierCombo.SelectedIndex < 0, DBNull.Value, modifierCombo.SelectedValue))
            ' Blank text gives 0, and "3.6" becomes 4 through CInt rounding.
            obj.cmd.Parameters.AddWithValue("@button_position", CInt(Val(button_position_txt.Text)))
            obj.cmd.Parameters.AddWithValue("@status", If(statuscheckbox.Checked, 1, 0))
            obj.cmd.Parameters.AddWithValue("@variant_button_mode", If(variantPopupCheckbox.Checked, 1, 0))
            obj.cmd.Parameters.AddWithValue("@username", UserId)
            obj.cmd.Parameters.AddWithValue("@date", stamp)
            If id_number = "" Then
                ' The new Id comes back from the same batch, so the variations can point at it.
                obj.gettable("INSERT INTO [item_master] ([company], [branch], [item_name_EN], [item_name_AR], [description], [hsn_code], [group_id], [modifier], [button_position], [image_display_status], [username], [editeddate], [date], [status], [variant_button_mode]) " &
                             "VALUES (@company, @branch, @item_name_EN, @item_name_AR, @description, @hsn_code, @group_id, @modifier, @button_position, 0, @username, @date, @date, @status, @variant_button_mode); SELECT SCOPE_IDENTITY();")
                ' No row or a null value means the insert returned no key. Returning here stops
                ' variations from being written without a parent Id.
                If obj.dt.Rows.Count = 0 OrElse IsDBNull(obj.dt.Rows(0)(0)) Then
                    MsgBox("Error: the item was not saved.", , "Connection Error !!")
                    Exit Sub
                End If
                ' From this point id_number holds the new Id, so the variations below use it as
                ' parrent_item, and a repeated save would update.
                id_number = obj.dt.Rows(0)(0).ToString()
            Else
                obj.execon("UPDATE [item_master] SET [item_name_EN] = @item_name_EN, [item_name_AR] = @item_name_AR, [description] = @description, [hsn_code] = @hsn_code, [group_id] = @group_id, [modifier] = @modifier, [button_position] = @button_position, [username] = @username, [editeddate] = @date, [status] = @status, [variant_button_mode] = @variant_button_mode WHERE Id = @id AND " & GetCompanyBranchFilter(""))
            End If

            ' Rows with a blank itemId are inserted with discount 0 and type 'Fixed'. The others
            ' are updated by itemId together with parrent_item.
            For Each row As DataGridViewRow In rows
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@itemId", Val(CellText(row, "itemId")))
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                obj.cmd.Parameters.AddWithValue("@parrent_item", Val(id_number))
                obj.cmd.Parameters.AddWithValue("@variation", CellText(row, "variation"))
                obj.cmd.Parameters.AddWithValue("@unit", CellText(row, "unit"))
                obj.cmd.Parameters.AddWithValue("@cost", Val(CellText(row, "cost")))
                obj.cmd.Parameters.AddWithValue("@sale_price", Val(CellText(row, "sale_price")))
                For i As Integer = 1 To 5
                    obj.cmd.Parameters.AddWithValue("@online_price_" & i, Val(CellText(row, "online_price_" & i)))
                Next
                ' An empty cell counts as unticked for Combo (stored 0) but as in stock for
                ' stock_status (stored "1"), because only the text "False" gives "0".
                obj.cmd.Parameters.AddWithValue("@combo", If(CellText(row, "combo") = "True", 1, 0))
                obj.cmd.Parameters.AddWithValue("@stock_status", If(CellText(row, "stock_status") = "False", "0", "1"))
                ' Each variation takes the item's active flag, so making the item inactive also
                ' marks every saved variation inactive on this save.
                obj.cmd.Parameters.AddWithValue("@status", If(statuscheckbox.Checked, 1, 0))
                obj.cmd.Parameters.AddWithValue("@username", UserId)
                obj.cmd.Parameters.AddWithValue("@date", stamp)
                If CellText(row, "itemId") = "" Then
                    obj.execon("INSERT INTO [item_menu] ([company], [branch], [parrent_item], [unit], [variation], [cost], [sale_price], [discount], [disc_type], [combo], [username], [editeddate], [date], [stock_status], [status], [online_price_1], [online_price_2], [online_price_3], [online_price_4], [online_price_5]) " &
                               "VALUES (@company, @branch, @parrent_item, @unit, @variation, @cost, @sale_price, 0, 'Fixed', @combo, @username, @date, @date, @stock_status, @status, @online_price_1, @online_price_2, @online_price_3, @online_price_4, @online_price_5)")
                Else
                    obj.execon("UPDATE [item_menu] SET [unit] = @unit, [variation] = @variation, [cost] = @cost, [sale_price] = @sale_price, [combo] = @combo, [username] = @username, [editeddate] = @date, [stock_status] = @stock_status, [status] = @status, [online_price_1] = @online_price_1, [online_price_2] = @online_price_2, [online_price_3] = @online_price_3, [online_price_4] = @online_price_4, [online_price_5] = @online_price_5 WHERE itemId = @itemId AND parrent_item = @parrent_item")
                End If
            Next
            ' Runs only after every write has finished, leaving a blank form and a list that shows
            ' the change.
            clear()
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Clicks on a header row or header column are ignored. The edit column loads the item into the
    ''' fields. The delete column removes the item only when no check blocks it.
    ''' </summary>
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim itemId As String = records_Gridview.Rows(e.RowIndex).Cells("Id").Value.ToString()
        Try
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                If userPermission = "deny" OrElse userPermission = "read" Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                    Exit Sub
                End If
                getData(itemId)
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                ' Deleting needs more than modify rights: "deny", "read" and "modify" are all
                ' refused.
                If userPermission = "deny" OrElse userPermission = "read" OrElse userPermission = "modify" Then
                    MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                    Exit Sub
                End If
                ' An item that is on a sale or kitchen order is kept; it can be set inactive instead.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", Val(itemId))
                ' One match is enough to block, so TOP 1 is used. Both subqueries are limited to
                ' this company and branch.
                obj.gettable("SELECT TOP 1 M.itemId FROM [item_menu] M WHERE M.parrent_item = @id AND (M.itemId IN (SELECT itemid FROM [voucher_transaction_view] WHERE " & GetCompanyBranchFilter("") & ") OR M.itemId IN (SELECT itemid FROM [KOT_transaction] WHERE " & GetCompanyBranchFilter("") & "))")
                If obj.dt.Rows.Count > 0 Then
                    MessageBox.Show(If(language = "AR", "لا يمكن حذف مادة مستخدمة في الفواتير", "This item is used in sales and cannot be deleted"), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", Val(itemId))
                    ' The variations are removed before their master row, and both deletes are
                    ' limited to this company and branch.
                    obj.execon("DELETE FROM [item_menu] WHERE parrent_item = @id AND " & GetCompanyBranchFilter(""))
                    obj.execon("DELETE FROM [item_master] WHERE Id = @id AND " & GetCompanyBranchFilter(""))
                    clear()
                    datafetch()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rows with a blank itemId are not in item_menu yet, so they can still be deleted.
    ''' </summary>
    Private Sub variationsGrid_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles variationsGrid.UserDeletingRow
        ' A saved variation may be on sales; it is switched off with In Stock instead.
        If CellText(e.Row, "itemId") <> "" Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Stops the grid from showing its own error dialog when a cell value cannot be shown or
    ''' parsed.
    ''' </summary>
    Private Sub variationsGrid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles variationsGrid.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Every key release runs the query again, even for keys that leave the text unchanged.
    ''' </summary>
    Private Sub searchTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles searchTxt.KeyUp
        datafetch()
    End Sub

    Private Sub newbtn_Click(sender As Object, e As EventArgs) Handles newbtn.Click
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a ParentForm1_POS parent gets its panel shown again; any other parent is left as it is.
    ''' </summary>
    Private Sub ItemMaster_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The restaurant window hides its button panel while the item master is open.
        If TypeOf MdiParent Is ParentForm1_POS Then CType(MdiParent, ParentForm1_POS).mainBtn_panel.Visible = True
    End Sub
End Class
