' Maintains item groups (bilingual group names, a tax category, a button position and a printer)
' for the current company and branch, with a grid of existing groups and per-row edit and delete
' buttons. Every query comes in two forms: bracket-quoted tables when the default and selected
' database servers match, and double-quoted identifiers under the public schema otherwise. All of
' them are scoped with GetCompanyBranchFilter. The form tracks the record being edited in
' id_number: clear and new_code set it to the next free id, an edit click sets it to the row's id,
' and savebtn_Click updates when that id already exists and inserts otherwise. The shared obj is
' reused for every query, so each method reads obj.dt straight after its own gettable call, before
' anything else replaces it.
Imports System.Data.OleDb
Imports System.Web
Imports System.Runtime.InteropServices

Public Class ItemGroupMaster
    ''' <summary>
    ''' Shared data-access helper: gettable fills obj.dt, execon runs a command, and obj.cmd carries
    ''' the parameters that the insert and update statements refer to.
    ''' </summary>
    Dim obj As New Class1()
    Private ArabicInput As InputLanguage
    Private EnglishInput As InputLanguage
    Private UserId, username, language As String
    Private MainFormShared As Form
    Private CompanyId, BranchId As String
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords

    ''' <summary>
    ''' Id of the group being saved or edited; after clear it holds the next free id from new_code,
    ''' after an edit click it holds the clicked row's id.
    ''' </summary>
    Dim id_number As String = ""
    ''' <summary>
    ''' Permission text from LoadPermission; the grid handler compares it again to gate editing and
    ''' deleting.
    ''' </summary>
    Dim userPermission As String = ""

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Lazily reloads the shared company and branch values if CompanyId is still empty, then
    ''' delegates; tableAlias qualifies the columns, as datafetch does with "A".
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Initialize shared data
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Copies the session's user, language, main form and company and branch ids into fields; it
    ''' runs from both the constructor and Load, so the form uses the values current when it is
    ''' shown.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' "deny" and "read" disable saving and "modify" and "full permission" enable it; any other
    ''' value leaves savebtn as the designer set it.
    ''' </summary>
    Private Sub LoadPermission()
        Dim classPermission As New ClassPermission
        userPermission = classPermission.GetPermission("Category Master")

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
        ClassThemeManager.StyleButton(refresh_btn, "info")
        ClassThemeManager.StyleButton(exitBtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Load order matters: shared data and permission first, then the tax and printer lists, then
    ''' clear (which calls new_code), another new_code, the grid fill, and finally styling.
    ''' </summary>
    Private Sub ItemGroupMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InitializeSharedData()

        LoadPermission()

        Dim bcommand As String = ""
        ' Tax names serve as both display and value, so the later lookups in parameters and
        ' vat_cgst_comp_SelectedIndexChanged search tax_master by name.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            bcommand = "SELECT tax_name FROM [tax_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY id"
        Else
            bcommand = "SELECT ""Tax_name"" AS tax_name FROM public.tax_master WHERE " & GetCompanyBranchFilter() & " ORDER BY id"
        End If

        obj.gettable(bcommand)

        vat_cgst_comp.DataSource = obj.dt
        vat_cgst_comp.DisplayMember = "tax_name"
        vat_cgst_comp.ValueMember = "tax_name"


        Dim printerQuery As String = ""
        If (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server) Then
            ' UNION ALL stacks the four receipt printer columns into one "printer" column, so a
            ' single settings row yields four list entries, blanks and duplicates included.
            printerQuery = "SELECT [receipt_printer2] AS [printer] FROM [printer_settings] WHERE " & GetCompanyBranchFilter() & " " &
                        "UNION ALL " &
                        "SELECT [receipt_printer3] FROM [printer_settings] WHERE " & GetCompanyBranchFilter() & " " &
                        "UNION ALL " &
                        "SELECT [receipt_printer4] FROM [printer_settings] WHERE " & GetCompanyBranchFilter() & " " &
                        "UNION ALL " &
                        "SELECT [receipt_printer5] FROM [printer_settings] WHERE " & GetCompanyBranchFilter()
        Else
            printerQuery = "SELECT receipt_printer2 AS printer FROM public.printer_settings WHERE " & GetCompanyBranchFilter() & " " &
            "UNION ALL " &
            "SELECT receipt_printer3 FROM public.printer_settings WHERE " & GetCompanyBranchFilter() & " " &
            "UNION ALL " &
            "SELECT receipt_printer4 FROM public.printer_settings WHERE " & GetCompanyBranchFilter() & " " &
            "UNION ALL " &
            "SELECT receipt_printer5 FROM public.printer_settings WHERE " & GetCompanyBranchFilter()
        End If
        obj.gettable(printerQuery)

        ' With no printer rows the combo is left unbound; otherwise nothing is preselected (index
        ' -1) until the user picks a printer or getData sets its text.
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.Clear()
            printer_name_comb.DataSource = obj.dt
            printer_name_comb.DisplayMember = "printer"
            printer_name_comb.ValueMember = "printer"
            printer_name_comb.SelectedIndex = -1
        End If

        clear()
        new_code()
        datafetch()
        themes()
    End Sub

    ''' <summary>
    ''' Next id is the numeric maximum plus one: an existing maximum of 41 gives "42", while an
    ''' empty or all-null table returns NULL and gives "1".
    ''' </summary>
    Private Sub new_code()
        Dim ccode As String = ""
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ccode = "SELECT MAX(CAST(id AS INT)) FROM [Item_group_master] WHERE " & GetCompanyBranchFilter()
        Else
            ccode = "SELECT MAX(CAST(id AS INT)) FROM ""Item_group_master"" WHERE " & GetCompanyBranchFilter()
        End If
        obj.gettable(ccode)

        If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) AndAlso obj.dt.Rows(0)(0).ToString() <> "" Then
            id_number = (CInt(obj.dt.Rows(0)(0)) + 1).ToString()
        Else
            id_number = CStr(1)
        End If
    End Sub


    ''' <summary>
    ''' Builds the named parameters on obj.cmd that the UPDATE and INSERT texts in savebtn_Click
    ''' refer to, so it must run before those commands execute.
    ''' </summary>
    Private Sub parameters()
        obj.cmd.Parameters.Clear()

        Dim group_name_en As String
        ' Each name falls back to the other language when blank, so a group saved with only
        ' "Drinks" stores "Drinks" in both columns; savebtn_Click already rejects the case where
        ' both are blank.
        If (Me.group_name_en.Text = "") Then
            group_name_en = Me.group_name_ar.Text
        Else
            group_name_en = Me.group_name_en.Text
        End If

        Dim group_name_ar As String
        If (Me.group_name_ar.Text = "") Then
            group_name_ar = Me.group_name_en.Text
        Else
            group_name_ar = Me.group_name_ar.Text
        End If

        Dim statusCheck As Integer = If(statuscheckbox.Checked = True, 1, 0)

        ' Resolves the chosen tax name to its tax_master id; if nothing matches, taxid stays "1".
        Dim tid As String = ""
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            tid = "SELECT id FROM [tax_master] WHERE [tax_name]=N'" + vat_cgst_comp.Text.Replace("'", "''") + "' AND " & GetCompanyBranchFilter()
        Else
            tid = "SELECT id FROM public.tax_master WHERE ""Tax_name""=N'" + vat_cgst_comp.Text.Replace("'", "''") + "' AND " & GetCompanyBranchFilter()
        End If
        obj.gettable(tid)

        Dim taxid As String = "1"
        If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
            taxid = obj.dt.Rows(0)(0).ToString()
        End If
        ' Cleared again because the lookup above ran through the same command object.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@id", id_number)
        obj.cmd.Parameters.AddWithValue("@group_name_en", group_name_en)
        obj.cmd.Parameters.AddWithValue("@group_name_ar", group_name_ar)
        obj.cmd.Parameters.AddWithValue("@vatname", vat_cgst_comp.Text)
        obj.cmd.Parameters.AddWithValue("@vatpercetage", vat_cgstPercentage.Text)
        obj.cmd.Parameters.AddWithValue("@taxID", taxid)
        ' SGST, IGST and CESS always get id 1; only the VAT/CGST tax id comes from the user's
        ' choice.
        obj.cmd.Parameters.AddWithValue("@SGST", 1)
        obj.cmd.Parameters.AddWithValue("@IGST", 1)
        obj.cmd.Parameters.AddWithValue("@CESS", 1)
        obj.cmd.Parameters.AddWithValue("@button_postion", button_position.Text)
        obj.cmd.Parameters.AddWithValue("@printer", printer_name_comb.Text)
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        obj.cmd.Parameters.AddWithValue("@username", UserId)
        obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
        obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))
        obj.cmd.Parameters.AddWithValue("@status", statusCheck)

    End Sub


    ''' <summary>
    ''' Validation requires at least one group name and a non-empty tax percentage; the percentage
    ''' is filled by vat_cgst_comp_SelectedIndexChanged or getData, so a tax must be chosen first.
    ''' </summary>
    Private Sub savebtn_Click(sender As System.Object, e As System.EventArgs) Handles savebtn.Click
        Try
            If (group_name_en.Text = "" AndAlso group_name_ar.Text = "") Then
                MessageBox.Show("Group Name Missing..!!")
                If (language = "AR") Then
                    Me.group_name_ar.Focus()
                Else
                    Me.group_name_en.Focus()
                End If
                Exit Sub
            End If


            If (vat_cgstPercentage.Text = "") Then
                MessageBox.Show("Tax Category Missing..!!")
                vat_cgst_comp.Focus()
                Exit Sub
            End If


            parameters()

            ' An existing row with id_number decides between update and insert; after clear this
            ' is the new_code id, which normally has no row yet, so saving inserts.
            Dim search As String = ""
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                search = "SELECT id FROM [Item_group_master] WHERE id='" + id_number.ToString() + "' AND " & GetCompanyBranchFilter()
            Else
                search = "SELECT id FROM ""Item_group_master"" WHERE id='" + id_number.ToString() + "' AND " & GetCompanyBranchFilter()
            End If
            obj.gettable(search)

            If (obj.dt.Rows.Count > 0) Then
                If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    Dim commandUp As String = ""
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        commandUp = "UPDATE [Item_group_master] SET [Group_name_en] = @group_name_en, [Group_name_ar] = @group_name_ar, [vat_cgst_tax_id] = @taxID, [sgst_tax_id] = @SGST, [igst_tax_id] = @IGST, [cess_tax_id] = @CESS, [button_position] = @button_postion, [printer] = @printer, [username] = @username, [editeddate] = @editeddate, [status] = @status WHERE [id]='" + id_number.ToString() + "' AND " & GetCompanyBranchFilter()
                    Else
                        ' The double-quoted form also writes username_id from the same @username
                        ' value.
                        commandUp = "UPDATE ""Item_group_master"" SET ""Group_name_en"" = @group_name_en, ""Group_name_ar"" = @group_name_ar, vat_cgst_tax_id = @taxID, sgst_tax_id = @SGST, igst_tax_id = @IGST, cess_tax_id = @CESS, button_position = @button_postion, printer = @printer, username = @username, username_id = @username, editeddate = @editeddate, status = @status WHERE id='" + id_number.ToString() + "' AND " & GetCompanyBranchFilter()
                    End If

                    obj.execon(commandUp)
                    ' Runs only when the user confirms; on Cancel nothing is written and the form
                    ' keeps its contents.
                    clear()
                End If
            Else
                If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    Dim commandIn As String = ""
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        commandIn = "INSERT INTO [Item_group_master] ([company], [branch], [Group_name_en], [Group_name_ar], [vat_cgst_tax_id], [sgst_tax_id], [igst_tax_id], [cess_tax_id], [button_position], [printer], [username], [editeddate], [date], [status]) VALUES (@company, @branch, @group_name_en, @group_name_ar, @taxID, @SGST, @IGST, @CESS, @button_postion, @printer, @username, @editeddate, @date, @status)"
                    Else
                        ' The double-quoted form also fills company_name_id, branch_name_id and
                        ' username_id by reusing the @company, @branch and @username values.
                        commandIn = "INSERT INTO ""Item_group_master"" (company, branch, company_name_id, branch_name_id, ""Group_name_en"", ""Group_name_ar"", vat_cgst_tax_id, sgst_tax_id, igst_tax_id, cess_tax_id, button_position, printer, username, username_id, editeddate, date, status) VALUES (@company, @branch, @company, @branch, @group_name_en, @group_name_ar, @taxID, @SGST, @IGST, @CESS, @button_postion, @printer, @username, @username, @editeddate, @date, @status)"
                    End If

                    obj.execon(commandIn)
                    clear()
                End If
            End If
            ' The grid is refreshed after every pass through the save logic, including cancelled
            ' confirmations.
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Resets only the names and button position; the tax choice, percentage, printer and status
    ''' checkbox carry over to the next entry. It then sets id_number to the next free id and
    ''' focuses the name box for the UI language.
    ''' </summary>
    Private Sub clear()
        id_number = ""
        group_name_en.Text = ""
        group_name_ar.Text = ""
        button_position.Text = ""
        new_code()
        If (language = "AR") Then
            Me.ActiveControl = group_name_ar
        Else
            Me.ActiveControl = group_name_en
        End If
    End Sub

    Private Sub exitBtn_Click(sender As System.Object, e As System.EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    Private Sub refresh_btn_Click(sender As System.Object, e As System.EventArgs) Handles refresh_btn.Click
        clear()
        datafetch()
    End Sub

    ''' <summary>
    ''' LEFT JOINs keep groups whose tax ids have no tax_master match, showing empty rates for them;
    ''' each of the four tax ids joins its own copy of tax_master.
    ''' </summary>
    Private Sub datafetch()
        Dim listQuery As String = ""

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            listQuery = "SELECT A.id AS id, A.[Group_name_ar] AS [Group_name_ar], A.[Group_name_en] AS [Group_name_en], " &
            "B.tax_percentage AS vat_rate, C.tax_percentage AS sgst_rate, " &
            "D.tax_percentage AS igst_rate, F.tax_percentage AS cess_rate " &
            "FROM [Item_group_master] A " &
            "LEFT JOIN [tax_master] B ON A.vat_cgst_tax_id = B.id " &
            "LEFT JOIN [tax_master] C ON A.sgst_tax_id = C.id " &
            "LEFT JOIN [tax_master] D ON A.igst_tax_id = D.id " &
            "LEFT JOIN [tax_master] F ON A.cess_tax_id = F.id " &
            "WHERE " & GetCompanyBranchFilter("A")
        Else
            listQuery = "SELECT A.id AS id, A.""Group_name_ar"" AS ""Group_name_ar"", A.""Group_name_en"" AS ""Group_name_en"", " &
            "B.""Tax_percentage"" AS vat_rate, C.""Tax_percentage"" AS sgst_rate, " &
            "D.""Tax_percentage"" AS igst_rate, F.""Tax_percentage"" AS cess_rate " &
            "FROM ""Item_group_master"" A " &
            "LEFT JOIN public.tax_master B ON A.vat_cgst_tax_id = B.id " &
            "LEFT JOIN public.tax_master C ON A.sgst_tax_id = C.id " &
            "LEFT JOIN public.tax_master D ON A.igst_tax_id = D.id " &
            "LEFT JOIN public.tax_master F ON A.cess_tax_id = F.id " &
            "WHERE " & GetCompanyBranchFilter("A")
        End If

        ' Clears parameters left by a save so they don't ride along with the list query.
        obj.cmd.Parameters.Clear()
        obj.gettable(listQuery)
        ' When there are no rows the grid is only unbound, so the edit and delete buttons aren't
        ' added.
        If (obj.dt.Rows.Count > 0) Then

            With records_Gridview
                ' Unbinding first forces the columns to be regenerated from the new table, so the
                ' Contains checks below find the query's aliases.
                .DataSource = Nothing
                .AutoGenerateColumns = True
                .DataSource = obj.dt
                If .Columns.Contains("Group_name_ar") Then
                    .Columns("Group_name_ar").HeaderText = If(language = "AR", "اسم المجموعة (العربية)", "Group Name (AR)")
                    .Columns("Group_name_ar").Width = 150
                End If
                If .Columns.Contains("Group_name_en") Then
                    .Columns("Group_name_en").HeaderText = If(language = "AR", "اسم المجموعة (الإنجليزية)", "Group Name (EN)")
                    .Columns("Group_name_en").Width = 150
                End If
                If .Columns.Contains("vat_rate") Then
                    .Columns("vat_rate").HeaderText = If(language = "AR", "ضريبة %", "VAT %")
                    .Columns("vat_rate").Width = 120
                    .Columns("vat_rate").DefaultCellStyle.Format = "N2"
                End If
                If .Columns.Contains("sgst_rate") Then .Columns("sgst_rate").Visible = False
                If .Columns.Contains("igst_rate") Then .Columns("igst_rate").Visible = False
                If .Columns.Contains("cess_rate") Then .Columns("cess_rate").Visible = False
            End With

            ' The cell-click handler depends on this helper providing the columns named "btn" and
            ' "delBtn", and on the "id" column from the query.
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            records_Gridview.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen tax's percentage (column 1) into the percentage box; with no match the box
    ''' keeps its old value.
    ''' </summary>
    Private Sub vat_cgst_comp_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles vat_cgst_comp.SelectedIndexChanged
        obj.cmd.Parameters.Clear()

        Dim sqlquery As String = ""
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            sqlquery = "SELECT id, [tax_Percentage] FROM [tax_master] WHERE [tax_Name] = N'" + vat_cgst_comp.Text.Replace("'", "''") + "' AND " & GetCompanyBranchFilter()
        Else
            sqlquery = "SELECT id, ""Tax_percentage"" FROM public.tax_master WHERE ""Tax_name"" = N'" + vat_cgst_comp.Text.Replace("'", "''") + "' AND " & GetCompanyBranchFilter()
        End If

        obj.gettable(sqlquery)

        If obj.dt.Rows.Count > 0 Then
            vat_cgstPercentage.Text = obj.dt.Rows(0)(1).ToString()
        End If
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Select Case records_Gridview.Columns(e.ColumnIndex).Name
                Case "btn"
                    ' Editing requires "modify" or "full permission"; loading the row sets
                    ' id_number, so a later save updates that group instead of inserting.
                    If userPermission = "modify" OrElse userPermission = "full permission" Then
                        Try
                            id_number = records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString()
                            getData()
                        Catch ex As Exception
                            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Else
                        MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                    End If
                Case "delBtn"
                    ' Deleting requires exactly "full permission".
                    If userPermission <> "full permission" Then
                        MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                        Exit Sub
                    End If
                    Try
                        ' The previous id is kept so that on Cancel or when the group still has
                        ' items, the form returns to the record it was on before the click.
                        Dim previousId As String = id_number
                        id_number = records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString()
                        If MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                            Dim commandSearch As String = ""
                            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                ' Child check: the bracket-quoted form looks in
                                ' item_master.group_id, the double-quoted form in
                                ' product_master.category_id; any match blocks the delete.
                                commandSearch = "SELECT [group_id] FROM [item_master] WHERE group_id='" + id_number + "' AND " & GetCompanyBranchFilter()
                            Else
                                commandSearch = "SELECT id FROM public.product_master WHERE category_id='" + id_number + "' AND " & GetCompanyBranchFilter()
                            End If
                            obj.gettable(commandSearch)

                            If obj.dt.Rows.Count > 0 Then
                                id_number = previousId
                                If language = "AR" Then
                                    MessageBox.Show("أول تغيير للعناصر من تحت هذه المجموعة")
                                Else
                                    MessageBox.Show("First change items from under this group..!!")
                                End If
                                Exit Sub
                            End If

                            Dim commandDel As String = ""
                            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                                commandDel = "DELETE FROM [Item_group_master] WHERE id='" + id_number + "' AND " & GetCompanyBranchFilter()
                            Else
                                commandDel = "DELETE FROM ""Item_group_master"" WHERE id='" + id_number + "' AND " & GetCompanyBranchFilter()
                            End If

                            obj.execon(commandDel)
                            ' After a delete, clear moves id_number to a fresh id so the next save
                            ' can't target the removed row.
                            clear()
                            datafetch()
                        Else
                            id_number = previousId
                        End If
                    Catch ex As Exception
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
            End Select
        End If
    End Sub

    ' Fetches the record by ID
    Private Sub getData()
        ' Clear all text boxes
        Class_clearText.ClearTextBoxes(Me)

        ' Starts from a cleared command so parameters from an earlier save don't affect this
        ' lookup.
        obj.cmd.Parameters.Clear()
        Dim commandSea As String = ""

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' The indexes used below (1, 2, 4, 5, 6, 7) follow this column order. Reordering the
            ' SELECT shifts which field each value fills.
            commandSea = "SELECT a.[id], a.[Group_name_en], a.[Group_name_ar], a.[vat_cgst_tax_id], b.tax_name, b.[tax_percentage], a.[button_position], a.Printer FROM [Item_group_master] a LEFT OUTER JOIN [tax_master] b ON a.[vat_cgst_tax_id] = b.id WHERE a.id='" + id_number + "' AND " & GetCompanyBranchFilter("a")
        Else
            ' The aliases keep the same positions as the bracket-quoted query, so the index-based
            ' reads below work for both servers.
            commandSea = "SELECT a.id, a.""Group_name_en"", a.""Group_name_ar"", a.vat_cgst_tax_id, b.""Tax_name"" AS tax_name, b.""Tax_percentage"" AS tax_percentage, a.button_position, a.printer FROM ""Item_group_master"" a LEFT OUTER JOIN public.tax_master b ON a.vat_cgst_tax_id = b.id WHERE a.id='" + id_number + "' AND " & GetCompanyBranchFilter("a")
        End If

        obj.gettable(commandSea)

        ' Null columns become empty text, so a group without a printer or a matching tax shows
        ' blank fields instead of failing.
        If obj.dt.Rows.Count > 0 Then
            ' Populate UI fields with data from database
            group_name_en.Text = If(IsDBNull(obj.dt.Rows(0)(1)), "", obj.dt.Rows(0)(1).ToString())
            group_name_ar.Text = If(IsDBNull(obj.dt.Rows(0)(2)), "", obj.dt.Rows(0)(2).ToString())
            button_position.Text = If(IsDBNull(obj.dt.Rows(0)(6)), "", obj.dt.Rows(0)(6).ToString())
            printer_name_comb.Text = If(IsDBNull(obj.dt.Rows(0)(7)), "", obj.dt.Rows(0)(7).ToString())
            vat_cgstPercentage.Text = If(IsDBNull(obj.dt.Rows(0)(5)), "", obj.dt.Rows(0)(5).ToString())
            ' Populate combo boxes and set selected values
            vat_cgst_comp.Text = If(IsDBNull(obj.dt.Rows(0)(4)), "", obj.dt.Rows(0)(4).ToString())
        Else
            ' Fallback to new code generation if no data found
            new_code()
        End If
    End Sub


    ''' <summary>
    ''' Automatic translation from the English box runs only when the UI language isn't "AR" and the
    ''' converter box is checked; erasing the English name also erases the Arabic one.
    ''' </summary>
    Private Sub group_name_en_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles group_name_en.KeyUp
        If language <> "AR" Then
            If arabic_convrtr_check.Checked = True Then
                If group_name_en.Text = "" Then
                    group_name_ar.Text = ""
                Else
                    google_transilator(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the English handler: it runs only when the UI language is "AR", and translates
    ''' Arabic into the English box.
    ''' </summary>
    Private Sub group_name_ar_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles group_name_ar.KeyUp
        If language = "AR" Then
            If arabic_convrtr_check.Checked Then
                If group_name_ar.Text = "" Then
                    group_name_en.Text = ""
                Else
                    google_transilator(True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checking the box translates right away, taking the UI language's field as the source and
    ''' falling back to the other field when that one is blank; unchecking does nothing.
    ''' </summary>
    Private Sub arabic_convrtr_check_CheckedChanged(sender As Object, e As EventArgs) Handles arabic_convrtr_check.CheckedChanged
        If Not arabic_convrtr_check.Checked Then Return

        If language = "AR" Then
            If Not String.IsNullOrWhiteSpace(group_name_ar.Text) Then
                google_transilator(True)
            ElseIf Not String.IsNullOrWhiteSpace(group_name_en.Text) Then
                google_transilator(False)
            End If
        Else
            If Not String.IsNullOrWhiteSpace(group_name_en.Text) Then
                google_transilator(False)
            ElseIf Not String.IsNullOrWhiteSpace(group_name_ar.Text) Then
                google_transilator(True)
            End If
        End If
    End Sub

    ' Saved translation results are preferred.
    Private Sub google_transilator(Optional translateToEnglish As Boolean = False)
        ' Any failure is swallowed and the target box keeps its text; Finally always restores the
        ' cursor.
        Try
            Me.Cursor = Cursors.WaitCursor

            If translateToEnglish Then
                Dim arabicText As String = group_name_ar.Text.Trim()
                If Not String.IsNullOrWhiteSpace(arabicText) Then
                    Dim translatedText As String = TranslateText(arabicText, "ar", "en", "Arabic", "English")
                    ' An empty translation result never overwrites the existing name.
                    If Not String.IsNullOrEmpty(translatedText) Then group_name_en.Text = translatedText
                End If
            Else
                Dim englishText As String = group_name_en.Text.Trim()
                If Not String.IsNullOrWhiteSpace(englishText) Then
                    Dim translatedText As String = TranslateText(englishText, "en", "ar", "English", "Arabic")
                    If Not String.IsNullOrEmpty(translatedText) Then group_name_ar.Text = translatedText
                End If
            End If

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' First asks ClassArabicTransilator; its answer is used only when it is non-empty and differs
    ''' from the source, since an echo of the input counts as no translation. Otherwise the call
    ''' falls through to a Translator object.
    ''' </summary>
    Private Function TranslateText(sourceText As String, fromCode As String, toCode As String, fromLangName As String, toLangName As String) As String
        Dim saved As String = ClassArabicTransilator.Translate(sourceText, fromCode, toCode)
        If Not String.IsNullOrEmpty(saved) AndAlso saved <> sourceText Then Return saved

        ' Declared As Object, so this Translate call with full language names is resolved at run
        ' time.
        Dim t As Object = New Translator()
        Return t.Translate(sourceText, fromLangName, toLangName)
    End Function

End Class
