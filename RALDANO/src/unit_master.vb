''' <summary>
''' Units of measure (pcs, box, kg ...) that product units and the voucher unit combos list. id is
''' not an identity column, so a new unit takes MAX(id)+1 of this company and branch.
''' </summary>
Public Class unit_master
    ''' <summary>
    ''' Every query shares this command, so each block clears Parameters before adding its own.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim language As String
    Dim CompanyId As String
    Dim BranchId As String
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords

    ' "" means the next save inserts a new unit.
    Dim id_number As String = ""
    ''' <summary>
    ''' Stays "" until LoadPermission runs. The grid edit and delete checks compare this same string
    ''' at click time.
    ''' </summary>
    Dim userPermission As String = ""

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub LoadPermission()
        userPermission = New ClassPermission().GetPermission("Unit Master")
        ' Any other value (no row gives "allow") leaves Save enabled.
        Select Case userPermission
            ' Only the Save button is set here. Grid edit and delete are refused later in
            ' CellContentClick, which reads userPermission again.
            Case "deny", "read"
                savebtn.Enabled = False
            Case Else
                savebtn.Enabled = True
        End Select
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    Private Sub unit_master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            If language = "AR" Then
                Headerlabel.Text = "الوحدات"
                Label1.Text = "اسم الوحدة (إنجليزي)"
                Label2.Text = "اسم الوحدة (عربي)"
                statuscheckbox.Text = "نشط"
                savebtn.Text = "حفظ"
                exitbtn.Text = "خروج"
            End If
            ' InitializeSharedData must come first, because language drives the labels and the
            ' focus choice in clear.
            LoadPermission()
            themes()
            ' clear runs before datafetch so the form opens in insert mode with id_number "".
            clear()
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Takes the highest numeric id for this company and branch, plus one. Ids 1, 2 and 7 give 8.
    ''' No rows give a NULL MAX, which returns 1.
    ''' </summary>
    Private Function new_code() As Integer
        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT MAX(CAST(id AS INT)) FROM [unit_master] WHERE " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
            Return CInt(Val(obj.dt.Rows(0)(0).ToString())) + 1
        End If
        Return 1
    End Function

    Public Sub datafetch()
        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT id, company, branch, Unit_name_EN, Unit_name_AR, status FROM [unit_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY id")
        ' The grid is emptied first so an empty result shows no stale rows. Columns are styled
        ' only when rows exist.
        records_Gridview.DataSource = Nothing
        If obj.dt.Rows.Count > 0 Then
            records_Gridview.DataSource = obj.dt
            records_Gridview.Columns("Unit_name_EN").HeaderText = If(language = "AR", "اسم الوحدة (إنجليزي)", "Unit Name (En)")
            records_Gridview.Columns("Unit_name_AR").HeaderText = If(language = "AR", "اسم الوحدة (عربي)", "Unit Name (Ar)")
            records_Gridview.Columns("Unit_name_EN").Width = 150
            records_Gridview.Columns("Unit_name_AR").Width = 150
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
            ' Hidden after the helper calls, but still read by CellContentClick as the row key.
            records_Gridview.Columns("id").Visible = False
        End If
    End Sub

    Private Sub clear()
        unitNameEn_txt.Text = ""
        unitNameAr_txt.Text = ""
        ' A new unit defaults to active.
        statuscheckbox.Checked = True
        id_number = ""
        ' Focus goes to the Arabic box in Arabic mode and to the English box otherwise.
        Me.ActiveControl = If(language = "AR", unitNameAr_txt, unitNameEn_txt)
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' The save is refused only when both names are empty. One name is enough.
            If unitNameEn_txt.Text.Trim() = "" AndAlso unitNameAr_txt.Text.Trim() = "" Then
                MessageBox.Show(If(language = "AR", "الرجاء إدخال اسم الوحدة..!!", "Unit Name Missing..!!"), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                unitNameEn_txt.Focus()
                Exit Sub
            End If
            ' A blank name takes the other language's name, as in the brand master.
            Dim nameEn As String = If(unitNameEn_txt.Text.Trim() = "", unitNameAr_txt.Text.Trim(), unitNameEn_txt.Text.Trim())
            Dim nameAr As String = If(unitNameAr_txt.Text.Trim() = "", unitNameEn_txt.Text.Trim(), unitNameAr_txt.Text.Trim())

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@unit_en", nameEn)
            obj.cmd.Parameters.AddWithValue("@unit_ar", nameAr)
            ' Val("") is 0, so a new unit is compared against every row. When editing id 5, that
            ' unit's own row is left out of the duplicate check.
            obj.cmd.Parameters.AddWithValue("@currentId", Val(id_number))
            ' A match on either name blocks the save. An English name equal to another unit's
            ' English name counts even if the Arabic names differ.
            obj.gettable("SELECT id FROM [unit_master] WHERE (Unit_name_EN = @unit_en OR Unit_name_AR = @unit_ar) AND id <> @currentId AND " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                MessageBox.Show(If(language = "AR", "هذا العنصر موجود بالفعل", "This Item Already Exists"), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Confirmation comes after validation and before an id is taken, so cancelling uses no
            ' number.
            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Exit Sub

            ' A new id is computed only at save time, from the rows stored at that moment.
            Dim unitId As Integer = If(id_number = "", new_code(), CInt(Val(id_number)))
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", unitId)
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@Unit_name_EN", nameEn)
            obj.cmd.Parameters.AddWithValue("@Unit_name_AR", nameAr)
            obj.cmd.Parameters.AddWithValue("@status", If(statuscheckbox.Checked, 1, 0))
            obj.cmd.Parameters.AddWithValue("@username", UserId)
            ' An insert writes this value to both date and edit_date. An update changes only
            ' edit_date.
            obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDate(DateTime.Now))
            If id_number = "" Then
                obj.execon("INSERT INTO [unit_master] ([id], [company], [branch], [Unit_name_EN], [Unit_name_AR], [status], [date], [edit_date], [username]) VALUES (@id, @company, @branch, @Unit_name_EN, @Unit_name_AR, @status, @date, @date, @username)")
            Else
                ' The company and branch filter keeps an update from touching a row of another
                ' branch that has the same id.
                obj.execon("UPDATE [unit_master] SET [Unit_name_EN] = @Unit_name_EN, [Unit_name_AR] = @Unit_name_AR, [status] = @status, [edit_date] = @date, [username] = @username WHERE id = @id AND " & GetCompanyBranchFilter(""))
            End If
            ' Returns to insert mode and reloads the grid, so the saved unit shows at once.
            clear()
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Clicks on header cells come with index -1 and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim rowId As String = records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString()
        If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
            If userPermission = "deny" OrElse userPermission = "read" Then
                MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                Exit Sub
            End If
            ' Setting id_number puts the form in edit mode. The next Save then updates this row
            ' instead of inserting.
            id_number = rowId
            unitNameEn_txt.Text = records_Gridview.Rows(e.RowIndex).Cells("Unit_name_EN").Value.ToString()
            unitNameAr_txt.Text = records_Gridview.Rows(e.RowIndex).Cells("Unit_name_AR").Value.ToString()
            ' Only the text "0" unchecks the box. Any other status value shows as active.
            statuscheckbox.Checked = (records_Gridview.Rows(e.RowIndex).Cells("status").Value.ToString() <> "0")
        ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
            ' "modify" may edit but not delete. Only other permission values reach the delete.
            If userPermission = "deny" OrElse userPermission = "read" OrElse userPermission = "modify" Then
                MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                Exit Sub
            End If
            ' A unit that a product unit row still names is kept.
            obj.cmd.Parameters.Clear()
            ' Products are matched on the English name only, so a unit named only through its
            ' Arabic name is not found here.
            obj.cmd.Parameters.AddWithValue("@unit", records_Gridview.Rows(e.RowIndex).Cells("Unit_name_EN").Value.ToString())
            obj.gettable("SELECT TOP 1 itemId FROM [product_items] WHERE unit = @unit AND " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                MessageBox.Show(If(language = "AR", "هذه الوحدة مستخدمة في المنتجات", "This unit is used by products"), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ClassDelete.DelData("unit_master", rowId)
            ' clear resets id_number, so an edit in progress on the deleted row cannot later save
            ' as an update.
            clear()
            datafetch()
        End If
    End Sub

    Private Sub unitNameEn_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles unitNameEn_txt.KeyDown
        ' Enter moves from the English name to the Arabic name, then on to the Save button.
        If e.KeyCode = Keys.Enter Then unitNameAr_txt.Focus()
    End Sub

    Private Sub unitNameAr_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles unitNameAr_txt.KeyDown
        If e.KeyCode = Keys.Enter Then savebtn.Focus()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
